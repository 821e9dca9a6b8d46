/*
 * Declares an editable sequence of ToolPathItem records. Single items are read, added, inserted,
 * replaced or removed by int index. The Array variants move several items at once as a SAFEARRAY
 * of ToolPathItem records, and ItemCopyArray returns such an array for a given index and count.
 */
using System;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
	[Guid("31C51871-7256-486E-B83A-6026AB28041A")]
	[TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible)]
	[DefaultMember("ItemCopy")]
	[ComImport]
	public partial interface IToolPath
	{
		/// <summary>
		/// DispId 0 together with DefaultMember makes ItemCopy the default member, so late-bound
		/// callers can index the path directly.
		/// </summary>
		[DispId(0)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		ToolPathItem ItemCopy([In] int Index);

		/// <summary>
		/// The item goes by reference but is marked In, so it is input only.
		/// </summary>
		[DispId(1)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Add([In] ref ToolPathItem pToolPathItem);

		/// <summary>
		/// NumberOfItems defaults to 1 when omitted, so Remove(i) is the same call as Remove(i, 1).
		/// </summary>
		[DispId(3)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Remove([In] int Index, [In] int NumberOfItems = 1);

		[DispId(4)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Insert([In] int Index, [In] ref ToolPathItem pToolPathItem);

		[DispId(5)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Replace([In] int Index, [In] ref ToolPathItem pToolPathItem);

		[DispId(6)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Close();

		[DispId(7)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_RECORD, SafeArrayUserDefinedSubType = typeof(ToolPathItem))]
		Array ItemCopyArray([In] int Index, [In] int NumberOfItems);

		[DispId(8)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void AddArray([In] [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_RECORD, SafeArrayUserDefinedSubType = typeof(ToolPathItem))] ref Array pVal);

		[DispId(9)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void InsertArray([In] int Index, [In] [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_RECORD, SafeArrayUserDefinedSubType = typeof(ToolPathItem))] ref Array pVal);

		[DispId(10)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void ReplaceArray([In] int Index, [In] [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_RECORD, SafeArrayUserDefinedSubType = typeof(ToolPathItem))] ref Array pVal);
	}
}
