/*
 * Declares the dual COM interface for editing an annotation's segment list: Add passes a Segment
 * interface pointer to the host, and Remove takes an integer position.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
	[ComImport]
	[Guid("F90A9C55-9231-45E6-880B-02829FEADAEF")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	public interface IAnnotationSegments
	{
		[DispId(3)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Remove([In] int vbIndex);

		[DispId(4)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Add([In] [MarshalAs(UnmanagedType.Interface)] Segment Seg);
	}
}
