' Turns an object the user picked in the document into one number for a technology parameter. The
' object can be a point, a solid vertex, an arc, a circle, a solid edge or face, a line or a
' segment. GetDigitizeParameterValue is the entry point and hands each CalculationType to its own
' helper. Most helpers first reduce the selection to a ComPoint through GetPointfromObject, and
' the depth and clearance helpers then pass that point, with the technology's feature, on to
' Utilities routines. A selection that a helper does not recognize gives 0 instead of an error,
' because a VB Function that ends without a Return yields 0 for Double.
Imports ESPRIT.Data.Edm
Imports System.Math
Imports ValvaFen
Imports EspritGeometry
Imports EspritConstants
Imports EspritSolids
Imports EspritGeometryBase


''' <summary>
''' Holds only Shared functions and no fields, so calls share no state and may come in any order.
''' </summary>
Friend Class DigitizeUtils

    ''' <summary>
    ''' Numbering starts at 1 and each later member is one more than the one before, so
    ''' TurningSignedDiameter is 12. A value of 0 matches no case in the dispatcher, which then
    ''' returns 0.
    ''' </summary>
    Friend Enum CalculationType
        TurningStockDiameter = 1
        TurningStockLength
        TotalDepth
        FullClearance
        PointX
        PointY
        PointZ
        HoleRadius
        HoleDiameter
        ParametricDirectionPercent
        LatheDrillTotalDepth
        TurningSignedDiameter
    End Enum

    Friend Enum eGetHoleReturn
        Radius
        Diameter
    End Enum

    Friend Enum eGetPointReturn
        X
        Y
        Z
    End Enum

    ''' <summary>
    ''' Reads the cutting direction stored under the given CL code and returns the matching surface
    ''' percentage scaled to 0–100. For example, a U direction with DigitizedSurfacePercentU of 0.25
    ''' returns 25. It returns 0 when the code is absent, when there is no digitize information, or
    ''' when the stored direction is neither U nor V.
    ''' </summary>
    Friend Shared Function GetParametricPercent(ByRef Tech As ValvaFen.Technology, ByVal ParametricDirectionCLCode As Integer, ByVal DigitizeInfo As Esprit.DigitizeInformation) As Double
        If Not Tech.HasClCode(ParametricDirectionCLCode) Then
            Return 0
        End If

        If DigitizeInfo Is Nothing Then
            Return 0
        End If

        ' The CL code number is turned into a string to use as the item key, and the item's Value
        ' is cast straight to the direction enum.
        Dim ParamDirection As EspritConstants.espParametricCuttingDirection = CType(Tech.Item(CType(ParametricDirectionCLCode, String)).Value, EspritConstants.espParametricCuttingDirection)

        Select Case ParamDirection
            Case EspritConstants.espParametricCuttingDirection.espCuttingU
                Return (DigitizeInfo.DigitizedSurfacePercentU * 100) 'percent/100
            Case EspritConstants.espParametricCuttingDirection.espCuttingV
                Return (DigitizeInfo.DigitizedSurfacePercentV * 100) 'percent/100
        End Select
    End Function

    ''' <summary>
    ''' Tries the selection as Arc, then Circle, then SolidEdge, then SolidFace, and the first match
    ''' decides the result. For example, an arc or circle of radius 5 gives 5 for Radius and 10 for
    ''' Diameter. Any other type gives 0.
    ''' </summary>
    Friend Shared Function GetHoleData(ByVal ReturnType As eGetHoleReturn, ByVal SelectedObject As Object) As Double
        Dim obj As Object = SelectedObject

        Dim Arc As Esprit.Arc = Nothing

        Arc = TryCast(obj, Esprit.Arc)
        If Not Arc Is Nothing Then
            Select Case ReturnType
                Case eGetHoleReturn.Radius
                    Return Arc.Radius
                Case eGetHoleReturn.Diameter
                    Return Arc.Radius * 2
            End Select
        End If

        Dim Circle As Esprit.Circle = Nothing

        Circle = TryCast(obj, Esprit.Circle)
        If Not Circle Is Nothing Then
            Select Case ReturnType
                Case eGetHoleReturn.Radius
                    Return Circle.Radius
                Case eGetHoleReturn.Diameter
                    Return Circle.Radius * 2
            End Select
        End If

        Dim Eg As EspritSolids.SolidEdge = TryCast(obj, EspritSolids.SolidEdge)

        If Not Eg Is Nothing Then
            Return GetHoleDataFromEdge(Eg, ReturnType)
        End If

        Dim Sf As EspritSolids.SolidFace = TryCast(obj, EspritSolids.SolidFace)

        If Not Sf Is Nothing Then
            Return GetHoleDataFromFace(Sf, ReturnType)
        End If

    End Function

    ''' <summary>
    ''' Measures a cylindrical face by evaluating its surface at two parameter pairs that differ by
    ''' PI in the first parameter. The straight distance between the two points is taken as the
    ''' diameter, and half of it as the radius. For example, points (5,0,0) and (-5,0,0) are 10
    ''' apart, so Diameter is 10 and Radius is 5. Faces that are not cylinders, and any failed
    ''' evaluation or cast, return 0.
    ''' </summary>
    Friend Shared Function GetHoleDataFromFace(ByRef Sf As EspritSolids.SolidFace, ByVal ReturnType As eGetHoleReturn) As Double
        If Sf Is Nothing Then Return 0d
        Dim Sp As EspritSolids.SolidSurface = Sf.SolidSurface
        If Sp Is Nothing Then Return 0d
        If Sp.SurfaceType <> EspritSolids.SolidSurfaceType.espSurfaceCylinder Then Return 0d

        Dim dist As Double
        Dim EvaluatePoints1 As System.Array
        Dim EvaluatePoints2 As System.Array

        Dim P1 As EspritGeometry.ComPoint
        Dim P2 As EspritGeometry.ComPoint

        Try
            EvaluatePoints1 = Sp.Evaluate(0, 0)
        Catch ex As Exception
            Return 0d
        End Try

        Try
            EvaluatePoints2 = Sp.Evaluate(PI, 0)
        Catch ex As Exception
            Return 0d
        End Try

        Try
            ' Only the first element of each evaluation result is read as the surface point.
            P1 = CType(EvaluatePoints1.GetValue(0), EspritGeometry.ComPoint)
        Catch ex As Exception
            Return 0d
        End Try


        Try
            P2 = CType(EvaluatePoints2.GetValue(0), EspritGeometry.ComPoint)
        Catch ex As Exception
            Return 0d
        End Try

        ' Euclidean distance between the two evaluated points in 3D.
        dist = Math.Sqrt((P2.X - P1.X) ^ 2 + (P2.Y - P1.Y) ^ 2 + (P2.Z - P1.Z) ^ 2)
        ' Points that coincide give no usable size, so 0 is returned instead of a zero-sized hole.
        If dist <= 0 Then Return 0d

        Select Case ReturnType
            Case eGetHoleReturn.Radius
                Return dist / 2
            Case eGetHoleReturn.Diameter
                Return dist
        End Select
    End Function

    ''' <summary>
    ''' Gives a size only when the edge's geometry is a ComCircle. Any other geometry, or a missing
    ''' edge or geometry, falls through and returns 0.
    ''' </summary>
    Friend Shared Function GetHoleDataFromEdge(ByRef Eg As EspritSolids.SolidEdge, ByVal ReturnType As eGetHoleReturn) As Double
        Dim Arc As EspritGeometry.ComArc = Nothing
        Dim Circle As EspritGeometry.ComCircle = Nothing
        If Not Eg Is Nothing AndAlso Not Eg.Geometry Is Nothing Then


            Arc = TryCast(Eg.Geometry, EspritGeometry.ComArc)

            Circle = TryCast(Eg.Geometry, EspritGeometry.ComCircle)
            If Not Circle Is Nothing Then
                Select Case ReturnType
                    Case eGetHoleReturn.Radius
                        Return Circle.Radius
                    Case eGetHoleReturn.Diameter
                        Return Circle.Radius * 2
                End Select
            End If
        End If
    End Function

    ''' <summary>
    ''' Reduces the selection to a point and returns one coordinate of it. Any selection
    ''' GetPointfromObject cannot convert gives 0.
    ''' </summary>
    Friend Shared Function GetPointData(ByVal ReturnType As eGetPointReturn, ByVal SelectedObject As Object) As Double

        Dim objPoint As Object = SelectedObject


        Dim P As EspritGeometry.ComPoint = GetPointfromObject(objPoint)

        If P Is Nothing Then
            Return 0
        End If

        If P Is Nothing Then
            Return 0
        Else
            Select Case ReturnType
                Case eGetPointReturn.X
                    Return P.X
                Case eGetPointReturn.Y
                    Return P.Y
                Case eGetPointReturn.Z
                    Return P.Z
            End Select
        End If

    End Function

    ''' <summary>
    ''' A SolidVertex is checked before an Esprit.Point. Either one is copied into a newly created
    ''' ComPointClass, so callers get their own point object. For any other type the function ends
    ''' without a Return and yields Nothing, which every caller tests for.
    ''' </summary>
    Friend Shared Function GetPointfromObject(ByVal obj As Object) As EspritGeometry.ComPoint
        Dim PointObj As Esprit.Point

        Dim Vertex As EspritSolids.SolidVertex = TryCast(obj, EspritSolids.SolidVertex)

        If Not Vertex Is Nothing Then
            GetPointfromObject = New EspritGeometry.ComPointClass
            GetPointfromObject.SetXyz(Vertex.Geometry.X, Vertex.Geometry.Y, Vertex.Geometry.Z)
            Return GetPointfromObject
        End If

        PointObj = TryCast(obj, Esprit.Point)
        If Not PointObj Is Nothing Then
            GetPointfromObject = New EspritGeometry.ComPointClass
            GetPointfromObject.SetXyz(PointObj.X, PointObj.Y, PointObj.Z)
            Return GetPointfromObject
        End If


    End Function

    ''' <summary>
    ''' Uses the picked point and the technology's feature to get the full-clearance cut depth from
    ''' Utilities, or returns 0 when the selection is not a point or vertex.
    ''' </summary>
    Friend Shared Function GetFullClearance(ByVal SelectedObject As Object, _
                                          ByRef Doc As Esprit.Document, _
                                          ByRef Tech As ValvaFen.Technology) As Double

        Dim obj As Object = SelectedObject
        Dim P As EspritGeometry.ComPoint = GetPointfromObject(obj)
        If P Is Nothing Then
            Return 0
        Else
            Return Utilities.GetFeatureFullClearanceCutDepth(Doc, P, Tech.Feature)
        End If
    End Function

    ''' <summary>
    ''' Same flow as GetTotalDepth, but it calls the lathe-drill depth routine, which also takes the
    ''' technology itself.
    ''' </summary>
    Friend Shared Function GetTotalDepthLatheDrill(ByVal SelectedObject As Object, _
                                          ByRef Doc As Esprit.Document, _
                                          ByRef Tech As ValvaFen.Technology) As Double

        Dim obj As Object = SelectedObject
        Dim P As EspritGeometry.ComPoint = GetPointfromObject(obj)
        If P Is Nothing Then
            Return 0
        Else
            Return Utilities.GetFeatureCutDepthLatheDrill(Doc, Tech, P, Tech.Feature)
        End If
    End Function

    ''' <summary>
    ''' Turns the picked point into a cut depth for the technology's feature, or returns 0 when no
    ''' point can be taken from the selection.
    ''' </summary>
    Friend Shared Function GetTotalDepth(ByVal SelectedObject As Object, _
                                         ByRef Doc As Esprit.Document, _
                                         ByRef Tech As ValvaFen.Technology) As Double

        Dim obj As Object = SelectedObject
        Dim P As EspritGeometry.ComPoint = GetPointfromObject(obj)
        If P Is Nothing Then
            Return 0
        Else
            Return Utilities.GetFeatureCutDepth(Doc, P, Tech.Feature)
        End If
    End Function

    ''' <summary>
    ''' Doubles a Y value as a diameter and keeps its sign. A point or vertex is checked first, then
    ''' a line's Y, then a segment's larger end Y. For example, segment ends at Y -3 and 2 give 4,
    ''' while a point at Y -3 gives -6.
    ''' </summary>
    Friend Shared Function GetTurningStockDiameterSigned(ByVal SelectedObject As Object) As Double

        Dim obj As Object = SelectedObject
        Dim PNT As EspritGeometry.ComPoint = GetPointfromObject(obj)
        If Not PNT Is Nothing Then
            Return (PNT.Y * 2)
        End If

        Dim Line As Esprit.Line = Nothing
        Line = TryCast(obj, Esprit.Line)
        If Not Line Is Nothing Then
            Return (Line.Y * 2)
        End If


        Dim Segment As Esprit.Segment = Nothing
        Segment = TryCast(obj, Esprit.Segment)
        If Not Segment Is Nothing Then
            ' Of the two end Y values, the larger signed one is kept.
            Dim D1 As Double = Segment.Extremity(EspritConstants.espExtremityType.espStart).Y
            Dim D2 As Double = Segment.Extremity(EspritConstants.espExtremityType.espEnd).Y
            If D1 >= D2 Then
                Return (D1 * 2)
            Else
                Return (D2 * 2)
            End If
        End If

        Return 0

    End Function

    ''' <summary>
    ''' Same order of checks as the signed version, but Y values are made absolute first. So segment
    ''' ends at Y -3 and 2 compare as 3 and 2 and give 6, and a point at Y -3 gives 6.
    ''' </summary>
    Friend Shared Function GetTurningStockDiameter(ByVal SelectedObject As Object) As Double

        Dim obj As Object = SelectedObject
        Dim PNT As EspritGeometry.ComPoint = GetPointfromObject(obj)
        If Not PNT Is Nothing Then
            Return (Abs(PNT.Y) * 2)
        End If

        Dim Line As Esprit.Line = Nothing
        Line = TryCast(obj, Esprit.Line)
        If Not Line Is Nothing Then
            Return (Abs(Line.Y) * 2)
        End If


        Dim Segment As Esprit.Segment = Nothing
        Segment = TryCast(obj, Esprit.Segment)
        If Not Segment Is Nothing Then
            Dim D1 As Double = Abs(Segment.Extremity(EspritConstants.espExtremityType.espStart).Y)
            Dim D2 As Double = Abs(Segment.Extremity(EspritConstants.espExtremityType.espEnd).Y)
            If D1 >= D2 Then
                Return (D1 * 2)
            Else
                Return (D2 * 2)
            End If
        End If

        Return 0

    End Function

    ''' <summary>
    ''' Returns an X position as the stock length, with no doubling or absolute value. A point or
    ''' vertex is checked first, then a line's X, then a segment's larger end X. For example, ends
    ''' at X 10 and 40 give 40, and ends at X -50 and -20 give -20.
    ''' </summary>
    Friend Shared Function GetTurningStockLength(ByVal SelectedObject As Object) As Double

        Dim obj As Object = SelectedObject
        Dim PNT As EspritGeometry.ComPoint = GetPointfromObject(obj)
        If Not PNT Is Nothing Then
            Return PNT.X
        End If

        Dim Line As Esprit.Line = Nothing
        Line = TryCast(obj, Esprit.Line)
        If Not Line Is Nothing Then
            Return Line.X
        End If


        Dim Segment As Esprit.Segment = Nothing
        Segment = TryCast(obj, Esprit.Segment)
        If Not Segment Is Nothing Then
            Dim D1 As Double = Segment.Extremity(EspritConstants.espExtremityType.espStart).X
            Dim D2 As Double = Segment.Extremity(EspritConstants.espExtremityType.espEnd).X
            If D1 >= D2 Then
                Return D1
            Else
                Return D2
            End If
        End If

        Return 0

    End Function

    ''' <summary>
    ''' Sends the request to one helper per calculation type. Doc and Tech are read only by the
    ''' depth, clearance and parametric cases. DigiInfo and ParametricDirectionCLCode are read only
    ''' for ParametricDirectionPercent. A value outside the enum ends without a Return and yields 0.
    ''' </summary>
    Friend Shared Function GetDigitizeParameterValue(ByVal SelectedObject As Object, ByRef Doc As Esprit.Document, ByRef Tech As ValvaFen.Technology, _
                                          ByVal CalulationStyle As CalculationType, _
                                          ByRef DigiInfo As Esprit.DigitizeInformation, _
                                          ByVal ParametricDirectionCLCode As Integer) As Double

        'Turning_stockdiameter  Mill_startdepth  Esprit_digitizedsurfacepercent

        Select Case CalulationStyle
            Case CalculationType.TurningStockDiameter
                Return GetTurningStockDiameter(SelectedObject)
            Case CalculationType.TurningStockLength
                Return GetTurningStockLength(SelectedObject)
            Case CalculationType.TotalDepth
                Return GetTotalDepth(SelectedObject, Doc, Tech)
            Case CalculationType.FullClearance
                Return GetFullClearance(SelectedObject, Doc, Tech)
            Case CalculationType.PointX
                Return GetPointData(eGetPointReturn.X, SelectedObject)
            Case CalculationType.PointY
                Return GetPointData(eGetPointReturn.Y, SelectedObject)
            Case CalculationType.PointZ
                Return GetPointData(eGetPointReturn.Z, SelectedObject)
            Case CalculationType.HoleDiameter
                Return GetHoleData(DigitizeUtils.eGetHoleReturn.Diameter, SelectedObject)
            Case CalculationType.HoleRadius
                Return GetHoleData(DigitizeUtils.eGetHoleReturn.Radius, SelectedObject)
            Case CalculationType.ParametricDirectionPercent
                ' This is the only case that reads the digitize information and does not look at
                ' the selected object.
                Return GetParametricPercent(Tech, ParametricDirectionCLCode, DigiInfo)
            Case CalculationType.LatheDrillTotalDepth
                Return GetTotalDepthLatheDrill(SelectedObject, Doc, Tech)
            Case CalculationType.TurningSignedDiameter
                Return GetTurningStockDiameterSigned(SelectedObject)
        End Select

    End Function

End Class
