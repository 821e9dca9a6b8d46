/*
 * Exposes a creatable COM class whose methods have no managed bodies, so the runtime forwards each
 * call to a native object that produces results from the inputs. Input arrives either as a
 * SelectionSet or as a SAFEARRAY of IDispatch objects passed by reference, together with planes,
 * enum options and numbers. Results come back as a SAFEARRAY of objects, a single object or a
 * bool. Dispatch numbers 1 to 7 pair with 8 to 14; in each pair the later member takes an object
 * array in place of the selection set. Seventeen members also hand back a ComFaults object through
 * an out parameter.
 */
namespace Esprit {

    /// <summary>
    /// The Guid attribute supplies the COM class identifier. With ComImport, a plain new
    /// FeatureRecognitionClass() asks COM to create the native object and wraps it in a runtime
    /// callable wrapper, and FCanCreate marks the class as creatable in that way.
    /// ClassInterfaceType.None means no class interface is generated for it. The class declares no
    /// fields, so all state lives in the wrapped COM object. That object's reference is released
    /// when the wrapper is collected or when it is passed to Marshal.ReleaseComObject.
    /// </summary>
    [System.Runtime.InteropServices.ComImport]
    [System.Runtime.InteropServices.Guid("B0762144-E4B4-4D02-8830-523D9E99F19A")]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate)]
    public class FeatureRecognitionClass : IFeatureRecognition, FeatureRecognition {

        /// <summary>
        /// DispId 1 is the number late-bound IDispatch callers use to reach this member, so it has
        /// to match the native dispatch table. The selection set, plane and RetType pass through
        /// unchanged. The return attribute makes the marshaler turn the native SAFEARRAY of
        /// IDispatch pointers into a System.Array whose elements are IGraphicObject references.
        /// Because the static type is only System.Array, callers index it and cast each element.
        /// The array form of this call is DispId 8 (1 + 7).
        /// </summary>
        [System.Runtime.InteropServices.DispId(1)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern System.Array CreatePartProfileShadow([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] SelectionSet Elements, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Plane Plane, [System.Runtime.InteropServices.In()] EspritConstants.espGraphicObjectReturnType RetType);

        /// <summary>
        /// Takes the same inputs as DispId 1 plus SplitPart, a bool passed by value. The member is
        /// declared without PreserveSig, so the runtime turns a failing HRESULT from the native
        /// method into a COMException. A failure therefore shows up as an exception rather than as
        /// a special return value. Its array-based twin is DispId 9 (2 + 7).
        /// </summary>
        [System.Runtime.InteropServices.DispId(2)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern System.Array CreatePartProfileCrossSection([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] SelectionSet Elements, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Plane Plane, [System.Runtime.InteropServices.In()] EspritConstants.espGraphicObjectReturnType RetType, [System.Runtime.InteropServices.In()] bool SplitPart);

        /// <summary>
        /// Body and Plane carry [Optional] and are marshaled as VARIANTs, because
        /// UnmanagedType.Struct on an object parameter means VARIANT. Any value a VARIANT can hold
        /// therefore passes the managed boundary with no type check here. A C# caller may leave
        /// them out, in which case Type.Missing is sent. Here Plane is a plain object, unlike the
        /// typed Plane parameter of DispId 1. The array twin is DispId 10.
        /// </summary>
        [System.Runtime.InteropServices.DispId(3)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern System.Array CreatePocketFeatures([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] SelectionSet Boundary, [System.Runtime.InteropServices.In()] EspritConstants.espPocketType Type, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Body, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Plane);

        /// <summary>
        /// Planes is a ref SAFEARRAY whose elements are marshaled as IDispatch pointers typed as
        /// Plane. Because of ref, the caller must pass an assignable System.Array variable, not an
        /// expression. The [In] marking restricts marshaling to the inbound direction, so the
        /// caller's variable is not refreshed from the native side. The selection set goes in as an
        /// interface pointer. The array twin is DispId 11.
        /// </summary>
        [System.Runtime.InteropServices.DispId(4)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern System.Array CreateHoleFeatures([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] SelectionSet SelectionSet, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(Plane))] ref System.Array Planes);

        /// <summary>
        /// The managed signature is identical to DispId 4 apart from the name. The two differ only
        /// in what the native side does with the same selection set and Plane array, and the
        /// wrapper adds nothing between them. A null Planes array reaches the native method as a
        /// null SAFEARRAY pointer. The array twin is DispId 12.
        /// </summary>
        [System.Runtime.InteropServices.DispId(5)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern System.Array CreateFaceProfileFeatures([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] SelectionSet SelectionSet, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(Plane))] ref System.Array Planes);

        /// <summary>
        /// Takes only the selection set, the smallest input in the selection-set group. The result
        /// uses the same IGraphicObject array marshaling as DispId 1. Worked pairing: this member
        /// is DispId 6, and CreateAutoChains1 is DispId 13 = 6 + 7, which takes the objects as an
        /// array instead.
        /// </summary>
        [System.Runtime.InteropServices.DispId(6)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern System.Array CreateAutoChains([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] SelectionSet GraphicObjects);

        /// <summary>
        /// pTech is typed as object but marshaled as IDispatch, so the argument must be something
        /// that can be handed to COM as an IDispatch pointer. A boxed number or a string cannot be
        /// marshaled that way, and the call fails before the native method runs. The array variant
        /// is DispId 14, and DispId 15 adds a faults output.
        /// </summary>
        [System.Runtime.InteropServices.DispId(7)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern System.Array CreateDraftFeatures([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] SelectionSet GraphicObjects, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pTech);

        /// <summary>
        /// First member of the array-taking group (8 to 14). ObjectArray is a ref SAFEARRAY with
        /// IDispatch elements but no user-defined element type, so each element is sent as a plain
        /// IDispatch pointer and must be a COM-reachable object. Plane and RetType behave as in
        /// DispId 1, whose selection-set form this member mirrors (8 − 7 = 1).
        /// </summary>
        [System.Runtime.InteropServices.DispId(8)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern System.Array CreatePartProfileShadow1([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array ObjectArray, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Plane Plane, [System.Runtime.InteropServices.In()] EspritConstants.espGraphicObjectReturnType RetType);

        /// <summary>
        /// Array form of DispId 2, with the same Plane, RetType and SplitPart and the elements
        /// supplied in ObjectArray. Because ObjectArray is passed by ref with type System.Array, a
        /// caller holding the objects in a typed array such as object[] must first assign it to a
        /// System.Array variable. C# will not accept the typed array directly for a ref parameter.
        /// </summary>
        [System.Runtime.InteropServices.DispId(9)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern System.Array CreatePartProfileCrossSection1([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array ObjectArray, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Plane Plane, [System.Runtime.InteropServices.In()] EspritConstants.espGraphicObjectReturnType RetType, [System.Runtime.InteropServices.In()] bool SplitPart);

        /// <summary>
        /// Array form of DispId 3. Body and Plane remain optional VARIANTs, so this member can be
        /// called with just ObjectArray and Type. DispId 24 is a third pocket member that takes
        /// ObjectArray alone, with no Type.
        /// </summary>
        [System.Runtime.InteropServices.DispId(10)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern System.Array CreatePocketFeatures1([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array ObjectArray, [System.Runtime.InteropServices.In()] EspritConstants.espPocketType Type, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Body, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Plane);

        /// <summary>
        /// Both inputs are ref SAFEARRAYs, so the caller needs two System.Array variables. Only
        /// Planes declares its element type as Plane; ObjectArray elements go as untyped IDispatch.
        /// The selection-set form is DispId 4 (11 − 7).
        /// </summary>
        [System.Runtime.InteropServices.DispId(11)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern System.Array CreateHoleFeatures1([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array ObjectArray, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(Plane))] ref System.Array Planes);

        /// <summary>
        /// Mirrors DispId 5, with the same two-array layout as DispId 11. The managed signatures of
        /// 11 and 12 are identical apart from name and DispId, so calling the wrong one compiles
        /// without complaint and only the native result differs.
        /// </summary>
        [System.Runtime.InteropServices.DispId(12)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern System.Array CreateFaceProfileFeatures1([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array ObjectArray, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(Plane))] ref System.Array Planes);

        /// <summary>
        /// Single-input array member whose returned elements are IGraphicObject references, like
        /// the rest of this group. The selection-set form is DispId 6.
        /// </summary>
        [System.Runtime.InteropServices.DispId(13)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern System.Array CreateAutoChains1([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array ObjectArray);

        /// <summary>
        /// Takes the same two inputs as DispId 15 but has no ComFaults output. This form reports
        /// failure only through the HRESULT-to-exception path. The selection-set form is DispId 7.
        /// </summary>
        [System.Runtime.InteropServices.DispId(14)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern System.Array CreateDraftFeatures1([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array ObjectArray, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pTech);

        /// <summary>
        /// Adds an out ComFaults after the same inputs as DispId 14. Because it is an out
        /// parameter, C# requires the caller to supply a variable for it, and the runtime fills it
        /// from the interface pointer the native side returns. Read it after the call returns,
        /// alongside the returned array, since it is the only channel besides the array and an
        /// exception that the native method can use to report back.
        /// </summary>
        [System.Runtime.InteropServices.DispId(15)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern System.Array CreateDraftFeatures2([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array ObjectArray, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pTech, [System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out EspritComBase.ComFaults Faults);

        /// <summary>
        /// Returns a single IGraphicObject instead of an array. The two chains are IDispatch
        /// objects, and SyncGeometry is a ref SAFEARRAY of IDispatch. Side is an espOffsetSide enum
        /// value that crosses the boundary as its underlying integer. Faults follows the out
        /// pattern of DispId 15.
        /// </summary>
        [System.Runtime.InteropServices.DispId(16)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern IGraphicObject CreateRuledFeatureFromTwoChains([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object LowerChain, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object UpperChain, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array SyncGeometry, [System.Runtime.InteropServices.In()] EspritConstants.espOffsetSide Side, [System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out EspritComBase.ComFaults Faults);

        /// <summary>
        /// Takes the faces as a ref SAFEARRAY and LowerElement as a single IDispatch. Like DispId
        /// 16, it returns one IGraphicObject plus the faults object, and Side comes from the same
        /// espOffsetSide values.
        /// </summary>
        [System.Runtime.InteropServices.DispId(17)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern IGraphicObject CreateRuledFeatureFromFaces([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array FacesArray, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object LowerElement, [System.Runtime.InteropServices.In()] EspritConstants.espOffsetSide Side, [System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out EspritComBase.ComFaults Faults);

        /// <summary>
        /// The FHidden flag hides this member in type-library browsers; it does not stop C# code
        /// from calling it. It takes five ref SAFEARRAYs, so the caller needs five System.Array
        /// variables. Unlike DispIds 19 to 22, it has no tolerance, no options and no ComFaults
        /// output.
        /// </summary>
        [System.Runtime.InteropServices.DispId(18)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.InteropServices.TypeLibFunc(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern IGraphicObject CreateKnittedSurface([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array FacesArray, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Edges1Array, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Edges2Array, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Edges3Array, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Edges4Array);

        /// <summary>
        /// Takes four ref SAFEARRAYs, then by-value settings: two doubles, two bools and an
        /// espBorderConnection value. Tolerance and maximumTangencyDeviation are both double, and
        /// SmoothSurface and edgeSynchronization are both bool, so swapping either pair still
        /// compiles. Named arguments guard against that mistake. Faults comes back as in DispId 15.
        /// </summary>
        [System.Runtime.InteropServices.DispId(19)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern IGraphicObject CreateKnittedSurface4Borders([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array FacesArray, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array VerticesArray, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array CornerVerticesArray, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array borderPointsArray, [System.Runtime.InteropServices.In()] double Tolerance, [System.Runtime.InteropServices.In()] bool SmoothSurface, [System.Runtime.InteropServices.In()] bool edgeSynchronization, [System.Runtime.InteropServices.In()] double maximumTangencyDeviation, [System.Runtime.InteropServices.In()] EspritConstants.espBorderConnection borderConnection, [System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out EspritComBase.ComFaults Faults);

        /// <summary>
        /// Like DispId 19, but with three arrays (no corner vertices) and without
        /// edgeSynchronization or maximumTangencyDeviation. Positional calls written for DispId 19
        /// therefore will not compile against this member, because the argument count differs.
        /// </summary>
        [System.Runtime.InteropServices.DispId(20)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern IGraphicObject CreateKnittedSurface3Borders([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array FacesArray, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array VerticesArray, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array borderPointsArray, [System.Runtime.InteropServices.In()] double Tolerance, [System.Runtime.InteropServices.In()] bool SmoothSurface, [System.Runtime.InteropServices.In()] EspritConstants.espBorderConnection borderConnection, [System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out EspritComBase.ComFaults Faults);

        /// <summary>
        /// Uses the same three arrays as DispId 20, then Tolerance and SmoothSurface. An
        /// espStartEndContinuity value sits between SmoothSurface and edgeSynchronization. Calls
        /// adapted from DispId 19 need that value inserted there, before maximumTangencyDeviation
        /// and the border-connection enum.
        /// </summary>
        [System.Runtime.InteropServices.DispId(21)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern IGraphicObject CreateKnittedSurfaceClosedSurface([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array FacesArray, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array VerticesArray, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array borderPointsArray, [System.Runtime.InteropServices.In()] double Tolerance, [System.Runtime.InteropServices.In()] bool SmoothSurface, [System.Runtime.InteropServices.In()] EspritConstants.espStartEndContinuity continuity, [System.Runtime.InteropServices.In()] bool edgeSynchronization, [System.Runtime.InteropServices.In()] double maximumTangencyDeviation, [System.Runtime.InteropServices.In()] EspritConstants.espBorderConnection borderConnection, [System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out EspritComBase.ComFaults Faults);

        /// <summary>
        /// Takes one IDispatch vertex and, separately, a point given as three doubles (pointX,
        /// pointY, pointZ). No parameter here is optional, so both must be supplied on every call.
        /// A null vertex is sent as a null IDispatch pointer. Faces and border points arrive as ref
        /// SAFEARRAYs.
        /// </summary>
        [System.Runtime.InteropServices.DispId(22)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern IGraphicObject CreateKnittedSurfaceRadialSurface([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array FacesArray, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array borderPointsArray, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object vertex, [System.Runtime.InteropServices.In()] double pointX, [System.Runtime.InteropServices.In()] double pointY, [System.Runtime.InteropServices.In()] double pointZ, [System.Runtime.InteropServices.In()] double Tolerance, [System.Runtime.InteropServices.In()] bool SmoothSurface, [System.Runtime.InteropServices.In()] EspritConstants.espBorderConnection borderConnection, [System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out EspritComBase.ComFaults Faults);

        /// <summary>
        /// Returns a Curve rather than an IGraphicObject. The out Faults sits before the optional
        /// Direction1 and Direction2, so a positional call that passes a direction must pass out
        /// Faults first. With both directions omitted, the call is the two elements followed by out
        /// Faults. The directions are VARIANTs with no managed type check.
        /// </summary>
        [System.Runtime.InteropServices.DispId(23)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern Curve CreateProjectedCurve([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] IGraphicObject pElement1, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] IGraphicObject pElement2, [System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out EspritComBase.ComFaults Faults, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Direction1, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Direction2);

        /// <summary>
        /// Takes only ObjectArray, with no pocket type, body or plane, unlike DispIds 3 and 10. It
        /// shares their IGraphicObject array result.
        /// </summary>
        [System.Runtime.InteropServices.DispId(24)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern System.Array CreatePocketFeatures2([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array ObjectArray);

        /// <summary>
        /// The returned SAFEARRAY declares IDispatch elements with no user-defined element type,
        /// unlike the IGraphicObject-typed results above, so the caller must cast each element. The
        /// required inputs end with CurvePositionPercent and out Faults, and six optional VARIANTs
        /// follow. As in DispId 23, the out parameter comes before those optional VARIANTs
        /// positionally.
        /// </summary>
        [System.Runtime.InteropServices.DispId(25)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern System.Array CreateSurfaceCurveByParametric([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pElement, [System.Runtime.InteropServices.In()] EspritConstants.espCurveFromSurfaceType CurvType, [System.Runtime.InteropServices.In()] EspritConstants.espParametricCuttingDirection ParametricDirection, [System.Runtime.InteropServices.In()] double CurvePositionPercent, [System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out EspritComBase.ComFaults Faults, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object CurveOffsetDistance, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object OppositeOfSurfaceNormal, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object InLineAngle, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object CrossAngle, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Tolerance, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.Optional()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object vMinimizeRotation);

        /// <summary>
        /// pElement, the two Point objects and the two Digi objects all go as IDispatch, so each
        /// must be a COM object. Their order is point, digi, point, digi. The result is an untyped
        /// IDispatch array, as in DispId 25. DispId 31 takes exactly this parameter list but
        /// returns a bool.
        /// </summary>
        [System.Runtime.InteropServices.DispId(26)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern System.Array CreateSurfaceCurveByShortestPath([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pElement, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Point1Object, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Digi1Object, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Point2Object, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Digi2Object, [System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out EspritComBase.ComFaults Faults);

        /// <summary>
        /// Takes the faces as a ref SAFEARRAY plus DraftAngle as a double passed by value, and
        /// returns an untyped IDispatch array. DispId 32 has the same three parameters and returns
        /// a bool instead.
        /// </summary>
        [System.Runtime.InteropServices.DispId(27)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern System.Array CreateSurfaceCurveByDraftAngle([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Faces, [System.Runtime.InteropServices.In()] double DraftAngle, [System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out EspritComBase.ComFaults Faults);

        /// <summary>
        /// Takes only the face array and the faults output, so no plane or distance crosses the
        /// boundary from this signature. DispId 33 shares the same parameters with a bool result.
        /// </summary>
        [System.Runtime.InteropServices.DispId(28)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern System.Array CreateSurfaceCurveByPlaneIntersect([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Faces, [System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out EspritComBase.ComFaults Faults);

        [System.Runtime.InteropServices.DispId(29)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern System.Array CreateTurningProfile([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] SelectionSet SelectionSet, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Plane Plane, [System.Runtime.InteropServices.In()] EspritConstants.espTurningProfileType eProfileType, [System.Runtime.InteropServices.In()] EspritConstants.espGraphicObjectReturnType RetType, [System.Runtime.InteropServices.In()] EspritConstants.espTurningProfileLocationType eLocationType, [System.Runtime.InteropServices.In()] double PartTolerance, [System.Runtime.InteropServices.In()] double ArcApproximation, [System.Runtime.InteropServices.In()] double eAngle);

        /// <summary>
        /// Returns a bool, which COM interop marshals by default as a VARIANT_BOOL. This value is
        /// separate from the ComFaults output and from the HRESULT. The parameters are those of
        /// DispId 25 without CurvType and without the six optional VARIANTs.
        /// </summary>
        [System.Runtime.InteropServices.DispId(30)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern bool SplitByParametric([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pElement, [System.Runtime.InteropServices.In()] EspritConstants.espParametricCuttingDirection ParametricDirection, [System.Runtime.InteropServices.In()] double CurvePositionPercent, [System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out EspritComBase.ComFaults Faults);

        /// <summary>
        /// Has the same parameter list as DispId 26, and all five object arguments are IDispatch.
        /// One set of arguments can therefore be reused for both calls without conversion. It
        /// returns a bool plus the faults output.
        /// </summary>
        [System.Runtime.InteropServices.DispId(31)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern bool SplitByShortestPath([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pElement, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Point1Object, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Digi1Object, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Point2Object, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Digi2Object, [System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out EspritComBase.ComFaults Faults);

        /// <summary>
        /// Takes the same face array, DraftAngle and faults output as DispId 27, with a bool in
        /// place of the array result.
        /// </summary>
        [System.Runtime.InteropServices.DispId(32)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern bool SplitByDraftAngle([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Faces, [System.Runtime.InteropServices.In()] double DraftAngle, [System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out EspritComBase.ComFaults Faults);

        /// <summary>
        /// Takes the same inputs as DispId 28. Each of the four Split members (30 to 33) reports
        /// through a bool and an out ComFaults. Each matches the CreateSurfaceCurveBy member five
        /// numbers lower, for example 33 − 5 = 28.
        /// </summary>
        [System.Runtime.InteropServices.DispId(33)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern bool SplitByPlaneIntersect([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Faces, [System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out EspritComBase.ComFaults Faults);

        /// <summary>
        /// Takes five ref SAFEARRAYs in the order Faces1, Vertices1, Faces2, CornerVertices,
        /// BorderVertices, so five System.Array variables are needed. After them come the
        /// border-connection enum, GridDivision as a 32-bit int and SurfacePosition as a double,
        /// with faults returned. Unlike the other knitted members it has no Tolerance or
        /// SmoothSurface. It is the only member here with an int parameter.
        /// </summary>
        [System.Runtime.InteropServices.DispId(34)]
        [return: System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        public virtual extern IGraphicObject CreateKnittedMidSurface([System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Faces1Array, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Vertices1Array, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Faces2Array, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array CornerVerticesArray, [System.Runtime.InteropServices.In()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array BorderVerticesArray, [System.Runtime.InteropServices.In()] EspritConstants.espBorderConnection borderConnection, [System.Runtime.InteropServices.In()] int GridDivision, [System.Runtime.InteropServices.In()] double SurfacePosition, [System.Runtime.InteropServices.Out()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out EspritComBase.ComFaults Faults);
    }
}
