/*
 * Declares the dual COM interface for arc graphic objects. On top of IGraphicObject it adds
 * queries that map between points and distances along the arc, plus in-place reversal.
 * DefaultMember names data as the member used for default access.
 */
using System;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
	[ComImport]
	[DefaultMember("data")]
	[Guid("DA611C72-D3C6-4A2B-B16A-80562EEFF042")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	public partial interface IArc : IGraphicObject
	{
		[DispId(1610743820)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		void GetElement([Out] [MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

		[DispId(1610743821)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		void SetElement([In] [MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(25)]
		void FireProgrammableEvent();

		/// <summary>
		/// Asks the host for the Point at the extremity that the espExtremityType value selects.
		/// </summary>
		[DispId(112)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		Point Extremity([In] EspritConstants.espExtremityType ExtModif);

		[DispId(116)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Reverse();

		/// <summary>
		/// PointAlong and LengthAlong are inverse queries: one turns a length into a Point, the
		/// other turns a Point into a length.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(117)]
		[return: MarshalAs(UnmanagedType.Interface)]
		Point PointAlong([In] double Length);

		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(121)]
		double LengthAlong([In] [MarshalAs(UnmanagedType.Interface)] Point Pt);
	}
}
