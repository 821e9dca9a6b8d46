using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Reflection;

namespace Esprit
{
	// Token: 0x020001FF RID: 511
	[Guid("397911DC-BF58-45AD-B302-23D37D18EABA")]
	[ClassInterface(ClassInterfaceType.None)]
	[DefaultMember("ItemCopy")]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[ComImport]
	public partial class ToolPathClass : ToolPath, IToolPath
	{
		// Token: 0x060028D7 RID: 10455
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(0)]
		public virtual extern ToolPathItem ItemCopy([In] int Index);

		// Token: 0x060028D8 RID: 10456
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(1)]
		public virtual extern void Add([In] ref ToolPathItem pToolPathItem);

		// Token: 0x060028D9 RID: 10457
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(3)]
		public virtual extern void Remove([In] int Index, [In] int NumberOfItems = 1);

		// Token: 0x060028DA RID: 10458
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(4)]
		public virtual extern void Insert([In] int Index, [In] ref ToolPathItem pToolPathItem);

		// Token: 0x060028DB RID: 10459
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(5)]
		public virtual extern void Replace([In] int Index, [In] ref ToolPathItem pToolPathItem);

		// Token: 0x060028DC RID: 10460
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(6)]
		public virtual extern void Close();

		// Token: 0x060028DD RID: 10461
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_RECORD, SafeArrayUserDefinedSubType = typeof(ToolPathItem))]
		[DispId(7)]
		public virtual extern Array ItemCopyArray([In] int Index, [In] int NumberOfItems);

		// Token: 0x060028DE RID: 10462
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(8)]
		public virtual extern void AddArray([MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_RECORD, SafeArrayUserDefinedSubType = typeof(ToolPathItem))]
		[In] ref Array pVal);

		// Token: 0x060028DF RID: 10463
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(9)]
		public virtual extern void InsertArray([In] int Index, [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_RECORD, SafeArrayUserDefinedSubType = typeof(ToolPathItem))]
		[In] ref Array pVal);

		// Token: 0x060028E0 RID: 10464
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(10)]
		public virtual extern void ReplaceArray([In] int Index, [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_RECORD, SafeArrayUserDefinedSubType = typeof(ToolPathItem))]
		[In] ref Array pVal);
	}
}
