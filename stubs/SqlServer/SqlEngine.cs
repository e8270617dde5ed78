// Stands in for SQL Server, which is not available here: runs the program's T-SQL on SQLite.
using System.Globalization;
using System.Text;
using System.Text.RegularExpressions;
using Microsoft.Data.Sqlite;

namespace SqlServerStandIn;

enum ColType { Int, BigInt, Float, Bit, DateTime, NVarChar, NVarCharMax, VarBinary, VarBinaryMax }

/// <summary>One statement's outcome: a result set (Names set) or a row count.</summary>
sealed class Result
{
    public string[] Names;
    public ColType[] Types;
    public List<object[]> Rows;
    public long Count;
    public byte CurCmd;
}

sealed class SqlError : Exception
{
    public readonly int Number;
    public SqlError(int number, string message) : base(message) { Number = number; }
}

sealed class SqlEngine
{
    /// <summary>
    /// The database exists only in this process's memory, so every change is lost when it stops and
    /// each start begins again from the script, unlike SQL Server, which keeps its databases on
    /// disk.
    /// </summary>
    readonly SqliteConnection conn = new SqliteConnection("Data Source=:memory:");
    readonly object gate = new object();

    public SqlEngine(string script)
    {
        conn.Open();
        using var cmd = conn.CreateCommand();
        cmd.CommandText = script;
        cmd.ExecuteNonQuery();
    }

    /// <summary>Runs a batch; stops at the first failing statement and hands back its error.</summary>
    public List<Result> Execute(string tsql, List<KeyValuePair<string, object>> pars, out SqlError error)
    {
        var results = new List<Result>();
        error = null;
        // Every batch from every connection runs one at a time under this lock, unlike SQL Server,
        // which runs sessions side by side; table hints and SET options are removed in translation
        // and change nothing.
        lock (gate)
        {
            try
            {
                foreach (var stmt in TSql.Translate(tsql, pars.Select(p => p.Key)))
                    results.Add(Run(stmt, pars));
            }
            catch (Exception e)
            {
                error = e as SqlError ?? ToError(e);
            }
        }
        return results;
    }

    static SqlError ToError(Exception e)
    {
        string msg = Regex.Replace(e.Message, @"^SQLite Error \d+: '(.*)'\.?$", "$1", RegexOptions.Singleline);
        // Only missing tables, missing columns and syntax errors get SQL Server's numbers (208,
        // 207, 102); every other SQLite failure becomes 50000 with SQLite's own message, unlike
        // SQL Server, which gives each error its own number and wording.
        int number = msg.Contains("no such table") ? 208 : msg.Contains("no such column") ? 207 : msg.Contains("syntax error") ? 102 : 50000;
        return new SqlError(number, msg);
    }

    Result Run(string stmt, List<KeyValuePair<string, object>> pars)
    {
        using var cmd = conn.CreateCommand();
        cmd.CommandText = stmt;
        foreach (var p in pars)
            if (Regex.IsMatch(stmt, Regex.Escape(p.Key) + @"(?!\w)"))
                cmd.Parameters.AddWithValue(p.Key, p.Value ?? DBNull.Value);
        using var r = cmd.ExecuteReader();
        var res = new Result();
        if (r.FieldCount == 0)
        {
            string verb = Regex.Match(stmt, @"^\s*(\w+)").Groups[1].Value.ToUpperInvariant();
            res.CurCmd = verb switch { "INSERT" => (byte)0xC3, "DELETE" => (byte)0xC4, "UPDATE" => (byte)0xC5, _ => (byte)0 };
            res.Count = Math.Max(0, r.RecordsAffected);
            return res;
        }
        int n = r.FieldCount;
        var decl = new string[n];
        res.Names = new string[n];
        for (int i = 0; i < n; i++)
        {
            res.Names[i] = r.GetName(i);
            try { decl[i] = r.GetDataTypeName(i); } catch (InvalidOperationException) { decl[i] = ""; }
        }
        res.Rows = new List<object[]>();
        while (r.Read())
        {
            var row = new object[n];
            for (int i = 0; i < n; i++) row[i] = r.IsDBNull(i) ? null : r.GetValue(i);
            res.Rows.Add(row);
        }
        res.Types = new ColType[n];
        for (int i = 0; i < n; i++) res.Types[i] = Settle(decl[i], res.Rows, i);
        res.Count = res.Rows.Count;
        res.CurCmd = 0xC1;
        return res;
    }

    /// <summary>
    /// SQLite is typeless: the TDS type comes from the declared column type, or from the values when
    /// the column is an expression. Values are converted in place; a column whose values do not fit
    /// its type is sent as nvarchar.
    /// </summary>
    static ColType Settle(string decl, List<object[]> rows, int i)
    {
        string d = (decl ?? "").ToUpperInvariant();
        ColType t;
        // A column declared with a plain SQLite type, or an expression, takes its type from the
        // values it returned, so one query can yield int for one set of rows and nvarchar for
        // another, and a column with no non-null value comes back as int; SQL Server fixes a
        // column's type whatever the rows.
        if (d is "" or "INTEGER" or "REAL" or "TEXT" or "BLOB") t = FromValues(rows, i);
        else if (d.Contains("BIGINT")) t = ColType.BigInt;
        else if (d.Contains("INT")) t = ColType.Int;
        else if (d.Contains("BIT") || d.Contains("BOOL")) t = ColType.Bit;
        else if (d.Contains("DATE") || d.Contains("TIME")) t = ColType.DateTime;
        else if (d.Contains("CHAR") || d.Contains("TEXT") || d.Contains("CLOB") || d.Contains("UNIQUE")) t = ColType.NVarChar;
        else if (d.Contains("BLOB") || d.Contains("BINARY") || d.Contains("IMAGE")) t = ColType.VarBinary;
        else t = ColType.Float;

        var conv = new object[rows.Count];
        for (int k = 0; k < rows.Count; k++)
        {
            object v = rows[k][i];
            if (v == null) continue;
            object c = Convert(v, t);
            if (c == null) { t = ColType.NVarChar; break; }
            if (t == ColType.Int && ((long)c < int.MinValue || (long)c > int.MaxValue)) t = ColType.BigInt;
            conv[k] = c;
        }
        if (t == ColType.NVarChar)
            for (int k = 0; k < rows.Count; k++) conv[k] = rows[k][i] == null ? null : Convert(rows[k][i], t);
        for (int k = 0; k < rows.Count; k++)
        {
            rows[k][i] = conv[k];
            if (t == ColType.NVarChar && conv[k] is string s && s.Length > 4000) t = ColType.NVarCharMax;
            if (t == ColType.VarBinary && conv[k] is byte[] b && b.Length > 8000) t = ColType.VarBinaryMax;
        }
        return t;
    }

    static ColType FromValues(List<object[]> rows, int i)
    {
        bool anyInt = false, anyFloat = false, anyStr = false, anyBlob = false, allDates = true;
        foreach (var row in rows)
        {
            switch (row[i])
            {
                case long: anyInt = true; break;
                case double: anyFloat = true; break;
                case string s: anyStr = true; allDates &= ParseDate(s) != null; break;
                case byte[]: anyBlob = true; break;
            }
        }
        if (anyBlob) return anyInt || anyFloat || anyStr ? ColType.NVarChar : ColType.VarBinary;
        if (anyStr) return !anyInt && !anyFloat && allDates ? ColType.DateTime : ColType.NVarChar;
        return anyFloat ? ColType.Float : ColType.Int;
    }

    static readonly string[] DateFormats =
    {
        "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm", "yyyy-MM-dd",
        "yyyy-MM-ddTHH:mm:ss.FFFFFFF", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-ddTHH:mm",
    };

    static object ParseDate(string s) =>
        System.DateTime.TryParseExact(s.Trim(), DateFormats, CultureInfo.InvariantCulture, DateTimeStyles.None, out var d) ? d : null;

    /// <summary>Converts one SQLite value to the .NET value sent for type t, or null when it does not fit.</summary>
    static object Convert(object v, ColType t)
    {
        var inv = CultureInfo.InvariantCulture;
        switch (t)
        {
            case ColType.Int:
            case ColType.BigInt:
                if (v is long) return v;
                if (v is double dv && dv == Math.Floor(dv) && Math.Abs(dv) < 9e18) return (long)dv;
                return v is string si && long.TryParse(si, NumberStyles.Integer, inv, out var l) ? l : null;
            case ColType.Bit:
                if (v is long lb) return lb != 0;
                if (v is double db) return db != 0;
                return v is string sb && long.TryParse(sb, out var lbs) ? lbs != 0 : null;
            case ColType.Float:
                if (v is long lf) return (double)lf;
                if (v is double) return v;
                return v is string sf && double.TryParse(sf, NumberStyles.Float, inv, out var f) ? f : null;
            case ColType.DateTime:
                return v is string sd ? ParseDate(sd) : null;
            case ColType.VarBinary:
                return v as byte[] ?? (v is string sbin ? Encoding.UTF8.GetBytes(sbin) : null);
            default:
                return v switch
                {
                    string s => s,
                    double d => d.ToString("R", inv),
                    byte[] b => System.Convert.ToHexString(b),
                    _ => System.Convert.ToString(v, inv),
                };
        }
    }
}

/// <summary>Turns the T-SQL forms the program sends into SQLite statements.</summary>
static class TSql
{
    const string Hints = @"(NOLOCK|READCOMMITTED|READUNCOMMITTED|REPEATABLEREAD|SERIALIZABLE|ROWLOCK|PAGLOCK|TABLOCK|TABLOCKX|UPDLOCK|XLOCK|HOLDLOCK|NOWAIT|READPAST)";
    static readonly Regex HintRx = new Regex(@"(\bWITH\s*)?\(\s*" + Hints + @"(\s*,\s*" + Hints + @")*\s*\)", RegexOptions.IgnoreCase);
    static readonly Regex SetRx = new Regex(@"^\s*SET\s+(TRANSACTION\s+ISOLATION\s+LEVEL\s+(READ\s+\w+|REPEATABLE\s+READ|\w+)|[A-Z_]+\s+(ON|OFF|-?\d+|\w+))\s*", RegexOptions.IgnoreCase);
    static readonly Regex TopRx = new Regex(@"^(\s*SELECT\s+(DISTINCT\s+|ALL\s+)?)TOP\s*(\(\s*(?<n>[^()]+?)\s*\)|(?<n>\d+))", RegexOptions.IgnoreCase);
    static readonly Regex SetOpRx = new Regex(@"\b(UNION(\s+ALL)?|EXCEPT|INTERSECT)\b", RegexOptions.IgnoreCase);

    public static List<string> Translate(string sql, IEnumerable<string> paramNames)
    {
        var lits = new List<string>();
        var sb = new StringBuilder();
        for (int i = 0; i < sql.Length; i++)
        {
            char c = sql[i];
            char next = i + 1 < sql.Length ? sql[i + 1] : '\0';
            if (c == '\'')
            {
                int j = i + 1;
                while (j < sql.Length && !(sql[j] == '\'' && (j + 1 >= sql.Length || sql[j + 1] != '\''))) j += sql[j] == '\'' ? 2 : 1;
                if (j >= sql.Length) throw new SqlError(105, "Unclosed quotation mark after the character string '" + sql.Substring(i + 1) + "'.");
                lits.Add(sql.Substring(i, j - i + 1));
                sb.Append('\u0001').Append(lits.Count - 1).Append('\u0001');
                i = j;
            }
            else if (c == '-' && next == '-')
            {
                while (i < sql.Length && sql[i] != '\n') i++;
                sb.Append('\n');
            }
            else if (c == '/' && next == '*')
            {
                int end = sql.IndexOf("*/", i + 2, StringComparison.Ordinal);
                i = end < 0 ? sql.Length : end + 1;
                sb.Append(' ');
            }
            else sb.Append(c);
        }
        string s = sb.ToString();
        s = Regex.Replace(s, @"(?<!\w)N(?=\u0001)", "");
        s = Regex.Replace(s, @"\[([^\]]*)\]", "\"$1\"");
        s = Regex.Replace(s, @"(""dbo""|\bdbo)\.", "", RegexOptions.IgnoreCase);
        s = HintRx.Replace(s, " ");
        s = Regex.Replace(s, @"\bISNULL\s*\(", "IFNULL(", RegexOptions.IgnoreCase);
        // SQLite's datetime() gives whole seconds, so GETDATE and DATEADD results lose the
        // fractions of a second that SQL Server's datetime keeps.
        s = Regex.Replace(s, @"\bGETDATE\s*\(\s*\)", "datetime('now','localtime')", RegexOptions.IgnoreCase);
        s = DateAdd(s);
        var names = paramNames.ToList();
        s = Regex.Replace(s, @"(?<![@\w])@\w+", m => names.FirstOrDefault(n => string.Equals(n, m.Value, StringComparison.OrdinalIgnoreCase)) ?? m.Value);

        var list = new List<string>();
        foreach (var part in s.Split(';'))
        {
            string stmt = part;
            Match m;
            while ((m = SetRx.Match(stmt)).Success) stmt = stmt.Substring(m.Length);
            if (stmt.Trim().Length == 0) continue;
            stmt = FixTop(stmt);
            list.Add(Regex.Replace(stmt, "\u0001(\\d+)\u0001", x => lits[int.Parse(x.Groups[1].Value)]));
        }
        return list;
    }

    /// <summary>DATEADD(unit, n, x) becomes datetime(x, 'n units'), innermost first.</summary>
    static string DateAdd(string s)
    {
        var rx = new Regex(@"\bDATEADD\s*\(", RegexOptions.IgnoreCase | RegexOptions.RightToLeft);
        Match m;
        while ((m = rx.Match(s)).Success)
        {
            int open = m.Index + m.Length - 1, close = Closing(s, open);
            var args = SplitArgs(s.Substring(open + 1, close - open - 1));
            if (args.Count != 3) throw new SqlError(174, "The dateadd function requires 3 argument(s).");
            string n = args[1].Trim(), unit;
            switch (args[0].Trim().ToLowerInvariant())
            {
                case "yy": case "yyyy": case "year": unit = "years"; break;
                case "qq": case "q": case "quarter": unit = "months"; n = $"({n})*3"; break;
                case "mm": case "m": case "month": unit = "months"; break;
                case "dd": case "d": case "day": case "dy": case "y": case "dayofyear": case "dw": case "w": case "weekday": unit = "days"; break;
                case "wk": case "ww": case "week": unit = "days"; n = $"({n})*7"; break;
                case "hh": case "hour": unit = "hours"; break;
                case "mi": case "n": case "minute": unit = "minutes"; break;
                case "ss": case "s": case "second": unit = "seconds"; break;
                case "ms": case "millisecond": unit = "seconds"; n = $"({n})/1000.0"; break;
                default: throw new SqlError(155, $"'{args[0].Trim()}' is not a recognized dateadd option.");
            }
            s = s.Substring(0, m.Index) + $"datetime({args[2].Trim()}, ({n}) || ' {unit}')" + s.Substring(close + 1);
        }
        return s;
    }

    static int Closing(string s, int open)
    {
        int depth = 0;
        for (int i = open; i < s.Length; i++)
        {
            if (s[i] == '(') depth++;
            else if (s[i] == ')' && --depth == 0) return i;
        }
        throw new SqlError(102, "Incorrect syntax: missing ')'.");
    }

    static List<string> SplitArgs(string s)
    {
        var args = new List<string>();
        int depth = 0, start = 0;
        for (int i = 0; i < s.Length; i++)
        {
            if (s[i] == '(') depth++;
            else if (s[i] == ')') depth--;
            else if (s[i] == ',' && depth == 0) { args.Add(s.Substring(start, i - start)); start = i + 1; }
        }
        args.Add(s.Substring(start));
        return args;
    }

    /// <summary>
    /// SELECT TOP n becomes LIMIT n, in every parenthesised subquery too. In a UNION each part with
    /// TOP is wrapped as SELECT * FROM (part LIMIT n), since SQLite allows LIMIT only at the end.
    /// </summary>
    static string FixTop(string s)
    {
        var sb = new StringBuilder();
        for (int i = 0; i < s.Length; i++)
        {
            if (s[i] != '(') { sb.Append(s[i]); continue; }
            int close = Closing(s, i);
            sb.Append('(').Append(FixTop(s.Substring(i + 1, close - i - 1))).Append(')');
            i = close;
        }
        s = sb.ToString();
        var cuts = new List<(int at, int len)>();
        foreach (Match m in SetOpRx.Matches(s))
            if (s.Take(m.Index).Count(ch => ch == '(') == s.Take(m.Index).Count(ch => ch == ')')) cuts.Add((m.Index, m.Length));
        var parts = new List<string>();
        int from = 0;
        foreach (var (at, len) in cuts)
        {
            parts.Add(s.Substring(from, at - from));
            parts.Add(s.Substring(at, len));
            from = at + len;
        }
        parts.Add(s.Substring(from));
        for (int k = 0; k < parts.Count; k += 2)
        {
            var m = TopRx.Match(parts[k]);
            if (!m.Success) continue;
            string body = m.Groups[1].Value + parts[k].Substring(m.Length), n = m.Groups["n"].Value;
            parts[k] = parts.Count == 1 ? $"{body} LIMIT {n}" : $" SELECT * FROM ({body} LIMIT {n}) ";
        }
        return string.Concat(parts);
    }
}
