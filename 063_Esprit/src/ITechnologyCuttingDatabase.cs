/*
 * Asks for cut settings for a technology object, passed as IDispatch, and the requested
 * espCutSettingsType, and returns the COM method's bool result.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using EspritConstants;

namespace Esprit
{
	[Guid("FFC3E10E-01A6-46CE-9E6A-7DA515BFBA42")]
	[TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FNonExtensible)]
	[ComImport]
	public interface ITechnologyCuttingDatabase
	{
		[DispId(1)]
		[MethodImpl(MethodImplOptions.InternalCall)]
		bool GetCutSettings([In] [MarshalAs(UnmanagedType.IDispatch)] object Technology, [In] espCutSettingsType CuttingDataType);
	}
}
