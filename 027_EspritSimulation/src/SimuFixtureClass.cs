/*
 * Declares a managed wrapper for a COM class: no member has a managed body, so the runtime
 * forwards every call, property access and out parameter to the COM object registered under the
 * class GUID. Calling new asks COM to create that class, and it throws if the class is not
 * registered. The public virtual methods form the default surface, while the explicit ISimuBlock
 * and ISimuSolid members repeat those methods for callers holding an interface reference and add
 * properties that have no public counterpart. Points and vectors cross as IDispatch pointers, file
 * names as BSTRs, and results come back as return values or out parameters.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace EspritSimulation
{
	/// <summary>
	/// ClassInterfaceType.None stops the runtime from generating a class interface, so callers
	/// reach the object only through the interfaces listed on the class declaration.
	/// </summary>
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[Guid("206C7C2D-CA69-4644-A388-A2F9E9AE36BF")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComImport]
	public class SimuFixtureClass : ISimuFixture, SimuFixture, ISimuBlock, ISimuSolid
	{
		/// <summary>
		/// DispId values are the dispatch identifiers that late-bound callers use, so renumbering
		/// one sends IDispatch calls to a different member of the server.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(6)]
		public virtual extern void SaveAsSTL([MarshalAs(UnmanagedType.BStr)][In] string filename, bool bBinary);

		/// <summary>
		/// FHidden only hides the method from type-library browsers and leaves it callable; both
		/// corner arguments must be COM objects that implement IDispatch, because the marshaler
		/// passes them as IDispatch pointers.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[DispId(21)]
		public virtual extern void CreateRectangular([MarshalAs(UnmanagedType.IDispatch)][In] object Pt1, [MarshalAs(UnmanagedType.IDispatch)][In] object Pt2);

		/// <summary>
		/// Profile is marshaled as a SimuProfile interface pointer rather than as IDispatch, so it
		/// has to be an object that actually implements that interface.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(22)]
		public virtual extern void CreateRevolved([MarshalAs(UnmanagedType.Interface)][In] SimuProfile Profile, [MarshalAs(UnmanagedType.IDispatch)][In] object AxisPoint, [MarshalAs(UnmanagedType.IDispatch)][In] object AxisVector, [In] double Tolerance);

		/// <summary>
		/// ID is an optional VARIANT; when a C# caller leaves it out, Type.Missing is passed, which
		/// arrives at the server as the standard missing-argument VARIANT instead of a value.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(23)]
		public virtual extern void CreateBar([In] double OD, [MarshalAs(UnmanagedType.IDispatch)][In] object Point1, [MarshalAs(UnmanagedType.IDispatch)][In] object Point2, [In] double Tolerance, [Optional][In][MarshalAs(UnmanagedType.Struct)] object ID);

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(24)]
		public virtual extern void CreateSTL([MarshalAs(UnmanagedType.BStr)][In] string filename);

		/// <summary>
		/// ZPlus and ZMinus lack [In], but doubles passed by value only travel inward anyway, so
		/// leaving the attribute off changes nothing.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[DispId(25)]
		public virtual extern void CreateExtruded([MarshalAs(UnmanagedType.Interface)][In] SimuProfile Profile, double ZPlus, double ZMinus, [In] double Tolerance);

		/// <summary>
		/// Pt, U and V are the same three IDispatch arguments that CreateRectangular2 and
		/// CreateExtruded2 take after their shape inputs.
		/// </summary>
		[DispId(27)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void SetInitialOrientation([MarshalAs(UnmanagedType.IDispatch)][In] object Pt, [MarshalAs(UnmanagedType.IDispatch)][In] object U, [MarshalAs(UnmanagedType.IDispatch)][In] object V);

		[DispId(28)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void Translate([MarshalAs(UnmanagedType.IDispatch)][In] object V);

		/// <summary>
		/// Both corners come back through out parameters as wrappers around IDispatch pointers
		/// supplied by the server, not as return values.
		/// </summary>
		[DispId(29)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void GetBoundingBox([MarshalAs(UnmanagedType.IDispatch)] out object MinPt, [MarshalAs(UnmanagedType.IDispatch)] out object MaxPt);

		/// <summary>
		/// The result is returned as an IDispatch-backed object, so callers receive a COM wrapper,
		/// not a managed value type.
		/// </summary>
		[DispId(31)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.IDispatch)]
		public virtual extern object Digitize([MarshalAs(UnmanagedType.IDispatch)][In] object Pt, [MarshalAs(UnmanagedType.IDispatch)][In] object V);

		/// <summary>
		/// The measurement comes back through the out double, and Pt1 and Pt2 are passed as
		/// IDispatch objects, in the same way as in GetInnerDiameter.
		/// </summary>
		[DispId(32)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void GetOuterDiameter([MarshalAs(UnmanagedType.IDispatch)][In] object Pt1, [MarshalAs(UnmanagedType.IDispatch)][In] object Pt2, out double Dia);

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(33)]
		public virtual extern void GetInnerDiameter([MarshalAs(UnmanagedType.IDispatch)][In] object Pt1, [MarshalAs(UnmanagedType.IDispatch)][In] object Pt2, out double Dia);

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(34)]
		public virtual extern void CreateNative([MarshalAs(UnmanagedType.BStr)][In] string filename);

		[DispId(35)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void SaveAsNative([MarshalAs(UnmanagedType.BStr)][In] string filename);

		/// <summary>
		/// Angle is passed as a plain double; the server decides how it is interpreted.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(36)]
		public virtual extern void Rotate([MarshalAs(UnmanagedType.IDispatch)][In] object Pt, [MarshalAs(UnmanagedType.IDispatch)][In] object V, [In] double Angle);

		/// <summary>
		/// Takes the two corner points of CreateRectangular followed by the Pt, U, V trio of
		/// SetInitialOrientation; the arguments are positional, so their order must match the
		/// server's.
		/// </summary>
		[DispId(37)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void CreateRectangular2([MarshalAs(UnmanagedType.IDispatch)][In] object Pt1, [MarshalAs(UnmanagedType.IDispatch)][In] object Pt2, [MarshalAs(UnmanagedType.IDispatch)][In] object Pt, [MarshalAs(UnmanagedType.IDispatch)][In] object U, [MarshalAs(UnmanagedType.IDispatch)][In] object V);

		/// <summary>
		/// Inserts Pt, U and V between Profile and the Z values of CreateExtruded, so a call ported
		/// from CreateExtruded must put them in that place.
		/// </summary>
		[DispId(38)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		public virtual extern void CreateExtruded2([MarshalAs(UnmanagedType.Interface)][In] SimuProfile Profile, [MarshalAs(UnmanagedType.IDispatch)][In] object Pt, [MarshalAs(UnmanagedType.IDispatch)][In] object U, [MarshalAs(UnmanagedType.IDispatch)][In] object V, double ZPlus, double ZMinus, [In] double Tolerance);

		/// <summary>
		/// Returns the same SimuProfile interface type that CreateRevolved, CreateExtruded and
		/// CreateExtruded2 accept, so the result can be passed straight to them.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(39)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern SimuProfile GenerateRotatedProfile([MarshalAs(UnmanagedType.IDispatch)][In] object AxisPt, [MarshalAs(UnmanagedType.IDispatch)][In] object AxisV, [In] double Tolerance);

		/// <summary>
		/// Color exists only as an explicit ISimuBlock member, so code must cast to ISimuBlock to
		/// reach it; the uint carries an OLE_COLOR value as defined by the stdole alias.
		/// </summary>
		[ComAliasName("stdole.OLE_COLOR")]
		extern uint ISimuBlock.Color
		{
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[return: ComAliasName("stdole.OLE_COLOR")]
			get;
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[param: In]
			[param: ComAliasName("stdole.OLE_COLOR")]
			set;
		}

		/// <summary>
		/// Transparency is likewise reachable only through an ISimuBlock reference.
		/// </summary>
		extern int ISimuBlock.Transparency
		{
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[param: In]
			set;
		}

		/// <summary>
		/// Visible has no public counterpart and needs an ISimuBlock cast.
		/// </summary>
		extern bool ISimuBlock.Visible
		{
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[param: In]
			set;
		}

		/// <summary>
		/// This Key is dispatched through ISimuBlock, and the ISimuSolid.Key further down is a
		/// separate explicit member with its own interface slot.
		/// </summary>
		extern string ISimuBlock.Key
		{
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			set;
		}

		/// <summary>
		/// Enabled can only be read or set through an ISimuBlock reference.
		/// </summary>
		extern bool ISimuBlock.Enabled
		{
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[param: In]
			set;
		}

		/// <summary>
		/// The explicit ISimuBlock methods mirror the public ones; a call made through an
		/// ISimuBlock reference lands here and reaches the COM object through that interface rather
		/// than through the class's default one.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		extern void ISimuBlock.SaveAsSTL([MarshalAs(UnmanagedType.BStr)][In] string filename, bool bBinary);

		/// <summary>
		/// Keeps the FHidden flag of the public CreateRectangular, so the interface copy is hidden
		/// in the same way.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		extern void ISimuBlock.CreateRectangular([MarshalAs(UnmanagedType.IDispatch)][In] object Pt1, [MarshalAs(UnmanagedType.IDispatch)][In] object Pt2);

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		extern void ISimuBlock.CreateRevolved([MarshalAs(UnmanagedType.Interface)][In] SimuProfile Profile, [MarshalAs(UnmanagedType.IDispatch)][In] object AxisPoint, [MarshalAs(UnmanagedType.IDispatch)][In] object AxisVector, [In] double Tolerance);

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		extern void ISimuBlock.CreateBar([In] double OD, [MarshalAs(UnmanagedType.IDispatch)][In] object Point1, [MarshalAs(UnmanagedType.IDispatch)][In] object Point2, [In] double Tolerance, [Optional][In][MarshalAs(UnmanagedType.Struct)] object ID);

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		extern void ISimuBlock.CreateSTL([MarshalAs(UnmanagedType.BStr)][In] string filename);

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		extern void ISimuBlock.CreateExtruded([MarshalAs(UnmanagedType.Interface)][In] SimuProfile Profile, double ZPlus, double ZMinus, [In] double Tolerance);

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		extern void ISimuBlock.SetInitialOrientation([MarshalAs(UnmanagedType.IDispatch)][In] object Pt, [MarshalAs(UnmanagedType.IDispatch)][In] object U, [MarshalAs(UnmanagedType.IDispatch)][In] object V);

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		extern void ISimuBlock.Translate([MarshalAs(UnmanagedType.IDispatch)][In] object V);

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		extern void ISimuBlock.GetBoundingBox([MarshalAs(UnmanagedType.IDispatch)] out object MinPt, [MarshalAs(UnmanagedType.IDispatch)] out object MaxPt);

		/// <summary>
		/// Volume is read-only and has no public counterpart, so reading it requires an ISimuBlock
		/// reference.
		/// </summary>
		extern double ISimuBlock.Volume
		{
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			get;
		}

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.IDispatch)]
		extern object ISimuBlock.Digitize([MarshalAs(UnmanagedType.IDispatch)][In] object Pt, [MarshalAs(UnmanagedType.IDispatch)][In] object V);

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		extern void ISimuBlock.GetOuterDiameter([MarshalAs(UnmanagedType.IDispatch)][In] object Pt1, [MarshalAs(UnmanagedType.IDispatch)][In] object Pt2, out double Dia);

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		extern void ISimuBlock.GetInnerDiameter([MarshalAs(UnmanagedType.IDispatch)][In] object Pt1, [MarshalAs(UnmanagedType.IDispatch)][In] object Pt2, out double Dia);

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		extern void ISimuBlock.CreateNative([MarshalAs(UnmanagedType.BStr)][In] string filename);

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		extern void ISimuBlock.SaveAsNative([MarshalAs(UnmanagedType.BStr)][In] string filename);

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		extern void ISimuBlock.Rotate([MarshalAs(UnmanagedType.IDispatch)][In] object Pt, [MarshalAs(UnmanagedType.IDispatch)][In] object V, [In] double Angle);

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		extern void ISimuBlock.CreateRectangular2([MarshalAs(UnmanagedType.IDispatch)][In] object Pt1, [MarshalAs(UnmanagedType.IDispatch)][In] object Pt2, [MarshalAs(UnmanagedType.IDispatch)][In] object Pt, [MarshalAs(UnmanagedType.IDispatch)][In] object U, [MarshalAs(UnmanagedType.IDispatch)][In] object V);

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		extern void ISimuBlock.CreateExtruded2([MarshalAs(UnmanagedType.Interface)][In] SimuProfile Profile, [MarshalAs(UnmanagedType.IDispatch)][In] object Pt, [MarshalAs(UnmanagedType.IDispatch)][In] object U, [MarshalAs(UnmanagedType.IDispatch)][In] object V, double ZPlus, double ZMinus, [In] double Tolerance);

		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		extern SimuProfile ISimuBlock.GenerateRotatedProfile([MarshalAs(UnmanagedType.IDispatch)][In] object AxisPt, [MarshalAs(UnmanagedType.IDispatch)][In] object AxisV, [In] double Tolerance);

		/// <summary>
		/// This Key serves callers holding an ISimuSolid reference and is distinct from the
		/// ISimuBlock.Key member above.
		/// </summary>
		extern string ISimuSolid.Key
		{
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[return: MarshalAs(UnmanagedType.BStr)]
			get;
			[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
			[param: In]
			[param: MarshalAs(UnmanagedType.BStr)]
			set;
		}

		/// <summary>
		/// SaveAsSTL is the only method ISimuSolid callers reach here; it takes the same BSTR path
		/// and bool flag as the public and ISimuBlock versions.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		extern void ISimuSolid.SaveAsSTL([MarshalAs(UnmanagedType.BStr)][In] string filename, bool bBinary);
	}
}
