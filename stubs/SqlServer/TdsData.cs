// Stands in for SQL Server, which is not available here: TDS tokens written to the client and
// parameter values read from its remote procedure calls.
using System.Globalization;
using System.Numerics;
using System.Text;

namespace SqlServerStandIn;

sealed class Tokens
{
    static readonly DateTime Base1900 = new DateTime(1900, 1, 1);
    readonly MemoryStream ms = new MemoryStream();

    public byte[] ToArray() => ms.ToArray();
    public Tokens B(byte b) { ms.WriteByte(b); return this; }
    public Tokens U16(int v) { ms.WriteByte((byte)v); ms.WriteByte((byte)(v >> 8)); return this; }
    public Tokens I32(int v) { ms.Write(BitConverter.GetBytes(v)); return this; }
    public Tokens I64(long v) { ms.Write(BitConverter.GetBytes(v)); return this; }
    public Tokens Bytes(byte[] b) { ms.Write(b); return this; }
    public Tokens BVarChar(string s) { s = s.Length > 255 ? s.Substring(0, 255) : s; B((byte)s.Length); return Bytes(Encoding.Unicode.GetBytes(s)); }
    public Tokens UsVarChar(string s) { U16(s.Length); return Bytes(Encoding.Unicode.GetBytes(s)); }

    public Tokens EnvChange(byte type, string newValue, string oldValue) =>
        B(0xE3).U16(3 + (newValue.Length + oldValue.Length) * 2).B(type).BVarChar(newValue).BVarChar(oldValue);

    public Tokens EnvCollation(byte[] collation) => B(0xE3).U16(3 + collation.Length).B(7).B((byte)collation.Length).Bytes(collation).B(0);

    public Tokens ResetAck() => B(0xE3).U16(3).B(18).B(0).B(0);

    public Tokens Done(byte token, ushort status, ushort curCmd, long count) => B(token).U16(status).U16(curCmd).I64(count);

    public Tokens Error(int number, byte severity, string message)
    {
        const string server = "localhost";
        if (message.Length > 4000) message = message.Substring(0, 4000);
        return B(0xAA).U16(4 + 1 + 1 + 2 + message.Length * 2 + 1 + server.Length * 2 + 1 + 4)
            .I32(number).B(1).B(severity).UsVarChar(message).BVarChar(server).BVarChar("").I32(1);
    }

    public Tokens ColMetadata(string[] names, ColType[] types, byte[] collation)
    {
        B(0x81).U16(names.Length);
        for (int i = 0; i < names.Length; i++)
        {
            I32(0).U16(0x0001);
            switch (types[i])
            {
                case ColType.Int: B(0x26).B(4); break;
                case ColType.BigInt: B(0x26).B(8); break;
                case ColType.Float: B(0x6D).B(8); break;
                case ColType.Bit: B(0x68).B(1); break;
                case ColType.DateTime: B(0x6F).B(8); break;
                case ColType.NVarChar: B(0xE7).U16(8000).Bytes(collation); break;
                case ColType.NVarCharMax: B(0xE7).U16(0xFFFF).Bytes(collation); break;
                case ColType.VarBinary: B(0xA5).U16(8000); break;
                case ColType.VarBinaryMax: B(0xA5).U16(0xFFFF); break;
            }
            BVarChar(names[i].Length > 128 ? names[i].Substring(0, 128) : names[i]);
        }
        return this;
    }

    public Tokens Row(ColType[] types, object[] row)
    {
        B(0xD1);
        for (int i = 0; i < types.Length; i++)
        {
            object v = row[i];
            bool max = types[i] is ColType.NVarCharMax or ColType.VarBinaryMax;
            if (v == null)
            {
                if (max) I64(-1);
                else if (types[i] is ColType.NVarChar or ColType.VarBinary) U16(0xFFFF);
                else B(0);
                continue;
            }
            switch (types[i])
            {
                case ColType.Int: B(4).I32((int)(long)v); break;
                case ColType.BigInt: B(8).I64((long)v); break;
                case ColType.Float: B(8).Bytes(BitConverter.GetBytes((double)v)); break;
                case ColType.Bit: B(1).B((bool)v ? (byte)1 : (byte)0); break;
                case ColType.DateTime:
                    var d = (DateTime)v;
                    int days = (int)(d.Date - Base1900).TotalDays;
                    long ticks = (long)Math.Round(d.TimeOfDay.Ticks * 300.0 / TimeSpan.TicksPerSecond);
                    if (ticks >= 300L * 86400) { days++; ticks = 0; }
                    B(8).I32(days).I32((int)ticks);
                    break;
                default:
                    byte[] data = v as byte[] ?? Encoding.Unicode.GetBytes((string)v);
                    if (!max) { U16(data.Length).Bytes(data); break; }
                    I64(data.Length);
                    if (data.Length > 0) I32(data.Length).Bytes(data);
                    I32(0);
                    break;
            }
        }
        return this;
    }
}

/// <summary>Reads one parameter value (TYPE_INFO then data) into what SQLite stores.</summary>
static class RpcValue
{
    static RpcValue() => Encoding.RegisterProvider(CodePagesEncodingProvider.Instance);

    static string Date(DateTime d) =>
        d.ToString(d.Ticks % TimeSpan.TicksPerSecond == 0 ? "yyyy-MM-dd HH:mm:ss" : "yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture);

    public static object Read(byte[] m, ref int p)
    {
        byte type = m[p++];
        int len;
        switch (type)
        {
            case 0x1F: return null;
            case 0x30: case 0x32: len = 1; break;
            case 0x34: len = 2; break;
            case 0x38: case 0x3A: case 0x3B: case 0x7A: len = 4; break;
            case 0x7F: case 0x3D: case 0x3E: case 0x3C: len = 8; break;
            case 0x26: case 0x68: case 0x6D: case 0x6E: case 0x6F: case 0x24:
                p++;
                len = m[p++];
                break;
            case 0x6A: case 0x6C:
            {
                byte scale = m[p + 2];
                p += 3;
                len = m[p++];
                if (len == 0) return null;
                var mag = new BigInteger(m.AsSpan(p + 1, len - 1), isUnsigned: true);
                // Decimal and numeric parameters become a double, so digits beyond its precision
                // are lost, where SQL Server keeps the exact value; money gets the same treatment
                // below.
                double v = (double)mag / Math.Pow(10, scale) * (m[p] == 1 ? 1 : -1);
                p += len;
                return v;
            }
            case 0x28: case 0x29: case 0x2A: case 0x2B:
            {
                int scale = type == 0x28 ? 0 : m[p++];
                len = m[p++];
                if (len == 0) return null;
                int timeLen = type == 0x29 ? len : type == 0x2A ? len - 3 : type == 0x2B ? len - 5 : 0;
                long units = 0;
                for (int i = timeLen - 1; i >= 0; i--) units = units << 8 | m[p + i];
                var time = TimeSpan.FromTicks(units * (long)Math.Pow(10, 7 - scale));
                if (type == 0x29) { p += len; return time.ToString(@"hh\:mm\:ss\.fffffff", CultureInfo.InvariantCulture); }
                int days = m[p + timeLen] | m[p + timeLen + 1] << 8 | m[p + timeLen + 2] << 16;
                var d = new DateTime(1, 1, 1).AddDays(days) + time;
                // The offset minutes are added to the UTC time and then dropped, so the value
                // keeps local time but loses its offset, whereas SQL Server's datetimeoffset keeps
                // both.
                if (type == 0x2B) d = d.AddMinutes(BitConverter.ToInt16(m, p + timeLen + 3));
                p += len;
                return type == 0x28 ? d.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) : Date(d);
            }
            case 0xA7: case 0xAF: case 0xE7: case 0xEF: case 0xA5: case 0xAD:
            {
                int max = m[p] | m[p + 1] << 8;
                p += 2;
                byte[] coll = null;
                if (type != 0xA5 && type != 0xAD) { coll = m.AsSpan(p, 5).ToArray(); p += 5; }
                byte[] data;
                if (max == 0xFFFF) data = Plp(m, ref p);
                else
                {
                    len = m[p] | m[p + 1] << 8;
                    p += 2;
                    data = len == 0xFFFF ? null : m.AsSpan(p, len).ToArray();
                    if (data != null) p += len;
                }
                return Text(type, coll, data);
            }
            case 0x23: case 0x63: case 0x22:
            {
                p += 4;
                byte[] coll = null;
                if (type != 0x22) { coll = m.AsSpan(p, 5).ToArray(); p += 5; }
                len = BitConverter.ToInt32(m, p);
                p += 4;
                if (len < 0) return null;
                var data = m.AsSpan(p, len).ToArray();
                p += len;
                return Text(type, coll, data);
            }
            // Types not listed, such as xml, sql_variant and table-valued parameters, throw here
            // and fail the call, while SQL Server accepts them.
            default: throw new NotSupportedException($"type 0x{type:X2}");
        }
        if (len == 0) return null;
        object value = Fixed(type, m, p, len);
        p += len;
        return value;
    }

    static object Fixed(byte type, byte[] m, int p, int len)
    {
        switch (type)
        {
            case 0x68: case 0x32: return m[p] != 0 ? 1L : 0L;
            case 0x24: return new Guid(m.AsSpan(p, 16)).ToString();
            case 0x3B: case 0x3E: case 0x6D: return len == 4 ? BitConverter.ToSingle(m, p) : BitConverter.ToDouble(m, p);
            case 0x3C: case 0x7A: case 0x6E:
                return len == 4 ? BitConverter.ToInt32(m, p) / 10000.0 : ((long)BitConverter.ToInt32(m, p) << 32 | BitConverter.ToUInt32(m, p + 4)) / 10000.0;
            case 0x3A: case 0x3D: case 0x6F:
                if (len == 4) return Date(new DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(m, p)).AddMinutes(BitConverter.ToUInt16(m, p + 2)));
                return Date(new DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(m, p)).AddTicks((long)Math.Round(BitConverter.ToUInt32(m, p + 4) * (TimeSpan.TicksPerSecond / 300.0))));
            default:
                return len switch { 1 => (long)m[p], 2 => BitConverter.ToInt16(m, p), 4 => BitConverter.ToInt32(m, p), _ => BitConverter.ToInt64(m, p) };
        }
    }

    static byte[] Plp(byte[] m, ref int p)
    {
        ulong total = BitConverter.ToUInt64(m, p);
        p += 8;
        if (total == ulong.MaxValue) return null;
        var ms = new MemoryStream();
        for (int len; (len = BitConverter.ToInt32(m, p)) != 0; p += len)
        {
            p += 4;
            ms.Write(m, p, len);
        }
        p += 4;
        return ms.ToArray();
    }

    static object Text(byte type, byte[] coll, byte[] data)
    {
        if (data == null || coll == null) return data;
        if (type is 0xE7 or 0xEF or 0x63) return Encoding.Unicode.GetString(data);
        // Collations with a sort id (fifth byte not zero) are decoded as code page 1252 here, and
        // unknown locale ids fall back to it as well, whereas SQL Server takes the code page from
        // the collation itself.
        int codePage = 1252;
        try
        {
            if (coll[4] == 0) codePage = CultureInfo.GetCultureInfo(coll[0] | coll[1] << 8 | (coll[2] & 0x0F) << 16).TextInfo.ANSICodePage;
        }
        catch (CultureNotFoundException) { }
        return Encoding.GetEncoding(codePage).GetString(data);
    }
}
