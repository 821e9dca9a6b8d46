using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
	// Token: 0x020001F0 RID: 496
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("3E167BE8-C7F1-482C-80E5-0D45C8D0DE7E")]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[ComImport]
	public partial class ToolBarControlClass : ToolBarControl, IToolBarControl
	{
		// Token: 0x0600287F RID: 10367
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(7)]
		public virtual extern void SetBitmap([MarshalAs(UnmanagedType.BStr)][In] string SmallBitmap, [MarshalAs(UnmanagedType.BStr)][In] string LargeBitmap);

		// Token: 0x06002880 RID: 10368
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(8)]
		public virtual extern void GetBitmap([MarshalAs(UnmanagedType.BStr)] out string SmallBitmap, [MarshalAs(UnmanagedType.BStr)] out string LargeBitmap);
	}
}
