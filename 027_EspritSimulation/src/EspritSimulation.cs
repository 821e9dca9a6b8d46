/*
 * Declares the managed view of a set of COM dual interfaces for a simulation object model: a clamp
 * solid, typed collections of clamps and clashes, a hidden collection-filling interface, and a
 * comparison that holds per-band tolerances and colors. Every interface is ComImport with a fixed
 * GUID, so each call goes straight to the COM server that implements it. Geometry arguments travel
 * as late-bound IDispatch objects, file names as BSTRs, and collection indexes as VARIANTs. The
 * two collections expose a default member at DispId 0 and an enumerator at DispId -4, which is
 * what lets foreach walk them.
 */
using System.Runtime.InteropServices;

namespace EspritSimulation
{
    /// <summary>
    /// The GUID must equal the interface ID the server registers. Because the type is dual, the
    /// order of the declared members fixes their vtable slots, so reordering, inserting or deleting
    /// a member here shifts every later slot and sends calls to the wrong method even while the
    /// DispIds still match.
    /// </summary>
    [global::System.Runtime.InteropServices.TypeLibType(global::System.Runtime.InteropServices.TypeLibTypeFlags.FDual | global::System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | global::System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [global::System.Runtime.InteropServices.Guid("DB9136E2-9733-4C1D-ADAA-EDD6650A990C")]
    [global::System.Runtime.InteropServices.ComImport()]
    public interface ISimuClamp : ISimuBlock
    {
        /// <summary>
        /// The file name goes out as a BSTR. bBinary has no MarshalAs, so by the COM-interface
        /// default it is marshaled as a VARIANT_BOOL, with true sent as -1.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(6)]
        void SaveAsSTL([global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.BStr)] string filename, bool bBinary);
        /// <summary>
        /// FHidden only hides the method from type-library browsers, and managed callers can still
        /// invoke it. Both corners are IDispatch objects, so the compiler cannot catch a wrong
        /// object type, and the server decides what it accepts.
        /// </summary>
        [global::System.Runtime.InteropServices.TypeLibFunc(global::System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [global::System.Runtime.InteropServices.DispId(21)]
        void CreateRectangular([global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] object Pt1, [global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] object Pt2);
        /// <summary>
        /// The profile is passed as a typed interface pointer, while the axis point and vector are
        /// late-bound IDispatch objects. Tolerance is a plain double passed by value.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(22)]
        void CreateRevolved([global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.Interface)] SimuProfile Profile, [global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] object AxisPoint, [global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] object AxisVector, [global::System.Runtime.InteropServices.In()] double Tolerance);
        /// <summary>
        /// ID is marshaled as a VARIANT and marked Optional. Late-bound callers may leave it out,
        /// and C# 4 or later fills an omitted argument with Type.Missing, which reaches the server
        /// as a VT_ERROR VARIANT holding DISP_E_PARAMNOTFOUND.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(23)]
        void CreateBar([global::System.Runtime.InteropServices.In()] double OD, [global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] object Point1, [global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] object Point2, [global::System.Runtime.InteropServices.In()] double Tolerance, [global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.Optional()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.Struct)] object ID);
        /// <summary>
        /// Only a BSTR path is passed. Any failed HRESULT from reading the file is turned by the
        /// runtime into a COMException or a mapped managed exception, because these signatures do
        /// not preserve HRESULTs.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(24)]
        void CreateSTL([global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.BStr)] string filename);
        /// <summary>
        /// ZPlus and ZMinus have no In attribute, but as doubles passed by value they still only
        /// flow into the server.
        /// </summary>
        [global::System.Runtime.InteropServices.TypeLibFunc(global::System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [global::System.Runtime.InteropServices.DispId(25)]
        void CreateExtruded([global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.Interface)] SimuProfile Profile, double ZPlus, double ZMinus, [global::System.Runtime.InteropServices.In()] double Tolerance);
        [global::System.Runtime.InteropServices.DispId(27)]
        void SetInitialOrientation([global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] object Pt, [global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] object U, [global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] object V);
        /// <summary>
        /// The single argument is one IDispatch object, and no base point is taken.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(28)]
        void Translate([global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] object V);
        /// <summary>
        /// Both corners come back through out parameters as new IDispatch references, each wrapped
        /// in a runtime callable wrapper. Callers that must free COM objects promptly can pass each
        /// one to Marshal.ReleaseComObject.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(29)]
        void GetBoundingBox([global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] out object MinPt, [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] out object MaxPt);
        /// <summary>
        /// The result is an IDispatch marshaled to object, so callers cast it or use dynamic to
        /// reach its members.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(31)]
        [return: global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)]
        object Digitize([global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] object Pt, [global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] object V);
        /// <summary>
        /// The diameter arrives through an out double rather than a return value, so the caller
        /// must supply a variable. The two points are late-bound like the other geometry arguments.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(32)]
        void GetOuterDiameter([global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] object Pt1, [global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] object Pt2, out double Dia);
        [global::System.Runtime.InteropServices.DispId(33)]
        void GetInnerDiameter([global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] object Pt1, [global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] object Pt2, out double Dia);
        [global::System.Runtime.InteropServices.DispId(34)]
        void CreateNative([global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.BStr)] string filename);
        [global::System.Runtime.InteropServices.DispId(35)]
        void SaveAsNative([global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.BStr)] string filename);
        /// <summary>
        /// Angle is a bare double, and this declaration does not fix the unit it is read in.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(36)]
        void Rotate([global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] object Pt, [global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] object V, [global::System.Runtime.InteropServices.In()] double Angle);
        /// <summary>
        /// Unlike the hidden CreateRectangular, this method also takes Pt, U and V, the same trio
        /// that SetInitialOrientation accepts, and it is visible in browsers.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(37)]
        void CreateRectangular2([global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] object Pt1, [global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] object Pt2, [global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] object Pt, [global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] object U, [global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] object V);
        /// <summary>
        /// This extends CreateExtruded with the Pt, U and V trio placed before the two extents and
        /// the tolerance.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(38)]
        void CreateExtruded2([global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.Interface)] SimuProfile Profile, [global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] object Pt, [global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] object U, [global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] object V, double ZPlus, double ZMinus, [global::System.Runtime.InteropServices.In()] double Tolerance);
        /// <summary>
        /// The profile comes back as a typed SimuProfile interface pointer, which can be passed
        /// directly to CreateRevolved or CreateExtruded.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(39)]
        [return: global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.Interface)]
        SimuProfile GenerateRotatedProfile([global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] object AxisPt, [global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] object AxisV, [global::System.Runtime.InteropServices.In()] double Tolerance);
    }
    
    /// <summary>
    /// The type inherits IEnumerable so a C# foreach can walk the clamps, and the enumerator it
    /// uses is the DispId -4 member below.
    /// </summary>
    [global::System.Runtime.InteropServices.TypeLibType(global::System.Runtime.InteropServices.TypeLibTypeFlags.FDual | global::System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | global::System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [global::System.Runtime.InteropServices.Guid("40442D9B-E180-489F-A916-C04E0F6FAE53")]
    [global::System.Runtime.InteropServices.ComImport()]
    public interface ISimuClamps : System.Collections.IEnumerable
    {
        /// <summary>
        /// DispId 0 makes this indexer the default member, so late-bound clients can write
        /// clamps(i). Index is marshaled as a VARIANT, so an int or a string passes through as-is,
        /// and the server decides what each resolves to and where numbering starts.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(0)]
        SimuClamp this[[global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.Struct)] object Index]
        {
            [global::System.Runtime.InteropServices.DispId(0)]
            [return: global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.Interface)]
            get;
        }
        /// <summary>
        /// The clamp is passed as a typed interface pointer, not as IDispatch.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(1)]
        void Add([global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.Interface)] SimuClamp pObj);
        [global::System.Runtime.InteropServices.DispId(2)]
        int Count
        {
            [global::System.Runtime.InteropServices.DispId(2)]
            get;
        }
        /// <summary>
        /// Remove takes the same VARIANT Index as the indexer, so any form the indexer accepts is
        /// the natural one to pass here.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(3)]
        void Remove([global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// DispId -4 is DISPID_NEWENUM. The server returns an IEnumVARIANT, and
        /// EnumeratorToEnumVariantMarshaler wraps it as an IEnumerator. The new modifier hides
        /// IEnumerable.GetEnumerator so that foreach binds to this marshaled version. The marshaler
        /// is loaded from the CustomMarshalers assembly named in the string, so that assembly must
        /// be resolvable at run time.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(-4)]
        [global::System.Runtime.InteropServices.TypeLibFunc(global::System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted)]
        [return: global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new System.Collections.IEnumerator GetEnumerator();
    }
    
    /// <summary>
    /// Only a read-only CutNumber is declared, so managed code can read it but has no way to set
    /// it.
    /// </summary>
    [global::System.Runtime.InteropServices.TypeLibType(global::System.Runtime.InteropServices.TypeLibTypeFlags.FDual | global::System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | global::System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [global::System.Runtime.InteropServices.Guid("F7A4F52C-FE65-4162-BD41-77D7C5D785E4")]
    [global::System.Runtime.InteropServices.ComImport()]
    public interface ISimuClash
    {
        [global::System.Runtime.InteropServices.DispId(1)]
        int CutNumber
        {
            [global::System.Runtime.InteropServices.DispId(1)]
            get;
        }
    }
    
    /// <summary>
    /// This has the same layout as the clamp collection, but its items come back as the ISimuClash
    /// interface rather than as a class type.
    /// </summary>
    [global::System.Runtime.InteropServices.TypeLibType(global::System.Runtime.InteropServices.TypeLibTypeFlags.FDual | global::System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | global::System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [global::System.Runtime.InteropServices.Guid("75760044-A5B3-4793-849B-7CE01976C6C1")]
    [global::System.Runtime.InteropServices.ComImport()]
    public interface ISimuClashes : System.Collections.IEnumerable
    {
        [global::System.Runtime.InteropServices.DispId(0)]
        ISimuClash this[[global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.Struct)] object Index]
        {
            [global::System.Runtime.InteropServices.DispId(0)]
            [return: global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.Interface)]
            get;
        }
        /// <summary>
        /// Add and Remove are hidden only in the type library. Managed code can still call them
        /// through this interface.
        /// </summary>
        [global::System.Runtime.InteropServices.TypeLibFunc(global::System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [global::System.Runtime.InteropServices.DispId(1)]
        void Add([global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.Interface)] ISimuClash pObj);
        [global::System.Runtime.InteropServices.DispId(2)]
        int Count
        {
            [global::System.Runtime.InteropServices.DispId(2)]
            get;
        }
        [global::System.Runtime.InteropServices.TypeLibFunc(global::System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [global::System.Runtime.InteropServices.DispId(3)]
        void Remove([global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.Struct)] object Index);
        /// <summary>
        /// As with the clamp collection, DISPID_NEWENUM is marshaled to an IEnumerator, so foreach
        /// yields the clash items.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(-4)]
        [global::System.Runtime.InteropServices.TypeLibFunc(global::System.Runtime.InteropServices.TypeLibFuncFlags.FRestricted)]
        [return: global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new System.Collections.IEnumerator GetEnumerator();
    }
    
    /// <summary>
    /// The whole interface carries FHidden, so type-library browsers leave it out. Its one method
    /// takes any IDispatch, so the signature makes no check on the element type.
    /// </summary>
    [global::System.Runtime.InteropServices.TypeLibType(global::System.Runtime.InteropServices.TypeLibTypeFlags.FHidden | global::System.Runtime.InteropServices.TypeLibTypeFlags.FDual | global::System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | global::System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [global::System.Runtime.InteropServices.Guid("65BC5403-1BA9-4438-BE10-59F635AF0612")]
    [global::System.Runtime.InteropServices.ComImport()]
    public interface ISimuCollectionInternal
    {
        [global::System.Runtime.InteropServices.DispId(1)]
        void AddObject([global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.MarshalAs(UnmanagedType.IDispatch)] object pObj);
    }
    
    /// <summary>
    /// Each band has a tolerance and a color, read and written through separate Get and Set methods
    /// keyed by the same int Index.
    /// </summary>
    [global::System.Runtime.InteropServices.TypeLibType(global::System.Runtime.InteropServices.TypeLibTypeFlags.FDual | global::System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | global::System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    [global::System.Runtime.InteropServices.Guid("8C12F227-95CE-4F6F-9C41-EF9CAFCC0941")]
    [global::System.Runtime.InteropServices.ComImport()]
    public interface ISimuComparison
    {
        /// <summary>
        /// No bound for Index is given here, so an index the server rejects surfaces as an
        /// exception raised from its failed HRESULT.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(4)]
        double GetBandTolerance([global::System.Runtime.InteropServices.In()] int Index);
        [global::System.Runtime.InteropServices.DispId(5)]
        void SetBandTolerance([global::System.Runtime.InteropServices.In()] int Index, [global::System.Runtime.InteropServices.In()] double newVal);
        /// <summary>
        /// The color is an OLE_COLOR carried as uint. For an RGB value the low byte is red, then
        /// green, then blue, with a zero high byte, so pure red is 0x000000FF and pure blue is
        /// 0x00FF0000. A high byte of 0x80 marks a system color index instead.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(6)]
        [return: global::System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")]
        uint GetBandColor([global::System.Runtime.InteropServices.In()] int Index);
        /// <summary>
        /// This takes the same OLE_COLOR layout as GetBandColor returns, so passing 0x0000FF00 sets
        /// the band to pure green.
        /// </summary>
        [global::System.Runtime.InteropServices.DispId(7)]
        void SetBandColor([global::System.Runtime.InteropServices.In()] int Index, [global::System.Runtime.InteropServices.In()] [global::System.Runtime.InteropServices.ComAliasName("stdole.OLE_COLOR")] uint newVal);
    }
}
