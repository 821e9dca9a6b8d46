// Stand-in for SQL Server Management Objects (Microsoft.SqlServer.Management.Smo): the server, its
// databases, logins, users and schemas as 012's database setup uses them. Each object reads and
// changes the server through SqlClient: the catalog views and the system procedures of SQL Server,
// with values passed as parameters.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Data;
using System.Data.SqlClient;
using Microsoft.SqlServer.Management.Common;

namespace Microsoft.SqlServer.Management.Smo
{
    public enum LoginType
    {
        SqlLogin
    }

    public class Server
    {
        public Server(ServerConnection connection)
        {
            ConnectionContext = connection;
            Databases = new DatabaseCollection(this);
            Logins = new LoginCollection(this);
        }

        public ServerConnection ConnectionContext { get; }

        public DatabaseCollection Databases { get; }

        public LoginCollection Logins { get; }

        /// <summary>Connects (a refused login throws here) and names the instance the connection
        /// reached, as the machine's instance list knows it; "" for the default instance.</summary>
        public string InstanceName
        {
            get
            {
                ConnectionContext.Connect();
                string named = ConnectionContext.NamedInstance;
                if (named != null) return named;
                var found = LocalInstances.Find(null, ConnectionContext.Port);
                return found == null || found.Value.Key.Equals("MSSQLSERVER", StringComparison.OrdinalIgnoreCase) ? "" : found.Value.Key;
            }
        }

        /// <summary>Attaches the database files (data file first, then the log) as a database and
        /// makes the login its owner.</summary>
        public void AttachDatabase(string name, StringCollection files, string owner)
        {
            var args = new List<object> { "@dbname", name };
            for (int i = 0; i < files.Count; i++)
            {
                args.Add("@filename" + (i + 1));
                args.Add(files[i]);
            }
            ConnectionContext.Execute("master", "sp_attach_db", CommandType.StoredProcedure, args.ToArray());
            if (!string.IsNullOrEmpty(owner))
                ConnectionContext.Execute(name, "sp_changedbowner", CommandType.StoredProcedure, "@loginame", owner);
        }
    }

    /// <summary>The server's databases by name; a name that is not there gives Nothing.</summary>
    public class DatabaseCollection
    {
        private readonly Server m_Server;
        internal DatabaseCollection(Server server) { m_Server = server; }

        /// <summary>A database is there when the login can open it (error 4060 when it cannot).</summary>
        public Database this[string name]
        {
            get
            {
                try
                {
                    using (m_Server.ConnectionContext.OpenNew(name)) { }
                }
                catch (SqlException ex) when (ex.Number == 4060)
                {
                    return null;
                }
                return new Database(m_Server, name);
            }
        }
    }

    public class Database
    {
        internal Database(Server parent, string name)
        {
            Parent = parent;
            Name = name;
            Users = new UserCollection(this);
        }

        public Server Parent { get; }

        public string Name { get; }

        public UserCollection Users { get; }

        /// <summary>The database's schemas with their owners, read when asked for.</summary>
        public IEnumerable Schemas
        {
            get
            {
                DataTable t = Parent.ConnectionContext.Query(Name,
                    "SELECT s.name, p.name AS owner FROM sys.schemas s JOIN sys.database_principals p ON p.principal_id = s.principal_id");
                var list = new List<Schema>();
                foreach (DataRow r in t.Rows) list.Add(new Schema(this, (string)r[0], Convert.ToString(r[1])));
                return list;
            }
        }

        /// <summary>Runs a batch in this database.</summary>
        public void ExecuteNonQuery(string sqlCommand)
        {
            Parent.ConnectionContext.Execute(Name, sqlCommand, CommandType.Text);
        }

        internal static string Bracket(string name) => "[" + name.Replace("]", "]]") + "]";
    }

    public class Schema
    {
        private readonly Database m_Database;

        internal Schema(Database database, string name, string owner)
        {
            m_Database = database;
            Name = name;
            Owner = owner;
        }

        public string Name { get; }

        public string Owner { get; }

        public void Drop()
        {
            m_Database.ExecuteNonQuery("DROP SCHEMA " + Database.Bracket(Name));
        }
    }

    /// <summary>The server logins by name; a name that is not there gives Nothing.</summary>
    public class LoginCollection
    {
        private readonly Server m_Server;
        internal LoginCollection(Server server) { m_Server = server; }

        public Login this[string name]
        {
            get
            {
                DataTable t = m_Server.ConnectionContext.Query("master",
                    "SELECT name, default_database_name FROM sys.server_principals WHERE name = @name AND type IN ('S', 'U', 'G')", "@name", name);
                if (t.Rows.Count == 0) return null;
                return new Login(m_Server, (string)t.Rows[0][0]) { DefaultDatabase = Convert.ToString(t.Rows[0][1]), Exists = true };
            }
        }
    }

    public class Login
    {
        private readonly Server m_Server;

        public Login(Server server, string name)
        {
            m_Server = server;
            Name = name;
        }

        public string Name { get; }
        public LoginType LoginType { get; set; } = LoginType.SqlLogin;
        public string DefaultDatabase { get; set; } = "master";
        public bool PasswordExpirationEnabled { get; set; } = true;
        public bool PasswordPolicyEnforced { get; set; } = true;
        internal bool Exists;

        /// <summary>Creates the SQL login with its password, default database and policy settings.</summary>
        public void Create(string password)
        {
            if (Exists) throw new InvalidOperationException("The login " + Name + " already exists.");
            ServerConnection c = m_Server.ConnectionContext;
            c.Execute("master", "sp_addlogin", CommandType.StoredProcedure,
                "@loginame", Name, "@passwd", password, "@defdb", DefaultDatabase);
            c.Execute("master", "ALTER LOGIN " + Database.Bracket(Name) + " WITH CHECK_EXPIRATION = "
                + (PasswordExpirationEnabled ? "ON" : "OFF") + ", CHECK_POLICY = " + (PasswordPolicyEnforced ? "ON" : "OFF"), CommandType.Text);
            Exists = true;
        }

        /// <summary>Makes the login a member of a fixed server role.</summary>
        public void AddToRole(string role)
        {
            m_Server.ConnectionContext.Execute("master", "sp_addsrvrolemember", CommandType.StoredProcedure,
                "@loginame", Name, "@rolename", role);
        }
    }

    /// <summary>The users of a database by name; a name that is not there gives Nothing.</summary>
    public class UserCollection
    {
        private readonly Database m_Database;
        internal UserCollection(Database database) { m_Database = database; }

        public User this[string name]
        {
            get
            {
                DataTable t = m_Database.Parent.ConnectionContext.Query(m_Database.Name,
                    "SELECT dp.name, sp.name AS login FROM sys.database_principals dp LEFT JOIN sys.server_principals sp ON sp.sid = dp.sid " +
                    "WHERE dp.name = @name AND dp.type IN ('S', 'U', 'G')", "@name", name);
                if (t.Rows.Count == 0) return null;
                return new User(m_Database, (string)t.Rows[0][0]) { Login = Convert.ToString(t.Rows[0][1]), Exists = true };
            }
        }
    }

    public class User
    {
        private readonly Database m_Database;

        public User(Database database, string name)
        {
            m_Database = database;
            Name = name;
        }

        public string Name { get; }

        /// <summary>The server login the user maps to.</summary>
        public string Login { get; set; } = "";

        internal bool Exists;

        public void Create()
        {
            if (Exists) throw new InvalidOperationException("The user " + Name + " already exists.");
            m_Database.Parent.ConnectionContext.Execute(m_Database.Name, "sp_grantdbaccess", CommandType.StoredProcedure,
                "@loginame", Login, "@name_in_db", Name);
            Exists = true;
        }

        /// <summary>Makes the user a member of a database role.</summary>
        public void AddToRole(string role)
        {
            m_Database.Parent.ConnectionContext.Execute(m_Database.Name, "sp_addrolemember", CommandType.StoredProcedure,
                "@rolename", role, "@membername", Name);
        }

        public void Drop()
        {
            m_Database.Parent.ConnectionContext.Execute(m_Database.Name, "sp_revokedbaccess", CommandType.StoredProcedure,
                "@name_in_db", Name);
            Exists = false;
        }
    }

    public static class SmoApplication
    {
        /// <summary>The SQL Server instances that can be found: the instances registered on this
        /// machine. (No SQL Browser answers here, and the SQL Server stand-in listens on 127.0.0.1
        /// only, so there are no network instances to find.)</summary>
        public static DataTable EnumAvailableSqlServers(bool localOnly)
        {
            var t = new DataTable("SqlServers");
            t.Columns.Add("Name", typeof(string));
            t.Columns.Add("Server", typeof(string));
            t.Columns.Add("Instance", typeof(string));
            t.Columns.Add("IsClustered", typeof(bool));
            t.Columns.Add("IsLocal", typeof(bool));
            string machine = Environment.MachineName;
            foreach (KeyValuePair<string, string> i in LocalInstances.All())
            {
                bool isDefault = i.Key.Equals("MSSQLSERVER", StringComparison.OrdinalIgnoreCase);
                t.Rows.Add(isDefault ? machine : machine + "\\" + i.Key, machine, isDefault ? "" : i.Key, false, true);
            }
            return t;
        }
    }
}
