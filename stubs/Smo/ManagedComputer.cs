// Stand-in for the SQL Server WMI management objects (Microsoft.SqlServer.Management.Smo.Wmi): the
// services of this machine's SQL Server instances. Mono has no WMI; a service is the program its
// registered command line (ImagePath) starts, which here is the SQL Server stand-in, and it is
// running when the instance's TCP port answers.
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Net.Sockets;

namespace Microsoft.SqlServer.Management.Smo.Wmi
{
    public enum ServiceState
    {
        Stopped,
        StartPending,
        Running
    }

    public class ManagedComputer
    {
        public ManagedComputer(string machineName)
        {
            Name = machineName;
            Services = new ServiceCollection(this);
        }

        public string Name { get; }

        public ServiceCollection Services { get; }
    }

    /// <summary>The SQL Server services of the computer by name ("MSSQL$instance"); an unknown name gives null.</summary>
    public class ServiceCollection
    {
        private readonly ManagedComputer m_Computer;
        internal ServiceCollection(ManagedComputer computer) { m_Computer = computer; }

        public Service this[string name]
        {
            get
            {
                if (!LocalInstances.IsLocalHost(m_Computer.Name))
                    throw new InvalidOperationException("Services of " + m_Computer.Name + " cannot be reached from here.");
                foreach (KeyValuePair<string, string> i in LocalInstances.All())
                {
                    string service = LocalInstances.ServiceName(i.Key);
                    if (string.Equals(service, name, StringComparison.OrdinalIgnoreCase))
                        return new Service(service, LocalInstances.Port(i.Value));
                }
                return null;
            }
        }
    }

    public class Service
    {
        private readonly int m_Port;
        private Process m_Started;

        internal Service(string name, int port)
        {
            Name = name;
            m_Port = port;
            Refresh();
        }

        public string Name { get; }

        public ServiceState ServiceState { get; private set; }

        /// <summary>Reads the state again: running when the port answers, start pending while a
        /// started program is still coming up, else stopped.</summary>
        public void Refresh()
        {
            if (Answers()) ServiceState = ServiceState.Running;
            else if (m_Started != null && !m_Started.HasExited) ServiceState = ServiceState.StartPending;
            else ServiceState = ServiceState.Stopped;
        }

        /// <summary>Starts the service's registered command line.</summary>
        public void Start()
        {
            Refresh();
            if (ServiceState == ServiceState.Running) throw new InvalidOperationException("The service " + Name + " is already running.");
            string image = LocalInstances.ImagePath(Name);
            if (string.IsNullOrEmpty(image)) throw new InvalidOperationException("The service " + Name + " has no command line.");
            string program, args;
            image = image.Trim();
            if (image.StartsWith("\""))
            {
                int end = image.IndexOf('"', 1);
                program = image.Substring(1, end - 1);
                args = image.Substring(end + 1).Trim();
            }
            else
            {
                int space = image.IndexOf(' ');
                program = space < 0 ? image : image.Substring(0, space);
                args = space < 0 ? "" : image.Substring(space + 1).Trim();
            }
            m_Started = Process.Start(new ProcessStartInfo(program, args) { UseShellExecute = false, CreateNoWindow = true });
            ServiceState = ServiceState.StartPending;
        }

        private bool Answers()
        {
            if (m_Port == 0) return false;
            try
            {
                using (var client = new TcpClient())
                {
                    IAsyncResult r = client.BeginConnect("127.0.0.1", m_Port, null, null);
                    if (!r.AsyncWaitHandle.WaitOne(1000)) return false;
                    client.EndConnect(r);
                    return true;
                }
            }
            catch (SocketException)
            {
                return false;
            }
        }
    }
}
