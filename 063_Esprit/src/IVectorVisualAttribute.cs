/*
 * Declares a vector's display settings as three read/write COM properties: a colour, an enabled
 * flag and a reversed flag.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
	[Guid("DCB37051-DA40-45D8-B8D4-2F06C55668CA")]
	[TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible)]
	[ComImport]
	public interface IVectorVisualAttribute
	{
		/// <summary>
		/// Typed as the stdole OLE_COLOR and carried as a 32-bit unsigned value.
		/// </summary>
		[DispId(1)]
		[ComAliasName("stdole.OLE_COLOR")]
		uint Color { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1)] [return: ComAliasName("stdole.OLE_COLOR")] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(1)] [param: In] [param: ComAliasName("stdole.OLE_COLOR")] set; }

		[DispId(2)]
		bool Enabled { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(2)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(2)] [param: In] set; }

		/// <summary>
		/// Reversed is a separate flag from Enabled, with its own DispId and its own get and set
		/// accessors.
		/// </summary>
		[DispId(3)]
		bool Reversed { [MethodImpl(MethodImplOptions.InternalCall)] [DispId(3)] get; [MethodImpl(MethodImplOptions.InternalCall)] [DispId(3)] [param: In] set; }
	}
}
