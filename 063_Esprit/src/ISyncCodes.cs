/*
 * Declares a COM collection of sync codes. Callers add to it by name, remove from it by index, and
 * walk it with foreach through the restricted DispId -4 enumerator, whose IEnumVARIANT is wrapped
 * as an IEnumerator.
 */
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
	[Guid("118E50A7-F47D-401F-B552-791E3C65BD28")]
	[TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible)]
	[ComImport]
	public interface ISyncCodes : IEnumerable
	{
		[DispId(1)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		SyncCode Add([In] [MarshalAs(UnmanagedType.BStr)] string Name);

		/// <summary>
		/// Index is marshaled as a VARIANT, so the boxed value is passed unchanged for the
		/// collection to interpret.
		/// </summary>
		[DispId(3)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Remove([In] [MarshalAs(UnmanagedType.Struct)] object Index);

		[DispId(-4)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc(TypeLibFuncFlags.FRestricted)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		IEnumerator GetEnumerator();
	}
}
