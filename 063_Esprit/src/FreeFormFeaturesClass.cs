/*
 * Wraps the COM collection of free-form features. Add takes no arguments and returns a new
 * FreeFormFeature, Remove takes a VARIANT index, and enumeration goes through the custom
 * enumerator marshaler.
 */
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
    [ComImport, Guid("06F537AA-ECD9-43FE-AC31-ED7C1BB82657"), TypeLibType(2), ClassInterface((short)0)]
    public partial class FreeFormFeaturesClass : IFreeFormFeatures, FreeFormFeatures, IEnumerable
    {
        /// <summary>
        /// Unlike FeatureSetsClass.Add, this Add has no type argument; the returned interface is
        /// the newly added feature.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(1)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern FreeFormFeature Add();

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(3)]
        public virtual extern void Remove([MarshalAs(UnmanagedType.Struct), In] object Index);

        /// <summary>
        /// Restricted new-enum member with dispatch id -4, adapted to IEnumerator so that foreach
        /// works on the collection.
        /// </summary>
        [TypeLibFunc((short)0x1), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();
    }
}
