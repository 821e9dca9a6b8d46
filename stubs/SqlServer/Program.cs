// Stand-in for SQL Server (the knowledge-base server that 010 reaches through System.Data.SqlClient).
// Start: mono bin/SqlServer.exe --port N --data DIR
// Listens on 127.0.0.1 only, speaks TDS to the unchanged SqlClient and keeps one SQLite file per
// database name in DIR.
using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Threading;

namespace SqlServer
{
    internal static class Program
    {
        private static int Main(string[] args)
        {
            int port = 1433;
            string data = Path.Combine(Environment.CurrentDirectory, "SqlServerData");
            for (int i = 0; i + 1 < args.Length; i += 2)
            {
                switch (args[i])
                {
                    case "--port": port = int.Parse(args[i + 1]); break;
                    case "--data": data = args[i + 1]; break;
                    default:
                        Console.Error.WriteLine("usage: SqlServer.exe --port N --data DIR");
                        return 2;
                }
            }

            var store = new Store(data);
            var listener = new TcpListener(IPAddress.Loopback, port);
            listener.Start();
            Console.WriteLine("SQL Server stand-in on 127.0.0.1:{0}, data in {1}",
                ((IPEndPoint)listener.LocalEndpoint).Port, store.Folder);
            int spid = 50;
            while (true)
            {
                TcpClient client = listener.AcceptTcpClient();
                var session = new TdsSession(client, store, Interlocked.Increment(ref spid));
                new Thread(session.Run) { IsBackground = true }.Start();
            }
        }
    }
}
