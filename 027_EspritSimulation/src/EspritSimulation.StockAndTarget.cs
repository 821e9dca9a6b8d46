/*
 * Declares COM interop views of an unmanaged simulation library: a collection of SimuStock objects
 * and two solid-body interfaces, stock and target, that both extend ISimuBlock. None of the
 * members has a managed body. Each is marked InternalCall, so the runtime forwards every call to
 * the COM object. Strings are marshaled as BSTR, geometry arguments as IDispatch pointers and
 * loosely typed arguments as VARIANTs. ISimuStocks hands out and accepts SimuStock objects, and
 * ISimuStock returns further SimuStock, SimuProfile, ISimuSavedStock and ISimuProfiles objects.
 * ISimuTarget repeats every ISimuStock member up to DispId 39 with the same ids and signatures.
 */
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace EspritSimulation
{
	/// <summary>
	/// The Guid is the IID the runtime asks the COM object for when it is cast to this interface.
	/// FDual makes each member reachable both by vtable slot and by DispId through IDispatch.
	/// </summary>
	[ComImport]
	[Guid("2EE1CAFC-FAD9-4702-91FF-7A6217E4CE0A")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	public interface ISimuStocks : IEnumerable
	{
		/// <summary>
		/// DispId 0 makes the indexer the default member, so script clients can write stocks(i).
		/// Index travels as a VARIANT, so the callee decides which key types it accepts.
		/// </summary>
		[DispId(0)]
		SimuStock this[[In][MarshalAs(UnmanagedType.Struct)] object Index]
		{
			[DispId(0)]
			[MethodImpl(MethodImplOptions.InternalCall)]
			[return: MarshalAs(UnmanagedType.Interface)]
			get;
		}

		/// <summary>
		/// Together with the indexer, Count and Remove, this gives the usual COM collection shape.
		/// The stock is passed as its native interface pointer.
		/// </summary>
		[DispId(1)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Add([In][MarshalAs(UnmanagedType.Interface)] SimuStock pObj);

		/// <summary>
		/// Read-only property; the getter repeats DispId 2 so late-bound property reads resolve to
		/// the same entry.
		/// </summary>
		[DispId(2)]
		int Count
		{
			[DispId(2)]
			[MethodImpl(MethodImplOptions.InternalCall)]
			get;
		}

		/// <summary>
		/// Takes the same VARIANT key form as the indexer.
		/// </summary>
		[DispId(3)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Remove([MarshalAs(UnmanagedType.Struct)][In] object Index);

		/// <summary>
		/// DispId -4 is DISPID_NEWENUM: the object returns an IEnumVARIANT, and the custom
		/// marshaler wraps it as an IEnumerator so foreach works. FRestricted hides it from
		/// scripting clients, which reach it only through For Each.
		/// </summary>
		[DispId(-4)]
		[TypeLibFunc(TypeLibFuncFlags.FRestricted)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		IEnumerator GetEnumerator();
	}

	/// <summary>
	/// Declaration order fixes each method's vtable slot for vtable-bound calls, so members must
	/// not be reordered or removed.
	/// </summary>
	[ComImport]
	[Guid("7B466AFE-ED48-4B31-AC72-57CA94B219BF")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	public interface ISimuStock : ISimuBlock
	{
		/// <summary>
		/// bBinary uses the default COM marshaling for bool, a VARIANT_BOOL. Without PreserveSig, a
		/// failing HRESULT from any member here surfaces as a COMException.
		/// </summary>
		[DispId(6)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void SaveAsSTL([In][MarshalAs(UnmanagedType.BStr)] string filename, bool bBinary);

		/// <summary>
		/// FHidden keeps this out of object browsers but still allows calls. CreateRectangular2 at
		/// DispId 37 takes Pt1 and Pt2 plus the Pt, U, V triple that SetInitialOrientation also
		/// takes.
		/// </summary>
		[DispId(21)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		void CreateRectangular([In][MarshalAs(UnmanagedType.IDispatch)] object Pt1, [In][MarshalAs(UnmanagedType.IDispatch)] object Pt2);

		/// <summary>
		/// Profile goes as a native interface pointer, while the axis point and vector go as
		/// IDispatch objects. Tolerance is a plain double passed by value.
		/// </summary>
		[DispId(22)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void CreateRevolved([In][MarshalAs(UnmanagedType.Interface)] SimuProfile Profile, [In][MarshalAs(UnmanagedType.IDispatch)] object AxisPoint, [In][MarshalAs(UnmanagedType.IDispatch)] object AxisVector, [In] double Tolerance);

		/// <summary>
		/// ID is an optional VARIANT; a C# caller that omits it passes Type.Missing, which arrives
		/// as a missing-argument VARIANT.
		/// </summary>
		[DispId(23)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void CreateBar([In] double OD, [In][MarshalAs(UnmanagedType.IDispatch)] object Point1, [In][MarshalAs(UnmanagedType.IDispatch)] object Point2, [In] double Tolerance, [Optional][In][MarshalAs(UnmanagedType.Struct)] object ID);

		[DispId(24)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void CreateSTL([In][MarshalAs(UnmanagedType.BStr)] string filename);

		/// <summary>
		/// Hidden like CreateRectangular. CreateExtruded2 at DispId 38 inserts Pt, U and V between
		/// the profile and the ZPlus and ZMinus extents.
		/// </summary>
		[DispId(25)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void CreateExtruded([In][MarshalAs(UnmanagedType.Interface)] SimuProfile Profile, double ZPlus, double ZMinus, [In] double Tolerance);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(27)]
		void SetInitialOrientation([In][MarshalAs(UnmanagedType.IDispatch)] object Pt, [In][MarshalAs(UnmanagedType.IDispatch)] object U, [In][MarshalAs(UnmanagedType.IDispatch)] object V);

		/// <summary>
		/// V is late-bound, so any IDispatch object is accepted at the interop layer; the callee
		/// checks its type.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(28)]
		void Translate([In][MarshalAs(UnmanagedType.IDispatch)] object V);

		/// <summary>
		/// Both results come back as out IDispatch pointers, so the caller gets late-bound objects
		/// and must cast them or use dynamic to read them.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(29)]
		void GetBoundingBox([MarshalAs(UnmanagedType.IDispatch)] out object MinPt, [MarshalAs(UnmanagedType.IDispatch)] out object MaxPt);

		[DispId(31)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.IDispatch)]
		object Digitize([In][MarshalAs(UnmanagedType.IDispatch)] object Pt, [In][MarshalAs(UnmanagedType.IDispatch)] object V);

		/// <summary>
		/// The diameter is returned through the out parameter, because the method's own return slot
		/// is the HRESULT.
		/// </summary>
		[DispId(32)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void GetOuterDiameter([In][MarshalAs(UnmanagedType.IDispatch)] object Pt1, [In][MarshalAs(UnmanagedType.IDispatch)] object Pt2, out double Dia);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(33)]
		void GetInnerDiameter([In][MarshalAs(UnmanagedType.IDispatch)] object Pt1, [In][MarshalAs(UnmanagedType.IDispatch)] object Pt2, out double Dia);

		/// <summary>
		/// Takes a file name as CreateSTL does; SaveAsNative at DispId 35 is its writing
		/// counterpart, as SaveAsSTL is for CreateSTL.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(34)]
		void CreateNative([In][MarshalAs(UnmanagedType.BStr)] string filename);

		[DispId(35)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void SaveAsNative([In][MarshalAs(UnmanagedType.BStr)] string filename);

		[DispId(36)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Rotate([In][MarshalAs(UnmanagedType.IDispatch)] object Pt, [In][MarshalAs(UnmanagedType.IDispatch)] object V, [In] double Angle);

		[DispId(37)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void CreateRectangular2([In][MarshalAs(UnmanagedType.IDispatch)] object Pt1, [In][MarshalAs(UnmanagedType.IDispatch)] object Pt2, [In][MarshalAs(UnmanagedType.IDispatch)] object Pt, [In][MarshalAs(UnmanagedType.IDispatch)] object U, [In][MarshalAs(UnmanagedType.IDispatch)] object V);

		[DispId(38)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void CreateExtruded2([In][MarshalAs(UnmanagedType.Interface)] SimuProfile Profile, [In][MarshalAs(UnmanagedType.IDispatch)] object Pt, [In][MarshalAs(UnmanagedType.IDispatch)] object U, [In][MarshalAs(UnmanagedType.IDispatch)] object V, double ZPlus, double ZMinus, [In] double Tolerance);

		/// <summary>
		/// Returns a SimuProfile, the same type that CreateRevolved and both extrude methods
		/// accept.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(39)]
		[return: MarshalAs(UnmanagedType.Interface)]
		SimuProfile GenerateRotatedProfile([In][MarshalAs(UnmanagedType.IDispatch)] object AxisPt, [In][MarshalAs(UnmanagedType.IDispatch)] object AxisV, [In] double Tolerance);

		/// <summary>
		/// Returns another SimuStock; bZPlus is marshaled as a VARIANT_BOOL.
		/// </summary>
		[DispId(42)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		SimuStock SplitLatheCutoff([In] bool bZPlus);

		[DispId(43)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Split();

		/// <summary>
		/// The ISimuSavedStock returned here is the type CreateFromSavedState accepts, so the two
		/// calls pair up.
		/// </summary>
		[DispId(44)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		ISimuSavedStock SaveCurrentState([In] double Tolerance);

		[DispId(45)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void CreateFromSavedState([In][MarshalAs(UnmanagedType.Interface)] ISimuSavedStock pVal);

		[DispId(46)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void CutRectangular([In][MarshalAs(UnmanagedType.IDispatch)] object Pt1, [In][MarshalAs(UnmanagedType.IDispatch)] object Pt2);

		/// <summary>
		/// This and CreateGougeSolid each return a separate SimuStock rather than changing this one
		/// through an out parameter.
		/// </summary>
		[DispId(47)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		SimuStock CreateRestSolid();

		[DispId(48)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		SimuStock CreateGougeSolid();

		/// <summary>
		/// Hidden member returning a profile collection rather than a single SimuProfile.
		/// </summary>
		[DispId(49)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		ISimuProfiles GenerateTurningSlice();
	}

	/// <summary>
	/// Carries the same members, DispIds and signatures as ISimuStock up to DispId 39 but under its
	/// own IID, so a target object is reached through this interface. It has no members at DispId
	/// 42 or above.
	/// </summary>
	[ComImport]
	[Guid("D0617E12-8213-49D0-994B-B8FE78A3C26C")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	public interface ISimuTarget : ISimuBlock
	{
		/// <summary>
		/// Same VARIANT_BOOL marshaling for bBinary as in ISimuStock.
		/// </summary>
		[DispId(6)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void SaveAsSTL([In][MarshalAs(UnmanagedType.BStr)] string filename, bool bBinary);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(21)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		void CreateRectangular([In][MarshalAs(UnmanagedType.IDispatch)] object Pt1, [In][MarshalAs(UnmanagedType.IDispatch)] object Pt2);

		[DispId(22)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void CreateRevolved([In][MarshalAs(UnmanagedType.Interface)] SimuProfile Profile, [In][MarshalAs(UnmanagedType.IDispatch)] object AxisPoint, [In][MarshalAs(UnmanagedType.IDispatch)] object AxisVector, [In] double Tolerance);

		/// <summary>
		/// The optional ID argument behaves as in ISimuStock.CreateBar.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(23)]
		void CreateBar([In] double OD, [In][MarshalAs(UnmanagedType.IDispatch)] object Point1, [In][MarshalAs(UnmanagedType.IDispatch)] object Point2, [In] double Tolerance, [Optional][In][MarshalAs(UnmanagedType.Struct)] object ID);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(24)]
		void CreateSTL([In][MarshalAs(UnmanagedType.BStr)] string filename);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(25)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		void CreateExtruded([In][MarshalAs(UnmanagedType.Interface)] SimuProfile Profile, double ZPlus, double ZMinus, [In] double Tolerance);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(27)]
		void SetInitialOrientation([In][MarshalAs(UnmanagedType.IDispatch)] object Pt, [In][MarshalAs(UnmanagedType.IDispatch)] object U, [In][MarshalAs(UnmanagedType.IDispatch)] object V);

		[DispId(28)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Translate([In][MarshalAs(UnmanagedType.IDispatch)] object V);

		/// <summary>
		/// Returns late-bound min and max objects exactly as the stock version does.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(29)]
		void GetBoundingBox([MarshalAs(UnmanagedType.IDispatch)] out object MinPt, [MarshalAs(UnmanagedType.IDispatch)] out object MaxPt);

		[DispId(31)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.IDispatch)]
		object Digitize([In][MarshalAs(UnmanagedType.IDispatch)] object Pt, [In][MarshalAs(UnmanagedType.IDispatch)] object V);

		[DispId(32)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void GetOuterDiameter([In][MarshalAs(UnmanagedType.IDispatch)] object Pt1, [In][MarshalAs(UnmanagedType.IDispatch)] object Pt2, out double Dia);

		[DispId(33)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void GetInnerDiameter([In][MarshalAs(UnmanagedType.IDispatch)] object Pt1, [In][MarshalAs(UnmanagedType.IDispatch)] object Pt2, out double Dia);

		[DispId(34)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void CreateNative([In][MarshalAs(UnmanagedType.BStr)] string filename);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(35)]
		void SaveAsNative([In][MarshalAs(UnmanagedType.BStr)] string filename);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(36)]
		void Rotate([In][MarshalAs(UnmanagedType.IDispatch)] object Pt, [In][MarshalAs(UnmanagedType.IDispatch)] object V, [In] double Angle);

		[DispId(37)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void CreateRectangular2([In][MarshalAs(UnmanagedType.IDispatch)] object Pt1, [In][MarshalAs(UnmanagedType.IDispatch)] object Pt2, [In][MarshalAs(UnmanagedType.IDispatch)] object Pt, [In][MarshalAs(UnmanagedType.IDispatch)] object U, [In][MarshalAs(UnmanagedType.IDispatch)] object V);

		/// <summary>
		/// Adds the Pt, U, V placement to CreateExtruded, as in ISimuStock.
		/// </summary>
		[DispId(38)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void CreateExtruded2([In][MarshalAs(UnmanagedType.Interface)] SimuProfile Profile, [In][MarshalAs(UnmanagedType.IDispatch)] object Pt, [In][MarshalAs(UnmanagedType.IDispatch)] object U, [In][MarshalAs(UnmanagedType.IDispatch)] object V, double ZPlus, double ZMinus, [In] double Tolerance);

		/// <summary>
		/// Last member of the target interface; its SimuProfile result can be passed back to
		/// CreateRevolved or CreateExtruded2.
		/// </summary>
		[DispId(39)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		SimuProfile GenerateRotatedProfile([In][MarshalAs(UnmanagedType.IDispatch)] object AxisPt, [In][MarshalAs(UnmanagedType.IDispatch)] object AxisV, [In] double Tolerance);
	}
}
