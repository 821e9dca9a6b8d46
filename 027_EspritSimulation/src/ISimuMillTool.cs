/*
 * Declares a COM dual interface extending ISimuTool. Define takes a SimuProfile, and the other
 * Define members take plain doubles or a file name and tolerance. FeedSegment, RapidSegment,
 * FeedArc and Feed5AxisSegment each take IDispatch objects typed as object, so the compiler checks
 * none of their geometry arguments. GetOrientation returns two objects through out parameters,
 * matching the two that SetOrientation takes.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace EspritSimulation
{
    [ComImport, Guid("2B77C70F-FBE5-4458-A331-246FC7588974"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    public interface ISimuMillTool : ISimuTool
    {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(6)]
        void SaveAsSTL([In, MarshalAs(UnmanagedType.BStr)] string filename, Boolean bBinary);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(28)]
        void Select(bool bSelect);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(29)]
        void FeedSegment([MarshalAs(UnmanagedType.IDispatch)] Object Pt);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(30)]
        void RapidSegment([MarshalAs(UnmanagedType.IDispatch)] Object Pt);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(31)]
        void FeedArc([MarshalAs(UnmanagedType.IDispatch)] Object pArc);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(36)]
        void ClearTrace();

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(38)]
        void SetOrientation([In, MarshalAs(UnmanagedType.IDispatch)] Object U, [In, MarshalAs(UnmanagedType.IDispatch)] Object V);

        /// <summary>
        /// SetClashMode takes no arguments and carries FHidden. It is left out of type-library
        /// browsing but can still be called from C#.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(42)]
        void SetClashMode();

        /// <summary>
        /// newVal is a plain double passed by value. The DispIds in this interface skip numbers, so
        /// each one must be kept as declared and not renumbered.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(44)]
        void SetCylinderThreadMode([In]Double newVal);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(46)]
        void GetOrientation([Out, MarshalAs(UnmanagedType.IDispatch)] out Object ppU, [Out, MarshalAs(UnmanagedType.IDispatch)] out Object ppV);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(51)]
        void Define([In, MarshalAs(UnmanagedType.Interface)] SimuProfile pProfile);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(52)]
        void DefineEndMill(Double Radius, Double Length);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(53)]
        void DefineBallMill(Double Radius, Double Length);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(54)]
        void DefineBullNoseMill(Double Radius, Double Length, Double CornerRadius);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(55)]
        void DefineSTL([In, MarshalAs(UnmanagedType.BStr)] string filename, [In]Double Tolerance);

        /// <summary>
        /// Feed5AxisSegment takes two IDispatch objects, Pt and V, while FeedSegment takes only Pt.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(56)]
        void Feed5AxisSegment([MarshalAs(UnmanagedType.IDispatch)] Object Pt, [MarshalAs(UnmanagedType.IDispatch)] Object V);
    }
}
