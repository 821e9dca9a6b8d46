''' <summary>
''' Reads plane and point definitions stored as custom properties on an Esprit CAD feature and
''' rebuilds them as document planes and points. Each helper's constructor scans the feature's
''' property collection once. It fills COM point and vector objects that are created on first use.
''' The create methods then copy those values into a new Esprit plane or point and refresh the
''' document. Planes come in two layouts: one gives origin, X and normal as text, the other gives
''' origin, U and V as geometry objects. The layout recorded during the scan decides how the missing
''' third axis is derived.
''' </summary>
Public Class espPlaneHelper : Implements IDisposable
    Private Enum ePlaneType
        eSolidWorks = 1
        eOther = 2
    End Enum

    ''' <summary>
    ''' eSolidWorks is set whenever an origin, X or normal vector is parsed from text. eOther is set
    ''' when an origin, U or V arrives as a geometry object. Whichever matching property comes last
    ''' in the collection decides the value CreatePlane sees.
    ''' </summary>
    Private m_planetype As ePlaneType = ePlaneType.eSolidWorks
    Private m_Name As String
    Private m_OriginPoint As EspritGeometry.ComPoint
    Private m_XVector As EspritGeometry.ComVector
    Private m_YVector As EspritGeometry.ComVector
    Private m_NormalVector As EspritGeometry.ComVector
    ''' <summary>
    ''' Name comes from the feature caption and is the key that ActivatePlane and PlaneExists use to
    ''' find the plane later.
    ''' </summary>
    Public Sub New(ByRef oCadfeature As Esprit.CadFeature)
        Name = oCadfeature.Caption

        Dim oPropColl As EspritProperties.CustomProperties = Nothing
        ' If the cast fails, oPropColl stays Nothing, so only the name is set and the geometry
        ' keeps its defaults.
        Try
            oPropColl = CType(oCadfeature.CustomProperties, EspritProperties.CustomProperties)
        Catch ex As Exception

        End Try
        Dim X As Double
        Dim Y As Double
        Dim Z As Double
        If Not oPropColl Is Nothing Then
            ' The collection is indexed from 1. Matching is a case-insensitive substring test, so
            ' one property name can satisfy several checks below. The text branches parse Value as
            ' a string, while the later branches act only if Value is itself a ComPoint or
            ' ComVector.
            For i As Integer = 1 To oPropColl.Count
                If InStr(LCase(oPropColl(i).Name), LCase("Origin Point")) Then
                    SetPointData(oPropColl(i).Value.ToString, X, Y, Z)
                    SW_OriginPoint.SetXyz(X, Y, Z)
                    m_planetype = ePlaneType.eSolidWorks
                End If
                If InStr(LCase(oPropColl(i).Name), LCase("X Vector")) Then
                    SetPointData(oPropColl(i).Value.ToString, X, Y, Z)
                    SW_XVector.SetXyz(X, Y, Z)
                    SW_XVector.Normalize()
                    m_planetype = ePlaneType.eSolidWorks
                End If
                If InStr(LCase(oPropColl(i).Name), LCase("Normal Vector")) Then
                    SetPointData(oPropColl(i).Value.ToString, X, Y, Z)
                    SW_NormalVector.SetXyz(X, Y, Z)
                    SW_NormalVector.Normalize()
                    m_planetype = ePlaneType.eSolidWorks
                End If

                ' A name such as "Origin Point" also reaches this check. TryCast yields Nothing
                ' for a value that is not a ComPoint, so the text-parsed origin and the plane type
                ' stay as they were.
                If InStr(LCase(oPropColl(i).Name), LCase("Origin")) Then
                    Dim oDesignCenter As EspritGeometry.ComPoint = Nothing
                    oDesignCenter = TryCast(oPropColl(i).Value, EspritGeometry.ComPoint)
                    If Not oDesignCenter Is Nothing Then
                        m_planetype = ePlaneType.eOther
                        SW_OriginPoint.SetXyz(oDesignCenter.X, oDesignCenter.Y, oDesignCenter.Z)
                    End If
                End If
                ' Single letters match many names; "Normal Vector" contains both u and v. The
                ' TryCast test is what limits these branches to real vector values.
                If InStr(LCase(oPropColl(i).Name), LCase("U")) Then
                    Dim oTurningAxis As EspritGeometry.ComVector = Nothing
                    oTurningAxis = TryCast(oPropColl(i).Value, EspritGeometry.ComVector)
                    If Not oTurningAxis Is Nothing Then
                        m_planetype = ePlaneType.eOther
                        SW_XVector.SetXyz(oTurningAxis.X, oTurningAxis.Y, oTurningAxis.Z)
                    End If
                End If
                If InStr(LCase(oPropColl(i).Name), LCase("V")) Then
                    Dim oTurningAxis As EspritGeometry.ComVector = Nothing
                    oTurningAxis = TryCast(oPropColl(i).Value, EspritGeometry.ComVector)
                    If Not oTurningAxis Is Nothing Then
                        m_planetype = ePlaneType.eOther
                        SW_YVector.SetXyz(oTurningAxis.X, oTurningAxis.Y, oTurningAxis.Z)
                    End If
                End If
            Next
        End If


        ' The property collection is released here because nothing uses it after the constructor.
        If Not oPropColl Is Nothing Then
            If System.Runtime.InteropServices.Marshal.IsComObject(oPropColl) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oPropColl)
        End If
    End Sub

    ''' <summary>
    ''' Looks the plane up by Name. If no such plane exists or activation fails, the exception is
    ''' swallowed and nothing changes.
    ''' </summary>
    Public Sub ActivatePlane()
        Try
            Dim oPlane As Esprit.Plane = Commands.AddInApp.espApplication.Document.Planes.Item(Name)
            oPlane.Activate()
            Commands.AddInApp.espApplication.Document.Refresh()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Adds a plane named Name and fills its origin and U, V, W axes from the data read in the
    ''' constructor. It derives the axis the properties did not supply by a cross product.
    ''' </summary>
    Public Function CreatePlane() As Boolean
        Dim oPlane As Esprit.Plane = Commands.AddInApp.espApplication.Document.Planes.Add(Name)
        If m_planetype = ePlaneType.eOther Then
            Dim oPerpendicular As New EspritGeometry.ComVector
            ' W = U × V. For U=(1,0,0) and V=(0,1,0) the components are (0·0−0·1, 0·0−1·0,
            ' 1·1−0·0) = (0,0,1).
            oPerpendicular.SetXyz((SW_XVector.Y * SW_YVector.Z - SW_XVector.Z * SW_YVector.Y), (SW_XVector.Z * SW_YVector.X - SW_XVector.X * SW_YVector.Z), (SW_XVector.X * SW_YVector.Y - SW_XVector.Y * SW_YVector.X))
            oPerpendicular.Normalize()

            With oPlane
                .X = SW_OriginPoint.X
                .Y = SW_OriginPoint.Y
                .Z = SW_OriginPoint.Z
                .Ux = SW_XVector.X
                .Uy = SW_XVector.Y
                .Uz = SW_XVector.Z
                .Vx = SW_YVector.X
                .Vy = SW_YVector.Y
                .Vz = SW_YVector.Z
                .Wx = oPerpendicular.X
                .Wy = oPerpendicular.Y
                .Wz = oPerpendicular.Z
                .IsView = False
                .IsWork = True
            End With
            If System.Runtime.InteropServices.Marshal.IsComObject(oPerpendicular) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oPerpendicular)
            If System.Runtime.InteropServices.Marshal.IsComObject(oPlane) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oPlane)
        Else
            ' Here the normal is known, so V is derived as N × U, which keeps U, V, W
            ' right-handed. For N=(0,0,1) and U=(1,0,0) this gives (0·0−1·0, 1·1−0·0, 0·0−0·1) =
            ' (0,1,0). Normalize rescales the result to unit length.
            Dim oPerpendicular As New EspritGeometry.ComVector
            oPerpendicular.SetXyz((SW_NormalVector.Y * SW_XVector.Z - SW_NormalVector.Z * SW_XVector.Y), (SW_NormalVector.Z * SW_XVector.X - SW_NormalVector.X * SW_XVector.Z), (SW_NormalVector.X * SW_XVector.Y - SW_NormalVector.Y * SW_XVector.X))
            oPerpendicular.Normalize()

            With oPlane
                .X = SW_OriginPoint.X
                .Y = SW_OriginPoint.Y
                .Z = SW_OriginPoint.Z
                .Ux = SW_XVector.X
                .Uy = SW_XVector.Y
                .Uz = SW_XVector.Z
                .Wx = SW_NormalVector.X
                .Wy = SW_NormalVector.Y
                .Wz = SW_NormalVector.Z
                .Vx = oPerpendicular.X
                .Vy = oPerpendicular.Y
                .Vz = oPerpendicular.Z
                .IsView = False
                .IsWork = True
            End With
            If System.Runtime.InteropServices.Marshal.IsComObject(oPerpendicular) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oPerpendicular)
            If System.Runtime.InteropServices.Marshal.IsComObject(oPlane) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oPlane)
        End If
        ' Refresh redraws the document so the new plane appears.
        Commands.AddInApp.espApplication.Document.Refresh()
    End Function
    ''' <summary>
    ''' Walks the 1-based Planes collection, compares names case-insensitively, and returns on the
    ''' first match.
    ''' </summary>
    Public Function PlaneExists() As Boolean
        For i As Integer = 1 To Commands.AddInApp.espApplication.Document.Planes.Count
            Dim oPlane As Esprit.Plane = Commands.AddInApp.espApplication.Document.Planes.Item(i)
            If LCase(oPlane.Name) = LCase(Name) Then
                Return True
            End If
            If System.Runtime.InteropServices.Marshal.IsComObject(oPlane) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oPlane)
        Next
        Return False
    End Function

    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal Value As String)
            m_Name = Value
        End Set
    End Property

    ''' <summary>
    ''' Each geometry accessor creates its COM object on first use, so the constructor can call
    ''' SetXyz without null checks. The same instance is returned every time, so a caller that
    ''' changes it changes what CreatePlane uses.
    ''' </summary>
    Public ReadOnly Property SW_OriginPoint() As EspritGeometry.ComPoint
        Get
            If m_OriginPoint Is Nothing Then
                m_OriginPoint = New EspritGeometry.ComPoint
            End If
            Return m_OriginPoint
        End Get
    End Property

    Public ReadOnly Property SW_XVector() As EspritGeometry.ComVector
        Get
            If m_XVector Is Nothing Then
                m_XVector = New EspritGeometry.ComVector
            End If
            Return m_XVector
        End Get
    End Property

    Public ReadOnly Property SW_YVector() As EspritGeometry.ComVector
        Get
            If m_YVector Is Nothing Then
                m_YVector = New EspritGeometry.ComVector
            End If
            Return m_YVector
        End Get
    End Property

    Public ReadOnly Property SW_NormalVector() As EspritGeometry.ComVector
        Get
            If m_NormalVector Is Nothing Then
                m_NormalVector = New EspritGeometry.ComVector
            End If
            Return m_NormalVector
        End Get
    End Property

    ''' <summary>
    ''' Parses the text after the last "(" as comma-separated numbers. For "Point (10, 20, 30)" the
    ''' steps give "10, 20, 30)", then "10, 20, 30", then three pieces. Each piece is passed through
    ''' Utilities.CoverttoSysUnit into X, Y and Z.
    ''' </summary>
    Private Sub SetPointData(ByVal Line As String, ByRef X As Double, ByRef Y As Double, ByRef Z As Double)
        ' The caller reuses the same X, Y, Z variables for every property. Resetting them here
        ' means coordinates missing from the text become 0 rather than keeping values from an
        ' earlier call.
        X = 0.0
        Y = 0.0
        Z = 0.0

        ' With no "(" in the text, InStrRev returns 0 and Mid starts at position 1, so the whole
        ' string is parsed.
        Line = Mid(Line, InStrRev(Line, "(") + 1)
        Line = Replace(Line, "(", "")
        Line = Replace(Line, ")", "")
        Dim arrLine As String() = Split(Line, ",")
        Dim i As Integer = 0
        ' A piece that CDbl cannot convert is skipped without advancing i, so the next numeric
        ' piece fills that slot. Pieces after the third are ignored.
        For Each strS As String In arrLine
            Dim values As Double = 0
            Try
                values = CDbl(strS)
                If i = 0 Then
                    X = Utilities.CoverttoSysUnit(values)
                End If
                If i = 1 Then
                    Y = Utilities.CoverttoSysUnit(values)
                End If
                If i = 2 Then
                    Z = Utilities.CoverttoSysUnit(values)
                End If
                i += 1
            Catch ex As Exception

            End Try
        Next

    End Sub


#Region "IDisposable Support"
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Releases the COM objects held in the geometry fields. The flag makes repeat calls do
        ' nothing.
        If Not Me.disposedValue Then
            If Not m_NormalVector Is Nothing Then If System.Runtime.InteropServices.Marshal.IsComObject(m_NormalVector) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(m_NormalVector)
            If Not m_OriginPoint Is Nothing Then If System.Runtime.InteropServices.Marshal.IsComObject(m_OriginPoint) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(m_OriginPoint)
            If Not m_XVector Is Nothing Then If System.Runtime.InteropServices.Marshal.IsComObject(m_XVector) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(m_XVector)
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
#End Region
End Class

''' <summary>
''' Follows the espPlaneHelper pattern for a single point: the constructor reads a "Reference Point"
''' property, and CreatePoint adds that point to the document.
''' </summary>
Public Class espPointHelper : Implements IDisposable
    Private m_OriginPoint As EspritGeometry.ComPoint
    Public Sub New(ByRef oCadfeature As Esprit.CadFeature)
        Dim oPropColl As EspritProperties.CustomProperties = Nothing
        Try
            oPropColl = CType(oCadfeature.CustomProperties, EspritProperties.CustomProperties)
        Catch ex As Exception

        End Try
        Dim X As Double
        Dim Y As Double
        Dim Z As Double
        If Not oPropColl Is Nothing Then
            For i As Integer = 1 To oPropColl.Count
                ' If several property names contain "Reference Point", the last one read sets the
                ' point.
                If InStr(LCase(oPropColl(i).Name), LCase("Reference Point")) Then
                    SetPointData(oPropColl(i).Value.ToString, X, Y, Z)
                    SW_OriginPoint.SetXyz(X, Y, Z)
                End If
            Next
        End If

        If Not oPropColl Is Nothing Then
            If System.Runtime.InteropServices.Marshal.IsComObject(oPropColl) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oPropColl)
        End If
    End Sub

    Friend Sub CreatePoint()
        ' Without a matching property, the point is placed at the coordinates of a freshly created
        ' ComPoint.
        Dim oPoint As Esprit.Point = Commands.AddInApp.espApplication.Document.Points.Add(SW_OriginPoint.X, SW_OriginPoint.Y, SW_OriginPoint.Z)
        Commands.AddInApp.espApplication.Document.Refresh()
        If System.Runtime.InteropServices.Marshal.IsComObject(oPoint) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oPoint)
    End Sub
    ''' <summary>
    ''' Same parsing as espPlaneHelper.SetPointData: numbers after the last "(", split on commas,
    ''' converted with Utilities.CoverttoSysUnit, and missing ones left at 0.
    ''' </summary>
    Private Sub SetPointData(ByVal Line As String, ByRef X As Double, ByRef Y As Double, ByRef Z As Double)
        X = 0.0
        Y = 0.0
        Z = 0.0

        Line = Mid(Line, InStrRev(Line, "(") + 1)
        Line = Replace(Line, "(", "")
        Line = Replace(Line, ")", "")
        Dim arrLine As String() = Split(Line, ",")
        Dim i As Integer = 0
        For Each strS As String In arrLine
            Dim values As Double = 0
            Try
                values = CDbl(strS)
                If i = 0 Then
                    X = Utilities.CoverttoSysUnit(values)
                End If
                If i = 1 Then
                    Y = Utilities.CoverttoSysUnit(values)
                End If
                If i = 2 Then
                    Z = Utilities.CoverttoSysUnit(values)
                End If
                i += 1
            Catch ex As Exception

            End Try
        Next

    End Sub


    Public ReadOnly Property SW_OriginPoint() As EspritGeometry.ComPoint
        Get
            If m_OriginPoint Is Nothing Then
                m_OriginPoint = New EspritGeometry.ComPoint
            End If
            Return m_OriginPoint
        End Get
    End Property


#Region "IDisposable Support"
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            ' Only drops the reference to the point; no COM release is made here.
            If Not m_OriginPoint Is Nothing Then m_OriginPoint = Nothing
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
#End Region
End Class
