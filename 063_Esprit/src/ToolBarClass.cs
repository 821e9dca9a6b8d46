using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
	// Token: 0x020001EC RID: 492
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[Guid("4C0ED227-2F42-4904-B2FA-2812AC15FDC3")]
	[ComImport]
	public partial class ToolBarClass : ToolBar, IToolBar
	{
		// Token: 0x06002870 RID: 10352
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(7)]
		public virtual extern void Move([MarshalAs(UnmanagedType.Struct)][Optional][In] object Left, [MarshalAs(UnmanagedType.Struct)][Optional][In] object Top, [MarshalAs(UnmanagedType.Struct)][Optional][In] object Width, [MarshalAs(UnmanagedType.Struct)][Optional][In] object Height);

		// Token: 0x06002871 RID: 10353
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(8)]
		public virtual extern void Dock([In] EspritConstants.espToolBarPosition DockLocation);

		// Token: 0x06002872 RID: 10354
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(9)]
		public virtual extern void Float([In] int Top, [In] int Left);

		// Token: 0x06002873 RID: 10355
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(103)]
		public virtual extern void AddSeparator([MarshalAs(UnmanagedType.Struct)][Optional][In] object Position);

		// Token: 0x06002874 RID: 10356
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(104)]
		[return: MarshalAs(UnmanagedType.Interface)]
		public virtual extern ToolBarControl Add([In] EspritConstants.espToolBarControl Type, [MarshalAs(UnmanagedType.BStr)][In] string Name, [In] int Command, [MarshalAs(UnmanagedType.Struct)][Optional][In] object Position);

		// Token: 0x06002875 RID: 10357
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(105)]
		public virtual extern void Remove([In] int Index);
	}
}
