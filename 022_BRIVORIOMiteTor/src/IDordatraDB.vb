Imports System.Runtime.InteropServices

''' <summary>
''' The interface through which the CAM host calls DordatraDBManager (created by its ProgId). Dual, so
''' the host may bind early or late; COM has no overloads, so each LoadExpertTracking has its own
''' DispId.
''' </summary>
<Guid("5B8D2F41-6C3E-4A7B-9D12-3E4F5A6B7C8D"), InterfaceType(ComInterfaceType.InterfaceIsDual)>
Public Interface IDordatraDB

    <DispId(1)>
    Function LoadExpertSystem(Optional ByVal en As DordatraEnums.Unit = DordatraEnums.Unit.Inch) As <MarshalAs(UnmanagedType.VariantBool)> Boolean

    <DispId(2)>
    Function RefreshExpertSystem() As <MarshalAs(UnmanagedType.VariantBool)> Boolean

    <DispId(3)>
    Function GetValues(<MarshalAs(UnmanagedType.U4)> ByVal i As Integer) As <MarshalAs(UnmanagedType.R8)> Double

    <DispId(4)>
    Function LoadExpertTracking(Optional ByVal en As DordatraEnums.Unit = DordatraEnums.Unit.Inch, Optional ByVal dType As DordatraEnums.DatabaseType = DordatraEnums.DatabaseType.DordatraDefaultDatabase, <[In](), Out()> Optional ByVal dbp As DBParams = Nothing) As Boolean

    <DispId(5)>
    Function GetValueLength() As <MarshalAs(UnmanagedType.U4)> Integer

    <DispId(6)>
    Function GetParams() As DBParams

    <DispId(7)>
    Function LoadExpertTracking(<[In](), Out()> ByVal dbp As DBParams) As Boolean

    ''' <summary>The cuts chosen with the last LoadExpertTracking, with their generator settings.</summary>
    <DispId(8)>
    Function GetCuts() As Cuts

End Interface
