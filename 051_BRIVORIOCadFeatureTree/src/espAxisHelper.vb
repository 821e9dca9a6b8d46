' Reads an axis from a CAD feature's custom properties and draws it in the active document. The
' constructor scans the properties once and fills a direction vector and start and end points, the
' points being created on first use. CreateAxis then adds a line through the start point along the
' vector when one was found, or a segment from start to end otherwise. Point values that are not
' point objects are parsed from their text form, and Dispose releases the COM wrappers of the two
' points.
Imports EspritGeometry
Imports EspritProperties

Public Class espAxisHelper
    Implements IDisposable

    Private m_vector As ComVector
    Private m_StartPoint As ComPoint
    Private m_EndPoint As ComPoint

    ''' <summary>
    ''' Property names are matched case-insensitively by substring, so "Axis Vector" sets the vector
    ''' and "Tool Start Point" sets the start point. When several names match, the last one in the
    ''' collection wins. If the property collection cannot be read, nothing is set.
    ''' </summary>
    Public Sub New(ByRef oCadfeature As Esprit.CadFeature)
        Dim oProps As CustomProperties = Nothing

        Try
            oProps = CType(oCadfeature.CustomProperties, CustomProperties)
        Catch ex As Exception
            ' Continue
        End Try

        If oProps Is Nothing = False Then

            For i As Integer = 1 To oProps.Count
                If InStr(LCase(oProps.Item(i).Name), LCase("Vector")) Then

                    ' A value that is not a vector sets Vector to Nothing, which makes CreateAxis
                    ' draw a segment instead.
                    Vector = TryCast(oProps.Item(i).Value, ComVector)

                End If

                If InStr(LCase(oProps.Item(i).Name), LCase("End Point")) Then

                    Dim oPoint As ComPoint = Nothing

                    oPoint = TryCast(oProps.Item(i).Value, ComPoint)
                    If oPoint IsNot Nothing Then

                        With EndPoint

                            .SetXyz(oPoint.X,
                                    oPoint.Y, _
                                    oPoint.Z)
                        End With
                    Else
                        ' Falls back to parsing the value's text; coordinates that cannot be
                        ' parsed stay 0.
                        Dim tx, ty, tz As Double
                        'Try getting the point data manually
                        SetPointData(oProps.Item(i).Value.ToString, tx, ty, tz)
                        'assume the ToString returns something similar in format to : "ESPRIT.CustomPropObjects.CustomPoint(12,24,48)"
                        EndPoint.SetXyz(tx, ty, tz)

                    End If

                End If

                If InStr(LCase(oProps.Item(i).Name), LCase("Start Point")) Then

                    Dim oPoint As ComPoint = Nothing

                    oPoint = TryCast(oProps.Item(i).Value, ComPoint)
                    If oPoint IsNot Nothing Then

                        With StartPoint

                            .SetXyz(oPoint.X,
                                    oPoint.Y, _
                                    oPoint.Z)
                        End With
                    Else
                        Dim tx, ty, tz As Double
                        'Try getting the point data manually
                        SetPointData(oProps.Item(i).Value.ToString, tx, ty, tz)
                        'assume the ToString returns something similar in format to : "ESPRIT.CustomPropObjects.CustomPoint(12,24,48)"
                        StartPoint.SetXyz(tx, ty, tz)

                    End If

                End If


            Next
        End If

        ' Releases the runtime wrapper of the property collection once all values have been read.
        If oProps Is Nothing = False Then If Runtime.InteropServices.Marshal.IsComObject(oProps) Then Runtime.InteropServices.Marshal.ReleaseComObject(oProps)
    End Sub

    ''' <summary>
    ''' Reads StartPoint and EndPoint, which are created here if the constructor never set them.
    ''' With a vector, Lines.Add receives the start point and the vector's three components; without
    ''' one, a segment is drawn from the start point to the end point. The document is refreshed
    ''' after either so the new geometry appears.
    ''' </summary>
    Friend Sub CreateAxis()

        Dim oPt1 As Esprit.Point
        Dim oPt2 As Esprit.Point

        oPt2 = Commands.AddInApp.espApplication.Document.GetPoint(StartPoint.X, _
                                                                  StartPoint.Y, StartPoint.Z)

        oPt1 = Commands.AddInApp.espApplication.Document.GetPoint(EndPoint.X, EndPoint.Y, EndPoint.Z)

        If Me.Vector Is Nothing = False Then
            Commands.AddInApp.espApplication.Document.Lines.Add(oPt2, Vector.X, _
                                                        Vector.Y, Vector.Z)
            Commands.AddInApp.espApplication.Document.Refresh()
            If Runtime.InteropServices.Marshal.IsComObject(oPt2) Then Runtime.InteropServices.Marshal.ReleaseComObject(oPt2)
            ' The vector's wrapper is released here, so this helper's Vector should not be used
            ' again after the axis is drawn.
            If Runtime.InteropServices.Marshal.IsComObject(Me.Vector) Then Runtime.InteropServices.Marshal.ReleaseComObject(Me.Vector)

        Else
            Dim oLine As Esprit.Segment = Commands.AddInApp.espApplication.Document.Segments.Add(oPt2, oPt1)

            Commands.AddInApp.espApplication.Document.Refresh()
            If Runtime.InteropServices.Marshal.IsComObject(oLine) Then Runtime.InteropServices.Marshal.ReleaseComObject(oLine)
            If Runtime.InteropServices.Marshal.IsComObject(oPt2) Then Runtime.InteropServices.Marshal.ReleaseComObject(oPt2)
            If Runtime.InteropServices.Marshal.IsComObject(oPt1) Then Runtime.InteropServices.Marshal.ReleaseComObject(oPt1)
        End If
    End Sub

    ''' <summary>
    ''' Takes the text after the last "(", strips parentheses and splits on commas, converting up to
    ''' three numeric parts with Utilities.CoverttoSysUnit. Parts that fail CDbl are skipped without
    ''' advancing to the next coordinate, so "Point(a,5,6)" sets X from 5 and Y from 6 and leaves Z
    ''' at 0. Parts after the third are read but assigned to nothing, and text with no "(" is used
    ''' whole.
    ''' </summary>
    Private Sub SetPointData(ByVal Line As String, ByRef X As Double, ByRef Y As Double, ByRef Z As Double)
        'Sets X, Y and Z with the values they hold in the string
        '"ESPRIT.CustomPropObjects.CustomPoint(12,24,48)"


        Dim Coord As Integer
        Dim c1 As Double
        Dim lineArray() As String
        Dim sblnksep As String

        ' Zeroed first so coordinates missing from the text come back as 0.
        X = 0
        Y = 0
        Z = 0

        Line = Mid(Line, InStrRev(Line, "(") + 1)
        Line = Replace(Line, "(", "")
        Line = Replace(Line, ")", "")

        lineArray = Split(Line, ",")
        Coord = 0
        For Each sblnksep In lineArray
            c1 = 0
            Try
                c1 = CDbl(sblnksep)
                If Coord = 0 Then X = Utilities.CoverttoSysUnit(c1)
                If Coord = 1 Then Y = Utilities.CoverttoSysUnit(c1)
                If Coord = 2 Then Z = Utilities.CoverttoSysUnit(c1)


                Coord = Coord + 1
            Catch ex As Exception

            End Try
        Next


    End Sub

    Public Property Vector() As ComVector
        Get
            Return m_vector
        End Get
        Set(ByVal Value As ComVector)
            m_vector = Value
        End Set
    End Property

    Public ReadOnly Property StartPoint() As ComPoint
        Get
            ' Created on first read, so even a point never found in the properties exists when
            ' CreateAxis reads it.
            If m_StartPoint Is Nothing Then
                m_StartPoint = New ComPointClass
            End If
            Return (m_StartPoint)
        End Get
    End Property

    Public ReadOnly Property EndPoint() As ComPoint
        Get
            If m_EndPoint Is Nothing Then
                m_EndPoint = New ComPointClass
            End If
            Return (m_EndPoint)
        End Get
    End Property

#Region "IDisposable Support"
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' Only the two point wrappers are released here; the vector is not.
        If Not Me.disposedValue Then
            If m_StartPoint IsNot Nothing Then If Runtime.InteropServices.Marshal.IsComObject(m_StartPoint) Then Runtime.InteropServices.Marshal.ReleaseComObject(m_StartPoint)

            If m_EndPoint IsNot Nothing Then If Runtime.InteropServices.Marshal.IsComObject(m_EndPoint) Then Runtime.InteropServices.Marshal.ReleaseComObject(m_EndPoint)
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
