/*
 * Wraps a native collection of points as a COM-imported class. Add builds a point from three
 * coordinates and returns it as a Point interface, Remove deletes an entry by an index passed as a
 * VARIANT, and GetEnumerator exposes the collection to foreach.
 */
namespace Esprit {
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Collections;
    using System.Runtime.InteropServices.CustomMarshalers;
    using EspritConstants;
    
    
    [Guid("156A73A8-B8F4-4A84-8618-E3AD3C04652F")]
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ClassInterface(ClassInterfaceType.None)]
    public partial class PointsClass : IPoints, Points, IEnumerable {
        
        [DispId(1)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Point Add([In] double X, double Y, double Z);
        
        /// <summary>
        /// Index is marshaled as a VARIANT, so its kind is not fixed by this signature.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(3)]
        public virtual extern void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);
        
        /// <summary>
        /// Dispatch id -4 is the standard new-enum id. The custom marshaler turns the native
        /// IEnumVARIANT into an IEnumerator, which is what lets foreach walk the collection.
        /// </summary>
        [DispId(-4)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVa" +
            "riantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToke" +
            "n=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();
    }
}
