/*
 * Wraps a native ruled feature as a COM-imported class that is both an ordered collection of
 * feature elements and a graphic object. Add and Insert bring elements in, Remove and RemoveAll
 * take them out, GetEnumerator makes the collection usable with foreach, and Extremity returns an
 * end point. The hidden element calls and FireProgrammableEvent are repeated as explicit
 * implementations for IGraphicObject, IFeature and IUnknownElement. Every one of them is an extern
 * runtime call, so each interface view reaches the native object directly.
 */
namespace Esprit {
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Collections;
    using System.Runtime.InteropServices.CustomMarshalers;
    using EspritGeometryBase;
    using EspritFeatures;
    using EspritConstants;
    
    
    [Guid("863C0872-5D59-4052-85BC-2D8791CE4674")]
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ClassInterface(ClassInterfaceType.None)]
    public partial class RuledFeatureClass : IRuledFeature, RuledFeature, IGraphicObject, IFeature, IUnknownElement, IEnumerable {

        /// <summary>
        /// The caller must pass at least 15 doubles. This dispatch id matches GetElement in
        /// PointClass and STL_ModelClass.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(1610743820)]
        public virtual extern void GetElement([Out, MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);
        
        /// <summary>
        /// The reverse of GetElement, with the native side declared to read 15 values.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(1610743821)]
        public virtual extern void SetElement([In, MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);
        
        [DispId(25)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void FireProgrammableEvent();
        
        /// <summary>
        /// The element crosses as a COM interface pointer. Use Insert instead to place it at a
        /// chosen position.
        /// </summary>
        [DispId(201)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Add([In, MarshalAs(UnmanagedType.Interface)] ComFeatureElement pIComFeatureElement);
        
        /// <summary>
        /// Takes a plain int, unlike PointsClass.Remove, which accepts a VARIANT.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(203)]
        public virtual extern void Remove([In] int Index);
        
        [DispId(204)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void RemoveAll();
        
        /// <summary>
        /// Dispatch id -4 marks the new-enum method. The custom marshaler adapts the native
        /// IEnumVARIANT so foreach can walk the elements.
        /// </summary>
        [DispId(-4)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVa" +
            "riantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToke" +
            "n=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();
        
        /// <summary>
        /// InsertBeforeIndex names the existing position that the new element is placed in front
        /// of.
        /// </summary>
        [DispId(205)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void Insert([In] int InsertBeforeIndex, [In, MarshalAs(UnmanagedType.Interface)] ComFeatureElement pIComFeatureElement);
        
        /// <summary>
        /// ExtModif selects which extremity to return, and the point comes back as a Point
        /// interface pointer.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(251)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Point Extremity([In] espExtremityType ExtModif);
        
        /// <summary>
        /// These explicit copies are the entry points for callers holding IGraphicObject, IFeature
        /// or IUnknownElement instead of this class, and each keeps the same 15-double array
        /// contract.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        extern void IGraphicObject.GetElement([Out, MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        extern void IGraphicObject.SetElement([In, MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);
        
        /// <summary>
        /// This explicit version is reached only through an IGraphicObject reference, and it lacks
        /// the DispId of the public method.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        extern void IGraphicObject.FireProgrammableEvent();
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        extern void IFeature.GetElement([Out, MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        extern void IFeature.SetElement([In, MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);
        
        /// <summary>
        /// Same call as the public FireProgrammableEvent, reached only through an IFeature
        /// reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        extern void IFeature.FireProgrammableEvent();
        
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        extern void IUnknownElement.GetElement([Out, MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        extern void IUnknownElement.SetElement([In, MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);
        
        /// <summary>
        /// Same call again, reached only through an IUnknownElement reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        extern void IUnknownElement.FireProgrammableEvent();
    }
}
