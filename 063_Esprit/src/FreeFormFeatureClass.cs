/*
 * Wraps a COM free-form feature that acts as a graphic object, a feature, an unknown element and
 * an enumerable list all at once. Its public members forward several operations to the COM object:
 * element transfer, the programmable event, adding and removing elements, and enumeration.
 * IGraphicObject, IFeature and IUnknownElement each declare GetElement, SetElement and
 * FireProgrammableEvent, so the class also carries explicit externs for each of them. Which
 * declaration a call binds to therefore depends on the reference type it is made through. Nothing
 * runs in managed code, because the runtime dispatches every call to the same COM object.
 */
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
    [ComImport, ClassInterface((short)0), TypeLibType(2), Guid("346103F5-7684-433F-B695-E1EF19C232F9")]
    public partial class FreeFormFeatureClass : IFreeFormFeature, FreeFormFeature, IGraphicObject, IFeature, IUnknownElement, IEnumerable
    {
        /// <summary>
        /// This public method is reached through a FreeFormFeatureClass reference. The marshaler
        /// writes exactly 15 doubles, so the array needs at least that length.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), TypeLibFunc((short)0x40), DispId(0x6002000C)]
        public virtual extern void GetElement([Out, MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), TypeLibFunc((short)0x40), DispId(0x6002000D)]
        public virtual extern void SetElement([In, MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0x19)]
        public virtual extern void FireProgrammableEvent();
        /// <summary>
        /// GO goes across as an IDispatch pointer together with an element-type enum value. The new
        /// element comes back as a ComFreeFormFeatureElement interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0xc9)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern EspritFeatures.ComFreeFormFeatureElement Add([MarshalAs(UnmanagedType.IDispatch), In] object GO, [In] EspritConstants.espFreeFormElementType FreeFormFeatureElementType);
        /// <summary>
        /// Takes a plain int position, unlike the VARIANT index of FreeFormFeaturesClass.Remove.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0xcb)]
        public virtual extern void Remove([In] int Index);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0xcc)]
        public virtual extern void RemoveAll();

        /// <summary>
        /// This is the standard restricted new-enum member. Its custom marshaler adapts the COM
        /// enumerator, so foreach over this object yields its items as plain objects.
        /// </summary>
        [DispId(-4), TypeLibFunc((short)0x1), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();
        /// <summary>
        /// Explicit IGraphicObject implementation: a call to GetElement on an IGraphicObject
        /// reference lands here rather than on the public virtual method, though both reach the
        /// same COM object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), TypeLibFunc((short)0x40)]
        extern void IGraphicObject.GetElement([Out, MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), TypeLibFunc((short)0x40)]
        extern void IGraphicObject.SetElement([In, MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        extern void IGraphicObject.FireProgrammableEvent();
        /// <summary>
        /// IFeature's copy of the three shared members. Without these explicit externs, C# would
        /// map the interface onto the public virtual methods instead.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), TypeLibFunc((short)0x40)]
        extern void IFeature.GetElement([Out, MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), TypeLibFunc((short)0x40)]
        extern void IFeature.SetElement([In, MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        extern void IFeature.FireProgrammableEvent();
        /// <summary>
        /// IUnknownElement's copy, with the same 15-double contract as every other GetElement and
        /// SetElement pair here.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), TypeLibFunc((short)0x40)]
        extern void IUnknownElement.GetElement([Out, MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), TypeLibFunc((short)0x40)]
        extern void IUnknownElement.SetElement([In, MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        extern void IUnknownElement.FireProgrammableEvent();
    }
}
