' Inspects the items in the document's current group and counts segments, curves, arcs, circles,
' points, solids, faces and feature chains, tracking the radius range of circles and of chains
' that form holes. AnalyseGroup fills these class-level counters. DoDefaults runs it first and
' then uses the counters to limit the choices for parameter 3011. The CL callbacks read the same
' counters again later to show, hide, cap or validate parameters 3024, 3026, 2933 and 2934.
' Because of that, the counters hold whatever the most recent AnalyseGroup call left in them.
Imports ESPRIT
Imports EspritConstants
Imports ValvaFen

''' <summary>
'''   Class espDraftFeatureRecognition_500.
''' </summary>
Partial Public Class espDraftFeatureRecognition_500
    Inherits BaseTech

#Region "Set to Commom"
    'Holes Analysis

    Dim Segcount As Integer
    ''' <summary>
    ''' Per-kind tallies filled by AnalyseGroup. Arcs whose ends meet are added to Circount, not
    ''' Arccount. Groupcount is the number of distinct entities the selection amounts to after
    ''' planar geometry has been chained.
    ''' </summary>
    Dim OpenFeacount As Integer
    Dim ClosedFeacount As Integer
    Dim HoleFeacount As Integer
    Dim Sldcount As Integer
    Dim Ptcount As Integer
    Dim Crvcount As Integer
    Dim Arccount As Integer
    Dim Circount As Integer
    Dim Sfccount As Integer
    Dim Groupcount As Integer

    ''' <summary>
    ''' Counts of closed, open and hole chains found among the temporary auto chains built from the
    ''' collected planar geometry. They stay zero when that chaining step is skipped.
    ''' </summary>
    Dim ClosedGeocount As Integer
    Dim OpenGeocount As Integer
    Dim HoleGeocount As Integer

    ''' <summary>
    ''' Radius extremes for plain circles and for hole chains. The minimums start at large values so
    ''' the first real radius replaces them, and they stay at those values when nothing qualifies.
    ''' </summary>
    Dim MaxCirRadius As Double
    Dim MinCirRadius As Double
    Dim MaxFeaCirRadius As Double
    Dim MinFeaCirRadius As Double

    Const MaxThreadDiameterAllowed_in As Double = 0.25
    Const MaxThreadDiameterAllowed_mm As Double = 6

    Dim m_BufferedChains As New System.Collections.Generic.List(Of String)

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    ''' <summary>
    ''' On Error Resume Next lets a failed lookup by name leave SS as Nothing, so a missing set is
    ''' created instead of raising an error.
    ''' </summary>
    Public Function GetSelectionSet(ByVal SSName As String) As SelectionSet

        Dim SS As SelectionSet
        On Error Resume Next
        SS = Document.SelectionSets.Item(SSName)
        On Error GoTo 0

        If SS Is Nothing Then
            SS = Document.SelectionSets.Add(SSName)
        End If

        GetSelectionSet = SS

    End Function

#Region "My Code - Feature Recognition"

    ''' <summary>
    ''' Resets every counter, walks the group once collecting geometry that lies parallel to the
    ''' active plane into a scratch selection set, and then derives Groupcount. LimNbrEltFilter is
    ''' an exclusive upper bound on how many collected items may be chained. With the default of 0,
    ''' chaining never runs.
    ''' </summary>
    Public Sub AnalyseGroup(ByVal AnalyzeGeometry As Boolean, Optional ByVal LimNbrEltFilter As Integer = 0)

        Dim SS As SelectionSet
        Dim SSName As String = "EDM Brasalio DFR Analyser"

        Dim Cnt As Integer

        Segcount = 0
        OpenFeacount = 0
        ClosedFeacount = 0
        HoleFeacount = 0
        Sldcount = 0
        Ptcount = 0
        Crvcount = 0
        Arccount = 0
        Circount = 0
        Sfccount = 0

        ClosedGeocount = 0
        OpenGeocount = 0
        HoleGeocount = 0

        MaxCirRadius = 0
        MinCirRadius = 999999
        MaxFeaCirRadius = 0
        MinFeaCirRadius = 99999999

        ' Removing the set first discards any elements left from an earlier run. Remove throws
        ' when the set does not exist, and that exception is swallowed.
        Try
            Document.SelectionSets.Remove(SSName)
        Catch ex As Exception
            'Do Nothing, SS Does not exist
        End Try

        SS = GetSelectionSet(SSName)
        SS.RemoveAll()

        ' Each point is projected onto the active plane's normal (Wx, Wy, Wz), which gives its
        ' depth along that normal, rounded to 5 decimals.
        Dim Pl As Plane = Document.ActivePlane
        Dim Pt1, Pt2 As Point
        Dim X1, Y1, Z1 As Double

        For Cnt = 1 To Document.Group.Count

            'Evaluate the segment
            Dim Seg = TryCast(Document.Group(Cnt), Segment)
            If Not Seg Is Nothing Then
                Pt1 = Seg.Extremity(espExtremityType.espExtremityStart)
                X1 = Math.Round(Pt1.X * Pl.Wx + Pt1.Y * Pl.Wy + Pt1.Z * Pl.Wz, 5)
                Pt1 = Seg.Extremity(espExtremityType.espExtremityEnd)
                Y1 = Math.Round(Pt1.X * Pl.Wx + Pt1.Y * Pl.Wy + Pt1.Z * Pl.Wz, 5)
                ' A segment is kept only when both ends have the same depth. With normal (0,0,1),
                ' the ends (0,0,2) and (10,0,2) both give 2 and the segment is kept. Changing the
                ' second end to (10,0,3) gives 3 and the segment is skipped.
                If X1 = Y1 Then
                    Segcount = Segcount + 1
                    SS.Add(Seg)
                End If
            End If

            'Do the processing for FeaturechainGroups that are selected
            Dim FeaCh = TryCast(Document.Group(Cnt), FeatureChain)
            ' Closed chains that pass IsFeatureChainAHole are counted in HoleFeacount as well as
            ' ClosedFeacount. As a side effect, that check also widens the
            ' MaxFeaCirRadius/MinFeaCirRadius range.
            If Not FeaCh Is Nothing Then
                If FeaCh.IsClosed = True Then
                    ClosedFeacount = ClosedFeacount + 1
                    If IsFeatureChainAHole(FeaCh) = True Then
                        HoleFeacount = HoleFeacount + 1
                    End If
                Else
                    OpenFeacount = OpenFeacount + 1
                End If
            End If

            'Evaluate the Solid
            Dim sld As Solid = TryCast(Document.Group(Cnt), Solid)
            If Not sld Is Nothing Then
                Sldcount = Sldcount + 1
            End If

            'Evaluate the point
            Dim Pt As Point = TryCast(Document.Group(Cnt), Point)
            If Not Pt Is Nothing Then
                Ptcount = Ptcount + 1
            End If

            'Evaluate the Curve
            Dim Crv = TryCast(Document.Group(Cnt), Curve)
            If Not Crv Is Nothing Then
                Pt1 = Crv.Extremity(espExtremityType.espExtremityStart)
                X1 = Math.Round(Pt1.X * Pl.Wx + Pt1.Y * Pl.Wy + Pt1.Z * Pl.Wz, 5)
                Pt2 = Crv.Extremity(espExtremityType.espExtremityMiddle)
                Y1 = Math.Round(Pt2.X * Pl.Wx + Pt2.Y * Pl.Wy + Pt2.Z * Pl.Wz, 5)
                Pt1 = Crv.Extremity(espExtremityType.espExtremityEnd)
                Z1 = Math.Round(Pt1.X * Pl.Wx + Pt1.Y * Pl.Wy + Pt1.Z * Pl.Wz, 5)
                ' A curve counts only when its start, middle and end all sit at the same depth.
                ' This is a three-point planarity test, not a full one.
                If X1 = Y1 And X1 = Z1 Then
                    Crvcount = Crvcount + 1
                    SS.Add(Crv)
                End If
            End If

            'Evaluate the Arc
            Dim Arc = TryCast(Document.Group(Cnt), Arc)
            If Not Arc Is Nothing Then
                ' Comparing absolute normal components accepts arcs in either orientation,
                ' provided they lie parallel to the active plane. Every such arc is collected,
                ' whether it is open or closed.
                If Math.Round(Math.Abs(Arc.Wx), 5) = Math.Round(Math.Abs(Pl.Wx), 5) And Math.Round(Math.Abs(Arc.Wy), 5) = Math.Round(Math.Abs(Pl.Wy), 5) And Math.Round(Math.Abs(Arc.Wz), 5) = Math.Round(Math.Abs(Pl.Wz), 5) Then
                    SS.Add(Arc)
                    ' When the start and end coincide to 5 decimals, the arc is a full circle, so
                    ' it is counted and its radius recorded as a circle.
                    If Math.Round(Arc.Extremity(espExtremityType.espExtremityStart).X, 5) = Math.Round(Arc.Extremity(espExtremityType.espExtremityEnd).X, 5) And Math.Round(Arc.Extremity(espExtremityType.espExtremityStart).Y, 5) = Math.Round(Arc.Extremity(espExtremityType.espExtremityEnd).Y, 5) And Math.Round(Arc.Extremity(espExtremityType.espExtremityStart).Z, 5) = Math.Round(Arc.Extremity(espExtremityType.espExtremityEnd).Z, 5) Then
                        Circount = Circount + 1
                        If Arc.Radius > MaxCirRadius Then MaxCirRadius = Arc.Radius
                        If Arc.Radius < MinCirRadius Then MinCirRadius = Arc.Radius
                    Else
                        Arccount = Arccount + 1
                    End If
                End If
            End If

            'Evaluate the Circle
            Dim Cir = TryCast(Document.Group(Cnt), Circle)
            If Not Cir Is Nothing Then
                If Math.Round(Math.Abs(Cir.Wx), 5) = Math.Round(Math.Abs(Pl.Wx), 5) And Math.Round(Math.Abs(Cir.Wy), 5) = Math.Round(Math.Abs(Pl.Wy), 5) And Math.Round(Math.Abs(Cir.Wz), 5) = Math.Round(Math.Abs(Pl.Wz), 5) Then
                    Circount = Circount + 1
                    SS.Add(Cir)
                    If Cir.Radius > MaxCirRadius Then MaxCirRadius = Cir.Radius
                    If Cir.Radius < MinCirRadius Then MinCirRadius = Cir.Radius
                End If
            End If

            'Evaluate the Sub face
            Dim Sfc = TryCast(Document.Group(Cnt), EspritSolids.SolidFace)
            If Not Sfc Is Nothing Then
                Sfccount = Sfccount + 1
            End If

        Next Cnt

        ' Chaining runs only if requested and when the collected count is between 1 and
        ' LimNbrEltFilter - 1.
        If AnalyzeGeometry = True And SS.Count > 0 And SS.Count < LimNbrEltFilter Then
            ' Subtracting SS.Count removes the raw planar elements from the tally, leaving solids,
            ' faces and existing chains. The chains built from those elements are added back
            ' below. For example, 4 rectangle segments plus 1 existing open chain give 4 + 1 - 4 =
            ' 1, and one closed auto chain then makes 2.
            Groupcount = Segcount + Arccount + Circount + Crvcount + Sldcount + Sfccount + OpenFeacount + ClosedFeacount - SS.Count
            Dim Max As Integer = Document.FeatureChains.Count
            Dim tabFea As System.Array = Document.FeatureRecognition.CreateAutoChains(SS)
            Dim ind As Integer
            Dim Fea As FeatureChain
            For ind = LBound(tabFea) To UBound(tabFea)
                Fea = CType(tabFea.GetValue(ind), FeatureChain)
                If Fea.IsClosed = True Then
                    ClosedGeocount = ClosedGeocount + 1
                    If IsFeatureChainAHole(Fea) = True Then
                        HoleGeocount = HoleGeocount + 1
                    End If
                Else
                    OpenGeocount = OpenGeocount + 1
                End If
                ' Each temporary chain is deleted right after it is classified, so the analysis
                ' leaves the document's feature chains as they were.
                Document.FeatureChains.Remove(Fea.Key)
            Next ind
            Groupcount = Groupcount + ClosedGeocount + OpenGeocount
        Else
            ' Without chaining, every counted kind contributes once per item. Points are never
            ' included.
            Groupcount = Segcount + Arccount + Circount + Crvcount + Sldcount + Sfccount + OpenFeacount + ClosedFeacount
        End If

        ' Cleans up the scratch selection set so it does not persist in the document between
        ' calls.
        Try
            Document.SelectionSets.Remove(SSName)
        Catch ex As Exception
            'Do Nothing, SS Does not exist
        End Try

    End Sub

    ''' <summary>
    ''' Returns True for a single circle, or for a chain made only of arcs that share one center
    ''' (rounded to 5 decimals) and one radius. Any other element type, or a circle inside a
    ''' multi-element chain, gives False.
    ''' </summary>
    Public Function IsFeatureChainAHole(ByVal fea As FeatureChain) As Boolean

        ' -1 marks "no radius yet", so the first arc sets the radius that the following arcs must
        ' match.
        Dim sng_radius As Double = -1
        Dim Arc As Arc
        Dim Cir As Circle

        Dim x, y, z As Double
        Dim Ch As Integer
        For Ch = 1 To fea.Count
            Select Case fea(Ch).TypeName
                Case "Circle"
                    If fea.Count <> 1 Then Return False
                    Cir = fea.Item(Ch)
                    sng_radius = Cir.Radius
                Case "Arc"
                    Arc = fea.Item(Ch)
                    If Ch = 1 Then
                        'Get coordinates of the circle center
                        x = Math.Round(Arc.CenterPoint.X, 5)
                        y = Math.Round(Arc.CenterPoint.Y, 5)
                        z = Math.Round(Arc.CenterPoint.Z, 5)
                    Else
                        'Verify if arcs center are at the same coordinates
                        If Not x = Math.Round(Arc.CenterPoint.X, 5) Or Not y = Math.Round(Arc.CenterPoint.Y, 5) Or Not z = Math.Round(Arc.CenterPoint.Z, 5) Then
                            Return False
                        End If
                    End If
                    'Verify if the radius is the same or if it's the first one
                    If Arc.Radius = sng_radius Or sng_radius = -1 Then
                        sng_radius = Arc.Radius
                    Else
                        Return False
                    End If
                Case Else
                    Return False
            End Select
        Next Ch

        ' The hole radius range is widened only for chains that pass every test. Early False
        ' returns leave it unchanged.
        If MaxFeaCirRadius < sng_radius Then
            MaxFeaCirRadius = sng_radius
        End If

        If MinFeaCirRadius > sng_radius Then
            MinFeaCirRadius = sng_radius
        End If

        Return True

    End Function

    ''' <summary>
    ''' Uses the counters from the last AnalyseGroup. Any point in the group is enough. Otherwise
    ''' the smallest circle or hole radius is compared with the smaller of 2934 and 2933 when 3011
    ''' is 5, or with 3024 for other values. With no circles or holes, the minimum is the large
    ''' starting value, so the result is usually False.
    ''' </summary>
    Public Function ThreadPointExist() As Boolean

        ThreadPointExist = False

        If Ptcount > 0 Then
            ThreadPointExist = True
        ElseIf CInt(GetValue(3011)) = 5 Then
            If Math.Min(MinCirRadius, MinFeaCirRadius) < Math.Min(CDbl(GetValue(2934)), CDbl(GetValue(2933))) Then
                ThreadPointExist = True
            End If
        Else
            If Math.Min(MinCirRadius, MinFeaCirRadius) < CDbl(GetValue(3024)) Then
                ThreadPointExist = True
            End If
        End If

    End Function
#End Region

    ''' <summary>
    ''' Unlocks three parameters, re-analyses the group and narrows the choices for 3011, then runs
    ''' the dependent callbacks so visibility matches the new counts.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        '--- restore parameters to their default values ---

        Technology("2933").Locked = False
        Technology("2934").Locked = False
        Technology("3026").Locked = False

        'Initialize the EDMDFRGroupCount value
        Groupcount = 0

        If Not Document Is Nothing Then

            ' Groups of 5000 or more items skip analysis. Groupcount then stays 0 and the full 1–5
            ' choice list is offered.
            If Document.Group.Count < 5000 Then
                AnalyseGroup(True, 3000)
            End If

            If Groupcount > 0 Then

                ' The first matching Case wins, so the order matters. For example, two solids give
                ' Groupcount 2. That matches neither Circount, OpenFeacount nor ClosedFeacount +
                ' ClosedGeocount (all 0), but it does match Sldcount, so the list becomes 1, 2, 5,
                ' 6, 7.
                Select Case Groupcount
                    Case Circount
                        SetEnumeration(3011, {1, 2, 5})
                    Case OpenFeacount, OpenGeocount
                        SetEnumeration(3011, {3, 4})
                    Case ClosedFeacount + ClosedGeocount
                        ' Value 5 is allowed for closed chains only when at least one of them
                        ' forms a hole.
                        If Not HoleFeacount = 0 Or Not HoleGeocount = 0 Then
                            SetEnumeration(3011, {1, 2, 5})
                        Else
                            SetEnumeration(3011, {1, 2})
                        End If
                    Case Sldcount
                        SetEnumeration(3011, {1, 2, 5, 6, 7})
                    Case Sfccount
                        SetEnumeration(3011, {1, 2, 3, 4, 5, 6, 7})
                    Case Else
                        SetEnumeration(3011, {1, 2, 3, 4, 5})
                End Select
            Else
                SetEnumeration(3011, {1, 2, 3, 4, 5})
            End If

        End If

        ' CL3011 also calls CL3028 and CL3024, so CL3028 runs more than once here. It is
        ' idempotent, because it only sets statuses.
        CL3005()
        CL3011()
        CL3028()
        CL3023()

    End Sub

    ''' <summary>
    '''   Callback CL3006.
    ''' </summary>
    Public Sub CL3006()
    End Sub

    ''' <summary>
    '''   Callback CL3005.
    ''' </summary>
    Public Sub CL3005()
        ' Value 2 hides 3006 and shows 3018. Any other value shows 3006, and 3018 is hidden only
        ' for value 1.
        If CInt(GetValue(3005)) = 2 Then
            SetHiddenStatus(3006, True)
            SetHiddenStatus(3018, False)

        Else
            SetHiddenStatus(3006, False)
            If CInt(GetValue(3005)) = 1 Then
                SetHiddenStatus(3018, True)
            Else
                SetHiddenStatus(3018, False)
            End If
        End If

        'Display validation message box if tool thickness is different than feature thickness
        WireEDMErrorChecking.CheckForFeatureThickness(Me)

    End Sub

    ''' <summary>
    '''   Callback CL3023.
    ''' </summary>
    Public Sub CL3023()

        WireEDMErrorChecking.CheckForZeroValue(Me, 3023)

    End Sub


    ''' <summary>
    '''   Callback CL3021.
    ''' </summary>
    Public Sub CL3021()

        'Display validation message box if tool thickness is different than feature thickness
        WireEDMErrorChecking.CheckForFeatureThickness(Me)

    End Sub

    ''' <summary>
    '''   Callback CL3020.
    ''' </summary>
    Public Sub CL3020()

        'Display validation message box if tool thickness is different than feature thickness
        WireEDMErrorChecking.CheckForFeatureThickness(Me)

    End Sub

    ''' <summary>
    '''   Callback CL3018.
    ''' </summary>
    Public Sub CL3018()

    End Sub


    ''' <summary>
    '''   Callback CL3011.
    ''' </summary>
    Public Sub CL3011()
        ' 3011 values outside 1–7 change neither group here. CL3028 and CL3024 still run
        ' afterwards.
        Select Case CInt(GetValue(3011))
            Case 1, 2
                SetGroupStatus(True, "Holes")
                SetHiddenStatus(5407, True)

            Case 3, 4
                SetGroupStatus(True, "Holes")
                SetGroupStatus(True, "Start Strategy")
                SetHiddenStatus(5407, True)

            Case 5
                SetGroupStatus(False, "Holes")
                ' CL3024 first shows 3024 again and then hides it once more for value 5, so this
                ' line's effect does not last.
                SetHiddenStatus(3024, True)
                SetHiddenStatus(5407, True)

            Case 6, 7
                SetGroupStatus(True, "Holes")
                SetHiddenStatus(5407, False)

        End Select

        CL3028()
        CL3024()
    End Sub

    ''' <summary>
    '''   Callback CL3029.
    ''' </summary>
    Public Sub CL3029()

    End Sub

    ''' <summary>
    '''   Callback CL3028.
    ''' </summary>
    Public Sub CL3028()
        ' Depends on ThreadPointExist and therefore on the latest counters. For 3011 values 3 and
        ' 4, an existing thread point leaves the Start Strategy group and 3026 untouched.
        If ThreadPointExist() Then
            If CInt(GetValue(3011)) = 3 Or CInt(GetValue(3011)) = 4 Then
                'Do nothing
            Else
                SetGroupStatus(False, "Start Strategy")
                If CInt(GetValue(3028)) = 1 Or CInt(GetValue(3028)) = 4 Then
                    'For 3028 Type 1 or 4 display the thread direction
                    SetHiddenStatus(3026, False)
                Else
                    SetHiddenStatus(3026, True)
                End If
            End If
        Else
            SetGroupStatus(True, "Start Strategy")
        End If

    End Sub

    ''' <summary>
    '''   Callback CL3026.
    ''' </summary>
    Public Sub CL3026()

    End Sub

    ''' <summary>
    '''   Callback CL3024.
    ''' </summary>
    Public Sub CL3024()

        ' Every path starts from feedback off and 3024 shown. The branches below then hide it or
        ' change its value where needed.
        SetFeedBackOff(3024)
        SetHiddenStatus(3024, False)

        If CInt(GetValue(3011)) = 5 Then
            SetHiddenStatus(3024, True)
            CL2933()
            CL2934()

            ' And binds tighter than Or, so this forms three alternatives. Either everything is
            ' circles of one radius, everything is holes of one radius, or it is a mix of both
            ' with a single shared radius.
            If Groupcount = Circount And MaxCirRadius = MinCirRadius Or _
                    Groupcount = HoleFeacount And MaxFeaCirRadius = MinFeaCirRadius Or _
                    Groupcount = Circount + HoleFeacount And MaxFeaCirRadius = MinFeaCirRadius _
                    And MaxCirRadius = MinCirRadius And MaxCirRadius = MaxFeaCirRadius Then
                SetGroupStatus(True, "Holes")
            Else
                SetGroupStatus(False, "Holes")
            End If

        Else

            ' The first matching Case wins. An empty analysis gives Groupcount 0, which equals
            ' Sldcount 0 and so hides 3024 before the circle cases are reached.
            Select Case Groupcount
                Case Sldcount

                    SetHiddenStatus(3024, True)

                Case OpenFeacount

                    SetHiddenStatus(3024, True)

                Case Circount

                    If MaxCirRadius = MinCirRadius Then
                        SetHiddenStatus(3024, True)
                        ' With a single circle radius, 3024 is hidden and kept below the diameter.
                        ' For radius 5 the diameter is 10, so a value of 12 becomes 10 - 1 = 9.
                        If CDbl(GetValue(3024)) >= MaxCirRadius * 2 Then
                            SetValue(3024, (MaxCirRadius * 2) - 1)
                        End If
                    Else
                        ' With mixed radii, 3024 stays visible and the validity check receives the
                        ' largest and smallest diameters.
                        SetHiddenStatus(3024, False)
                        WireEDMErrorChecking.CheckMaxThreadDiameterValidity(Me, 3024, MaxCirRadius * 2, MinCirRadius * 2)
                    End If

                Case HoleFeacount

                    If MaxFeaCirRadius = MinFeaCirRadius Then
                        SetHiddenStatus(3024, True)
                        If CDbl(GetValue(3024)) >= MaxFeaCirRadius * 2 Then
                            SetValue(3024, (MaxFeaCirRadius * 2) - 1)
                        End If
                    Else
                        SetHiddenStatus(3024, False)
                        WireEDMErrorChecking.CheckMaxThreadDiameterValidity(Me, 3024, MaxFeaCirRadius * 2, MinFeaCirRadius * 2)
                    End If

                Case Circount + HoleFeacount

                    If MaxCirRadius = MinCirRadius And MaxFeaCirRadius = MinFeaCirRadius And MaxCirRadius = MaxFeaCirRadius Then
                        SetHiddenStatus(3024, True)
                        If CDbl(GetValue(3024)) >= MaxCirRadius * 2 Then
                            SetValue(3024, (MaxCirRadius * 2) - 1)
                        End If
                    Else
                        SetHiddenStatus(3024, False)
                        WireEDMErrorChecking.CheckMaxThreadDiameterValidity(Me, 3024, Math.Max(MaxCirRadius, MaxFeaCirRadius) * 2, Math.Min(MinCirRadius, MinFeaCirRadius) * 2)
                    End If

                Case ClosedFeacount

                    SetHiddenStatus(3024, True)

                Case Else
                    'If not processing circles and holes only then hide and set these parameters
                    If Circount = 0 And HoleFeacount = 0 And HoleGeocount = 0 Then
                        SetHiddenStatus(3024, True)
                        SetValue(3024, 0)
                    End If
            End Select

        End If

        CL3028()
    End Sub

    Public Sub CL2028()

    End Sub

    Public Sub CL2027()

    End Sub

    Public Sub CL2026()

    End Sub

    ''' <summary>
    '''   Callback CL2936.
    ''' </summary>
    Public Sub CL2936()

    End Sub

    ''' <summary>
    '''   Callback CL2935.
    ''' </summary>
    Public Sub CL2935()

    End Sub

    ''' <summary>
    '''   Callback CL2934.
    ''' </summary>
    Public Sub CL2934()
        ' Acts only when the group consists solely of circles and hole chains. With one shared
        ' radius, 2934 is capped at that diameter. Otherwise the diameter range goes to the
        ' validity check.
        If Groupcount = Circount + HoleFeacount Then
            If MaxCirRadius = MinCirRadius And MaxFeaCirRadius = MinFeaCirRadius And MaxCirRadius = MaxFeaCirRadius Then
                If CDbl(GetValue(2934)) > MaxCirRadius * 2 Then
                    SetValue(2934, MaxCirRadius * 2)
                End If
            Else
                WireEDMErrorChecking.CheckMinDiameterValidity(Me, 2934, Math.Max(MaxCirRadius, MaxFeaCirRadius) * 2, Math.Min(MinCirRadius, MinFeaCirRadius) * 2)
            End If
        End If
    End Sub

    Public Sub CL2933()
        If Groupcount = Circount + HoleFeacount Then
            If MaxCirRadius = MinCirRadius And MaxFeaCirRadius = MinFeaCirRadius And MaxCirRadius = MaxFeaCirRadius Then
                ' In the single-radius case, MinFeaCirRadius equals the shared radius, so 2933 is
                ' raised to at least that diameter. This is the mirror of the cap applied to 2934.
                If CDbl(GetValue(2933)) < MinFeaCirRadius * 2 Then
                    SetValue(2933, MinFeaCirRadius * 2)
                End If
            Else
                WireEDMErrorChecking.CheckMaxDiameterValidity(Me, 2933, Math.Max(MaxCirRadius, MaxFeaCirRadius) * 2, Math.Min(MinCirRadius, MinFeaCirRadius) * 2)
            End If
        End If
    End Sub

#End Region
End Class
