/*
 * Declares a COM-imported point class in which every member is an extern runtime call that the
 * interop layer forwards to the native object, so no logic runs in managed code. Coordinates
 * travel in several shapes. GetXyz and SetXyz carry three doubles, and the IComPoint X, Y and Z
 * properties carry one each. Hidden calls carry fixed arrays of 3 or 15 doubles, GetCXyz takes a
 * raw pointer, and GetElements and SetElements use a SAFEARRAY of doubles. Comparison, cloning,
 * copying from another geometry object and event switching complete the surface.
 */
namespace Esprit {
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Reflection;
    using EspritConstants;
    using EspritGeometryBase;
    
    
    [Guid("7BC728B8-8949-4FA9-BD2E-35CD4A8D52FF")]
    [DefaultMember("data")]
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ClassInterface(ClassInterfaceType.None)]
    public partial class PointClass : IPoint, Point, IPointInternal, IComPoint {
/// <summary>
/// Hidden from type-library browsers. The caller must supply an array of at least 15 doubles,
/// because the native side is declared to fill exactly SizeConst=15 of them.
/// </summary>
[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(1610743820)]
        public virtual extern void GetElement([Out, MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);
        
        /// <summary>
        /// This is the reverse of GetElement with the same 15-double layout. The native side is
        /// declared to read 15 values, so a shorter array is not enough.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(1610743821)]
        public virtual extern void SetElement([In, MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);
        
        /// <summary>
        /// Dispatch id 25 is also used for this call by RuledFeatureClass and STL_ModelClass, so
        /// late-bound callers can raise it on any of them by the same id.
        /// </summary>
        [DispId(25)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void FireProgrammableEvent();
        
        /// <summary>
        /// Returns the three coordinates through out parameters. The same signature is also
        /// implemented explicitly for IPointInternal and IComPoint below, and which one runs
        /// depends on the reference type used for the call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(103)]
        public virtual extern void GetXyz(out double px, out double py, out double pz);
        
        [DispId(104)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetXyz([In] double X, [In] double Y, [In] double Z);

/// <summary>
/// This explicit implementation is reachable only by casting to IPointInternal. It carries no
/// DispId, unlike the public GetXyz.
/// </summary>
[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        extern void IPointInternal.GetXyz(out double px, out double py, out double pz);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        extern void IPointInternal.SetXyz([In] double X, [In] double Y, [In] double Z);

        /// <summary>
        /// The IntPtr is passed by value and marked In/Out. The native side can write through the
        /// address but cannot replace it, so the caller owns the memory and must keep it valid for
        /// the whole call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void GetCXyz([In, Out] IntPtr Pt);


        /// <summary>
        /// The source crosses as a COM interface pointer, so any object exposing ComGeoBase can be
        /// passed, not only another PointClass.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void AssignFrom([In, MarshalAs(UnmanagedType.Interface)] ComGeoBase pGeoBase);

        
        /// <summary>
        /// The copy is marshaled as IDispatch and typed as object, so callers must cast it to the
        /// interface they need.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual extern object Clone();
        
        /// <summary>
        /// SpecialName makes this the getter of a Type property rather than a plain method. The
        /// value is a geoElementType.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [SpecialName]
        public virtual extern geoElementType get_Type();
        
        /// <summary>
        /// This setter and get_EventsEnabled below are the two accessors of one EventsEnabled
        /// property.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [SpecialName]
        public virtual extern void set_EventsEnabled([In] bool pVal);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [SpecialName]
        public virtual extern bool get_EventsEnabled();

        /// <summary>
        /// Follows the same 15-double contract as GetElement but has no DispId attribute.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        public virtual extern void GetElement15([Out, MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        public virtual extern void SetElement15([In, MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);

        /// <summary>
        /// This explicit property is reachable only through an IComPoint reference, and each
        /// accessor is a separate runtime call. Y and Z follow the same pattern.
        /// </summary>
        extern double IComPoint.X {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]get;
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][param:In]set;
        }
        
        extern double IComPoint.Y {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]get;
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][param:In]set;
        }
        
        extern double IComPoint.Z {
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]get;
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)][param:In]set;
        }
        
        /// <summary>
        /// The third declaration of this signature, serving callers that hold an IComPoint, which
        /// is also the type that IsSame and IsSameTolerance accept.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        extern void IComPoint.SetXyz([In] double X, [In] double Y, [In] double Z);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        extern void IComPoint.GetXyz(out double pX, out double pY, out double pZ);
        
        /// <summary>
        /// The array must hold at least 3 doubles, because the native side is declared to read
        /// SizeConst=3 values.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        public virtual extern void SetElement3([In, MarshalAs(UnmanagedType.LPArray, SizeConst=3)] double[] Ele);
        
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void GetElement3([Out, MarshalAs(UnmanagedType.LPArray, SizeConst=3)] double[] Ele);
        
        /// <summary>
        /// Compares against any IComPoint passed as an interface pointer. Unlike IsSameTolerance,
        /// it takes no tolerance argument.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool IsSame([In, MarshalAs(UnmanagedType.Interface)] IComPoint ComparePoint);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern bool IsSameTolerance([In, MarshalAs(UnmanagedType.Interface)] IComPoint ComparePoint, [In] double Tolerance);
        
        /// <summary>
        /// The array goes by ref as a SAFEARRAY of VT_R8, so the native side may replace it. Its
        /// elements must be doubles, or the marshaler rejects it with a type-mismatch exception.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void SetElements([In, MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_R8)] ref Array Doubles);
        
        /// <summary>
        /// The native side decides the length of the returned double SAFEARRAY, which arrives as a
        /// System.Array.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_R8)]
        public virtual extern Array GetElements();
    }
}
