''' <summary>
''' Note: all functions within this module are mere ports of the old VBTechs. DO NOT touch unless you know what you're doing.
''' </summary>
''' <remarks></remarks>
Public Class Milling

    ''' <summary>
    ''' Re-entry guard for UpdateFinishPassesAfterTools. It is True only while one run is in
    ''' progress, and a call that arrives during that time returns at once without copying tool
    ''' values a second time. Because the field is Shared, this one flag covers every BaseTech
    ''' instance in the process, not just the one being updated.
    ''' </summary>
    Private Shared InUpdateFinishPassesAfterTools As Boolean = False

    ''' <summary>
    ''' Tells whether field ClCode refers to exactly the technology's own feature. The document
    ''' encodes that feature into its geometry string, and the result is True only when that string
    ''' equals the text stored under ClCode. If the document or the feature is missing, the function
    ''' returns False before any encoding is tried.
    ''' </summary>
    Public Shared Function IsSelectedFeatureIsMainFeature(ByRef BaseTech As BaseTech, ByVal ClCode As Integer) As Boolean
        ' EncodeTechnologyGeometry takes an array of graphic objects, so the single feature is
        ' wrapped in a one-element array (index 0 to 0).
        Dim arrGraphicObject(0 To 0) As Object
        If BaseTech.Document Is Nothing Then Return False
        If BaseTech.Technology.Feature Is Nothing Then Return False
        arrGraphicObject(0) = BaseTech.Technology.Feature
        ' The test is a plain string equality between the encoding and CStr of the stored value,
        ' so any difference in the stored text gives False.
        If BaseTech.Document.EncodeTechnologyGeometry(arrGraphicObject) = CStr(BaseTech.GetValue(ClCode)) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Puts an error icon on field ClCode when the technology's main feature is among the elements
    ''' selected in that field, and clears the icon otherwise. Elements are matched by the Key of
    ''' each graphic object, not by object reference, so a separate object that carries the same Key
    ''' still counts as the main feature.
    ''' </summary>
    Public Shared Sub CheckIfMainFeatureisSelected(ByVal ClCode As Integer, ByRef BaseTech As BaseTech)
        ' Feedback is cleared first. That way each early exit below (no feature, no elements)
        ' leaves no stale error from an earlier check.
        BaseTech.SetFeedBackOff(ClCode)
        Dim GraphicObject() As Object = {}
        Dim bFeatureIsSelected As Boolean = False
        If BaseTech.Technology.Feature Is Nothing Then Exit Sub
        ' Utilities.TechElementsByClCode supplies the elements held in field ClCode. A Nothing
        ' result means there is nothing to compare, and the cleared feedback stands.
        GraphicObject = Utilities.TechElementsByClCode(BaseTech, ClCode)
        If GraphicObject Is Nothing Then Exit Sub
        Dim EspritFeature As Object
        'Get the EspritFeature
        EspritFeature = BaseTech.Technology.Feature
        If EspritFeature Is Nothing Then Exit Sub
        ' Every element is cast with DirectCast to Esprit.GraphicObject, so an entry of another
        ' type throws here. The loop keeps going after a match; the flag simply stays True.
        For i = 0 To GraphicObject.Length - 1
            If DirectCast(GraphicObject(i), Esprit.GraphicObject).Key = DirectCast(EspritFeature, Esprit.GraphicObject).Key Then
                bFeatureIsSelected = True
            End If
        Next
        ' Example: the main feature has key k1 and the field holds elements with keys k2 and k1.
        ' The second element matches, so the boundary error message is shown on ClCode.
        If bFeatureIsSelected Then
            BaseTech.SetFeedBackOn(ClCode, "The Boundary Feature cannot be selected as island", True, Provider.FeedbackIconType.stError)
        Else
            BaseTech.SetFeedBackOff(ClCode)
        End If
    End Sub

    ''' <summary>
    ''' Reports whether the machined feature goes through. A FeatureSet is searched recursively for
    ''' any FeatureChain whose Through property is True, and a single FeatureChain reports its own
    ''' Through. No feature, or a feature that is neither a set nor a chain, counts as through and
    ''' gives True.
    ''' </summary>
    Public Shared Function IsFeaturesThrough(ByRef BaseTech As BaseTech) As Boolean
        ' With no feature, the answer defaults to True, so SetThroughDepthVisibility shows its
        ' through-only field in that case.
        If BaseTech.Technology.Feature Is Nothing Then Return True

        Dim FeatureSet As Esprit.FeatureSet = Nothing
        FeatureSet = TryCast(BaseTech.Technology.Feature, Esprit.FeatureSet)
        ' A set's answer comes back through the ByRef accumulator, which starts False. An empty
        ' set, or one in which no chain is through, therefore returns False.
        If FeatureSet IsNot Nothing Then
            Dim IsThrough As Boolean = False
            IsFeatureSetThrough(FeatureSet, IsThrough)
            Return IsThrough
        End If

        Dim FeatureChain As Esprit.FeatureChain = Nothing
        FeatureChain = TryCast(BaseTech.Technology.Feature, Esprit.FeatureChain)
        If FeatureChain IsNot Nothing Then Return IsFeatureChainThrough(FeatureChain)

        ' Any other feature type falls through to True, the same default as having no feature.
        Return True
    End Function

    ''' <summary>
    ''' Depth-first search over a FeatureSet, indexed 1 to Count, that sets IsThrough once a
    ''' FeatureChain at any nesting level reports Through. Elements of types other than 6 and 11 are
    ''' skipped. The ByRef flag is shared by every recursion level, so a True found deep inside
    ''' stops the loop of each enclosing level at its next check.
    ''' </summary>
    Private Shared Sub IsFeatureSetThrough(ByVal EspFeatureSet As Esprit.FeatureSet, ByRef IsThrough As Boolean)
        'Stop recursion
        If IsThrough = True Then Exit Sub

        'Recursion to handle nested FeatureSets
        'eventually down to a FeatureChain contained in a FeatureSet
        'to check whether FeatureSet contains any open FeatureChain
        Dim i As Integer
        For i = 1 To EspFeatureSet.Count

            'Stop recursion
            If IsThrough = True Then Exit Sub

            ' Type codes 6 and 11 are the two values this code treats as FeatureChain and
            ' FeatureSet, and each branch DirectCasts the element to that type.
            Select Case EspFeatureSet(i).GraphicObjectType
                'Case is a FeatureChain check contained elements status
                Case 6
                    ' A plain assignment is enough here: this line is only reached while IsThrough
                    ' is still False, so a False result cannot erase a True found earlier.
                    IsThrough = IsFeatureChainThrough(DirectCast(EspFeatureSet(i), Esprit.FeatureChain))
                    'Case is a FeatureSet loop again to see if nested FeatureChain is open
                Case 11

                    ' The nested set gets the same ByRef flag, so its result shows up directly in
                    ' this level's loop test.
                    IsFeatureSetThrough(DirectCast(EspFeatureSet(i), Esprit.FeatureSet), IsThrough)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Thin wrapper that returns the chain's own Through property.
    ''' </summary>
    Private Shared Function IsFeatureChainThrough(ByVal EspFeatureChain As Esprit.FeatureChain) As Boolean
        Return EspFeatureChain.Through
    End Function

    ''' <summary>
    ''' Reports whether the technology's feature has an open edge. A FeatureSet is searched like
    ''' IsFeaturesThrough searches it, and a single FeatureChain counts as open when any of its
    ''' elements carries the open-edge custom property. When neither gives True, the chains held in
    ''' field 3160 are checked. No feature at all is reported as open (True).
    ''' </summary>
    Public Shared Function IsFeaturesOpened(ByRef BaseTech As BaseTech) As Boolean
        ' No feature gives True, the same default IsFeaturesThrough uses for the through case.
        If BaseTech.Technology.Feature Is Nothing Then Return True

        Dim FeatureSet As Esprit.FeatureSet = Nothing
        FeatureSet = TryCast(BaseTech.Technology.Feature, Esprit.FeatureSet)
        ' A FeatureSet returns here with its own answer, so the field 3160 check below is never
        ' reached for sets, even when the set has no open chain.
        If FeatureSet IsNot Nothing Then
            Dim IsOpen As Boolean = False
            IsFeatureSetOpen(FeatureSet, IsOpen)
            Return IsOpen
        End If

        Dim FeatureChain As Esprit.FeatureChain = Nothing
        FeatureChain = TryCast(BaseTech.Technology.Feature, Esprit.FeatureChain)
        ' A single chain that is not open does not return. It, and features of any other type, go
        ' on to the field 3160 check.
        If FeatureChain IsNot Nothing Then If IsFeatureChainOpen(FeatureChain) Then Return True

        ' Only technologies that carry code 3160 take this path; for all others the method ends
        ' with False.
        If BaseTech.Technology.HasClCode(3160) Then 'Only used for multi-window technologies
            Try
                ' Every element listed in 3160 is treated as a FeatureChain. Any failure while
                ' fetching, casting or reading these elements is caught below and reported as
                ' open.
                Dim objGraphic() As Object = Utilities.TechElementsByClCode(BaseTech, 3160)
                ' Field 3160 being present but holding nothing gives False, not an exception.
                If objGraphic Is Nothing Then
                    Return False
                End If
                For i As Integer = 0 To objGraphic.Length - 1
                    'If any of the features is open, then all of them consider as open 
                    If IsFeatureChainOpen(DirectCast(objGraphic(i), Esprit.FeatureChain)) Then
                        Return True
                    End If
                Next
            Catch ex As Exception
                ' An error here is treated as open (True).
                Return True
            End Try
        End If
        Return False
    End Function

    ''' <summary>
    ''' Same depth-first pattern as IsFeatureSetThrough, but each chain is tested with
    ''' IsFeatureChainOpen. One ByRef flag is shared across all levels and ends every loop once it
    ''' turns True.
    ''' </summary>
    Private Shared Sub IsFeatureSetOpen(ByVal EspFeatureSet As Esprit.FeatureSet, ByRef IsOpen As Boolean)
        'Stop recursion
        If IsOpen = True Then Exit Sub

        'Recursion to handle nested FeatureSets
        'eventually down to a FeatureChain contained in a FeatureSet
        'to check whether FeatureSet contains any open FeatureChain
        Dim i As Integer
        For i = 1 To EspFeatureSet.Count

            'Stop recursion
            If IsOpen = True Then Exit Sub

            Select Case EspFeatureSet(i).GraphicObjectType
                'Case is a FeatureChain check contained elements status
                Case 6
                    ' As in the through search, this is reached only while IsOpen is False, so
                    ' assigning cannot overwrite a True.
                    IsOpen = IsFeatureChainOpen(DirectCast(EspFeatureSet(i), Esprit.FeatureChain))
                    'Case is a FeatureSet loop again to see if nested FeatureChain is open
                Case 11

                    IsFeatureSetOpen(DirectCast(EspFeatureSet(i), Esprit.FeatureSet), IsOpen)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' A chain is open when at least one element, checked from 1 to Count, has the open-edge flag.
    ''' The first hit returns at once. A chain with no elements returns False.
    ''' </summary>
    Private Shared Function IsFeatureChainOpen(ByVal EspFeatureChain As Esprit.FeatureChain) As Boolean
        'Loop through-out feature's elements and check their open edges custom property
        For index As Integer = 1 To EspFeatureChain.Count
            If GetOpenEdgeStatus(EspFeatureChain, index) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Reads one element's open-edge flag. The chain is viewed through EspritFeatures.IComFeature,
    ''' the element at ElementIndex is cast to IComFeatureElement, and the reserved custom property
    ''' numbered 44 in espReservedCustomPropertyType is converted with CBool. A Nothing chain,
    ''' missing properties, or any exception (a bad index, a failed cast, a value CBool rejects) all
    ''' give False.
    ''' </summary>
    Private Shared Function GetOpenEdgeStatus(ByRef m_FeatureChain As Esprit.IFeatureChain, ByVal ElementIndex As Integer) As Boolean
        Dim ComFeature As EspritFeatures.IComFeature = Nothing
        Dim CustomProperties As EspritProperties.ICustomProperties = Nothing
        Try
            If m_FeatureChain Is Nothing Then Return False
            ' This assignment converts the chain to IComFeature and works only if the object
            ' implements that interface; otherwise the Catch returns False.
            ComFeature = m_FeatureChain
            CustomProperties = DirectCast(ComFeature(ElementIndex), EspritFeatures.IComFeatureElement).CustomProperties
            If CustomProperties Is Nothing Then Return False

            ' CBool turns 0 into False and any other number into True. A value that CBool cannot
            ' convert throws, and the Catch turns that into False.
            Return CBool(CustomProperties.ValueByEnumeration(CType(44, EspritProperties.espReservedCustomPropertyType)))
        Catch ex As Exception
            Return False
        Finally
            ' The Finally block runs on every exit, including the early Return statements inside
            ' the Try, so both local references are dropped on each path.
            CustomProperties = Nothing
            ComFeature = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Shows field 1395 while IsFeaturesThrough is True and hides it otherwise. Because that
    ''' function answers True when no feature is selected, 1395 is visible in that case too.
    ''' </summary>
    Public Shared Sub SetThroughDepthVisibility(ByRef BaseTech As BaseTech)
        Dim AreFeaturesThrough As Boolean = False
        AreFeaturesThrough = Milling.IsFeaturesThrough(BaseTech)
        BaseTech.SetHiddenStatus(1395, Not AreFeaturesThrough)
    End Sub

    ''' <summary>
    ''' Sets the pocket entry fields from entry mode 241. The value fields 1376, 1270 and 1013 are
    ''' reused: modes 12 and 15 caption them as minimum width, maximum width and ramp angle, modes
    ''' 14 and 16 as minimum radius, maximum radius and helical angle, and modes 11 and 13 hide
    ''' them. Modes 13 and 14 show 3348 and let SetFromPredefinedPoints pick the point fields. Any
    ''' value outside 11 to 16 leaves every field as it was.
    ''' </summary>
    Public Shared Sub SetPocketEntryMode(ByRef BaseTech As BaseTech)
        ' Group holds 3348 together with the fields it controls, so one call hides the
        ' predefined-point switch and all its dependents in modes 11, 12, 15 and 16.
        Dim Group() As Integer = {3348, 3351, 3163, 3164}
        Dim EntryMode As Integer = BaseTech.GetValue(241)
        Select Case EntryMode
            Case 11 'ZigZag
                BaseTech.SetHiddenStatus(1376, True)
                BaseTech.SetHiddenStatus(1270, True)
                BaseTech.SetHiddenStatus(1013, True)
                BaseTech.SetHiddenStatus(1377, True)
                ' In this table, 1392 is shown only for Direct (13) and OnCenter (14), the same
                ' two modes that show the point fields.
                BaseTech.SetHiddenStatus(1392, True) 'EntryModeSafeMargin
                BaseTech.SetHiddenStatus(Group, True)
            Case 12 'Vertical helical
                BaseTech.SetHiddenStatus(1376, False)
                BaseTech.SetHiddenStatus(1270, False)
                BaseTech.SetHiddenStatus(1013, False)
                BaseTech.SetCaption(1376, My.Resources.IDS_MinimumWidth)
                BaseTech.SetCaption(1270, My.Resources.IDS_MaximumWidth)
                BaseTech.SetCaption(1013, My.Resources.IDS_RampAngle)
                BaseTech.SetHiddenStatus(1377, False)
                BaseTech.SetHiddenStatus(1392, True) 'EntryModeSafeMargin
                BaseTech.SetHiddenStatus(Group, True)
            ' In Direct, field 3348 is shown, and SetFromPredefinedPoints then reads the value of
            ' 3348 to choose between 3351 and the coordinate fields.
            Case 13 'Direct
                BaseTech.SetHiddenStatus(1376, True)
                BaseTech.SetHiddenStatus(1270, True)
                BaseTech.SetHiddenStatus(1013, True)
                BaseTech.SetHiddenStatus(1377, False)
                BaseTech.SetHiddenStatus(1392, False)
                BaseTech.SetHiddenStatus(3348, False)
                ' This call sets 3351, 3163 and 3164, and also 3165, from 3348.
                SetFromPredefinedPoints(BaseTech)
            Case 14 'OnCenter
                BaseTech.SetHiddenStatus(1376, False)
                BaseTech.SetHiddenStatus(1270, False)
                BaseTech.SetHiddenStatus(1013, False)
                BaseTech.SetCaption(1376, My.Resources.IDS_MinimumRadius)
                BaseTech.SetCaption(1270, My.Resources.IDS_MaximumRadius)
                BaseTech.SetCaption(1013, My.Resources.IDS_HelicalAngle)
                BaseTech.SetHiddenStatus(1377, False)
                BaseTech.SetHiddenStatus(1392, False)
                BaseTech.SetHiddenStatus(3348, False)
                SetFromPredefinedPoints(BaseTech)
            Case 15 'Horizontal Helical
                BaseTech.SetHiddenStatus(1376, False)
                BaseTech.SetHiddenStatus(1270, False)
                BaseTech.SetHiddenStatus(1013, False)
                BaseTech.SetCaption(1376, My.Resources.IDS_MinimumWidth)
                BaseTech.SetCaption(1270, My.Resources.IDS_MaximumWidth)
                BaseTech.SetCaption(1013, My.Resources.IDS_RampAngle)
                BaseTech.SetHiddenStatus(1377, False)
                BaseTech.SetHiddenStatus(1392, True)
                BaseTech.SetHiddenStatus(Group, True)
            Case 16 'Vertical Helical
                BaseTech.SetHiddenStatus(1376, False)
                BaseTech.SetHiddenStatus(1270, False)
                BaseTech.SetHiddenStatus(1013, False)
                BaseTech.SetCaption(1376, My.Resources.IDS_MinimumRadius)
                BaseTech.SetCaption(1270, My.Resources.IDS_MaximumRadius)
                BaseTech.SetCaption(1013, My.Resources.IDS_HelicalAngle)
                BaseTech.SetHiddenStatus(1377, False)
                BaseTech.SetHiddenStatus(1392, True)
                BaseTech.SetHiddenStatus(Group, True)
        End Select
    End Sub

    ''' <summary>
    ''' Handles entry mode 241 for 3D roughing. Fields 3150 and 1227 are shown only in Direct (13)
    ''' and OnCenter (14), 1392 likewise, and 1413 is shown in every listed mode except 11 and 13,
    ''' while 345 is shown throughout. Mode 17 shows only 1013, captioned as lateral distance.
    ''' Set3DRoughingSecondaryEntry is then called regardless, even for a value that is not listed.
    ''' </summary>
    Public Shared Sub Set3DRoughEntryMode(ByRef BaseTech As BaseTech)
        Dim Mode As Integer = BaseTech.GetValue(241)
        Select Case Mode
            Case 11 'ZigZag
                BaseTech.SetHiddenStatus(3150, True)
                BaseTech.SetHiddenStatus(1227, True)
                BaseTech.SetHiddenStatus(1376, True)
                BaseTech.SetHiddenStatus(1270, True)
                BaseTech.SetHiddenStatus(1013, True)
                BaseTech.SetHiddenStatus(345, False)
                BaseTech.SetHiddenStatus(1413, True)
                BaseTech.SetHiddenStatus(1392, True)
            Case 12 'Vertical Helical
                BaseTech.SetHiddenStatus(3150, True)
                BaseTech.SetHiddenStatus(1227, True)
                BaseTech.SetHiddenStatus(1376, False)
                BaseTech.SetCaption(1376, My.Resources.IDS_MinimumWidth)
                BaseTech.SetHiddenStatus(1270, False)
                BaseTech.SetCaption(1270, My.Resources.IDS_MaximumWidth)
                BaseTech.SetHiddenStatus(1013, False)
                BaseTech.SetCaption(1013, My.Resources.IDS_RampAngle)
                BaseTech.SetHiddenStatus(345, False)
                BaseTech.SetHiddenStatus(1413, False)
                BaseTech.SetHiddenStatus(1392, True)
            Case 13 'Direct
                BaseTech.SetHiddenStatus(3150, False)
                BaseTech.SetHiddenStatus(1227, False)
                BaseTech.SetHiddenStatus(1376, True)
                BaseTech.SetHiddenStatus(1270, True)
                BaseTech.SetHiddenStatus(1013, True)
                BaseTech.SetHiddenStatus(345, False)
                BaseTech.SetHiddenStatus(1413, True)
                BaseTech.SetHiddenStatus(1392, False)
            Case 14 'OnCenter
                BaseTech.SetHiddenStatus(3150, False)
                BaseTech.SetHiddenStatus(1227, False)
                BaseTech.SetHiddenStatus(1376, False)
                BaseTech.SetCaption(1376, My.Resources.IDS_MinimumRadius)
                BaseTech.SetHiddenStatus(1270, False)
                BaseTech.SetCaption(1270, My.Resources.IDS_MaximumRadius)
                BaseTech.SetHiddenStatus(1013, False)
                BaseTech.SetCaption(1013, My.Resources.IDS_HelicalAngle)
                BaseTech.SetHiddenStatus(345, False)
                BaseTech.SetHiddenStatus(1413, False)
                BaseTech.SetHiddenStatus(1392, False)
            Case 15 'HorizontalHelical
                BaseTech.SetHiddenStatus(3150, True)
                BaseTech.SetHiddenStatus(1227, True)
                BaseTech.SetHiddenStatus(1376, False)
                BaseTech.SetCaption(1376, My.Resources.IDS_MinimumWidth)
                BaseTech.SetHiddenStatus(1270, False)
                BaseTech.SetCaption(1270, My.Resources.IDS_MaximumWidth)
                BaseTech.SetHiddenStatus(1013, False)
                BaseTech.SetCaption(1013, My.Resources.IDS_RampAngle)
                BaseTech.SetHiddenStatus(345, False)
                BaseTech.SetHiddenStatus(1413, False)
                BaseTech.SetHiddenStatus(1392, True)
            Case 16 'VerticalHelical
                BaseTech.SetHiddenStatus(3150, True)
                BaseTech.SetHiddenStatus(1227, True)
                BaseTech.SetHiddenStatus(1376, False)
                BaseTech.SetCaption(1376, My.Resources.IDS_MinimumRadius)
                BaseTech.SetHiddenStatus(1270, False)
                BaseTech.SetCaption(1270, My.Resources.IDS_MaximumRadius)
                BaseTech.SetHiddenStatus(1013, False)
                BaseTech.SetCaption(1013, My.Resources.IDS_HelicalAngle)
                BaseTech.SetHiddenStatus(345, False)
                BaseTech.SetHiddenStatus(1413, False)
                BaseTech.SetHiddenStatus(1392, True)
            Case 17 '3DRoughTrochoidal
                BaseTech.SetHiddenStatus(3150, True)
                BaseTech.SetHiddenStatus(1227, True)
                BaseTech.SetHiddenStatus(1376, True)
                BaseTech.SetHiddenStatus(1270, True)
                BaseTech.SetHiddenStatus(1013, False)
                ' For mode 17, field 1013 holds a lateral distance rather than an angle, so only
                ' its caption changes; the width fields stay hidden.
                BaseTech.SetCaption(1013, My.Resources.IDS_LateralDistance)
                BaseTech.SetHiddenStatus(345, False)
                BaseTech.SetHiddenStatus(1413, False)
                BaseTech.SetHiddenStatus(1392, True)
        End Select
        ' Runs regardless of the mode, so the "If Entry Fails" group follows the new entry mode in
        ' the same update.
        Set3DRoughingSecondaryEntry(BaseTech)
    End Sub

    ''' <summary>
    ''' Shows the "If Entry Fails" group and its fields unless entry mode 241 is 11, in which case
    ''' the group is hidden and nothing else is touched. Inside the group, the secondary mode 1377
    ''' decides 1086, 1087 and 1084: they are hidden for 1 and 11, get width, width and ramp-angle
    ''' captions for 12, and radius, radius and helical-angle captions for 16. Any other value
    ''' leaves them unchanged.
    ''' </summary>
    Public Shared Sub Set3DRoughingSecondaryEntry(ByRef BaseTech As BaseTech)
        ' CInt turns the stored value into an integer before the comparison, so a value stored as
        ' 11.0 also counts as mode 11.
        If CInt(BaseTech.GetValue(241)) = 11 Then
            BaseTech.SetGroupStatus(True, "If Entry Fails")
            Exit Sub
        End If
        BaseTech.SetGroupStatus(False, "If Entry Fails")

        ' 1377 is shown again here. SetPocketEntryMode and SetRestMachiningEntryMode hide it for
        ' mode 11, and this line undoes that whenever the mode is not 11.
        BaseTech.SetHiddenStatus(1377, False)
        'Set Captions and visibility for the 3 params of SecondaryEntryMode
        'based on SecondaryEntryMode value
        Select Case CInt(BaseTech.GetValue(1377))
            Case 1 '1125 espSTRAIGHT Consider SecondaryMode is same as Mode
                BaseTech.SetHiddenStatus(1086, True)
                BaseTech.SetHiddenStatus(1087, True)
                BaseTech.SetHiddenStatus(1084, True)
            Case 11 'espZIG_ZAG Consider equal to OppositeAngle Mode
                BaseTech.SetHiddenStatus(1086, True)
                BaseTech.SetHiddenStatus(1087, True)
                BaseTech.SetHiddenStatus(1084, True)
            Case 12 'espVERTICAL_HELICAL, Consider to be equal to VerticalHelical in mode
                BaseTech.SetHiddenStatus(1086, False)
                BaseTech.SetCaption(1086, My.Resources.IDS_MinimumWidth)
                BaseTech.SetHiddenStatus(1087, False)
                BaseTech.SetCaption(1087, My.Resources.IDS_MaximumWidth)
                BaseTech.SetHiddenStatus(1084, False)
                BaseTech.SetCaption(1084, My.Resources.IDS_RampAngle)
            Case 16 'espVERTICAL_TRUE_HELICAL,Consider to be equal to VerticalTrueHelical in mode
                BaseTech.SetHiddenStatus(1086, False)
                BaseTech.SetCaption(1086, My.Resources.IDS_MinimumRadius)
                BaseTech.SetHiddenStatus(1087, False)
                BaseTech.SetCaption(1087, My.Resources.IDS_MaximumRadius)
                BaseTech.SetHiddenStatus(1084, False)
                BaseTech.SetCaption(1084, My.Resources.IDS_HelicalAngle)
        End Select
    End Sub

    ''' <summary>
    ''' Rest-machining handling of entry mode 241, limited to modes 11, 12, 15 and 16. Horizontal
    ''' helical (15) hides the three value fields but keeps 1377 visible, whereas SetPocketEntryMode
    ''' shows those fields for 15 with width captions. Other values leave everything unchanged.
    ''' </summary>
    Public Shared Sub SetRestMachiningEntryMode(ByRef BaseTech As BaseTech)
        Select Case CInt(BaseTech.GetValue(241))
            Case 11  'ZIG-ZAG
                BaseTech.SetHiddenStatus(1376, True)
                BaseTech.SetHiddenStatus(1270, True)
                BaseTech.SetHiddenStatus(1013, True)
                BaseTech.SetHiddenStatus(1377, True)
            Case 12 'espVERTICAL_HELICAL
                BaseTech.SetHiddenStatus(1376, False)
                BaseTech.SetHiddenStatus(1270, False)
                BaseTech.SetHiddenStatus(1013, False)
                BaseTech.SetCaption(1376, My.Resources.IDS_MinimumWidth)
                BaseTech.SetCaption(1270, My.Resources.IDS_MaximumWidth)
                BaseTech.SetCaption(1013, My.Resources.IDS_RampAngle)
                BaseTech.SetHiddenStatus(1377, False)
            Case 15 'espHORIZONTAL_HELICAL, consider to be equal to OppositeAngle Mode
                BaseTech.SetHiddenStatus(1376, True)
                BaseTech.SetHiddenStatus(1270, True)
                BaseTech.SetHiddenStatus(1013, True)
                BaseTech.SetHiddenStatus(1377, False)
            Case 16 'espVERTICAL_TRUE_HELICAL, consider to be equal to OnSpine Mode
                BaseTech.SetHiddenStatus(1376, False)
                BaseTech.SetHiddenStatus(1270, False)
                BaseTech.SetHiddenStatus(1013, False)
                BaseTech.SetCaption(1376, My.Resources.IDS_MinimumRadius)
                BaseTech.SetCaption(1270, My.Resources.IDS_MaximumRadius)
                BaseTech.SetCaption(1013, My.Resources.IDS_HelicalAngle)
                BaseTech.SetHiddenStatus(1377, False)
        End Select
    End Sub

    ''' <summary>
    ''' Floor-finish copy of SetPocketEntryMode. Mode 1724 drives 1725 to 1727 (with the same
    ''' captions per mode as the wall version), 1729, 1733 and the group 3165 to 3168. Modes 13 and
    ''' 14 show 3348 and call SetFromPredefinedPoints, which reads that same 3348 value and sets
    ''' 3351, 3163, 3164 and 3165.
    ''' </summary>
    Public Shared Sub SetPocketFloorFinishEntryMode(ByRef BaseTech As BaseTech)
        ' Group hides the floor-finish point fields in modes 11, 12, 15 and 16.
        Dim Group() As Integer = {3165, 3166, 3167, 3168}
        Dim EntryMode As Integer = BaseTech.GetValue(1724)
        Select Case EntryMode
            Case 11 'ZigZag
                BaseTech.SetHiddenStatus(1725, True)
                BaseTech.SetHiddenStatus(1726, True)
                BaseTech.SetHiddenStatus(1727, True)
                BaseTech.SetHiddenStatus(1729, True)
                BaseTech.SetHiddenStatus(1733, True)
                BaseTech.SetHiddenStatus(Group, True)
            Case 12 'Vertical helical
                BaseTech.SetHiddenStatus(1725, False)
                BaseTech.SetHiddenStatus(1726, False)
                BaseTech.SetHiddenStatus(1727, False)
                BaseTech.SetCaption(1725, My.Resources.IDS_MinimumWidth)
                BaseTech.SetCaption(1726, My.Resources.IDS_MaximumWidth)
                BaseTech.SetCaption(1727, My.Resources.IDS_RampAngle)
                BaseTech.SetHiddenStatus(1729, False)
                ' 1733 is shown only in Direct (13) and OnCenter (14), matching how
                ' SetPocketEntryMode treats 1392.
                BaseTech.SetHiddenStatus(1733, True)
                BaseTech.SetHiddenStatus(Group, True)
            Case 13 'Direct
                BaseTech.SetHiddenStatus(1725, True)
                BaseTech.SetHiddenStatus(1726, True)
                BaseTech.SetHiddenStatus(1727, True)
                BaseTech.SetHiddenStatus(1729, False)
                BaseTech.SetHiddenStatus(1733, False)
                BaseTech.SetHiddenStatus(3348, False)
                SetFromPredefinedPoints(BaseTech)
            Case 14 'OnCenter
                BaseTech.SetHiddenStatus(1725, False)
                BaseTech.SetHiddenStatus(1726, False)
                BaseTech.SetHiddenStatus(1727, False)
                BaseTech.SetCaption(1725, My.Resources.IDS_MinimumRadius)
                BaseTech.SetCaption(1726, My.Resources.IDS_MaximumRadius)
                BaseTech.SetCaption(1727, My.Resources.IDS_HelicalAngle)
                BaseTech.SetHiddenStatus(1729, False)
                BaseTech.SetHiddenStatus(1733, False)
                BaseTech.SetHiddenStatus(3348, False)
                SetFromPredefinedPoints(BaseTech)
            Case 15 'Horizontal Helical
                BaseTech.SetHiddenStatus(1725, False)
                BaseTech.SetHiddenStatus(1726, False)
                BaseTech.SetHiddenStatus(1727, False)
                BaseTech.SetCaption(1725, My.Resources.IDS_MinimumWidth)
                BaseTech.SetCaption(1726, My.Resources.IDS_MaximumWidth)
                BaseTech.SetCaption(1727, My.Resources.IDS_RampAngle)
                BaseTech.SetHiddenStatus(1729, False)
                BaseTech.SetHiddenStatus(1733, True)
                BaseTech.SetHiddenStatus(Group, True)
            Case 16 'Vertical Helical
                BaseTech.SetHiddenStatus(1725, False)
                BaseTech.SetHiddenStatus(1726, False)
                BaseTech.SetHiddenStatus(1727, False)
                BaseTech.SetCaption(1725, My.Resources.IDS_MinimumRadius)
                BaseTech.SetCaption(1726, My.Resources.IDS_MaximumRadius)
                BaseTech.SetCaption(1727, My.Resources.IDS_HelicalAngle)
                BaseTech.SetHiddenStatus(1729, False)
                BaseTech.SetHiddenStatus(1733, True)
                BaseTech.SetHiddenStatus(Group, True)
        End Select
    End Sub

    ''' <summary>
    ''' Switches between the predefined-point choice 3351 and the coordinates 3163, 3164 and 3165
    ''' using checkbox 3348. When 3348 is True, 3351 is shown and the three coordinates are hidden;
    ''' when it is False, it is the other way round. Example: 3348 False hides 3351 and shows X, Y
    ''' and Z.
    ''' </summary>
    Public Shared Sub SetFromPredefinedPoints(ByRef BaseTech As BaseTech)
        BaseTech.SetHiddenStatus(3351, Not CBool(BaseTech.GetValue(3348))) 'From Predefined Point
        BaseTech.SetHiddenStatus(3163, CBool(BaseTech.GetValue(3348))) 'X
        BaseTech.SetHiddenStatus(3164, CBool(BaseTech.GetValue(3348))) 'Y
        BaseTech.SetHiddenStatus(3165, CBool(BaseTech.GetValue(3348))) 'Z
    End Sub

    ''' <summary>
    ''' Handles exit mode 246 for 3D roughing. Modes 2 and 5 hide both 411 and 1414, while modes 1,
    ''' 3, 6 and 7 show both. Mode 4 and any other value leave them unchanged.
    ''' </summary>
    Public Shared Sub Set3DRoughingExitMode(ByRef BaseTech As BaseTech)
        Select Case CInt(BaseTech.GetValue(246))
            Case 1 'espLINEAR
                BaseTech.SetHiddenStatus(411, False)
                BaseTech.SetHiddenStatus(1414, False)
            Case 2 'espEXTENDED_TAN
                BaseTech.SetHiddenStatus(411, True)
                BaseTech.SetHiddenStatus(1414, True)
            Case 3 'espTANGENTIAL_ARC_ON_NORMAL
                BaseTech.SetHiddenStatus(411, False)
                BaseTech.SetHiddenStatus(1414, False)
            Case 7 'espARC
                BaseTech.SetHiddenStatus(411, False)
                BaseTech.SetHiddenStatus(1414, False)
            Case 5 'espEXTENDED_NORMAL
                BaseTech.SetHiddenStatus(411, True)
                BaseTech.SetHiddenStatus(1414, True)
            Case 6 'espVERTICAL
                BaseTech.SetHiddenStatus(411, False)
                BaseTech.SetHiddenStatus(1414, False)
        End Select
    End Sub

    ''' <summary>
    ''' Applies the same rule as Set3DRoughingExitMode to 411 alone. SetPocketToolMotionPattern
    ''' calls it last, so it has the final say on 411 there.
    ''' </summary>
    Public Shared Sub SetPocketExitMode(ByRef BaseTech As BaseTech)
        Select Case CInt(BaseTech.GetValue(246))
            Case 1 'espLINEAR
                BaseTech.SetHiddenStatus(411, False)
            Case 2 'espEXTENDED_TAN
                BaseTech.SetHiddenStatus(411, True)
            Case 3 'espTANGENTIAL_ARC_ON_NORMAL
                BaseTech.SetHiddenStatus(411, False)
            Case 7 'espARC
                BaseTech.SetHiddenStatus(411, False)
            Case 5 'espEXTENDED_NORMAL
                BaseTech.SetHiddenStatus(411, True)
            Case 6 'espVERTICAL
                BaseTech.SetHiddenStatus(411, False)
        End Select
    End Sub

    ''' <summary>
    ''' Floor-finish counterpart: exit mode 1730 controls 1731 with the same split, where 2 and 5
    ''' hide it and 1, 3, 6 and 7 show it.
    ''' </summary>
    Public Shared Sub SetPocketFloorFinishExitMode(ByRef BaseTech As BaseTech)
        Select Case CInt(BaseTech.GetValue(1730))
            Case 1 'espLINEAR
                BaseTech.SetHiddenStatus(1731, False)
            Case 2 'espEXTENDED_TAN
                BaseTech.SetHiddenStatus(1731, True)
            Case 3 'espTANGENTIAL_ARC_ON_NORMAL
                BaseTech.SetHiddenStatus(1731, False)
            Case 7 'espARC
                BaseTech.SetHiddenStatus(1731, False)
            Case 5 'espEXTENDED_NORMAL
                BaseTech.SetHiddenStatus(1731, True)
            Case 6 'espVERTICAL
                BaseTech.SetHiddenStatus(1731, False)
        End Select
    End Sub

    ''' <summary>
    ''' Sets the pocket fields from tool motion pattern 760. Technology types 389 and 390 count as
    ''' surface milling: 1046 is shown and a smaller table for patterns 0 to 3 is used. Otherwise,
    ''' patterns 0 to 5 each set a fixed visibility for about twenty fields, toggle the "Slotting
    ''' Strategy" group, and PocketingMaxFeedrate refines the feed fields.
    ''' SetPocketOptimalCuttingAngle and SetPocketExitMode then run last, so their settings for 216,
    ''' 1046 and 411 can replace those made here.
    ''' </summary>
    Public Shared Sub SetPocketToolMotionPattern(ByRef BaseTech As BaseTech)
        ' Group holds 246 with 411 and 1414. Because SetPocketExitMode runs after this table, 411
        ' ends up hidden for exit modes 2 and 5 even where Group is shown, and shown for 1, 3, 6
        ' and 7 even where Group is hidden.
        Dim Group() As Integer = {246, 411, 1414}
        Dim bIsSurfaceMilling As Boolean = False
        bIsSurfaceMilling = False
        ' Type codes 389 and 390 are the two this method treats as surface milling.
        If BaseTech.Technology.TechnologyType = 389 Or BaseTech.Technology.TechnologyType = 390 Then
            bIsSurfaceMilling = True
            BaseTech.SetHiddenStatus(1046, False)
        End If

        Dim bThrough As Boolean = False
        ' Despite its name, this flag comes from IsFeaturesOpened. Patterns 2 and 3 show 1705 only
        ' when some edge is open, or when no feature is selected, since that case also counts as
        ' open.
        bThrough = IsFeaturesOpened(BaseTech)
        If bIsSurfaceMilling = False Then
            Select Case CInt(BaseTech.GetValue(760))
                Case 0 'espCONTOUR_PARALLEL
                    BaseTech.SetHiddenStatus(942, True)
                    BaseTech.SetHiddenStatus(1420, True)
                    BaseTech.SetHiddenStatus(1700, False)
                    BaseTech.SetHiddenStatus(1046, True)
                    BaseTech.SetHiddenStatus(1385, True)
                    BaseTech.SetHiddenStatus(722, True)
                    BaseTech.SetHiddenStatus(409, False)
                    BaseTech.SetHiddenStatus(1394, False)
                    BaseTech.SetHiddenStatus(1705, True)
                    BaseTech.SetHiddenStatus(1361, False)
                    BaseTech.SetHiddenStatus(Group, False)
                    BaseTech.SetHiddenStatus(1363, False)
                    BaseTech.SetHiddenStatus(1428, False)
                    BaseTech.SetHiddenStatus(492, True)
                    BaseTech.SetHiddenStatus(1769, True)
                    BaseTech.SetHiddenStatus(6612, True)
                    BaseTech.SetHiddenStatus(6616, True)
                    BaseTech.SetHiddenStatus(6615, True)
                    ' Patterns 0 to 3 hide the "Slotting Strategy" group; only the trochoidal
                    ' patterns 4 and 5 show it.
                    BaseTech.SetGroupStatus(True, "Slotting Strategy")
                Case 1 'espSPIRAL_CONTOUR_PARALLEL
                    BaseTech.SetHiddenStatus(942, True)
                    BaseTech.SetHiddenStatus(1420, True)
                    BaseTech.SetHiddenStatus(1700, False)
                    BaseTech.SetHiddenStatus(1046, True)
                    BaseTech.SetHiddenStatus(1385, False)
                    BaseTech.SetHiddenStatus(722, False)
                    BaseTech.SetHiddenStatus(409, False)
                    BaseTech.SetHiddenStatus(1394, False)
                    BaseTech.SetHiddenStatus(1705, True)
                    BaseTech.SetHiddenStatus(1361, True)
                    BaseTech.SetHiddenStatus(Group, False)
                    BaseTech.SetHiddenStatus(1363, False)
                    BaseTech.SetHiddenStatus(1428, False)
                    BaseTech.SetHiddenStatus(492, True)
                    BaseTech.SetHiddenStatus(1769, True)
                    BaseTech.SetHiddenStatus(6612, True)
                    BaseTech.SetHiddenStatus(6616, True)
                    BaseTech.SetHiddenStatus(6615, True)
                    BaseTech.SetGroupStatus(True, "Slotting Strategy")
                Case 2 'espLEVEL_CONCENTRIC
                    BaseTech.SetHiddenStatus(942, True)
                    BaseTech.SetHiddenStatus(1420, False)
                    BaseTech.SetHiddenStatus(1700, False)
                    BaseTech.SetHiddenStatus(1046, False)
                    BaseTech.SetHiddenStatus(1385, False)
                    BaseTech.SetHiddenStatus(722, False)
                    BaseTech.SetHiddenStatus(409, False)
                    BaseTech.SetHiddenStatus(1394, True)
                    BaseTech.SetHiddenStatus(1705, Not bThrough)
                    BaseTech.SetHiddenStatus(1361, False)
                    BaseTech.SetHiddenStatus(Group, True)
                    BaseTech.SetHiddenStatus(1363, False)
                    BaseTech.SetHiddenStatus(1428, False)
                    BaseTech.SetHiddenStatus(492, True)
                    BaseTech.SetHiddenStatus(1769, True)
                    BaseTech.SetHiddenStatus(6612, True)
                    BaseTech.SetHiddenStatus(6616, True)
                    BaseTech.SetHiddenStatus(6615, True)
                    BaseTech.SetGroupStatus(True, "Slotting Strategy")
                Case 3 'espZigZag
                    BaseTech.SetHiddenStatus(942, True)
                    BaseTech.SetHiddenStatus(1420, False)
                    BaseTech.SetHiddenStatus(1700, False)
                    BaseTech.SetHiddenStatus(1046, False)
                    BaseTech.SetHiddenStatus(1385, True)
                    BaseTech.SetHiddenStatus(722, False)
                    BaseTech.SetHiddenStatus(409, False)
                    BaseTech.SetHiddenStatus(1394, True)
                    BaseTech.SetHiddenStatus(1705, Not bThrough)
                    BaseTech.SetHiddenStatus(1361, False)
                    BaseTech.SetHiddenStatus(Group, False)
                    BaseTech.SetHiddenStatus(1363, False)
                    BaseTech.SetHiddenStatus(1428, False)
                    BaseTech.SetHiddenStatus(492, True)
                    BaseTech.SetHiddenStatus(1769, True)
                    BaseTech.SetHiddenStatus(6612, True)
                    BaseTech.SetHiddenStatus(6616, True)
                    BaseTech.SetHiddenStatus(6615, True)
                    BaseTech.SetGroupStatus(True, "Slotting Strategy")
                ' The trochoidal patterns invert most of the table. They show 942, 492, 1769,
                ' 6612, 6615, 6616, 190 and 419, and hide 1420, 1700, 1046, 1385, 722, 409, 1394,
                ' 1363 and 1428.
                Case 4 'espTROCHOIDAL_SPIRAL
                    BaseTech.SetHiddenStatus(942, False)
                    BaseTech.SetHiddenStatus(1420, True)
                    BaseTech.SetHiddenStatus(1700, True)
                    BaseTech.SetHiddenStatus(1046, True)
                    BaseTech.SetHiddenStatus(1385, True)
                    BaseTech.SetHiddenStatus(722, True)
                    BaseTech.SetHiddenStatus(409, True)
                    BaseTech.SetHiddenStatus(1394, True)
                    BaseTech.SetHiddenStatus(1705, False)
                    BaseTech.SetHiddenStatus(1361, False)
                    BaseTech.SetHiddenStatus(Group, False)
                    BaseTech.SetHiddenStatus(1363, True)
                    BaseTech.SetHiddenStatus(1428, True)
                    BaseTech.SetHiddenStatus(492, False)
                    BaseTech.SetHiddenStatus(1769, False)
                    BaseTech.SetHiddenStatus(6612, False)
                    BaseTech.SetHiddenStatus(190, False)
                    BaseTech.SetHiddenStatus(419, False) 'PocketingMaxFeedrate
                    BaseTech.SetHiddenStatus(6616, False)
                    BaseTech.SetHiddenStatus(6615, False)
                    BaseTech.SetGroupStatus(False, "Slotting Strategy")
                Case 5 'espTROCHOIDAL_ZIG_ZAG
                    BaseTech.SetHiddenStatus(942, False)
                    BaseTech.SetHiddenStatus(1420, True)
                    BaseTech.SetHiddenStatus(1700, True)
                    BaseTech.SetHiddenStatus(1046, True)
                    BaseTech.SetHiddenStatus(1385, True)
                    BaseTech.SetHiddenStatus(722, True)
                    BaseTech.SetHiddenStatus(409, True)
                    BaseTech.SetHiddenStatus(1394, True)
                    BaseTech.SetHiddenStatus(1705, False)
                    BaseTech.SetHiddenStatus(1361, False)
                    BaseTech.SetHiddenStatus(Group, False)
                    BaseTech.SetHiddenStatus(1363, True)
                    BaseTech.SetHiddenStatus(1428, True)
                    BaseTech.SetHiddenStatus(492, False)
                    BaseTech.SetHiddenStatus(1769, False)
                    BaseTech.SetHiddenStatus(6612, False)
                    BaseTech.SetHiddenStatus(190, False)
                    BaseTech.SetHiddenStatus(419, False) 'PocketingMaxFeedrate
                    BaseTech.SetHiddenStatus(6616, False)
                    BaseTech.SetHiddenStatus(6615, False)
                    ' Trochoidal zig-zag writes 100 into 1276 only when IsDoDefault is False;
                    ' while defaults are being applied, the stored value is kept.
                    If BaseTech.IsDoDefault = False Then
                        BaseTech.SetValue(1276, 100) ' StepOverPercentage
                    End If
                    BaseTech.SetGroupStatus(False, "Slotting Strategy")
            End Select
            ' PocketingMaxFeedrate revisits 419, 190, 1711, 1715, 544 and 545 after the table. For
            ' patterns 4 and 5 it shows 419 and 190 as the table did; for other patterns it
            ' decides from 189.
            PocketingMaxFeedrate(BaseTech)
        Else
            ' Surface-milling table: only patterns 0 to 3 are listed, and the slotting fields and
            ' feed-rate helper are not involved; patterns 4 and 5 change nothing in this branch.
            Select Case CInt(BaseTech.GetValue(760))
                Case 0 'espCONTOUR_PARALLEL
                    BaseTech.SetHiddenStatus(1420, True)
                    BaseTech.SetHiddenStatus(1385, True)
                    BaseTech.SetHiddenStatus(722, True)
                    BaseTech.SetHiddenStatus(1394, False)
                    If bIsSurfaceMilling = False Then BaseTech.SetHiddenStatus(1046, True)
                    BaseTech.SetHiddenStatus(1705, True)
                    BaseTech.SetHiddenStatus(1361, False)
                    BaseTech.SetHiddenStatus(Group, False)
                Case 1 'espSPIRAL_CONTOUR_PARALLEL
                    BaseTech.SetHiddenStatus(1420, True)
                    BaseTech.SetHiddenStatus(1385, False)
                    BaseTech.SetHiddenStatus(722, False)
                    BaseTech.SetHiddenStatus(1394, False)
                    If bIsSurfaceMilling = False Then BaseTech.SetHiddenStatus(1046, True)
                    BaseTech.SetHiddenStatus(1705, True)
                    BaseTech.SetHiddenStatus(1361, True)
                    BaseTech.SetHiddenStatus(Group, False)
                Case 2 'espLEVEL_CONCENTRIC
                    BaseTech.SetHiddenStatus(1420, False)
                    BaseTech.SetHiddenStatus(1385, False)
                    BaseTech.SetHiddenStatus(722, False)
                    BaseTech.SetHiddenStatus(1394, True)
                    If bIsSurfaceMilling = False Then BaseTech.SetHiddenStatus(1046, False)
                    BaseTech.SetHiddenStatus(1705, False)
                    BaseTech.SetHiddenStatus(1361, False)
                    BaseTech.SetHiddenStatus(Group, True)
                Case 3 'espZIG_ZAG
                    BaseTech.SetHiddenStatus(1420, False)
                    BaseTech.SetHiddenStatus(1385, True)
                    BaseTech.SetHiddenStatus(722, False)
                    BaseTech.SetHiddenStatus(1394, True)
                    BaseTech.SetHiddenStatus(1705, False)
                    BaseTech.SetHiddenStatus(1361, False)
                    BaseTech.SetHiddenStatus(Group, False)
            End Select
        End If
        ' Runs after the pattern table. It resets 216 and, for types other than surface milling
        ' and engraving, 1046 from the same pattern and from 1700.
        SetPocketOptimalCuttingAngle(BaseTech)
        ' The exit mode is applied last, so 411 follows 246 instead of the Group setting above.
        Milling.SetPocketExitMode(BaseTech)
    End Sub

    ''' <summary>
    ''' Rest-machining table for patterns 0 to 3. It shows 1700 for 0 and 1, 409 for 2 and 3, 1385
    ''' for 1 and 2, and 722 for 1, 2 and 3; 246 and its Group are hidden only for level concentric
    ''' (2). SetRestMachiningOptimalCuttingAngle then updates the caption of 1700 and the visibility
    ''' of 216.
    ''' </summary>
    Public Shared Sub SetRestMachiningToolMotionPattern(ByRef BaseTech As BaseTech)
        Dim Group() As Integer = {246, 411, 1414}
        Select Case CInt(BaseTech.GetValue(760))
            Case 0 ' espCONTOUR_PARALLEL
                BaseTech.SetHiddenStatus(1700, False)
                BaseTech.SetHiddenStatus(1385, True)
                BaseTech.SetHiddenStatus(722, True)
                BaseTech.SetHiddenStatus(409, True)
                BaseTech.SetHiddenStatus(246, False)
                BaseTech.SetHiddenStatus(Group, False)

            Case 1 ' espSPIRAL_CONTOUR_PARALLEL
                BaseTech.SetHiddenStatus(1700, False)
                BaseTech.SetHiddenStatus(1385, False)
                BaseTech.SetHiddenStatus(722, False)
                BaseTech.SetHiddenStatus(409, True)
                BaseTech.SetHiddenStatus(246, False)
                BaseTech.SetHiddenStatus(Group, False)
            Case 2 ' espLEVEL_CONCENTRIC
                BaseTech.SetHiddenStatus(1700, True)
                BaseTech.SetHiddenStatus(1385, False)
                BaseTech.SetHiddenStatus(722, False)
                BaseTech.SetHiddenStatus(409, False)
                BaseTech.SetHiddenStatus(246, True)
                BaseTech.SetHiddenStatus(Group, True)
            Case 3 'espZIG_ZAG
                BaseTech.SetHiddenStatus(1700, True)
                BaseTech.SetHiddenStatus(1385, True)
                BaseTech.SetHiddenStatus(722, False)
                BaseTech.SetHiddenStatus(409, False)
                BaseTech.SetHiddenStatus(246, False)
                BaseTech.SetHiddenStatus(Group, False)
        End Select
        SetRestMachiningOptimalCuttingAngle(BaseTech)
    End Sub

    ''' <summary>
    ''' Shows 1428 only while 1363, after CInt rounding, is below 100. Example: 80 shows it and 100
    ''' hides it; 99.6 rounds to 100 and also hides it.
    ''' </summary>
    Public Shared Sub PocketFullEngageFeedPercent(ByRef BaseTech As BaseTech)
        If CInt(BaseTech.GetValue(1363)) < 100 Then
            BaseTech.SetHiddenStatus(1428, False) 'PocketFullEngageFeedPercent
        Else
            BaseTech.SetHiddenStatus(1428, True) 'PocketFullEngageFeedPercent
        End If
    End Sub

    ''' <summary>
    ''' 1428 is shown when code 1429 is missing from the technology or set True. Only when 1429
    ''' exists and is False does the 1363-below-100 rule in PocketFullEngageFeedPercent decide.
    ''' </summary>
    Public Shared Sub TrochoidalPocketFullEngageFeedPercent(ByRef BaseTech As BaseTech)
        If BaseTech.CLExists(1429) Then 'OptimizeFeedOnSpiralTransition
            If CBool(BaseTech.GetValue(1429)) = True Then
                BaseTech.SetHiddenStatus(1428, False) 'PocketFullEngageFeedPercent
            Else
                PocketFullEngageFeedPercent(BaseTech)
            End If
        Else
            BaseTech.SetHiddenStatus(1428, False) 'PocketFullEngageFeedPercent
        End If
    End Sub

    ''' <summary>
    ''' Trochoidal-pocket table for pattern 760, values 0 to 4. 1046 changes only when
    ''' UpdateTolerance is True, so a caller can keep the tolerance field as it is. Patterns 0 to 3
    ''' show 1363 and let TrochoidalPocketFullEngageFeedPercent decide 1428; pattern 4 hides both
    ''' and, outside default loading, sets 1429 True. The optimal-angle helper and then
    ''' SetTrochoidalGroup run after the table.
    ''' </summary>
    Public Shared Sub SetTrochoidalPocketToolMotionPattern(ByRef BaseTech As BaseTech, ByVal UpdateTolerance As Boolean)
        ' Group holds 246, 411 and 1414, and is hidden only for level concentric (2).
        Dim Group() As Integer = {246, 411, 1414}
        Select Case CInt(BaseTech.GetValue(760))
            Case 0 'espCONTOUR_PARALLEL
                BaseTech.SetHiddenStatus(1420, True)
                BaseTech.SetHiddenStatus(1385, True)
                BaseTech.SetHiddenStatus(722, True)
                BaseTech.SetHiddenStatus(409, True)
                BaseTech.SetHiddenStatus(1363, False)
                ' Called after 1363 is shown, so 1428 follows 1429 or 1363 instead of keeping its
                ' earlier state.
                TrochoidalPocketFullEngageFeedPercent(BaseTech)
                BaseTech.SetHiddenStatus(1394, False)
                If UpdateTolerance Then BaseTech.SetHiddenStatus(1046, True)
                BaseTech.SetHiddenStatus(1705, True)
                BaseTech.SetHiddenStatus(1361, False)
                BaseTech.SetHiddenStatus(Group, False)
            Case 1 'espSPIRAL_CONTOUR_PARALLEL
                BaseTech.SetHiddenStatus(1420, True)
                BaseTech.SetHiddenStatus(1385, False)
                BaseTech.SetHiddenStatus(722, False)
                BaseTech.SetHiddenStatus(409, True)
                BaseTech.SetHiddenStatus(1363, False)
                TrochoidalPocketFullEngageFeedPercent(BaseTech)
                BaseTech.SetHiddenStatus(1394, False)
                If UpdateTolerance Then BaseTech.SetHiddenStatus(1046, True)
                BaseTech.SetHiddenStatus(1705, True)
                BaseTech.SetHiddenStatus(1361, True)
                BaseTech.SetHiddenStatus(Group, False)
            Case 2 'espLEVEL_CONCENTRIC
                BaseTech.SetHiddenStatus(1420, False)
                BaseTech.SetHiddenStatus(1385, False)
                BaseTech.SetHiddenStatus(722, False)
                BaseTech.SetHiddenStatus(409, False)
                BaseTech.SetHiddenStatus(1363, False)
                TrochoidalPocketFullEngageFeedPercent(BaseTech)
                BaseTech.SetHiddenStatus(1394, True)
                If UpdateTolerance Then BaseTech.SetHiddenStatus(1046, False)
                BaseTech.SetHiddenStatus(1705, False)
                BaseTech.SetHiddenStatus(1361, False)
                BaseTech.SetHiddenStatus(Group, True)
            Case 3 'espZIG_ZAG
                BaseTech.SetHiddenStatus(1420, False)
                BaseTech.SetHiddenStatus(1385, True)
                BaseTech.SetHiddenStatus(722, False)
                BaseTech.SetHiddenStatus(409, False)
                BaseTech.SetHiddenStatus(1363, False)
                TrochoidalPocketFullEngageFeedPercent(BaseTech)
                BaseTech.SetHiddenStatus(1394, True)
                BaseTech.SetHiddenStatus(1705, False)
                BaseTech.SetHiddenStatus(1361, False)
                BaseTech.SetHiddenStatus(Group, False)
            Case 4 'espTROCHOIDAL_SPIRAL
                BaseTech.SetHiddenStatus(1420, True) '1420 is Hidden.... Pocketing variable
                BaseTech.SetHiddenStatus(1385, False)
                BaseTech.SetHiddenStatus(722, False)
                BaseTech.SetHiddenStatus(409, True)
                BaseTech.SetHiddenStatus(1363, True)
                BaseTech.SetHiddenStatus(1428, True)
                BaseTech.SetHiddenStatus(1394, False)
                BaseTech.SetHiddenStatus(1705, False)
                BaseTech.SetHiddenStatus(1750, False)
                BaseTech.SetHiddenStatus(1361, False)
                BaseTech.SetHiddenStatus(Group, False)
                ' 1429 is written before SetTrochoidalGroup runs below. That method returns early
                ' when 1429 is False, so this write lets pattern 4 reach its group settings; when
                ' IsDoDefault is set, the stored 1429 decides.
                If BaseTech.IsDoDefault = False Then BaseTech.SetValue(1429, True) 'OptimizeFeedOnSpiralTransition 
        End Select
        ' Receives the same UpdateTolerance flag, so 1700, 216 and 1046 follow the pattern under
        ' the same tolerance rule.
        SetTrochoidalPocketOptimalCuttingAngle(BaseTech, UpdateTolerance)
        ' Runs last and reads 1429 in the state left above.
        SetTrochoidalGroup(BaseTech)
    End Sub

    ''' <summary>
    ''' Shows the trochoidal fields from pattern 760 unless the technology has 1429 and it is False,
    ''' in which case nothing changes; a technology without code 1429 is handled as if it were True.
    ''' Patterns 0 to 3 show 1429 and hide 1750 and 492, resetting 1750 to 0 outside default
    ''' loading. Pattern 4 hides 1429 and shows 1750 and 492. Both branches show 1725, 1726, 1708
    ''' and 1712.
    ''' </summary>
    Public Shared Sub SetTrochoidalGroup(ByRef BaseTech As BaseTech)
        Dim Group1() As Integer = {1743, 1744}
        Dim Group2() As Integer = {1725, 1726}
        Dim Group3() As Integer = {1708, 1712}
        If BaseTech.Technology.HasClCode(1429) Then
            If CBool(BaseTech.GetValue(1429)) = False Then
                Exit Sub
            End If
        End If
        Select Case CInt(BaseTech.GetValue(760))
            Case 0, 1, 2, 3
                BaseTech.SetHiddenStatus(1429, False) 'OptimizeFeedOnSpiralTransition
                If BaseTech.IsDoDefault = False Then
                    ' The 0 is cast to espMillTrochoidStepOverControl so that the stored value has
                    ' the enum's type. It is written before the field is hidden, so a value chosen
                    ' under pattern 4 does not stay behind the hidden 1750.
                    BaseTech.SetValue(1750, CType(0, EspritConstants.espMillTrochoidStepOverControl))
                End If
                BaseTech.SetHiddenStatus(1750, True)
                BaseTech.SetHiddenStatus(492, True)
                BaseTech.SetHiddenStatus(Group2, False)
                BaseTech.SetHiddenStatus(Group3, False)
            Case 4
                BaseTech.SetHiddenStatus(1429, True)
                BaseTech.SetHiddenStatus(1750, False)
                BaseTech.SetHiddenStatus(492, False)
                BaseTech.SetHiddenStatus(Group2, False)
                BaseTech.SetHiddenStatus(Group3, False)
        End Select
    End Sub

    ''' <summary>
    ''' Contouring entry mode 241 shows 1013 for Sweep (6) and Direct (7), and shows 1270 only for
    ''' Direct. Every other listed mode hides both, and unlisted values leave them as they are.
    ''' </summary>
    Public Shared Sub SetContouringEntryMode(ByRef BaseTech As BaseTech)
        Select Case CInt(BaseTech.GetValue(241))
            Case 1 'ACCLINE
                BaseTech.SetHiddenStatus(1013, True) 'AcclineRampAngle
                BaseTech.SetHiddenStatus(1270, True) 'MaximumWidth
            Case 2 'ACCARC
                BaseTech.SetHiddenStatus(1013, True) 'AcclineRampAngle
                BaseTech.SetHiddenStatus(1270, True) 'MaximumWidth
            Case 3 'ACCSPLINE
                BaseTech.SetHiddenStatus(1013, True) 'AcclineRampAngle
                BaseTech.SetHiddenStatus(1270, True) 'MaximumWidth
            Case 4 'VCURVE
                BaseTech.SetHiddenStatus(1013, True) 'AcclineRampAngle
                BaseTech.SetHiddenStatus(1270, True) 'MaximumWidth
            Case 6 'SWEEP
                BaseTech.SetHiddenStatus(1013, False) 'AcclineRampAngle
                BaseTech.SetHiddenStatus(1270, True) 'MaximumWidth
            Case 5 'ARC
                BaseTech.SetHiddenStatus(1013, True) 'AcclineRampAngle
                BaseTech.SetHiddenStatus(1270, True) 'MaximumWidth
            Case 7 'DIRECT
                BaseTech.SetHiddenStatus(1013, False)
                BaseTech.SetHiddenStatus(1270, False) 'MaximumWidth
        End Select
    End Sub

    ''' <summary>
    ''' Lead-in type 228 decides LeadInDistance 227 and LeadInRadius 226 with their captions. Group1
    ''' (3170, 3171, 3184) is shown for 3, 4 and 5, and Group2 (1150, 1152) only for 16. Outside
    ''' default loading, and when SetLeadOutType is True, the lead-in type is then copied to
    ''' lead-out type 410 and the lead-out fields are refreshed.
    ''' </summary>
    Public Shared Sub SetContouringLeadInType(ByRef BaseTech As BaseTech, ByVal SetLeadOutType As Boolean)
        Dim Group1() As Integer = {3170, 3171, 3184}
        Dim Group2() As Integer = {1150, 1152}
        Select Case CInt(BaseTech.GetValue(228))
            Case 0 'espLINEAR
                ' For types 0 to 2, the distance is hidden when the entry mode is Sweep (241 = 6).
                ' The other types set 227 without looking at the entry mode.
                If CInt(BaseTech.GetValue(241)) <> 6 Then 'Sweep
                    BaseTech.SetHiddenStatus(227, False) 'LeadInDistance
                Else
                    BaseTech.SetHiddenStatus(227, True) 'LeadInDistance
                End If
                BaseTech.SetCaption(227, My.Resources.IDS_LeadInDistance)
                BaseTech.SetHiddenStatus(226, True) 'LeadInRadius
                BaseTech.SetCaption(226, My.Resources.IDS_LeadInRadius)
                BaseTech.SetHiddenStatus(Group1, True)
                BaseTech.SetHiddenStatus(Group2, True)
            Case 1 'espPARALLEL_ARC
                If CInt(BaseTech.GetValue(241)) <> 6 Then 'Sweep
                    BaseTech.SetHiddenStatus(227, False) 'LeadInDistance
                Else
                    BaseTech.SetHiddenStatus(227, True) 'LeadInDistance
                End If
                BaseTech.SetCaption(227, My.Resources.IDS_LeadInDistance)
                BaseTech.SetHiddenStatus(226, False) 'LeadInRadius
                BaseTech.SetCaption(226, My.Resources.IDS_LeadInRadius)
                BaseTech.SetHiddenStatus(Group1, True)
                BaseTech.SetHiddenStatus(Group2, True)
            Case 2 'espTANGENTIAL_ARC
                If CInt(BaseTech.GetValue(241)) <> 6 Then 'Sweep
                    BaseTech.SetHiddenStatus(227, False) 'LeadInDistance
                Else
                    BaseTech.SetHiddenStatus(227, True) 'LeadInDistance
                End If
                BaseTech.SetCaption(227, My.Resources.IDS_LeadInDistance)
                BaseTech.SetHiddenStatus(226, False) 'LeadInRadius
                BaseTech.SetCaption(226, My.Resources.IDS_LeadInRadius)
                BaseTech.SetHiddenStatus(Group1, True)
                BaseTech.SetHiddenStatus(Group2, True)
            Case 3 'espTANGENTIAL_ARC_ON_NORMAL
                BaseTech.SetHiddenStatus(227, True) 'LeadInDistance
                BaseTech.SetHiddenStatus(226, True) 'LeadInRadius
                BaseTech.SetHiddenStatus(Group1, False)
                BaseTech.SetHiddenStatus(Group2, True)
            Case 4 'espARC
                BaseTech.SetHiddenStatus(227, True) 'LeadInDistance
                BaseTech.SetHiddenStatus(226, False) 'LeadInRadius
                BaseTech.SetCaption(226, My.Resources.IDS_LeadInRadius)
                BaseTech.SetHiddenStatus(Group1, False)
                BaseTech.SetHiddenStatus(Group2, True)
            Case 5 'espARC_ON_NORMAL
                BaseTech.SetHiddenStatus(227, True) 'LeadInDistance
                BaseTech.SetHiddenStatus(226, False) 'LeadInRadius
                BaseTech.SetCaption(226, My.Resources.IDS_LeadInRadius)
                BaseTech.SetHiddenStatus(Group1, False)
                BaseTech.SetHiddenStatus(Group2, True)
            ' The distance-based types reuse 227 and 226 and retitle them for what they hold:
            ' tangent distance, normal distance, X offset or Y offset.
            Case 11 'espTANGENTIAL_DISTANCE
                BaseTech.SetHiddenStatus(227, False) 'LeadInDistance
                BaseTech.SetCaption(227, My.Resources.IDS_TangentDistance)
                BaseTech.SetHiddenStatus(226, True) 'LeadInRadius
                BaseTech.SetHiddenStatus(Group1, True)
                BaseTech.SetHiddenStatus(Group2, True)
            Case 12 'espVERTICAL_DISTANCE
                BaseTech.SetHiddenStatus(227, False) 'LeadInDistance
                BaseTech.SetCaption(227, My.Resources.IDS_TangentDistance)
                BaseTech.SetHiddenStatus(226, False) 'LeadInRadius
                BaseTech.SetCaption(226, My.Resources.IDS_NormalDistance)
                BaseTech.SetHiddenStatus(Group1, True)
                BaseTech.SetHiddenStatus(Group2, True)
            Case 13 'espX_OFFSET_DISTANCE
                BaseTech.SetHiddenStatus(227, False) 'LeadInDistance
                BaseTech.SetCaption(227, My.Resources.IDS_XOffsetDistance)
                BaseTech.SetHiddenStatus(226, True) 'LeadInRadius
                BaseTech.SetHiddenStatus(Group1, True)
                BaseTech.SetHiddenStatus(Group2, True)
            Case 14 'espY_OFFSET_DISTANCE
                BaseTech.SetHiddenStatus(227, True) 'LeadInDistance
                BaseTech.SetHiddenStatus(226, False) 'LeadInRadius
                BaseTech.SetCaption(226, My.Resources.IDS_YOffsetDistance)
                BaseTech.SetHiddenStatus(Group1, True)
                BaseTech.SetHiddenStatus(Group2, True)
            Case 15 'espXY_OFFSET_DISTANCE
                BaseTech.SetHiddenStatus(227, False) 'LeadInDistance
                BaseTech.SetCaption(227, My.Resources.IDS_XOffsetDistance)
                BaseTech.SetHiddenStatus(226, False) 'LeadInRadius
                BaseTech.SetCaption(226, My.Resources.IDS_YOffsetDistance)
                BaseTech.SetHiddenStatus(Group1, True)
                BaseTech.SetHiddenStatus(Group2, True)
            Case 16 'espTANGENTIAL_ARC_DISTANCE
                BaseTech.SetHiddenStatus(227, False) 'LeadInDistance
                BaseTech.SetCaption(227, My.Resources.IDS_LeadInDistance)
                BaseTech.SetHiddenStatus(226, False) 'LeadInRadius
                BaseTech.SetCaption(226, My.Resources.IDS_LeadInRadius)
                BaseTech.SetHiddenStatus(Group2, False)
                BaseTech.SetHiddenStatus(Group1, True)
        End Select
        ' Captions and visibility have already been applied at this point even during default
        ' loading; only the value copy and the lead-out refresh are skipped.
        If BaseTech.IsDoDefault Then Exit Sub
        If SetLeadOutType Then
            ' The raw integer is copied across. In both the lead-in and the lead-out tables,
            ' values 1 and 2 show the same two fields, so visibility matches after the copy.
            BaseTech.SetValue(410, CInt(BaseTech.GetValue(228))) 'LeadInType
            SetContouringLeadOutType(BaseTech)
        End If
    End Sub

    ''' <summary>
    ''' Lead-out type 410 sets 411 and 673 with their captions. Group1 (3173, 3172, 3185) is shown
    ''' for 3, 4 and 5, and Group2 (1151, 1153) for 16, mirroring the lead-in table.
    ''' SetContouringLeadInType reaches this method after copying 228 into 410.
    ''' </summary>
    Public Shared Sub SetContouringLeadOutType(ByRef BaseTech As BaseTech)
        Dim Group1() As Integer = {3173, 3172, 3185}
        Dim Group2() As Integer = {1151, 1153}
        Select Case CInt(BaseTech.GetValue(410))
            Case 0 'espLINEAR
                BaseTech.SetHiddenStatus(411, False) 'LeadOutDistance
                BaseTech.SetCaption(411, My.Resources.IDS_LeadOutDistance)
                BaseTech.SetHiddenStatus(673, True) 'LeadOutRadius
                BaseTech.SetCaption(673, My.Resources.IDS_LeadOutRadius)
                BaseTech.SetHiddenStatus(Group1, True)
                BaseTech.SetHiddenStatus(Group2, True)
            Case 1 'espTANGENTIAL_ARC
                BaseTech.SetHiddenStatus(411, False) 'LeadOutDistance
                BaseTech.SetCaption(411, My.Resources.IDS_LeadOutDistance)
                BaseTech.SetHiddenStatus(673, False) 'LeadOutRadius
                BaseTech.SetCaption(673, My.Resources.IDS_LeadOutRadius)
                BaseTech.SetHiddenStatus(Group1, True)
                BaseTech.SetHiddenStatus(Group2, True)
            Case 2 'espPARALLEL_ARC
                BaseTech.SetHiddenStatus(411, False) 'LeadOutDistance
                BaseTech.SetCaption(411, My.Resources.IDS_LeadOutDistance)
                BaseTech.SetHiddenStatus(673, False) 'LeadOutRadius
                BaseTech.SetCaption(673, My.Resources.IDS_LeadOutRadius)
                BaseTech.SetHiddenStatus(Group1, True)
                BaseTech.SetHiddenStatus(Group2, True)
            Case 3 'espTANGENTIAL_ARC_ON_NORMAL
                BaseTech.SetHiddenStatus(411, True) 'LeadOutDistance
                BaseTech.SetHiddenStatus(673, True) 'LeadOutRadius
                BaseTech.SetHiddenStatus(Group1, False)
                BaseTech.SetHiddenStatus(Group2, True)
            Case 4 'espARC
                BaseTech.SetHiddenStatus(411, True) 'LeadOutDistance
                BaseTech.SetHiddenStatus(673, False) 'LeadOutRadius
                BaseTech.SetCaption(673, My.Resources.IDS_LeadOutRadius)
                BaseTech.SetHiddenStatus(Group1, False)
                BaseTech.SetHiddenStatus(Group2, True)
            Case 5 'espARC_ON_NORMAL
                BaseTech.SetHiddenStatus(411, True) 'LeadOutDistance
                BaseTech.SetHiddenStatus(673, False) 'LeadOutRadius
                BaseTech.SetCaption(673, My.Resources.IDS_LeadOutRadius)
                BaseTech.SetHiddenStatus(Group1, False)
                BaseTech.SetHiddenStatus(Group2, True)
            Case 11 'espTANGENTIAL_DISTANCE
                BaseTech.SetHiddenStatus(411, False) 'LeadOutDistance
                BaseTech.SetCaption(411, My.Resources.IDS_TangentDistance)
                BaseTech.SetHiddenStatus(673, True) 'LeadOutRadius
                BaseTech.SetHiddenStatus(Group1, True)
                BaseTech.SetHiddenStatus(Group2, True)
            Case 12 'espVERTICAL_DISTANCE
                BaseTech.SetHiddenStatus(411, False) 'LeadOutDistance
                BaseTech.SetCaption(411, My.Resources.IDS_TangentDistance)
                BaseTech.SetHiddenStatus(673, False) 'LeadOutRadius
                BaseTech.SetCaption(673, My.Resources.IDS_NormalDistance)
                BaseTech.SetHiddenStatus(Group1, True)
                BaseTech.SetHiddenStatus(Group2, True)
            Case 13 'espX_OFFSET_DISTANCE
                BaseTech.SetHiddenStatus(411, False) 'LeadOutDistance
                BaseTech.SetCaption(411, My.Resources.IDS_XOffsetDistance)
                BaseTech.SetHiddenStatus(673, True) 'LeadOutRadius
                BaseTech.SetHiddenStatus(Group1, True)
                BaseTech.SetHiddenStatus(Group2, True)
            Case 14 'espY_OFFSET_DISTANCE
                BaseTech.SetHiddenStatus(411, True) 'LeadOutDistance
                BaseTech.SetHiddenStatus(673, False) 'LeadOutRadius
                BaseTech.SetCaption(673, My.Resources.IDS_YOffsetDistance)
                BaseTech.SetHiddenStatus(Group1, True)
                BaseTech.SetHiddenStatus(Group2, True)
            Case 15 'espXY_OFFSET_DISTANCE
                BaseTech.SetHiddenStatus(411, False) 'LeadOutDistance
                BaseTech.SetCaption(411, My.Resources.IDS_XOffsetDistance)
                BaseTech.SetHiddenStatus(673, False) 'LeadOutRadius
                BaseTech.SetCaption(673, My.Resources.IDS_YOffsetDistance)
                BaseTech.SetHiddenStatus(Group1, True)
                BaseTech.SetHiddenStatus(Group2, True)
            Case 16 'espTANGENTIAL_ARC_DISTANCE
                BaseTech.SetHiddenStatus(411, False) 'LeadOutDistance
                BaseTech.SetCaption(411, My.Resources.IDS_LeadOutDistance)
                BaseTech.SetHiddenStatus(673, False) 'LeadOutRadius
                BaseTech.SetCaption(673, My.Resources.IDS_LeadOutRadius)
                BaseTech.SetHiddenStatus(Group1, True)
                BaseTech.SetHiddenStatus(Group2, False)
        End Select
    End Sub

    ''' <summary>
    ''' Shows or hides eight trochoidal fields together according to 1429. The GetValue result is
    ''' used directly as the If condition through implicit Boolean conversion.
    ''' </summary>
    Public Shared Sub SetContouringTrochoidalGroup(ByRef BaseTech As BaseTech)
        Dim Trochoidal() As Integer = {1743, 1744, 1725, 1726, 1708, 1712, 1428, 1363}
        If BaseTech.GetValue(1429) Then 'OptimizeFeedOnSpiralTransition
            BaseTech.SetHiddenStatus(Trochoidal, False)
        Else
            BaseTech.SetHiddenStatus(Trochoidal, True)
        End If
    End Sub

    ''' <summary>
    ''' When 1429 is True, SetTrochoidalGroup takes over, does not exit early, and sets its fields
    ''' from 760; 1743, 1744 and 1428, which it does not touch, keep their earlier state. When 1429
    ''' is False, all nine listed fields are hidden.
    ''' </summary>
    Public Shared Sub Set3DRoughingTrochoidalGroup(ByRef BaseTech As BaseTech)
        Dim Trochoidal() As Integer = {1743, 1744, 1725, 1726, 1708, 1712, 1428, 492, 1750}
        If BaseTech.GetValue(1429) Then 'OptimizeFeedOnSpiralTransition
            SetTrochoidalGroup(BaseTech)
        Else
            BaseTech.SetHiddenStatus(Trochoidal, True)
        End If
    End Sub

    ''' <summary>
    ''' Sets the caption of 1700, field 216 and tolerance 1046 from pattern 760. Surface-milling
    ''' types (389, 390) and engraving types (286, 387) show 1046 and keep it shown. For other
    ''' types, 1046 is hidden for patterns 0, 1, 4 and 5, and shown for 2 and 3 only when 1700 is
    ''' non-zero.
    ''' </summary>
    Public Shared Sub SetPocketOptimalCuttingAngle(ByRef BaseTech As BaseTech)
        Dim bIsSurfaceMilling As Boolean = False
        Dim bIsEngraving As Boolean = False
        bIsSurfaceMilling = False
        Select Case BaseTech.Technology.TechnologyType
            Case 389, 390
                bIsSurfaceMilling = True
                BaseTech.SetHiddenStatus(1046, False)
            Case 286, 387
                bIsEngraving = True
                BaseTech.SetHiddenStatus(1046, False)
        End Select
        Select Case CInt(BaseTech.GetValue(760))
            Case 0, 1 'espCONTOUR_PARALLEL, espSPIRAL_CONTOUR_PARALLEL
                BaseTech.SetCaption(1700, My.Resources.IDS_OptimalCuttingAngle)
                ' CInt then CBool: 0 gives False, so 216 is shown, and any non-zero integer gives
                ' True, so 216 is hidden. Example: 1700 = 1 hides 216.
                BaseTech.SetHiddenStatus(216, CBool(CInt(BaseTech.GetValue(1700))))
                ' The condition is True only when both the surface-milling and engraving flags are
                ' False.
                If (bIsSurfaceMilling Or bIsEngraving) = False Then BaseTech.SetHiddenStatus(1046, True)
            Case 2, 3 'espLEVEL_CONCENTRIC, espZIG_ZAG
                BaseTech.SetCaption(1700, My.Resources.IDS_SpiralMove)
                BaseTech.SetHiddenStatus(216, True)
                ' When 1700 is non-zero, Not(True) shows 1046; when it is 0, 1046 is hidden.
                If (bIsSurfaceMilling Or bIsEngraving) = False Then BaseTech.SetHiddenStatus(1046, Not (CBool(CInt(BaseTech.GetValue(1700)))))
            Case 4, 5 'espTROCHOIDAL_SPIRAL, espTROCHOIDAL_ZIG_ZAG
                BaseTech.SetHiddenStatus(216, True)
                If (bIsSurfaceMilling Or bIsEngraving) = False Then BaseTech.SetHiddenStatus(1046, True)
        End Select
    End Sub

    ''' <summary>
    ''' Applies the same caption and 216 rules as SetPocketOptimalCuttingAngle, with no tolerance
    ''' handling. Patterns 4, 5 and other values leave the fields unchanged.
    ''' </summary>
    Public Shared Sub SetRestMachiningOptimalCuttingAngle(ByRef BaseTech As BaseTech)
        Select Case CInt(BaseTech.GetValue(760))
            Case 2, 3 'espLEVEL_CONCENTRIC, espZIG_ZAG
                BaseTech.SetCaption(1700, My.Resources.IDS_SpiralMove)
                BaseTech.SetHiddenStatus(216, True)
            Case 0, 1 'espCONTOUR_PARALLEL, espSPIRAL_CONTOUR_PARALLEL
                BaseTech.SetCaption(1700, My.Resources.IDS_OptimalCuttingAngle)
                BaseTech.SetHiddenStatus(216, CBool(CInt(BaseTech.GetValue(1700))))
        End Select
    End Sub

    ''' <summary>
    ''' Trochoidal pocket version. It shows 1700 for patterns 0 to 3 and hides it for 4, and touches
    ''' 1046 only when UpdateTolerance is True. Pattern 5 and other values leave everything
    ''' unchanged.
    ''' </summary>
    Public Shared Sub SetTrochoidalPocketOptimalCuttingAngle(ByRef BaseTech As BaseTech, ByVal UpdateTolerance As Boolean)
        Select Case CInt(BaseTech.GetValue(760))
            Case 2, 3 'espLEVEL_CONCENTRIC, espZIG_ZAG
                BaseTech.SetHiddenStatus(1700, False)
                BaseTech.SetCaption(1700, My.Resources.IDS_SpiralMove)
                BaseTech.SetHiddenStatus(216, True)
                If UpdateTolerance Then BaseTech.SetHiddenStatus(1046, Not (CBool(CInt(BaseTech.GetValue(1700)))))
            Case 0, 1 ' espCONTOUR_PARALLEL, espSPIRAL_CONTOUR_PARALLEL
                BaseTech.SetHiddenStatus(1700, False)
                BaseTech.SetCaption(1700, My.Resources.IDS_OptimalCuttingAngle)
                BaseTech.SetHiddenStatus(216, CBool(CInt(BaseTech.GetValue(1700))))
                If UpdateTolerance Then BaseTech.SetHiddenStatus(1046, True)
            Case 4 'espTROCHOIDAL_SPIRAL
                BaseTech.SetHiddenStatus(1700, True)
                BaseTech.SetHiddenStatus(216, True)
                If UpdateTolerance Then BaseTech.SetHiddenStatus(1046, True)
        End Select
    End Sub

    ''' <summary>
    ''' Lead type 228 for pocket wall finishing. Linear (0) shows only distance 227; both arc types
    ''' show 227 and 226. Other values leave them unchanged.
    ''' </summary>
    Public Shared Sub SetPocketWallFinishLeadInOut(ByRef BaseTech As BaseTech)
        Select Case CInt(BaseTech.GetValue(228))
            Case 0 'espLINEAR
                BaseTech.SetHiddenStatus(227, False)
                BaseTech.SetHiddenStatus(226, True)
            Case 1 'espPARALLEL_ARC
                BaseTech.SetHiddenStatus(227, False)
                BaseTech.SetHiddenStatus(226, False)
            Case 2 'espTANGENTIAL_ARC
                BaseTech.SetHiddenStatus(227, False)
                BaseTech.SetHiddenStatus(226, False)
        End Select
    End Sub

    ''' <summary>
    ''' Open pocket wall lead 1781. Linear (0) shows only 1783, tangential distance (11) only 1782,
    ''' and vertical distance (12) both.
    ''' </summary>
    Public Shared Sub SetOpenPocketWallFinishLeadInOut(ByRef BaseTech As BaseTech)
        Select Case CInt(BaseTech.GetValue(1781))
            Case 0 'espLINEAR
                BaseTech.SetHiddenStatus(1782, True)
                BaseTech.SetHiddenStatus(1783, False)
            Case 11 'espTANGENTIAL_DISTANCE
                BaseTech.SetHiddenStatus(1782, False)
                BaseTech.SetHiddenStatus(1783, True)
            Case 12 'espVERTICAL_DISTANCE
                BaseTech.SetHiddenStatus(1782, False)
                BaseTech.SetHiddenStatus(1783, False)
        End Select
    End Sub

    ''' <summary>
    ''' Drilling cycle 211, values 1 to 13, sets five fields. 183 and 180 are shown for 2 and 6, 397
    ''' only for 6, 233 for 4 and 8 to 13, and 492 for 3 and 7. Cycles 1 and 5 hide all five, and
    ''' unlisted values leave them as they are.
    ''' </summary>
    Public Shared Sub SetDrillingCycleType(ByRef BaseTech As BaseTech)
        Select Case CInt(BaseTech.GetValue(211))
            Case 1 'SIMPLE_DRILLING
                BaseTech.SetHiddenStatus(183, True)
                BaseTech.SetHiddenStatus(180, True)
                BaseTech.SetHiddenStatus(397, True)
                BaseTech.SetHiddenStatus(233, True)
                BaseTech.SetHiddenStatus(492, True)
            Case 2 'DRILLING_WITH_DWELL
                BaseTech.SetHiddenStatus(183, False)
                BaseTech.SetHiddenStatus(180, False)
                BaseTech.SetHiddenStatus(397, True)
                BaseTech.SetHiddenStatus(233, True)
                BaseTech.SetHiddenStatus(492, True)
            Case 3 'DRILLING_WITH_JOG
                BaseTech.SetHiddenStatus(183, True)
                BaseTech.SetHiddenStatus(180, True)
                BaseTech.SetHiddenStatus(397, True)
                BaseTech.SetHiddenStatus(233, True)
                BaseTech.SetHiddenStatus(492, False)
            Case 4 'DEEP_HOLE_DRILLING
                BaseTech.SetHiddenStatus(183, True)
                BaseTech.SetHiddenStatus(180, True)
                BaseTech.SetHiddenStatus(397, True)
                BaseTech.SetHiddenStatus(233, False)
                BaseTech.SetHiddenStatus(492, True)
            Case 5 'DRILLING_WITH_JOB_AND_DWELL
                BaseTech.SetHiddenStatus(183, True)
                BaseTech.SetHiddenStatus(180, True)
                BaseTech.SetHiddenStatus(397, True)
                BaseTech.SetHiddenStatus(233, True)
                BaseTech.SetHiddenStatus(492, True)
            Case 6 'TAPPING
                BaseTech.SetHiddenStatus(183, False)
                BaseTech.SetHiddenStatus(180, False)
                BaseTech.SetHiddenStatus(397, False)
                BaseTech.SetHiddenStatus(233, True)
                BaseTech.SetHiddenStatus(492, True)
            Case 7 'SIMPLE_DRILLING_WITH_RETURN
                BaseTech.SetHiddenStatus(183, True)
                BaseTech.SetHiddenStatus(180, True)
                BaseTech.SetHiddenStatus(397, True)
                BaseTech.SetHiddenStatus(233, True)
                BaseTech.SetHiddenStatus(492, False)
            Case 8 'TAPPING_WITH_RETURN
                BaseTech.SetHiddenStatus(183, True)
                BaseTech.SetHiddenStatus(180, True)
                BaseTech.SetHiddenStatus(397, True)
                BaseTech.SetHiddenStatus(233, False)
                BaseTech.SetHiddenStatus(492, True)
            Case 9 'DEEP_HOLE_DRILLING_WITH_RETRACT
                BaseTech.SetHiddenStatus(183, True)
                BaseTech.SetHiddenStatus(180, True)
                BaseTech.SetHiddenStatus(397, True)
                BaseTech.SetHiddenStatus(233, False)
                BaseTech.SetHiddenStatus(492, True)
            Case 10 'REAMING1
                BaseTech.SetHiddenStatus(183, True)
                BaseTech.SetHiddenStatus(180, True)
                BaseTech.SetHiddenStatus(397, True)
                BaseTech.SetHiddenStatus(233, False)
                BaseTech.SetHiddenStatus(492, True)
            Case 11 'sandvik drilling
                BaseTech.SetHiddenStatus(183, True)
                BaseTech.SetHiddenStatus(180, True)
                BaseTech.SetHiddenStatus(397, True)
                BaseTech.SetHiddenStatus(233, False)
                BaseTech.SetHiddenStatus(492, True)
            Case 12 'sandvik reaming
                BaseTech.SetHiddenStatus(183, True)
                BaseTech.SetHiddenStatus(180, True)
                BaseTech.SetHiddenStatus(397, True)
                BaseTech.SetHiddenStatus(233, False)
                BaseTech.SetHiddenStatus(492, True)
            Case 13 'boring
                BaseTech.SetHiddenStatus(183, True)
                BaseTech.SetHiddenStatus(180, True)
                BaseTech.SetHiddenStatus(397, True)
                BaseTech.SetHiddenStatus(233, False)
                BaseTech.SetHiddenStatus(492, True)
        End Select
    End Sub

    ''' <summary>
    ''' Insert-tech variant that receives the cycle type instead of reading 211. Cycles 1, 3, 5 and
    ''' 7 hide the whole "Drill Cycle" group. The other listed cycles show the group and set 183,
    ''' 180, 397 and 233 as SetDrillingCycleType does; 492 is not touched here.
    ''' </summary>
    Public Shared Sub SetDrillingInsertTechCycleType(ByRef BaseTech As BaseTech, ByVal CycleType As EspritConstants.espCannedCycleType)
        Select Case CycleType
            Case 1, 5 'Simple Drilling Or Drilling with Jog and Dwell
                BaseTech.SetGroupStatus(True, "Drill Cycle")
            Case 2 'Drilling with Dwell
                BaseTech.SetGroupStatus(False, "Drill Cycle")
                BaseTech.SetHiddenStatus(183, False)
                BaseTech.SetHiddenStatus(180, False)
                BaseTech.SetHiddenStatus(397, True)
                BaseTech.SetHiddenStatus(233, True)
            Case 6  'Tapping
                BaseTech.SetGroupStatus(False, "Drill Cycle")
                BaseTech.SetHiddenStatus(183, False)
                BaseTech.SetHiddenStatus(180, False)
                BaseTech.SetHiddenStatus(397, False)
                BaseTech.SetHiddenStatus(233, True)
            Case 3, 7  'Drilling with Jog Or Simple Drilling with Return
                BaseTech.SetGroupStatus(True, "Drill Cycle")
            Case 4, 8, 9, 10, 11, 12, 13  'Deep Hole Drilling, Tapping With Return, Deep Hole Drilling With Retract, Reaming1, Sandvik Drilling, Sandvik Reaming, Boring
                BaseTech.SetGroupStatus(False, "Drill Cycle")
                BaseTech.SetHiddenStatus(183, True)
                BaseTech.SetHiddenStatus(180, True)
                BaseTech.SetHiddenStatus(397, True)
                BaseTech.SetHiddenStatus(233, False)
        End Select
    End Sub

    ''' <summary>
    ''' Shows 433 whenever 175 is non-zero, using an exact Double comparison. Example: 0.001 or a
    ''' negative value shows it, while 0 hides it.
    ''' </summary>
    Public Shared Sub SetRetractFromIdpethParameters(ByRef BaseTech As BaseTech)
        If CDbl(BaseTech.GetValue(175)) <> 0 Then 'FullRetractDistance   
            BaseTech.SetHiddenStatus(433, False) 'RetractFromDepthDistance
        Else
            BaseTech.SetHiddenStatus(433, True) 'RetractFromDepthDistance
        End If
    End Sub

    ''' <summary>
    ''' Pattern 1243 = 0 shows 216 and 168 and hides 1238; 1243 = 1 does the opposite. Other values
    ''' change nothing.
    ''' </summary>
    Public Shared Sub Set3DRoughingToolMotionPattern(ByRef BaseTech As BaseTech)
        Select Case CInt(BaseTech.GetValue(1243))
            Case 0 '3DRoughParallel
                BaseTech.SetHiddenStatus(216, False) '3DAdvanceOptimalCuttingAngle
                BaseTech.SetHiddenStatus(168, False) '3DBidirectional
                BaseTech.SetHiddenStatus(1238, True) '3DTrochoidMode
            Case 1
                BaseTech.SetHiddenStatus(216, True) '3DAdvanceOptimalCuttingAngle
                BaseTech.SetHiddenStatus(168, True) '3DBidirectional
                BaseTech.SetHiddenStatus(1238, False) '3DTrochoidMode
        End Select
    End Sub

    ''' <summary>
    ''' When 1088 is True, 1083 is shown and its value picks which of 1084 to 1087 appear. 1084 is
    ''' captioned ramp angle for 1, 3 and 6 and lateral distance for 7, and for 4 and 5 the four
    ''' fields keep their state. When 1088 is False, all five fields are hidden.
    ''' </summary>
    Public Shared Sub SetSecondary3DRoughingEntryMode(ByRef BaseTech As BaseTech)
        If BaseTech.GetValue(1088) Then 'IsEntryModeEnabled
            BaseTech.SetHiddenStatus(1083, False) 'SecondaryEntryMode
            Select Case CInt(BaseTech.GetValue(1083)) 'SecondaryEntryMode
                Case 1 'espSTRAIGHT
                    BaseTech.SetHiddenStatus(1084, False) 'SecondaryRampAngle
                    BaseTech.SetCaption(1084, My.Resources.IDS_RampAngle)
                    BaseTech.SetHiddenStatus(1085, True) 'OppositeVerticalMovingAngle
                    BaseTech.SetHiddenStatus(1086, True) 'SecondaryMaximumRadius
                    BaseTech.SetHiddenStatus(1087, True) 'SecondaryMinimumRadius
                Case 2 'espDIRECT
                    BaseTech.SetHiddenStatus(1084, True) 'SecondaryRampAngle
                    BaseTech.SetHiddenStatus(1085, True) 'OppositeVerticalMovingAngle
                    BaseTech.SetHiddenStatus(1086, True) 'SecondaryMaximumRadius
                    BaseTech.SetHiddenStatus(1087, True) 'SecondaryMinimumRadius
                Case 3 'espVERTICAL_MOVING
                    BaseTech.SetHiddenStatus(1084, False) 'SecondaryRampAngle
                    BaseTech.SetCaption(1084, My.Resources.IDS_RampAngle)
                    BaseTech.SetHiddenStatus(1085, True) 'OppositeVerticalMovingAngle
                    BaseTech.SetHiddenStatus(1086, True) 'SecondaryMaximumRadius
                    BaseTech.SetHiddenStatus(1087, True) 'SecondaryMinimumRadius
                Case 6 'espVERTICAL_HELICAL
                    BaseTech.SetHiddenStatus(1084, False) 'SecondaryRampAngle
                    BaseTech.SetCaption(1084, My.Resources.IDS_RampAngle)
                    BaseTech.SetHiddenStatus(1085, False) 'OppositeVerticalMovingAngle
                    BaseTech.SetHiddenStatus(1086, False) 'SecondaryMaximumRadius
                    BaseTech.SetHiddenStatus(1087, False) 'SecondaryMinimumRadius
                Case 7
                    BaseTech.SetHiddenStatus(1084, False) 'SecondaryRampAngle
                    BaseTech.SetCaption(1084, My.Resources.IDS_LateralDistance)
                    BaseTech.SetHiddenStatus(1085, True) 'OppositeVerticalMovingAngle
                    BaseTech.SetHiddenStatus(1086, True) 'SecondaryMaximumRadius
                    BaseTech.SetHiddenStatus(1087, True) 'SecondaryMinimumRadius
                ' Both opposite-angle modes are listed but set nothing, so 1084 to 1087 stay as
                ' earlier calls left them.
                Case 4, 5 'espOPPOSITE_ANGLE, espOPPOSITE_ANGLE_REVERSED
            End Select
        Else
            BaseTech.SetHiddenStatus(1083, True) 'SecondaryEntryMode
            BaseTech.SetHiddenStatus(1084, True) 'SecondaryRampAngle
            BaseTech.SetHiddenStatus(1085, True) 'OppositeVerticalMovingAngle
            BaseTech.SetHiddenStatus(1086, True) 'SecondaryMaximumRadius
            BaseTech.SetHiddenStatus(1087, True) 'SecondaryMinimumRadius
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Handles 3D roughing entry code 1020, which is separate from the 241 read by
    ''' Set3DRoughEntryMode. 1013 is shown except in modes 2 and 4, captioned lateral distance in 7
    ''' and ramp angle elsewhere. 1269, 1376 and 1270 are shown only for 5 and 6, and 3150 and 1227
    ''' only for 4 and 5.
    ''' </summary>
    Public Shared Sub Set3DRoughingEntryMode(ByRef BaseTech As BaseTech)
        Select Case CInt(BaseTech.GetValue(1020)) 'SurfaceRoughEntryMode
            Case 1 'espSTRAIGHT
                BaseTech.SetHiddenStatus(3150, True)  'TangentialRampModeSwitch
                BaseTech.SetHiddenStatus(1013, False) 'AcclineRampAngle
                BaseTech.SetCaption(1013, My.Resources.IDS_RampAngle)
                BaseTech.SetHiddenStatus(1269, True) 'Gouge Checking
                BaseTech.SetHiddenStatus(1376, True) 'Minimum Width
                BaseTech.SetHiddenStatus(1270, True) 'Maximum Width
                BaseTech.SetHiddenStatus(1227, True) 'Tangential Ramp Mode
            Case 2 'espDIRECT
                BaseTech.SetHiddenStatus(3150, True)  'TangentialRampModeSwitch
                BaseTech.SetHiddenStatus(1013, True)  'AcclineRampAngle
                BaseTech.SetHiddenStatus(1269, True) 'Gouge Checking
                BaseTech.SetHiddenStatus(1376, True) 'Minimum Width
                BaseTech.SetHiddenStatus(1270, True) 'Maximum Width
                BaseTech.SetHiddenStatus(1227, True) 'Tangential Ramp Mode
            Case 3 'espOPPOSITE_ANGLE
                BaseTech.SetHiddenStatus(3150, True)  'TangentialRampModeSwitch
                BaseTech.SetHiddenStatus(1013, False) 'AcclineRampAngle
                BaseTech.SetCaption(1013, My.Resources.IDS_RampAngle)
                BaseTech.SetHiddenStatus(1269, True) 'Gouge Checking
                BaseTech.SetHiddenStatus(1376, True) 'Minimum Width
                BaseTech.SetHiddenStatus(1270, True) 'Maximum Width
                BaseTech.SetHiddenStatus(1227, True) 'Tangential Ramp Mode
            Case 4 'espZIG_ZAG
                BaseTech.SetHiddenStatus(3150, False)  'TangentialRampModeSwitch
                BaseTech.SetHiddenStatus(1013, True)  'AcclineRampAngle
                BaseTech.SetHiddenStatus(1269, True) 'Gouge Checking
                BaseTech.SetHiddenStatus(1376, True) 'Minimum Width
                BaseTech.SetHiddenStatus(1270, True) 'Maximum Width
                BaseTech.SetHiddenStatus(1227, False)
            Case 5 'espVERTICAL_HELICAL
                BaseTech.SetHiddenStatus(3150, False)
                BaseTech.SetHiddenStatus(1013, False) 'AcclineRampAngle
                BaseTech.SetCaption(1013, My.Resources.IDS_RampAngle)
                BaseTech.SetHiddenStatus(1269, False) 'Gouge Checking
                BaseTech.SetHiddenStatus(1376, False) 'Minimum Width
                BaseTech.SetHiddenStatus(1270, False) 'Maximum Width
                BaseTech.SetHiddenStatus(1227, False) 'Tangential Ramp Mode
            Case 6 'espVERTICAL_TRUE_HELICAL
                BaseTech.SetHiddenStatus(3150, True) 'TangentialRampModeSwitch
                BaseTech.SetHiddenStatus(1013, False) 'AcclineRampAngle
                BaseTech.SetCaption(1013, My.Resources.IDS_RampAngle)
                BaseTech.SetHiddenStatus(1269, False) 'Gouge Checking
                BaseTech.SetHiddenStatus(1376, False) 'Minimum Width
                BaseTech.SetHiddenStatus(1270, False) 'Maximum Width
                BaseTech.SetHiddenStatus(1227, True) 'Tangential Ramp Mode
            Case 7 'espTROCHOIDAl
                BaseTech.SetHiddenStatus(3150, True)  'TangentialRampModeSwitch
                BaseTech.SetHiddenStatus(1013, False) 'AcclineRampAngle
                BaseTech.SetCaption(1013, My.Resources.IDS_LateralDistance)
                BaseTech.SetHiddenStatus(1269, True) 'Gouge Checking
                BaseTech.SetHiddenStatus(1376, True) 'Minimum Width
                BaseTech.SetHiddenStatus(1270, True) 'Maximum Width
                BaseTech.SetHiddenStatus(1227, True) 'Tangential Ramp Mode
        End Select
    End Sub

    ''' <summary>
    ''' Entry mode 1265 for 3D finishing. 1267 is shown for 4, 6 and 8, while 1295 and 1413 are
    ''' shown for every listed value except 0, which hides all three.
    ''' </summary>
    Public Shared Sub Set3DFinishingEntryMode(ByRef BaseTech As BaseTech)
        Select Case CInt(BaseTech.GetValue(1265)) 'SurfaceFinishEntryMode
            Case 0 'espACCLINE
                BaseTech.SetHiddenStatus(1267, True) 'AcclineRampAngle
                BaseTech.SetHiddenStatus(1295, True) 'EntryStyle
                BaseTech.SetHiddenStatus(1413, True) 'SurfaceFinishClearanceViolation
            Case 3 'espVERTICAL
                BaseTech.SetHiddenStatus(1267, True) 'AcclineRampAngle
                BaseTech.SetHiddenStatus(1295, False) 'EntryStyle
                BaseTech.SetHiddenStatus(1413, False) 'SurfaceFinishClearanceViolation
            Case 4 'espNONE
                BaseTech.SetHiddenStatus(1267, False) 'AcclineRampAngle
                BaseTech.SetHiddenStatus(1295, False) 'EntryStyle
                BaseTech.SetHiddenStatus(1413, False) 'SurfaceFinishClearanceViolation
            Case 1 'espDIRECT
                BaseTech.SetHiddenStatus(1267, True) 'AcclineRampAngle
                BaseTech.SetHiddenStatus(1295, False) 'EntryStyle
                BaseTech.SetHiddenStatus(1413, False) 'SurfaceFinishClearanceViolation
            Case 8 'espTROCHOIDAL
                BaseTech.SetHiddenStatus(1267, False) 'AcclineRampAngle
                BaseTech.SetHiddenStatus(1295, False) 'EntryStyle
                BaseTech.SetHiddenStatus(1413, False) 'SurfaceFinishClearanceViolation
            Case 2 'espARC
                BaseTech.SetHiddenStatus(1267, True) 'AcclineRampAngle
                BaseTech.SetHiddenStatus(1295, False) 'EntryStyle
                BaseTech.SetHiddenStatus(1413, False) 'SurfaceFinishClearanceViolation
            Case 6 'espVERTICAL_TRUE_HELICAL
                BaseTech.SetHiddenStatus(1267, False) 'AcclineRampAngle
                BaseTech.SetHiddenStatus(1295, False) 'EntryStyle
                BaseTech.SetHiddenStatus(1413, False) 'SurfaceFinishClearanceViolation
        End Select
    End Sub

    ''' <summary>
    ''' Applies the same rule to floor fields 1746, 1745 and 1415, driven by 1724. That is the code
    ''' SetPocketFloorFinishEntryMode reads with its own 11 to 16 table.
    ''' </summary>
    Public Shared Sub Set3DFinishingFloorFinishEntryMode(ByRef BaseTech As BaseTech)
        Select Case CInt(BaseTech.GetValue(1724)) 'SurfaceFinishEntryMode
            Case 0 'espACCLINE
                BaseTech.SetHiddenStatus(1746, True) 'AcclineRampAngle
                BaseTech.SetHiddenStatus(1745, True) 'EntryStyle
                BaseTech.SetHiddenStatus(1415, True) 'SurfaceFinishClearanceViolation
            Case 3 'espVERTICAL
                BaseTech.SetHiddenStatus(1746, True) 'AcclineRampAngle
                BaseTech.SetHiddenStatus(1745, False) 'EntryStyle
                BaseTech.SetHiddenStatus(1415, False) 'SurfaceFinishClearanceViolation
            Case 4 'espNONE
                BaseTech.SetHiddenStatus(1746, False) 'AcclineRampAngle
                BaseTech.SetHiddenStatus(1745, False) 'EntryStyle
                BaseTech.SetHiddenStatus(1415, False) 'SurfaceFinishClearanceViolation
            Case 1 'espDIRECT
                BaseTech.SetHiddenStatus(1746, True) 'AcclineRampAngle
                BaseTech.SetHiddenStatus(1745, False) 'EntryStyle
                BaseTech.SetHiddenStatus(1415, False) 'SurfaceFinishClearanceViolation
            Case 8 'espTROCHOIDAL
                BaseTech.SetHiddenStatus(1746, False) 'AcclineRampAngle
                BaseTech.SetHiddenStatus(1745, False) 'EntryStyle
                BaseTech.SetHiddenStatus(1415, False) 'SurfaceFinishClearanceViolation
            Case 2 'espARC
                BaseTech.SetHiddenStatus(1746, True) 'AcclineRampAngle
                BaseTech.SetHiddenStatus(1745, False) 'EntryStyle
                BaseTech.SetHiddenStatus(1415, False) 'SurfaceFinishClearanceViolation
            Case 6 'espVERTICAL_TRUE_HELICAL
                BaseTech.SetHiddenStatus(1746, False) 'AcclineRampAngle
                BaseTech.SetHiddenStatus(1745, False) 'EntryStyle
                BaseTech.SetHiddenStatus(1415, False) 'SurfaceFinishClearanceViolation
        End Select
    End Sub

    ''' <summary>
    ''' Exit mode 1266. 1268 is shown for 4, 6 and 8, while 1296 and 1414 are shown for every listed
    ''' value except 0.
    ''' </summary>
    Public Shared Sub Set3DFinishingExitMode(ByRef BaseTech As BaseTech)
        Select Case CInt(BaseTech.GetValue(1266))
            Case 0 'espACCLINE
                BaseTech.SetHiddenStatus(1268, True)
                BaseTech.SetHiddenStatus(1296, True)
                BaseTech.SetHiddenStatus(1414, True)
            Case 3 'espVERTICAL
                BaseTech.SetHiddenStatus(1268, True)
                BaseTech.SetHiddenStatus(1296, False)
                BaseTech.SetHiddenStatus(1414, False)
            Case 4 'espNONE
                BaseTech.SetHiddenStatus(1268, False)
                BaseTech.SetHiddenStatus(1296, False)
                BaseTech.SetHiddenStatus(1414, False)
            Case 1 'espDIRECT
                BaseTech.SetHiddenStatus(1268, True)
                BaseTech.SetHiddenStatus(1296, False)
                BaseTech.SetHiddenStatus(1414, False)
            Case 8 'espTROCHOIDAL
                BaseTech.SetHiddenStatus(1268, False)
                BaseTech.SetHiddenStatus(1296, False)
                BaseTech.SetHiddenStatus(1414, False)
            Case 2 'espARC
                BaseTech.SetHiddenStatus(1268, True)
                BaseTech.SetHiddenStatus(1296, False)
                BaseTech.SetHiddenStatus(1414, False)
            Case 6 'espVERTICAL_TRUE_HELICAL
                BaseTech.SetHiddenStatus(1268, False)
                BaseTech.SetHiddenStatus(1296, False)
                BaseTech.SetHiddenStatus(1414, False)
        End Select
    End Sub

    ''' <summary>
    ''' Applies the same rule as Set3DFinishingExitMode to floor fields 1748, 1747 and 1416, driven
    ''' by 1730.
    ''' </summary>
    Public Shared Sub Set3DFinishingFloorFinishExitMode(ByRef BaseTech As BaseTech)
        Select Case CInt(BaseTech.GetValue(1730))
            Case 0 'espACCLINE
                BaseTech.SetHiddenStatus(1748, True)
                BaseTech.SetHiddenStatus(1747, True)
                BaseTech.SetHiddenStatus(1416, True)
            Case 3 'espVERTICAL
                BaseTech.SetHiddenStatus(1748, True)
                BaseTech.SetHiddenStatus(1747, False)
                BaseTech.SetHiddenStatus(1416, False)
            Case 4 'espNONE
                BaseTech.SetHiddenStatus(1748, False)
                BaseTech.SetHiddenStatus(1747, False)
                BaseTech.SetHiddenStatus(1416, False)
            Case 1 'espDIRECT
                BaseTech.SetHiddenStatus(1748, True)
                BaseTech.SetHiddenStatus(1747, False)
                BaseTech.SetHiddenStatus(1416, False)
            Case 8 'espTROCHOIDAL
                BaseTech.SetHiddenStatus(1748, False)
                BaseTech.SetHiddenStatus(1747, False)
                BaseTech.SetHiddenStatus(1416, False)
            Case 2 'espARC
                BaseTech.SetHiddenStatus(1748, True)
                BaseTech.SetHiddenStatus(1747, False)
                BaseTech.SetHiddenStatus(1416, False)
            Case 6 'espVERTICAL_TRUE_HELICAL
                BaseTech.SetHiddenStatus(1748, False)
                BaseTech.SetHiddenStatus(1747, False)
                BaseTech.SetHiddenStatus(1416, False)
        End Select
    End Sub

    ''' <summary>
    ''' Direction 1225 for 5-axis finishing. 0 hides every field listed here. 1 to 3 show 1226 and
    ''' 1261 captioned in-line and cross angle, plus 1262, 1263 and 3200, and hide 1774, 1775 and
    ''' Group. 4 and 5 caption the angles horizontal and vertical, show Group, and show 1774 (for 4)
    ''' or 1775 (for 5).
    ''' </summary>
    Public Shared Sub Set3DFinishing5AxisDirectionToolAxis(ByRef BaseTech As BaseTech)
        Dim Group() As Integer = {1357, 1358, 1359}
        Select Case CInt(BaseTech.GetValue(1225))
            Case 0 'espDirectionToolAxesPoints
                BaseTech.SetHiddenStatus(1226, True)
                BaseTech.SetHiddenStatus(1261, True)
                BaseTech.SetHiddenStatus(1262, True)
                BaseTech.SetHiddenStatus(1774, True)
                BaseTech.SetHiddenStatus(1775, True)
                BaseTech.SetHiddenStatus(1263, True)
                BaseTech.SetHiddenStatus(Group, True)
                BaseTech.SetHiddenStatus(3200, True)
            Case 1, 2, 3 'espDirectionFeed, espDirectionX, espDirectionY
                BaseTech.SetHiddenStatus(1226, False)
                BaseTech.SetCaption(1226, My.Resources.IDS_InLineAngle)
                BaseTech.SetHiddenStatus(1261, False)
                BaseTech.SetCaption(1261, My.Resources.IDS_CrossAngle)
                BaseTech.SetHiddenStatus(1262, False)
                BaseTech.SetHiddenStatus(1774, True)
                BaseTech.SetHiddenStatus(1775, True)
                BaseTech.SetHiddenStatus(1263, False)
                BaseTech.SetHiddenStatus(Group, True)
                BaseTech.SetHiddenStatus(3200, False)
            Case 4 'espDirectionT
                BaseTech.SetHiddenStatus(1226, False)
                BaseTech.SetCaption(1226, My.Resources.IDS_HorizontalAngleofAxis)
                BaseTech.SetHiddenStatus(1261, False)
                BaseTech.SetCaption(1261, My.Resources.IDS_VerticalAngleofAxis)
                BaseTech.SetHiddenStatus(1262, False)
                BaseTech.SetHiddenStatus(1774, False)
                BaseTech.SetHiddenStatus(1775, True)
                BaseTech.SetHiddenStatus(1263, False)
                BaseTech.SetHiddenStatus(Group, False)
                BaseTech.SetHiddenStatus(3200, False)
            Case 5 'espDirectionTR
                BaseTech.SetHiddenStatus(1226, False)
                BaseTech.SetCaption(1226, My.Resources.IDS_HorizontalAngleofAxis)
                BaseTech.SetHiddenStatus(1261, False)
                BaseTech.SetCaption(1261, My.Resources.IDS_VerticalAngleofAxis)
                BaseTech.SetHiddenStatus(1262, False)
                BaseTech.SetHiddenStatus(1774, True)
                BaseTech.SetHiddenStatus(1775, False)
                BaseTech.SetHiddenStatus(1263, False)
                BaseTech.SetHiddenStatus(Group, False)
                BaseTech.SetHiddenStatus(3200, False)
        End Select
    End Sub

    ''' <summary>
    ''' Remachining pattern 1278. Field 1279 is shown for any value. Pattern 0 hides the "3-Side
    ''' Drafted Corners" group and the stepping fields and shows 1238. Patterns 1 to 4 show the
    ''' group, 1283, 1282, 168, Group (217, 44) and 1280 and hide 1238; they differ only in 1014,
    ''' shown for 3, and 1292, shown for 2 and 4.
    ''' </summary>
    Public Shared Sub Set3DRemachiningToolMotionPattern(ByRef BaseTech As BaseTech)
        Dim Group() As Integer = {217, 44}
        BaseTech.SetHiddenStatus(1279, False)
        Select Case CInt(BaseTech.GetValue(1278))
            Case 0
                ' Pattern 0 hides 1236 and 1237 directly and leaves 1283, 1290 and 1291 as they
                ' were.
                BaseTech.SetGroupStatus(True, "3-Side Drafted Corners")
                BaseTech.SetHiddenStatus(1282, True)
                BaseTech.SetHiddenStatus(168, True)
                BaseTech.SetHiddenStatus(1236, True)
                BaseTech.SetHiddenStatus(1237, True)
                BaseTech.SetHiddenStatus(1238, False)
                BaseTech.SetHiddenStatus(Group, True)
                BaseTech.SetHiddenStatus(1014, True)
                BaseTech.SetHiddenStatus(1280, True)
                BaseTech.SetHiddenStatus(1292, True)
            Case 1
                BaseTech.SetGroupStatus(False, "3-Side Drafted Corners")
                BaseTech.SetHiddenStatus(1283, False)
                ' Called after 1283 is shown, so 1290 and 1291 follow its current value.
                Set3DRemachiningCornerMachining(BaseTech)
                BaseTech.SetHiddenStatus(1282, False)
                BaseTech.SetHiddenStatus(168, False)
                ' Called after 168 is shown, so 1236 and 1237 follow the chosen direction.
                Set3DBirectional(BaseTech)
                BaseTech.SetHiddenStatus(1238, True)
                BaseTech.SetHiddenStatus(Group, False)
                BaseTech.SetHiddenStatus(1014, True)
                BaseTech.SetHiddenStatus(1280, False)
                BaseTech.SetHiddenStatus(1292, True)
            Case 2
                BaseTech.SetGroupStatus(False, "3-Side Drafted Corners")
                BaseTech.SetHiddenStatus(1283, False)
                Set3DRemachiningCornerMachining(BaseTech)
                BaseTech.SetHiddenStatus(1282, False)
                BaseTech.SetHiddenStatus(168, False)
                Set3DBirectional(BaseTech)
                BaseTech.SetHiddenStatus(1238, True)
                BaseTech.SetHiddenStatus(Group, False)
                BaseTech.SetHiddenStatus(1014, True)
                BaseTech.SetHiddenStatus(1280, False)
                BaseTech.SetHiddenStatus(1292, False)
            Case 3
                BaseTech.SetGroupStatus(False, "3-Side Drafted Corners")
                BaseTech.SetHiddenStatus(1283, False)
                Set3DRemachiningCornerMachining(BaseTech)
                BaseTech.SetHiddenStatus(1282, False)
                BaseTech.SetHiddenStatus(168, False)
                Set3DBirectional(BaseTech)
                BaseTech.SetHiddenStatus(1238, True)
                BaseTech.SetHiddenStatus(Group, False)
                BaseTech.SetHiddenStatus(1014, False)
                BaseTech.SetHiddenStatus(1280, False)
                BaseTech.SetHiddenStatus(1292, True)
            Case 4
                BaseTech.SetGroupStatus(False, "3-Side Drafted Corners")
                BaseTech.SetHiddenStatus(1283, False)
                Set3DRemachiningCornerMachining(BaseTech)
                BaseTech.SetHiddenStatus(1282, False)
                BaseTech.SetHiddenStatus(168, False)
                Set3DBirectional(BaseTech)
                BaseTech.SetHiddenStatus(1238, True)
                BaseTech.SetHiddenStatus(Group, False)
                BaseTech.SetHiddenStatus(1014, True)
                BaseTech.SetHiddenStatus(1280, False)
                BaseTech.SetHiddenStatus(1292, False)
        End Select
    End Sub

    ''' <summary>
    ''' Direction 168 = 2 shows 1236 and 1237, while 0 or 1 hides them. Other values leave them as
    ''' they are.
    ''' </summary>
    Public Shared Sub Set3DBirectional(ByRef BaseTech As BaseTech)
        Select Case CInt(BaseTech.GetValue(168))
            Case 0, 1
                BaseTech.SetHiddenStatus(1236, True)
                BaseTech.SetHiddenStatus(1237, True)
            Case 2
                BaseTech.SetHiddenStatus(1236, False)
                BaseTech.SetHiddenStatus(1237, False)
        End Select
    End Sub

    ''' <summary>
    ''' When 1283 is True, 1290 and 1291 are shown; otherwise they are hidden.
    ''' </summary>
    Public Shared Sub Set3DRemachiningCornerMachining(ByRef BaseTech As BaseTech)
        If BaseTech.GetValue(1283) Then 'UseCurrentTolerance
            BaseTech.SetHiddenStatus(1290, False) 'MinimumAngle
            BaseTech.SetHiddenStatus(1291, False) 'MaximumAngle
        Else
            BaseTech.SetHiddenStatus(1290, True) 'MinimumAngle
            BaseTech.SetHiddenStatus(1291, True) 'MaximumAngle
        End If
    End Sub

    ''' <summary>
    ''' Projection tool axis from 1225, laid out like Set3DFinishing5AxisDirectionToolAxis with
    ''' extra projection fields. 0 shows 1239, 1235 and 3200 and hides Group1 (1272, 1273, 1274,
    ''' 1231). Values 1 to 5 hide 1239, 1235 and 3200 and show 1272. Only 4 and 5 call
    ''' Set3DProjectToolMovementType, so for 1 to 3 the fields 1273, 1274 and 1231 keep their state.
    ''' </summary>
    Public Shared Sub Set3DProjectDirectionToolAxis(ByRef BaseTech As BaseTech)
        Dim Group2() As Integer = {1357, 1358, 1359}
        Dim Group1() As Integer = {1272, 1273, 1274, 1231}

        Select Case CInt(BaseTech.GetValue(1225))
            Case 0 'espDirectionToolAxesPoints
                BaseTech.SetHiddenStatus(1226, True)
                BaseTech.SetHiddenStatus(1261, True)
                BaseTech.SetHiddenStatus(1262, True)
                BaseTech.SetHiddenStatus(1774, True)
                BaseTech.SetHiddenStatus(1775, True)
                BaseTech.SetHiddenStatus(1263, True)
                BaseTech.SetHiddenStatus(Group2, True)
                BaseTech.SetHiddenStatus(1239, False)
                BaseTech.SetHiddenStatus(1235, False)
                BaseTech.SetHiddenStatus(Group1, True)
                BaseTech.SetHiddenStatus(3200, False)
            Case 1, 2, 3 'espDirectionFeed, espDirectionX, espDirectionY
                BaseTech.SetHiddenStatus(1226, False)
                BaseTech.SetCaption(1226, My.Resources.IDS_InLineAngle)
                BaseTech.SetHiddenStatus(1261, False)
                BaseTech.SetCaption(1261, My.Resources.IDS_CrossAngle)
                BaseTech.SetHiddenStatus(1262, False)
                BaseTech.SetHiddenStatus(1774, True)
                BaseTech.SetHiddenStatus(1775, True)
                BaseTech.SetHiddenStatus(1263, False)
                BaseTech.SetHiddenStatus(Group2, True)
                BaseTech.SetHiddenStatus(1239, True)
                BaseTech.SetHiddenStatus(1235, True)
                BaseTech.SetHiddenStatus(1272, False)
                BaseTech.SetHiddenStatus(3200, True)
            Case 4 'espDirectionT
                BaseTech.SetHiddenStatus(1226, False)
                BaseTech.SetCaption(1226, My.Resources.IDS_HorizontalAngleofAxis)
                BaseTech.SetHiddenStatus(1261, False)
                BaseTech.SetCaption(1261, My.Resources.IDS_VerticalAngleofAxis)
                BaseTech.SetHiddenStatus(1262, False)
                BaseTech.SetHiddenStatus(1774, False)
                BaseTech.SetHiddenStatus(1775, True)
                BaseTech.SetHiddenStatus(1263, False)
                BaseTech.SetHiddenStatus(Group2, False)
                BaseTech.SetHiddenStatus(1239, True)
                BaseTech.SetHiddenStatus(1235, True)
                BaseTech.SetHiddenStatus(1272, False)
                Set3DProjectToolMovementType(BaseTech)
                BaseTech.SetHiddenStatus(3200, True)
            Case 5 'espDirectionTR
                BaseTech.SetHiddenStatus(1226, False)
                BaseTech.SetCaption(1226, My.Resources.IDS_HorizontalAngleofAxis)
                BaseTech.SetHiddenStatus(1261, False)
                BaseTech.SetCaption(1261, My.Resources.IDS_VerticalAngleofAxis)
                BaseTech.SetHiddenStatus(1262, False)
                BaseTech.SetHiddenStatus(1774, True)
                BaseTech.SetHiddenStatus(1775, False)
                BaseTech.SetHiddenStatus(1263, False)
                BaseTech.SetHiddenStatus(Group2, False)
                BaseTech.SetHiddenStatus(1239, True)
                BaseTech.SetHiddenStatus(1235, True)
                BaseTech.SetHiddenStatus(1272, False)
                BaseTech.SetHiddenStatus(3200, True)
                Set3DProjectToolMovementType(BaseTech)
        End Select
    End Sub

    ''' <summary>
    ''' Movement type 1272 = 0 hides 1273, 1274 and 1231; 1 shows them; other values change nothing.
    ''' </summary>
    Public Shared Sub Set3DProjectToolMovementType(ByRef BaseTech As BaseTech)
        Select CInt(BaseTech.GetValue(1272)) 'ToolMovementType
            Case 0 'espProjectLines
                BaseTech.SetHiddenStatus(1273, True) 'ProjectedLinesOffset
                BaseTech.SetHiddenStatus(1274, True) 'ProjectedArcOffset
                BaseTech.SetHiddenStatus(1231, True) 'LinearizationTolerance
            Case 1 'espProjectArc
                BaseTech.SetHiddenStatus(1273, False) 'ProjectedLinesOffset
                BaseTech.SetHiddenStatus(1274, False) 'ProjectedArcOffset
                BaseTech.SetHiddenStatus(1231, False) 'LinearizationTolerance
        End Select
    End Sub

    ''' <summary>
    ''' Slope mode 1288. Mode 0 shows 2007 and 1285, hides 2008 and 1289, sets 1287 through the
    ''' direction helper, then updates the fields that depend on 2007. Modes 3 and 6 hide 1285, show
    ''' 2008, 1289, 168 and 1287 (captioned steep angle for 3, flat angle for 6), then update the
    ''' 2007 fields. Other values change nothing.
    ''' </summary>
    Public Shared Sub Set3DFinishingSlopeMachiningParameters(ByRef BaseTech As BaseTech)
        Select Case CInt(BaseTech.GetValue(1288)) '1288 UseMachiningDirectionForType
            Case 0 'espOffWall
                BaseTech.SetHiddenStatus(2007, False) '2007 MachiningMethod
                BaseTech.SetHiddenStatus(2008, True) '2008 PartialSlopeFinishing
                BaseTech.SetHiddenStatus(1289, True) '1289 UseCurrentTolerance
                BaseTech.SetHiddenStatus(1285, False) '1285 MachiningDirection
                ' This helper captions 1287 as minimum angle and sets its visibility from 1285.
                ' Modes 3 and 6 set 1287 themselves instead.
                Set3DFinishingMachiningDirectionParameters(BaseTech)
                Set3DFinishingMachiningTypeParameters(BaseTech)
            Case 3 'espWall
                BaseTech.SetHiddenStatus(2007, False) '2007 MachiningMethod
                BaseTech.SetHiddenStatus(2008, False) '2008 PartialSlopeFinishing
                BaseTech.SetHiddenStatus(1289, False) '1289 UseCurrentTolerance
                BaseTech.SetHiddenStatus(1285, True) '1285 MachiningDirection
                BaseTech.SetHiddenStatus(168, False) '168 Bidirectional
                BaseTech.SetHiddenStatus(1287, False) '1287 SharpCornersDistance
                BaseTech.SetCaption(1287, My.Resources.IDS_SteepAngle)
                Set3DFinishingMachiningTypeParameters(BaseTech)
                Set3DFinishingMachiningTypeParameters(BaseTech)
            Case 6 'espFlat
                BaseTech.SetHiddenStatus(2007, False) '2007 MachiningMethod
                BaseTech.SetHiddenStatus(2008, False) '2008 PartialSlopeFinishing
                BaseTech.SetHiddenStatus(1289, False) '1289 UseCurrentTolerance
                BaseTech.SetHiddenStatus(1285, True) '1285 MachiningDirection
                BaseTech.SetHiddenStatus(168, False) '168 Bidirectional
                BaseTech.SetHiddenStatus(168, False) '168 Bidirectional
                BaseTech.SetHiddenStatus(1287, False) '1287 SharpCornersDistance
                BaseTech.SetCaption(1287, My.Resources.IDS_FlatAngle)
                Set3DFinishingMachiningTypeParameters(BaseTech)
                Set3DFinishingMachiningTypeParameters(BaseTech)
        End Select
    End Sub

    ''' <summary>
    ''' Sets the captions of step over 217 and passes 444, and the visibility of 392, from 371.
    ''' Pattern 3 of 1206 gets the angle-between-passes caption and returns before 392 or 444 are
    ''' touched. Patterns 5, 6, 15 and 16 use ratio and count captions, the others distance and
    ''' percent captions. When 371 is True, the maximum or minimum variants are used and 392 is
    ''' shown. Example: pattern 1 with 371 False hides 392 and uses step-over distance and step
    ''' percent of diameter.
    ''' </summary>
    Public Shared Sub Set3DFinishingVaryStepByScallop(ByRef BaseTech As BaseTech)
        If CInt(BaseTech.GetValue(1206)) = 3 Then
            BaseTech.SetCaption(217, My.Resources.IDS_AngleBetweenPasses)
            Exit Sub
        End If
        If BaseTech.GetValue(371) Then
            BaseTech.SetHiddenStatus(392, False)
            If CInt(BaseTech.GetValue(1206)) = 5 Or CInt(BaseTech.GetValue(1206)) = 15 Or CInt(BaseTech.GetValue(1206)) = 6 Or CInt(BaseTech.GetValue(1206)) = 16 Then
                BaseTech.SetCaption(217, My.Resources.IDS_MaxStepSurfRatio)
                BaseTech.SetCaption(444, My.Resources.IDS_MinNumberofPasses)
            Else
                BaseTech.SetCaption(217, My.Resources.IDS_MaxStepOverDistance)
                BaseTech.SetCaption(444, My.Resources.IDS_MaxStepPercentOfDiameter)
            End If
        Else
            BaseTech.SetHiddenStatus(392, True)
            If CInt(BaseTech.GetValue(1206)) = 5 Or CInt(BaseTech.GetValue(1206)) = 15 Or CInt(BaseTech.GetValue(1206)) = 6 Or CInt(BaseTech.GetValue(1206)) = 16 Then
                BaseTech.SetCaption(217, My.Resources.IDS_SteptoSurfaceRatio)
                BaseTech.SetCaption(444, My.Resources.IDS_NumberofPasses)
            Else
                BaseTech.SetCaption(217, My.Resources.IDS_StepOverDistance)
                BaseTech.SetCaption(444, My.Resources.IDS_StepPercentOfDiameter)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Terminal type 1022 = 0 shows 1223 and 1230, while 1 and 2 hide them. Other values leave them
    ''' as they are.
    ''' </summary>
    Public Shared Sub Set3DFinishingTerminalType(ByRef BaseTech As BaseTech)
        Select Case CInt(BaseTech.GetValue(1022)) 'TerminalType
            Case 0 'espMachineAll
                BaseTech.SetHiddenStatus(1223, False) '1223 TerminalPreference
                BaseTech.SetHiddenStatus(1230, False) '1230 TerminalTypeToolMode
            Case 1 'espMachinePlaneBoundary
                BaseTech.SetHiddenStatus(1223, True) '1223 TerminalPreference
                BaseTech.SetHiddenStatus(1230, True) '1230 TerminalTypeToolMode
            Case 2 'espMachinePlaneStep
                BaseTech.SetHiddenStatus(1223, True) '1223 TerminalPreference
                BaseTech.SetHiddenStatus(1230, True) '1230 TerminalTypeToolMode
        End Select
    End Sub

    ''' <summary>
    ''' Outside default loading, this brings 217 and 444 back into line after one of them is
    ''' changed.
    ''' </summary>
    Public Shared Sub Set3DFinishingMaximumStepPercentOfDiameter(ByRef BaseTech As BaseTech)
        If BaseTech.IsDoDefault Then Exit Sub
        Select Case CInt(BaseTech.GetValue(1206))
            Case 5, 6, 15, 16
                ' Patterns 5, 6, 15 and 16 drive the pass count from the step ratio. Every other
                ' pattern turns the percentage into a distance.
                Set3DFinishingPassesFromRatio(BaseTech)
            Case Else
                ' Example: tool 1 with a 10 mm diameter and 444 = 30 writes 3 into 217. With no
                ' document, StepOverFromStepOverPercent returns 0 and 0 is written.
                BaseTech.SetValue(217, StepOverFromStepOverPercent(BaseTech.GetValue(444), BaseTech.eToolStyle.Tool1_498, BaseTech))
        End Select
    End Sub

    ''' <summary>
    ''' Motion pattern 1206 dispatch. Each listed pattern first runs
    ''' Set3DFinishingProfileLocalGlobal and sets a fixed visibility row over about twenty fields.
    ''' It refreshes captions through Set3DFinishingVaryStepByScallop, except 15 and 16, which set
    ''' ratio captions themselves, and writes an end value to 1209 outside default loading. Except
    ''' for angular step (3), it recomputes the step values through
    ''' Set3DFinishingMaximumStepPercentOfDiameter. Set3DFinishingTerminalType runs after the table
    ''' whatever the pattern.
    ''' </summary>
    Public Shared Sub Set3DFinishingToolMotionPattern(ByRef BaseTech As BaseTech)
        Dim Groups() As Integer = {1210, 1212, 1233}
        Select Case CInt(BaseTech.GetValue(1206)) 'ToolMotionPattern
            Case 7 'espMOLDC
                ' Runs first in each case; 3154 depends on the pattern and on 2007, not on the
                ' fields set below.
                Set3DFinishingProfileLocalGlobal(BaseTech)
                BaseTech.SetHiddenStatus(3155, True) 'ToolpathProfilesNumber 
                BaseTech.SetHiddenStatus(3156, True) 'StepExtensionsEndings
                BaseTech.SetHiddenStatus(3158, True) 'MoldcRestMachiningStartingPasses
                BaseTech.SetHiddenStatus(3157, True) 'TurnsAndEndings
                BaseTech.SetHiddenStatus(3224, True) 'IsRestMachining
                BaseTech.SetHiddenStatus(3228, True) 'RestMachiningPasses
                BaseTech.SetHiddenStatus(3229, True) 'StartParallelRestMaching
                BaseTech.SetHiddenStatus(3230, True) 'MaxRestMachStepDistance
                BaseTech.SetHiddenStatus(1360, True) 'MoldcRestMachiningOrientation
                BaseTech.SetHiddenStatus(216, False) 'UseOptimalCuttingAngle
                BaseTech.SetHiddenStatus(1207, True) 'ToolPathStep
                BaseTech.SetHiddenStatus(168, False) 'Bidirectional
                BaseTech.SetHiddenStatus(217, False) 'StepOver
                BaseTech.SetHiddenStatus(444, False) 'PreviePasses
                BaseTech.SetHiddenStatus(371, False) 'VaryStepByScallop
                ' Called after 371 is shown, so the captions match the current 371 value.
                Set3DFinishingVaryStepByScallop(BaseTech)
                BaseTech.SetHiddenStatus(1208, True) 'StepMovementEnd
                BaseTech.SetHiddenStatus(1234, True) 'TotalNumberofPasses
                BaseTech.SetHiddenStatus(1209, True) 'StepEndSurfRatio
                BaseTech.SetGroupStatus(True, "Parametric Motion")
                BaseTech.SetHiddenStatus(722, True) 'MachiningByRegions
                BaseTech.SetHiddenStatus(409, True) 'MinimumMachiningHeight
                ' 1209 is written before the step recomputation below. For patterns 5, 6, 15 and
                ' 16, Set3DFinishingPassesFromRatio then reads this new value.
                If BaseTech.IsDoDefault = False Then BaseTech.SetValue(1209, 1) 'StepEndSurfRatio
                ' MoldC (7) is not one of 5, 6, 15 or 16, so 217 is recomputed from 444 and the
                ' diameter of tool 1.
                Set3DFinishingMaximumStepPercentOfDiameter(BaseTech)
            Case 1 'espNormalStepingY
                Set3DFinishingProfileLocalGlobal(BaseTech)
                BaseTech.SetHiddenStatus(3155, True) 'ToolpathProfilesNumber 
                BaseTech.SetHiddenStatus(3156, True) 'StepExtensionsEndings
                BaseTech.SetHiddenStatus(3158, True) 'MoldcRestMachiningStartingPasses
                BaseTech.SetHiddenStatus(3157, True) 'TurnsAndEndings
                BaseTech.SetHiddenStatus(3224, True) 'IsRestMachining
                BaseTech.SetHiddenStatus(3228, True) 'RestMachiningPasses
                BaseTech.SetHiddenStatus(3229, True) 'StartParallelRestMaching
                BaseTech.SetHiddenStatus(3230, True) 'MaxRestMachStepDistance
                BaseTech.SetHiddenStatus(1360, True) 'MoldcRestMachiningOrientation
                BaseTech.SetHiddenStatus(216, True) 'UseOptimalCuttingAngle
                BaseTech.SetHiddenStatus(1207, False) 'ToolPathStep
                BaseTech.SetHiddenStatus(168, False) 'Bidirectional
                BaseTech.SetHiddenStatus(217, False) 'StepOver
                BaseTech.SetHiddenStatus(444, False) 'PreviePasses
                BaseTech.SetHiddenStatus(371, False) 'VaryStepByScallop
                Set3DFinishingVaryStepByScallop(BaseTech)
                BaseTech.SetHiddenStatus(1208, False) 'StepMovementEnd
                BaseTech.SetHiddenStatus(1234, True) 'TotalNumberofPasses
                BaseTech.SetHiddenStatus(1209, False) 'StepEndSurfRatio
                BaseTech.SetCaption(1209, My.Resources.IDS_StepEndingDistance)
                BaseTech.SetGroupStatus(True, "Parametric Motion")
                BaseTech.SetHiddenStatus(722, True) 'MachiningByRegions
                BaseTech.SetHiddenStatus(409, True) 'MinimumMachiningHeight
                If BaseTech.IsDoDefault = False Then BaseTech.SetValue(1209, 1) 'StepEndSurfRatio
                Set3DFinishingMaximumStepPercentOfDiameter(BaseTech)
            Case 2 'espNormalStepingX
                Set3DFinishingProfileLocalGlobal(BaseTech)
                BaseTech.SetHiddenStatus(3155, False) 'ToolpathProfilesNumber 
                BaseTech.SetHiddenStatus(3156, True) 'StepExtensionsEndings
                BaseTech.SetHiddenStatus(3158, True) 'MoldcRestMachiningStartingPasses
                BaseTech.SetHiddenStatus(3157, True) 'TurnsAndEndings
                BaseTech.SetHiddenStatus(3224, True) 'IsRestMachining
                BaseTech.SetHiddenStatus(3228, True) 'RestMachiningPasses
                BaseTech.SetHiddenStatus(3229, True) 'StartParallelRestMaching
                BaseTech.SetHiddenStatus(3230, True) 'MaxRestMachStepDistance
                BaseTech.SetHiddenStatus(1360, True) 'MoldcRestMachiningOrientation
                BaseTech.SetHiddenStatus(216, True) 'UseOptimalCuttingAngle
                BaseTech.SetHiddenStatus(1207, True) 'ToolPathStep
                BaseTech.SetHiddenStatus(168, False) 'Bidirectional
                BaseTech.SetHiddenStatus(217, False) 'StepOver
                BaseTech.SetHiddenStatus(444, False) 'PreviePasses
                BaseTech.SetHiddenStatus(371, False) 'VaryStepByScallop
                Set3DFinishingVaryStepByScallop(BaseTech)
                BaseTech.SetHiddenStatus(1208, False) 'StepMovementEnd
                BaseTech.SetHiddenStatus(1234, True) 'TotalNumberofPasses
                BaseTech.SetHiddenStatus(1209, False) 'StepEndSurfRatio
                BaseTech.SetCaption(1209, My.Resources.IDS_StepEndingDistance)
                BaseTech.SetGroupStatus(True, "Parametric Motion")
                BaseTech.SetHiddenStatus(722, True) 'MachiningByRegions
                BaseTech.SetHiddenStatus(409, True) 'MinimumMachiningHeight
                If BaseTech.IsDoDefault = False Then BaseTech.SetValue(1209, 1) 'StepEndSurfRatio
                Set3DFinishingMaximumStepPercentOfDiameter(BaseTech)
            ' Angular step hides 444 and captions 1209 as step-ending angle. It writes 360 there
            ' and, unlike the other patterns, does not recompute 217.
            Case 3 'espAngularStep
                Set3DFinishingProfileLocalGlobal(BaseTech)
                BaseTech.SetHiddenStatus(3155, True) 'ToolpathProfilesNumber
                BaseTech.SetHiddenStatus(3156, False) 'StepExtensionsEndings
                BaseTech.SetHiddenStatus(3158, True) 'MoldcRestMachiningStartingPasses
                BaseTech.SetHiddenStatus(3157, True) 'TurnsAndEndings
                BaseTech.SetHiddenStatus(3224, True) 'IsRestMachining
                BaseTech.SetHiddenStatus(3228, True) 'RestMachiningPasses
                BaseTech.SetHiddenStatus(3229, True) 'StartParallelRestMaching
                BaseTech.SetHiddenStatus(3230, True) 'MaxRestMachStepDistance
                BaseTech.SetHiddenStatus(1360, True) 'MoldcRestMachiningOrientation
                BaseTech.SetHiddenStatus(216, True) 'UseOptimalCuttingAngle
                BaseTech.SetHiddenStatus(1207, True) 'ToolPathStep
                BaseTech.SetHiddenStatus(168, False) 'Bidirectional
                BaseTech.SetHiddenStatus(217, False) 'StepOver
                BaseTech.SetHiddenStatus(444, True) 'PreviePasses
                BaseTech.SetHiddenStatus(371, False) 'VaryStepByScallop
                Set3DFinishingVaryStepByScallop(BaseTech)
                BaseTech.SetHiddenStatus(1208, False) 'StepMovementEnd
                BaseTech.SetHiddenStatus(1234, True) 'TotalNumberofPasses
                BaseTech.SetHiddenStatus(1209, False) 'StepEndSurfRatio
                BaseTech.SetCaption(1209, My.Resources.IDS_StepEndingAngle)
                BaseTech.SetGroupStatus(True, "Parametric Motion")
                BaseTech.SetHiddenStatus(722, True) 'MachiningByRegions
                BaseTech.SetHiddenStatus(409, True) 'MinimumMachiningHeight
                If BaseTech.IsDoDefault = False Then BaseTech.SetValue(1209, 360) 'StepEndSurfRatio
            Case 4 'espReversedNormalStepping
                Set3DFinishingProfileLocalGlobal(BaseTech)
                BaseTech.SetHiddenStatus(3155, True) 'ToolpathProfilesNumber
                BaseTech.SetHiddenStatus(3156, True) 'StepExtensionsEndings
                BaseTech.SetHiddenStatus(3158, True) 'MoldcRestMachiningStartingPasses
                BaseTech.SetHiddenStatus(3157, True) 'TurnsAndEndings
                BaseTech.SetHiddenStatus(3224, True) 'IsRestMachining
                BaseTech.SetHiddenStatus(3228, True) 'RestMachiningPasses
                BaseTech.SetHiddenStatus(3229, True) 'StartParallelRestMaching
                BaseTech.SetHiddenStatus(3230, True) 'MaxRestMachStepDistance
                BaseTech.SetHiddenStatus(1360, True) 'MoldcRestMachiningOrientation
                BaseTech.SetHiddenStatus(216, True) 'UseOptimalCuttingAngle
                BaseTech.SetHiddenStatus(1207, False) 'ToolPathStep
                BaseTech.SetHiddenStatus(168, False) 'Bidirectional
                BaseTech.SetHiddenStatus(217, False) 'StepOver
                BaseTech.SetHiddenStatus(444, False) 'PreviePasses
                BaseTech.SetHiddenStatus(371, False) 'VaryStepByScallop
                Set3DFinishingVaryStepByScallop(BaseTech)
                BaseTech.SetHiddenStatus(1208, False) 'StepMovementEnd
                BaseTech.SetHiddenStatus(1234, True) 'TotalNumberofPasses
                BaseTech.SetHiddenStatus(1209, False) 'StepEndSurfRatio
                BaseTech.SetCaption(1209, My.Resources.IDS_StepEndingDistance)
                BaseTech.SetGroupStatus(True, "Parametric Motion")
                BaseTech.SetHiddenStatus(722, False) 'MachiningByRegions
                BaseTech.SetHiddenStatus(409, False) 'MinimumMachiningHeight
                If BaseTech.IsDoDefault = False Then BaseTech.SetValue(1209, 1) 'StepEndSurfRatio
                Set3DFinishingMaximumStepPercentOfDiameter(BaseTech)
            Case 10 'espZConstantCrown
                Set3DFinishingProfileLocalGlobal(BaseTech)
                BaseTech.SetHiddenStatus(3155, True) 'ToolpathProfilesNumber
                BaseTech.SetHiddenStatus(3156, True) 'StepExtensionsEndings
                BaseTech.SetHiddenStatus(3158, True) 'MoldcRestMachiningStartingPasses
                BaseTech.SetHiddenStatus(3157, True) 'TurnsAndEndings
                BaseTech.SetHiddenStatus(3224, True) 'IsRestMachining
                BaseTech.SetHiddenStatus(3228, True) 'RestMachiningPasses
                BaseTech.SetHiddenStatus(3229, True) 'StartParallelRestMaching
                BaseTech.SetHiddenStatus(3230, True) 'MaxRestMachStepDistance
                BaseTech.SetHiddenStatus(1360, True) 'MoldcRestMachiningOrientation
                BaseTech.SetHiddenStatus(216, True) 'UseOptimalCuttingAngle
                BaseTech.SetHiddenStatus(1207, True) 'ToolPathStep
                BaseTech.SetHiddenStatus(168, False) 'Bidirectional
                BaseTech.SetHiddenStatus(217, False) 'StepOver
                BaseTech.SetHiddenStatus(444, False) 'PreviePasses
                BaseTech.SetHiddenStatus(371, False) 'VaryStepByScallop
                Set3DFinishingVaryStepByScallop(BaseTech)
                BaseTech.SetHiddenStatus(1208, False) 'StepMovementEnd
                BaseTech.SetHiddenStatus(1234, True) 'TotalNumberofPasses
                BaseTech.SetHiddenStatus(1209, False) 'StepEndSurfRatio
                BaseTech.SetCaption(1209, My.Resources.IDS_StepEndingDistance)
                BaseTech.SetGroupStatus(True, "Parametric Motion")
                BaseTech.SetHiddenStatus(722, False) 'MachiningByRegions
                BaseTech.SetHiddenStatus(409, False) 'MinimumMachiningHeight
                If BaseTech.IsDoDefault = False Then BaseTech.SetValue(1209, 1) 'StepEndSurfRatio
                Set3DFinishingMaximumStepPercentOfDiameter(BaseTech)
            ' The Z-level patterns 5 and 6 show the rest-machining fields 3224, 3228, 3229 and
            ' 3230 and total passes 1234, show the "Parametric Motion" group, and update the gouge
            ' fields.
            Case 5, 6 'espNormalSteppingFromCenterY (Z-level)
                Set3DFinishingProfileLocalGlobal(BaseTech)
                BaseTech.SetHiddenStatus(3155, True) 'ToolpathProfilesNumber
                BaseTech.SetHiddenStatus(3156, True) 'StepExtensionsEndings
                BaseTech.SetHiddenStatus(3158, True) 'MoldcRestMachiningStartingPasses
                BaseTech.SetHiddenStatus(3157, True) 'TurnsAndEndings
                BaseTech.SetHiddenStatus(3224, False) 'IsRestMachining
                BaseTech.SetHiddenStatus(3228, False) 'RestMachiningPasses
                BaseTech.SetHiddenStatus(3229, False) 'StartParallelRestMaching
                BaseTech.SetHiddenStatus(3230, False) 'MaxRestMachStepDistance
                BaseTech.SetHiddenStatus(1360, True) 'MoldcRestMachiningOrientation
                BaseTech.SetHiddenStatus(216, True) 'UseOptimalCuttingAngle
                BaseTech.SetHiddenStatus(1207, True) 'ToolPathStep
                BaseTech.SetHiddenStatus(168, False) 'Bidirectional
                BaseTech.SetHiddenStatus(217, False) 'StepOver
                BaseTech.SetHiddenStatus(444, False) 'PreviePasses
                BaseTech.SetHiddenStatus(371, False) 'VaryStepByScallop
                Set3DFinishingVaryStepByScallop(BaseTech)
                BaseTech.SetHiddenStatus(1208, False) 'StepMovementEnd
                BaseTech.SetHiddenStatus(1234, False) 'TotalNumberofPasses
                BaseTech.SetHiddenStatus(1209, False) 'StepEndSurfRatio
                BaseTech.SetCaption(1209, My.Resources.IDS_StepEndSurfRatio)
                ' "Parametric Motion" is shown only for 5, 6, 15 and 16; the other patterns hide
                ' it.
                BaseTech.SetGroupStatus(False, "Parametric Motion")
                Set3DFinishingGougeCheckingParameters(BaseTech)
                BaseTech.SetHiddenStatus(722, True) 'MachiningByRegions
                BaseTech.SetHiddenStatus(409, True) 'MinimumMachiningHeight
                If BaseTech.IsDoDefault = False Then BaseTech.SetValue(1209, 1) 'StepEndSurfRatio
                ' Worked example: 1209 = 1, 1234 = 0 and 217 = 0.25 lead
                ' Set3DFinishingPassesFromRatio to write CInt((1 + 0.25) / 0.25) = 5 into 444.
                Set3DFinishingMaximumStepPercentOfDiameter(BaseTech)
            ' These two patterns also show 1360 and hide 371 and 392.
            Case 15, 16 'espParametricCurve, espHorizontalParallel (deep/shallow)
                Set3DFinishingProfileLocalGlobal(BaseTech)
                BaseTech.SetHiddenStatus(3155, True) 'ToolpathProfilesNumber
                BaseTech.SetHiddenStatus(3156, True) 'StepExtensionsEndings
                BaseTech.SetHiddenStatus(3158, True) 'MoldcRestMachiningStartingPasses
                BaseTech.SetHiddenStatus(3157, True) 'TurnsAndEndings
                BaseTech.SetHiddenStatus(3224, False) 'IsRestMachining
                BaseTech.SetHiddenStatus(3228, False) 'RestMachiningPasses
                BaseTech.SetHiddenStatus(3229, False) 'StartParallelRestMaching
                BaseTech.SetHiddenStatus(3230, False) 'MaxRestMachStepDistance
                BaseTech.SetHiddenStatus(1360, False) 'MoldcRestMachiningOrientation
                BaseTech.SetHiddenStatus(216, True) 'UseOptimalCuttingAngle
                BaseTech.SetHiddenStatus(1207, True) 'ToolPathStep
                BaseTech.SetHiddenStatus(168, False) 'Bidirectional
                BaseTech.SetHiddenStatus(217, False) 'StepOver
                BaseTech.SetHiddenStatus(444, False) 'PreviePasses
                ' With 371 hidden, the captions are set below directly. They are the ones
                ' Set3DFinishingVaryStepByScallop gives these patterns when 371 is False.
                BaseTech.SetHiddenStatus(371, True) 'VaryStepByScallop
                BaseTech.SetHiddenStatus(1208, False) 'StepMovementEnd
                BaseTech.SetHiddenStatus(1234, False) 'TotalNumberofPasses
                BaseTech.SetHiddenStatus(1209, False) 'StepEndSurfRatio
                BaseTech.SetCaption(1209, My.Resources.IDS_StepEndSurfRatio)
                BaseTech.SetCaption(217, My.Resources.IDS_SteptoSurfaceRatio)
                BaseTech.SetCaption(444, My.Resources.IDS_NumberofPasses)
                BaseTech.SetHiddenStatus(392, True) 'ScallopHeight
                BaseTech.SetGroupStatus(False, "Parametric Motion")
                Set3DFinishingGougeCheckingParameters(BaseTech)
                BaseTech.SetHiddenStatus(722, True) 'MachiningByRegions
                BaseTech.SetHiddenStatus(409, True) 'MinimumMachiningHeight
                If BaseTech.IsDoDefault = False Then BaseTech.SetValue(1209, 1) 'StepEndSurfRatio
                Set3DFinishingMaximumStepPercentOfDiameter(BaseTech)
            ' Radial (8) hides 168 but shows 1207, 722 and 409; super radial (9) differs only in
            ' hiding 1207.
            Case 8 'espRadial
                Set3DFinishingProfileLocalGlobal(BaseTech)
                BaseTech.SetHiddenStatus(3155, True) 'ToolpathProfilesNumber
                BaseTech.SetHiddenStatus(3156, True) 'StepExtensionsEndings
                BaseTech.SetHiddenStatus(3158, True) 'MoldcRestMachiningStartingPasses
                BaseTech.SetHiddenStatus(3157, True) 'TurnsAndEndings
                BaseTech.SetHiddenStatus(3224, True) 'IsRestMachining
                BaseTech.SetHiddenStatus(3228, True) 'RestMachiningPasses
                BaseTech.SetHiddenStatus(3229, True) 'StartParallelRestMaching
                BaseTech.SetHiddenStatus(3230, True) 'MaxRestMachStepDistance
                BaseTech.SetHiddenStatus(1360, True) 'MoldcRestMachiningOrientation
                BaseTech.SetHiddenStatus(216, True) 'UseOptimalCuttingAngle
                BaseTech.SetHiddenStatus(1207, False) 'ToolPathStep
                BaseTech.SetHiddenStatus(168, True) 'Bidirectional
                BaseTech.SetHiddenStatus(217, False) 'StepOver
                BaseTech.SetHiddenStatus(444, False) 'PreviePasses
                BaseTech.SetHiddenStatus(371, False) 'VaryStepByScallop
                Set3DFinishingVaryStepByScallop(BaseTech)
                BaseTech.SetHiddenStatus(1208, False) 'StepMovementEnd
                BaseTech.SetHiddenStatus(1234, True) 'TotalNumberofPasses
                BaseTech.SetHiddenStatus(1209, False) 'StepEndSurfRatio
                BaseTech.SetCaption(1209, My.Resources.IDS_StepEndingDistance)
                BaseTech.SetGroupStatus(True, "Parametric Motion")
                BaseTech.SetHiddenStatus(722, False) 'MachiningByRegions
                BaseTech.SetHiddenStatus(409, False) 'MinimumMachiningHeight
                If BaseTech.IsDoDefault = False Then BaseTech.SetValue(1209, 1) 'StepEndSurfRatio
                Set3DFinishingMaximumStepPercentOfDiameter(BaseTech)
            Case 9 'espSuperRadial
                Set3DFinishingProfileLocalGlobal(BaseTech)
                BaseTech.SetHiddenStatus(3155, True) 'ToolpathProfilesNumber 
                BaseTech.SetHiddenStatus(3156, True) 'StepExtensionsEndings
                BaseTech.SetHiddenStatus(3158, True) 'MoldcRestMachiningStartingPasses
                BaseTech.SetHiddenStatus(3157, True) 'TurnsAndEndings
                BaseTech.SetHiddenStatus(3224, True) 'IsRestMachining
                BaseTech.SetHiddenStatus(3228, True) 'RestMachiningPasses
                BaseTech.SetHiddenStatus(3229, True) 'StartParallelRestMaching
                BaseTech.SetHiddenStatus(3230, True) 'MaxRestMachStepDistance
                BaseTech.SetHiddenStatus(1360, True) 'MoldcRestMachiningOrientation
                BaseTech.SetHiddenStatus(216, True) 'UseOptimalCuttingAngle
                BaseTech.SetHiddenStatus(1207, True) 'ToolPathStep
                BaseTech.SetHiddenStatus(168, True) 'Bidirectional
                BaseTech.SetHiddenStatus(217, False) 'StepOver
                BaseTech.SetHiddenStatus(444, False) 'PreviePasses
                BaseTech.SetHiddenStatus(371, False) 'VaryStepByScallop
                Set3DFinishingVaryStepByScallop(BaseTech)
                BaseTech.SetHiddenStatus(1208, False) 'StepMovementEnd
                BaseTech.SetHiddenStatus(1234, True) 'TotalNumberofPasses
                BaseTech.SetHiddenStatus(1209, False) 'StepEndSurfRatio
                BaseTech.SetCaption(1209, My.Resources.IDS_StepEndingDistance)
                BaseTech.SetGroupStatus(True, "Parametric Motion")
                BaseTech.SetHiddenStatus(722, False) 'MachiningByRegions
                BaseTech.SetHiddenStatus(409, False) 'MinimumMachiningHeight
                If BaseTech.IsDoDefault = False Then BaseTech.SetValue(1209, 1) 'StepEndSurfRatio
                Set3DFinishingMaximumStepPercentOfDiameter(BaseTech)
            ' The turning patterns show 3158, 3157 and 722 and hide 409; the super-turning cases
            ' 13 and 14 also hide 168.
            Case 11, 12 'espTurningY espTurningX
                Set3DFinishingProfileLocalGlobal(BaseTech)
                BaseTech.SetHiddenStatus(3155, True) 'ToolpathProfilesNumber
                BaseTech.SetHiddenStatus(3156, True) 'StepExtensionsEndings
                BaseTech.SetHiddenStatus(3158, False) 'MoldcRestMachiningStartingPasses
                BaseTech.SetHiddenStatus(3157, False) 'TurnsAndEndings
                BaseTech.SetHiddenStatus(3224, True) 'IsRestMachining
                BaseTech.SetHiddenStatus(3228, True) 'RestMachiningPasses
                BaseTech.SetHiddenStatus(3229, True) 'StartParallelRestMaching
                BaseTech.SetHiddenStatus(3230, True) 'MaxRestMachStepDistance
                BaseTech.SetHiddenStatus(1360, True) 'MoldcRestMachiningOrientation
                BaseTech.SetHiddenStatus(216, True) 'UseOptimalCuttingAngle
                BaseTech.SetHiddenStatus(1207, True) 'ToolPathStep
                BaseTech.SetHiddenStatus(168, False) 'Bidirectional
                BaseTech.SetHiddenStatus(217, False) 'StepOver
                BaseTech.SetHiddenStatus(444, False) 'PreviePasses
                BaseTech.SetHiddenStatus(371, False) 'VaryStepByScallop
                Set3DFinishingVaryStepByScallop(BaseTech)
                BaseTech.SetHiddenStatus(1208, False) 'StepMovementEnd
                BaseTech.SetHiddenStatus(1234, True) 'TotalNumberofPasses
                BaseTech.SetHiddenStatus(1209, False) 'StepEndSurfRatio
                BaseTech.SetCaption(1209, My.Resources.IDS_StepEndingDistance)
                BaseTech.SetGroupStatus(True, "Parametric Motion")
                BaseTech.SetHiddenStatus(722, False) 'MachiningByRegions
                BaseTech.SetHiddenStatus(409, True) 'MinimumMachiningHeight
                If BaseTech.IsDoDefault = False Then BaseTech.SetValue(1209, 1) 'StepEndSurfRatio
                Set3DFinishingMaximumStepPercentOfDiameter(BaseTech)
            Case 13, 14 'espSuperTurningY espSuperTurningX
                Set3DFinishingProfileLocalGlobal(BaseTech)
                BaseTech.SetHiddenStatus(3155, True) 'ToolpathProfilesNumber
                BaseTech.SetHiddenStatus(3156, True) 'StepExtensionsEndings
                BaseTech.SetHiddenStatus(3158, False) 'MoldcRestMachiningStartingPasses
                BaseTech.SetHiddenStatus(3157, False) 'TurnsAndEndings
                BaseTech.SetHiddenStatus(3224, True) 'IsRestMachining
                BaseTech.SetHiddenStatus(3228, True) 'RestMachiningPasses
                BaseTech.SetHiddenStatus(3229, True) 'StartParallelRestMaching
                BaseTech.SetHiddenStatus(3230, True) 'MaxRestMachStepDistance
                BaseTech.SetHiddenStatus(1360, True) 'MoldcRestMachiningOrientation
                BaseTech.SetHiddenStatus(216, True) 'UseOptimalCuttingAngle
                BaseTech.SetHiddenStatus(1207, True) 'ToolPathStep
                BaseTech.SetHiddenStatus(168, True) 'Bidirectional
                BaseTech.SetHiddenStatus(217, False) 'StepOver
                BaseTech.SetHiddenStatus(444, False) 'PreviePasses
                BaseTech.SetHiddenStatus(371, False) 'VaryStepByScallop
                Set3DFinishingVaryStepByScallop(BaseTech)
                BaseTech.SetHiddenStatus(1208, False) 'StepMovementEnd
                BaseTech.SetHiddenStatus(1234, True) 'TotalNumberofPasses
                BaseTech.SetHiddenStatus(1209, False) 'StepEndSurfRatio
                BaseTech.SetCaption(1209, My.Resources.IDS_StepEndingDistance)
                BaseTech.SetGroupStatus(True, "Parametric Motion")
                BaseTech.SetHiddenStatus(722, False) 'MachiningByRegions
                BaseTech.SetHiddenStatus(409, True) 'MinimumMachiningHeight
                If BaseTech.IsDoDefault = False Then BaseTech.SetValue(1209, 1) 'StepEndSurfRatio
                Set3DFinishingMaximumStepPercentOfDiameter(BaseTech)
        End Select
        ' Runs after whichever case matched, and also for unlisted patterns.
        Set3DFinishingTerminalType(BaseTech)
    End Sub

    ''' <summary>
    ''' When 1210 is True, 1212 is hidden and 1233 shown; when it is False, the reverse.
    ''' </summary>
    Public Shared Sub Set3DFinishingGougeCheckingParameters(ByRef BaseTech As BaseTech)
        If BaseTech.GetValue(1210) Then 'GougeChecking
            BaseTech.SetHiddenStatus(1212, True) 'GougeCorrection 
            BaseTech.SetHiddenStatus(1233, False) 'GougeCheckDistance
        Else
            BaseTech.SetHiddenStatus(1212, False) 'GougeCorrection 
            BaseTech.SetHiddenStatus(1233, True) 'GougeCheckDistance
        End If
    End Sub

    ''' <summary>
    ''' The caption is set before the Select, so it is applied whatever 1285 holds. 1285 = 0 hides
    ''' 1287, values 1, 2, 4 and 5 show it, and 3 or other values leave it.
    ''' </summary>
    Public Shared Sub Set3DFinishingMachiningDirectionParameters(ByRef BaseTech As BaseTech)
        BaseTech.SetCaption(1287, My.Resources.IDS_MinimumAngle)
        Select Case CInt(BaseTech.GetValue(1285)) 'MachiningDirection
            Case 0 'espSteepModeBothFlatOptimized
                BaseTech.SetHiddenStatus(1287, True) '1287 SharpCornersDistance
            Case 1 'espSteepModeSteepToFlat
                BaseTech.SetHiddenStatus(1287, False) '1287 SharpCornersDistance
            Case 2 'espSteepModeFlatToSteep
                BaseTech.SetHiddenStatus(1287, False) '1287 SharpCornersDistance
            Case 4 'espSteepModeFlatToSteepCrown
                BaseTech.SetHiddenStatus(1287, False) '1287 SharpCornersDistance
            Case 5 'espSteepModeSteepToFlatCrown
                BaseTech.SetHiddenStatus(1287, False) '1287 SharpCornersDistance
        End Select
    End Sub

    ''' <summary>
    ''' Machining method 2007: 1 hides 1229, 2009, 1741 and 222, and 0 shows them. The method ends
    ''' with the profile helper because 3154 also depends on 2007.
    ''' </summary>
    Public Shared Sub Set3DFinishingMachiningTypeParameters(ByRef BaseTech As BaseTech)
        Select Case CInt(BaseTech.GetValue(2007))
            Case 1 'espSlopeFinishing
                BaseTech.SetHiddenStatus(1229, True) 'CrownMachining
                BaseTech.SetHiddenStatus(2009, True) 'IntersectWithMainModel
                BaseTech.SetHiddenStatus(1741, True) 'GougeCheckingControl
                BaseTech.SetHiddenStatus(222, True) 'GougeCorrection
            Case 0 ' espAllGeometries
                BaseTech.SetHiddenStatus(1229, False) 'CrownMachining
                BaseTech.SetHiddenStatus(2009, False) 'IntersectWithMainModel
                BaseTech.SetHiddenStatus(1741, False) 'GougeCheckingControl
                BaseTech.SetHiddenStatus(222, False) 'GougeCorrection
        End Select
        Set3DFinishingProfileLocalGlobal(BaseTech)
    End Sub

    ''' <summary>
    ''' 3154 is visible only for the non-local patterns (1, 2, 3, 4, 8, 9, 10) when 2007 is 1. Local
    ''' starts True, so any pattern not listed also hides 3154. Example: pattern 8 with 2007 = 1
    ''' shows it, pattern 8 with 2007 = 0 hides it, and pattern 7 hides it.
    ''' </summary>
    Public Shared Sub Set3DFinishingProfileLocalGlobal(ByRef BaseTech As BaseTech)
        Dim Local As Boolean = True
        Select Case CInt(BaseTech.GetValue(1206)) 'ToolMotionPattern
            Case 7 'espMOLDC 
                Local = True
            Case 1 'espNormalStepingY 
                Local = False
            Case 2 'espNormalStepingX 
                Local = False
            Case 3 'espAngularStep 
                Local = False
            Case 4 'espReversedNormalStepping 
                Local = False
            Case 10 'espZConstantCrown 
                Local = False
            Case 5, 6 'espNormalSteppingFromCenterY ((Z-level)
                Local = True
            Case 15, 16 'espParametricCurve, espHorizontalParallel (deep/shallow)
                Local = True
            Case 8 'espRadial
                Local = False
            Case 9 'espSuperRadial
                Local = False
            Case 11, 12 'espTurningY espTurningX
                Local = True
            Case 13, 14 'espSuperTurningY espSuperTurningX
                Local = True
        End Select

        If Local Then
            BaseTech.SetHiddenStatus(3154, True) 'OptimizeFinishing
        Else
            ' For a non-local pattern with 2007 other than 0 or 1, 3154 keeps its state.
            Select Case CInt(BaseTech.GetValue(2007)) 'MachiningMethod
                Case 1 'espSlopeFinishing
                    BaseTech.SetHiddenStatus(3154, False) 'OptimizeFinishing
                Case 0 'espAllGeometries
                    BaseTech.SetHiddenStatus(3154, True) 'OptimizeFinishing
            End Select
        End If
    End Sub

    ''' <summary>
    ''' When 2028 is True, the five listed fields are hidden; when it is False, all five are shown.
    ''' </summary>
    Public Shared Sub Set3DFeatureSharpCornerParameters(ByRef BaseTech As BaseTech)
        If BaseTech.GetValue(2028) Then 'DetectSharpCorners
            BaseTech.SetHiddenStatus(2023, True) 'IncrementalRegionAngle
            BaseTech.SetHiddenStatus(2024, True) 'MinCrownHeight
            BaseTech.SetHiddenStatus(2020, True) 'RemoveAssociativity
            BaseTech.SetHiddenStatus(2021, True) 'ApplyToAllFeatures
            BaseTech.SetHiddenStatus(2022, True) 'SelectSingleFeature
        Else
            BaseTech.SetHiddenStatus(2023, False) 'IncrementalRegionAngle
            BaseTech.SetHiddenStatus(2024, False) 'MinCrownHeight
            BaseTech.SetHiddenStatus(2020, False) 'RemoveAssociativity
            BaseTech.SetHiddenStatus(2021, False) 'ApplyToAllFeatures
            BaseTech.SetHiddenStatus(2022, False) 'SelectSingleFeature
        End If
    End Sub

    ''' <summary>
    ''' Patterns 5, 6, 15 and 16 hide both boundary groups and return without reading 1228. Other
    ''' patterns show "Tool Path Boundary" and decide the rest from 1228: only 1 shows "Boundary
    ''' Island Features" and 3151, 1276 is shown for 1 to 3, 1277 for 2 and 3, and 0 hides all three
    ''' fields.
    ''' </summary>
    Public Shared Sub Set3DBoundaryParameters(ByRef BaseTech As BaseTech)
        If CInt(BaseTech.GetValue(1206)) = 5 Or CInt(BaseTech.GetValue(1206)) = 15 Or CInt(BaseTech.GetValue(1206)) = 6 Or CInt(BaseTech.GetValue(1206)) = 16 Then
            BaseTech.SetGroupStatus(True, "Tool Path Boundary")
            BaseTech.SetGroupStatus(True, "Boundary Island Features")
            Exit Sub
        End If
        BaseTech.SetGroupStatus(False, "Tool Path Boundary")
        Select Case CInt(BaseTech.GetValue(1228)) 'BoundaryDetectionStatus
            Case 0 'espToolDia_Offset
                BaseTech.SetHiddenStatus(1276, True) 'StepOverPercentage
                BaseTech.SetHiddenStatus(1277, True) 'OverrunDistance
                BaseTech.SetHiddenStatus(3151, True) 'UsePocketFeatureDiameter
                BaseTech.SetGroupStatus(True, "Boundary Island Features")
            Case 1 'espToolCenter
                BaseTech.SetHiddenStatus(1276, False) 'StepOverPercentage
                BaseTech.SetHiddenStatus(1277, True) 'OverrunDistance
                BaseTech.SetHiddenStatus(3151, False) 'UsePocketFeatureDiameter
                BaseTech.SetGroupStatus(False, "Boundary Island Features")
            Case 2 'espStockDia_Offset
                BaseTech.SetHiddenStatus(1276, False) 'StepOverPercentage
                BaseTech.SetHiddenStatus(1277, False) 'OverrunDistance
                BaseTech.SetHiddenStatus(3151, True) 'UsePocketFeatureDiameter
                BaseTech.SetGroupStatus(True, "Boundary Island Features")
            Case 3 'espStockCenter
                BaseTech.SetHiddenStatus(1276, False) 'StepOverPercentage
                BaseTech.SetHiddenStatus(1277, False) 'OverrunDistance
                BaseTech.SetHiddenStatus(3151, True) 'UsePocketFeatureDiameter
                BaseTech.SetGroupStatus(True, "Boundary Island Features")
        End Select
    End Sub

    ''' <summary>
    ''' When 1851 is True, 1852 and 1854 are shown and 3153 is shown only when 1854 is False. When
    ''' 1851 is False, all three are hidden.
    ''' </summary>
    Public Shared Sub Set3DStockAutomation(ByRef BaseTech As BaseTech)
        If BaseTech.GetValue(1851) Then
            BaseTech.SetHiddenStatus(1852, False) 'IgnoreInsideBoundaryGeometries
            BaseTech.SetHiddenStatus(1854, False) 'NCTransformedBlockCoordinateSystem
            BaseTech.SetHiddenStatus(3153, False) 'Stock/Block Constraint Inside Tolerance
            If BaseTech.GetValue(1854) Then 'NCTransformedBlockCoordinateSystem
                BaseTech.SetHiddenStatus(3153, True) 'Stock/Block Constraint Inside Tolerance
            Else
                BaseTech.SetHiddenStatus(3153, False) 'Stock/Block Constraint Inside Tolerance
            End If
        Else
            BaseTech.SetHiddenStatus(1852, True) 'IgnoreInsideBoundaryGeometries
            BaseTech.SetHiddenStatus(1854, True) 'NCTransformedBlockCoordinateSystem
            BaseTech.SetHiddenStatus(3153, True) 'Block Constraint Inside Tolerance
        End If
    End Sub

    ''' <summary>
    ''' Outside default loading, derives step ratio 217 from end ratio 1209, start 1234 and pass
    ''' count 444 as (1209 − 1234) / (444 − 1). Example: 1209 = 10, 1234 = 2 and 444 = 5 give 8 / 4
    ''' = 2.
    ''' </summary>
    Public Shared Sub Set3DFinishingRatioFromPasses(ByRef BaseTech As BaseTech)
        If BaseTech.IsDoDefault Then Exit Sub
        Dim wdtRatio As Double
        Dim ValueDiff As Double = 0
        ' A start above the end is reset to 0. Example: 1234 = 12 with 1209 = 10 becomes 0, giving
        ' a span of 10.
        If CDbl(BaseTech.GetValue(1234)) > CDbl(BaseTech.GetValue(1209)) Then
            BaseTech.SetValue(1234, 0) 'TotalNumberofPasses
        End If
        ' An end ratio of 0 is replaced by 1 before the span is taken.
        If CDbl(BaseTech.GetValue(1209)) = 0 Then
            BaseTech.SetValue(1209, 1) 'StepEndSurfRatio
        End If
        ValueDiff = CDbl(BaseTech.GetValue(1209)) - CDbl(BaseTech.GetValue(1234)) 'StepEndSurfRatio - TotalNumberofPasses
        ' The pass count is raised to at least 2, so the divisor 444 − 1 below is at least 1.
        If CDbl(BaseTech.GetValue(444)) < 2 Then 'PreviePasses
            BaseTech.SetValue(444, 2) '2 PreviePasses
        End If
        wdtRatio = 0
        ' CInt rounds a fractional pass count before the division; for example 5.6 counts as 6,
        ' giving a divisor of 5.
        wdtRatio = ValueDiff / (CInt(BaseTech.GetValue(444)) - 1)
        BaseTech.SetValue(217, wdtRatio) 'StepOver
    End Sub

    ''' <summary>
    ''' Inverse of Set3DFinishingRatioFromPasses: 444 = CInt((span + 217) / 217), where span = 1209
    ''' − 1234, after the same clamping of 1234, 1209 and 444. Example: span 8 with 217 = 2 gives 5
    ''' passes; with 217 = 3, 11 / 3 ≈ 3.67 rounds to 4.
    ''' </summary>
    Public Shared Sub Set3DFinishingPassesFromRatio(ByRef BaseTech As BaseTech)
        If BaseTech.IsDoDefault Then Exit Sub
        Dim wdtTotalNumberOfPasses As Double
        Dim wdtRatio As Double
        Dim StepEndSurfRatioMinusOne As Double = 0
        If CDbl(BaseTech.GetValue(1234)) > CDbl(BaseTech.GetValue(1209)) Then
            BaseTech.SetValue(1234, 0) 'TotalNumberofPasses
        End If

        If CDbl(BaseTech.GetValue(1209)) = 0 Then
            BaseTech.SetValue(1209, 1) 'StepEndSurfRatio
        End If

        StepEndSurfRatioMinusOne = CDbl(BaseTech.GetValue(1209)) - CDbl(BaseTech.GetValue(1234)) 'StepEndSurfRatio - TotalNumberofPasses
        ' This clamp is written before the ratio is checked, so even when 217 is 0 the method
        ' leaves 444 at 2 or more.
        If CDbl(BaseTech.GetValue(444)) < 2 Then 'PreviePasses
            BaseTech.SetValue(444, 2) '2 PreviePasses
        End If

        wdtRatio = BaseTech.GetValue(217)
        ' A ratio of 0 would divide by zero, so the method returns here and keeps 444 as clamped.
        If wdtRatio = 0 Then Exit Sub
        wdtTotalNumberOfPasses = 0
        ' CInt rounds halves to even, so 2.5 becomes 2 and 3.5 becomes 4.
        wdtTotalNumberOfPasses = CInt((StepEndSurfRatioMinusOne + wdtRatio) / wdtRatio)
        BaseTech.SetValue(444, wdtTotalNumberOfPasses) 'PreviePasses
    End Sub

    ''' <summary>
    ''' Outside default loading, and only while 3183 is False, sets seven feature-covering flags to
    ''' False.
    ''' </summary>
    Public Shared Sub SetFeatureCoveringOff(ByRef BaseTech As BaseTech)
        If BaseTech.IsDoDefault Then Exit Sub
        If CBool(BaseTech.GetValue(3183)) = False Then 'DisableMultiTechLinkage
            BaseTech.SetValue(2023, False) 'IncrementalRegionAngle
            BaseTech.SetValue(2024, False) 'MinCrownHeight
            BaseTech.SetValue(2020, False) 'RemoveAssociativity
            BaseTech.SetValue(2021, False) 'ApplyToAllFeatures
            BaseTech.SetValue(2222, False) 'CoveringsOffset
            BaseTech.SetValue(2028, False) 'DetectSharpCorners
            BaseTech.SetValue(2025, False) 'IgnoreCoveringUndercuts
        End If
    End Sub

    ''' <summary>
    ''' Copies tool IDs among rough tool 498, wall tool 711 and floor tool 1707 according to pass
    ''' order 1379, calling DoModify after each copy and locking each copied field. Order 1 copies
    ''' 498 to 711, 2 copies 711 to 1707, 3 and 7 copy 498 to both, 5 copies 498 to 1707, and 6
    ''' copies 1707 to 711. Orders 0 and 4, and any unlisted value, copy nothing.
    ''' </summary>
    Public Shared Sub UpdateFinishPassesAfterTools(ByRef BaseTech As BaseTech)
        If InUpdateFinishPassesAfterTools Then Exit Sub
        ' All three fields are unlocked before copying, so with order 0 or 4 they end editable,
        ' and a field copied under an earlier order is unlocked when the new order no longer
        ' copies it.
        BaseTech.SetLockedStatus(498, False)
        BaseTech.SetLockedStatus(711, False)
        BaseTech.SetLockedStatus(1707, False)
        ' The flag is raised before any SetValue or DoModify, so a call arriving during them
        ' returns at once.
        InUpdateFinishPassesAfterTools = True
        Select Case CInt(BaseTech.GetValue(1379))
            Case 0
            Case 1
                ' Copy, then DoModify on the target, then lock: each copied field ends holding the
                ' source tool and locked.
                BaseTech.SetValue(711, BaseTech.GetValue(498))
                BaseTech.Provider.DoModify(711)
                BaseTech.SetLockedStatus(711, True)
            Case 2
                ' Order 2 takes the floor tool from the wall tool 711, not from 498.
                BaseTech.SetValue(1707, BaseTech.GetValue(711))
                BaseTech.Provider.DoModify(1707)
                BaseTech.SetLockedStatus(1707, True)
            Case 3
                BaseTech.SetValue(711, BaseTech.GetValue(498))
                BaseTech.Provider.DoModify(711)
                BaseTech.SetLockedStatus(711, True)
                BaseTech.SetValue(1707, BaseTech.GetValue(498))
                BaseTech.Provider.DoModify(1707)
                BaseTech.SetLockedStatus(1707, True)
            Case 4
            Case 5
                BaseTech.SetValue(1707, BaseTech.GetValue(498))
                BaseTech.Provider.DoModify(1707)
                BaseTech.SetLockedStatus(1707, True)
            Case 6
                BaseTech.SetValue(711, BaseTech.GetValue(1707))
                BaseTech.Provider.DoModify(711)
                BaseTech.SetLockedStatus(711, True)
            Case 7
                BaseTech.SetValue(711, BaseTech.GetValue(498))
                BaseTech.Provider.DoModify(711)
                BaseTech.SetLockedStatus(711, True)
                BaseTech.SetValue(1707, BaseTech.GetValue(498))
                BaseTech.Provider.DoModify(1707)
                BaseTech.SetLockedStatus(1707, True)
        End Select
        InUpdateFinishPassesAfterTools = False
    End Sub

    ''' <summary>
    ''' When 245 is True, shows 122 and 225 and, outside default loading, writes 225 as 0 if 780 is
    ''' True or as half the tool diameter otherwise. Example: a 12 mm tool gives 6. When 245 is
    ''' False, both fields are hidden. With no document, nothing changes.
    ''' </summary>
    Public Shared Sub NCCompensation(ByRef BaseTech As BaseTech, ByVal ToolStyle As BaseTech.eToolStyle)
        If BaseTech.Document Is Nothing Then Exit Sub

        Dim ToolDiameter As Double = 0 ' Initialize ToolDiameter with 0
        ' The diameter is read in the document's SystemUnit, so the radius written to 225 is in
        ' that unit.
        ToolDiameter = Tooling.MillToolDiameter(ToolStyle, BaseTech, BaseTech.Document.SystemUnit)
        If BaseTech.GetValue(245) Then 'ToolDiameterComp
            BaseTech.SetHiddenStatus(122, False) 'DoForCompensationBeNCAbsolute
            BaseTech.SetHiddenStatus(225, False) 'FirstOffset
            If Not BaseTech.IsDoDefault Then
                If BaseTech.GetValue(780) Then
                    BaseTech.SetValue(225, 0)
                Else
                    BaseTech.SetValue(225, ToolDiameter / 2)
                End If
            End If
        Else
            BaseTech.SetHiddenStatus(122, True) 'DoForCompensationBeNCAbsolute
            BaseTech.SetHiddenStatus(225, True) 'FirstOffset
        End If
    End Sub

    ''' <summary>
    ''' Same as NCCompensation, except that it returns before any change when item "225" has Source
    ''' equal to 2 or a non-empty Expression, so a value that 225 receives that way is left as it
    ''' is.
    ''' </summary>
    Public Shared Sub NCCompensationRebuild(ByRef BaseTech As BaseTech, ByVal ToolStyle As BaseTech.eToolStyle)
        If BaseTech.Document Is Nothing Then Exit Sub

        If BaseTech.Technology.Item("225").Source = 2 Then Exit Sub
        If BaseTech.Technology.Item("225").Expression <> "" Then Exit Sub

        Dim ToolDiameter As Double = 0 ' Initialize ToolDiameter with 0
        ToolDiameter = Tooling.MillToolDiameter(ToolStyle, BaseTech, BaseTech.Document.SystemUnit)
        If BaseTech.GetValue(245) Then 'ToolDiameterComp
            BaseTech.SetHiddenStatus(122, False) 'DoForCompensationBeNCAbsolute
            BaseTech.SetHiddenStatus(225, False) 'FirstOffset
            If Not BaseTech.IsDoDefault Then
                If BaseTech.GetValue(780) Then
                    BaseTech.SetValue(225, 0)
                Else
                    BaseTech.SetValue(225, ToolDiameter / 2)
                End If
            End If
        Else
            BaseTech.SetHiddenStatus(122, True) 'DoForCompensationBeNCAbsolute
            BaseTech.SetHiddenStatus(225, True) 'FirstOffset
        End If
    End Sub

    ''' <summary>
    ''' Step over = diameter × percent / 100. Example: a 10 mm tool at 40 % gives 4. With no
    ''' document it returns 0. Values below 0 or above 100 are not clamped.
    ''' </summary>
    Public Shared Function StepOverFromStepOverPercent(ByVal StepOverPercent As Double, ByVal ToolStyle As BaseTech.eToolStyle, ByRef BaseTech As BaseTech) As Double
        Dim StepOver As Double = 0
        If BaseTech.Document Is Nothing Then Return StepOver
        Dim ToolDia As Double = Tooling.MillToolDiameter(ToolStyle, BaseTech, BaseTech.Document.SystemUnit)
        StepOver = ToolDia * StepOverPercent / 100
        Return StepOver
    End Function

    ''' <summary>
    ''' Inverse of StepOverFromStepOverPercent: 4 on a 10 mm tool gives 40. A zero diameter, or no
    ''' document, gives 0 instead of a division by zero.
    ''' </summary>
    Public Shared Function StepOverPercentFromStepOver(ByVal StepOver As Double, ByVal ToolStyle As BaseTech.eToolStyle, ByRef BaseTech As BaseTech) As Double
        Dim StepOverPercent As Double = 0
        If BaseTech.Document Is Nothing Then Return StepOverPercent
        Dim ToolDia As Double = Tooling.MillToolDiameter(ToolStyle, BaseTech, BaseTech.Document.SystemUnit)

        If ToolDia <> 0 Then
            StepOverPercent = StepOver * 100 / ToolDia
        End If
        Return StepOverPercent
    End Function

    ''' <summary>
    ''' Engagement angle in degrees from a step over, using cos θ = 1 − 2 × percent / 100. Example:
    ''' 25 % gives 0.5, which is 60°, and 50 % gives 0, which is 90°. With no document it returns 0.
    ''' </summary>
    Public Shared Function StepOverToEngagementAngle(ByVal StepOver As Double, ByVal ToolStyle As BaseTech.eToolStyle, ByRef BaseTech As BaseTech) As Double
        Dim EngagementAngle As Double = 0
        If BaseTech.Document Is Nothing Then Return EngagementAngle
        Dim StepOverPercent As Double = StepOverPercentFromStepOver(StepOver, ToolStyle, BaseTech)
        EngagementAngle = 1 - StepOverPercent * 2 / 100
        ' Values with magnitude 1 or more are outside the range Math.Acos accepts and would give
        ' NaN, so they map straight to 0 or 180 degrees. 100 % of diameter gives -1, which means full
        ' engagement.
        If EngagementAngle >= 1 Then
            EngagementAngle = 0
        ElseIf EngagementAngle <= -1 Then
            EngagementAngle = 180
        Else
            EngagementAngle = Math.Acos(EngagementAngle)
            EngagementAngle = EngagementAngle * 180 / Math.PI
        End If
        Return EngagementAngle
    End Function

    ''' <summary>
    ''' Inverse of StepOverToEngagementAngle: percent = (1 − cos θ) × 50. On a 10 mm tool, 60° gives
    ''' 25 % or 2.5 mm, 90° gives 5 mm, and 180° gives 10 mm. There is no document check here, but
    ''' StepOverFromStepOverPercent returns 0 when the document is missing.
    ''' </summary>
    Public Shared Function EngagementAngleToStepOver(ByVal EngagementAngle As Double, ByVal ToolStyle As BaseTech.eToolStyle, ByRef BaseTech As BaseTech) As Double
        Dim StepOver As Double = 0
        Dim StepOverPercent As Double
        StepOverPercent = (1 - Math.Cos(((EngagementAngle * Math.PI) / 180))) * 100 / 2
        StepOver = StepOverFromStepOverPercent(StepOverPercent, ToolStyle, BaseTech)
        Return StepOver
    End Function

    ''' <summary>
    ''' Offset = tool radius × percent / 100. Example: a 10 mm tool (radius 5) at 50 % gives 2.5.
    ''' With no document it returns 0.
    ''' </summary>
    Public Shared Function OpenEdgeOffsetFromPercentageOfRadius(ByVal PercentageOfRadius As Double, ByVal ToolStyle As BaseTech.eToolStyle, ByRef BaseTech As BaseTech) As Double
        Dim OpenEdgeOffset As Double = 0
        If BaseTech.Document Is Nothing Then Return OpenEdgeOffset
        Dim ToolDia As Double = Tooling.MillToolDiameter(ToolStyle, BaseTech, BaseTech.Document.SystemUnit)
        Dim ToolRadius As Double = ToolDia / 2
        OpenEdgeOffset = ToolRadius * PercentageOfRadius / 100
        Return OpenEdgeOffset
    End Function

    ''' <summary>
    ''' Inverse of OpenEdgeOffsetFromPercentageOfRadius: 2.5 on a 10 mm tool gives 50. A zero
    ''' radius, or no document, gives 0.
    ''' </summary>
    Public Shared Function PercentageOfRadiusFromOpenEdgeOffset(ByVal OpenEdgeOffset As Double, ByVal ToolStyle As BaseTech.eToolStyle, ByRef BaseTech As BaseTech) As Double
        Dim PercentageOfRadius As Double = 0
        If BaseTech.Document Is Nothing Then Return PercentageOfRadius
        Dim ToolDia As Double = Tooling.MillToolDiameter(ToolStyle, BaseTech, BaseTech.Document.SystemUnit)
        Dim ToolRadius As Double = ToolDia / 2

        If ToolRadius <> 0 Then
            PercentageOfRadius = OpenEdgeOffset * 100 / ToolRadius
        End If
        Return PercentageOfRadius
    End Function

    ''' <summary>
    ''' Thread milling with a single-thread tool (one without a pitch of its own, code 1856) cuts
    ''' the thread one turn at a time, so the toolpath length (218) and its step fields are the
    ''' user's. A thread-form tool with a pitch covers the threads in one orbit: 218 is set to 1
    ''' and hidden together with the step-over percent (444) and the maximum distances between
    ''' threads (359, 360, 361), as CL218 does for 1.
    ''' </summary>
    Public Shared Sub SetSingleTreadParameters(ByRef BaseTech As BaseTech)
        If BaseTech.Document Is Nothing Then Exit Sub
        Dim StepFields() As Integer = {444, 359, 360, 361}
        ' The pitch of tool 1 is read in the document's unit, and only an exact 0 takes this
        ' branch. That branch shows 218 but leaves 444, 359, 360 and 361 as they were.
        If Tooling.TapToolPitch(BaseTech.eToolStyle.Tool1_498, BaseTech, BaseTech.Document.SystemUnit) = 0 Then
            BaseTech.SetHiddenStatus(218, False)
        Else
            ' 218 is given the value 1 before it is hidden, so the stored value behind the hidden
            ' field is 1.
            BaseTech.SetValue(218, 1)
            BaseTech.SetHiddenStatus(218, True)
            BaseTech.SetHiddenStatus(StepFields, True)
        End If
    End Sub

    ''' <summary>
    ''' When 2548 is True, 1375 and 1384 are hidden together; when it is False, both are shown.
    ''' </summary>
    Public Shared Sub SetTaperControls(ByRef BaseTech As BaseTech)
        'Set Taper param visibility for Thread and Chamfer milling       
        Dim GroupMillThreadTaper() As Integer = {1375, 1384}
        If BaseTech.GetValue(2548) Then 'IsTaper
            BaseTech.SetHiddenStatus(GroupMillThreadTaper, True)
        Else
            BaseTech.SetHiddenStatus(GroupMillThreadTaper, False)
        End If
    End Sub

    ''' <summary>
    ''' When 1734 is checked and tool 1 exists, reads the chamfer depth for that tool and the value
    ''' of 429 through ValvaFen.TechnologyUtility.GetDrillChamferDepth. A positive result is written
    ''' to 176; otherwise a warning icon is set on 176.
    ''' </summary>
    Public Shared Sub ComputeChamferDepth(ByRef BaseTech As BaseTech)
        ' Feedback on 176 is cleared first, so an unchecked box or a missing tool leaves no
        ' earlier warning.
        BaseTech.SetFeedBackOff(176)

        'CheckBox should be always displayed on Biblo, and CheckBox should be checked in order for ChamferDepth Feedback icon to appear
        If BaseTech.GetValue(1734) = False Then Exit Sub

        If BaseTech.Tool(BaseTech.eToolStyle.Tool1_498) Is Nothing Then Exit Sub
        Dim ChamferDepthFromLibrary As Double
        Dim EspTechUtil As New ValvaFen.TechnologyUtility
        ChamferDepthFromLibrary = EspTechUtil.GetDrillChamferDepth(BaseTech.Tool(BaseTech.eToolStyle.Tool1_498), BaseTech.GetValue(429))
        ' Zero or a negative depth is treated as not found, and the warning replaces a value
        ' write.
        If ChamferDepthFromLibrary > 0 Then
            BaseTech.SetValue(176, ChamferDepthFromLibrary) 'ChamferDepth 
        Else
            BaseTech.SetFeedBackOn(176, My.Resources.IDS_ChamferDepthCannotBeCalculated, False, Provider.FeedbackIconType.stWarning)
        End If

        ' Releases the TechnologyUtility COM object once the depth is read; a managed one (the
        ' host stand-in's) has nothing to release.
        If EspTechUtil IsNot Nothing AndAlso Runtime.InteropServices.Marshal.IsComObject(EspTechUtil) Then
            Runtime.InteropServices.Marshal.ReleaseComObject(EspTechUtil) : EspTechUtil = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Picks the first tool the pocket uses. Tool 1 is chosen when 1396 is True. Otherwise, 3179
    ''' False gives tool 3 (1707) and 1706 False gives tool 2 (711). When both are True, pass order
    ''' 1379 decides: 0, 1, 2, 3, 10, 11, 13 and 15 give tool 2, and 4 to 9, 12 and 14 give tool 3.
    ''' Any other order returns the tool 1 value assigned at the start.
    ''' </summary>
    Public Shared Function PocketFirstTool(ByRef BaseTech As BaseTech) As BaseTech.eToolStyle
        PocketFirstTool = BaseTech.eToolStyle.Tool1_498
        If CBool(BaseTech.GetValue(1396)) = True Then Exit Function  'UseSingleToolForFinishing
        If CBool(BaseTech.GetValue(3179)) = False Then Return BaseTech.eToolStyle.Tool3_1707 'UseFloorFinishingTool
        If CBool(BaseTech.GetValue(1706)) = False Then Return BaseTech.eToolStyle.Tool2_711 'UseWallFinishingTool

        Select Case CInt(BaseTech.GetValue(1379))
            Case 0, 1, 2, 3, 10, 11, 13, 15
                Return BaseTech.eToolStyle.Tool2_711
            Case 4, 5, 6, 7, 8, 9, 12, 14
                Return BaseTech.eToolStyle.Tool3_1707
        End Select

    End Function

    ''' <summary>
    ''' Returns field 498, 711 or 1707 as text for the given tool style. Any other style returns the
    ''' placeholder string set at the start.
    ''' </summary>
    Public Shared Function ToolID(ByRef BaseTech As BaseTech, ByVal ToolStyle As BaseTech.eToolStyle) As String
        Dim ToolIDValue As String = "--??????--"
        Select Case ToolStyle
            Case BaseTech.eToolStyle.Tool1_498
                ToolIDValue = CStr(BaseTech.GetValue(498))
            Case BaseTech.eToolStyle.Tool2_711
                ToolIDValue = CStr(BaseTech.GetValue(711))
            Case BaseTech.eToolStyle.Tool3_1707
                ToolIDValue = CStr(BaseTech.GetValue(1707))
        End Select
        Return ToolIDValue
    End Function

    ''' <summary>
    ''' Chooses which pass orders 1379 offers from flags 1396, 1706 and 3179. Four combinations show
    ''' 1379 with their own list; every other combination hides it.
    ''' </summary>
    Public Shared Sub FilterPassesOrder(ByRef BaseTech As BaseTech)
        Dim UseSingleToolForFinishing As Boolean = CBool(BaseTech.GetValue(1396))
        Dim UseFloorFinishingTool As Boolean = CBool(BaseTech.GetValue(3179))
        Dim UseWallFinishingTool As Boolean = CBool(BaseTech.GetValue(1706))
        ' PassOrder1 holds orders 0 to 7, the ones UpdateFinishPassesAfterTools acts on. The other
        ' three lists use 8 to 15, which only PocketFirstTool maps to a tool.
        Dim PassOrder1() As Integer = {0, 4, 2, 6, 1, 5, 3, 7}
        Dim PassOrder2() As Integer = {9, 8}
        Dim PassOrder3() As Integer = {11, 10}
        Dim PassOrder4() As Integer = {12, 13, 14, 15}

        ' Example: single tool True, wall True and floor False show 1379 with the values 9 and 8.
        If UseSingleToolForFinishing = True And UseWallFinishingTool = True And UseFloorFinishingTool = True Then
            BaseTech.SetHiddenStatus(1379, False)
            BaseTech.SetEnumeration(1379, PassOrder1)
        ElseIf UseSingleToolForFinishing = True And UseWallFinishingTool = True And UseFloorFinishingTool = False Then
            BaseTech.SetHiddenStatus(1379, False)
            BaseTech.SetEnumeration(1379, PassOrder2)
        ElseIf UseSingleToolForFinishing = True And UseWallFinishingTool = False And UseFloorFinishingTool = True Then
            BaseTech.SetHiddenStatus(1379, False)
            BaseTech.SetEnumeration(1379, PassOrder3)
        ElseIf UseSingleToolForFinishing = False And UseWallFinishingTool = True And UseFloorFinishingTool = True Then
            BaseTech.SetHiddenStatus(1379, False)
            BaseTech.SetEnumeration(1379, PassOrder4)
        Else
            ' Every other combination, including all three flags False, hides 1379.
            BaseTech.SetHiddenStatus(1379, True)
        End If
    End Sub

    ''' <summary>
    ''' Sets the max-feed fields. 419, 190, 1711 and 1715 are shown for trochoidal patterns 4 and 5,
    ''' or otherwise when 189 is True. 544 and 545 are shown only when 189 is True, whatever the
    ''' pattern. Example: pattern 4 with 189 False shows the first four and hides 544 and 545.
    ''' SpeedsFeeds.IsNullMaxFeedRate runs afterwards.
    ''' </summary>
    Public Shared Sub PocketingMaxFeedrate(ByRef BaseTech As BaseTech)
        Dim Val As Boolean
        Select Case CInt(BaseTech.GetValue(760))
            Case 4, 5
                Val = False
            Case Else
                If BaseTech.GetValue(189) Then
                    Val = False
                Else
                    Val = True
                End If
        End Select
        Dim ValExpr As Boolean
        ' This second flag depends on 189 alone, not on the pattern.
        If BaseTech.GetValue(189) Then
            ValExpr = False
        Else
            ValExpr = True
        End If
        BaseTech.SetHiddenStatus(419, Val)
        BaseTech.SetHiddenStatus(190, Val)

        BaseTech.SetHiddenStatus(544, ValExpr)
        BaseTech.SetHiddenStatus(545, ValExpr)

        BaseTech.SetHiddenStatus(1711, Val)
        BaseTech.SetHiddenStatus(1715, Val)
        SpeedsFeeds.IsNullMaxFeedRate(BaseTech)
    End Sub

End Class
