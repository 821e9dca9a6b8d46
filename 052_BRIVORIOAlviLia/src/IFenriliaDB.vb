Imports System.Runtime.InteropServices

''' <summary>
''' The interface through which the CAM host calls FenriliaDBManager (created by its ProgId). Dual, so
''' the host may bind early or late; COM has no overloads, so each LoadExpertTracking has its own DispId.
''' </summary>
<Guid("7C1E5A93-4B2D-4F8E-A6C0-3D9B1E7F2A45"), InterfaceType(ComInterfaceType.InterfaceIsDual)>
Public Interface IFenriliaDB

    <DispId(1)>
    Function LoadExpertSystem(Optional ByVal en As FenriliaEnums.Unit = 0) As <MarshalAs(UnmanagedType.VariantBool)> Boolean

    <DispId(2)>
    Function RefreshExpertSystem() As <MarshalAs(UnmanagedType.VariantBool)> Boolean

    <DispId(3)>
    Function GetValues(<MarshalAs(UnmanagedType.U4)> ByVal i As Int32) As <MarshalAs(UnmanagedType.R8)> Double

    <DispId(4)>
    Function LoadExpertTracking(Optional ByVal en As FenriliaEnums.Unit = FenriliaEnums.Unit.Inch, Optional ByVal dType As FenriliaEnums.DatabaseType = FenriliaEnums.DatabaseType.FenriliaDefaultDatabase, <[In](), Out()> Optional ByVal dbp As DBParams = Nothing) As Boolean

    <DispId(5)>
    Function GetValueLength() As <MarshalAs(UnmanagedType.U4)> Int32

    <DispId(6)>
    Function GetParams() As DBParams

    <DispId(7)>
    Function LoadExpertTracking(<[In](), Out()> ByVal dbp As DBParams) As Boolean

    ''' <summary>The values of one cut: E-pack, feedrate and offset.</summary>
    <DispId(8)>
    Function GetDouble(ByVal i As Integer) As Double()

End Interface
