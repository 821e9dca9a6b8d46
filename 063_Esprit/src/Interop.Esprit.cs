#pragma warning disable 1591

namespace Esprit
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using EspritComBase;
    using EspritConstants;
    using EspritFeatures;
    using EspritGeometryBase;


    [ComImport()]
    [Guid("44BE05D5-1A77-4728-863D-A077270ACE5F")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ClassInterface(ClassInterfaceType.None)]
    public partial class AnnotationClass : IAnnotation, Annotation, Notes /* dual interface */ , Leader, Dimension, Hatch
    {
        /// <summary>
        /// The caller allocates the array and the COM side fills it, because of [Out]. The
        /// declaration fixes the length at 15 doubles, so pass a double[15]. FHidden only hides the
        /// member in type-library browsers and does not stop calls. The DispId is the number used
        /// when the member is called late-bound through IDispatch.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743820)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        public virtual extern void GetElement([Out] [MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

        /// <summary>
        /// This is the write half of GetElement. [In] means data flows only to the COM side, and
        /// nothing the callee does to the buffer is copied back. To change one value, read all 15
        /// with GetElement, edit the array, then pass the whole array back here.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610743821)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        public virtual extern void SetElement([In] [MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

        /// <summary>
        /// Takes no arguments and returns nothing. The interfaces below each declare their own
        /// FireProgrammableEvent, and this public one is reached only through a reference typed as
        /// the class.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(25)]
        public virtual extern void FireProgrammableEvent();

        // Notes

        extern string Notes.TypeName
        {
            // The COM side returns a BSTR. The marshaller turns it into a managed string and frees
            // the native string, so the caller has nothing to release.
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }

        /// <summary>
        /// Read-only unsigned 32-bit value. Like other FHidden members it is hidden from browsers
        /// but can still be called.
        /// </summary>
        extern uint Notes.Handle
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [TypeLibFunc(TypeLibFuncFlags.FHidden)]
            get;
        }

        extern string Notes.Key
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }

        /// <summary>
        /// Both accessors pass a COM interface pointer. Assigning a different Layer object hands
        /// that object's interface to the COM side.
        /// </summary>
        extern Layer Notes.Layer
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In]
            [param: MarshalAs(UnmanagedType.Interface)]
            set;
        }

        /// <summary>
        /// The uint carries an OLE_COLOR, laid out as 0x00BBGGRR. For example, red 255, green 128,
        /// blue 0 is 0x000080FF, or 33023.
        /// </summary>
        [ComAliasName("stdole.OLE_COLOR")]
        extern uint Notes.Color
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: ComAliasName("stdole.OLE_COLOR")]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In]
            [param: ComAliasName("stdole.OLE_COLOR")]
            set;
        }

        /// <summary>
        /// The enum crosses the boundary as its underlying integer value, so a value outside the
        /// named members is passed on unchanged.
        /// </summary>
        extern EspritConstants.espLineType Notes.LineType
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In]
            set;
        }

        /// <summary>
        /// Read-only and returned as an interface pointer, which the runtime wraps in a runtime
        /// callable wrapper.
        /// </summary>
        extern Document Notes.Document
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }

        extern EspritConstants.espGraphicObjectType Notes.GraphicObjectType
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        extern int Notes.Number
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [TypeLibFunc(TypeLibFuncFlags.FHidden)]
            get;
        }

        /// <summary>
        /// Same 15-double contract as the public GetElement. It is reached only through a
        /// Notes-typed reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        extern void Notes.GetElement([Out] [MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        extern void Notes.SetElement([In] [MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

        /// <summary>
        /// With no MarshalAs, a bool on a COM member crosses as VARIANT_BOOL, where true is -1 and
        /// false is 0. The marshaller converts it both ways.
        /// </summary>
        extern bool Notes.Grouped
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In]
            set;
        }

        extern EspritConstants.espLineWeight Notes.LineWeight
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In]
            set;
        }

        /// <summary>
        /// Marshalled as IDispatch, so the managed result is a plain object. Its members can only
        /// be reached late-bound, for example with dynamic or reflection.
        /// </summary>
        extern object Notes.CustomProperties
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }

        /// <summary>
        /// A second name string, separate from TypeName, returned as a BSTR in the same way.
        /// </summary>
        extern string Notes.GuiTypeName
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }

        /// <summary>
        /// Read-only integer index. Its base and range are decided by the COM side.
        /// </summary>
        extern int Notes.GraphicsCollectionIndex
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        /// <summary>
        /// Also returned as an IDispatch-only object, so like CustomProperties it needs late-bound
        /// access.
        /// </summary>
        extern object Notes.ComGraphicObject
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }

        /// <summary>
        /// The explicit Notes slot. Calling through a Notes reference reaches this one, not the
        /// public method on the class.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void Notes.FireProgrammableEvent();

        /// <summary>
        /// The index is passed unchanged as a 32-bit integer. Whether it starts at zero or one is
        /// decided by the COM side, not here.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Remove([In] int vbIndex);

        /// <summary>
        /// Returns the new Note as an interface pointer wrapped in a runtime callable wrapper. No
        /// argument is passed, so any setup of the new Note happens after this call.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern Note Add();

        // Leader

        extern string Leader.TypeName
        {
            // Leader repeats the Notes member set. Each member is a separate explicit slot, so the
            // interface type of the reference decides which one runs.
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }

        extern uint Leader.Handle
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [TypeLibFunc(TypeLibFuncFlags.FHidden)]
            get;
        }

        extern string Leader.Key
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }

        /// <summary>
        /// Same Layer marshalling as the Notes version: an interface pointer passed in both
        /// directions.
        /// </summary>
        extern Layer Leader.Layer
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In]
            [param: MarshalAs(UnmanagedType.Interface)]
            set;
        }

        [ComAliasName("stdole.OLE_COLOR")]
        extern uint Leader.Color
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: ComAliasName("stdole.OLE_COLOR")]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In]
            [param: ComAliasName("stdole.OLE_COLOR")]
            set;
        }

        extern EspritConstants.espLineType Leader.LineType
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In]
            set;
        }

        extern Document Leader.Document
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }

        extern EspritConstants.espGraphicObjectType Leader.GraphicObjectType
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        extern int Leader.Number
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [TypeLibFunc(TypeLibFuncFlags.FHidden)]
            get;
        }

        /// <summary>
        /// Same 15-double output buffer rule as the other GetElement members.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        extern void Leader.GetElement([Out] [MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        extern void Leader.SetElement([In] [MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

        extern bool Leader.Grouped
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In]
            set;
        }

        extern EspritConstants.espLineWeight Leader.LineWeight
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In]
            set;
        }

        extern object Leader.CustomProperties
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }

        extern string Leader.GuiTypeName
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }

        extern int Leader.GraphicsCollectionIndex
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        extern object Leader.ComGraphicObject
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }

        /// <summary>
        /// Leader's own event slot, reached only through a Leader reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void Leader.FireProgrammableEvent();

        // Dimension

        extern string Dimension.TypeName
        {
            // Dimension begins with the same shared member set and then adds the arrow settings
            // further down.
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }

        extern uint Dimension.Handle
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [TypeLibFunc(TypeLibFuncFlags.FHidden)]
            get;
        }

        extern string Dimension.Key
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }

        extern Layer Dimension.Layer
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In]
            [param: MarshalAs(UnmanagedType.Interface)]
            set;
        }

        [ComAliasName("stdole.OLE_COLOR")]
        extern uint Dimension.Color
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: ComAliasName("stdole.OLE_COLOR")]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In]
            [param: ComAliasName("stdole.OLE_COLOR")]
            set;
        }

        extern EspritConstants.espLineType Dimension.LineType
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In]
            set;
        }

        extern Document Dimension.Document
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }

        extern EspritConstants.espGraphicObjectType Dimension.GraphicObjectType
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        extern int Dimension.Number
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [TypeLibFunc(TypeLibFuncFlags.FHidden)]
            get;
        }

        /// <summary>
        /// Hidden read of the same fixed 15-double block. Pass a double[15].
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        extern void Dimension.GetElement([Out] [MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

        /// <summary>
        /// Hidden write of the 15-double block. Nothing is copied back to the caller.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        extern void Dimension.SetElement([In] [MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

        extern bool Dimension.Grouped
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In]
            set;
        }

        extern EspritConstants.espLineWeight Dimension.LineWeight
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In]
            set;
        }

        extern object Dimension.CustomProperties
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }

        extern string Dimension.GuiTypeName
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }

        extern int Dimension.GraphicsCollectionIndex
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        extern object Dimension.ComGraphicObject
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }

        /// <summary>
        /// Dimension's event slot, separate from the Notes and Leader ones.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void Dimension.FireProgrammableEvent();

        /// <summary>
        /// Arrow style as an espArrowType enum, passed as its integer value in both directions.
        /// </summary>
        extern EspritConstants.espArrowType Dimension.ArrowType
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In]
            set;
        }

        /// <summary>
        /// A plain double passed by value. Its units are not set here, and no range check happens
        /// on the managed side.
        /// </summary>
        extern double Dimension.ArrowHeight
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In]
            set;
        }

        /// <summary>
        /// Pairs with ArrowHeight and follows the same rule: the value goes through as given, with
        /// no managed-side clamping.
        /// </summary>
        extern double Dimension.ArrowWidth
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In]
            set;
        }

        // Hatch

        extern string Hatch.TypeName
        {
            // Hatch repeats the shared member set too, and adds AnnotationSegments at the end.
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }

        extern uint Hatch.Handle
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [TypeLibFunc(TypeLibFuncFlags.FHidden)]
            get;
        }

        extern string Hatch.Key
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }

        extern Layer Hatch.Layer
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In]
            [param: MarshalAs(UnmanagedType.Interface)]
            set;
        }

        [ComAliasName("stdole.OLE_COLOR")]
        extern uint Hatch.Color
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: ComAliasName("stdole.OLE_COLOR")]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In]
            [param: ComAliasName("stdole.OLE_COLOR")]
            set;
        }

        extern EspritConstants.espLineType Hatch.LineType
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In]
            set;
        }

        extern Document Hatch.Document
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }

        extern EspritConstants.espGraphicObjectType Hatch.GraphicObjectType
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        extern int Hatch.Number
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [TypeLibFunc(TypeLibFuncFlags.FHidden)]
            get;
        }

        /// <summary>
        /// Hidden 15-double read through a Hatch-typed reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        extern void Hatch.GetElement([Out] [MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

        [MethodImpl(MethodImplOptions.InternalCall)]
        [TypeLibFunc(TypeLibFuncFlags.FHidden)]
        extern void Hatch.SetElement([In] [MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

        extern bool Hatch.Grouped
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In]
            set;
        }

        extern EspritConstants.espLineWeight Hatch.LineWeight
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In]
            set;
        }

        extern object Hatch.CustomProperties
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }

        extern string Hatch.GuiTypeName
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
        }

        extern int Hatch.GraphicsCollectionIndex
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        extern object Hatch.ComGraphicObject
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }

        /// <summary>
        /// Hatch's event slot.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        extern void Hatch.FireProgrammableEvent();

        /// <summary>
        /// Hands out the segment collection as an interface pointer. That is the interface
        /// AnnotationSegmentsClass implements, so Add and Remove on it are the members declared
        /// below.
        /// </summary>
        extern AnnotationSegments Hatch.AnnotationSegments
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.Interface)]
            get;
        }
    }

    /// <summary>
    /// A second COM class whose only members are its Add and Remove. FCanCreate lets new activate
    /// it through its GUID. ClassInterfaceType.None means no class interface is generated, so it is
    /// used through the interfaces it lists.
    /// </summary>
    [ComImport()]
    [Guid("BA9F3C33-9096-45C3-8462-F8057E6F68AE")]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ClassInterface(ClassInterfaceType.None)]
    public class AnnotationSegmentsClass : IAnnotationSegments, AnnotationSegments
    {
        /// <summary>
        /// DispId 3 in the dispatch table. The integer index is passed unchanged, and its base is
        /// decided by the COM side.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(3)]
        public virtual extern void Remove([In] int vbIndex);

        /// <summary>
        /// Passes the Segment as a COM interface pointer with [In], so nothing is returned to the
        /// caller. Whether the same Segment can be added twice is decided by the COM side.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(4)]
        public virtual extern void Add([In] [MarshalAs(UnmanagedType.Interface)] Segment Seg);
    }
}
