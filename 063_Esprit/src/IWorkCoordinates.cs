/*
 * Declares the COM contract for the work coordinate collection: enumerating, adding by name, and
 * removing by name or index. It also loads and stores whole sets of work coordinates through a
 * file.
 */
namespace Esprit
{
  using System;
  using System.Collections;
  using System.Runtime.CompilerServices;
  using System.Runtime.InteropServices;

  [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
  [Guid("66DBC31B-F8B3-4F4E-98F3-197354D54BA2")]
  [ComImport]
  public partial interface IWorkCoordinates : IEnumerable
  {
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    [DispId(-4)]
    new IEnumerator GetEnumerator();

    [DispId(3)]
    [return: MarshalAs(UnmanagedType.Interface)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    WorkCoordinate Add([In] [MarshalAs(UnmanagedType.BStr)] string Name);

    /// <summary>
    /// NameOrIndex is a VARIANT, so either a string name or a numeric index can be passed.
    /// </summary>
    [DispId(5)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    void Remove([In] [MarshalAs(UnmanagedType.Struct)] object NameOrIndex);

    /// <summary>
    /// Open returns a SAFEARRAY of IDispatch pointers, which surfaces as a System.Array whose
    /// elements are WorkCoordinate objects.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType = typeof (WorkCoordinate))]
    [DispId(6)]
    Array Open([In] [MarshalAs(UnmanagedType.BStr)] string File);

    /// <summary>
    /// Save takes the same SAFEARRAY shape that Open returns, passed by ref, so an array obtained
    /// from Open can be handed back together with a file name.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [DispId(7)]
    void Save([In] [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType = typeof (WorkCoordinate))] ref Array pVal, [In] [MarshalAs(UnmanagedType.BStr)] string File);
  }
}
