using System;
using AddInDesignerObjects;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Win32;

namespace BRIVORIO.Cut20Technology
{
	// The add-in's other piece: the host connects it with its application.
	public partial class Connect
	{
		/// <summary>
		/// Switches the add-in on in its settings key (the counterpart of OnDisconnection): the
		/// status is set to ON when the key exists; a missing key is not created.
		/// </summary>
		public void OnConnection(object Application, ext_ConnectMode ConnectMode, object AddInInst, ref Array custom)
		{
			try
			{
				string _progName = System.Reflection.Assembly.GetExecutingAssembly().GetName().Name;
				using (RegistryKey key = Registry.CurrentUser.OpenSubKey("SOFTWARE\\CallaNia\\ESPRIT\\AddInSettings\\" + _progName, true))
				{
					if (key != null)
						key.SetValue("Status", "ON");
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ProjectData.ClearProjectError();
			}
		}
	}
}
