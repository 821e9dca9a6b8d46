' Builds on-screen previews of curves derived from surfaces, driven by values stored in a
' Technology under numeric CL codes. The 611 class reads code 6001 to choose one of four
' construction modes: parametric, shortest path, draft angle or plane intersect. It decodes the
' needed geometry and parameters through the helper getters, calls the matching FeatureRecognition
' method, and replaces the previous preview with the non-null results. The 613 class handles the
' parametric mode only, adding width, angle and accuracy options read from its own codes. Each
' path returns silently when a required code or object is missing, and it swallows errors from the
' creation and plotting calls.
Imports Esprit
Imports EspritConstants
Imports ValvaFen

Public Class Preview_TechCurvefromSurface_611
    Inherits BasePreview

    Public Sub New(ByRef App As Esprit.Application)
        MyBase.New(App)
    End Sub

    ''' <summary>
    ''' Returns the single object decoded from the geometry string stored under ClCode. It returns
    ''' Nothing when the code is absent, when decoding throws, when decoding yields Nothing, or when
    ''' it yields other than exactly one object; for example, two decoded faces give Nothing.
    ''' </summary>
    Private Function GetGeometryObjectFromTechCode(ByRef tech As Technology, ByVal ClCode As Integer) As Object

        Dim Dec() As Object
        Dim Geo As Object
        Dim strParam As String

        GetGeometryObjectFromTechCode = Nothing

        Try
            If (tech.HasClCode(ClCode)) Then

                strParam = tech.Item(ClCode.ToString).Value.ToString
                Dec = espApp.Document.DecodeTechnologyGeometry(strParam)
                If Not Dec Is Nothing Then
                    If Dec.Length = 1 Then
                        Geo = Dec(0)
                        GetGeometryObjectFromTechCode = Geo
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Unlike the single-object getter, this returns the whole decoded array whatever its length,
    ''' so callers that accept several edges use it. It returns Nothing when the code is missing or
    ''' an exception is thrown.
    ''' </summary>
    Private Function GetGeometryObjectsFromTechCode(ByRef tech As Technology, ByVal ClCode As Integer) As Object()
        Try
            If (tech.HasClCode(ClCode)) Then
                Dim strParam As String = tech.Item(ClCode.ToString).Value.ToString
                Return espApp.Document.DecodeTechnologyGeometry(strParam)
            Else
                Return Nothing
            End If
        Catch ex As System.Exception
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Returns the raw stored value without geometry decoding, for codes that hold plain values
    ''' rather than geometry strings.
    ''' </summary>
    Private Function GetObjectFromTechCode(ByRef tech As Technology, ByVal ClCode As Integer) As Object

        Try
            If (tech.HasClCode(ClCode)) Then
                Return tech.Item(ClCode.ToString).Value
            Else
                Return Nothing
            End If
        Catch ex As System.Exception
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Parametric mode needs one decoded object under 6003, a direction under 6009 and an offset
    ''' under 6025. If any of these is missing, the method returns without touching the existing
    ''' preview.
    ''' </summary>
    Private Sub PreviewFaceSplitParametricCurve(ByRef Tech As Technology)

        Dim geoObject As Object

        geoObject = GetGeometryObjectFromTechCode(Tech, 6003)
        Dim Offset As Double = 0.0
        Dim Accuracy As Double = 0.01

        If geoObject Is Nothing Then
            Exit Sub
        End If


        If Tech.HasClCode(6009) Then
            Dim DIRECTION As espParametricCuttingDirection = Tech.Item("6009").Value
            If Tech.HasClCode(6025) Then
                Offset = Tech.Item("6025").Value
            Else
                Exit Sub
            End If

            Dim TypeCurve As espCurveFromSurfaceType = espCurveFromSurfaceType.espSurfaceEdgeCurves

            ' Accuracy starts at 0.01. A metric document tightens it to 0.0005, an English one
            ' keeps 0.01, and any other unit keeps the starting value.
            Select Case espApp.Document.SystemUnit
                Case EspritConstants.espUnitType.espUnit_Metric
                    Accuracy = 0.0005
                Case EspritConstants.espUnitType.espUnit_English
                    Accuracy = 0.01
            End Select
            Dim listEspritObjects As New List(Of Object)
            Try
                Dim err As EspritComBase.ComFaults = Nothing
                ' The width argument is passed as 0 and the next three optional arguments are left
                ' out, so in this mode only the offset and accuracy vary.
                Dim ItemsObj() As Object = espApp.Document.FeatureRecognition.CreateSurfaceCurveByParametric(geoObject, TypeCurve, DIRECTION, Offset, err, 0, , , , Accuracy)
                ' Null entries are dropped so that PlotObjects receives only real objects.
                For Each Item In ItemsObj
                    If Not Item Is Nothing Then
                        listEspritObjects.Add(Item)
                    End If
                Next
            Catch ex As Exception

            End Try

            ' The old preview is cleared even when creation failed and the list is empty, so a
            ' failed preview leaves the view blank rather than showing the previous result.
            ClearPreview()
            If listEspritObjects.Count > 0 Then
                Try
                    PlotObjects(listEspritObjects)
                Catch ex As Exception
                End Try
            End If


        End If
    End Sub
    ''' <summary>
    ''' Shortest-path mode decodes the face, start point and length through the geometry decoder,
    ''' while the direction and cutting option are read as raw values. All five must be present.
    ''' </summary>
    Private Sub PreviewFaceSplitShortestPathCurve(ByRef Tech As Technology)

        Dim FaceShape, StartPoint, Dir1, Length1 As Object
        FaceShape = GetGeometryObjectFromTechCode(Tech, 6003)
        StartPoint = GetGeometryObjectFromTechCode(Tech, 6004)
        Dir1 = GetObjectFromTechCode(Tech, 6005)
        Length1 = GetGeometryObjectFromTechCode(Tech, 6006)
        Dim CuttingOption As Object = GetObjectFromTechCode(Tech, 6007)

        ' Or does not short-circuit, so all five tests run. Any Nothing ends the method before the
        ' old preview is cleared.
        If FaceShape Is Nothing Or StartPoint Is Nothing Or Length1 Is Nothing Or Dir1 Is Nothing Or CuttingOption Is Nothing Then
            Exit Sub
        End If
        
        Dim listEspritObjects As New List(Of Object)
        Try
            Dim err As EspritComBase.ComFaults = Nothing
            Dim ItemsObj() As Object = espApp.Document.FeatureRecognition.CreateSurfaceCurveByShortestPath(FaceShape, StartPoint, Dir1, Length1, CuttingOption, err)
            For Each Item In ItemsObj
                If Not Item Is Nothing Then
                    listEspritObjects.Add(Item)
                End If
            Next
        Catch ex As Exception

        End Try

        ' As in the parametric path, the old preview is removed before the possibly empty new
        ' result is checked.
        ClearPreview()
        If listEspritObjects.Count > 0 Then
            Try
                PlotObjects(listEspritObjects)
            Catch ex As Exception
            End Try
        End If


    End Sub
    ''' <summary>
    ''' Draft-angle mode takes every edge decoded from 6002 and an angle in degrees under 6008.
    ''' Without the angle, nothing is built and the existing preview stays.
    ''' </summary>
    Private Sub PreviewFaceSplitDraftLineCurve(ByRef Tech As Technology)

        Dim edge() As Object = GetGeometryObjectsFromTechCode(Tech, 6002)
        If edge Is Nothing Then
            Exit Sub
        End If
        If Tech.HasClCode(6008) Then
            ' Converts degrees to radians; for example, a stored 5 becomes 5 × π / 180 ≈ 0.0873.
            Dim Angle As Double = Tech.Item("6008").Value * Math.PI / 180

            Dim listEspritObjects As New List(Of Object)
            Try
                Dim err As EspritComBase.ComFaults = Nothing
                Dim ItemsObj() As Object = espApp.Document.FeatureRecognition.CreateSurfaceCurveByDraftAngle(edge, Angle, err)
                For Each Item In ItemsObj
                    If Not Item Is Nothing Then
                        listEspritObjects.Add(Item)
                    End If
                Next
            Catch ex As Exception

            End Try

            ClearPreview()
            If listEspritObjects.Count > 0 Then
                Try
                    PlotObjects(listEspritObjects)
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Plane-intersect mode needs only the edges under 6002, and all decoded objects are passed on.
    ''' </summary>
    Private Sub PreviewFaceSplitPlaneIntersectCurve(ByRef Tech As Technology)

        Dim edge() As Object = GetGeometryObjectsFromTechCode(Tech, 6002)
        If edge Is Nothing Then
            Exit Sub
        End If
       

        Dim listEspritObjects As New List(Of Object)
        Try
            Dim err As EspritComBase.ComFaults = Nothing
            Dim ItemsObj() As Object = espApp.Document.FeatureRecognition.CreateSurfaceCurveByPlaneIntersect(edge, err)
            For Each Item In ItemsObj
                If Not Item Is Nothing Then
                    listEspritObjects.Add(Item)
                End If
            Next
        Catch ex As Exception

        End Try

        ClearPreview()
        If listEspritObjects.Count > 0 Then
            Try
                PlotObjects(listEspritObjects)
            Catch ex As Exception
            End Try
        End If
        

    End Sub
    ''' <summary>
    ''' Without code 6001 nothing changes. A 6001 value outside the four handled curve types clears
    ''' the current preview.
    ''' </summary>
    Public Overloads Overrides Sub Preview(ByRef Tech As Technology, CLCode As Integer)
        If Not ISDoc() Then Exit Sub
        
        If Tech.HasClCode(6001) Then
            ' The CLCode argument is not consulted; the mode comes only from the stored 6001
            ' value.
            Select Case CType(Tech.Item("6001").Value, espCurveType)
                Case espCurveType.espCurveFaceShape
                    PreviewFaceSplitParametricCurve(Tech)
                Case espCurveType.espCurveFaceShapeShortestPath
                    PreviewFaceSplitShortestPathCurve(Tech)
                Case espCurveType.espCurveFaceShapeDrafty
                    PreviewFaceSplitDraftLineCurve(Tech)
                Case espCurveType.espCurveFaceShapePlaneIntercept
                    PreviewFaceSplitPlaneIntersectCurve(Tech)

                Case Else
                    ClearPreview()
            End Select
        End If
    End Sub
End Class

''' <summary>
''' Parametric-only preview that reads its own codes: geometry from 6014, direction from 6015,
''' offset from 6016, plus optional width, angle, accuracy and curve-type codes.
''' </summary>
Public Class Preview_TechCurvefromSurface_613
    Inherits BasePreview

    Public Sub New(ByRef App As Esprit.Application)
        MyBase.New(App)
    End Sub

    Public Overloads Overrides Sub Preview(ByRef Tech As Technology, CLCode As Integer)
        If Not ISDoc() Then Exit Sub


        ' The outer handler also absorbs failures from reading or converting stored values, such
        ' as a value that cannot convert to Double, and leaves the preview as it was.
        Try
            Dim geoObject As Object = Nothing

            Dim CreateSurfaceCurveByParametric_Direction As espParametricCuttingDirection
            Dim CreateSurfaceCurveByParametric_Type As espCurveFromSurfaceType
            Dim CreateSurfaceCurveByParametric_Offset As Double = 0
            Dim CreateSurfaceCurveByParametric_OffsetWidth As Double = 0.0
            Dim CreateSurfaceCurveByParametric_UseOffsetWidth As Boolean = False
            Dim CreateSurfaceCurveByParametric_Accuracy As Double = 0
            Dim CreateSurfaceCurveByParametric_Angle1 As Double = 0
            Dim CreateSurfaceCurveByParametric_Angle2 As Double = 0
            Dim CreateSurfaceCurveByParametric_UseAngles As Boolean = False
            Dim CreateSurfaceCurveByParametric_Use3DAccuracy As Boolean = False

            Dim ParametricCurveItems() As Object
            Dim geoDD() As Object = Nothing
            geoDD = Nothing
            Dim ResultTable As List(Of Object)
            If Tech.HasClCode(6014) Then
                Try
                    geoDD = espApp.Document.DecodeTechnologyGeometry(Tech.Item("6014").Value)
                Catch ex As Exception
                End Try


                If geoDD IsNot Nothing Then
                    ' Only a single decoded object is accepted. Zero or several objects leave
                    ' geoObject as Nothing and end the method.
                    If geoDD.Length = 1 Then
                        geoObject = geoDD(0)
                    End If
                End If

                If geoObject Is Nothing Then
                    Exit Sub
                End If
                If Tech.HasClCode(6015) Then
                    ' Direction and offset are required. The later codes 6017 to 6022 and 6026 are
                    ' optional and keep their defaults of 0 or False when absent.
                    CreateSurfaceCurveByParametric_Direction = Tech.Item("6015").Value

                    If Tech.HasClCode(6016) Then
                        CreateSurfaceCurveByParametric_Offset = Tech.Item("6016").Value
                    Else
                        Exit Sub
                    End If

                    If Tech.HasClCode(6018) Then
                        CreateSurfaceCurveByParametric_UseOffsetWidth = Tech.Item("6018").Value
                    End If
                    If Tech.HasClCode(6019) Then
                        CreateSurfaceCurveByParametric_OffsetWidth = Tech.Item("6019").Value
                    End If

                    If Tech.HasClCode(6020) Then
                        CreateSurfaceCurveByParametric_UseAngles = Tech.Item("6020").Value
                    End If

                    If Tech.HasClCode(6021) Then
                        ' Both angles are stored in degrees and converted to radians; for example,
                        ' 30 gives about 0.5236.
                        CreateSurfaceCurveByParametric_Angle1 = Tech.Item("6021").Value * Math.PI / 180
                    End If

                    If Tech.HasClCode(6022) Then
                        CreateSurfaceCurveByParametric_Angle2 = Tech.Item("6022").Value * Math.PI / 180
                    End If

                    If Tech.HasClCode(6017) Then
                        CreateSurfaceCurveByParametric_Accuracy = Tech.Item("6017").Value
                    End If

                    If Tech.HasClCode(6026) Then
                        CreateSurfaceCurveByParametric_Use3DAccuracy = Tech.Item("6026").value
                    End If
                    ' Without a curve type under 6707, no curve is built and the existing preview
                    ' stays.
                    If Tech.HasClCode(6707) Then

                        CreateSurfaceCurveByParametric_Type = Tech.Item("6707").Value


                        ' When the width option is off, the width and both angles are forced to
                        ' zero, so stored angle values take effect only together with the width
                        ' option.
                        If CreateSurfaceCurveByParametric_UseOffsetWidth = False Then
                            CreateSurfaceCurveByParametric_OffsetWidth = 0
                            CreateSurfaceCurveByParametric_Angle1 = 0
                            CreateSurfaceCurveByParametric_Angle2 = 0
                        End If

                        ResultTable = New List(Of Object)
                        Try
                            Dim err As EspritComBase.ComFaults = Nothing
                            ' Unlike the 611 path, every optional argument is passed here. This
                            ' includes the accuracy taken straight from 6017 (0 if absent) instead
                            ' of a unit-based value.
                            ParametricCurveItems = espApp.Document.FeatureRecognition.CreateSurfaceCurveByParametric(geoObject, CreateSurfaceCurveByParametric_Type, CreateSurfaceCurveByParametric_Direction, CreateSurfaceCurveByParametric_Offset,
err, CreateSurfaceCurveByParametric_OffsetWidth, CreateSurfaceCurveByParametric_UseOffsetWidth, CreateSurfaceCurveByParametric_Angle1, CreateSurfaceCurveByParametric_Angle2, CreateSurfaceCurveByParametric_Accuracy, CreateSurfaceCurveByParametric_Use3DAccuracy)
                            For Each Item In ParametricCurveItems
                                If Not Item Is Nothing Then
                                    ResultTable.Add(Item)
                                End If
                            Next
                        Catch ex As Exception

                        End Try

                        ' Cleared before the count check, so an empty or failed result removes the
                        ' previous preview rather than keeping it.
                        ClearPreview()
                        If ResultTable.Count > 0 Then
                            Try
                                PlotObjects(ResultTable)
                            Catch ex As Exception
                            End Try
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
        End Try
        
    End Sub
End Class
