/*
 * Delegate type for handlers of the axis-limit event.
 */
namespace EspritSimulation
{
    #pragma warning disable 1591
    #pragma warning disable 1574

    /// <summary>
    /// Mirrors _ISimuEvents.OnAxisLimitsExceeded: an ISimuAxis interface pointer plus the position
    /// as a by-value double.
    /// </summary>
    [global::System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void _ISimuEvents_OnAxisLimitsExceededEventHandler([global::System.Runtime.InteropServices.InAttribute()] [global::System.Runtime.InteropServices.MarshalAsAttribute(global::System.Runtime.InteropServices.UnmanagedType.Interface)] ISimuAxis pAxis, [global::System.Runtime.InteropServices.InAttribute()] double Pos);
}
    #pragma warning restore 1591
