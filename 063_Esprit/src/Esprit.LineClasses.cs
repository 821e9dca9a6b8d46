/*
 * Declares managed wrappers for two COM classes: a single line and a collection of lines. Their
 * members have no bodies, so the runtime passes each call to the registered COM object of the
 * given GUID, and the creatable flag lets new create that object. The line hands its data across
 * as fixed-size double arrays, as a SAFEARRAY, or as point and vector interfaces.
 */
#pragma warning disable 1591

namespace Esprit
{
    using System;
    using System.Collections;
    using System.Diagnostics.CodeAnalysis;
    using System.Drawing;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using EspritConstants;
    
    
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [Guid("8B05D7C1-EA3A-4735-91B7-513A2B20F383")]
    [ClassInterface(ClassInterfaceType.None)]
    [System.Reflection.DefaultMember("data")]
    [ComImport()]
    public partial class LineClass : ILine, Line, EspritGeometryBase.IComLine
    {
        
        /// <summary>
        /// The caller supplies the array and the COM object fills it; the marshaller treats it as a
        /// C-style array of 15 doubles. The member is hidden from type library browsers.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [DispId(1610743820)]
        public virtual extern void GetElement([Out(), MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);

        /// <summary>
        /// The counterpart of GetElement: the 15 doubles are marshalled in only, so changes made on
        /// the COM side are not copied back into the caller's array.
        /// </summary>
        [DispId(1610743821)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetElement([In(), MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(25)]
        public virtual extern void FireProgrammableEvent();

        /// <summary>
        /// The argument crosses as a COM interface pointer to the base geometry interface, so any
        /// object exposing it can be passed.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void AssignFrom([In(), MarshalAs(UnmanagedType.Interface)] EspritGeometryBase.ComGeoBase pGeoBase);

        /// <summary>
        /// The copy comes back as an IDispatch pointer, so the caller gets a plain object and must
        /// cast it to the interface it needs.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        public virtual extern object Clone();

        public virtual extern EspritGeometryBase.geoElementType Type
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        public virtual extern bool EventsEnabled
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In()]
            set;
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        /// <summary>
        /// Same marshalling as GetElement: a caller-supplied array that the COM object fills with
        /// 15 doubles.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        public virtual extern void GetElement15([Out(), MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);

        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetElement15([In(), MarshalAs(UnmanagedType.LPArray, SizeConst=15)] double[] Ele);

        /// <summary>
        /// Point and Vector cross as COM interface pointers in both directions; each setter only
        /// passes its pointer in.
        /// </summary>
        public virtual extern EspritGeometryBase.IComPoint Point
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.Interface)]
            set;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }

        public virtual extern EspritGeometryBase.IComVector Vector
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.Interface)]
            set;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }

        /// <summary>
        /// The six-value forms marshal a C-style array of 6 doubles; the setter passes it in, and
        /// the getter has the COM object fill the caller's array.
        /// </summary>
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetElement6([In(), MarshalAs(UnmanagedType.LPArray, SizeConst=6)] double[] Ele);

        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GetElement6([Out(), MarshalAs(UnmanagedType.LPArray, SizeConst=6)] double[] Ele);

        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool IsCoincident([In(), MarshalAs(UnmanagedType.Interface)] EspritGeometryBase.IComLine pLine);

        /// <summary>
        /// Unlike the fixed-size forms, the doubles travel as a SAFEARRAY of VT_R8, so the array
        /// carries its own length; it is passed by reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetElements([In(), MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_R8)] ref Array Doubles);

        /// <summary>
        /// Returns a SAFEARRAY of doubles as a managed Array whose length is set by the COM object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType=VarEnum.VT_R8)]
        public virtual extern Array GetElements();
    }

    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ComImport()]
    [Guid("4C394467-4568-4730-8055-F2630CD70C2F")]
    [ClassInterface(ClassInterfaceType.None)]
    public partial class LinesClass : ILines, Lines, IEnumerable
    {
        /// <summary>
        /// Takes a point interface and three doubles and returns the new element as the Line
        /// interface.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Line Add([In(), MarshalAs(UnmanagedType.Interface)] Point Point, [In()] double Ux, [In()] double Uy, [In()] double Uz);

        /// <summary>
        /// Index travels as a VARIANT, so which kinds of index are accepted is decided by the COM
        /// object.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        public virtual extern void Remove([In(), MarshalAs(UnmanagedType.Struct)] object Index);

        /// <summary>
        /// Dispatch ID -4 is the standard new-enum member; the custom marshaller wraps the COM
        /// IEnumVARIANT as an IEnumerator so foreach can walk the collection. Restricted keeps it
        /// from macro languages.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();
    }
}

#pragma warning restore 1591
