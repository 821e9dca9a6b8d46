/*
 * Declares the COM contract for the window collection: adding a window by name, removing one by a
 * VARIANT index, enumerating, and arranging the windows.
 */
namespace Esprit
{
  using EspritConstants;
  using System;
  using System.Collections;
  using System.Runtime.CompilerServices;
  using System.Runtime.InteropServices;

  [Guid("0426E912-B61D-42BF-AA6D-A4344CEFFECE")]
  [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
  [ComImport]
  public partial interface IWindows : IEnumerable
  {
    /// <summary>
    /// Name crosses as a BSTR, and the created window comes back as a Window interface pointer.
    /// </summary>
    [return: MarshalAs(UnmanagedType.Interface)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [DispId(1)]
    Window Add([In] [MarshalAs(UnmanagedType.BStr)] string Name);

    [DispId(3)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    void Remove([In] [MarshalAs(UnmanagedType.Struct)] object Index);

    /// <summary>
    /// The custom marshaler converts the DispId -4 enumerator into an IEnumerator, so foreach over
    /// IWindows works from C#.
    /// </summary>
    [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
    [DispId(-4)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    new IEnumerator GetEnumerator();

    /// <summary>
    /// ArrangeStyle picks the layout from the espWindowArrangement values.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [DispId(6)]
    void Arrange([In] espWindowArrangement ArrangeStyle);
  }
}
