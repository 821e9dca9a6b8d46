/*
 * Wraps a plain COM graphic object whose members read and write its fixed 15-double element array
 * and raise its programmable event. The runtime forwards all of these calls to the COM object.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
    [ComImport, TypeLibType(2), Guid("BBFB8B53-42C7-4A20-AA03-862FF85D0F4E"), ClassInterface((short)0)]
    public partial class GraphicObjectClass : IGraphicObject, GraphicObject
    {
        /// <summary>
        /// Both transfers marshal exactly 15 doubles, the same layout used by every GetElement and
        /// SetElement in these classes.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), TypeLibFunc((short)0x40), DispId(0x6002000C)]
        public virtual extern void GetElement([Out, MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);
        [DispId(0x6002000D), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), TypeLibFunc((short)0x40)]
        public virtual extern void SetElement([In, MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime), DispId(0x19)]
        public virtual extern void FireProgrammableEvent();
    }
}
