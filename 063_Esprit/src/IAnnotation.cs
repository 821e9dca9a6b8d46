/*
 * Declares the dual COM interface for annotation graphic objects, adding hidden element accessors
 * and an event trigger to IGraphicObject; each member goes through the runtime's COM wrapper to
 * the host.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
    [Guid("3F4030A7-EC9B-4541-B264-B539EBC58667")]
    public interface IAnnotation : IGraphicObject
    {
        /// <summary>
        /// Exchanges a fixed block of 15 doubles, so the caller's array needs at least that many
        /// elements.
        /// </summary>
        [DispId(1610743820)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        void GetElement([Out] [MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);
        
        [DispId(1610743821)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        void SetElement([In] [MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);
        
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(25)]
        void FireProgrammableEvent();
    }
}
