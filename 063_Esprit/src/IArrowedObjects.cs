/*
 * Declares the dual COM interface for a list of arrowed objects: Add accepts any IGraphicObject
 * pointer, and Remove takes an integer position.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
	[ComImport]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	[Guid("83C93083-96CF-49F0-80C6-6AD23C05FC9E")]
	public interface IArrowedObjects
	{
		[DispId(3)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Remove([In] int vbIndex);

		[DispId(4)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Add([In] [MarshalAs(UnmanagedType.Interface)] IGraphicObject pSegArc);
	}
}
