/*
 * Declares managed views of COM automation interfaces, so .NET code can call a rules evaluator,
 * STL model and segment objects, a segment collection, selection sets and a collection of
 * selection sets. Each interface is marked ComImport with a Guid, so the runtime binds it to an
 * existing COM interface by that identifier. Every method is InternalCall, meaning the runtime
 * forwards each call into the COM object, and nothing here runs managed logic. Results chain
 * between the interfaces: ISelectionSets.Add yields a SelectionSet, and ISegments.Add builds a
 * Segment from two Points. The collections expose DispId -4 enumerators so foreach works over
 * them.
 */
namespace Esprit {
	using System;
	using System.Runtime.InteropServices;
	using System.Collections;
	using System.Runtime.CompilerServices;
	using System.Reflection;
	
	/// <summary>
	/// The flags mark a dual, non-extensible dispatch interface, so callers can bind early through
	/// the vtable or late through IDispatch by DispId. Because declaration order maps to vtable
	/// slots, reordering or inserting members would route early-bound calls to the wrong native
	/// method.
	/// </summary>
	[Guid("FAD7CC5E-6E60-4BA8-A013-5A8BF2AEC7C4")]
	[TypeLibType(4096 /*FDispatchable*/ | 16 /*FDual*/ | 256 /*FNonExtensible*/)]
	[ComImport]
	public interface IRulesManager
	{
		#region Methods
		
		/// <summary>
		/// The string crosses as a BSTR and the result comes back as a VARIANT unpacked to object,
		/// so callers must test its runtime type; a VT_EMPTY result arrives as null.
		/// </summary>
		[DispId(1)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Struct)]
		object Evaluate([In][MarshalAs(UnmanagedType.BStr)] string str);
		#endregion
	}
	
	[Guid("E9F134A9-D6CB-4BF1-B3CD-5B34EAAF4D06")]
	[TypeLibType(4096 /*FDispatchable*/ | 16 /*FDual*/ | 256 /*FNonExtensible*/)]
	[ComImport]
	public interface ISTL_Model: IGraphicObject
	{
		#region Methods
		
		/// <summary>
		/// SizeConst fixes the native buffer at 15 doubles and [Out] copies them back, so callers
		/// allocate a double[15] first. The usual pattern is to read with GetElement, change values
		/// and write back with SetElement.
		/// </summary>
		[DispId(1610743820)]
		[TypeLibFunc(64 /*FHidden*/)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void GetElement([Out][MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

		/// <summary>
		/// Only [In] is set, so any change the callee makes to the array is not copied back into
		/// the managed array.
		/// </summary>
		[DispId(1610743821)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc(64 /*FHidden*/)]
		void SetElement([In][MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

		[DispId(25)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void FireProgrammableEvent();

		/// <summary>
		/// The SAFEARRAY of records is converted to a System.Array whose elements are
		/// SOLID_INTERSECTION_ITEM structs. Callers should check Length before indexing rather than
		/// assume at least one hit.
		/// </summary>
		[DispId(101)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_RECORD, SafeArrayUserDefinedSubType = typeof(Esprit.SOLID_INTERSECTION_ITEM))]
		System.Array LineIntersect([In][MarshalAs(UnmanagedType.Interface)] EspritGeometryBase.IComLine Line);
		#endregion
	}
	
	/// <summary>
	/// DefaultMember names the member that late-bound and reflection-based default access resolves
	/// to.
	/// </summary>
	[Guid("F4C12C01-CCE2-408C-9B22-74A15219E02B")]
	[DefaultMember("data")]
	[TypeLibType(4096 /*FDispatchable*/ | 16 /*FDual*/ | 256 /*FNonExtensible*/)]
	[ComImport]
	public interface ISegment: IGraphicObject
	{
		#region Methods
		
		/// <summary>
		/// Same 15-double contract as the STL model: allocate exactly that many elements before the
		/// call.
		/// </summary>
		[DispId(1610743820)]
		[TypeLibFunc(64 /*FHidden*/)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void GetElement([Out][MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

		[DispId(1610743821)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc(64 /*FHidden*/)]
		void SetElement([In][MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

		/// <summary>
		/// DispIds are scoped per interface, so this 25 does not collide with the 25 that
		/// ISelectionSet uses for Translate.
		/// </summary>
		[DispId(25)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void FireProgrammableEvent();
		/// <summary>
		/// The enum argument selects which end is returned, as a Point interface pointer.
		/// </summary>
		[DispId(106)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		Point Extremity([In] EspritConstants.espExtremityType ExtModif);

		/// <summary>
		/// Takes no arguments and returns nothing, so any change is made to this segment in place.
		/// </summary>
		[DispId(108)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Reverse();

		/// <summary>
		/// Maps a double to a Point, while LengthAlong below maps a Point back to a double.
		/// </summary>
		[DispId(109)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		Point PointAlong([In] double Length);

		[DispId(110)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		double LengthAlong([In][MarshalAs(UnmanagedType.Interface)] Point Pt);
		#endregion
	}
	
	[Guid("2769CD06-6B14-4D43-853A-E765CA403C54")]
	[TypeLibType(4096 /*FDispatchable*/ | 16 /*FDual*/ | 256 /*FNonExtensible*/)]
	[ComImport]
	public partial interface ISegments: IEnumerable
	{
		#region Methods
		
		/// <summary>
		/// Both end points are passed as interface pointers, so they must be existing COM Point
		/// objects, not managed values.
		/// </summary>
		[DispId(1)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		Segment Add([In][MarshalAs(UnmanagedType.Interface)] Point StartPoint, [In][MarshalAs(UnmanagedType.Interface)] Point EndPoint);

		/// <summary>
		/// Index crosses as a VARIANT, so an integer or other value is wrapped unchanged and the
		/// COM object decides how to read it.
		/// </summary>
		[DispId(3)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Remove([In][MarshalAs(UnmanagedType.Struct)] object Index);

		/// <summary>
		/// DispId -4 is the standard new-enum member. The custom marshaler wraps the returned
		/// IEnumVARIANT as an IEnumerator, and new hides IEnumerable.GetEnumerator so foreach binds
		/// here.
		/// </summary>
		[DispId(-4)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc(1024 /*FRestricted*/)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		new System.Collections.IEnumerator GetEnumerator();
		#endregion
	}
	
	[Guid("DE29E857-A27A-40F9-9961-B094A31C03DF")]
	[TypeLibType(4096 /*FDispatchable*/ | 16 /*FDual*/ | 256 /*FNonExtensible*/)]
	[ComImport]
	public partial interface ISelectionSet: IGroup, IEnumerable
	{
		#region Methods
		
		/// <summary>
		/// Item is wrapped as a VARIANT. When DigitizeInformation is omitted, the runtime passes
		/// Type.Missing, which COM sees as a missing optional parameter.
		/// </summary>
		[DispId(1)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Add([In][MarshalAs(UnmanagedType.Struct)] object Item, [In][Optional][MarshalAs(UnmanagedType.Struct)] object DigitizeInformation);

		[DispId(2)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Remove([In][MarshalAs(UnmanagedType.Struct)] object vIndex);

		[DispId(3)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Clear();

		[DispId(5)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void DeleteAll();

		/// <summary>
		/// The argument is marshaled as IDispatch, so it must be a COM object; a plain managed
		/// value such as an int will not convert.
		/// </summary>
		[DispId(6)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		int IndexOf([In][MarshalAs(UnmanagedType.IDispatch)] object Item);

		[DispId(7)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		bool Contains([In][MarshalAs(UnmanagedType.IDispatch)] object Item);

		/// <summary>
		/// Same enumerator mechanism as the segment collection, letting foreach walk the set's
		/// items.
		/// </summary>
		[DispId(-4)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		new System.Collections.IEnumerator GetEnumerator();
		[DispId(22)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void RemoveAll();
		/// <summary>
		/// The MASK128 struct is filled by the callee through the out parameter.
		/// </summary>
		[DispId(51)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc(64 /*FHidden*/)]
		void DigitizeMASK128(out EspritGraphicsIO.MASK128 pVal);

		[DispId(52)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc(64 /*FHidden*/)]
		void FireOnAbort();
		/// <summary>
		/// X, Y and Z give the move. NumberOfCopies may be omitted, and the runtime then sends the
		/// missing-parameter marker.
		/// </summary>
		[DispId(25)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Translate([In] double X, [In] double Y, [In] double Z, [In][Optional][MarshalAs(UnmanagedType.Struct)] object NumberOfCopies);

		[DispId(26)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Rotate([In][MarshalAs(UnmanagedType.Interface)] IGraphicObject AroundObj, [In] double Angle, [In][Optional][MarshalAs(UnmanagedType.Struct)] object NumberOfCopies);

		[DispId(27)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Symmetry([In][MarshalAs(UnmanagedType.Interface)] IGraphicObject ThruObj, [In] bool SameFeatureDirection, [In][Optional][MarshalAs(UnmanagedType.Struct)] object CreateCopy);

		/// <summary>
		/// CreateCopy has no Optional attribute, so C# callers must pass it explicitly;
		/// Type.Missing can be given to leave it unset.
		/// </summary>
		[DispId(28)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void ScaleUniform([MarshalAs(UnmanagedType.Interface)] IGraphicObject CenterPoint, double Factor, [MarshalAs(UnmanagedType.Struct)] object CreateCopy);

		[DispId(29)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void ScaleByAxis([MarshalAs(UnmanagedType.Interface)] IGraphicObject CenterPoint, double XFactor, double YFactor, double ZFactor, [MarshalAs(UnmanagedType.Struct)] object CreateCopy);

		[DispId(30)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Mirror([MarshalAs(UnmanagedType.Interface)] Plane MirrorPlane, [In] bool SameFeatureDirection, [In][Optional][MarshalAs(UnmanagedType.Struct)] object CreateCopy);

		[DispId(31)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void ProjectVertical([In][MarshalAs(UnmanagedType.Interface)] Plane ProjectionPlane, [In][MarshalAs(UnmanagedType.Struct)] object CreateCopy);

		[DispId(32)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void ProjectNormal([MarshalAs(UnmanagedType.Interface)] Plane ProjectionPlane, [MarshalAs(UnmanagedType.Struct)] object CreateCopy);

		/// <summary>
		/// The OLE_COLOR alias means a packed 32-bit colour in 0x00BBGGRR order; for example, pure
		/// red is 0x000000FF and pure blue is 0x00FF0000.
		/// </summary>
		[DispId(33)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void ChangeColor([In] [ComAliasName("stdole.OLE_COLOR")] uint Color, [MarshalAs(UnmanagedType.Struct)] object CreateCopy);

		[DispId(34)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void ChangeLineType(EspritConstants.espLineType LineType, [MarshalAs(UnmanagedType.Struct)] object CreateCopy);

		[DispId(35)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void ChangeLayer([MarshalAs(UnmanagedType.Interface)] Layer Layer, [MarshalAs(UnmanagedType.Struct)] object CreateCopy);

		[DispId(36)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void ChangeLineWeight(EspritConstants.espLineWeight LineWeight, [MarshalAs(UnmanagedType.Struct)] object CreateCopy);

		[DispId(37)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Extrude([In] double X, [In] double Y, [In] double Z);

		[DispId(38)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Reverse([MarshalAs(UnmanagedType.Struct)] object CreateCopy);

		/// <summary>
		/// The three bools choose which outputs to produce, and Wireframe, Tolerance and
		/// MinimumFaceAngle tune that conversion.
		/// </summary>
		[DispId(39)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Smash([In] bool CreateWireFrame, [In] bool CreateSurfaces, [In] bool CreateSTL, [In] EspritConstants.espWireFrameElementType Wireframe, [In] double Tolerance, [In] double MinimumFaceAngle);

		/// <summary>
		/// Distance and Side set the offset, ToolBlend and LookAhead pass through unchanged, and
		/// CreateCopy may be omitted.
		/// </summary>
		[DispId(40)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Offset([In] double Distance, [In] EspritConstants.espOffsetSide Side, [In] bool ToolBlend, [In] EspritConstants.espLookAheadMode LookAhead, [In][Optional][MarshalAs(UnmanagedType.Struct)] object CreateCopy);

		[DispId(41)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void RestMaterial([In] double RoughCutterDiameter, [In] double FinishCutterDiameter, [In] EspritConstants.espOffsetSide Side);

		[DispId(42)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void OptimizeCurve([In] double Tolerance, [In] double Degree);

		[DispId(43)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void OptimizeSurface([In] double Tolerance, [In] double UDegree, [In] double VDegree);

		[DispId(44)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void CurveApproximation([In] EspritConstants.espCurveApproximationType Type, [In] double Tolerance, [In] double MaxRadius, [In] double MinRadius, double MinSegLength, [In] double MinArcLength);

		/// <summary>
		/// vNumberOfCopies may be omitted like the other optional VARIANT arguments.
		/// </summary>
		[DispId(45)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void AlignPlane([In][MarshalAs(UnmanagedType.Interface)] Plane pIPlane, [In] EspritConstants.espAlignPlaneMode Mode, [In][Optional][MarshalAs(UnmanagedType.Struct)] object vNumberOfCopies);

		[DispId(46)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void WorkCoordinate([In][MarshalAs(UnmanagedType.Interface)] WorkCoordinate Destination, [In][Optional][MarshalAs(UnmanagedType.Struct)] object CreateCopy);

		[DispId(47)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void WorkCoordinateAll();

		/// <summary>
		/// Takes no arguments, so it acts on the set's current contents.
		/// </summary>
		[DispId(48)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Delete();
		#endregion

	}
	
	[Guid("1055CDA8-5BFD-40DB-A7BA-6AD82A8CEABF")]
	[TypeLibType(4096 /*FDispatchable*/ | 16 /*FDual*/ | 256 /*FNonExtensible*/)]
	[ComImport]
	public partial interface ISelectionSets: IEnumerable
	{
		#region Methods
		
		/// <summary>
		/// The name crosses as a BSTR, and the new set comes back as a SelectionSet interface
		/// pointer.
		/// </summary>
		[DispId(1)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		SelectionSet Add([In][MarshalAs(UnmanagedType.BStr)] string Name);

		/// <summary>
		/// As in the segment collection, the index is a VARIANT interpreted by the COM object.
		/// </summary>
		[DispId(3)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Remove([In][MarshalAs(UnmanagedType.Struct)] object Index);

		/// <summary>
		/// Same new-enum member and custom marshaler, so foreach over the collection yields its
		/// selection sets.
		/// </summary>
		[DispId(-4)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		new System.Collections.IEnumerator GetEnumerator();
		#endregion
	}
}
