// Part of the CAM host stand-in: what the host's installer writes to the registry, written at each
// start: the install folder (the program's folder, bin/) under the keys the parts read it from,
// the setup language, and the knowledge-base server. The SQL Server stand-in listens on 127.0.0.1
// at the port in KB_SQL_PORT; it is registered as SQL Server's setup registers the instance KBMSS
// (instance name, TCP port, service command line), so that the management objects find it.
using System;
using System.IO;
using Microsoft.Win32;

namespace CamHost
{
    internal static class Install
    {
        // The host's keys carry its API's namespace name, under its maker's and the add-ins' maker's keys.
        private static readonly string HostName = typeof(Esprit.Application).Namespace.ToUpperInvariant();
        private static readonly string HostKey = @"SOFTWARE\D.P.Technology\" + HostName;
        private const string SqlKey = @"SOFTWARE\Microsoft\Microsoft SQL Server";

        // Answers what it wrote, for the output window.
        public static string Write(string folder)
        {
            if (!folder.EndsWith(Path.DirectorySeparatorChar.ToString()))
                folder += Path.DirectorySeparatorChar;
            try
            {
                Directory.CreateDirectory(Path.Combine(folder, "Data"));
                foreach (var key in new[] { HostKey, @"SOFTWARE\CallaNia\" + HostName, @"SOFTWARE\CallaNia\BRIVORIO" })
                {
                    Set(key, "CurrentPath", folder);
                    using (var setup = Registry.LocalMachine.CreateSubKey(key + @"\Setup"))
                        if (setup.GetValue("LanguageID") == null)
                            setup.SetValue("LanguageID", 1033);
                }
                string port = Environment.GetEnvironmentVariable("KB_SQL_PORT");
                if (string.IsNullOrEmpty(port))
                    return "Install folder " + folder + "; no knowledge-base server (KB_SQL_PORT is not set).";
                string server = "127.0.0.1," + port;
                Set(HostKey + @"\Setup", "DBServer", server);
                Set(SqlKey + @"\Instance Names\SQL", "KBMSS", "MSSQL.KBMSS");
                Set(SqlKey + @"\MSSQL.KBMSS\MSSQLServer\SuperSocketNetLib\Tcp\IPAll", "TcpPort", port);
                string data = Environment.GetEnvironmentVariable("KB_SQL_DATA")
                    ?? Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "CamHost", "KnowledgeBase");
                Set(@"SYSTEM\CurrentControlSet\Services\MSSQL$KBMSS", "ImagePath", "mono \"" + folder + "SqlServer.exe\" --port " + port + " --data \"" + data + "\"");
                return "Install folder " + folder + "; knowledge-base server " + server + " (instance KBMSS).";
            }
            catch (Exception e) when (e is UnauthorizedAccessException || e is IOException || e is System.Security.SecurityException)
            {
                return "The install settings could not be written: " + e.Message;
            }
        }

        private static void Set(string key, string name, object value)
        {
            using (var k = Registry.LocalMachine.CreateSubKey(key))
                k.SetValue(name, value);
        }
    }
}
