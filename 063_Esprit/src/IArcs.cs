/*
 * Declares the dual COM collection interface for arcs. Add has the host build an arc from a center
 * Point, a radius and start and end angles, Remove takes a VARIANT index, and the DispId -4
 * enumerator lets foreach walk the arcs.
 */
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
	[ComImport]
	[Guid("6621B3B9-40CA-4267-AD9B-589C9C002088")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	public interface IArcs : IEnumerable
	{
		[DispId(1)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		Arc Add([In] [MarshalAs(UnmanagedType.Interface)] Point CenterPoint, [In] double Radius, [In] double StartAngle, [In] double EndAngle);

		[DispId(3)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Remove([In] [MarshalAs(UnmanagedType.Struct)] object Index);

		/// <summary>
		/// FRestricted hides this from scripting clients, and the custom marshaler wraps the host's
		/// IEnumVARIANT as an IEnumerator.
		/// </summary>
		[DispId(-4)]
		[TypeLibFunc(TypeLibFuncFlags.FRestricted)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		IEnumerator GetEnumerator();
	}
}
