Imports System.Runtime.InteropServices

''' <summary>
''' The interface through which the CAM host calls NorratoDBManager (created by its ProgId). Dual, so the
''' host may bind early or late; COM has no overloads, so each LoadExpertTracking has its own DispId.
''' </summary>
<Guid("5B3D8E47-2C1A-4F96-8E0B-7D4A6C2E9F13"), InterfaceType(ComInterfaceType.InterfaceIsDual)>
Public Interface INorratoDB

    <DispId(1)>
    Function LoadExpertSystem() As <MarshalAs(UnmanagedType.VariantBool)> Boolean

    <DispId(2)>
    Function RefreshExpertSystem() As <MarshalAs(UnmanagedType.VariantBool)> Boolean

    <DispId(3)>
    Function GetValues(<MarshalAs(UnmanagedType.U4)> ByVal i As Integer) As <MarshalAs(UnmanagedType.R8)> Double

    <DispId(4)>
    Function LoadExpertTracking(Optional ByVal unit As SelnoLia.Unit = SelnoLia.Unit.Inch, Optional ByVal dType As SelnoLia.DatabaseType = SelnoLia.DatabaseType.NorratoDefaultDatabase, <[In](), Out()> Optional ByVal dbp As DBParams = Nothing) As Boolean

    <DispId(5)>
    Function GetValueLength() As <MarshalAs(UnmanagedType.U4)> Integer

    <DispId(6)>
    Function GetParams() As DBParams

    <DispId(7)>
    Function LoadExpertTracking(<[In](), Out()> ByVal dbp As DBParams) As Boolean

    <DispId(8)>
    Function GetDouble(ByVal i As Integer) As Double()

End Interface
