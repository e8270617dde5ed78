// Stands in for SQL Server, which is not available here: one client connection speaking TDS 7.x
// (pre-login without encryption, login, SQL batches, sp_executesql calls, attention).
using System.Globalization;
using System.Net.Sockets;
using System.Text;

namespace SqlServerStandIn;

sealed class TdsConnection
{
    const string DatabaseName = "DocBase";
    const ushort DoneMore = 0x01, DoneError = 0x02, DoneCount = 0x10, DoneAttn = 0x20;
    // Cyrillic_General_CI_AS
    static readonly byte[] Collation = { 0x19, 0x04, 0xD0, 0x00, 0x00 };
    static int lastSpid = 50;

    readonly Socket socket;
    readonly NetworkStream net;
    readonly SqlEngine db;
    readonly Dictionary<string, string> logins;
    readonly int spid = Interlocked.Increment(ref lastSpid);
    int packetSize = 4096;
    bool loggedIn;

    public TdsConnection(Socket socket, SqlEngine db, Dictionary<string, string> logins)
    {
        this.socket = socket;
        net = new NetworkStream(socket, true);
        this.db = db;
        this.logins = logins;
    }

    public void Run()
    {
        try
        {
            byte[] msg;
            while ((msg = ReadMessage(out byte type, out byte status)) != null)
            {
                bool reset = (status & 0x18) != 0;
                if (type == 18) PreLogin();
                else if (type == 16) { if (!Login(msg)) return; }
                else if (!loggedIn) return;
                else if (type == 1) Batch(msg, reset);
                else if (type == 3) Rpc(msg, reset);
                else if (type == 6) Send(new Tokens().Done(0xFD, DoneAttn, 0, 0).ToArray());
                else if (type == 14) Send(new Tokens().Error(3902, 16, "Transactions are not supported by this server.").Done(0xFD, DoneError, 0, 0).ToArray());
                else return;
            }
        }
        catch (Exception e) when (e is not (IOException or SocketException or ObjectDisposedException))
        {
            Console.Error.WriteLine("connection dropped: " + e.Message);
        }
        catch (Exception) { }
        finally { net.Dispose(); }
    }

    byte[] ReadMessage(out byte type, out byte status)
    {
        var body = new MemoryStream();
        var head = new byte[8];
        type = status = 0;
        for (bool first = true; ; first = false)
        {
            if (!ReadExact(head)) return null;
            if (first) { type = head[0]; status = head[1]; }
            var data = new byte[(head[2] << 8 | head[3]) - 8];
            if (!ReadExact(data)) return null;
            body.Write(data);
            if ((head[1] & 1) != 0) return body.ToArray();
        }
    }

    bool ReadExact(byte[] buf)
    {
        for (int got = 0, n; got < buf.Length; got += n)
            if ((n = net.Read(buf, got, buf.Length - got)) == 0) return false;
        return true;
    }

    void Send(byte[] data)
    {
        int max = packetSize - 8, pos = 0;
        byte id = 1;
        do
        {
            int n = Math.Min(max, data.Length - pos);
            var p = new byte[n + 8];
            p[0] = 4;
            p[1] = (byte)(pos + n >= data.Length ? 1 : 0);
            p[2] = (byte)((n + 8) >> 8); p[3] = (byte)(n + 8);
            p[4] = (byte)(spid >> 8); p[5] = (byte)spid;
            p[6] = id++;
            Buffer.BlockCopy(data, pos, p, 8, n);
            net.Write(p);
            pos += n;
        } while (pos < data.Length);
    }

    /// <summary>Answers with version 12.0.2000, encryption not supported, no instance, no MARS.</summary>
    void PreLogin()
    {
        byte[][] values = { new byte[] { 12, 0, 0x07, 0xD0, 0, 0 }, new byte[] { 2 }, new byte[] { 0 }, new byte[] { 0 } };
        byte[] ids = { 0, 1, 2, 4 };
        var ms = new MemoryStream();
        int offset = ids.Length * 5 + 1;
        for (int i = 0; i < ids.Length; i++)
        {
            ms.Write(new[] { ids[i], (byte)(offset >> 8), (byte)offset, (byte)(values[i].Length >> 8), (byte)values[i].Length });
            offset += values[i].Length;
        }
        ms.WriteByte(0xFF);
        foreach (var v in values) ms.Write(v);
        Send(ms.ToArray());
    }

    bool Login(byte[] m)
    {
        string Field(int at) => Encoding.Unicode.GetString(m, U16(m, at), U16(m, at + 2) * 2);
        int requested = BitConverter.ToInt32(m, 8);
        // Integrated (SSPI) logins are always refused here, while SQL Server can accept Windows
        // authentication.
        bool integrated = (m[25] & 0x80) != 0;
        // Only the one database named above can be opened; any other name is refused with error
        // 4060, whereas SQL Server opens any database the login may use.
        string user = Field(40), database = Field(68);
        var pw = new byte[U16(m, 46) * 2];
        for (int i = 0; i < pw.Length; i++)
        {
            int b = m[U16(m, 44) + i] ^ 0xA5;
            pw[i] = (byte)((b << 4 | b >> 4) & 0xFF);
        }
        string password = Encoding.Unicode.GetString(pw);
        var t = new Tokens();
        if (integrated)
            t.Error(18452, 14, "Login failed. The login is from an untrusted domain and cannot be used with Integrated authentication.");
        else if (!logins.TryGetValue(user, out var known) || known != password)
            t.Error(18456, 14, $"Login failed for user '{user}'.");
        else if (database.Length > 0 && !string.Equals(database, DatabaseName, StringComparison.OrdinalIgnoreCase))
            t.Error(4060, 11, $"Cannot open database \"{database}\" requested by the login. The login failed.");
        else
        {
            packetSize = requested is >= 512 and <= 32767 ? requested : 4096;
            t.EnvChange(1, DatabaseName, "master");
            t.EnvCollation(Collation);
            t.EnvChange(2, "us_english", "");
            t.EnvChange(4, packetSize.ToString(CultureInfo.InvariantCulture), "4096");
            // LOGINACK: interface, TDS version as asked (high byte first), program name and version.
            const string prog = "SQL stand-in";
            t.B(0xAD).U16(1 + 4 + 1 + prog.Length * 2 + 4).B(1);
            for (int i = 7; i >= 4; i--) t.B(m[i]);
            t.BVarChar(prog).B(12).B(0).B(0x07).B(0xD0);
            t.Done(0xFD, 0, 0, 0);
            Send(t.ToArray());
            loggedIn = true;
            return true;
        }
        t.Done(0xFD, DoneError, 0, 0);
        Send(t.ToArray());
        return false;
    }

    static int U16(byte[] m, int at) => m[at] | m[at + 1] << 8;

    /// <summary>ALL_HEADERS (TDS 7.2 and later) comes first in batches and calls: skip it.</summary>
    static int SkipHeaders(byte[] m) => m.Length >= 4 && BitConverter.ToInt32(m, 0) is int len && len >= 4 && len <= m.Length && len < 1024 ? len : 0;

    void Batch(byte[] m, bool reset)
    {
        int p = SkipHeaders(m);
        var t = new Tokens();
        // With the reset flag set, this stub only sends the reset acknowledgement and clears no
        // session state, where SQL Server resets the session before it runs the request.
        if (reset) t.ResetAck();
        var results = db.Execute(Encoding.Unicode.GetString(m, p, m.Length - p), new List<KeyValuePair<string, object>>(), out var err);
        WriteResults(t, results, 0xFD, err != null);
        if (err != null) Report(t, err).Done(0xFD, DoneError, 0, 0);
        else if (results.Count == 0) t.Done(0xFD, 0, 0, 0);
        Send(t.ToArray());
    }

    static Tokens Report(Tokens t, SqlError err)
    {
        Console.Error.WriteLine($"error {err.Number}: {err.Message}");
        // Every engine error goes out with severity 16, whatever its number, while SQL Server
        // gives each message its own severity.
        return t.Error(err.Number, 16, err.Message);
    }

    static void WriteResults(Tokens t, List<Result> results, byte done, bool moreAfter)
    {
        for (int i = 0; i < results.Count; i++)
        {
            var r = results[i];
            ushort more = i < results.Count - 1 || moreAfter ? DoneMore : (ushort)0;
            if (r.Names != null)
            {
                t.ColMetadata(r.Names, r.Types, Collation);
                foreach (var row in r.Rows) t.Row(r.Types, row);
            }
            t.Done(done, (ushort)(more | (r.CurCmd != 0 ? DoneCount : 0)), r.CurCmd, r.Count);
        }
    }

    /// <summary>Remote procedure calls: only sp_executesql (statement, declarations, parameters).</summary>
    void Rpc(byte[] m, bool reset)
    {
        int p = SkipHeaders(m);
        var t = new Tokens();
        if (reset) t.ResetAck();
        while (p < m.Length)
        {
            int nameLen = U16(m, p);
            p += 2;
            string proc = "sp_executesql";
            if (nameLen == 0xFFFF) { int id = U16(m, p); p += 2; if (id != 10) proc = "#" + id; }
            else { proc = Encoding.Unicode.GetString(m, p, nameLen * 2); p += nameLen * 2; }
            p += 2;
            var args = new List<KeyValuePair<string, object>>();
            SqlError err = null;
            try
            {
                while (p < m.Length && m[p] != 0x80 && m[p] != 0xFF)
                {
                    string name = Encoding.Unicode.GetString(m, p + 1, m[p] * 2);
                    // The parameter's status byte is skipped, so output parameters never get a
                    // value sent back, unlike SQL Server, which returns one for each of them.
                    p += 1 + m[p] * 2 + 1;
                    args.Add(new KeyValuePair<string, object>(name.StartsWith('@') || name.Length == 0 ? name : "@" + name, RpcValue.Read(m, ref p)));
                }
            }
            catch (Exception e) when (e is NotSupportedException || e is ArgumentException || e is IndexOutOfRangeException)
            {
                err = new SqlError(8016, "The incoming remote procedure call has a parameter that cannot be read: " + e.Message);
                p = m.Length;
            }
            if (err == null && !proc.EndsWith("sp_executesql", StringComparison.OrdinalIgnoreCase))
                err = new SqlError(2812, $"Could not find stored procedure '{proc}'.");
            if (err == null && (args.Count == 0 || args[0].Value is not string))
                err = new SqlError(214, "Procedure expects parameter '@statement' of type 'ntext/nchar/nvarchar'.");
            var results = err == null ? db.Execute((string)args[0].Value, args.Skip(2).ToList(), out err) : new List<Result>();
            WriteResults(t, results, 0xFF, true);
            if (err != null) Report(t, err);
            // On any error the return status is fixed at -6, not a value chosen for that error.
            t.B(0x79).I32(err == null ? 0 : -6);
            bool last = p >= m.Length;
            t.Done(0xFE, (ushort)((err != null ? DoneError : 0) | (last ? 0 : DoneMore)), 0xE0, 0);
            if (!last) p++;
            else break;
        }
        Send(t.ToArray());
    }
}
