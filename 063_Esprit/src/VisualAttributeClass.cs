using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
	// Token: 0x0200020D RID: 525
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("A174EED4-EE54-4F38-969F-F6E5032B2BC5")]
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[ComImport]
	public partial class VisualAttributeClass : VisualAttribute, IVisualAttribute
	{
		// Token: 0x06002912 RID: 10514
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(1610743821)]
		public virtual extern void SetCacheUVW([MarshalAs(UnmanagedType.Interface)] [In] EspritGeometryBase.IComPoint Po, [MarshalAs(UnmanagedType.Interface)] [In] EspritGeometryBase.IComVector ComVectorU, [MarshalAs(UnmanagedType.Interface)] [In] EspritGeometryBase.IComVector ComVectorV, [MarshalAs(UnmanagedType.Interface)] [In] EspritGeometryBase.IComVector ComVectorW);

		// Token: 0x06002913 RID: 10515
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		[DispId(1610743822)]
		public virtual extern bool HasCachedUVW([MarshalAs(UnmanagedType.Interface)] out EspritGeometryBase.IComPoint Po, [MarshalAs(UnmanagedType.Interface)] out EspritGeometryBase.IComVector ComVectorU, [MarshalAs(UnmanagedType.Interface)] out EspritGeometryBase.IComVector ComVectorV, [MarshalAs(UnmanagedType.Interface)] out EspritGeometryBase.IComVector ComVectorW);
	}
}
