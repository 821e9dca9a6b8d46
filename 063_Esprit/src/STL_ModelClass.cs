/*
 * Wraps a native STL model as a COM-imported class. It offers the shared 15-double element calls,
 * FireProgrammableEvent and LineIntersect, which takes a line and returns an array of
 * SOLID_INTERSECTION_ITEM records.
 */
namespace Esprit {
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using EspritGeometryBase;
    
    
    [Guid("8F7616B8-5C19-4F18-A8C3-C0E23DE45708")]
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ClassInterface(ClassInterfaceType.None)]
    public partial class STL_ModelClass : ISTL_Model, STL_Model {
        
        /// <summary>
        /// The caller must pass at least 15 doubles, because the native side is declared to fill
        /// SizeConst=15 of them.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(1610743820)]
        public virtual extern void GetElement([Out, MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);
        
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(1610743821)]
        public virtual extern void SetElement([In, MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);
        
        [DispId(25)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        public virtual extern void FireProgrammableEvent();
        
        /// <summary>
        /// The result is a SAFEARRAY of VT_RECORD whose record type is SOLID_INTERSECTION_ITEM, and
        /// it arrives as a System.Array. Callers cast each element to that struct to read its
        /// point, normal and code.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(101)]
        [return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_RECORD, SafeArrayUserDefinedSubType=typeof(SOLID_INTERSECTION_ITEM))]
        public virtual extern Array LineIntersect([In, MarshalAs(UnmanagedType.Interface)] IComLine Line);
    }
}
