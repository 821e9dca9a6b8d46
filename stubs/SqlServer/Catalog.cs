// Part of the SQL Server stand-in: the server's security catalog and the system procedures that SQL
// Server's management objects (stubs/Smo, as 012's database setup uses them) call. Logins and their
// fixed server roles are kept in master, database users, their roles and schemas in each database
// (tables catalog_*); sp_attach_db makes a database of a data file (an SQLite file, or an empty file
// for an empty database). The catalog views those objects read (sys.server_principals,
// sys.database_principals, sys.schemas) are answered from these tables.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using Mono.Data.Sqlite;

namespace SqlServer
{
    internal static class Catalog
    {
        private static readonly string[] ServerRoles = { "sysadmin", "serveradmin", "setupadmin", "securityadmin", "processadmin", "dbcreator", "diskadmin", "bulkadmin" };
        /// <summary>
        /// Only the fixed database roles are known here, so sp_addrolemember rejects a user-defined
        /// role, which SQL Server would accept.
        /// </summary>
        private static readonly string[] DatabaseRoles = { "db_owner", "db_securityadmin", "db_accessadmin", "db_backupoperator", "db_ddladmin", "db_datawriter", "db_datareader", "db_denydatawriter", "db_denydatareader" };
        private static readonly string[] Procedures = { "sp_attach_db", "sp_changedbowner", "sp_addlogin", "sp_addsrvrolemember", "sp_grantdbaccess", "sp_addrolemember", "sp_revokedbaccess" };
        private static readonly Regex AlterLogin = new Regex(@"^\s*ALTER\s+LOGIN\s+\[?([^\]\s]+)\]?\s+WITH\b", RegexOptions.IgnoreCase);
        private static readonly Regex DropSchema = new Regex(@"^\s*DROP\s+SCHEMA\s+\[?([^\]\s;]+)\]?\s*;?\s*$", RegexOptions.IgnoreCase);
        private static readonly Regex View = new Regex(@"\bFROM\s+sys\.(server_principals|database_principals|schemas)\b", RegexOptions.IgnoreCase);

        public static bool IsProcedure(string proc) => proc != null && Procedures.Contains(Name(proc), StringComparer.OrdinalIgnoreCase);

        /// <summary>A batch about the catalog: ALTER LOGIN, DROP SCHEMA or a query of a catalog view.</summary>
        public static bool Handles(string sql) => AlterLogin.IsMatch(sql) || DropSchema.IsMatch(sql) || View.IsMatch(sql);

        private static string Name(string proc) => proc.Replace("[", "").Replace("]", "").Split('.').Last();

        public static void Procedure(Store store, string database, string proc, IDictionary<string, object> p)
        {
            Func<string, string> arg = n => p.TryGetValue(n, out object v) && v != null && !(v is DBNull) ? v.ToString() : null;
            switch (Name(proc).ToLowerInvariant())
            {
                // sp_attach_db here copies only the first file into the store as a SQLite
                // database, and an empty file gives an empty database; SQL Server attaches its own
                // data and log files where they are.
                case "sp_attach_db":
                    {
                        string name = arg("@dbname");
                        if (store.Exists(name)) throw new SqlError(1801, "Database '" + name + "' already exists. Choose a different database name.");
                        string data = (arg("@filename1") ?? "").Replace('\\', '/');
                        if (!File.Exists(data)) throw new SqlError(5120, "Unable to open the physical file \"" + data + "\".");
                        store.Create(name);
                        if (new FileInfo(data).Length > 0)
                            File.Copy(data, Path.Combine(store.Folder, name.ToLowerInvariant() + ".sqlite"), true);
                        return;
                    }
                case "sp_changedbowner":
                    Login(store, arg("@loginame"));
                    Run(store, database, "UPDATE catalog_users SET login = @a WHERE name = 'dbo'", arg("@loginame"));
                    return;
                // sp_addlogin here keeps only the login name and default database and ignores the
                // password argument, which SQL Server stores with the login.
                case "sp_addlogin":
                    {
                        string login = arg("@loginame");
                        if (Query(store, "master", "SELECT name FROM catalog_logins WHERE name = @a", login).Count > 0)
                            throw new SqlError(15025, "The server principal '" + login + "' already exists.");
                        Run(store, "master", "INSERT INTO catalog_logins (name, default_database) VALUES (@a, @b)", login, arg("@defdb") ?? "master");
                        return;
                    }
                case "sp_addsrvrolemember":
                    {
                        string login = Login(store, arg("@loginame")), role = arg("@rolename");
                        if (!ServerRoles.Contains(role, StringComparer.OrdinalIgnoreCase)) throw new SqlError(15402, "'" + role + "' is not a fixed server role.");
                        Run(store, "master", "INSERT OR IGNORE INTO catalog_server_roles (login, role) VALUES (@a, @b)", login, role);
                        return;
                    }
                case "sp_grantdbaccess":
                    {
                        string login = Login(store, arg("@loginame")), user = arg("@name_in_db") ?? login;
                        if (User(store, database, user) != null) throw new SqlError(15023, "User, group, or role '" + user + "' already exists in the current database.");
                        Run(store, database, "INSERT INTO catalog_users (name, login) VALUES (@a, @b)", user, login);
                        Run(store, database, "INSERT OR IGNORE INTO catalog_schemas (name, owner) VALUES (@a, @a)", user);
                        return;
                    }
                case "sp_addrolemember":
                    {
                        string role = arg("@rolename"), member = arg("@membername");
                        if (!DatabaseRoles.Contains(role, StringComparer.OrdinalIgnoreCase)) throw new SqlError(15014, "The role '" + role + "' does not exist in the current database.");
                        if (User(store, database, member) == null) throw new SqlError(15410, "User or role '" + member + "' does not exist in this database.");
                        Run(store, database, "INSERT OR IGNORE INTO catalog_db_roles (member, role) VALUES (@a, @b)", member, role);
                        return;
                    }
                case "sp_revokedbaccess":
                    {
                        string user = arg("@name_in_db");
                        if (User(store, database, user) == null) throw new SqlError(15008, "User '" + user + "' does not exist in the current database.");
                        if (Query(store, database, "SELECT name FROM catalog_schemas WHERE owner = @a", user).Count > 0)
                            throw new SqlError(15138, "The database principal owns a schema in the database, and cannot be dropped.");
                        Run(store, database, "DELETE FROM catalog_db_roles WHERE member = @a", user);
                        Run(store, database, "DELETE FROM catalog_users WHERE name = @a", user);
                        return;
                    }
            }
        }

        /// <summary>Runs a batch that Handles accepted; a query gives its rows.</summary>
        public static Outcome Run(Store store, string database, string sql, IDictionary<string, object> p)
        {
            Match m = AlterLogin.Match(sql);
            if (m.Success)
            {
                if (Query(store, "master", "SELECT name FROM catalog_logins WHERE name = @a", m.Groups[1].Value).Count == 0)
                    throw new SqlError(15151, "Cannot alter the login '" + m.Groups[1].Value + "', because it does not exist or you do not have permission.");
                return new Outcome();   // password policy and expiry are not kept
            }
            m = DropSchema.Match(sql);
            if (m.Success)
            {
                if (Query(store, database, "SELECT name FROM catalog_schemas WHERE name = @a", m.Groups[1].Value).Count == 0)
                    throw new SqlError(15151, "Cannot drop the schema '" + m.Groups[1].Value + "', because it does not exist or you do not have permission.");
                Run(store, database, "DELETE FROM catalog_schemas WHERE name = @a", m.Groups[1].Value);
                return new Outcome();
            }
            object name = null;
            if (p != null) p.TryGetValue("@name", out name);
            var rs = new ResultSet();
            // Only the view name decides the answer. The rest of the query text is ignored. The
            // two principal views are always filtered by an @name parameter, and they give no rows
            // when it is absent. sys.schemas always gives every schema. Each view has just two
            // columns, where SQL Server evaluates the whole query against views with many more
            // columns.
            switch (View.Match(sql).Groups[1].Value.ToLowerInvariant())
            {
                case "server_principals":
                    Columns(rs, "name", "default_database_name");
                    rs.Rows.AddRange(Query(store, "master", "SELECT name, default_database FROM catalog_logins WHERE name = @a", name));
                    break;
                case "database_principals":
                    Columns(rs, "name", "login");
                    rs.Rows.AddRange(Query(store, database, "SELECT name, login FROM catalog_users WHERE name = @a", name));
                    break;
                default:
                    Columns(rs, "name", "owner");
                    rs.Rows.AddRange(Query(store, database, "SELECT name, owner FROM catalog_schemas"));
                    break;
            }
            return new Outcome { Result = rs, Count = rs.Rows.Count, CurCmd = 0xC1 };
        }

        private static void Columns(ResultSet rs, params string[] names)
        {
            foreach (string n in names) rs.Columns.Add(new Column { Name = n, Kind = ColKind.NVarChar, MaxChars = 128 });
        }

        private static string Login(Store store, string login)
        {
            if (Query(store, "master", "SELECT name FROM catalog_logins WHERE name = @a", login).Count == 0)
                throw new SqlError(15007, "'" + login + "' is not a valid login or you do not have permission.");
            return login;
        }

        private static object[] User(Store store, string database, string user) =>
            Query(store, database, "SELECT name FROM catalog_users WHERE name = @a", user).FirstOrDefault();

        private static List<object[]> Query(Store store, string database, string sql, params object[] values)
        {
            var rows = new List<object[]>();
            using (SqliteConnection c = Open(store, database))
            using (SqliteCommand cmd = Command(c, sql, values))
            using (SqliteDataReader r = cmd.ExecuteReader())
                while (r.Read())
                {
                    var row = new object[r.FieldCount];
                    for (int i = 0; i < row.Length; i++) row[i] = r.IsDBNull(i) ? (object)DBNull.Value : r.GetString(i);
                    rows.Add(row);
                }
            return rows;
        }

        private static void Run(Store store, string database, string sql, params object[] values)
        {
            using (SqliteConnection c = Open(store, database))
            using (SqliteCommand cmd = Command(c, sql, values))
                cmd.ExecuteNonQuery();
        }

        private static SqliteCommand Command(SqliteConnection c, string sql, object[] values)
        {
            SqliteCommand cmd = c.CreateCommand();
            cmd.CommandText = sql;
            for (int i = 0; i < values.Length; i++) cmd.Parameters.Add(new SqliteParameter("@" + (char)('a' + i), values[i] ?? DBNull.Value));
            return cmd;
        }

        /// <summary>Opens a database with its catalog tables (master also holds the logins, with sa).</summary>
        private static SqliteConnection Open(Store store, string database)
        {
            SqliteConnection c = store.Open(database);
            using (SqliteCommand cmd = c.CreateCommand())
            {
                cmd.CommandText =
                    "CREATE TABLE IF NOT EXISTS catalog_users (name TEXT PRIMARY KEY COLLATE NOCASE, login TEXT COLLATE NOCASE);" +
                    "CREATE TABLE IF NOT EXISTS catalog_db_roles (member TEXT COLLATE NOCASE, role TEXT COLLATE NOCASE, PRIMARY KEY (member, role));" +
                    "CREATE TABLE IF NOT EXISTS catalog_schemas (name TEXT PRIMARY KEY COLLATE NOCASE, owner TEXT COLLATE NOCASE);" +
                    "INSERT OR IGNORE INTO catalog_users VALUES ('dbo', 'sa'); INSERT OR IGNORE INTO catalog_schemas VALUES ('dbo', 'dbo');" +
                    (database.Equals("master", StringComparison.OrdinalIgnoreCase)
                        ? "CREATE TABLE IF NOT EXISTS catalog_logins (name TEXT PRIMARY KEY COLLATE NOCASE, default_database TEXT);" +
                          "CREATE TABLE IF NOT EXISTS catalog_server_roles (login TEXT COLLATE NOCASE, role TEXT COLLATE NOCASE, PRIMARY KEY (login, role));" +
                          "INSERT OR IGNORE INTO catalog_logins VALUES ('sa', 'master');"
                        : "");
                cmd.ExecuteNonQuery();
            }
            return c;
        }
    }
}
