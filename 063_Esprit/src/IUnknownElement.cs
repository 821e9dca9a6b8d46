/*
 * Declares a graphic object that extends IGraphicObject. Its raw data is read and written through
 * hidden methods as a fixed block of 15 doubles, and it adds a trigger for a programmable event.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
	[Guid("E7BE0C21-A487-41A4-9A86-4D363098B346")]
	[TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible)]
	[ComImport]
	public interface IUnknownElement : IGraphicObject
	{
		/// <summary>
		/// The double array is pinned and filled in place, so it must hold at least 15 elements.
		/// </summary>
		[DispId(1610743820)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		void GetElement([Out] [MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

		[DispId(1610743821)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		void SetElement([In] [MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] double[] Ele);

		[DispId(25)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void FireProgrammableEvent();
	}
}
