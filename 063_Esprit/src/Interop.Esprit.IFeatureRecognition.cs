#pragma warning disable 1591

namespace Esprit
{

    /// <summary>
    /// InterfaceType: Dispatchable With Dual
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("0F8C53C2-371D-44A6-8B4F-F5632D9CC574")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable)]
    public partial interface IFeatureRecognition
    {
        /// <summary>
        /// Takes a SelectionSet and a Plane, each passed as a plain COM interface pointer, and a
        /// return-type enum passed as its integer value. The result comes back as a SAFEARRAY of
        /// IDispatch pointers with IGraphicObject as its declared element type, so callers read
        /// each element of the System.Array and cast it. Because the interface is dual, this member
        /// fills the first slot after the inherited IUnknown and IDispatch entries. The declaration
        /// order here must therefore match the component's vtable: moving any member shifts every
        /// early-bound call that follows it.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(global::Esprit.IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        System.Array CreatePartProfileShadow([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] SelectionSet Elements, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Plane Plane, [System.Runtime.InteropServices.InAttribute()] global::EspritConstants.espGraphicObjectReturnType RetType);

        /// <summary>
        /// Has the same inputs as DispId 1 plus SplitPart. As a COM interface argument, SplitPart
        /// is marshalled as a VARIANT_BOOL, so true reaches the component as -1 and false as 0. The
        /// result is again an IDispatch array typed as IGraphicObject. The method carries no
        /// PreserveSig attribute, so a failing HRESULT from the component is thrown as an exception
        /// and no array is returned.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(2)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(global::Esprit.IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        System.Array CreatePartProfileCrossSection([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] SelectionSet Elements, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Plane Plane, [System.Runtime.InteropServices.InAttribute()] global::EspritConstants.espGraphicObjectReturnType RetType, [System.Runtime.InteropServices.InAttribute()] bool SplitPart);

        /// <summary>
        /// Body and Plane are typed object and marked optional, and the Struct marshalling sends
        /// each one as a VARIANT. Here Plane is a VARIANT rather than the typed Plane interface
        /// used by DispId 1. C# callers may leave both off; the compiler then passes Type.Missing,
        /// which reaches COM as VT_ERROR with DISP_E_PARAMNOTFOUND. Type is an enum and is sent as
        /// its integer value.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(3)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(global::Esprit.IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        System.Array CreatePocketFeatures([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] SelectionSet Boundary, [System.Runtime.InteropServices.InAttribute()] global::EspritConstants.espPocketType Type, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Body, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Plane);

        /// <summary>
        /// Planes is a ref System.Array marshalled as a SAFEARRAY of IDispatch pointers whose
        /// declared element type is Plane. Because it is passed by reference, the caller must
        /// supply an Array variable, not an expression. The In attribute marks it as input to the
        /// component. The parameter named SelectionSet has the same name as its type, which C#
        /// allows.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(4)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(global::Esprit.IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        System.Array CreateHoleFeatures([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] SelectionSet SelectionSet, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(global::Esprit.Plane))] ref System.Array Planes);

        /// <summary>
        /// Has exactly the same parameter shape as DispId 4, so the only thing that routes a call
        /// here instead of there is this member's vtable slot and DispId 5. If the two declarations
        /// were swapped, or their DispIds exchanged, calls would compile unchanged but reach the
        /// other operation.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(5)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(global::Esprit.IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        System.Array CreateFaceProfileFeatures([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] SelectionSet SelectionSet, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(global::Esprit.Plane))] ref System.Array Planes);

        /// <summary>
        /// Takes a single SelectionSet interface pointer and returns an IDispatch array typed as
        /// IGraphicObject. It is the smallest signature in the SelectionSet group, and DispId 13 is
        /// its array-based counterpart.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(6)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(global::Esprit.IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        System.Array CreateAutoChains([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] SelectionSet GraphicObjects);

        /// <summary>
        /// pTech is typed object but marshalled as IDispatch, so the value crosses as an IDispatch
        /// pointer and must be something the marshaller can expose that way. A null argument goes
        /// across as a null pointer. The selection comes first, matching the order used by DispIds
        /// 14 and 15.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(7)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(global::Esprit.IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        System.Array CreateDraftFeatures([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] SelectionSet GraphicObjects, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pTech);

        /// <summary>
        /// Matches DispId 1 except that the selection arrives as a ref array of IDispatch pointers
        /// instead of a SelectionSet. Unlike the Planes arrays, this one declares no user-defined
        /// element type, so its elements only need to be marshallable as IDispatch.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(8)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(global::Esprit.IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        System.Array CreatePartProfileShadow1([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array ObjectArray, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Plane Plane, [System.Runtime.InteropServices.InAttribute()] global::EspritConstants.espGraphicObjectReturnType RetType);

        /// <summary>
        /// Is the array-based form of DispId 2: ObjectArray replaces the SelectionSet, and Plane,
        /// RetType and the VARIANT_BOOL SplitPart follow in the same order.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(9)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(global::Esprit.IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        System.Array CreatePartProfileCrossSection1([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array ObjectArray, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Plane Plane, [System.Runtime.InteropServices.InAttribute()] global::EspritConstants.espGraphicObjectReturnType RetType, [System.Runtime.InteropServices.InAttribute()] bool SplitPart);

        /// <summary>
        /// Is the array-based form of DispId 3. The optional Body and Plane VARIANTs keep their
        /// trailing position, so C# callers can still omit them and have Type.Missing sent in their
        /// place.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(10)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(global::Esprit.IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        System.Array CreatePocketFeatures1([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array ObjectArray, [System.Runtime.InteropServices.InAttribute()] global::EspritConstants.espPocketType Type, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Body, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Plane);

        /// <summary>
        /// Takes two ref arrays: ObjectArray, which has no element subtype, and Planes, whose
        /// element type is declared as Plane. Both must be Array variables because they are passed
        /// by reference. This is the array-based form of DispId 4.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(11)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(global::Esprit.IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        System.Array CreateHoleFeatures1([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array ObjectArray, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(global::Esprit.Plane))] ref System.Array Planes);

        /// <summary>
        /// Is the array-based form of DispId 5 and has the same two ref arrays as DispId 11. As
        /// with that pair, only the slot and DispId 12 tell the runtime which operation to run.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(12)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(global::Esprit.IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        System.Array CreateFaceProfileFeatures1([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array ObjectArray, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(global::Esprit.Plane))] ref System.Array Planes);

        /// <summary>
        /// Takes a single ref array of IDispatch pointers and returns an IDispatch array typed as
        /// IGraphicObject; it is the array-based form of DispId 6.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(13)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(global::Esprit.IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        System.Array CreateAutoChains1([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array ObjectArray);

        /// <summary>
        /// Is the array-based form of DispId 7: ObjectArray replaces the SelectionSet, and pTech is
        /// still sent as an IDispatch pointer.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(14)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(global::Esprit.IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        System.Array CreateDraftFeatures1([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array ObjectArray, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pTech);

        /// <summary>
        /// Adds an out ComFaults to the inputs of DispId 14. The out parameter has no In attribute,
        /// so nothing is sent for it; the runtime wraps whatever interface pointer the component
        /// writes back in a runtime callable wrapper. If the HRESULT reports failure, the runtime
        /// throws instead of returning, and the caller never receives Faults.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(15)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(global::Esprit.IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        System.Array CreateDraftFeatures2([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array ObjectArray, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pTech, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out global::EspritComBase.ComFaults Faults);

        /// <summary>
        /// Returns a single IGraphicObject interface, not an array. LowerChain and UpperChain are
        /// sent as IDispatch pointers, SyncGeometry is a ref array of IDispatch, and Side is an
        /// enum passed as an integer. Faults comes back through the out parameter, as in DispId 15.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(16)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        global::Esprit.IGraphicObject CreateRuledFeatureFromTwoChains([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object LowerChain, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object UpperChain, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array SyncGeometry, [System.Runtime.InteropServices.InAttribute()] global::EspritConstants.espOffsetSide Side, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out global::EspritComBase.ComFaults Faults);

        /// <summary>
        /// Has the same return and fault handling as DispId 16, but its inputs are a ref array of
        /// faces, one IDispatch element and the offset side. FacesArray must be an Array variable
        /// because it is passed by reference.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(17)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        global::Esprit.IGraphicObject CreateRuledFeatureFromFaces([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array FacesArray, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object LowerElement, [System.Runtime.InteropServices.InAttribute()] global::EspritConstants.espOffsetSide Side, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out global::EspritComBase.ComFaults Faults);

        /// <summary>
        /// The FHidden flag hides this member from type-library browsers, but it stays callable
        /// through both the vtable and DispId 18. It takes five ref arrays, one of faces and four
        /// of edges, and unlike DispIds 19 to 22 it has no out ComFaults.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(18)]
        [System.Runtime.InteropServices.TypeLibFuncAttribute(System.Runtime.InteropServices.TypeLibFuncFlags.FHidden)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        global::Esprit.IGraphicObject CreateKnittedSurface([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array FacesArray, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Edges1Array, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Edges2Array, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Edges3Array, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Edges4Array);

        /// <summary>
        /// Takes four ref arrays, then two doubles (Tolerance and maximumTangencyDeviation), two
        /// VARIANT_BOOL flags, a border-connection enum and an out ComFaults. The arguments are
        /// positional in the vtable, so the doubles and booleans must appear in exactly the order
        /// declared here.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(19)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        global::Esprit.IGraphicObject CreateKnittedSurface4Borders([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array FacesArray, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array VerticesArray, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array CornerVerticesArray, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array borderPointsArray, [System.Runtime.InteropServices.InAttribute()] double Tolerance, [System.Runtime.InteropServices.InAttribute()] bool SmoothSurface, [System.Runtime.InteropServices.InAttribute()] bool edgeSynchronization, [System.Runtime.InteropServices.InAttribute()] double maximumTangencyDeviation, [System.Runtime.InteropServices.InAttribute()] global::EspritConstants.espBorderConnection borderConnection, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out global::EspritComBase.ComFaults Faults);

        /// <summary>
        /// Drops CornerVerticesArray, edgeSynchronization and maximumTangencyDeviation from the
        /// signature of DispId 19. It keeps FacesArray, VerticesArray, borderPointsArray,
        /// Tolerance, SmoothSurface, borderConnection and Faults in the same relative order.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(20)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        global::Esprit.IGraphicObject CreateKnittedSurface3Borders([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array FacesArray, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array VerticesArray, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array borderPointsArray, [System.Runtime.InteropServices.InAttribute()] double Tolerance, [System.Runtime.InteropServices.InAttribute()] bool SmoothSurface, [System.Runtime.InteropServices.InAttribute()] global::EspritConstants.espBorderConnection borderConnection, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out global::EspritComBase.ComFaults Faults);

        /// <summary>
        /// Starts like DispId 20, then inserts a continuity enum between SmoothSurface and
        /// edgeSynchronization, followed by maximumTangencyDeviation. An argument list copied from
        /// DispId 19 would therefore be in the wrong order for this method.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(21)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        global::Esprit.IGraphicObject CreateKnittedSurfaceClosedSurface([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array FacesArray, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array VerticesArray, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array borderPointsArray, [System.Runtime.InteropServices.InAttribute()] double Tolerance, [System.Runtime.InteropServices.InAttribute()] bool SmoothSurface, [System.Runtime.InteropServices.InAttribute()] global::EspritConstants.espStartEndContinuity continuity, [System.Runtime.InteropServices.InAttribute()] bool edgeSynchronization, [System.Runtime.InteropServices.InAttribute()] double maximumTangencyDeviation, [System.Runtime.InteropServices.InAttribute()] global::EspritConstants.espBorderConnection borderConnection, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out global::EspritComBase.ComFaults Faults);

        /// <summary>
        /// Takes faces and border points as ref arrays, a vertex sent as an IDispatch pointer, and
        /// three separate doubles, pointX, pointY and pointZ, in that order. These are followed by
        /// Tolerance, SmoothSurface, borderConnection and the out ComFaults.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(22)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        global::Esprit.IGraphicObject CreateKnittedSurfaceRadialSurface([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array FacesArray, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array borderPointsArray, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object vertex, [System.Runtime.InteropServices.InAttribute()] double pointX, [System.Runtime.InteropServices.InAttribute()] double pointY, [System.Runtime.InteropServices.InAttribute()] double pointZ, [System.Runtime.InteropServices.InAttribute()] double Tolerance, [System.Runtime.InteropServices.InAttribute()] bool SmoothSurface, [System.Runtime.InteropServices.InAttribute()] global::EspritConstants.espBorderConnection borderConnection, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out global::EspritComBase.ComFaults Faults);

        /// <summary>
        /// Returns a Curve interface rather than IGraphicObject. The two elements are marshalled as
        /// IGraphicObject interface pointers, not IDispatch. The out Faults sits before the
        /// optional Direction1 and Direction2 VARIANTs, so C# callers can omit both directions or
        /// pass them by name.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(23)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        global::Esprit.Curve CreateProjectedCurve([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] global::Esprit.IGraphicObject pElement1, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] global::Esprit.IGraphicObject pElement2, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out global::EspritComBase.ComFaults Faults, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Direction1, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Direction2);

        /// <summary>
        /// Takes only ObjectArray. Compared with DispId 10 there is no pocket type, body or plane,
        /// and it returns an IDispatch array typed as IGraphicObject.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(24)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(global::Esprit.IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        System.Array CreatePocketFeatures2([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array ObjectArray);

        /// <summary>
        /// The returned SAFEARRAY declares only VT_DISPATCH, with no IGraphicObject subtype, so its
        /// elements are untyped COM objects until the caller casts them. The six trailing
        /// parameters are optional VARIANTs that follow the out Faults. A boxed double passed to
        /// one of them reaches COM as VT_R8 and a bool as VT_BOOL, while an omitted one reaches it
        /// as a missing-parameter VARIANT.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(25)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        System.Array CreateSurfaceCurveByParametric([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pElement, [System.Runtime.InteropServices.InAttribute()] global::EspritConstants.espCurveFromSurfaceType CurvType, [System.Runtime.InteropServices.InAttribute()] global::EspritConstants.espParametricCuttingDirection ParametricDirection, [System.Runtime.InteropServices.InAttribute()] double CurvePositionPercent, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out global::EspritComBase.ComFaults Faults, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object CurveOffsetDistance, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object OppositeOfSurfaceNormal, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object InLineAngle, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object CrossAngle, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object Tolerance, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Struct)] object vMinimizeRotation);

        /// <summary>
        /// Takes the element and four further objects, each sent as an IDispatch pointer: a
        /// Point1Object and Digi1Object pair and a Point2Object and Digi2Object pair. It returns an
        /// untyped IDispatch array and reports faults through the out parameter.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(26)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        System.Array CreateSurfaceCurveByShortestPath([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pElement, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Point1Object, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Digi1Object, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Point2Object, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Digi2Object, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out global::EspritComBase.ComFaults Faults);

        /// <summary>
        /// Faces is a ref array of IDispatch pointers and DraftAngle a double. Like DispIds 25 to
        /// 28, the result is an IDispatch array with no declared element type, and problems come
        /// back through the out ComFaults.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(27)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        System.Array CreateSurfaceCurveByDraftAngle([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Faces, [System.Runtime.InteropServices.InAttribute()] double DraftAngle, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out global::EspritComBase.ComFaults Faults);

        /// <summary>
        /// Takes only the ref Faces array and the out ComFaults, and returns an untyped IDispatch
        /// array. This is the shortest of the four surface-curve calls.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(28)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        System.Array CreateSurfaceCurveByPlaneIntersect([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Faces, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out global::EspritComBase.ComFaults Faults);

        /// <summary>
        /// Takes a SelectionSet and a Plane, three enums (eProfileType, RetType and eLocationType)
        /// and three doubles (PartTolerance, ArcApproximation and eAngle). The enums and doubles
        /// are sent positionally, so arguments of the same type must not be swapped. The result is
        /// an IDispatch array typed as IGraphicObject, and there is no ComFaults parameter.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(29)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH, SafeArrayUserDefinedSubType=typeof(global::Esprit.IGraphicObject))]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        System.Array CreateTurningProfile([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] SelectionSet SelectionSet, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] Plane Plane, [System.Runtime.InteropServices.InAttribute()] global::EspritConstants.espTurningProfileType eProfileType, [System.Runtime.InteropServices.InAttribute()] global::EspritConstants.espGraphicObjectReturnType RetType, [System.Runtime.InteropServices.InAttribute()] global::EspritConstants.espTurningProfileLocationType eLocationType, [System.Runtime.InteropServices.InAttribute()] double PartTolerance, [System.Runtime.InteropServices.InAttribute()] double ArcApproximation, [System.Runtime.InteropServices.InAttribute()] double eAngle);

        /// <summary>
        /// Returns a bool, which the runtime converts from the VARIANT_BOOL the component returns;
        /// it is a flag, and no objects come back. Its inputs match DispId 25 without CurvType and
        /// without the optional trailing VARIANTs. Faults is returned through the out parameter.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(30)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool SplitByParametric([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pElement, [System.Runtime.InteropServices.InAttribute()] global::EspritConstants.espParametricCuttingDirection ParametricDirection, [System.Runtime.InteropServices.InAttribute()] double CurvePositionPercent, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out global::EspritComBase.ComFaults Faults);

        /// <summary>
        /// Takes the same five IDispatch arguments as DispId 26 in the same order, but returns a
        /// VARIANT_BOOL flag instead of an array of curves.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(31)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool SplitByShortestPath([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object pElement, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Point1Object, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Digi1Object, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Point2Object, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.IDispatch)] object Digi2Object, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out global::EspritComBase.ComFaults Faults);

        /// <summary>
        /// Mirrors DispId 27, taking a ref Faces array and a double DraftAngle, but returns only a
        /// bool flag, plus the out ComFaults.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(32)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool SplitByDraftAngle([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Faces, [System.Runtime.InteropServices.InAttribute()] double DraftAngle, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out global::EspritComBase.ComFaults Faults);

        /// <summary>
        /// Mirrors DispId 28: it takes the ref Faces array and returns a bool flag together with
        /// the out ComFaults.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(33)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        bool SplitByPlaneIntersect([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Faces, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out global::EspritComBase.ComFaults Faults);

        /// <summary>
        /// Takes five ref arrays: two face sets, with vertices after the first set and then corner
        /// and border vertices. These are followed by a border-connection enum, GridDivision sent
        /// as a 32-bit integer, SurfacePosition as a double and an out ComFaults. It returns a
        /// single IGraphicObject interface. Reordering these positional arguments would misroute
        /// the arrays or the numeric values.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(34)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        global::Esprit.IGraphicObject CreateKnittedMidSurface([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Faces1Array, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Vertices1Array, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array Faces2Array, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array CornerVerticesArray, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.SafeArray, SafeArraySubType=System.Runtime.InteropServices.VarEnum.VT_DISPATCH)] ref System.Array BorderVerticesArray, [System.Runtime.InteropServices.InAttribute()] global::EspritConstants.espBorderConnection borderConnection, [System.Runtime.InteropServices.InAttribute()] int GridDivision, [System.Runtime.InteropServices.InAttribute()] double SurfacePosition, [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.Interface)] out global::EspritComBase.ComFaults Faults);
    }
}
