/*
 * Declares the COM collection of syncs. Add builds a Sync from a sync-code ID and a SAFEARRAY of
 * ESPSYNCNODE records, AddSync inserts a Sync object that already exists, and Remove takes a
 * VARIANT index. foreach runs through the DispId -4 enumerator.
 */
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
	[Guid("83402AF0-15A3-4534-9652-6286D64FAA58")]
	[TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible)]
	[ComImport]
	public interface ISyncs : IEnumerable
	{
		[DispId(-4)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		IEnumerator GetEnumerator();

		[DispId(5)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Remove([In] [MarshalAs(UnmanagedType.Struct)] object Index);

		/// <summary>
		/// pNodes uses the same record layout that ISync exposes as its Nodes property.
		/// </summary>
		[DispId(6)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		Sync Add([In] int SyncCodeID, [In] [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_RECORD, SafeArrayUserDefinedSubType = typeof(ESPSYNCNODE))] ref Array pNodes);

		/// <summary>
		/// Hidden from type-library browsers, like Validate below, yet still callable through this
		/// interface.
		/// </summary>
		[DispId(7)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void AddSync([In] [MarshalAs(UnmanagedType.Interface)] Sync Sync);

		[DispId(8)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Validate();
	}
}
