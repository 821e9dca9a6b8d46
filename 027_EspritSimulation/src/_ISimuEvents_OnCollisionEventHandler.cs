/*
 * Delegate type for handlers of the collision event.
 */
namespace EspritSimulation
{
    #pragma warning disable 1591
    #pragma warning disable 1574

    /// <summary>
    /// Both solids are typed object and marshaled as IDispatch, as in _ISimuEvents.OnCollision, so
    /// handlers must cast or late-bind to use them.
    /// </summary>
    [global::System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _ISimuEvents_OnCollisionEventHandler([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Solid1, [global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Solid2);
}
    #pragma warning restore 1591
