/*
 * Declares managed wrappers for COM coclasses and one struct that model machining features:
 * collections of feature chains and point-to-point features, and the point-to-point feature
 * itself. Every method is an extern InternalCall, so the runtime forwards each call to the COM
 * object through its interface, and DispId gives each member's dispatch number for late-bound
 * callers. The collection classes also implement IEnumerable, so they can be walked with foreach.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Collections;
using Esprit;

namespace Esprit
{
	/// <summary>
	/// Fields are laid out in declared order on 4-byte boundaries to match the native struct, so
	/// reordering, removing or inserting fields breaks interop.
	/// </summary>
	[Guid("B9E3DDD0-1EB3-11D6-8330-0090275C8BEC"), StructLayout(LayoutKind.Sequential, Pack=4)]
	public struct ESPSYNCNODE
	{
		public EspritConstants.espSyncPlacement SyncPlacement;
		/// <summary>
		/// Marshaled as a COM interface pointer rather than a managed reference.
		/// </summary>
		[MarshalAs(UnmanagedType.Interface)]
		public Operation pIOperation;
		public int ProgramIndex;
		public int ElementIndex;
		/// <summary>
		/// Crosses the boundary as a BSTR, so the native side receives a length-prefixed COM
		/// string.
		/// </summary>
		[MarshalAs(UnmanagedType.BStr)]
		public string SubString;
	}

	[ComImport, Guid("E4D533DA-B980-497F-838E-4BA9CD7F5FE1"), TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None)]
	public partial class FeatureChainsClass : IFeatureChains, FeatureChains, IEnumerable
	{
		/// <summary>
		/// Passes the start point to the COM object and returns the FeatureChain it creates.
		/// </summary>
		[DispId(1)]
		[return: MarshalAs(UnmanagedType.Interface)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern FeatureChain Add([In, MarshalAs(UnmanagedType.Interface)] Point StartingPoint);
		/// <summary>
		/// Index is marshaled as a VARIANT, so any value convertible to one can be passed, and the
		/// COM object decides how to interpret it.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(3)]
		public virtual extern void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);
		/// <summary>
		/// DispId -4 is the standard new-enumerator slot, and the custom marshaler wraps the
		/// returned IEnumVARIANT as an IEnumerator, which lets foreach iterate the collection.
		/// </summary>
		[DispId(-4), TypeLibFunc(TypeLibFuncFlags.FRestricted), MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalCookie="", MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern IEnumerator GetEnumerator();
		/// <summary>
		/// Takes a start point, a graphic object and an end point, and returns the resulting
		/// FeatureChain.
		/// </summary>
		[return: MarshalAs(UnmanagedType.Interface)]
		[DispId(6), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern FeatureChain AutoAdd([In, MarshalAs(UnmanagedType.Interface)] Point StartPoint, [In, MarshalAs(UnmanagedType.Interface)] IGraphicObject pIGraphicObject, [In, MarshalAs(UnmanagedType.Interface)] Point EndPoint);
	}

	[ComImport, Guid("64894D1B-8B10-4831-8C8C-DD314ADA1113"), TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None)]
	public partial class FeaturePtopClass : IFeaturePtop, FeaturePtop
	{
		/// <summary>
		/// The array must hold at least 15 doubles, since SizeConst fixes the count, and the Out
		/// direction copies the native values back into it.
		/// </summary>
		[DispId(0x6002000C), TypeLibFunc(TypeLibFuncFlags.FHidden), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void GetElement([MarshalAs(UnmanagedType.LPArray, SizeConst=15), Out] double[] Ele);
		/// <summary>
		/// Only the first 15 elements are sent, and the In direction means native changes are not
		/// copied back.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall), DispId(0x6002000D), TypeLibFunc(TypeLibFuncFlags.FHidden)]
		public virtual extern void SetElement([MarshalAs(UnmanagedType.LPArray, SizeConst=15), In] double[] Ele);
		[DispId(0x19), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void FireProgrammableEvent();
		[DispId(100), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Add([In, MarshalAs(UnmanagedType.Interface)] IGraphicObject pIGraphicObject);
		[MethodImpl(MethodImplOptions.InternalCall), DispId(0x66)]
		public virtual extern void Reverse();
		[MethodImpl(MethodImplOptions.InternalCall), DispId(0x67)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern Point Extremity([In] EspritConstants.espExtremityType ExtModif);
		[DispId(0x84), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Optimize([In] EspritConstants.espPtopOptimizeType Type, [In] int StartIdx);
		[MethodImpl(MethodImplOptions.InternalCall), DispId(0x8b)]
		public virtual extern void Remove([In] int Index);
		/// <summary>
		/// The new graphic object goes before the item at InsertBeforeIndex.
		/// </summary>
		[DispId(140), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Insert(int InsertBeforeIndex, [In, MarshalAs(UnmanagedType.Interface)] IGraphicObject pIGraphicObject);
	}

	[ComImport, Guid("055CF58D-66C4-4C76-8738-ACF5769FB0CF"), ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate)]
	public partial class FeaturePtopsClass : IFeaturePtops, FeaturePtops, IEnumerable
	{
		/// <summary>
		/// Passes the start point to the COM object and returns the FeaturePtop it creates.
		/// </summary>
		[DispId(1), MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern FeaturePtop Add([In, MarshalAs(UnmanagedType.Interface)] Point StartingPoint);
		[DispId(3), MethodImpl(MethodImplOptions.InternalCall)]
		public virtual extern void Remove([In, MarshalAs(UnmanagedType.Struct)] object Index);
		/// <summary>
		/// Like the chain collection, this wraps the native enumerator so foreach can walk the
		/// point-to-point features.
		/// </summary>
		[TypeLibFunc(TypeLibFuncFlags.FRestricted), DispId(-4), MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalCookie="", MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern IEnumerator GetEnumerator();
	}
}
