/*
 * Declares Leader, a COM graphic object interface. It exposes common object properties such as
 * type name, key, layer, color, line style, line weight and document, plus raw element access.
 * Every accessor is a runtime-implemented call into the COM object, and a property's getter and
 * setter share one DispId.
 */
namespace Esprit
{
  using EspritConstants;
  using System;
  using System.Runtime.CompilerServices;
  using System.Runtime.InteropServices;

  /// <summary>
  /// The Guid is this interface's IID, so casting a COM object to Leader makes the runtime query
  /// the object for that interface.
  /// </summary>
  [Guid("083C4E3B-EE69-470B-BE27-9DE9EBA7E002")]
  [ComImport]
  [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
  public interface Leader : IGraphicObject
  {
    /// <summary>
    /// The name comes back as a BSTR and is converted to a managed string.
    /// </summary>
    [DispId(11)]
    string TypeName { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(11)] [return: MarshalAs(UnmanagedType.BStr)] get; }

    /// <summary>
    /// Handle is hidden from type-library browsers and is returned as an unsigned 32-bit value.
    /// </summary>
    [DispId(12)]
    uint Handle { [TypeLibFunc(TypeLibFuncFlags.FHidden), DispId(12), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; }

    [DispId(13)]
    string Key { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(13)] [return: MarshalAs(UnmanagedType.BStr)] get; }

    /// <summary>
    /// Layer is both read and written as a COM interface pointer.
    /// </summary>
    [DispId(14)]
    Layer Layer { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(14)] [return: MarshalAs(UnmanagedType.Interface)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(14)] [param: MarshalAs(UnmanagedType.Interface)] [param: In] set; }

    /// <summary>
    /// Color holds an OLE_COLOR value in a uint, and ComAliasName keeps that alias visible in the
    /// type library.
    /// </summary>
    [DispId(15)]
    [ComAliasName("stdole.OLE_COLOR")]
    uint Color { [return: ComAliasName("stdole.OLE_COLOR")] [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(15)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(15)] [param: ComAliasName("stdole.OLE_COLOR")] [param: In] set; }

    [DispId(16)]
    espLineType LineType { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(16)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(16)] [param: In] set; }

    [DispId(17)]
    Document Document { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(17)] [return: MarshalAs(UnmanagedType.Interface)] get; }

    [DispId(18)]
    espGraphicObjectType GraphicObjectType { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(18)] get; }

    /// <summary>
    /// Number is hidden from type-library browsers in the same way as Handle.
    /// </summary>
    [DispId(1610743819)]
    int Number { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(1610743819), TypeLibFunc(TypeLibFuncFlags.FHidden)] get; }

    /// <summary>
    /// GetElement and SetElement move a fixed block of 15 doubles, so the array passed must hold 15
    /// values.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(TypeLibFuncFlags.FHidden)]
    [DispId(1610743820)]
    void GetElement([MarshalAs(UnmanagedType.LPArray, SizeConst=15), Out] double[] Ele);

    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(TypeLibFuncFlags.FHidden)]
    [DispId(1610743821)]
    void SetElement([MarshalAs(UnmanagedType.LPArray, SizeConst=15), In] double[] Ele);

    [DispId(19)]
    bool Grouped { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(19)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(19)] [param: In] set; }

    [DispId(20)]
    espLineWeight LineWeight { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(20)] get; [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(20)] [param: In] set; }

    /// <summary>
    /// CustomProperties comes back as an untyped IDispatch object, so callers must cast it or use
    /// late binding.
    /// </summary>
    [DispId(21)]
    object CustomProperties { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(21)] [return: MarshalAs(UnmanagedType.IDispatch)] get; }

    [DispId(22)]
    string GuiTypeName { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(22)] [return: MarshalAs(UnmanagedType.BStr)] get; }

    [DispId(23)]
    int GraphicsCollectionIndex { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(23)] get; }

    /// <summary>
    /// ComGraphicObject is likewise returned as an untyped IDispatch object.
    /// </summary>
    [DispId(24)]
    object ComGraphicObject { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(24)] [return: MarshalAs(UnmanagedType.IDispatch)] get; }

    [DispId(25)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
    void FireProgrammableEvent();
  }
}
