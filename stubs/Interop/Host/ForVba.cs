// Stand-in for the CAM host's macro (VBA) hosting: the APC host of an application that the host's
// utility hands out (GetAPCHost). It is the VBA stand-in (stubs/Vba, Vba.dll in the host's folder),
// one per application, as the host keeps one macro host for its projects.
using System;
using System.IO;
using System.Reflection;
using System.Runtime.CompilerServices;

namespace EspritUtils
{
    public partial class UtilityClass
    {
        private static readonly ConditionalWeakTable<object, object> ApcHosts = new ConditionalWeakTable<object, object>();

        private static object ApcHost(object Application)
        {
            if (Application == null)
                throw new ArgumentNullException(nameof(Application));
            return ApcHosts.GetValue(Application, app =>
            {
                var folder = Path.GetDirectoryName(typeof(UtilityClass).Assembly.Location);
                var type = Assembly.LoadFrom(Path.Combine(folder, "Vba.dll")).GetType("MSAPC.Apc", true);
                return Activator.CreateInstance(type, app);
            });
        }
    }
}
