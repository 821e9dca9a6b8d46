' Declares the COM-visible dual interface of the NC code output add-in. The fixed GUID and DispIds
' let COM clients bind to it, and each Boolean crosses COM as a 4-byte integer.
Imports System.Runtime.InteropServices

<Guid("B44D483D-6AFE-48fb-A92D-5B113218D535"), _
InterfaceType(ComInterfaceType.InterfaceIsDual)> _
Public Interface INCCodeOuput
    <DispId(1)> _
    Function LoadNCOutputSettings(ByVal App As Object, ByRef PostProcessors As Object, ByVal showDetails As Boolean, ByVal isMachineSetupCall As Boolean) As <MarshalAs(UnmanagedType.I4)> Boolean
    <DispId(2)> _
    Sub Dispose()
    <DispId(3)> _
    Function LoadEmptyNCOutputSettings(ByVal App As Object, ByRef PostProcessors As Object, ByVal showDetails As Boolean) As <MarshalAs(UnmanagedType.I4)> Boolean
End Interface
