/*
 * Delegate type for handlers of the tool selection event.
 */
namespace EspritSimulation
{
    #pragma warning disable 1591
    #pragma warning disable 1574

    /// <summary>
    /// Mirrors _ISimuEvents.OnSelectTool, with bSelect passed In by value; ComVisible(false) keeps
    /// it out of COM exposure.
    /// </summary>
    [global::System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _ISimuEvents_OnSelectToolEventHandler([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ISimuTool pTool, [global::System.Runtime.InteropServices.InAttribute()] bool bSelect);
}
    #pragma warning restore 1591
