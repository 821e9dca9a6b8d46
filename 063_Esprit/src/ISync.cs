/*
 * Exposes a sync's node list to COM as a get/put property pair. Both methods share DispId 2, and
 * the nodes travel as a SAFEARRAY of ESPSYNCNODE records.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
	[Guid("C5721940-1D02-11D6-8330-0090275C8BEC")]
	[TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible)]
	[ComImport]
	public interface ISync
	{
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(2)]
		[return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_RECORD, SafeArrayUserDefinedSubType = typeof(ESPSYNCNODE))]
		Array get_Nodes();

		/// <summary>
		/// The array is passed by reference but marked In, so it is input only.
		/// </summary>
		[MethodImpl(MethodImplOptions.InternalCall)]
		[DispId(2)]
		void set_Nodes([In] [MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_RECORD, SafeArrayUserDefinedSubType = typeof(ESPSYNCNODE))] ref Array pVal);
	}
}
