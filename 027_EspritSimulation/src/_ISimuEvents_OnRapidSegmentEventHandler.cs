/*
 * Delegate type for handlers of the rapid segment event.
 */
namespace EspritSimulation
{
    #pragma warning disable 1591
    #pragma warning disable 1574

    /// <summary>
    /// Mirrors _ISimuEvents.OnRapidSegment, with the tool as an ISimuTool pointer and the segment
    /// as an IDispatch object that the handler must cast.
    /// </summary>
    [global::System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _ISimuEvents_OnRapidSegmentEventHandler([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ISimuTool pTool, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pSegment);
}
    #pragma warning restore 1591
