/*
 * Declares the dual COM interface of an annotation collection. Each factory method asks the host
 * for a Notes, Leader or Dimension object and returns it, and AddLeader takes its two points as
 * Point interface pointers.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
	[ComImport]
	[Guid("18B16EB5-1BCA-4AF7-BD81-A0F4564C1414")]
	[TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible | TypeLibTypeFlags.FDispatchable)]
	public interface IAnnotations
	{
		/// <summary>
		/// Index is sent as a VARIANT built from the object's runtime type.
		/// </summary>
		[DispId(4)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void Remove([In] [MarshalAs(UnmanagedType.Struct)] object Index);

		[DispId(5)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		Notes AddNotes();

		[DispId(6)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		Leader AddLeader([In] [MarshalAs(UnmanagedType.Interface)] Point Pt1, [In] [MarshalAs(UnmanagedType.Interface)] Point Pt2);

		[DispId(7)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[return: MarshalAs(UnmanagedType.Interface)]
		Dimension AddDimension();
	}
}
