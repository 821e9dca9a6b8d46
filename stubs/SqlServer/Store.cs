// Stand-in for SQL Server: the databases, one SQLite file per database name (through Mono's
// Mono.Data.Sqlite over libsqlite3), and the running of translated statements on them.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using Mono.Data.Sqlite;

namespace SqlServer
{
    /// <summary>An error that goes back to the client as an ERROR token (a SqlException there).</summary>
    internal sealed class SqlError : Exception
    {
        public readonly int Number;
        public readonly byte Class;

        public SqlError(int number, string message, byte severity = 16) : base(message)
        {
            Number = number;
            Class = severity;
        }
    }

    internal enum ColKind { Int1, Int2, Int4, Int8, Bit, Float4, Float8, Guid, DateTime, NVarChar, VarBinary }

    internal sealed class Column
    {
        public string Name;
        public ColKind Kind;
        public int MaxChars = -1;   // NVarChar/VarBinary: declared length, -1 for (max)
    }

    internal sealed class ResultSet
    {
        public List<Column> Columns = new List<Column>();
        public List<object[]> Rows = new List<object[]>();
    }

    /// <summary>What one statement gave: rows, a row count, or a change of database.</summary>
    internal sealed class Outcome
    {
        public ResultSet Result;
        public long Count = -1;
        public ushort CurCmd;
        public string NewDatabase;
    }

    internal sealed class Store
    {
        /// <summary>All statements of all sessions run one batch at a time.</summary>
        public static readonly object Gate = new object();
        /// <summary>
        /// Database names must be plain identifiers here, while SQL Server also accepts other names
        /// when they are delimited, as with brackets.
        /// </summary>
        private static readonly Regex DatabaseName = new Regex(@"^[A-Za-z_][A-Za-z0-9_]*$");

        public readonly string Folder;

        public Store(string folder)
        {
            Folder = Path.GetFullPath(folder);
            Directory.CreateDirectory(Folder);
            if (!Exists("master")) Create("master");
        }

        private string FileOf(string name)
        {
            if (!DatabaseName.IsMatch(name ?? "")) throw new SqlError(911, "Database '" + name + "' does not exist. Make sure that the name is entered correctly.");
            return Path.Combine(Folder, name.ToLowerInvariant() + ".sqlite");
        }

        public bool Exists(string name) => DatabaseName.IsMatch(name ?? "") && File.Exists(FileOf(name));

        public void Create(string name)
        {
            if (Exists(name)) throw new SqlError(1801, "Database '" + name + "' already exists. Choose a different database name.");
            SqliteConnection.CreateFile(FileOf(name));
        }

        /// <summary>
        /// Drop just deletes the file, without the checks SQL Server makes, such as refusing a
        /// system database or one with open connections.
        /// </summary>
        public void Drop(string name)
        {
            if (!Exists(name)) throw new SqlError(3701, "Cannot drop the database '" + name + "', because it does not exist or you do not have permission.");
            File.Delete(FileOf(name));
        }

        public SqliteConnection Open(string name)
        {
            if (!Exists(name)) throw new SqlError(4060, "Cannot open database \"" + name + "\" requested by the login. The login failed.", 11);
            var conn = new SqliteConnection("Data Source=" + FileOf(name) + ";Version=3;BinaryGUID=False;Default Timeout=30");
            conn.Open();
            return conn;
        }

        /// <summary>Runs one statement of a batch on the session's database.</summary>
        public Outcome Run(Statement st, SqliteConnection conn, IDictionary<string, object> parameters)
        {
            List<Token> t = st.Tokens;
            switch (st.Verb)
            {
                case "USE":
                    if (t.Count != 2) throw new SqlError(102, "Incorrect syntax near 'USE'.");
                    if (!Exists(t[1].Text)) throw new SqlError(911, "Database '" + t[1].Text + "' does not exist. Make sure that the name is entered correctly.");
                    return new Outcome { NewDatabase = t[1].Text };
                case "CREATE":
                case "DROP":
                    if (t.Count == 3 && t[1].Is("DATABASE"))
                    {
                        if (st.Verb == "CREATE") Create(t[2].Text); else Drop(t[2].Text);
                        return new Outcome();
                    }
                    break;
                case "SET":
                    return new Outcome();   // session options (NOCOUNT, ANSI_NULLS, ...) change nothing here
            }

            using (SqliteCommand cmd = conn.CreateCommand())
            {
                foreach (string name in st.Parameters)
                {
                    object value;
                    if (parameters == null || !parameters.TryGetValue(name, out value))
                        throw new SqlError(137, "Must declare the scalar variable \"" + name + "\".", 15);
                    cmd.Parameters.Add(new SqliteParameter(name, ToSqlite(value)));
                }
                try
                {
                    cmd.CommandText = st.Sql[0];
                    var outcome = new Outcome();
                    if (st.Verb == "SELECT")
                    {
                        outcome.Result = Read(cmd);
                        outcome.Count = outcome.Result.Rows.Count;
                        outcome.CurCmd = 0xC1;
                    }
                    else
                    {
                        int n = cmd.ExecuteNonQuery();
                        switch (st.Verb)
                        {
                            case "INSERT": outcome.CurCmd = 0xC3; outcome.Count = n; break;
                            case "DELETE": outcome.CurCmd = 0xC4; outcome.Count = n; break;
                            case "UPDATE": outcome.CurCmd = 0xC5; outcome.Count = n; break;
                        }
                    }
                    cmd.Parameters.Clear();
                    for (int i = 1; i < st.Sql.Count; i++)
                    {
                        cmd.CommandText = st.Sql[i];
                        cmd.ExecuteNonQuery();
                    }
                    return outcome;
                }
                catch (SqliteException e)
                {
                    throw Translate(e);
                }
            }
        }

        /// <summary>
        /// Only a few SQLite messages map to SQL Server error numbers, with SQLite's own text
        /// appended. Any other failure comes back as 50000, where SQL Server would give the
        /// specific error.
        /// </summary>
        private static SqlError Translate(SqliteException e)
        {
            string msg = e.Message;   // "SQLite error\n<what went wrong>"
            msg = msg.Substring(msg.IndexOf('\n') + 1).Replace("\r", "").Replace("\n", " ").Trim();
            if (msg.Contains("no such table")) return new SqlError(208, "Invalid object name: " + msg);
            if (msg.Contains("no such column")) return new SqlError(207, "Invalid column name: " + msg);
            if (msg.Contains("UNIQUE constraint") || msg.Contains("PRIMARY KEY")) return new SqlError(2627, "Violation of PRIMARY KEY constraint: " + msg, 14);
            if (msg.Contains("NOT NULL constraint")) return new SqlError(515, "Cannot insert the value NULL: " + msg);
            if (msg.Contains("syntax error")) return new SqlError(102, "Incorrect syntax: " + msg, 15);
            if (msg.Contains("already exists")) return new SqlError(2714, "There is already an object of that name in the database: " + msg);
            return new SqlError(50000, msg);
        }

        private static object ToSqlite(object v)
        {
            switch (v)
            {
                case null: return DBNull.Value;
                case Guid g: return g.ToString("D");
                case bool b: return b ? 1L : 0L;
                case DateTime d: return d.ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture);
                case DateTimeOffset o: return o.ToString("yyyy-MM-dd HH:mm:ss.fffffff zzz", CultureInfo.InvariantCulture);
                // Decimal parameters become double here, so values with more digits than a double
                // holds lose precision, unlike SQL Server's decimal type.
                case decimal m: return (double)m;
                case float f: return (double)f;
                case byte u8: return (long)u8;
                case short i16: return (long)i16;
                default: return v;
            }
        }

        // Reads all rows, then fixes each column's type: from the declared type of the column it
        // comes from, else from the values (an expression such as COUNT(*) or MAX(CASE ...)).
        private static ResultSet Read(SqliteCommand cmd)
        {
            var rs = new ResultSet();
            using (SqliteDataReader r = cmd.ExecuteReader())
            {
                int n = r.FieldCount;
                var declared = new string[n];
                for (int i = 0; i < n; i++)
                {
                    rs.Columns.Add(new Column { Name = r.GetName(i) });
                    declared[i] = (r.GetDataTypeName(i) ?? "").Trim().ToUpperInvariant();
                }
                while (r.Read())
                {
                    var row = new object[n];
                    for (int i = 0; i < n; i++)
                    {
                        try { row[i] = r.GetValue(i); }
                        catch (Exception) { row[i] = r.IsDBNull(i) ? (object)DBNull.Value : r.GetString(i); }
                    }
                    rs.Rows.Add(row);
                }
                for (int i = 0; i < n; i++) Classify(rs.Columns[i], declared[i], rs.Rows.Select(row => row[i]));
            }
            return rs;
        }

        private static void Classify(Column c, string declared, IEnumerable<object> values)
        {
            string baseType = declared;
            int paren = declared.IndexOf('(');
            int length = -1;
            if (paren >= 0)
            {
                baseType = declared.Substring(0, paren).Trim();
                int.TryParse(declared.Substring(paren + 1).TrimEnd(')').Split(',')[0], out length);
                if (length <= 0) length = -1;
            }
            var present = values.Where(v => v != null && !(v is DBNull)).ToList();
            switch (baseType)
            {
                case "INT": c.Kind = ColKind.Int4; return;
                case "INTEGER": case "BIGINT": c.Kind = ColKind.Int8; return;
                case "SMALLINT": c.Kind = ColKind.Int2; return;
                case "TINYINT": c.Kind = ColKind.Int1; return;
                case "BIT": c.Kind = ColKind.Bit; return;
                case "REAL": c.Kind = ColKind.Float4; return;
                // DECIMAL, NUMERIC, MONEY and SMALLMONEY columns go back to the client as 8-byte
                // floats, where SQL Server sends decimal and money types.
                case "FLOAT": case "DOUBLE": case "DECIMAL": case "NUMERIC": case "MONEY": case "SMALLMONEY": c.Kind = ColKind.Float8; return;
                case "UNIQUEIDENTIFIER": c.Kind = ColKind.Guid; return;
                // DATE goes back as a datetime and, below, VARCHAR and CHAR as Unicode NVarChar,
                // where SQL Server sends its date and non-Unicode character types.
                case "DATETIME": case "DATETIME2": case "SMALLDATETIME": case "DATE": c.Kind = ColKind.DateTime; return;
                case "VARBINARY": case "BINARY": case "IMAGE": case "BLOB": c.Kind = ColKind.VarBinary; c.MaxChars = length; return;
                case "NVARCHAR": case "NCHAR": case "VARCHAR": case "CHAR": case "SYSNAME":
                    c.Kind = ColKind.NVarChar;
                    c.MaxChars = length > 0 && length <= 4000 && present.All(v => v.ToString().Length <= length) ? length : -1;
                    return;
                case "NTEXT": case "TEXT": case "XML": c.Kind = ColKind.NVarChar; return;
            }
            if (present.Any(v => v is string)) c.Kind = ColKind.NVarChar;
            else if (present.Any(v => v is double || v is float)) c.Kind = ColKind.Float8;
            else if (present.Any(v => v is long || v is int || v is bool))
                c.Kind = present.All(v => !(v is long) || ((long)v >= int.MinValue && (long)v <= int.MaxValue)) ? ColKind.Int4 : ColKind.Int8;
            else if (present.Any(v => v is Guid)) c.Kind = ColKind.Guid;
            else if (present.Any(v => v is DateTime)) c.Kind = ColKind.DateTime;
            else if (present.Any(v => v is byte[])) c.Kind = ColKind.VarBinary;
            else c.Kind = present.Count == 0 && declared.Length == 0 ? ColKind.Int4 : ColKind.NVarChar;
            if (c.Kind == ColKind.NVarChar && present.All(v => v.ToString().Length <= 4000)) c.MaxChars = 4000;
        }
    }
}
