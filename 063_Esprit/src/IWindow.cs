/*
 * Declares the COM contract for a view window, covering fitting, refreshing, zooming, panning,
 * rotating, switching views and view masks. Each call is forwarded by the runtime to the COM
 * object, and the DispIds identify the members for late-bound callers.
 */
namespace Esprit
{
  using EspritConstants;
  using System.Runtime.CompilerServices;
  using System.Runtime.InteropServices;

  [Guid("5EA6E570-9CA8-4FA9-8ABE-EE03CBF6F1D8")]
  [ComImport]
  [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
  public partial interface IWindow
  {
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [DispId(10)]
    void Fit();

    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [DispId(11)]
    void Refresh();

    /// <summary>
    /// center is an optional VARIANT, so C# callers may leave it out, and interop then passes a
    /// missing-argument value.
    /// </summary>
    [DispId(12)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    void Zoom([In] double Scale, [Optional, In, MarshalAs(UnmanagedType.Struct)] object center);

    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [DispId(13)]
    void ZoomOut();

    /// <summary>
    /// Both positions are passed as Point interface pointers rather than as coordinate values.
    /// </summary>
    [DispId(14)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    void Pan([In] [MarshalAs(UnmanagedType.Interface)] Point position1, [In] [MarshalAs(UnmanagedType.Interface)] Point position2);

    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [DispId(15)]
    void ZoomArea([In] [MarshalAs(UnmanagedType.Interface)] Point corner1, [In] [MarshalAs(UnmanagedType.Interface)] Point corner2);

    [DispId(16)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    void Rotate([In] double Angle1, [In] double Angle2, [In] double Angle3);

    [DispId(17)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    void SetView([In] espView View);

    /// <summary>
    /// FHidden keeps this member out of type-library browsers, but it remains callable through the
    /// interface.
    /// </summary>
    [DispId(20)]
    [TypeLibFunc(TypeLibFuncFlags.FHidden)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    void SetActiveView();

    /// <summary>
    /// SimuView is passed as IDispatch, so the managed signature does not restrict which automation
    /// object is supplied.
    /// </summary>
    [DispId(23)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    void AttachSimulationView([In] [MarshalAs(UnmanagedType.IDispatch)] object SimuView);

    /// <summary>
    /// GetMask reads the flag selected by ViewMask, and SetMask writes it with the same key.
    /// </summary>
    [DispId(25)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    bool GetMask([In] espViewMaskType ViewMask);

    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [DispId(26)]
    void SetMask([In] espViewMaskType ViewMask, [In] bool newVal);

    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [DispId(29)]
    void BeginDynamics();

    [DispId(30)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    void EndDynamics();
  }
}
