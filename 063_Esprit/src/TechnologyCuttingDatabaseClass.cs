using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace Esprit
{
	// Token: 0x0200015F RID: 351
	[TypeLibType(TypeLibTypeFlags.FCanCreate)]
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("996E1D89-291F-4004-893F-C6F9545D589D")]
	[ComImport]
	public class TechnologyCuttingDatabaseClass : TechnologyCuttingDatabase, ITechnologyCuttingDatabase
	{
		// Token: 0x06002758 RID: 10072
		[MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
		[DispId(1)]
		public virtual extern bool GetCutSettings([MarshalAs(UnmanagedType.IDispatch)][In] object Technology, [In] EspritConstants.espCutSettingsType CuttingDataType);
	}
}
