using System;
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Collections;

namespace Esprit
{
	// Token: 0x0200020E RID: 526
	[Guid("DDBA8E07-DFA5-4C01-904E-A7A7FA9C0EBA")]
	[ClassInterface(ClassInterfaceType.None)]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[ComImport]
	public partial class VisualAttributesClass : VisualAttributes, IVisualAttributes
	{
		// Token: 0x06002915 RID: 10517
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(1)]
		public virtual extern void Add([MarshalAs(UnmanagedType.Interface)] [In] VisualAttribute pVal);

		// Token: 0x06002916 RID: 10518
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(3)]
		public virtual extern void Remove([MarshalAs(UnmanagedType.Struct)][In] object IndexOrObject);

		// Token: 0x06002917 RID: 10519
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[TypeLibFunc(TypeLibFuncFlags.FRestricted)]
		[DispId(-4)]
		[return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
		public virtual extern IEnumerator GetEnumerator();

		// Token: 0x06002918 RID: 10520
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.Interface)]
		[DispId(6)]
		public virtual extern VisualAttribute Find([MarshalAs(UnmanagedType.IDispatch)][In] object TheObject);

		// Token: 0x06002919 RID: 10521
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(7)]
		public virtual extern int IndexOf([MarshalAs(UnmanagedType.Interface)][In] VisualAttribute VisualAttribute);

		// Token: 0x0600291A RID: 10522
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(8)]
		public virtual extern bool Contains([MarshalAs(UnmanagedType.Interface)] [In] VisualAttribute VisualAttribute);

		// Token: 0x0600291B RID: 10523
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(9)]
		public virtual extern void RemoveAll();

		// Token: 0x0600291C RID: 10524
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(10)]
		public virtual extern void Insert([In] int Index, [In] [MarshalAs(UnmanagedType.Interface)] VisualAttribute pVal);
	}
}
