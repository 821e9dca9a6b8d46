// Stand-in for the SQL Server Management Objects connection (Microsoft.SqlServer.Management.Common):
// a SqlClient connection to the server, which here is the SQL Server stand-in.
using System;
using System.Data;
using System.Data.SqlClient;
using Microsoft.SqlServer.Management.Smo;

namespace Microsoft.SqlServer.Management.Common
{
    public class ServerConnection
    {
        private string m_ServerInstance = "(local)";
        private string m_Login = "";
        private string m_Password = "";
        private bool m_LoginSecure = true;
        private string m_ApplicationName = "";
        private SqlConnection m_Master;   // the connection to the server, open once used

        public string ServerInstance { get { return m_ServerInstance; } set { Unconnected(); m_ServerInstance = value; } }
        public string Login { get { return m_Login; } set { Unconnected(); m_Login = value; } }
        public string Password { get { return m_Password; } set { Unconnected(); m_Password = value; } }
        /// <summary>True uses Windows authentication instead of Login and Password.</summary>
        public bool LoginSecure { get { return m_LoginSecure; } set { Unconnected(); m_LoginSecure = value; } }
        public string ApplicationName { get { return m_ApplicationName; } set { Unconnected(); m_ApplicationName = value; } }
        /// <summary>Seconds a statement may run.</summary>
        public int StatementTimeout { get; set; } = 600;

        /// <summary>Closes the connection to the server; the settings can be changed again.</summary>
        public void Disconnect()
        {
            if (m_Master == null) throw new InvalidOperationException("The connection is not open.");
            m_Master.Dispose();
            m_Master = null;
        }

        /// <summary>How to reach the server is fixed while the connection is open.</summary>
        private void Unconnected()
        {
            if (m_Master != null && m_Master.State == ConnectionState.Open)
                throw new InvalidOperationException("This property cannot be changed after the connection has been established.");
        }

        /// <summary>The instance name in ServerInstance ("host\instance"), or null.</summary>
        internal string NamedInstance
        {
            get
            {
                string s = Strip(ServerInstance);
                int slash = s.IndexOf('\\');
                if (slash < 0) return null;
                int comma = s.IndexOf(',', slash);
                return comma < 0 ? s.Substring(slash + 1) : s.Substring(slash + 1, comma - slash - 1);
            }
        }

        /// <summary>Where SqlClient connects: a local instance given by name is reached at the port
        /// the machine's instance list gives it (there is no SQL Browser to ask).</summary>
        internal string DataSource
        {
            get
            {
                string s = Strip(ServerInstance);
                if (s.Contains(",")) return s;
                int slash = s.IndexOf('\\');
                string host = slash < 0 ? s : s.Substring(0, slash);
                if (!LocalInstances.IsLocalHost(host)) return s;
                var found = LocalInstances.Find(slash < 0 ? "MSSQLSERVER" : s.Substring(slash + 1), 0);
                return found != null && found.Value.Value != 0 ? "127.0.0.1," + found.Value.Value : s;
            }
        }

        /// <summary>The TCP port of the connection, or 0.</summary>
        internal int Port
        {
            get
            {
                string ds = DataSource;
                int comma = ds.LastIndexOf(',');
                int port;
                return comma >= 0 && int.TryParse(ds.Substring(comma + 1), out port) ? port : 0;
            }
        }

        private static string Strip(string s)
        {
            s = (s ?? "").Trim();
            return s.StartsWith("tcp:", StringComparison.OrdinalIgnoreCase) ? s.Substring(4) : s;
        }

        /// <summary>The open connection to the server (master), made on first use.</summary>
        internal SqlConnection Connect()
        {
            if (m_Master != null && m_Master.State != ConnectionState.Open) { m_Master.Dispose(); m_Master = null; }
            if (m_Master == null) m_Master = OpenNew("master");
            return m_Master;
        }

        /// <summary>A connection of its own to a database, closed by the caller.</summary>
        internal SqlConnection OpenNew(string database)
        {
            var b = new SqlConnectionStringBuilder
            {
                DataSource = DataSource,
                InitialCatalog = string.IsNullOrEmpty(database) ? "master" : database,
                IntegratedSecurity = LoginSecure,
                ApplicationName = string.IsNullOrEmpty(ApplicationName) ? "SMO" : ApplicationName,
                ConnectTimeout = 15,
                Pooling = false
            };
            if (!LoginSecure)
            {
                b.UserID = Login;
                b.Password = Password;
            }
            var c = new SqlConnection(b.ConnectionString);
            c.Open();
            return c;
        }

        internal SqlCommand Command(SqlConnection c, string text, CommandType type, params object[] nameValues)
        {
            var cmd = new SqlCommand(text, c) { CommandType = type, CommandTimeout = StatementTimeout };
            for (int i = 0; i + 1 < nameValues.Length; i += 2)
                cmd.Parameters.AddWithValue((string)nameValues[i], nameValues[i + 1] ?? DBNull.Value);
            return cmd;
        }

        /// <summary>Runs work on the server connection (master) or on a connection of its own to
        /// another database.</summary>
        private T With<T>(string database, Func<SqlConnection, T> work)
        {
            if (string.IsNullOrEmpty(database) || database.Equals("master", StringComparison.OrdinalIgnoreCase))
                return work(Connect());
            using (SqlConnection c = OpenNew(database))
                return work(c);
        }

        /// <summary>Runs a statement or stored procedure in a database.</summary>
        internal void Execute(string database, string text, CommandType type, params object[] nameValues)
        {
            With(database, c =>
            {
                using (SqlCommand cmd = Command(c, text, type, nameValues)) return cmd.ExecuteNonQuery();
            });
        }

        internal DataTable Query(string database, string text, params object[] nameValues)
        {
            return With(database, c =>
            {
                using (SqlCommand cmd = Command(c, text, CommandType.Text, nameValues))
                using (var a = new SqlDataAdapter(cmd))
                {
                    var t = new DataTable();
                    a.Fill(t);
                    return t;
                }
            });
        }
    }
}
