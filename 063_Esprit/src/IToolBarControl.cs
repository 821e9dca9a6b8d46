/*
 * Declares a toolbar control's bitmap accessors. SetBitmap takes the small and large bitmaps as a
 * pair of BSTR strings, and GetBitmap returns the same pair through two out parameters, which the
 * caller does not need to initialise.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
	[Guid("A10BBDE2-722F-4687-98A4-C6A6A675C3CA")]
	[TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible)]
	[ComImport]
	public partial interface IToolBarControl
	{
		[DispId(7)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void SetBitmap([In] [MarshalAs(UnmanagedType.BStr)] string SmallBitmap, [In] [MarshalAs(UnmanagedType.BStr)] string LargeBitmap);

		[DispId(8)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		void GetBitmap([MarshalAs(UnmanagedType.BStr)] out string SmallBitmap, [MarshalAs(UnmanagedType.BStr)] out string LargeBitmap);
	}
}
