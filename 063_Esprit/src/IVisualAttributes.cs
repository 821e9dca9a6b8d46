/*
 * Declares the COM contract for an ordered collection of VisualAttribute objects. None of the
 * members has a managed body, so the runtime forwards each call to the underlying COM object. When
 * the object is called late-bound through IDispatch, each member is identified by its DispId.
 */
namespace Esprit
{
  using System;
  using System.Collections;
  using System.Runtime.CompilerServices;
  using System.Runtime.InteropServices;

  [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
  [Guid("4193520B-2C22-43A0-96A8-FE722136731A")]
  [ComImport]
  public partial interface IVisualAttributes : IEnumerable
  {
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [DispId(1)]
    void Add([In] [MarshalAs(UnmanagedType.Interface)] VisualAttribute pVal);

    /// <summary>
    /// IndexOrObject is marshaled as a VARIANT, so either a position or an element can be passed.
    /// </summary>
    [DispId(3)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    void Remove([In] [MarshalAs(UnmanagedType.Struct)] object IndexOrObject);

    /// <summary>
    /// DispId -4 is the standard enumerator slot. The custom marshaler wraps the returned
    /// IEnumVARIANT as an IEnumerator, which lets foreach walk the collection from C#.
    /// </summary>
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
    [DispId(-4)]
    new IEnumerator GetEnumerator();

    [DispId(6)]
    [return: MarshalAs(UnmanagedType.Interface)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    VisualAttribute Find([In] [MarshalAs(UnmanagedType.IDispatch)] object TheObject);

    /// <summary>
    /// IndexOf and Contains both receive the element as a COM interface pointer, not as a VARIANT.
    /// </summary>
    [DispId(7)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    int IndexOf([In] [MarshalAs(UnmanagedType.Interface)] VisualAttribute VisualAttribute);

    [DispId(8)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    bool Contains([In] [MarshalAs(UnmanagedType.Interface)] VisualAttribute VisualAttribute);

    [DispId(9)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    void RemoveAll();

    /// <summary>
    /// Index is a plain int here, unlike Remove, which takes a VARIANT.
    /// </summary>
    [DispId(10)]
    [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
    void Insert([In] int Index, [In] [MarshalAs(UnmanagedType.Interface)] VisualAttribute pVal);
  }
}
