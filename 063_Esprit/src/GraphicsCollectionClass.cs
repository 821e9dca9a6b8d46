/*
 * Wraps the COM graphics collection and also raises events from _IGraphicEvents. Objects can be
 * added one at a time from an IUnknown geometry pointer or in bulk from a VARIANT, and removed by
 * int index. They can be found from a COM pointer or from a type-and-key pair, and walked with
 * foreach. The add and lookup calls hand back IGraphicObject interfaces.
 */
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
    [ComSourceInterfaces("Esprit._IGraphicEvents\0\0"), Guid("EFA85391-384A-412C-A5FA-C58DBBF7EB9E"), ClassInterface((short)0), TypeLibType(2), ComImport]
    public partial class GraphicsCollectionClass : IGraphicsCollection, GraphicsCollection, _IGraphicEvents_Event, IEnumerable
    {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();

        /// <summary>
        /// pIComGeoBase travels as raw IUnknown rather than IDispatch, and the call returns an
        /// IGraphicObject interface.
        /// </summary>
        [DispId(1), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IGraphicObject Add([MarshalAs(UnmanagedType.IUnknown), In] object pIComGeoBase);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(3)]
        public virtual extern void Remove([In] int Index);
        /// <summary>
        /// Geos is a by-ref VARIANT, so the COM side may rewrite it. The result is a SAFEARRAY of
        /// IDispatch pointers typed as IGraphicObject, delivered to managed code as System.Array.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(6)]
        [return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType = typeof(IGraphicObject))]
        public virtual extern Array AddElements([MarshalAs(UnmanagedType.Struct), In] ref object Geos);
        /// <summary>
        /// Flag 0x40 hides this member from type-library browsers; it takes the pointer as
        /// IUnknown.
        /// </summary>
        [DispId(0x60020007), TypeLibFunc((short)0x40), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IGraphicObject FindComObject([MarshalAs(UnmanagedType.IUnknown), In] object pUnk);
        /// <summary>
        /// Key goes across as a BSTR alongside the goType enum value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(7)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern IGraphicObject ItemByLookup([In] EspritConstants.espGraphicObjectType goType, [MarshalAs(UnmanagedType.BStr), In] string Key);
    }
}
