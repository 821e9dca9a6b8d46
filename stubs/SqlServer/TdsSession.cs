// Stand-in for SQL Server: one client connection speaking TDS (MS-TDS): PRELOGIN without
// encryption, LOGIN7 with a SQL login, SQL batches, RPC calls of sp_executesql with typed
// parameters (and the security catalog's system procedures, Catalog.cs), attention; answers with LOGINACK/ENVCHANGE, COLMETADATA/ROW, DONE row counts and
// ERROR tokens, which SqlClient turns into a SqlException.
using System;
using System.Collections.Generic;
using System.IO;
using System.Net.Sockets;
using System.Text;
using Mono.Data.Sqlite;

namespace SqlServer
{
    internal sealed class TdsSession
    {
        private const byte SqlBatch = 0x01, Rpc = 0x03, Reply = 0x04, Attention = 0x06, Login7 = 0x10, PreLogin = 0x12;
        private const int DoneMore = 0x01, DoneError = 0x02, DoneCount = 0x10, DoneAttn = 0x20;
        private const byte TokDone = 0xFD, TokDoneProc = 0xFE, TokDoneInProc = 0xFF;
        private const ushort SpExecuteSql = 10;

        private readonly TcpClient client;
        private readonly Store store;
        private readonly int spid;
        private NetworkStream stream;
        private byte packetId;
        private uint tdsVersion = 0x74000004;
        private string loginDatabase = "master";
        private string database;
        private SqliteConnection conn;

        public TdsSession(TcpClient client, Store store, int spid)
        {
            this.client = client;
            this.store = store;
            this.spid = spid;
        }

        public void Run()
        {
            try
            {
                stream = client.GetStream();
                byte type, status;
                byte[] payload;
                while (ReadMessage(out type, out status, out payload))
                {
                    var w = new TokenWriter();
                    // Only the database is put back here, while SQL Server's connection reset also
                    // drops temporary tables, rolls back open transactions and restores SET
                    // options.
                    if ((status & 0x18) != 0 && database != null)   // RESETCONNECTION(SKIPTRAN): back to the login's state
                    {
                        ChangeDatabase(loginDatabase, null);
                        EnvChange(w, 18, new byte[0], new byte[0]);
                    }
                    switch (type)
                    {
                        case PreLogin: SendPreLogin(); continue;
                        case Login7: Login(payload, w); break;
                        case SqlBatch: Batch(payload, w); break;
                        case Rpc: RpcCall(payload, w); break;
                        case Attention: Done(w, TokDone, DoneAttn, 0, 0); break;
                        default:
                            // Transaction manager requests, which SqlClient sends for
                            // BeginTransaction, commit and rollback, land here and fail, while SQL
                            // Server handles them.
                            Error(w, 8009, 16, "The request type 0x" + type.ToString("X2") + " is not supported by this server.");
                            Done(w, TokDone, DoneError, 0, 0);
                            break;
                    }
                    Send(w.ToArray());
                }
            }
            catch (IOException) { }
            catch (SocketException) { }
            catch (ObjectDisposedException) { }
            catch (Exception e) { Console.Error.WriteLine("session {0}: {1}", spid, e); }
            finally
            {
                conn?.Dispose();
                client.Close();
            }
        }

        // ---- packets ----

        private bool ReadMessage(out byte type, out byte status, out byte[] payload)
        {
            var ms = new MemoryStream();
            var header = new byte[8];
            type = 0;
            status = 0;
            payload = null;
            bool first = true;
            while (true)
            {
                if (!ReadExactly(header, 8)) return false;
                if (first) { type = header[0]; status = header[1]; first = false; }
                int length = header[2] << 8 | header[3];
                var body = new byte[length - 8];
                if (!ReadExactly(body, body.Length)) return false;
                ms.Write(body, 0, body.Length);
                if ((header[1] & 0x01) != 0) break;
            }
            payload = ms.ToArray();
            return true;
        }

        private bool ReadExactly(byte[] buf, int count)
        {
            int got = 0;
            while (got < count)
            {
                int n = stream.Read(buf, got, count - got);
                if (n <= 0) return false;
                got += n;
            }
            return true;
        }

        private void Send(byte[] data)
        {
            const int max = 4096 - 8;
            int pos = 0;
            do
            {
                int len = Math.Min(max, data.Length - pos);
                var packet = new byte[len + 8];
                packet[0] = Reply;
                packet[1] = (byte)(pos + len >= data.Length ? 0x01 : 0x00);
                packet[2] = (byte)((len + 8) >> 8);
                packet[3] = (byte)(len + 8);
                packet[4] = (byte)(spid >> 8);
                packet[5] = (byte)spid;
                packet[6] = ++packetId;
                Buffer.BlockCopy(data, pos, packet, 8, len);
                stream.Write(packet, 0, packet.Length);
                pos += len;
            } while (pos < data.Length);
            stream.Flush();
        }

        // ---- pre-login and login ----

        private void SendPreLogin()
        {
            // options: VERSION, ENCRYPTION (not supported), INSTOPT (ok), THREADID, MARS (off)
            byte[][] values =
            {
                new byte[] { 11, 0, 0x08, 0x34, 0, 0 },
                new byte[] { 0x02 },
                new byte[] { 0x00 },
                new byte[0],
                new byte[] { 0x00 },
            };
            // Encryption is always answered as not supported, so no TLS is ever negotiated and a
            // client that requires encryption fails here, while SQL Server offers TLS.
            var w = new TokenWriter();
            int offset = values.Length * 5 + 1;
            for (int i = 0; i < values.Length; i++)
            {
                w.Byte(i);
                w.Byte(offset >> 8); w.Byte(offset);
                w.Byte(values[i].Length >> 8); w.Byte(values[i].Length);
                offset += values[i].Length;
            }
            w.Byte(0xFF);
            foreach (byte[] v in values) w.Bytes(v);
            Send(w.ToArray());
        }

        private void Login(byte[] p, TokenWriter w)
        {
            var r = new PayloadReader(p, 4);
            uint version = r.UInt();
            if (version >= 0x72000000) tdsVersion = version;
            bool integrated = (p[25] & 0x80) != 0;
            // The password in LOGIN7 is never read or checked, so any SQL login name gets in,
            // while SQL Server rejects a wrong password with error 18456.
            string user = Field(p, 40);
            string db = Field(p, 68);
            // Windows authentication is always refused here, while SQL Server accepts it for
            // logins it trusts.
            if (integrated)
            {
                Error(w, 18452, 14, "Login failed. The login is from an untrusted domain and cannot be used with Integrated authentication.");
                Done(w, TokDone, DoneError, 0, 0);
                return;
            }
            loginDatabase = string.IsNullOrEmpty(db) ? "master" : db;
            try
            {
                ChangeDatabase(loginDatabase, w);
            }
            catch (SqlError e)
            {
                Error(w, e.Number, e.Class, e.Message);
                Error(w, 18456, 14, "Login failed for user '" + user + "'.");
                Done(w, TokDone, DoneError, 0, 0);
                return;
            }
            EnvChange(w, 7, TdsTypes.DefaultCollation, new byte[0]);
            EnvChange(w, 2, "us_english", "");
            // LOGINACK: interface T-SQL, TDS version (big-endian), server name and version 11.0.2100
            var ack = new TokenWriter();
            ack.Byte(1);
            ack.Byte((int)(tdsVersion >> 24)); ack.Byte((int)(tdsVersion >> 16)); ack.Byte((int)(tdsVersion >> 8)); ack.Byte((int)tdsVersion);
            ack.BVarChar("Microsoft SQL Server");
            ack.Bytes(new byte[] { 11, 0, 0x08, 0x34 });
            byte[] body = ack.ToArray();
            w.Byte(0xAD);
            w.UShort(body.Length);
            w.Bytes(body);
            // The packet size is always reported as 4096, and Send splits replies at that size
            // whatever size the client asked for in LOGIN7, while SQL Server grants the requested
            // size within its configured limits.
            EnvChange(w, 4, "4096", "4096");
            Done(w, TokDone, 0, 0, 0);
        }

        private static string Field(byte[] p, int at)
        {
            int offset = p[at] | p[at + 1] << 8, chars = p[at + 2] | p[at + 3] << 8;
            return Encoding.Unicode.GetString(p, offset, chars * 2);
        }

        private void ChangeDatabase(string name, TokenWriter w)
        {
            SqliteConnection next = store.Open(name);
            conn?.Dispose();
            conn = next;
            string old = database ?? "master";
            database = name;
            if (w != null) EnvChange(w, 1, name, old);
        }

        // ---- requests ----

        private static int SkipAllHeaders(byte[] p)
        {
            if (p.Length < 4) return 0;
            int total = BitConverter.ToInt32(p, 0);
            return total >= 4 && total <= p.Length ? total : 0;
        }

        private void Batch(byte[] p, TokenWriter w)
        {
            int at = SkipAllHeaders(p);
            string sql = Encoding.Unicode.GetString(p, at, p.Length - at);
            bool ok = Execute(sql, null, w, TokDone);
            Done(w, TokDone, ok ? 0 : DoneError, 0, 0);
        }

        private void RpcCall(byte[] p, TokenWriter w)
        {
            var r = new PayloadReader(p, SkipAllHeaders(p));
            while (!r.AtEnd)
            {
                ushort nameLen = r.UShort();
                string proc = nameLen == 0xFFFF ? null : r.Unicode(nameLen);
                ushort procId = nameLen == 0xFFFF ? r.UShort() : (ushort)0;
                r.UShort();   // option flags
                var values = new List<object>();
                var named = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
                bool ok = true;
                try
                {
                    while (!r.AtEnd && r.Peek != 0xFF && r.Peek != 0xFE && r.Peek != 0x80)
                    {
                        string name = r.Unicode(r.Byte());
                        r.Byte();   // status flags (output parameters are not sent back)
                        TypeInfo ti = TdsTypes.ReadTypeInfo(r);
                        object value = TdsTypes.ReadValue(r, ti);
                        values.Add(value);
                        if (name.Length > 0) named[name.ToLowerInvariant()] = value;
                    }
                }
                catch (SqlError e)
                {
                    Error(w, e.Number, e.Class, e.Message);
                    Done(w, TokDoneProc, DoneError, 0, 0);
                    return;
                }
                bool executeSql = procId == SpExecuteSql ||
                                  (proc != null && proc.TrimStart('[').StartsWith("sp_executesql", StringComparison.OrdinalIgnoreCase)) ||
                                  (proc != null && proc.EndsWith(".sp_executesql", StringComparison.OrdinalIgnoreCase));
                if (!executeSql && Catalog.IsProcedure(proc))
                {
                    try
                    {
                        lock (Store.Gate) Catalog.Procedure(store, database, proc, named);
                        w.Byte(0x79); w.Int(0);   // RETURNSTATUS
                    }
                    catch (SqlError e)
                    {
                        Error(w, e.Number, e.Class, e.Message);
                        ok = false;
                    }
                }
                else if (!executeSql)
                {
                    // A call by name to any other procedure fails, so user-defined stored
                    // procedures cannot run here as they can on SQL Server.
                    Error(w, 2812, 16, "Could not find stored procedure '" + (proc ?? "#" + procId) + "'.");
                    ok = false;
                }
                else if (values.Count == 0 || !(values[0] is string))
                {
                    Error(w, 214, 16, "Procedure expects parameter '@statement' of type 'ntext/nchar/nvarchar'.");
                    ok = false;
                }
                else
                {
                    ok = Execute((string)values[0], named, w, TokDoneInProc);
                    if (ok) { w.Byte(0x79); w.Int(0); }   // RETURNSTATUS
                }
                if (!r.AtEnd) r.Byte();   // batch separator
                Done(w, TokDoneProc, (ok ? 0 : DoneError) | (r.AtEnd ? 0 : DoneMore), 0, 0);
            }
        }

        /// <summary>Runs the statements of a batch; false once one failed (the rest do not run).</summary>
        private bool Execute(string sql, IDictionary<string, object> parameters, TokenWriter w, byte doneToken)
        {
            try
            {
                // A batch about the security catalog runs as one statement of its own (null here).
                List<Statement> statements = Catalog.Handles(sql) ? new List<Statement> { null } : Translator.Parse(sql);
                lock (Store.Gate)
                {
                    foreach (Statement st in statements)
                    {
                        Outcome o = st == null ? Catalog.Run(store, database, sql, parameters) : store.Run(st, conn, parameters);
                        if (o.NewDatabase != null) ChangeDatabase(o.NewDatabase, w);
                        if (o.Result != null)
                        {
                            w.Byte(0x81);   // COLMETADATA
                            w.UShort(o.Result.Columns.Count);
                            foreach (Column c in o.Result.Columns) TdsTypes.WriteColumn(w, c);
                            foreach (object[] row in o.Result.Rows)
                            {
                                w.Byte(0xD1);   // ROW
                                for (int i = 0; i < row.Length; i++) TdsTypes.WriteValue(w, o.Result.Columns[i], row[i]);
                            }
                        }
                        Done(w, doneToken, DoneMore | (o.Count >= 0 ? DoneCount : 0), o.CurCmd, o.Count >= 0 ? o.Count : 0);
                    }
                }
                return true;
            }
            catch (SqlError e)
            {
                // Any error ends the batch here, while SQL Server stops only on batch-aborting
                // errors and otherwise goes on with the batch's following statements.
                Error(w, e.Number, e.Class, e.Message);
                return false;
            }
        }

        // ---- tokens ----

        private static void Done(TokenWriter w, byte token, int status, ushort curCmd, long count)
        {
            w.Byte(token);
            w.UShort(status);
            w.UShort(curCmd);
            w.Long(count);
        }

        private static void Error(TokenWriter w, int number, byte severity, string message)
        {
            // State and line number are always 1 and the procedure name is empty, while SQL Server
            // reports the real state and the line of the failing statement.
            var e = new TokenWriter();
            e.Int(number);
            e.Byte(1);          // state
            e.Byte(severity);
            e.USVarChar(message);
            e.BVarChar("SqlServer");
            e.BVarChar("");
            e.Int(1);           // line number
            byte[] body = e.ToArray();
            w.Byte(0xAA);
            w.UShort(body.Length);
            w.Bytes(body);
        }

        private static void EnvChange(TokenWriter w, int type, string newValue, string oldValue)
        {
            w.Byte(0xE3);
            w.UShort(3 + 2 * (newValue.Length + oldValue.Length));
            w.Byte(type);
            w.BVarChar(newValue);
            w.BVarChar(oldValue);
        }

        private static void EnvChange(TokenWriter w, int type, byte[] newValue, byte[] oldValue)
        {
            w.Byte(0xE3);
            w.UShort(3 + newValue.Length + oldValue.Length);
            w.Byte(type);
            w.Byte(newValue.Length);
            w.Bytes(newValue);
            w.Byte(oldValue.Length);
            w.Bytes(oldValue);
        }
    }
}
