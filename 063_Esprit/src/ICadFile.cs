/*
 * Declares the dual COM interface for a CAD file, with Update and Restore calls and a query for
 * solid ids.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
	[ComImport]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	[Guid("B5E2FFB9-7E26-4A7D-9306-736C3BB26F3C")]
	public partial interface ICadFile
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(8)]
		void Update();

		[DispId(13)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Restore();

		/// <summary>
		/// SpecialName marks a parameterized property getter. The ids arrive as a SAFEARRAY of
		/// VT_INT exposed as an untyped Array, so check its rank and bounds before reading.
		/// </summary>
		[DispId(15)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_INT)]
		[SpecialName]
		Array get_SolidIds([In] bool IncludeChildren);
	}
}
