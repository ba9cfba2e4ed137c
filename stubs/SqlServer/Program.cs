// Stand-in for Microsoft SQL Server (not the real server): speaks TDS 7.4 on this machine (loopback and its own addresses) to the till's SqlClient
// (PRELOGIN without encryption, LOGIN7, SQL batches, RPC sp_executesql) and runs the program's T-SQL on SQLite,
// one file <database>.db per database in the data folder. Declared T-SQL column types stay in the SQLite schema
// and type the results (bit, decimal(p,s), datetime, nvarchar).
// Run: dotnet run --project stubs/SqlServer -- [port=14330] [dataFolder=<program folder>/data] [user=sa] [password=fcx]
using System.Globalization;
using System.Net;
using System.Net.NetworkInformation;
using System.Net.Sockets;
using System.Numerics;
using System.Text;
using System.Text.RegularExpressions;
using Microsoft.Data.Sqlite;
using Microsoft.SqlServer.TransactSql.ScriptDom;
using SQLitePCL;

// Starts a TDS listener on the given port for loopback and for each IPv4 address of a network
// interface that is up, with one thread per listener and one per client, after creating the data
// folder and its master database. Each Tds instance reads client packets and answers prelogin and
// login. It turns SQL batches and sp_executesql calls into T-SQL that ScriptDom parses, rewrites
// them with regular expressions, runs them on the session's SQLite database and writes TDS tokens
// back.
var port = args.Length > 0 ? int.Parse(args[0]) : 14330;
Tds.Folder = Path.GetFullPath(args.Length > 1 ? args[1] : Path.Combine(AppContext.BaseDirectory, "data"));
Tds.User = args.Length > 2 ? args[2] : "sa";
Tds.Password = args.Length > 3 ? args[3] : "fcx";
Directory.CreateDirectory(Tds.Folder);
using (var m = Tds.Open("master")) { }
// Loopback, and this machine's own IPv4 addresses: Mono resolves the machine's name (the till's MSSQLServerServidor) to those.
var addresses = NetworkInterface.GetAllNetworkInterfaces().Where(n => n.OperationalStatus == OperationalStatus.Up)
    .SelectMany(n => n.GetIPProperties().UnicastAddresses).Select(u => u.Address)
    .Where(a => a.AddressFamily == AddressFamily.InterNetwork).Append(IPAddress.Loopback).Distinct();
foreach (var address in addresses)
{
    var listener = new TcpListener(address, port);
    listener.Start();
    Console.WriteLine($"SQL Server stand-in on {address}:{port}, databases in {Tds.Folder}");
    new Thread(() =>
    {
        while (true)
        {
            var client = listener.AcceptTcpClient();
            new Thread(() => new Tds(client).Run()) { IsBackground = true }.Start();
        }
    }).Start();
}

class SqlError(int number, string message, byte cls = 16) : Exception(message)
{
    public int Number = number; public byte Class = cls;
}

class Tds(TcpClient client)
{
    public static string Folder, User, Password;
    static readonly byte[] Collation = [0x09, 0x04, 0xD0, 0x00, 0x34];
    static readonly string[] DateFormats = ["yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-ddTHH:mm:ss.FFFFFFF", "yyyy-MM-dd", "yyyyMMdd",
        "d/M/yyyy H:mm:ss.FFF", "d/M/yyyy H:mm", "d/M/yyyy", "yyyyMMdd HH:mm:ss", "yyyy-MM-dd HH:mm"];
    readonly NetworkStream net = client.GetStream();
    MemoryStream outBuf = new();
    BinaryWriter o;
    SqliteConnection db;
    long lastDone = -1;

    public static SqliteConnection Open(string name)
    {
        var c = new SqliteConnection($"Data Source={Path.Combine(Folder, name + ".db")};Pooling=False");
        c.Open();
        c.CreateFunction("GETDATE", () => DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss.fff"), false);
        c.CreateFunction("CONVERT_DT", (object v) => ToDateText(v));
        // The style argument is ignored, so text is read only in the layouts of DateFormats,
        // unlike SQL Server's CONVERT, whose style sets the layout.
        c.CreateFunction("CONVERT_DT", (object v, object style) => ToDateText(v));
        c.CreateFunction("T_BIT", (object v) => v is string s && bool.TryParse(s.Trim(), out var b) ? (b ? 1L : 0L) : v);
        c.CreateFunction("T_LEFT", (string s, long n) => s?[..(int)Math.Min(Math.Max(n, 0), s.Length)]);
        c.CreateFunction("CHARINDEX", (string find, string s) => s == null || find == null ? (long?)null : s.IndexOf(find, StringComparison.OrdinalIgnoreCase) + 1);
        // SQL Server's default collation compares text case-insensitively, accented letters included
        c.CreateCollation("NOCASE", (a, b) => string.Compare(a, b, CultureInfo.InvariantCulture, CompareOptions.IgnoreCase));
        // Brackets are escaped like any other character, so [a-c] matches only itself, whereas SQL
        // Server's LIKE treats it as a character range.
        c.CreateFunction("like", (string pattern, string v) => pattern == null || v == null ? (bool?)null
            : Regex.IsMatch(v, "^" + Regex.Escape(pattern).Replace("%", ".*").Replace("_", ".") + "$", RegexOptions.IgnoreCase | RegexOptions.Singleline | RegexOptions.CultureInvariant));
        using (var cmd = c.CreateCommand()) { cmd.CommandText = "PRAGMA journal_mode=WAL; PRAGMA busy_timeout=10000;"; cmd.ExecuteNonQuery(); }
        return c;
    }

    /// <summary>
    /// Slashed dates are always read day first, while SQL Server reads them in the session's
    /// DATEFORMAT order, which for us_english is month first. Text outside DateFormats fails here
    /// even where SQL Server would accept it.
    /// </summary>
    static DateTime? ParseDate(object v) => v switch
    {
        null => null,
        string s when s.Trim() == "" => new DateTime(1900, 1, 1),
        string s when DateTime.TryParseExact(s.Trim(), DateFormats, CultureInfo.InvariantCulture, DateTimeStyles.None, out var d) => d,
        _ => throw new FormatException("Conversion failed when converting date and/or time from character string.")
    };

    static string ToDateText(object v) => ParseDate(v)?.ToString("yyyy-MM-dd HH:mm:ss.fff");

    public void Run()
    {
        try
        {
            while (true)
            {
                var (type, msg) = Read();
                o = new BinaryWriter(outBuf = new MemoryStream(), Encoding.Unicode);
                lastDone = -1;
                if (type == 0x12) PreLogin();
                else if (type == 0x10) Login(msg);
                else if (type == 0x01) Batch(Encoding.Unicode.GetString(msg, SkipHeaders(msg), msg.Length - SkipHeaders(msg)), []);
                else if (type == 0x03) Rpc(msg);
                else if (type == 0x06) Done(0x20, 0, 0);
                else Done(0, 0, 0);
                Send();
            }
        }
        catch (EndOfStreamException) { }
        catch (IOException) { }
        catch (Exception e) { Console.WriteLine(e); }
        finally { db?.Dispose(); client.Dispose(); }
    }

    (byte, byte[]) Read()
    {
        var data = new MemoryStream(); var h = new byte[8]; byte type;
        do
        {
            net.ReadExactly(h);
            type = h[0];
            var body = new byte[(h[2] << 8 | h[3]) - 8];
            net.ReadExactly(body);
            data.Write(body);
        } while ((h[1] & 1) == 0);
        return (type, data.ToArray());
    }

    void Send()
    {
        var p = outBuf.ToArray(); int pos = 0, id = 1;
        if (lastDone >= 0) p[lastDone + 1] &= 0xFE;   // the last DONE of a reply has no MORE bit
        do
        {
            int n = Math.Min(4088, p.Length - pos);
            var pk = new byte[n + 8];
            pk[0] = 4; pk[1] = (byte)(pos + n >= p.Length ? 1 : 0); pk[2] = (byte)((n + 8) >> 8); pk[3] = (byte)(n + 8); pk[5] = 0x33; pk[6] = (byte)id++;
            Array.Copy(p, pos, pk, 8, n);
            net.Write(pk);
            pos += n;
        } while (pos < p.Length);
    }

    static int SkipHeaders(byte[] m) => BitConverter.ToInt32(m, 0);

    void BVar(string s) { o.Write((byte)s.Length); o.Write(Encoding.Unicode.GetBytes(s)); }
    void USVar(string s) { o.Write((ushort)s.Length); o.Write(Encoding.Unicode.GetBytes(s)); }

    void Token(byte token, Action body)
    {
        o.Write(token); var at = outBuf.Position; o.Write((ushort)0); body();
        var end = outBuf.Position; outBuf.Position = at; o.Write((ushort)(end - at - 2)); outBuf.Position = end;
    }

    void EnvChange(byte type, Action body) => Token(0xE3, () => { o.Write(type); body(); });

    void Done(ushort status, ushort cmd, long count)
    {
        lastDone = outBuf.Position;
        o.Write((byte)0xFD); o.Write((ushort)(status | 1)); o.Write(cmd); o.Write(count);
    }

    void Error(SqlError e)
    {
        // Every error is sent with state 1, line number 1 and an empty procedure name, unlike SQL
        // Server, which reports the batch line where the error arose.
        Token(0xAA, () => { o.Write(e.Number); o.Write((byte)1); o.Write(e.Class); USVar(e.Message); BVar("SQLSTANDIN"); BVar(""); o.Write(1); });
    }

    void PreLogin()
    {
        // VERSION, ENCRYPTION = 2 (not supported), INSTOPT, THREADID, MARS
        byte[][] vals = [[15, 0, 0x07, 0xD0, 0, 0], [2], [0], [], [0]];
        int off = vals.Length * 5 + 1;
        for (int i = 0; i < vals.Length; i++) { o.Write((byte)i); o.Write((byte)(off >> 8)); o.Write((byte)off); o.Write((byte)0); o.Write((byte)vals[i].Length); off += vals[i].Length; }
        o.Write((byte)0xFF);
        foreach (var v in vals) o.Write(v);
    }

    void Login(byte[] p)
    {
        string Field(int i, bool pwd = false)
        {
            int off = BitConverter.ToUInt16(p, 36 + 4 * i), len = BitConverter.ToUInt16(p, 38 + 4 * i) * 2;
            var b = p[off..(off + len)];
            if (pwd) for (int k = 0; k < b.Length; k++) { int x = b[k] ^ 0xA5; b[k] = (byte)((x & 0x0F) << 4 | (x & 0xF0) >> 4); }
            return Encoding.Unicode.GetString(b);
        }
        string user = Field(1), lang = Field(7), name = Field(8);
        if (name == "") name = "master";
        try
        {
            if (!string.Equals(user, User, StringComparison.OrdinalIgnoreCase) || Field(2, true) != Password)
                throw new SqlError(18456, $"Login failed for user '{user}'.", 14);
            if (!Exists(name))
                throw new SqlError(4060, $"Cannot open database \"{name}\" requested by the login. The login failed.", 11);
        }
        catch (SqlError e) { Error(e); Done(2, 0, 0); return; }
        db = Open(name);
        EnvChange(1, () => { BVar(name); BVar("master"); });
        EnvChange(7, () => { o.Write((byte)5); o.Write(Collation); o.Write((byte)0); });
        // The requested language is only echoed back and changes neither messages nor date order,
        // as it would in SQL Server.
        EnvChange(2, () => { BVar(lang == "" ? "us_english" : lang); BVar("us_english"); });
        Token(0xAD, () => { o.Write((byte)1); o.Write(new byte[] { 0x74, 0, 0, 4 }); BVar("Microsoft SQL Server"); o.Write(new byte[] { 15, 0, 0x07, 0xD0 }); });
        EnvChange(4, () => { BVar("4096"); BVar("4096"); });
        Done(0, 0, 0);
    }

    static bool Exists(string name) => Regex.IsMatch(name, @"^\w+$") && File.Exists(Path.Combine(Folder, name + ".db"));

    void Rpc(byte[] m)
    {
        var r = new BinaryReader(new MemoryStream(m), Encoding.Unicode);
        r.BaseStream.Position = SkipHeaders(m);
        int nameLen = r.ReadUInt16();
        // Only sp_executesql, given by name or by procedure id 10, is run. Any other procedure
        // gives error 2812, while SQL Server would run it.
        string proc = nameLen == 0xFFFF ? (r.ReadUInt16() == 10 ? "sp_executesql" : "?") : Encoding.Unicode.GetString(r.ReadBytes(nameLen * 2));
        r.ReadUInt16();
        var values = new List<(string, object)>();
        try
        {
            while (r.BaseStream.Position < m.Length)
            {
                var pname = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2));
                r.ReadByte();
                values.Add((pname, ReadValue(r)));
            }
            if (!proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) || values.Count == 0)
                throw new SqlError(2812, $"Could not find stored procedure '{proc}'.");
        }
        catch (SqlError e) { Error(e); Done(2, 0, 0); return; }
        // The reply to the call ends with plain DONE tokens and no return status, and output
        // parameters are never sent back, unlike SQL Server, which ends an RPC with RETURNSTATUS
        // and DONEPROC.
        Batch((string)values[0].Item2, values.Skip(2).ToDictionary(v => v.Item1, v => v.Item2, StringComparer.OrdinalIgnoreCase));
    }

    static object ReadValue(BinaryReader r)
    {
        byte t = r.ReadByte();
        switch (t)
        {
            case 0x30: return (long)r.ReadByte();
            case 0x34: return (long)r.ReadInt16();
            case 0x38: return (long)r.ReadInt32();
            case 0x7F: return r.ReadInt64();
            case 0x32: return r.ReadByte() != 0;
            case 0x3E: return r.ReadDouble();
            case 0x3D: return ReadDateTime(r, 8);
        }
        if (t is 0xE7 or 0xA7 or 0xEF or 0xAF or 0xA5 or 0xAD)
        {
            int max = r.ReadUInt16();
            if (t is not (0xA5 or 0xAD)) r.ReadBytes(5);
            byte[] b;
            if (max == 0xFFFF)
            {
                if (r.ReadUInt64() == ulong.MaxValue) return null;
                var ms = new MemoryStream();
                for (uint n; (n = r.ReadUInt32()) != 0;) ms.Write(r.ReadBytes((int)n));
                b = ms.ToArray();
            }
            else
            {
                int n = r.ReadUInt16();
                if (n == 0xFFFF) return null;
                b = r.ReadBytes(n);
            }
            return t switch { 0xE7 or 0xEF => Encoding.Unicode.GetString(b), 0xA7 or 0xAF => Encoding.Latin1.GetString(b), _ => b };
        }
        int maxLen = r.ReadByte(), prec = 0, scale = 0;
        if (t is 0x6A or 0x6C) { prec = r.ReadByte(); scale = r.ReadByte(); }
        int len = r.ReadByte();
        if (len == 0) return null;
        switch (t)
        {
            case 0x26: return len switch { 1 => r.ReadByte(), 2 => r.ReadInt16(), 4 => r.ReadInt32(), _ => r.ReadInt64() };
            case 0x68: return r.ReadByte() != 0;
            case 0x6D: return len == 4 ? r.ReadSingle() : r.ReadDouble();
            case 0x6F: return ReadDateTime(r, len);
            case 0x24: return new Guid(r.ReadBytes(16)).ToString();
            case 0x6A or 0x6C:
                bool positive = r.ReadByte() == 1;
                var mag = new BigInteger(r.ReadBytes(len - 1), isUnsigned: true);
                // Decimal and numeric parameters become double, so digits beyond double precision
                // are lost, whereas SQL Server keeps them exact.
                return (double)mag / Math.Pow(10, scale) * (positive ? 1 : -1);
        }
        // Types such as date, time, datetime2, datetimeoffset, money and xml reach this error,
        // although SQL Server accepts them as parameters.
        throw new SqlError(8016, $"The parameter type 0x{t:X2} is not supported by this stand-in.");
    }

    static DateTime ReadDateTime(BinaryReader r, int len) => len == 4
        ? new DateTime(1900, 1, 1).AddDays(r.ReadUInt16()).AddMinutes(r.ReadUInt16())
        : new DateTime(1900, 1, 1).AddDays(r.ReadInt32()).AddMilliseconds(Math.Round(r.ReadUInt32() / 0.3));

    void Batch(string sql, Dictionary<string, object> pars)
    {
        var script = new TSql160Parser(true).Parse(new StringReader(sql), out var errors);
        try
        {
            if (errors.Count > 0) throw new SqlError(102, errors[0].Message);
            foreach (var st in ((TSqlScript)script).Batches.SelectMany(b => b.Statements)) Statement(st, sql, pars);
        }
        catch (Exception e) { Error(e as SqlError ?? new SqlError(50000, e.Message)); Done(2, 0, 0); return; }
        if (lastDone < 0) Done(0, 0, 0);
    }

    static string Text(TSqlFragment f, string sql) => sql.Substring(f.StartOffset, f.FragmentLength);

    void Statement(TSqlStatement st, string sql, Dictionary<string, object> pars)
    {
        switch (st)
        {
            case IfStatement i:
                var pred = sql[(i.StartOffset + 2)..i.ThenStatement.StartOffset];
                var rows = Query("SELECT CASE WHEN " + Rewrite(pred) + " THEN 1 ELSE 0 END", pars, out _, out _);
                var branch = (long)rows[0][0] == 1 ? i.ThenStatement : i.ElseStatement;
                if (branch != null) Statement(branch, sql, pars);
                break;
            case BeginEndBlockStatement b:
                foreach (var s in b.StatementList.Statements) Statement(s, sql, pars);
                break;
            case CreateDatabaseStatement c:
                var name = c.DatabaseName.Value;
                if (Exists(name)) throw new SqlError(1801, $"Database '{name}' already exists. Choose a different database name.");
                if (!Regex.IsMatch(name, @"^\w+$")) throw new SqlError(102, $"Incorrect database name '{name}'.");
                Open(name).Dispose();
                Done(0, 0, 0);
                break;
            // SET options are acknowledged but change nothing, unlike SQL Server, where they alter
            // the session's behaviour.
            case SetOnOffStatement or SetCommandStatement:
                Done(0, 0, 0);
                break;
            case AlterTableAddTableElementStatement a:
                var table = a.SchemaObjectName.BaseIdentifier.Value;
                foreach (var col in a.Definition.ColumnDefinitions) Run($"ALTER TABLE [{table}] ADD COLUMN " + Rewrite(Text(col, sql), true), pars);
                Triggers(table);
                Done(0, 0, 0);
                break;
            case CreateTableStatement ct:
                Run(Rewrite(Text(ct, sql), true), pars);
                Triggers(ct.SchemaObjectName.BaseIdentifier.Value);
                Done(0, 0, 0);
                break;
            default:
                var text = Rewrite(Text(st, sql));
                ushort cmd = st switch { InsertStatement => 0xC3, DeleteStatement => 0xC4, UpdateStatement => 0xC5, _ => 0 };
                if (cmd != 0) Done(0x10, cmd, Run(text, pars));
                else Result(text, pars);
                break;
        }
    }

    // datetime and bit columns are kept as ISO text and 0/1, whatever text the program writes into them
    void Triggers(string table)
    {
        var cols = Query($"SELECT name, lower(type) FROM pragma_table_info('{table}')", [], out _, out _)
            .Where(c => ((string)c[1]).StartsWith("date") || ((string)c[1]).StartsWith("smalldate") || (string)c[1] == "bit")
            .Select(c => $"[{c[0]}] = " + ((string)c[1] == "bit" ? "T_BIT" : "CONVERT_DT") + $"([{c[0]}])").ToList();
        foreach (var ev in new[] { "INSERT", "UPDATE" })
        {
            Run($"DROP TRIGGER IF EXISTS [tds_{table}_{ev}]", []);
            if (cols.Count > 0)
                Run($"CREATE TRIGGER [tds_{table}_{ev}] AFTER {ev} ON [{table}] BEGIN UPDATE [{table}] SET {string.Join(", ", cols)} WHERE rowid = NEW.rowid; END", []);
        }
    }

    static string Rewrite(string sql, bool ddl = false)
    {
        var lits = new List<string>();
        var code = Regex.Replace(sql, @"(?:(?<!\w)[Nn])?'(?:[^']|'')*'", m => { lits.Add(m.Value.TrimStart('N', 'n')); return $"\u0001{lits.Count - 1}\u0002"; });
        var dbs = !Regex.IsMatch(code, "databases", RegexOptions.IgnoreCase) ? [] : Directory.GetFiles(Folder, "*.db")
            .Select((f, i) => $"SELECT '{Path.GetFileNameWithoutExtension(f)}' COLLATE NOCASE AS name, {i + 1} AS dbid").ToArray();
        string top = null;
        code = Regex.Replace(code, @"^\s*SELECT\s+TOP\s*\(?\s*(\d+)\s*\)?", m => { top = m.Groups[1].Value; return "SELECT "; }, RegexOptions.IgnoreCase);
        (string, string)[] rules =
        [
            (@"\bmaster\s*\.\s*dbo\s*\.\s*sysdatabases\b|\bsys\s*\.\s*databases\b", "(" + string.Join(" UNION ALL ", dbs) + ") AS sysdatabases"),
            (@"\bdbo\s*\.", ""),
            (@"@@IDENTITY|\bSCOPE_IDENTITY\s*\(\s*\)", "last_insert_rowid()"),
            (@"\bCONVERT\s*\(\s*datetime\s*,", "CONVERT_DT("),
            (@"\bLEFT\s*\(", "T_LEFT("),
            (@"^\s*DELETE\s+(?!FROM\b)", "DELETE FROM "),
            (@"(\u0001\d+\u0002)\s*\+", "$1 ||"),
            (@"\+\s*(\u0001\d+\u0002)", "|| $1"),
            (@"\bOBJECT_ID\s*\(\s*(\u0001\d+\u0002)[^)]*\)", "(SELECT 1 FROM sqlite_master WHERE type IN ('table', 'view') AND name = $1 COLLATE NOCASE)"),
            (@"\bCOL_LENGTH\s*\(\s*(\u0001\d+\u0002)\s*,\s*(\u0001\d+\u0002)\s*\)", "(SELECT 1 FROM pragma_table_info($1) WHERE name = $2 COLLATE NOCASE)"),
            (@"\(\s*max\s*\)", "(2147483647)"),
        ];
        foreach (var (pattern, replacement) in rules) code = Regex.Replace(code, pattern, replacement, RegexOptions.IgnoreCase);
        if (ddl)
        {
            code = Regex.Replace(code, @"\b(?:int|bigint)\s+IDENTITY\s*(\(\s*\d+\s*,\s*\d+\s*\))?(\s+NOT\s+NULL)?(\s+PRIMARY\s+KEY)?", "INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase);
            code = Regex.Replace(code, @"\b((?:n?var)?n?char\s*\(\s*\d+\s*\)|n?text\b)(?!\s+COLLATE)", "$1 COLLATE NOCASE", RegexOptions.IgnoreCase);
        }
        if (top != null) code = code.TrimEnd().TrimEnd(';') + " LIMIT " + top;
        return Regex.Replace(code, "\u0001(\\d+)\u0002", m =>
        {
            var lit = lits[int.Parse(m.Groups[1].Value)];
            // 'True' and 'False' literals become 1 and 0 wherever they appear, even when compared
            // with text, while SQL Server converts them only where a bit is expected.
            return lit.Equals("'True'", StringComparison.OrdinalIgnoreCase) ? "1" : lit.Equals("'False'", StringComparison.OrdinalIgnoreCase) ? "0" : lit;
        });
    }

    sqlite3_stmt Prepare(string sql, Dictionary<string, object> pars)
    {
        if (raw.sqlite3_prepare_v2(db.Handle, sql, out var stmt) != raw.SQLITE_OK) throw Fail();
        for (int i = 1; i <= raw.sqlite3_bind_parameter_count(stmt); i++)
        {
            var name = raw.sqlite3_bind_parameter_name(stmt, i).utf8_to_string();
            if (!pars.TryGetValue(name, out var v)) { stmt.Dispose(); throw new SqlError(137, $"Must declare the scalar variable \"{name}\"."); }
            _ = v switch
            {
                null => raw.sqlite3_bind_null(stmt, i),
                bool b => raw.sqlite3_bind_int64(stmt, i, b ? 1 : 0),
                byte or short or int or long => raw.sqlite3_bind_int64(stmt, i, Convert.ToInt64(v)),
                float or double => raw.sqlite3_bind_double(stmt, i, Convert.ToDouble(v)),
                DateTime d => raw.sqlite3_bind_text(stmt, i, d.ToString("yyyy-MM-dd HH:mm:ss.fff")),
                byte[] bytes => raw.sqlite3_bind_blob(stmt, i, bytes),
                string s when bool.TryParse(s, out var b) => raw.sqlite3_bind_int64(stmt, i, b ? 1 : 0),
                _ => raw.sqlite3_bind_text(stmt, i, v.ToString()),
            };
        }
        return stmt;
    }

    SqlError Fail()
    {
        var msg = raw.sqlite3_errmsg(db.Handle).utf8_to_string();
        var m = Regex.Match(msg, @"^no such (table|column): (.*)$");
        if (m.Success) return m.Groups[1].Value == "table" ? new SqlError(208, $"Invalid object name '{m.Groups[2].Value}'.") : new SqlError(207, $"Invalid column name '{m.Groups[2].Value}'.");
        return new SqlError(msg.Contains("syntax error") ? 102 : msg.Contains("UNIQUE") ? 2627 : msg.StartsWith("Conversion failed") ? 241 : 50000, msg);
    }

    int Run(string sql, Dictionary<string, object> pars)
    {
        using var stmt = Prepare(sql, pars);
        int rc;
        while ((rc = raw.sqlite3_step(stmt)) == raw.SQLITE_ROW) { }
        if (rc != raw.SQLITE_DONE) throw Fail();
        return raw.sqlite3_changes(db.Handle);
    }

    List<object[]> Query(string sql, Dictionary<string, object> pars, out string[] names, out string[] types)
    {
        using var stmt = Prepare(sql, pars);
        int n = raw.sqlite3_column_count(stmt), rc;
        names = new string[n]; types = new string[n];
        for (int i = 0; i < n; i++)
        {
            names[i] = raw.sqlite3_column_name(stmt, i).utf8_to_string() ?? "";
            types[i] = raw.sqlite3_column_decltype(stmt, i).utf8_to_string()?.ToLowerInvariant();
        }
        var rows = new List<object[]>();
        while ((rc = raw.sqlite3_step(stmt)) == raw.SQLITE_ROW)
            rows.Add(Enumerable.Range(0, n).Select(i => raw.sqlite3_column_type(stmt, i) switch
            {
                raw.SQLITE_INTEGER => (object)raw.sqlite3_column_int64(stmt, i),
                raw.SQLITE_FLOAT => raw.sqlite3_column_double(stmt, i),
                raw.SQLITE_TEXT => raw.sqlite3_column_text(stmt, i).utf8_to_string(),
                raw.SQLITE_BLOB => raw.sqlite3_column_blob(stmt, i).ToArray(),
                _ => null
            }).ToArray());
        if (rc != raw.SQLITE_DONE) throw Fail();
        return rows;
    }

    void Result(string sql, Dictionary<string, object> pars)
    {
        var rows = Query(sql, pars, out var names, out var types);
        if (names.Length == 0) { Done(0, 0, 0); return; }
        var cols = new (char kind, int len, int prec, int scale)[names.Length];
        o.Write((byte)0x81); o.Write((ushort)names.Length);
        for (int i = 0; i < names.Length; i++)
        {
            var t = types[i] ?? Infer(rows.Select(r => r[i]));
            var num = Regex.Matches(t, @"\d+").Select(m => int.Parse(m.Value)).ToArray();
            o.Write(0); o.Write((ushort)0x0009);
            if (t.StartsWith("bit")) { cols[i] = ('b', 1, 0, 0); o.Write(new byte[] { 0x68, 1 }); }
            else if (t.StartsWith("date") || t.StartsWith("smalldate")) { cols[i] = ('d', 8, 0, 0); o.Write(new byte[] { 0x6F, 8 }); }
            else if (t.StartsWith("decimal") || t.StartsWith("numeric") || t.StartsWith("money"))
            {
                int p = num.Length > 0 ? num[0] : t.StartsWith("money") ? 19 : 18, s = num.Length > 1 ? num[1] : t.StartsWith("money") ? 4 : 0;
                int len = p <= 9 ? 5 : p <= 19 ? 9 : p <= 28 ? 13 : 17;
                cols[i] = ('m', len, p, s); o.Write(new byte[] { 0x6A, (byte)len, (byte)p, (byte)s });
            }
            else if (t.StartsWith("float") || t.StartsWith("real") || t.StartsWith("double")) { cols[i] = ('f', 8, 0, 0); o.Write(new byte[] { 0x6D, 8 }); }
            else if (t.Contains("int"))
            {
                int len = t.StartsWith("bigint") ? 8 : 4;
                cols[i] = ('i', len, 0, 0); o.Write(new byte[] { 0x26, (byte)len });
            }
            else
            {
                int len = num.Length > 0 && num[0] <= 4000 ? num[0] : t.Contains("char") && num.Length > 0 || t.Contains("text") ? -1 : 4000;
                cols[i] = ('s', len, 0, 0); o.Write((byte)0xE7); o.Write((ushort)(len < 0 ? 0xFFFF : len * 2)); o.Write(Collation);
            }
            BVar(names[i].Length > 128 ? names[i][..128] : names[i]);
        }
        foreach (var row in rows)
        {
            o.Write((byte)0xD1);
            for (int i = 0; i < cols.Length; i++) Value(cols[i], row[i]);
        }
        Done(0x10, 0xC1, rows.Count);
    }

    static string Infer(IEnumerable<object> values)
    {
        var v = values.Where(x => x != null).ToList();
        if (v.All(x => x is long)) return v.Any(x => (long)x is > int.MaxValue or < int.MinValue) ? "bigint" : "int";
        if (v.All(x => x is long or double)) return "float";
        return v.Any(x => x.ToString().Length > 4000) ? "nvarchar(max)" : "nvarchar(4000)";
    }

    void Value((char kind, int len, int prec, int scale) c, object v)
    {
        var buf = new MemoryStream();   // a value that can't be sent as its column's type goes as NULL
        var w = new BinaryWriter(buf, Encoding.Unicode);
        try
        {
            if (v != null)
            {
                switch (c.kind)
                {
                    case 'b': w.Write((byte)1); w.Write((byte)(Convert.ToDouble(v, CultureInfo.InvariantCulture) != 0 ? 1 : 0)); break;
                    case 'i': w.Write((byte)c.len); if (c.len == 8) w.Write(Convert.ToInt64(v, CultureInfo.InvariantCulture)); else w.Write(Convert.ToInt32(v, CultureInfo.InvariantCulture)); break;
                    case 'f': w.Write((byte)8); w.Write(Convert.ToDouble(v, CultureInfo.InvariantCulture)); break;
                    case 'd':
                        var d = v is string s ? ParseDate(s).Value : throw new FormatException();
                        w.Write((byte)8); w.Write((d.Date - new DateTime(1900, 1, 1)).Days); w.Write((uint)Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3)); break;
                    case 'm':
                        var dec = v is string t ? decimal.Parse(t.Replace(',', '.'), CultureInfo.InvariantCulture) : Convert.ToDecimal(v, CultureInfo.InvariantCulture);
                        var mag = new BigInteger(decimal.Round(dec * (decimal)Math.Pow(10, c.scale), 0, MidpointRounding.AwayFromZero));
                        var bytes = BigInteger.Abs(mag).ToByteArray(isUnsigned: true);
                        w.Write((byte)c.len); w.Write((byte)(mag.Sign < 0 ? 0 : 1)); w.Write(bytes); w.Write(new byte[c.len - 1 - bytes.Length]); break;
                    case 's':
                        var text = Encoding.Unicode.GetBytes(v is byte[] b ? Convert.ToBase64String(b) : v is double f ? f.ToString(CultureInfo.InvariantCulture) : v.ToString());
                        if (c.len >= 0) { w.Write((ushort)text.Length); w.Write(text); break; }
                        w.Write((ulong)text.Length); if (text.Length > 0) { w.Write(text.Length); w.Write(text); } w.Write(0); break;
                }
                o.Write(buf.ToArray());
                return;
            }
        }
        catch (Exception e) when (e is FormatException or InvalidCastException or OverflowException or InvalidOperationException) { }
        if (c.kind == 's') { if (c.len >= 0) o.Write((ushort)0xFFFF); else o.Write(ulong.MaxValue); }
        else o.Write((byte)0);
    }
}
