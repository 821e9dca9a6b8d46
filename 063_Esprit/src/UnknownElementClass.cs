using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
	// Token: 0x02000207 RID: 519
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[Guid("E7BE0C22-A487-41A4-9A86-4D363098B346")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComImport]
	public partial class UnknownElementClass : UnknownElement, IUnknownElement
	{
		// Token: 0x060028F7 RID: 10487
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(1610743820)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		public virtual extern void GetElement([MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] [Out] double[] Ele);

		// Token: 0x060028F8 RID: 10488
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(1610743821)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		public virtual extern void SetElement([MarshalAs(UnmanagedType.LPArray, SizeConst = 15)] [In] double[] Ele);

		// Token: 0x060028F9 RID: 10489
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(25)]
		public virtual extern void FireProgrammableEvent();
	}
}
