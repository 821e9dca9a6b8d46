/*
 * Declares the COM collection of toolbars. Add creates one by name and returns it, Remove takes a
 * VARIANT index, ResetAll acts on the whole set, and foreach walks it through the DispId -4
 * enumerator.
 */
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
	[TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible)]
	[Guid("6368EAFE-ACE6-4D74-A55F-EF7356C80A21")]
	[ComImport]
	public partial interface IToolBars : IEnumerable
	{
		[DispId(-4)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		IEnumerator GetEnumerator();

		/// <summary>
		/// Returns a ToolBar, which its own Add and AddSeparator then fill with controls.
		/// </summary>
		[DispId(5)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		ToolBar Add([In] [MarshalAs(UnmanagedType.BStr)] string Name);

		[DispId(6)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Remove([In] [MarshalAs(UnmanagedType.Struct)] object Index);

		[DispId(7)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void ResetAll();
	}
}
