/*
 * Extends IGraphicObject with COM members for a solid: its element data read and written as a
 * fixed block of 15 doubles, firing a programmable event, and intersecting the solid with a line.
 */
namespace Esprit
{
    using EspritGeometryBase;
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.CustomMarshalers;

    [ComImport, TypeLibType((TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FNonExtensible)), Guid("106E9EC4-1CC2-48AC-887F-4A4033005496")]
    public partial interface ISolid : IGraphicObject
    {
        /// <summary>
        /// The out array is marshaled as a C-style array of exactly 15 doubles, so the caller must
        /// pass a double[] of at least 15 elements. FHidden only hides the member from type-library
        /// browsers.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x6002000c), TypeLibFunc(TypeLibFuncFlags.FHidden)]
        void GetElement([Out, MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);
        /// <summary>
        /// SetElement sends the same 15-double layout that GetElement fills, so values read,
        /// changed and written back keep their positions.
        /// </summary>
        [DispId(0x6002000d), TypeLibFunc(TypeLibFuncFlags.FHidden), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        void SetElement([In, MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x19)]
        void FireProgrammableEvent();
        /// <summary>
        /// The result is a SAFEARRAY of SOLID_INTERSECTION_ITEM records exposed as System.Array.
        /// Cast it to SOLID_INTERSECTION_ITEM[] or iterate it to read each item.
        /// </summary>
        [DispId(0x65), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_RECORD, SafeArrayUserDefinedSubType=typeof(Esprit.SOLID_INTERSECTION_ITEM))]
        Array LineIntersect([In, MarshalAs(UnmanagedType.Interface)] IComLine Line);
    }
}
