// Part of the SQL Server Management Objects stand-in: the SQL Server instances of this machine, read
// from the registry keys that SQL Server's setup writes (instance names, their TCP port, the command
// line of their service). The SQL Server stand-in listens on 127.0.0.1 only, so a local instance is
// reached there at its registered port.
using System;
using System.Collections.Generic;
using System.Net;
using Microsoft.Win32;

namespace Microsoft.SqlServer.Management.Smo
{
    internal static class LocalInstances
    {
        private const string Root = @"SOFTWARE\Microsoft\Microsoft SQL Server";

        /// <summary>Instance name and instance id of each registered instance.</summary>
        public static List<KeyValuePair<string, string>> All()
        {
            var list = new List<KeyValuePair<string, string>>();
            using (RegistryKey key = Registry.LocalMachine.OpenSubKey(Root + @"\Instance Names\SQL"))
            {
                if (key == null) return list;
                foreach (string name in key.GetValueNames())
                    list.Add(new KeyValuePair<string, string>(name, Convert.ToString(key.GetValue(name))));
            }
            return list;
        }

        /// <summary>The TCP port an instance listens on, or 0 when none is registered.</summary>
        public static int Port(string instanceId)
        {
            using (RegistryKey key = Registry.LocalMachine.OpenSubKey(Root + @"\" + instanceId + @"\MSSQLServer\SuperSocketNetLib\Tcp\IPAll"))
            {
                int port;
                return key != null && int.TryParse(Convert.ToString(key.GetValue("TcpPort")), out port) ? port : 0;
            }
        }

        public static string ServiceName(string instance) =>
            string.Equals(instance, "MSSQLSERVER", StringComparison.OrdinalIgnoreCase) ? "MSSQLSERVER" : "MSSQL$" + instance;

        /// <summary>The command line that starts a service, or null.</summary>
        public static string ImagePath(string serviceName)
        {
            using (RegistryKey key = Registry.LocalMachine.OpenSubKey(@"SYSTEM\CurrentControlSet\Services\" + serviceName))
                return key == null ? null : Convert.ToString(key.GetValue("ImagePath"));
        }

        /// <summary>The instance (name, port) whose name or port matches, or null.</summary>
        public static KeyValuePair<string, int>? Find(string instance, int port)
        {
            foreach (KeyValuePair<string, string> i in All())
            {
                int p = Port(i.Value);
                if ((instance != null && string.Equals(i.Key, instance, StringComparison.OrdinalIgnoreCase))
                    || (instance == null && port != 0 && p == port))
                    return new KeyValuePair<string, int>(i.Key, p);
            }
            return null;
        }

        public static bool IsLocalHost(string host)
        {
            host = host.Trim();
            if (host == "." || host.Length == 0 || string.Equals(host, "(local)", StringComparison.OrdinalIgnoreCase)
                || string.Equals(host, "localhost", StringComparison.OrdinalIgnoreCase)
                || string.Equals(host, Environment.MachineName, StringComparison.OrdinalIgnoreCase))
                return true;
            IPAddress ip;
            return IPAddress.TryParse(host, out ip) && IPAddress.IsLoopback(ip);
        }
    }
}
