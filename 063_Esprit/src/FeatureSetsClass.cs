/*
 * Exposes a COM collection of feature sets. Add returns a new set, Remove takes a VARIANT index,
 * and GetEnumerator lets foreach walk the members through a custom marshaler.
 */
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
    [ComImport, Guid("F4AB23DA-3B86-4094-93E1-456EC52A3938"), TypeLibType(2), ClassInterface((short)0)]
    public partial class FeatureSetsClass : IFeatureSets, FeatureSets, IEnumerable
    {
        /// <summary>
        /// FeatureType is optional and travels as a VARIANT, so C# callers may leave it out
        /// entirely.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(1)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern FeatureSet Add([Optional, MarshalAs(UnmanagedType.Struct), In] object FeatureType);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(3)]
        public virtual extern void Remove([MarshalAs(UnmanagedType.Struct), In] object Index);

        /// <summary>
        /// Dispatch id -4 is the standard new-enum id. The custom marshaler turns the returned
        /// IEnumVARIANT into an IEnumerator, and flag 0x1 marks the member restricted.
        /// </summary>
        [DispId(-4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), TypeLibFunc((short)0x1)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();
    }
}
