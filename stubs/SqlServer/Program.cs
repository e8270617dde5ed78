// Stands in for SQL Server, which is not available here: a small TDS server on loopback that keeps
// the database DocBase in SQLite, built afresh at each start from a script.
// Usage: SqlServer [--port N] [--script demo.sql] [--logins logins.txt]
using System.Net;
using System.Net.Sockets;
using System.Runtime.InteropServices;

namespace SqlServerStandIn;

static class Program
{
    static int Main(string[] args)
    {
        int port = 1433;
        string script = Path.Combine(AppContext.BaseDirectory, "demo.sql");
        string loginsFile = Path.Combine(AppContext.BaseDirectory, "logins.txt");
        for (int i = 0; i < args.Length; i += 2)
        {
            string value = i + 1 < args.Length ? args[i + 1] : null;
            if (value == null || !(args[i] is "--port" or "--script" or "--logins"))
            {
                Console.Error.WriteLine("usage: SqlServer [--port N] [--script file] [--logins file]");
                return 2;
            }
            if (args[i] == "--port") port = int.Parse(value);
            else if (args[i] == "--script") script = value;
            else loginsFile = value;
        }

        var db = new SqlEngine(File.ReadAllText(script));
        var logins = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        // Logins and their passwords are read as plain name:password lines from a file, unlike SQL
        // Server, which keeps logins in its own catalog.
        foreach (var line in File.ReadAllLines(loginsFile))
        {
            int colon = line.IndexOf(':');
            if (colon > 0 && !line.StartsWith('#')) logins[line.Substring(0, colon).Trim()] = line.Substring(colon + 1).TrimEnd('\r');
        }

        var listeners = new List<TcpListener> { new TcpListener(IPAddress.Loopback, port) };
        listeners[0].Start();
        port = ((IPEndPoint)listeners[0].LocalEndpoint).Port;
        try
        {
            var v6 = new TcpListener(IPAddress.IPv6Loopback, port);
            v6.Start();
            listeners.Add(v6);
        }
        catch (SocketException) { }

        var stop = new ManualResetEventSlim();
        using var term = PosixSignalRegistration.Create(PosixSignal.SIGTERM, c => { c.Cancel = true; stop.Set(); });
        using var interrupt = PosixSignalRegistration.Create(PosixSignal.SIGINT, c => { c.Cancel = true; stop.Set(); });
        foreach (var listener in listeners)
            new Thread(() => Accept(listener, db, logins)) { IsBackground = true }.Start();
        Console.WriteLine("listening on port " + port);
        stop.Wait();
        foreach (var listener in listeners) listener.Stop();
        return 0;
    }

    static void Accept(TcpListener listener, SqlEngine db, Dictionary<string, string> logins)
    {
        try
        {
            while (true)
            {
                var socket = listener.AcceptSocket();
                socket.NoDelay = true;
                new Thread(new TdsConnection(socket, db, logins).Run) { IsBackground = true }.Start();
            }
        }
        catch (SocketException) { }
        catch (ObjectDisposedException) { }
    }
}
