using System;
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Collections;

namespace Esprit
{
	// Token: 0x02000169 RID: 361
	[ComSourceInterfaces("Esprit._ISyncsEvents\0\0")]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("89FC3A66-F799-4432-AEA0-616DA902BBCE")]
	[ComImport]
	public partial class SyncsClass : Syncs, ISyncs, _ISyncsEvents_Event
	{
		// Token: 0x0600277A RID: 10106
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(-4)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern IEnumerator GetEnumerator();

		// Token: 0x0600277B RID: 10107
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(5)]
		public virtual extern void Remove([MarshalAs(UnmanagedType.Struct)][In] object Index);

		// Token: 0x0600277C RID: 10108
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		[DispId(6)]
		public virtual extern Sync Add([In] int SyncCodeID, [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_RECORD, SafeArrayUserDefinedSubType = typeof(ESPSYNCNODE))]
		[In] ref Array pNodes);

		// Token: 0x0600277D RID: 10109
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(7)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		public virtual extern void AddSync([In] [MarshalAs(UnmanagedType.Interface)] Sync Sync);

		// Token: 0x0600277E RID: 10110
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(8)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		public virtual extern void Validate();
	}
}
