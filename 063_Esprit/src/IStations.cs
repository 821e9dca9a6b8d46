/*
 * Declares the COM collection of stations. Add creates and returns a new Esprit.Station, Remove
 * takes a VARIANT index, and the enumerator lets foreach walk the items.
 */
namespace Esprit
{
    using System;
    using System.Collections;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.CustomMarshalers;

    [TypeLibType((TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)), ComImport, Guid("5F98EC29-7850-46D4-B86F-3B8BE8C3D8E0")]
    public partial interface IStations : IEnumerable
    {
        /// <summary>
        /// Add takes no arguments, so any setup of the new station goes through the returned
        /// object.
        /// </summary>
        [DispId(1), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        Esprit.Station Add();
        [DispId(3), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void Remove([MarshalAs(UnmanagedType.Struct), In] object Index);
        /// <summary>
        /// FRestricted keeps the enumerator out of browsers, while DISPID_NEWENUM (-4) and the
        /// EnumeratorToEnumVariantMarshaler expose the COM IEnumVARIANT as an IEnumerator for
        /// foreach.
        /// </summary>
        [DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
    }
}
