/*
 * Delegate type for handlers of the tool activation event.
 */
namespace EspritSimulation
{
    #pragma warning disable 1591
    #pragma warning disable 1574

    /// <summary>
    /// Its signature and marshaling mirror _ISimuEvents.OnActivateTool, and ComVisible(false) keeps
    /// this delegate type out of COM exposure.
    /// </summary>
    [global::System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _ISimuEvents_OnActivateToolEventHandler([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ISimuTool pTool, [global::System.Runtime.InteropServices.InAttribute()] bool bActive);
}
    #pragma warning restore 1591
