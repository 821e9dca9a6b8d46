/*
 * When the host disconnects the add-in, it writes "OFF" to the Status value of a per-user registry
 * key named after the executing assembly. The other lifecycle callbacks are empty.
 */
using AddInDesignerObjects;
using Microsoft.VisualBasic;
using System;
using System.Resources;
using System.Runtime.InteropServices;
using System.Security.Cryptography;
using System.Windows.Forms;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Win32;
using System.Reflection;

namespace BRIVORIO.Cut20Technology
{
	[Guid("52E037FB-7B60-4165-94F9-FE50A514BBD0"), ClassInterface(ClassInterfaceType.None), ProgId("ESPRIT.Cut20Technology.Connect")]
	public partial class Connect : IDTExtensibility2
	{
		public Connect()
		{
		}

		public void OnDisconnection(ext_DisconnectMode RemoveMode, ref Array custom)
		{
			string _progName;
			Microsoft.Win32.RegistryKey regWARP;
			try
			{
				// The registry key name comes from the assembly name, so renaming the assembly
				// changes which key is written.
				_progName = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name.ToString();
				// Opens the key writable. If the key does not exist, this returns null and nothing
				// is written.
				regWARP = Registry.CurrentUser.OpenSubKey("SOFTWARE\\CallaNia\\ESPRIT\\AddInSettings\\" + _progName, true);
				if (regWARP == null)
					return;
				regWARP.SetValue("Status", "OFF");
				regWARP = null;
			}
			catch (Exception ex)
			{
				// Any exception is recorded and then cleared, so disconnection never throws back
				// to the host.
				ProjectData.SetProjectError(ex);
				ProjectData.ClearProjectError();
			}
		}

		public void OnAddInsUpdate(ref Array custom)
		{
		}

		public void OnBeginShutdown(ref Array custom)
		{
		}

		public void OnStartupComplete(ref Array custom)
		{
		}
	}
}
