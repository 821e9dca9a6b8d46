' Builds a work coordinate description from a CAD feature and applies it to the active Esprit
' document. The constructor takes the feature caption as the name and scans the feature's custom
' properties. It reads the origin and the U, V and W axes either from text like "(x, y, z)"
' through SetPointData or from point and vector values, and a later matching property overwrites
' an earlier one. The four geometry objects are created lazily by their properties and kept until
' Dispose releases them. CreateWorkCoordinate adds a work coordinate of that name from the stored
' values, WorkCoordinateExists checks the document for the name ignoring case, and
' ActivateWorkCoordinate switches to it.
Imports System.Windows.Forms
Imports BRIVORIO.CadFeatureTree.Utilities
Imports EspritGeometry
Imports EspritGeometryBase
Imports EspritProperties

Public Class espWorkCoordinateHelper
    Implements IDisposable

    ''' <summary>
    ''' Backing fields for the lazily created origin and axis properties; Dispose releases whichever
    ''' of them were created.
    ''' </summary>
    Private m_Name As String
    Private m_OriginPoint As ComPoint
    Private m_UVector As ComVector
    Private m_VVector As ComVector
    Private m_WVector As ComVector
    ''' <summary>
    ''' Properties are visited in order and one property can hit several branches, so for the origin
    ''' and each axis the last matching property wins. X, Y and Z are shared scratch values, but
    ''' SetPointData zeroes them on every call, so one property's numbers never carry into the next.
    ''' </summary>
    Public Sub New(ByRef oCadfeature As Esprit.CadFeature)
        Name = oCadfeature.Caption
        Dim lCustomProperties As EspritProperties.CustomProperties = Nothing
        Dim X As New Double
        Dim Y As New Double
        Dim Z As New Double
        ' If the properties cannot be read, the exception is swallowed and only the name is set;
        ' the geometry objects are then created on first read.
        Try
            lCustomProperties = oCadfeature.CustomProperties
        Catch ex As Exception
        End Try
        If lCustomProperties IsNot Nothing Then
            For i = 1 To lCustomProperties.Count
                ' Matching is by case-insensitive substring, so a name like "Origin Point" also
                ' hits the later "Origin" test, which changes the origin only when the value is a
                ' ComPoint.
                If InStr(LCase(lCustomProperties(i).Name), LCase("Origin Point")) Then
                    SetPointData(lCustomProperties(i).Value.ToString, X, Y, Z)
                    SW_OriginPoint.SetXyz(X, Y, Z)
                End If
                If InStr(LCase(lCustomProperties(i).Name), LCase("U Vector")) Then
                    SetPointData(lCustomProperties(i).Value.ToString, X, Y, Z)

                    SW_UVector.SetXyz(X, Y, Z)
                    ' Axes given as text are normalized to unit length, so only their direction
                    ' reaches the plane.
                    SW_UVector.Normalize()

                End If
                If InStr(LCase(lCustomProperties(i).Name), LCase("V Vector")) Then
                    SetPointData(lCustomProperties(i).Value.ToString, X, Y, Z)

                    SW_VVector.SetXyz(X, Y, Z)
                    SW_VVector.Normalize()

                End If
                If InStr(LCase(lCustomProperties(i).Name), LCase("W Vector")) Then
                    SetPointData(lCustomProperties(i).Value.ToString, X, Y, Z)

                    SW_WVector.SetXyz(X, Y, Z)
                    SW_WVector.Normalize()

                End If


                ' Handles property values that are point objects rather than text; their
                ' coordinates are copied into the origin, not the object itself.
                If InStr(LCase(lCustomProperties(i).Name), LCase("Origin")) Then
                    Dim lPoint As ComPoint = Nothing
                    lPoint = TryCast(lCustomProperties(i).Value, ComPoint)
                    If lPoint IsNot Nothing Then
                        SW_OriginPoint.SetXyz(lPoint.X, lPoint.Y, lPoint.Z)
                    End If
                End If
                ' The match ignores case and takes any name containing this letter; for V,
                ' the U and W vector names are skipped. Only a ComVector value changes the
                ' vector, and unlike the text form it is not normalized.
                If InStr(LCase(lCustomProperties(i).Name), LCase("U")) Then
                    Dim lVector As ComVector = Nothing
                    lVector = TryCast(lCustomProperties(i).Value, ComVector)
                    If lVector IsNot Nothing Then
                        SW_UVector.SetXyz(lVector.X, lVector.Y, lVector.Z)
                    End If
                End If
                If InStr(LCase(lCustomProperties(i).Name), LCase("V")) > 0 AndAlso InStr(LCase(lCustomProperties(i).Name), LCase("U Vector")) = 0 AndAlso InStr(LCase(lCustomProperties(i).Name), LCase("W Vector")) = 0 Then
                    Dim lVector As ComVector = Nothing
                    lVector = TryCast(lCustomProperties(i).Value, ComVector)
                    If lVector IsNot Nothing Then
                        SW_VVector.SetXyz(lVector.X, lVector.Y, lVector.Z)
                    End If
                End If
                If InStr(LCase(lCustomProperties(i).Name), LCase("W")) Then
                    Dim lVector As ComVector = Nothing
                    lVector = TryCast(lCustomProperties(i).Value, ComVector)
                    If lVector IsNot Nothing Then
                        SW_WVector.SetXyz(lVector.X, lVector.Y, lVector.Z)
                    End If
                End If


            Next
        End If

        ' Released only after the loop, since every branch above reads through this collection.
        If lCustomProperties IsNot Nothing Then
            If System.Runtime.InteropServices.Marshal.IsComObject(lCustomProperties) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(lCustomProperties)
        End If
    End Sub

    ''' <summary>
    ''' Looks up the work coordinate by the stored name; if the lookup or activation throws, the
    ''' exception is swallowed and the document is not refreshed.
    ''' </summary>
    Public Sub ActivateWorkCoordinate()
        Try


            Dim lWorkcoordinate As Esprit.WorkCoordinate = Nothing

            lWorkcoordinate = Commands.AddInApp.espApplication.Document.WorkCoordinates(Name)
            lWorkcoordinate.Activate()
            Commands.AddInApp.espApplication.Document.Refresh()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Adds a work coordinate of the feature's name: its origin and U, V and W axes as read from
    ''' the feature.
    ''' </summary>
    Public Sub CreateWorkCoordinate()
        ' Values are copied as stored, so an axis taken from a ComVector value reaches the plane
        ' without normalization.
        Dim lPlane As New Esprit.ESPPLANE
        With lPlane
            .X = SW_OriginPoint.X
            .Y = SW_OriginPoint.Y
            .Z = SW_OriginPoint.Z
            .Ux = SW_UVector.X
            .Uy = SW_UVector.Y
            .Uz = SW_UVector.Z
            .Vx = SW_VVector.X
            .Vy = SW_VVector.Y
            .Vz = SW_VVector.Z
            .Wx = SW_WVector.X
            .Wy = SW_WVector.Y
            .Wz = SW_WVector.Z
        End With
        ' Add uses the name as given; whether that name is already present is what
        ' WorkCoordinateExists reports.
        Dim lWorkcoordinate As Esprit.WorkCoordinate = Commands.AddInApp.espApplication.Document.WorkCoordinates.Add(Name)
        lWorkcoordinate.set_WorkPlane(lPlane)
        Commands.AddInApp.espApplication.Document.Refresh()
    End Sub

    Public Sub test()

    End Sub

    ''' <summary>
    ''' Walks the collection by 1-based index and compares names after lowercasing both, so "WCS1"
    ''' matches "wcs1". The COM wrapper of each non-matching entry is released before the next one
    ''' is fetched.
    ''' </summary>
    Public Function WorkCoordinateExists() As Boolean
        For i = 1 To Commands.AddInApp.espApplication.Document.WorkCoordinates.Count
            Dim lworkcoordinate As Esprit.WorkCoordinate = Nothing
            lworkcoordinate = Commands.AddInApp.espApplication.Document.WorkCoordinates(i)
            If LCase(lworkcoordinate.Name) = LCase(Name) Then
                Return True
            End If
            If System.Runtime.InteropServices.Marshal.IsComObject(lworkcoordinate) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(lworkcoordinate)
        Next
        Return False
    End Function


    ''' <summary>
    ''' Set from the feature caption; used as the key for lookup, creation and the existence check.
    ''' </summary>
    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal value As String)
            m_Name = value
        End Set
    End Property
    ''' <summary>
    ''' Created on first read, so the constructor's SetXyz calls create the object and
    ''' CreateWorkCoordinate always has an instance to read; the three axis properties follow the
    ''' same pattern.
    ''' </summary>
    Public ReadOnly Property SW_OriginPoint() As ComPoint
        Get
            If m_OriginPoint Is Nothing Then
                m_OriginPoint = New ComPointClass()
            End If
            Return m_OriginPoint
        End Get
    End Property
    Public ReadOnly Property SW_UVector() As ComVector
        Get
            If m_UVector Is Nothing Then
                m_UVector = New ComVectorClass()
            End If
            Return m_UVector
        End Get
    End Property
    Public ReadOnly Property SW_VVector() As ComVector
        Get
            If m_VVector Is Nothing Then
                m_VVector = New ComVectorClass()
            End If
            Return m_VVector
        End Get
    End Property
    Public ReadOnly Property SW_WVector() As ComVector
        Get
            If m_WVector Is Nothing Then
                m_WVector = New ComVectorClass()
            End If
            Return m_WVector
        End Get
    End Property

    ''' <summary>
    ''' Keeps the text after the last "(", strips any parentheses and splits on commas. For example,
    ''' "Point (1, 2, 3)" becomes "1, 2, 3)", then "1, 2, 3", and its parts fill X, Y and Z through
    ''' CoverttoSysUnit. A part that CDbl rejects is skipped without advancing the count, so later
    ''' numbers shift up. A fourth number is ignored, and missing ones stay 0.
    ''' </summary>
    Private Sub SetPointData(ByVal Line As String, ByRef X As Double, ByRef Y As Double, ByRef Z As Double)
        X = 0.0
        Y = 0.0
        Z = 0.0
        ' With no "(", InStrRev returns 0 and Mid starts at 1, so the whole string is kept.
        Line = Mid(Line, InStrRev(Line, "(") + 1)
        Line = Replace(Line, "(", "")
        Line = Replace(Line, ")", "")
        Dim aryValues() As String = Split(Line, ",")
        Dim lcount As Integer = 0
        For Each Value As String In aryValues
            Dim val As Double = 0.0
            Try
                val = CDbl(Value)
                If lcount = 0 Then X = CoverttoSysUnit(val)
                If lcount = 1 Then Y = CoverttoSysUnit(val)
                If lcount = 2 Then Z = CoverttoSysUnit(val)

                lcount = lcount + 1
            Catch ex As Exception
            End Try
        Next
    End Sub


#Region "IDisposable Support"
    ' To detect redundant calls

    Private disposedValue As Boolean = False

    ''' <summary>
    ''' Releases each geometry object that was created and is a COM object; disposedValue stops a
    ''' second call from releasing them again. The disposing flag does not change what is released.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If m_UVector IsNot Nothing Then
                If System.Runtime.InteropServices.Marshal.IsComObject(m_UVector) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(m_UVector)
            End If
            If m_OriginPoint IsNot Nothing Then
                If System.Runtime.InteropServices.Marshal.IsComObject(m_OriginPoint) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(m_OriginPoint)
            End If


            If m_VVector IsNot Nothing Then
                If System.Runtime.InteropServices.Marshal.IsComObject(m_VVector) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(m_VVector)
            End If


            If m_WVector IsNot Nothing Then
                If System.Runtime.InteropServices.Marshal.IsComObject(m_WVector) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(m_WVector)
            End If


        End If
        Me.disposedValue = True
    End Sub


    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
