/*
 * Wraps a COM feature-set object. Managed code can read and write the object's 15-double element
 * array, raise its programmable event, and add or remove graphic objects. Every member is an
 * extern that the runtime forwards straight to the COM object, so no logic runs in managed code
 * and all results come from the COM side.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
    [ComImport, Guid("558C558B-68F9-4151-9E41-119E1F43C89E"), TypeLibType((short)2), ClassInterface((short)0)]
    public partial class FeatureSetClass : IFeatureSet, FeatureSet
    {
        /// <summary>
        /// Flag 0x40 hides this member from type-library browsers. The marshaler transfers exactly
        /// 15 doubles, so the array passed in must hold at least that many.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0x6002000C), TypeLibFunc((short)0x40)]
        public virtual extern void GetElement([Out, MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

        /// <summary>
        /// Sends the same fixed block of 15 doubles in the opposite direction, from the caller's
        /// array to the COM object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0x6002000D), TypeLibFunc((short)0x40)]
        public virtual extern void SetElement([In, MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0x19)]
        public virtual extern void FireProgrammableEvent();
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0x6a)]
        public virtual extern void Add([MarshalAs(UnmanagedType.Interface), In] IGraphicObject pIGraphicObject);
        /// <summary>
        /// Index is a plain int here, unlike the VARIANT index taken by the collection classes'
        /// Remove.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0x6b)]
        public virtual extern void Remove([In] int Index);
    }
}
