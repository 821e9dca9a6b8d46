/*
 * Declares the COM contracts through which managed code works with a simulation component: a
 * collection of axes, a single axis, a hidden internal interface and a block solid. Each interface
 * is marked ComImport with a fixed GUID and dual, dispatchable type-library flags. The runtime
 * therefore forwards every call to the underlying COM object, either through the vtable or
 * late-bound through IDispatch by DispId. Objects move between the contracts as interface
 * pointers: axes are added to and fetched from the collection, an axis links parent and child
 * assemblies, and the internal interface receives axes, tools and solids.
 */
namespace EspritSimulation
{
    using System;
    using System.Collections;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// The GUID must match the COM interface identifier, because the runtime uses it when casting a
    /// COM object to this type. Members are laid out as vtable slots in declaration order, so
    /// reordering them would send early-bound calls to the wrong slot.
    /// </summary>
    [ComImport, Guid("711E4B06-285C-4D56-B9D0-93AB6EDEF7BD"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface ISimuAxes : IEnumerable
    {
        /// <summary>
        /// DispId 0 is DISPID_VALUE, which makes this indexer the default member for late-bound
        /// callers. Index is marshaled as a VARIANT, so the COM side receives whatever type the
        /// caller boxes.
        /// </summary>
        [DispId(0)]
        ISimuAxis this[[In, MarshalAs(UnmanagedType.Struct)] object Index] { [MethodImpl(MethodImplOptions.InternalCall), DispId(0)] [return: MarshalAs(UnmanagedType.Interface)] get; }
        /// <summary>
        /// The axis crosses as a COM interface pointer rather than being copied; the collection
        /// works with the same object the caller holds.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(1)]
        void Add([In, MarshalAs(UnmanagedType.Interface)] ISimuAxis pObj);
        [DispId(2)]
        int Count { [MethodImpl(MethodImplOptions.InternalCall), DispId(2)] get; }
        /// <summary>
        /// Remove takes the same VARIANT-typed Index as the indexer, so whatever selects an element
        /// there is passed the same way here.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(3)]
        void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// DispId -4 is DISPID_NEWENUM. The custom marshaler wraps the COM enumerator as an
        /// IEnumerator, which is what lets foreach walk the axes. FRestricted keeps it out of
        /// normal type-library browsing. The new modifier replaces the IEnumerable method so that
        /// this marshaled version is the one called.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Every get and set pair below shares one DispId, as COM property accessors do, so a property
    /// has a single number whether read or written.
    /// </summary>
    [ComImport, Guid("BC1B2C3F-DAD7-4F18-8BC0-BF1292CA0912"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface ISimuAxis
    {
        /// <summary>
        /// The point and vector come back as IDispatch objects with no managed type here; callers
        /// must use late binding or cast them to a known interface.
        /// </summary>
        [DispId(1)]
        object AxisPoint { [MethodImpl(MethodImplOptions.InternalCall), DispId(1)] [return: MarshalAs(UnmanagedType.IDispatch)] get; }
        [DispId(2)]
        object AxisVector { [MethodImpl(MethodImplOptions.InternalCall), DispId(2)] [return: MarshalAs(UnmanagedType.IDispatch)] get; }
        /// <summary>
        /// The plain double crosses by value, and the interface itself sets no range on it.
        /// </summary>
        [DispId(3)]
        double Position { [MethodImpl(MethodImplOptions.InternalCall), DispId(3)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(3)] [param: In] set; }
        [DispId(4)]
        bool Locked { [MethodImpl(MethodImplOptions.InternalCall), DispId(4)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(4)] [param: In] set; }
        /// <summary>
        /// Parent and Child are both settable ISimuAssembly references, so an axis can be attached
        /// between two assemblies from managed code.
        /// </summary>
        [DispId(5)]
        ISimuAssembly Parent { [MethodImpl(MethodImplOptions.InternalCall), DispId(5)] [return: MarshalAs(UnmanagedType.Interface)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(5)] [param: In, MarshalAs(UnmanagedType.Interface)] set; }
        [DispId(6)]
        ISimuAssembly Child { [MethodImpl(MethodImplOptions.InternalCall), DispId(6)] [return: MarshalAs(UnmanagedType.Interface)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(6)] [param: In, MarshalAs(UnmanagedType.Interface)] set; }
        /// <summary>
        /// The BStr marshaling converts between a .NET string and a COM BSTR in both directions.
        /// </summary>
        [DispId(7)]
        string Key { [MethodImpl(MethodImplOptions.InternalCall), DispId(7)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(7)] [param: In, MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(8)]
        double MinPosition { [MethodImpl(MethodImplOptions.InternalCall), DispId(8)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(8)] [param: In] set; }
        [DispId(9)]
        double MaxPosition { [MethodImpl(MethodImplOptions.InternalCall), DispId(9)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(9)] [param: In] set; }
        /// <summary>
        /// In a COM interface a bool is marshaled as a VARIANT_BOOL by default, so this flag
        /// crosses as a two-byte COM boolean.
        /// </summary>
        [DispId(10)]
        bool CheckLimits { [MethodImpl(MethodImplOptions.InternalCall), DispId(10)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(10)] [param: In] set; }
    }

    /// <summary>
    /// FHidden keeps this interface out of normal type-library listings. Several members take
    /// primitive handles as plain ints, and others pass ISimuTool, ISimuAxis or ISimuObjectInternal
    /// references in.
    /// </summary>
    [ComImport, Guid("84EEBDFE-DEF9-46AD-8F4A-A71F04842E50"), TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface ISimuBaseInternal
    {
        [DispId(1)]
        int Session { [MethodImpl(MethodImplOptions.InternalCall), DispId(1)] get; }
        /// <summary>
        /// pVal and pReflective are ref parameters, so the COM side writes its results back into
        /// the caller's variables. Both must be initialised before the call, as C# requires.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(2)]
        void GetMaterial(int Color, [MarshalAs(UnmanagedType.BStr)] string Key, [MarshalAs(UnmanagedType.BStr)] string key2, ref int pVal, ref bool pReflective);
        /// <summary>
        /// The parameter type is named Internal as it stands; it crosses as a COM interface
        /// pointer.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(3)]
        void OnToolCut([In, MarshalAs(UnmanagedType.Interface)] Internal pTool);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(4)]
        void OnSolidAdd([In, MarshalAs(UnmanagedType.Interface)] ISimuObjectInternal pVal);
        [DispId(5)]
        bool SyncMode { [MethodImpl(MethodImplOptions.InternalCall), DispId(5)] get; }
        /// <summary>
        /// The int Prim is an opaque handle. RegisterPrim pairs it with a type code, and
        /// UnRegisterPrim and IsRegisteredPrimVoid take the same handle back.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(6)]
        void RegisterPrim([In] int Prim, [In] int nType);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(7)]
        void OnSelectTool([In, MarshalAs(UnmanagedType.Interface)] ISimuTool pTool, [In] bool bSel);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(8)]
        void OnSelectHolder([In] int Prim, [In] bool bSel);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(9)]
        void SetToolFeed([In] int Prim, [In] bool bFeed);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(10)]
        void OnActivateTool([In, MarshalAs(UnmanagedType.Interface)] ISimuTool pTool, [In] bool bSel);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(11)]
        void SetToolClash([In] int Prim);
        [DispId(12)]
        bool HaveLights { [MethodImpl(MethodImplOptions.InternalCall), DispId(12)] get; }
        [DispId(13)]
        bool HaveBackground { [MethodImpl(MethodImplOptions.InternalCall), DispId(13)] get; }
        [MethodImpl(MethodImplOptions.InternalCall), DispId(14)]
        void UnRegisterPrim([In] int Prim);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(15)]
        void OnRenderModeChanged([In] espSimuRenderMode mode);
        /// <summary>
        /// DispIds here switch to hex: 0x10 is 16 and continues the decimal run that ended at 15,
        /// and 0x15 is 21, which follows DispId(20).
        /// </summary>
        [DispId(0x10)]
        bool BlackEdges { [MethodImpl(MethodImplOptions.InternalCall), DispId(0x10)] get; }
        [DispId(0x11)]
        bool RenderEdges { [MethodImpl(MethodImplOptions.InternalCall), DispId(0x11)] get; }
        /// <summary>
        /// Receives the axis, a position and a bMax flag. The flag distinguishes two cases, which
        /// the names suggest are the upper and lower limits.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x12)]
        void ReportLimitExceeded([In, MarshalAs(UnmanagedType.Interface)] ISimuAxis pAxis, [In] double Pos, [In] bool bMax);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x13)]
        void OnSelectShank([In] int Prim, [In] bool bSel);
        /// <summary>
        /// DispId(20) is written in decimal but equals 0x14, so the numbers stay consecutive
        /// between 0x13 and 0x15.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(20)]
        bool IsRegisteredPrimVoid([In] int Prim);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x15)]
        void UpdateInteraction();
    }

    /// <summary>
    /// Members of ISimuSolid are not redeclared here, and the DispIds restart at 1 for this
    /// interface.
    /// </summary>
    [ComImport, Guid("D8231494-4C79-4B43-BD0C-2BD1C6EE9F2B"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface ISimuBlock : ISimuSolid
    {
        /// <summary>
        /// ComAliasName only records that the uint is an OLE_COLOR; the value crosses as a plain
        /// 32-bit number.
        /// </summary>
        [DispId(1), ComAliasName("stdole.OLE_COLOR")]
        uint Color { [MethodImpl(MethodImplOptions.InternalCall), DispId(1)] [return: ComAliasName("stdole.OLE_COLOR")] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(1)] [param: In, ComAliasName("stdole.OLE_COLOR")] set; }
        [DispId(2)]
        int Transparency { [MethodImpl(MethodImplOptions.InternalCall), DispId(2)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(2)] [param: In] set; }
        [DispId(3)]
        bool Visible { [MethodImpl(MethodImplOptions.InternalCall), DispId(3)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(3)] [param: In] set; }
        [DispId(4)]
        string Key { [MethodImpl(MethodImplOptions.InternalCall), DispId(4)] [return: MarshalAs(UnmanagedType.BStr)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(4)] [param: In, MarshalAs(UnmanagedType.BStr)] set; }
        [DispId(5)]
        bool Enabled { [MethodImpl(MethodImplOptions.InternalCall), DispId(5)] get; [MethodImpl(MethodImplOptions.InternalCall), DispId(5)] [param: In] set; }
        [MethodImpl(MethodImplOptions.InternalCall), DispId(6)]
        void SaveAsSTL([In, MarshalAs(UnmanagedType.BStr)] string filename, bool bBinary);
        /// <summary>
        /// Hidden from type-library browsing but still callable. The two corner points cross as
        /// IDispatch objects.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x15), TypeLibFunc(TypeLibFuncFlags.FHidden)]
        void CreateRectangular([In, MarshalAs(UnmanagedType.IDispatch)] object Pt1, [In, MarshalAs(UnmanagedType.IDispatch)] object Pt2);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x16)]
        void CreateRevolved([In, MarshalAs(UnmanagedType.Interface)] SimuProfile Profile, [In, MarshalAs(UnmanagedType.IDispatch)] object AxisPoint, [In, MarshalAs(UnmanagedType.IDispatch)] object AxisVector, [In] double Tolerance);
        /// <summary>
        /// ID is a VARIANT marked Optional, so callers may leave it out.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x17)]
        void CreateBar([In] double OD, [In, MarshalAs(UnmanagedType.IDispatch)] object Point1, [In, MarshalAs(UnmanagedType.IDispatch)] object Point2, [In] double Tolerance, [In, MarshalAs(UnmanagedType.Struct), Optional] object ID);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x18)]
        void CreateSTL([In, MarshalAs(UnmanagedType.BStr)] string filename);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x19), TypeLibFunc(TypeLibFuncFlags.FHidden)]
        void CreateExtruded([In, MarshalAs(UnmanagedType.Interface)] SimuProfile Profile, double ZPlus, double ZMinus, [In] double Tolerance);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1b)]
        void SetInitialOrientation([In, MarshalAs(UnmanagedType.IDispatch)] object Pt, [In, MarshalAs(UnmanagedType.IDispatch)] object U, [In, MarshalAs(UnmanagedType.IDispatch)] object V);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1c)]
        void Translate([In, MarshalAs(UnmanagedType.IDispatch)] object V);
        /// <summary>
        /// Both corners come back through out parameters as IDispatch objects, so no input values
        /// are needed and any prior contents are overwritten.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1d)]
        void GetBoundingBox([MarshalAs(UnmanagedType.IDispatch)] out object MinPt, [MarshalAs(UnmanagedType.IDispatch)] out object MaxPt);
        /// <summary>
        /// DispId(30) is 0x1e, placing Volume between GetBoundingBox at 0x1d and Digitize at 0x1f.
        /// </summary>
        [DispId(30)]
        double Volume { [MethodImpl(MethodImplOptions.InternalCall), DispId(30)] get; }
        /// <summary>
        /// Takes a point and a vector and returns its result as an IDispatch object with no managed
        /// type here.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1f)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object Digitize([In, MarshalAs(UnmanagedType.IDispatch)] object Pt, [In, MarshalAs(UnmanagedType.IDispatch)] object V);
        /// <summary>
        /// The diameter comes back through the out parameter Dia rather than as a return value.
        /// GetInnerDiameter below takes the same point arguments.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x20)]
        void GetOuterDiameter([In, MarshalAs(UnmanagedType.IDispatch)] object Pt1, [In, MarshalAs(UnmanagedType.IDispatch)] object Pt2, out double Dia);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x21)]
        void GetInnerDiameter([In, MarshalAs(UnmanagedType.IDispatch)] object Pt1, [In, MarshalAs(UnmanagedType.IDispatch)] object Pt2, out double Dia);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x22)]
        void CreateNative([In, MarshalAs(UnmanagedType.BStr)] string filename);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x23)]
        void SaveAsNative([In, MarshalAs(UnmanagedType.BStr)] string filename);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x24)]
        void Rotate([In, MarshalAs(UnmanagedType.IDispatch)] object Pt, [In, MarshalAs(UnmanagedType.IDispatch)] object V, [In] double Angle);
        /// <summary>
        /// Takes the two corner points of CreateRectangular together with a point and U and V
        /// objects, the same trio that SetInitialOrientation accepts.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x25)]
        void CreateRectangular2([In, MarshalAs(UnmanagedType.IDispatch)] object Pt1, [In, MarshalAs(UnmanagedType.IDispatch)] object Pt2, [In, MarshalAs(UnmanagedType.IDispatch)] object Pt, [In, MarshalAs(UnmanagedType.IDispatch)] object U, [In, MarshalAs(UnmanagedType.IDispatch)] object V);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x26)]
        void CreateExtruded2([In, MarshalAs(UnmanagedType.Interface)] SimuProfile Profile, [In, MarshalAs(UnmanagedType.IDispatch)] object Pt, [In, MarshalAs(UnmanagedType.IDispatch)] object U, [In, MarshalAs(UnmanagedType.IDispatch)] object V, double ZPlus, double ZMinus, [In] double Tolerance);
        /// <summary>
        /// Returns a SimuProfile, the same type that CreateRevolved and both extrude methods
        /// accept, so its result can be fed to them.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x27)]
        [return: MarshalAs(UnmanagedType.Interface)]
        SimuProfile GenerateRotatedProfile([In, MarshalAs(UnmanagedType.IDispatch)] object AxisPt, [In, MarshalAs(UnmanagedType.IDispatch)] object AxisV, [In] double Tolerance);
    }
}
