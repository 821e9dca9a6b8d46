using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
	// Token: 0x02000160 RID: 352
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[Guid("54141E7F-58D8-492E-8A38-2A2565D97284")]
	[ComImport]
	public class SyncClass : Sync, ISync
	{
		// Token: 0x0600275A RID: 10074
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[SpecialName]
		[DispId(2)]
		[return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_RECORD, SafeArrayUserDefinedSubType = typeof(ESPSYNCNODE))]
		public virtual extern Array get_Nodes();

		// Token: 0x0600275B RID: 10075
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[SpecialName]
		[DispId(2)]
		public virtual extern void set_Nodes([In] [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_RECORD, SafeArrayUserDefinedSubType = typeof(ESPSYNCNODE))] ref Array pVal);
	}
}
