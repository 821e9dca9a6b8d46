/*
 * Declares a cached UVW frame on a visual attribute. SetCacheUVW stores an origin point and three
 * vectors, and HasCachedUVW returns a bool together with the same four parts as out parameters.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using EspritGeometryBase;

namespace Esprit
{
	[TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible)]
	[Guid("CCB3C0DB-BDCB-440A-B335-836EF98AFF95")]
	[ComImport]
	public partial interface IVisualAttribute
	{
		[DispId(1610743821)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		void SetCacheUVW([In] [MarshalAs(UnmanagedType.Interface)] IComPoint Po, [In] [MarshalAs(UnmanagedType.Interface)] IComVector ComVectorU, [In] [MarshalAs(UnmanagedType.Interface)] IComVector ComVectorV, [In] [MarshalAs(UnmanagedType.Interface)] IComVector ComVectorW);

		/// <summary>
		/// Check the returned bool before using the four out values.
		/// </summary>
		[DispId(1610743822)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
		bool HasCachedUVW([MarshalAs(UnmanagedType.Interface)] out IComPoint Po, [MarshalAs(UnmanagedType.Interface)] out IComVector ComVectorU, [MarshalAs(UnmanagedType.Interface)] out IComVector ComVectorV, [MarshalAs(UnmanagedType.Interface)] out IComVector ComVectorW);
	}
}
