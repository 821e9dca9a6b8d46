/*
 * Delegate type for handlers of the feed arc event.
 */
namespace EspritSimulation
{
    #pragma warning disable 1591
    #pragma warning disable 1574

    /// <summary>
    /// Mirrors _ISimuEvents.OnFeedArc: the tool as an ISimuTool interface pointer and the arc as an
    /// IDispatch object typed object.
    /// </summary>
    [global::System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _ISimuEvents_OnFeedArcEventHandler([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ISimuTool pTool, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pArc);
}
    #pragma warning restore 1591
