/*
 * Declares the COM interop interfaces through which managed code drives the simulation engine's
 * tool shanks, profiles, rest-material results, saved stock, solids, spindles, stations and steady
 * rests. Every member is an InternalCall with no body, so the runtime forwards each call to the
 * COM object behind the interface. The Guid on each interface names the COM interface that the
 * object is queried for. The collection interfaces share one shape: Add, Remove by a VARIANT
 * index, and an enumerator bridged from IEnumVARIANT, with most also having Count and a default
 * indexer. ISimuObjectInternal is a hidden interface covering session notifications, synchronized
 * movement steps, positions and parent links.
 */
namespace EspritSimulation
{
    using System;
    using System.Collections;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// FDual lets callers reach members either through the vtable or through IDispatch by DispId.
    /// For a ComImport interface the declaration order sets the vtable slots, so reordering members
    /// or changing DispIds breaks calls into the COM object.
    /// </summary>
    [Guid("362402C7-F87E-4B97-A971-A0CA208CD4B3"), ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface ISimuMillToolShank : ISimuToolShank
    {
        /// <summary>
        /// The filename crosses as a BSTR. Because bBinary has no MarshalAs, COM interop marshals
        /// it as a VARIANT_BOOL.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(6)]
        void SaveAsSTL([In, MarshalAs(UnmanagedType.BStr)] string filename, bool bBinary);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1a)]
        void DefineSTL([In, MarshalAs(UnmanagedType.BStr)] string filename);
        /// <summary>
        /// SimuProfile is a class type marshalled as Interface, so the runtime passes the COM
        /// object's default interface pointer rather than a managed reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x29)]
        void Define([In, MarshalAs(UnmanagedType.Interface)] SimuProfile pProfile);
    }

    /// <summary>
    /// FHidden keeps this interface out of type-library browsers. It is still dual and
    /// dispatchable, so late-bound calls by DispId reach it.
    /// </summary>
    [Guid("F7505CD2-3885-4098-8A5A-266DB1134AA7"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), ComImport]
    public interface ISimuObjectInternal
    {
        [DispId(1), MethodImpl(MethodImplOptions.InternalCall)]
        void BeforeSessionBegin();
        [DispId(2), MethodImpl(MethodImplOptions.InternalCall)]
        void AfterSessionBegin([In] int Session);
        [DispId(3), MethodImpl(MethodImplOptions.InternalCall)]
        void BeforeSessionEnd();
        [DispId(4), MethodImpl(MethodImplOptions.InternalCall)]
        void AfterSessionEnd();
        [DispId(5), MethodImpl(MethodImplOptions.InternalCall)]
        int GetSolidsPref();
        [DispId(6), MethodImpl(MethodImplOptions.InternalCall)]
        int GetPrim();
        [DispId(7), MethodImpl(MethodImplOptions.InternalCall)]
        void SetPrim([In] int newVal);
        [DispId(8), MethodImpl(MethodImplOptions.InternalCall)]
        int GetMwAssembly();
        /// <summary>
        /// Returns the same interface type, so a parent can be walked upward one call at a time.
        /// IntSetInternalParent is the matching setter.
        /// </summary>
        [DispId(9), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        ISimuObjectInternal GetInternalParent();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(10)]
        void IntBeginSyncMovement();
        [DispId(11), MethodImpl(MethodImplOptions.InternalCall)]
        void IntBeginSyncStep();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(12)]
        void IntMoveDirect([In] double Val);
        /// <summary>
        /// V is passed by reference, so the COM side receives the address of the caller's double.
        /// bHandled goes by value as a VARIANT_BOOL.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(13)]
        void IntTranslateFromParent([In] ref double V, bool bHandled);
        /// <summary>
        /// The four point and vector arguments go by reference as addresses of the caller's
        /// doubles. The angle and flag are copied by value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(14)]
        void IntRotateFromParent([In] ref double InitPt, [In] ref double InitV, [In] ref double CurrPt, [In] ref double CurrV, [In] double ang, [In] bool bHandled);
        /// <summary>
        /// Unlike the neighbouring members, pVal carries no In attribute, so this parameter is
        /// declared to hand a value back through the caller's double.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(15)]
        void IntGetAxisMovement(ref double pVal);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x10)]
        void IntEndSyncStep();
        [DispId(0x11), MethodImpl(MethodImplOptions.InternalCall)]
        void IntEndSyncMovement();
        [DispId(0x12), MethodImpl(MethodImplOptions.InternalCall)]
        void IntOnToolSelect([In] int Prim, [In] bool bSelect);
        [DispId(0x13), MethodImpl(MethodImplOptions.InternalCall)]
        void IntGetPosition([In] ref double Pos);
        [DispId(20), MethodImpl(MethodImplOptions.InternalCall)]
        void IntSetInternalParent([In, MarshalAs(UnmanagedType.Interface)] ISimuObjectInternal pVal);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x15)]
        void IntSetInternalSim([In, MarshalAs(UnmanagedType.Interface)] ISimuBaseInternal pVal);
        /// <summary>
        /// Internal is a type named elsewhere and is passed as an interface pointer. bSet is a
        /// VARIANT_BOOL.
        /// </summary>
        [DispId(0x16), MethodImpl(MethodImplOptions.InternalCall)]
        void IntLinkToolAssem([In, MarshalAs(UnmanagedType.Interface)] Internal pTool, [In] bool bSet);
        [DispId(0x17), MethodImpl(MethodImplOptions.InternalCall)]
        void SetIsLathe();
        [DispId(0x18), MethodImpl(MethodImplOptions.InternalCall)]
        void IntGetOriginOffset([In] ref double Pos);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x19)]
        void RenderModeChanged();
    }

    /// <summary>
    /// The collection shape shown below matches the interfaces that follow, but this one has no
    /// Count or indexer, so it can only be walked by enumeration.
    /// </summary>
    [ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDual), Guid("959B552E-B004-4607-A356-0D64E99BB155")]
    public interface ISimuProfile : IEnumerable
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1)]
        void Add([In, MarshalAs(UnmanagedType.IDispatch)] object pObj);
        /// <summary>
        /// Index crosses as a VARIANT, so the caller may pass any value the COM side accepts as an
        /// index.
        /// </summary>
        [DispId(3), MethodImpl(MethodImplOptions.InternalCall)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// IndexBefore is a VARIANT like the Remove index.
        /// </summary>
        [DispId(4), MethodImpl(MethodImplOptions.InternalCall)]
        void Insert([In, MarshalAs(UnmanagedType.IDispatch)] object pObj, [In, MarshalAs(UnmanagedType.Struct)] object IndexBefore);
        /// <summary>
        /// DispId -4 is DISPID_NEWENUM and FRestricted hides it from scripting. The custom
        /// marshaler wraps the returned IEnumVARIANT as an IEnumerator so foreach works. The new
        /// modifier makes this COM-backed method replace IEnumerable.GetEnumerator.
        /// </summary>
        [DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted), MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
    }

    [ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), Guid("E383E0BE-FCA2-4F63-91C3-1133795806C3")]
    public interface ISimuProfiles : IEnumerable
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1)]
        void Add([In, MarshalAs(UnmanagedType.Interface)] SimuProfile pObj);
        [DispId(3), MethodImpl(MethodImplOptions.InternalCall)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
        /// <summary>
        /// The getter uses DispId 2, the same number the property itself carries.
        /// </summary>
        [DispId(2)]
        int Count { [MethodImpl(MethodImplOptions.InternalCall), DispId(2)] get; }
        /// <summary>
        /// DispId 0 is DISPID_VALUE, making this the default member, so a late-bound
        /// collection(index) call resolves here. The result is a SimuProfile wrapping the returned
        /// interface pointer.
        /// </summary>
        [DispId(0)]
        SimuProfile this[[In, MarshalAs(UnmanagedType.Struct)] object Index] { [DispId(0), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get; }
    }

    [ComImport, Guid("94A0A8C8-8196-44B0-B93D-B0D1D4A22DEE"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface ISimuRestMaterial
    {
        /// <summary>
        /// The members here are read-only getters, so a rest-material result can only be inspected
        /// through this interface.
        /// </summary>
        [DispId(1)]
        double Depth { [DispId(1), MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(2)]
        double Area { [DispId(2), MethodImpl(MethodImplOptions.InternalCall)] get; }
        /// <summary>
        /// Point comes back as an untyped IDispatch object, so callers must cast or late-bind to
        /// use it.
        /// </summary>
        [DispId(3)]
        object Point { [DispId(3), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.IDispatch)] get; }
        [DispId(4)]
        SimuProfile Profile { [DispId(4), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Interface)] get; }
    }

    [ComImport, TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDual), Guid("265BB7FA-610D-41BE-B517-65FA82861F93")]
    public interface ISimuRestMaterials : IEnumerable
    {
        /// <summary>
        /// Add and Remove are hidden from browsers by FHidden. They stay callable.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FHidden), MethodImpl(MethodImplOptions.InternalCall), DispId(1)]
        void Add([In, MarshalAs(UnmanagedType.Interface)] ISimuRestMaterial pObj);
        [MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FHidden), DispId(3)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// This is the same DISPID_NEWENUM bridge as on the profile collections.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), TypeLibFunc(TypeLibFuncFlags.FRestricted), DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
        [DispId(2)]
        int Count { [DispId(2), MethodImpl(MethodImplOptions.InternalCall)] get; }
        [DispId(0)]
        ISimuRestMaterial this[[In, MarshalAs(UnmanagedType.Struct)] object Index] { [MethodImpl(MethodImplOptions.InternalCall), DispId(0)] [return: MarshalAs(UnmanagedType.Interface)] get; }
    }

    [Guid("70FA7A82-7C93-4283-AE3C-76B7E6A300C4"), ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface ISimuSavedStock
    {
        /// <summary>
        /// The getter is hidden from browsers and read-only. It returns a plain integer identifier.
        /// </summary>
        [DispId(1)]
        int SolidId { [DispId(1), TypeLibFunc(TypeLibFuncFlags.FHidden), MethodImpl(MethodImplOptions.InternalCall)] get; }
    }

    [Guid("C29729AA-719F-49F7-8003-ADF1F10D4733"), ComImport, TypeLibType(TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface ISimuSolid
    {
        /// <summary>
        /// The getter and setter share DispId 4. IDispatch tells them apart by invoke kind,
        /// property get versus property put, and the string crosses as a BSTR in both directions.
        /// </summary>
        [DispId(4)]
        string Key { [DispId(4), MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; [DispId(4), MethodImpl(MethodImplOptions.InternalCall)] [param: In, MarshalAs(UnmanagedType.BStr)] set; }
        [MethodImpl(MethodImplOptions.InternalCall), DispId(6)]
        void SaveAsSTL([In, MarshalAs(UnmanagedType.BStr)] string filename, bool bBinary);
    }

    [Guid("3E1DA3A8-5CAF-43EB-A291-54D9E95ECDD9"), ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface ISimuSpindle
    {
        /// <summary>
        /// The point and the two direction arguments are passed as IDispatch objects, so each must
        /// expose that interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1d)]
        void SetInitialOrientation([In, MarshalAs(UnmanagedType.IDispatch)] object Pt, [In, MarshalAs(UnmanagedType.IDispatch)] object U, [In, MarshalAs(UnmanagedType.IDispatch)] object V);
        [DispId(0x22), MethodImpl(MethodImplOptions.InternalCall)]
        void Define();
        /// <summary>
        /// AttachStock and DetachStock take the stock as its default interface pointer. The pairing
        /// of their names implies a stock attached here is later detached with the same object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x24)]
        void AttachStock([In, MarshalAs(UnmanagedType.Interface)] SimuStock pStock);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x25)]
        void DetachStock([In, MarshalAs(UnmanagedType.Interface)] SimuStock pStock);
    }

    [ComImport, TypeLibType(TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("D3667CC1-4CE7-4096-9A12-08433B3D0867")]
    public interface ISimuStations : IEnumerable
    {
        /// <summary>
        /// Stations are added as SimuStation class instances marshalled to their default interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1)]
        void Add([In, MarshalAs(UnmanagedType.Interface)] SimuStation pObj);
        [DispId(3), MethodImpl(MethodImplOptions.InternalCall)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
        [DispId(2)]
        int Count { [MethodImpl(MethodImplOptions.InternalCall), DispId(2)] get; }
        /// <summary>
        /// The default indexer returns a SimuStation wrapper around the interface pointer the COM
        /// side hands back.
        /// </summary>
        [DispId(0)]
        SimuStation this[[In, MarshalAs(UnmanagedType.Struct)] object Index] { [MethodImpl(MethodImplOptions.InternalCall), DispId(0)] [return: MarshalAs(UnmanagedType.Interface)] get; }
    }

    [ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable), Guid("8482F0AF-76E4-479B-92D9-50862464FE50")]
    public interface ISimuSteadyRest
    {
        /// <summary>
        /// DispIds are scoped per interface, so sharing 0x1d with ISimuSpindle causes no clash.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1d)]
        void SetInitialOrientation([In, MarshalAs(UnmanagedType.IDispatch)] object Pt, [In, MarshalAs(UnmanagedType.IDispatch)] object U, [In, MarshalAs(UnmanagedType.IDispatch)] object V);
        /// <summary>
        /// Define here is DispId 30 while the spindle's Define is 0x22. Late-bound callers must use
        /// the number of the interface they actually hold.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(30)]
        void Define();
    }
}
