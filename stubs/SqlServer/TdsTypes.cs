// Stand-in for SQL Server: TDS data types (MS-TDS 2.2.5): reading the typed RPC parameters that
// SqlClient sends, and writing column metadata and row values back.
using System;
using System.Globalization;
using System.IO;
using System.Text;

namespace SqlServer
{
    /// <summary>Builds a TDS token stream (little-endian).</summary>
    internal sealed class TokenWriter
    {
        private readonly MemoryStream ms = new MemoryStream();

        public int Length => (int)ms.Length;
        public void Byte(int b) => ms.WriteByte((byte)b);
        public void UShort(int v) { Byte(v); Byte(v >> 8); }
        public void UInt(uint v) { UShort((int)(v & 0xFFFF)); UShort((int)(v >> 16)); }
        public void Int(int v) => UInt(unchecked((uint)v));
        public void Long(long v) { UInt(unchecked((uint)v)); UInt(unchecked((uint)(v >> 32))); }
        public void Bytes(byte[] b) => ms.Write(b, 0, b.Length);
        public void BVarChar(string s) { Byte(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
        public void USVarChar(string s) { UShort(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
        public byte[] ToArray() => ms.ToArray();

        public void PatchUShort(int at, int v)
        {
            byte[] buf = ms.GetBuffer();
            buf[at] = (byte)v;
            buf[at + 1] = (byte)(v >> 8);
        }
    }

    /// <summary>Reads a request payload (little-endian).</summary>
    internal sealed class PayloadReader
    {
        private readonly byte[] b;
        public int Pos;

        public PayloadReader(byte[] bytes, int pos) { b = bytes; Pos = pos; }

        public bool AtEnd => Pos >= b.Length;
        public byte Peek => b[Pos];
        public byte Byte() => b[Pos++];
        public ushort UShort() { ushort v = (ushort)(b[Pos] | b[Pos + 1] << 8); Pos += 2; return v; }
        public uint UInt() { uint v = BitConverter.ToUInt32(b, Pos); Pos += 4; return v; }
        public ulong ULong() { ulong v = BitConverter.ToUInt64(b, Pos); Pos += 8; return v; }

        public byte[] Bytes(int n)
        {
            if (n < 0 || Pos + n > b.Length) throw new SqlError(8009, "The incoming tabular data stream (TDS) remote procedure call (RPC) protocol stream is incorrect.");
            var r = new byte[n];
            Buffer.BlockCopy(b, Pos, r, 0, n);
            Pos += n;
            return r;
        }

        public string Unicode(int chars) => Encoding.Unicode.GetString(Bytes(chars * 2));
    }

    internal sealed class TypeInfo
    {
        public byte Type;
        public int MaxLen;
        public byte Scale;
        public bool Plp;
    }

    internal static class TdsTypes
    {
        private static readonly DateTime Epoch1900 = new DateTime(1900, 1, 1);
        /// <summary>
        /// Every NVARCHAR column and the login both get this fixed collation, while SQL Server
        /// sends the column's or the database's own collation.
        /// </summary>
        private static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };   // Latin1_General, case-insensitive, sort 52

        public static byte[] DefaultCollation => (byte[])Collation.Clone();

        public static TypeInfo ReadTypeInfo(PayloadReader r)
        {
            var ti = new TypeInfo { Type = r.Byte() };
            switch (ti.Type)
            {
                case 0x1F: ti.MaxLen = 0; break;                                  // NULL
                case 0x30: case 0x32: ti.MaxLen = 1; break;                       // INT1, BIT
                case 0x34: ti.MaxLen = 2; break;                                  // INT2
                case 0x38: case 0x3A: case 0x3B: case 0x7A: ti.MaxLen = 4; break; // INT4, DATETIM4, FLT4, MONEY4
                case 0x7F: case 0x3C: case 0x3D: case 0x3E: ti.MaxLen = 8; break; // INT8, MONEY, DATETIME, FLT8
                case 0x24: case 0x26: case 0x68: case 0x6D: case 0x6E: case 0x6F: // GUID, INTN, BITN, FLTN, MONEYN, DATETIMN
                    ti.MaxLen = r.Byte(); break;
                case 0x6A: case 0x6C: case 0x37: case 0x3F:                       // DECIMAL(N), NUMERIC(N)
                    ti.MaxLen = r.Byte(); r.Byte(); ti.Scale = r.Byte(); break;
                case 0x28: break;                                                 // DATE
                case 0x29: case 0x2A: case 0x2B: ti.Scale = r.Byte(); break;      // TIME, DATETIME2, DATETIMEOFFSET
                case 0xA5: case 0xAD:                                             // BIGVARBINARY, BIGBINARY
                    ti.MaxLen = r.UShort(); ti.Plp = ti.MaxLen == 0xFFFF; break;
                case 0xA7: case 0xAF: case 0xE7: case 0xEF:                       // BIGVARCHAR, BIGCHAR, NVARCHAR, NCHAR
                    // The five collation bytes are skipped, so single-byte text is later decoded
                    // as Latin-1 whatever its code page, while SQL Server decodes it by the
                    // collation sent.
                    ti.MaxLen = r.UShort(); r.Bytes(5); ti.Plp = ti.MaxLen == 0xFFFF; break;
                case 0x22: ti.MaxLen = (int)r.UInt(); break;                      // IMAGE
                case 0x23: case 0x63: ti.MaxLen = (int)r.UInt(); r.Bytes(5); break; // TEXT, NTEXT
                default:
                    // Types such as xml, table-valued parameters, sql_variant and CLR user types
                    // are rejected here, though SQL Server accepts them as RPC parameters.
                    throw new SqlError(8009, "The parameter type 0x" + ti.Type.ToString("X2") + " is not supported by this server.");
            }
            return ti;
        }

        public static object ReadValue(PayloadReader r, TypeInfo ti)
        {
            byte[] data;
            switch (ti.Type)
            {
                case 0x1F: return null;
                case 0x30: case 0x32: case 0x34: case 0x38: case 0x3A: case 0x3B: case 0x7A: case 0x7F: case 0x3C: case 0x3D: case 0x3E:
                    data = r.Bytes(ti.MaxLen); break;
                case 0xA5: case 0xAD: case 0xA7: case 0xAF: case 0xE7: case 0xEF:
                    if (ti.Plp) data = ReadPlp(r);
                    else { int len = r.UShort(); data = len == 0xFFFF ? null : r.Bytes(len); }
                    break;
                case 0x22: case 0x23: case 0x63:
                    { uint len = r.UInt(); data = len == 0xFFFFFFFF ? null : r.Bytes((int)len); }
                    break;
                default:
                    { int len = r.Byte(); data = len == 0 ? null : r.Bytes(len); }
                    break;
            }
            if (data == null) return null;
            switch (ti.Type)
            {
                case 0x30: return (int)data[0];
                case 0x32: case 0x68: return data[0] != 0;
                case 0x34: return (int)BitConverter.ToInt16(data, 0);
                case 0x38: return BitConverter.ToInt32(data, 0);
                case 0x7F: return BitConverter.ToInt64(data, 0);
                case 0x26:
                    switch (data.Length)
                    {
                        case 1: return (int)data[0];
                        case 2: return (int)BitConverter.ToInt16(data, 0);
                        case 4: return BitConverter.ToInt32(data, 0);
                        default: return BitConverter.ToInt64(data, 0);
                    }
                case 0x3B: case 0x3E: case 0x6D:
                    return data.Length == 4 ? BitConverter.ToSingle(data, 0) : BitConverter.ToDouble(data, 0);
                case 0x24: return new Guid(data);
                case 0x3C: case 0x3A: case 0x7A: case 0x3D: case 0x6E: case 0x6F:
                    bool money = ti.Type == 0x3C || ti.Type == 0x7A || ti.Type == 0x6E;
                    if (money)
                        return data.Length == 4 ? BitConverter.ToInt32(data, 0) / 10000m
                                                : ((long)BitConverter.ToInt32(data, 0) << 32 | BitConverter.ToUInt32(data, 4)) / 10000m;
                    if (data.Length == 4)
                        return Epoch1900.AddDays(BitConverter.ToUInt16(data, 0)).AddMinutes(BitConverter.ToUInt16(data, 2));
                    return Epoch1900.AddDays(BitConverter.ToInt32(data, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(data, 4) * 10 / 3.0));
                case 0x6A: case 0x6C: case 0x37: case 0x3F:
                    {
                        var mag = new byte[12];
                        Buffer.BlockCopy(data, 1, mag, 0, Math.Min(12, data.Length - 1));
                        return new decimal(BitConverter.ToInt32(mag, 0), BitConverter.ToInt32(mag, 4), BitConverter.ToInt32(mag, 8), data[0] == 0, ti.Scale);
                    }
                case 0x28: return DateOf(data, 0);
                case 0x29: return new DateTime(1900, 1, 1).Add(TimeOf(data, 0, data.Length, ti.Scale));
                case 0x2A: return DateOf(data, data.Length - 3).Add(TimeOf(data, 0, data.Length - 3, ti.Scale));
                case 0x2B:
                    {
                        int timeLen = data.Length - 5;
                        DateTime utc = DateOf(data, timeLen).Add(TimeOf(data, 0, timeLen, ti.Scale));
                        var offset = TimeSpan.FromMinutes(BitConverter.ToInt16(data, data.Length - 2));
                        return new DateTimeOffset(utc + offset, offset);
                    }
                case 0xA5: case 0xAD: case 0x22: return data;
                case 0xE7: case 0xEF: case 0x63: return Encoding.Unicode.GetString(data);
                default:   // single-byte text: taken as Latin-1
                    var chars = new char[data.Length];
                    for (int i = 0; i < data.Length; i++) chars[i] = (char)data[i];
                    return new string(chars);
            }
        }

        private static DateTime DateOf(byte[] d, int at) => DateTime.MinValue.AddDays(d[at] | d[at + 1] << 8 | d[at + 2] << 16);

        private static TimeSpan TimeOf(byte[] d, int at, int len, int scale)
        {
            ulong v = 0;
            for (int i = len - 1; i >= 0; i--) v = v << 8 | d[at + i];
            for (int i = scale; i < 7; i++) v *= 10;
            return TimeSpan.FromTicks((long)v);
        }

        private static byte[] ReadPlp(PayloadReader r)
        {
            ulong total = r.ULong();
            if (total == ulong.MaxValue) return null;
            var ms = new MemoryStream();
            while (true)
            {
                uint chunk = r.UInt();
                if (chunk == 0) break;
                byte[] part = r.Bytes((int)chunk);
                ms.Write(part, 0, part.Length);
            }
            return ms.ToArray();
        }

        // ---- results ----

        public static void WriteColumn(TokenWriter w, Column c)
        {
            w.UInt(0);          // UserType
            w.UShort(0x0009);   // Flags: nullable, updateable unknown
            switch (c.Kind)
            {
                case ColKind.Int1: w.Byte(0x26); w.Byte(1); break;
                case ColKind.Int2: w.Byte(0x26); w.Byte(2); break;
                case ColKind.Int4: w.Byte(0x26); w.Byte(4); break;
                case ColKind.Int8: w.Byte(0x26); w.Byte(8); break;
                case ColKind.Bit: w.Byte(0x68); w.Byte(1); break;
                case ColKind.Float4: w.Byte(0x6D); w.Byte(4); break;
                case ColKind.Float8: w.Byte(0x6D); w.Byte(8); break;
                case ColKind.Guid: w.Byte(0x24); w.Byte(16); break;
                case ColKind.DateTime: w.Byte(0x6F); w.Byte(8); break;
                case ColKind.NVarChar:
                    w.Byte(0xE7);
                    w.UShort(c.MaxChars > 0 ? c.MaxChars * 2 : 0xFFFF);
                    w.Bytes(Collation);
                    break;
                case ColKind.VarBinary:
                    w.Byte(0xA5);
                    w.UShort(c.MaxChars > 0 && c.MaxChars <= 8000 ? c.MaxChars : 0xFFFF);
                    break;
            }
            w.BVarChar(c.Name ?? "");
        }

        public static void WriteValue(TokenWriter w, Column c, object v)
        {
            // Values that cannot be converted to the column's kind, such as an unparsable string
            // for an integer, GUID or date column, are written as NULL here, while SQL Server
            // raises a conversion error.
            bool isNull = v == null || v is DBNull;
            var inv = CultureInfo.InvariantCulture;
            switch (c.Kind)
            {
                case ColKind.Int1: case ColKind.Int2: case ColKind.Int4: case ColKind.Int8:
                    {
                        long? n = isNull ? null : ToLong(v);
                        int size = c.Kind == ColKind.Int1 ? 1 : c.Kind == ColKind.Int2 ? 2 : c.Kind == ColKind.Int4 ? 4 : 8;
                        if (n == null) { w.Byte(0); return; }
                        w.Byte(size);
                        for (int i = 0; i < size; i++) w.Byte((int)(n.Value >> (8 * i)));
                        return;
                    }
                case ColKind.Bit:
                    if (isNull) { w.Byte(0); return; }
                    w.Byte(1);
                    // A string that is not a number, 'TRUE' included, is written as 0 here, while
                    // SQL Server converts 'TRUE' to 1 and raises an error for other text.
                    w.Byte(v is bool b ? (b ? 1 : 0) : (ToLong(v) ?? 0) != 0 ? 1 : 0);
                    return;
                case ColKind.Float4: case ColKind.Float8:
                    {
                        double? n = isNull ? null : ToDouble(v);
                        if (n == null) { w.Byte(0); return; }
                        double d = n.Value;
                        if (c.Kind == ColKind.Float4) { w.Byte(4); w.Bytes(BitConverter.GetBytes((float)d)); }
                        else { w.Byte(8); w.Bytes(BitConverter.GetBytes(d)); }
                        return;
                    }
                case ColKind.Guid:
                    {
                        Guid g;
                        if (v is Guid gv) g = gv;
                        else if (v is byte[] gb && gb.Length == 16) g = new Guid(gb);
                        else if (isNull || !Guid.TryParse(v.ToString(), out g)) { w.Byte(0); return; }
                        w.Byte(16);
                        w.Bytes(g.ToByteArray());
                        return;
                    }
                case ColKind.DateTime:
                    {
                        DateTime dt;
                        if (v is DateTime dv) dt = dv;
                        else if (isNull || !DateTime.TryParse(v.ToString(), inv, DateTimeStyles.None, out dt)) { w.Byte(0); return; }
                        int days = (int)(dt.Date - Epoch1900).TotalDays;
                        uint ticks = (uint)Math.Round(dt.TimeOfDay.TotalMilliseconds * 0.3);
                        w.Byte(8);
                        w.Int(days);
                        w.UInt(ticks);
                        return;
                    }
                case ColKind.NVarChar:
                    {
                        byte[] data = isNull ? null : Encoding.Unicode.GetBytes(ToText(v));
                        if (c.MaxChars > 0)
                        {
                            if (data == null) w.UShort(0xFFFF);
                            else { w.UShort(data.Length); w.Bytes(data); }
                        }
                        else WritePlp(w, data);
                        return;
                    }
                case ColKind.VarBinary:
                    {
                        byte[] data = isNull ? null : v as byte[] ?? Encoding.UTF8.GetBytes(ToText(v));
                        if (c.MaxChars > 0 && c.MaxChars <= 8000 && (data == null || data.Length <= 8000))
                        {
                            if (data == null) w.UShort(0xFFFF);
                            else { w.UShort(data.Length); w.Bytes(data); }
                        }
                        else WritePlp(w, data);
                        return;
                    }
            }
        }

        private static void WritePlp(TokenWriter w, byte[] data)
        {
            if (data == null) { w.Long(-1); return; }
            w.Long(data.Length);
            if (data.Length > 0) { w.UInt((uint)data.Length); w.Bytes(data); }
            w.UInt(0);
        }

        private static long? ToLong(object v)
        {
            switch (v)
            {
                case bool b: return b ? 1 : 0;
                case string s:
                    long l; double d;
                    if (long.TryParse(s, NumberStyles.Integer, CultureInfo.InvariantCulture, out l)) return l;
                    if (double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, out d)) return (long)d;
                    return null;
                case IConvertible c: return Convert.ToInt64(c, CultureInfo.InvariantCulture);
                default: return null;
            }
        }

        private static double? ToDouble(object v)
        {
            double d;
            if (v is string s) return double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, out d) ? d : (double?)null;
            if (v is IConvertible c) return Convert.ToDouble(c, CultureInfo.InvariantCulture);
            return null;
        }

        private static string ToText(object v)
        {
            switch (v)
            {
                // Doubles and floats keep round-trip precision here, while SQL Server's default
                // conversion of float to text keeps only six significant digits.
                case double d: return d.ToString("R", CultureInfo.InvariantCulture);
                case float f: return f.ToString("R", CultureInfo.InvariantCulture);
                case bool b: return b ? "1" : "0";
                case Guid g: return g.ToString("D").ToUpperInvariant();
                case DateTime dt: return dt.ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture);
                case byte[] bytes: return Encoding.UTF8.GetString(bytes);
                default: return Convert.ToString(v, CultureInfo.InvariantCulture);
            }
        }
    }
}
