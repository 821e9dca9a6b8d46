/*
 * Declares the managed view of a COM dual interface that a separate COM object implements, so C#
 * code can build, place and query a fixture solid through it. No member has a managed body.
 * InternalCall hands each call to the COM object, and each member's DispId is the dispatch number
 * late-bound callers use. The Create members take geometry arguments as IDispatch objects, a
 * SimuProfile, doubles or a BStr file name. The remaining members return results through out
 * parameters, an IDispatch object or a SimuProfile.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace EspritSimulation
{
    /// <summary>
    /// The Guid is the interface identifier the COM runtime queries for, so it must match the
    /// component's own. FDual lets calls go through the vtable or IDispatch, so neither the member
    /// order nor the DispId values may change.
    /// </summary>
    [ComImport(), Guid("18AB5EF2-DFEE-4F44-9D90-18A53E635BE9")]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface ISimuFixture : ISimuBlock
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(6)]
        void SaveAsSTL([In][MarshalAs(UnmanagedType.BStr)] string filename, Boolean bBinary);

        /// <summary>
        /// FHidden only hides this member from type-library browsers, and C# code can still call
        /// it. Pt1 and Pt2 are typed object and marshaled as IDispatch, so the compiler does not
        /// check what is passed.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(21)]
        void CreateRectangular(
            [In][MarshalAs(UnmanagedType.IDispatch)] object Pt1,
            [In][MarshalAs(UnmanagedType.IDispatch)] Object Pt2);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(22)]
        void CreateRevolved(
            [In][MarshalAs(UnmanagedType.Interface)] SimuProfile Profile,
            [In][MarshalAs(UnmanagedType.IDispatch)] Object AxisPoint,
            [In][MarshalAs(UnmanagedType.IDispatch)] Object AxisVector,
            [In] double Tolerance);

        /// <summary>
        /// ID is optional and marshaled as a VARIANT. A C# caller may omit it, and the interop
        /// layer then sends a missing-value variant instead of a number.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(23)]
        void CreateBar(
            [In] double OD,
            [In][MarshalAs(UnmanagedType.IDispatch)] Object Point1,
            [In][MarshalAs(UnmanagedType.IDispatch)] Object Point2,
            [In] double Tolerance,
            [Optional][In][MarshalAs(UnmanagedType.Struct)] Object ID);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(24)]
        void CreateSTL([In, MarshalAs(UnmanagedType.BStr)] string filename);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(25)]
        void CreateExtruded(
            [In][MarshalAs(UnmanagedType.Interface)] SimuProfile Profile,
            double ZPlus,
            double ZMinus,
            [In] double Tolerance);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(27)]
        void SetInitialOrientation(
            [In][MarshalAs(UnmanagedType.IDispatch)] Object Pt,
            [In][MarshalAs(UnmanagedType.IDispatch)] Object U,
            [In][MarshalAs(UnmanagedType.IDispatch)] Object V);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(28)]
        void Translate([In][MarshalAs(UnmanagedType.IDispatch)] Object V);

        /// <summary>
        /// Both results come back through out parameters as IDispatch objects typed as object, so
        /// callers must cast them to the interface they use.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(29)]
        void GetBoundingBox(
            [Out][MarshalAs(UnmanagedType.IDispatch)] out Object MinPt,
            [Out][MarshalAs(UnmanagedType.IDispatch)]
            out Object MaxPt);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        [DispId(31)]
        Object Digitize([In][MarshalAs(UnmanagedType.IDispatch)] Object Pt, [In][MarshalAs(UnmanagedType.IDispatch)] Object V);

        /// <summary>
        /// Dia is an out double, so the result reaches the caller through it and not as a return
        /// value. GetInnerDiameter below has the same shape.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(32)]
        void GetOuterDiameter(
            [In][MarshalAs(UnmanagedType.IDispatch)] Object Pt1,
            [In][MarshalAs(UnmanagedType.IDispatch)] Object Pt2,
            out double Dia);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(33)]
        void GetInnerDiameter(
            [In][MarshalAs(UnmanagedType.IDispatch)] Object Pt1,
            [In][MarshalAs(UnmanagedType.IDispatch)] Object Pt2,
            out double Dia);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(34)]
        void CreateNative([In][MarshalAs(UnmanagedType.BStr)] string filename);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(35)]
        void SaveAsNative([In][MarshalAs(UnmanagedType.BStr)] string filename);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(36)]
        void Rotate(
            [In][MarshalAs(UnmanagedType.IDispatch)] Object Pt,
            [In][MarshalAs(UnmanagedType.IDispatch)] Object V,
            [In] double Angle);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(37)]
        void CreateRectangular2([In][MarshalAs(UnmanagedType.IDispatch)] Object Pt1, [In][MarshalAs(UnmanagedType.IDispatch)] Object Pt2, [In][MarshalAs(UnmanagedType.IDispatch)] Object Pt, [In][MarshalAs(UnmanagedType.IDispatch)] Object U, [In][MarshalAs(UnmanagedType.IDispatch)] Object V);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(38)]
        void CreateExtruded2([In][MarshalAs(UnmanagedType.Interface)] SimuProfile Profile, [In][MarshalAs(UnmanagedType.IDispatch)] Object Pt, [In][MarshalAs(UnmanagedType.IDispatch)] Object U, [In][MarshalAs(UnmanagedType.IDispatch)] Object V, double ZPlus, double ZMinus, [In] double Tolerance);

        /// <summary>
        /// This member returns a SimuProfile as a COM interface pointer. CreateRevolved,
        /// CreateExtruded and CreateExtruded2 take that same type.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(39)]
        SimuProfile GenerateRotatedProfile([In][MarshalAs(UnmanagedType.IDispatch)] Object AxisPt, [In][MarshalAs(UnmanagedType.IDispatch)] Object AxisV, [In] double Tolerance);
    }
}
