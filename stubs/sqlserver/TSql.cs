// Stand-in for Microsoft SQL Server: the T-SQL side. Splits a batch into statements, runs the
// control flow itself (DECLARE, SET, IF/ELSE, BEGIN/END, RETURN, EXEC, USE, procedures) and hands
// each data statement to SQLite after thin rewrites of T-SQL syntax.
using System.Globalization;
using System.Text;
using Microsoft.Data.Sqlite;

namespace SqlServerStandIn;

public enum K { Word, Ident, Str, Num, Var, Op, Name }

public record Tok(K Kind, string Text, string[] Parts = null)
{
    public string Up => Text.ToUpperInvariant();
    public bool Is(params string[] words) => Kind == K.Word && words.Contains(Up);
    public bool IsOp(string op) => Kind == K.Op && Text == op;
    /// <summary>The last part of a (dotted) name: an object's own name.</summary>
    public string Last => Kind == K.Name ? Parts[^1] : Text;
}

public static class Lexer
{
    public static List<Tok> Tokenize(string sql)
    {
        var t = new List<Tok>();
        int i = 0, n = sql.Length;
        while (i < n)
        {
            char c = sql[i];
            if (char.IsWhiteSpace(c)) { i++; continue; }
            if (c == '-' && i + 1 < n && sql[i + 1] == '-') { while (i < n && sql[i] != '\n') i++; continue; }
            if (c == '/' && i + 1 < n && sql[i + 1] == '*')
            {
                int e = sql.IndexOf("*/", i + 2, StringComparison.Ordinal);
                i = e < 0 ? n : e + 2; continue;
            }
            if (c == '\'' || ((c == 'N' || c == 'n') && i + 1 < n && sql[i + 1] == '\''))
            {
                if (c != '\'') i++;
                var sb = new StringBuilder();
                i++;
                while (i < n)
                {
                    if (sql[i] == '\'') { if (i + 1 < n && sql[i + 1] == '\'') { sb.Append('\''); i += 2; continue; } i++; break; }
                    sb.Append(sql[i++]);
                }
                t.Add(new Tok(K.Str, sb.ToString()));
                continue;
            }
            if (char.IsDigit(c) || (c == '.' && i + 1 < n && char.IsDigit(sql[i + 1])))
            {
                int s = i;
                while (i < n && (char.IsLetterOrDigit(sql[i]) || sql[i] == '.')) i++;
                t.Add(new Tok(K.Num, sql[s..i]));
                continue;
            }
            if (c == '@')
            {
                int s = i++;
                if (i < n && sql[i] == '@') i++;
                while (i < n && (char.IsLetterOrDigit(sql[i]) || sql[i] == '_' || sql[i] == '#' || sql[i] == '$')) i++;
                t.Add(new Tok(K.Var, sql[s..i]));
                continue;
            }
            if (c == '[' || c == '"' || char.IsLetter(c) || c == '_' || c == '#')
            {
                var parts = new List<string>();
                bool quoted = false;
                while (true)
                {
                    if (i < n && (sql[i] == '[' || sql[i] == '"'))
                    {
                        char close = sql[i] == '[' ? ']' : '"';
                        int e = sql.IndexOf(close, i + 1);
                        if (e < 0) e = n;
                        parts.Add(sql[(i + 1)..e]);
                        i = Math.Min(n, e + 1);
                        quoted = true;
                    }
                    else if (i < n && (char.IsLetter(sql[i]) || sql[i] == '_' || sql[i] == '#'))
                    {
                        int s = i;
                        while (i < n && (char.IsLetterOrDigit(sql[i]) || sql[i] == '_' || sql[i] == '#' || sql[i] == '$')) i++;
                        parts.Add(sql[s..i]);
                    }
                    else if (i < n && sql[i] == '*' && parts.Count > 0) { parts.Add("*"); i++; break; }
                    else parts.Add("");
                    if (i < n && sql[i] == '.') { i++; continue; }
                    break;
                }
                t.Add(parts.Count > 1 ? new Tok(K.Name, string.Join(".", parts), parts.ToArray())
                    : new Tok(quoted ? K.Ident : K.Word, parts[0]));
                continue;
            }
            string two = i + 1 < n ? sql.Substring(i, 2) : "";
            if (two is "<=" or ">=" or "<>" or "!=" or "+=" or "-=" or "||") { t.Add(new Tok(K.Op, two)); i += 2; continue; }
            t.Add(new Tok(K.Op, c.ToString()));
            i++;
        }
        return t;
    }
}

public abstract record Stmt;
public record Simple(List<Tok> T) : Stmt;
public record IfStmt(List<Tok> Cond, Stmt Then, Stmt Else) : Stmt;
public record Block(List<Stmt> Body) : Stmt;

public static class Parser
{
    static readonly string[] Starters =
    {
        "SELECT", "INSERT", "UPDATE", "DELETE", "CREATE", "DROP", "ALTER", "DECLARE", "SET", "IF", "ELSE",
        "BEGIN", "END", "RETURN", "EXEC", "EXECUTE", "USE", "PRINT", "TRUNCATE", "RAISERROR", "THROW", "WITH", "COMMIT", "ROLLBACK",
    };

    public static List<Stmt> Parse(List<Tok> t)
    {
        int p = 0;
        var list = new List<Stmt>();
        while (p < t.Count)
        {
            if (t[p].IsOp(";")) { p++; continue; }
            list.Add(Statement(t, ref p));
        }
        return list;
    }

    static Stmt Statement(List<Tok> t, ref int p)
    {
        var first = t[p];
        if (first.Is("IF"))
        {
            p++;
            var cond = Until(t, ref p, "IF");
            var then = Statement(t, ref p);
            while (p < t.Count && t[p].IsOp(";")) p++;
            Stmt other = null;
            if (p < t.Count && t[p].Is("ELSE")) { p++; other = Statement(t, ref p); }
            return new IfStmt(cond, then, other);
        }
        if (first.Is("BEGIN") && !(p + 1 < t.Count && t[p + 1].Is("TRAN", "TRANSACTION")))
        {
            p++;
            var body = new List<Stmt>();
            while (p < t.Count && !t[p].Is("END"))
            {
                if (t[p].IsOp(";")) { p++; continue; }
                body.Add(Statement(t, ref p));
            }
            p++;
            return new Block(body);
        }
        if ((first.Is("CREATE", "ALTER") && p + 1 < t.Count && t[p + 1].Is("PROC", "PROCEDURE", "OR"))
            || (first.Is("CREATE", "ALTER") && p + 1 < t.Count && t[p + 1].Is("VIEW")))
        {
            var all = t.GetRange(p, t.Count - p);
            p = t.Count;
            return new Simple(all);
        }
        int start = p++;
        Until(t, ref p, first.Up);
        return new Simple(t.GetRange(start, p - start));
    }

    /// <summary>Reads up to where the next statement starts, at parenthesis depth 0.</summary>
    static List<Tok> Until(List<Tok> t, ref int p, string kind)
    {
        int start = p, depth = 0, cases = 0;
        bool sawSet = false, sawSelect = false, sawValues = false;
        for (; p < t.Count; p++)
        {
            var k = t[p];
            if (k.IsOp("(")) { depth++; continue; }
            if (k.IsOp(")")) { depth--; continue; }
            if (depth > 0) continue;
            if (k.IsOp(";")) break;
            if (k.Is("CASE")) { cases++; continue; }
            if (k.Is("VALUES")) sawValues = true;
            if (k.Kind != K.Word || !Starters.Contains(k.Up)) continue;
            if (cases > 0 && k.Is("END")) { cases--; continue; }
            if (cases > 0 && k.Is("ELSE")) continue;
            var prev = p > start ? t[p - 1] : null;
            if (k.Is("SELECT"))
            {
                if (prev != null && prev.Is("UNION", "ALL", "EXCEPT", "INTERSECT")) continue;
                if (kind == "INSERT" && !sawSelect && !sawValues) { sawSelect = true; continue; }
                if (kind == "WITH" && !sawSelect) { sawSelect = true; continue; }
            }
            if (k.Is("SET") && kind == "UPDATE" && !sawSet) { sawSet = true; continue; }
            if (k.Is("WITH") && p + 1 < t.Count && t[p + 1].IsOp("(")) continue;
            if (k.Is("INSERT", "UPDATE", "DELETE") && kind == "WITH" && !sawSelect) { sawSelect = true; continue; }
            if (kind == "IF" && p == start) continue;
            break;
        }
        return t.GetRange(start, p - start);
    }
}

/// <summary>One session's state: its current database on an open SQLite connection.</summary>
public class Engine : IDisposable
{
    readonly Server _s;
    SqliteConnection _c;
    string _loginDb;
    readonly HashSet<string> _attached = new(StringComparer.OrdinalIgnoreCase);
    public string Database { get; private set; }
    public int Spid { get; }
    long _rowCount;

    public Engine(Server s) { _s = s; Spid = s.NextSpid(); }
    public void Dispose() => _c?.Dispose();

    public void Use(string db, TdsWriter w)
    {
        var name = _s.CanonicalName(db) ?? throw new SqlError(911, $"Database '{db}' does not exist. Make sure that the name is entered correctly.");
        _c?.Dispose();
        _attached.Clear();
        _c = _s.Open(name);
        w?.EnvChange(1, name, Database ?? "");
        Database = name;
        _loginDb ??= name;
    }

    public void Reset() { if (!string.Equals(Database, _loginDb, StringComparison.OrdinalIgnoreCase)) Use(_loginDb, null); }

    // ---- requests ----

    public void RunBatch(string sql, TdsWriter w)
    {
        var ctx = new Ctx(w, false);
        // Any error ends the rest of the batch here. SQL Server, with XACT_ABORT off, goes on to
        // the next statement after many errors, such as a constraint violation.
        try { Run(Parser.Parse(Lexer.Tokenize(sql)), ctx); w.Done(0, 0); }
        catch (Exception ex) { Fail(ex, w); }
    }

    public void RunRpc(string proc, List<Arg> args, TdsWriter w)
    {
        var ctx = new Ctx(w, true);
        try
        {
            ctx.Return = CallProc(proc, args, ctx);
            w.ReturnStatus(ctx.Return ?? 0);
            w.Done(0, 0, 0xFE);
        }
        catch (Exception ex) { Fail(ex, w); }
    }

    void Fail(Exception ex, TdsWriter w)
    {
        var (num, msg) = ex switch
        {
            SqlError e => (e.Number, e.Message),
            SqliteException e => Translate(e.Message),
            _ => (50000, ex.Message),
        };
        // Every error goes out with severity 16, whatever its number. SQL Server gives each error
        // its own severity, for example 14 for a UNIQUE KEY violation.
        w.Message(true, num, 16, msg, _s.Name);
        w.Done(2, 0);
    }

    static (int, string) Translate(string m)
    {
        m = m.Replace("SQLite Error 1: ", "").Trim('\'', '.');
        if (m.StartsWith("no such table: ")) return (208, $"Invalid object name '{m[15..]}'.");
        if (m.StartsWith("no such column: ")) return (207, $"Invalid column name '{m[16..]}'.");
        if (m.Contains("UNIQUE constraint failed")) return (2627, "Violation of UNIQUE KEY constraint. " + m);
        if (m.Contains("NOT NULL constraint failed")) return (515, "Cannot insert the value NULL into column. " + m);
        return (50000, m);
    }

    public class Ctx
    {
        public TdsWriter W;
        public bool InProc;
        public Dictionary<string, object> Vars = new(StringComparer.OrdinalIgnoreCase);
        public Dictionary<string, string> Types = new(StringComparer.OrdinalIgnoreCase);
        public int? Return;
        public Ctx(TdsWriter w, bool inProc) { W = w; InProc = inProc; }
        public byte DoneToken => InProc ? (byte)0xFF : (byte)0xFD;
    }

    void Run(List<Stmt> stmts, Ctx ctx)
    {
        foreach (var s in stmts)
        {
            if (ctx.Return != null) return;
            Run(s, ctx);
        }
    }

    void Run(Stmt s, Ctx ctx)
    {
        switch (s)
        {
            case Block b: Run(b.Body, ctx); break;
            case IfStmt i:
                if (Values.Truthy(Scalar(Tokens("CASE WHEN"), i.Cond, Tokens("THEN 1 ELSE 0 END"), ctx))) Run(i.Then, ctx);
                else if (i.Else != null) Run(i.Else, ctx);
                break;
            case Simple x: Simple(x.T, ctx); break;
        }
    }

    static List<Tok> Tokens(string sql) => Lexer.Tokenize(sql);

    void Simple(List<Tok> t, Ctx ctx)
    {
        var f = t[0];
        var rest = t.Skip(1).ToList();
        switch (f.Up)
        {
            case "DECLARE": Declare(rest, ctx); return;
            case "SET": SetVar(rest, ctx); return;
            case "RETURN":
                ctx.Return = rest.Count > 0 ? (int)Convert.ToInt64(Scalar(rest, ctx) ?? 0L) : 0;
                return;
            case "USE": Use(rest[0].Text, ctx.W); return;
            case "PRINT": ctx.W.Message(false, 0, 0, Values.ToText(Scalar(rest, ctx)), _s.Name); return;
            case "EXEC": case "EXECUTE": Exec(rest, ctx); return;
            // Transaction statements do nothing here: every statement keeps its changes at once,
            // ROLLBACK undoes nothing, and @@TRANCOUNT stays 0, unlike SQL Server.
            case "BEGIN": case "COMMIT": case "ROLLBACK": return;
            case "RAISERROR":
            {
                // Only the message and the severity are read. The state and any substitution
                // arguments are dropped, so %s or %d stay in the text as written. Severity above
                // 10 ends the batch, whereas SQL Server goes on after such a RAISERROR outside
                // TRY.
                var args = Split(rest.Skip(1).Take(rest.Count - 2).ToList());
                var msg = Values.ToText(Scalar(args[0], ctx));
                if (args.Count > 1 && Convert.ToInt64(Scalar(args[1], ctx)) > 10) throw new SqlError(50000, msg);
                ctx.W.Message(false, 50000, 0, msg, _s.Name);
                return;
            }
            case "THROW":
            {
                var args = Split(rest);
                throw new SqlError((int)Convert.ToInt64(Scalar(args[0], ctx)), Values.ToText(Scalar(args[1], ctx)));
            }
            case "CREATE" when rest.Count > 0 && rest[0].Is("DATABASE"): _s.CreateDatabase(rest[1].Text); return;
            case "DROP" when rest.Count > 0 && rest[0].Is("DATABASE"):
                foreach (var n in Split(rest.Skip(1).Where(x => !x.Is("IF", "EXISTS")).ToList())) _s.DropDatabase(n[0].Text);
                return;
            case "CREATE" or "ALTER" when rest.Count > 0 && rest[0].Is("PROC", "PROCEDURE", "OR"): CreateProc(rest, ctx); return;
            case "DROP" when rest.Count > 0 && rest[0].Is("PROC", "PROCEDURE"):
            {
                var names = rest.Skip(1).Where(x => !x.Is("IF", "EXISTS") && !x.IsOp(",")).ToList();
                foreach (var n in names)
                {
                    if (Server.Exec(_c, "DELETE FROM __procs WHERE name = @p0", n.Last) == 0 && !rest.Any(x => x.Is("EXISTS")))
                        throw new SqlError(3701, $"Cannot drop the procedure '{n.Last}', because it does not exist or you do not have permission.");
                }
                return;
            }
            // TRUNCATE becomes a plain DELETE, so an AUTOINCREMENT column keeps counting from its
            // old high value, whereas SQL Server's TRUNCATE TABLE resets the identity to its seed.
            case "TRUNCATE": t = Tokens("DELETE FROM").Concat(rest.Skip(1)).ToList(); break;
        }
        if (f.Is("SELECT") && IsAssignment(t)) { SelectAssign(t, ctx); return; }
        var sql = Render(t, ctx, out var vars);
        using var cmd = Command(sql, vars, ctx);
        if (f.Is("SELECT") || (f.Is("WITH") && !t.Any(x => x.Is("INSERT", "UPDATE", "DELETE"))))
        {
            using var r = cmd.ExecuteReader();
            var (cols, rows) = Read(r, CastTypes(t));
            ctx.W.Result(cols, rows);
            _rowCount = rows.Count;
            ctx.W.Done(0x11, rows.Count, ctx.DoneToken);
        }
        else
        {
            _rowCount = Math.Max(0, cmd.ExecuteNonQuery());
            var command = t.Select(x => x.Up).FirstOrDefault(x => x is "INSERT" or "UPDATE" or "DELETE");
            if (command != null) ctx.W.Done(0x11, _rowCount, ctx.DoneToken, command switch { "INSERT" => 0xC3, "DELETE" => 0xC4, _ => 0xC5 });
        }
    }

    static List<List<Tok>> Split(List<Tok> t)
    {
        var parts = new List<List<Tok>> { new() };
        int depth = 0;
        foreach (var k in t)
        {
            if (k.IsOp("(")) depth++;
            if (k.IsOp(")")) depth--;
            if (depth == 0 && k.IsOp(",")) { parts.Add(new()); continue; }
            parts[^1].Add(k);
        }
        return parts;
    }

    void Declare(List<Tok> t, Ctx ctx)
    {
        foreach (var d in Split(t))
        {
            var name = d[0].Text;
            int eq = d.FindIndex(x => x.IsOp("="));
            var type = string.Join("", (eq < 0 ? d.Skip(1) : d.Skip(1).Take(eq - 1)).Where(x => !x.Is("AS")).Select(x => x.Text));
            ctx.Types[name] = type;
            ctx.Vars[name] = eq < 0 ? null : Values.Coerce(Scalar(d.Skip(eq + 1).ToList(), ctx), type);
        }
    }

    void SetVar(List<Tok> t, Ctx ctx)
    {
        // Options such as NOCOUNT are skipped without effect, so row counts are still sent after
        // each SELECT, INSERT, UPDATE and DELETE.
        if (t.Count == 0 || t[0].Kind != K.Var) return; // SET NOCOUNT ON and other options
        var name = t[0].Text;
        if (!ctx.Vars.ContainsKey(name)) throw new SqlError(137, $"Must declare the scalar variable \"{name}\".");
        var expr = t.Skip(2).ToList();
        if (t[1].Text is "+=" or "-=")
            expr = new List<Tok> { t[0], new Tok(K.Op, t[1].Text[..1]), new Tok(K.Op, "(") }.Concat(expr).Append(new Tok(K.Op, ")")).ToList();
        ctx.Vars[name] = Values.Coerce(Scalar(expr, ctx), ctx.Types.GetValueOrDefault(name));
    }

    static bool IsAssignment(List<Tok> t)
    {
        int i = 1;
        if (i < t.Count && t[i].Is("TOP")) i += t[i + 1].IsOp("(") ? 4 : 2;
        return i + 1 < t.Count && t[i].Kind == K.Var && t[i + 1].IsOp("=");
    }

    /// <summary>SELECT @a = x, @b = y FROM …: the variables take the last row's values.</summary>
    void SelectAssign(List<Tok> t, Ctx ctx)
    {
        var targets = new List<string>();
        var q = new List<Tok>();
        int depth = 0;
        for (int i = 0; i < t.Count; i++)
        {
            var k = t[i];
            if (k.IsOp("(")) depth++;
            if (k.IsOp(")")) depth--;
            bool itemStart = depth == 0 && (i > 0 && (t[i - 1].Is("SELECT") || t[i - 1].IsOp(",") || (i > 1 && t[i - 2].Is("TOP"))));
            if (itemStart && k.Kind == K.Var && i + 1 < t.Count && t[i + 1].IsOp("=")) { targets.Add(k.Text); i++; continue; }
            q.Add(k);
        }
        using var cmd = Command(Render(q, ctx, out var vars), vars, ctx);
        using var r = cmd.ExecuteReader();
        int rows = 0;
        while (r.Read())
        {
            rows++;
            for (int i = 0; i < targets.Count; i++)
                ctx.Vars[targets[i]] = Values.Coerce(r.IsDBNull(i) ? null : r.GetValue(i), ctx.Types.GetValueOrDefault(targets[i]));
        }
        _rowCount = rows;
    }

    object Scalar(List<Tok> expr, Ctx ctx) => Scalar(new List<Tok>(), expr, new List<Tok>(), ctx);

    object Scalar(List<Tok> before, List<Tok> expr, List<Tok> after, Ctx ctx)
    {
        var t = Tokens("SELECT").Concat(before).Concat(expr).Concat(after).ToList();
        using var cmd = Command(Render(t, ctx, out var vars), vars, ctx);
        var v = cmd.ExecuteScalar();
        return v is DBNull ? null : v;
    }

    SqliteCommand Command(string sql, HashSet<string> vars, Ctx ctx)
    {
        var cmd = _c.CreateCommand();
        cmd.CommandText = sql;
        foreach (var v in vars)
        {
            object value;
            if (v.StartsWith("@@")) value = Global(v);
            else if (!ctx.Vars.TryGetValue(v, out value)) { cmd.Dispose(); throw new SqlError(137, $"Must declare the scalar variable \"{v}\"."); }
            cmd.Parameters.AddWithValue(v.StartsWith("@@") ? "@__" + v[2..] : v, value ?? DBNull.Value);
        }
        return cmd;
    }

    object Global(string name) => name.ToUpperInvariant() switch
    {
        "@@VERSION" => Catalog.VersionString(),
        "@@SERVERNAME" => _s.Name,
        "@@SERVICENAME" => "MSSQLSERVER",
        "@@SPID" => (long)Spid,
        "@@ROWCOUNT" => _rowCount,
        "@@IDENTITY" => Convert.ToInt64(new SqliteCommand("SELECT last_insert_rowid()", _c).ExecuteScalar()),
        "@@TRANCOUNT" or "@@ERROR" => 0L,
        "@@LANGUAGE" => "us_english",
        "@@CPU_BUSY" => Catalog.CpuTicks(true),
        "@@IDLE" => Catalog.CpuTicks(false),
        _ => throw new SqlError(137, $"Must declare the scalar variable \"{name}\"."),
    };

    /// <summary>The T-SQL types of select-list items that are CAST or CONVERT expressions, by position.</summary>
    static string[] CastTypes(List<Tok> t)
    {
        var items = new List<string>();
        int depth = 0, start = 1;
        string type = null;
        for (int i = 1; i <= t.Count; i++)
        {
            var k = i < t.Count ? t[i] : new Tok(K.Op, ",");
            if (k.IsOp("(")) depth++;
            if (k.IsOp(")")) depth--;
            if (depth == 1 && k.Is("AS") && t[start].Is("CAST", "TRY_CAST")) type = t[i + 1].Text;
            if (depth == 1 && i == start + 2 && t[start].Is("CONVERT")) type = k.Text;
            if (depth == 0 && (k.IsOp(",") || k.Is("FROM", "WHERE", "INTO", "UNION", "ORDER", "GROUP")))
            {
                items.Add(type);
                type = null;
                start = i + 1;
                if (!k.IsOp(",")) break;
            }
        }
        return items.ToArray();
    }

    static (List<Column>, List<object[]>) Read(SqliteDataReader r, string[] castTypes = null)
    {
        int n = r.FieldCount;
        var decl = new string[n];
        var rows = new List<object[]>();
        while (r.Read())
        {
            var row = new object[n];
            for (int i = 0; i < n; i++)
            {
                if (rows.Count == 0) decl[i] = castTypes?.ElementAtOrDefault(i) ?? r.GetDataTypeName(i);
                row[i] = r.IsDBNull(i) ? null : r.GetValue(i);
            }
            rows.Add(row);
        }
        var cols = new List<Column>();
        for (int i = 0; i < n; i++)
        {
            // The decimal scale is the largest count of digits after the point among the returned
            // values, at most 10, not the declared scale that SQL Server reports. For example, 1.5
            // and 2.125 give a scale of 3.
            var type = Values.TdsType(decl[i] ?? "", rows.Select(x => x[i]).Where(x => x != null).ToList());
            int scale = type == "decimal" ? rows.Select(x => x[i]).Where(x => x != null).Select(x => Math.Max(0, Values.ToText(x).Length - Values.ToText(x).IndexOf('.') - 1) * (Values.ToText(x).Contains('.') ? 1 : 0)).DefaultIfEmpty(0).Max() : 0;
            cols.Add(new Column(r.GetName(i), type, Math.Min(scale, 10)));
        }
        return (cols, rows);
    }

    // ---- procedures ----

    void CreateProc(List<Tok> t, Ctx ctx)
    {
        int i = 0;
        while (!t[i].Is("PROC", "PROCEDURE")) i++;
        var name = t[i + 1].Last;
        int asAt = t.FindIndex(i + 2, x => x.Is("AS"));
        var pars = t.GetRange(i + 2, asAt - i - 2);
        var body = t.GetRange(asAt + 1, t.Count - asAt - 1);
        Server.Exec(_c, "INSERT OR REPLACE INTO __procs(name, params, body, create_date) VALUES (@p0, @p1, @p2, @p3)",
            name, Join(pars), Join(body), Values.DateText(DateTime.Now));
    }

    /// <summary>Tokens back to T-SQL text, to keep a procedure in its database.</summary>
    static string Join(IEnumerable<Tok> t) => string.Join(" ", t.Select(k => k.Kind switch
    {
        K.Str => "N'" + k.Text.Replace("'", "''") + "'",
        K.Ident => "[" + k.Text + "]",
        K.Name => string.Join(".", k.Parts.Select(p => p == "" || p == "*" ? p : "[" + p + "]")),
        _ => k.Text,
    }));

    void Exec(List<Tok> t, Ctx ctx)
    {
        string target = null;
        if (t.Count > 1 && t[0].Kind == K.Var && t[1].IsOp("=")) { target = t[0].Text; t = t.Skip(2).ToList(); }
        if (t[0].IsOp("("))
        {
            var text = Values.ToText(Scalar(t.Skip(1).Take(t.Count - 2).ToList(), ctx));
            Run(Parser.Parse(Lexer.Tokenize(text)), new Ctx(ctx.W, ctx.InProc));
            return;
        }
        var args = new List<Arg>();
        foreach (var a in Split(t.Skip(1).ToList()).Where(a => a.Count > 0))
        {
            // OUTPUT is dropped, so a procedure's changes to its parameters never reach the
            // caller's variables, whereas SQL Server copies output parameters back.
            var e = a.Where(x => !x.Is("OUTPUT", "OUT")).ToList();
            string name = e.Count > 1 && e[0].Kind == K.Var && e[1].IsOp("=") ? e[0].Text : null;
            if (name != null) e = e.Skip(2).ToList();
            bool dflt = e.Count == 1 && e[0].Is("DEFAULT");
            args.Add(new Arg(name, dflt ? null : Scalar(e, ctx), dflt));
        }
        var r = CallProc(t[0].Text, args, ctx);
        if (target != null) ctx.Vars[target] = (long)r;
    }

    int CallProc(string proc, List<Arg> args, Ctx outer)
    {
        var parts = proc.Split('.');
        var name = parts[^1].Trim('[', ']');
        switch (name.ToLowerInvariant())
        {
            case "sp_executesql":
            {
                var inner = new Ctx(outer.W, outer.InProc);
                // The second argument, the parameter definitions, is not read, so each value keeps
                // the type it came with and is not converted to the declared type as in SQL
                // Server.
                foreach (var a in args.Skip(2)) { inner.Vars[a.Name] = Values.Normalize(a.Value); inner.Types[a.Name] = ""; }
                Run(Parser.Parse(Lexer.Tokenize(Values.ToText(args[0].Value))), inner);
                return inner.Return ?? 0;
            }
            case "sp_msforeachdb":
            {
                var cmd = Values.ToText((args.FirstOrDefault(a => string.Equals(a.Name, "@command1", StringComparison.OrdinalIgnoreCase)) ?? args[0]).Value);
                var home = Database;
                try
                {
                    foreach (var db in _s.Databases())
                        Run(Parser.Parse(Lexer.Tokenize(cmd.Replace("?", db.Name))), new Ctx(outer.W, outer.InProc));
                }
                finally { Use(home, null); }
                return 0;
            }
        }
        string home2 = Database;
        if (parts.Length >= 3 && parts[^3] != "") Use(parts[^3].Trim('[', ']'), null);
        try
        {
            using var cmd = _c.CreateCommand();
            cmd.CommandText = "SELECT params, body FROM __procs WHERE name = @n";
            cmd.Parameters.AddWithValue("@n", name);
            string pars, body;
            using (var r = cmd.ExecuteReader())
            {
                if (!r.Read()) throw new SqlError(2812, $"Could not find stored procedure '{name}'.");
                pars = r.GetString(0); body = r.GetString(1);
            }
            var ctx = new Ctx(outer.W, true);
            var ptoks = Lexer.Tokenize(pars);
            if (ptoks.Count > 0 && ptoks[0].IsOp("(") && ptoks[^1].IsOp(")")) ptoks = ptoks.GetRange(1, ptoks.Count - 2);
            var declared = Split(ptoks).Where(p => p.Any(x => x.Kind == K.Var)).ToList();
            int pos = 0;
            foreach (var p in declared)
            {
                var pv = p.SkipWhile(x => x.Kind != K.Var).ToList();
                var pname = pv[0].Text;
                int eq = pv.FindIndex(x => x.IsOp("="));
                var type = string.Join("", (eq < 0 ? pv.Skip(1) : pv.Skip(1).Take(eq - 1)).Where(x => !x.Is("OUTPUT", "OUT", "READONLY", "AS")).Select(x => x.Text));
                var arg = args.FirstOrDefault(a => string.Equals(a.Name, pname, StringComparison.OrdinalIgnoreCase))
                          ?? (pos < args.Count && args[pos].Name == null ? args[pos] : null);
                pos++;
                object value;
                if (arg != null && !arg.IsDefault) value = Values.Normalize(arg.Value);
                else if (eq >= 0) value = Scalar(pv.Skip(eq + 1).Where(x => !x.Is("OUTPUT", "OUT", "READONLY")).ToList(), ctx);
                else throw new SqlError(201, $"Procedure or function '{name}' expects parameter '{pname}', which was not supplied.");
                ctx.Types[pname] = type;
                ctx.Vars[pname] = Values.Coerce(value, type);
            }
            foreach (var a in args.Where(a => a.Name != null && !ctx.Vars.ContainsKey(a.Name)))
                throw new SqlError(8145, $"{a.Name} is not a parameter for procedure {name}.");
            Run(Parser.Parse(Lexer.Tokenize(body)), ctx);
            return ctx.Return ?? 0;
        }
        finally { if (Database != home2) Use(home2, null); }
    }

    // ---- rewriting T-SQL into SQLite ----

    static readonly Dictionary<string, string> Renamed = new(StringComparer.OrdinalIgnoreCase)
    {
        ["ISNULL"] = "IFNULL", ["SCOPE_IDENTITY"] = "last_insert_rowid", ["CURRENT_TIMESTAMP"] = "GETDATE()",
        ["SYSDATETIME"] = "GETDATE",
    };

    static string Q(string ident) => "\"" + ident.Replace("\"", "\"\"") + "\"";

    public string Render(List<Tok> t, Ctx ctx, out HashSet<string> vars)
    {
        vars = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
        t = new List<Tok>(t);
        var sb = new StringBuilder();
        bool createTable = t.Count > 1 && t[0].Is("CREATE", "ALTER") && t[1].Is("TABLE");
        if (t.Count > 1 && ((t[0].Is("INSERT") && !t[1].Is("INTO")) || (t[0].Is("DELETE") && !t[1].Is("FROM"))))
            t.Insert(1, new Tok(K.Word, t[0].Is("INSERT") ? "INTO" : "FROM"));
        var limits = new List<(int depth, string limit)>();
        int depth = 0;
        for (int i = 0; i < t.Count; i++)
        {
            var k = t[i];
            string next = i + 1 < t.Count ? t[i + 1].Text : "";
            if (k.IsOp("(")) depth++;
            if (k.IsOp(")"))
            {
                while (limits.Count > 0 && limits[^1].depth == depth) { sb.Append(limits[^1].limit); limits.RemoveAt(limits.Count - 1); }
                depth--;
            }
            switch (k.Kind)
            {
                case K.Str: sb.Append('\'').Append(k.Text.Replace("'", "''")).Append('\''); break;
                case K.Var:
                    vars.Add(k.Text);
                    sb.Append(k.Text.StartsWith("@@") ? "@__" + k.Text[2..] : k.Text);
                    break;
                case K.Ident: sb.Append(Q(k.Text)); break;
                case K.Name:
                    sb.Append(Resolve(k.Parts));
                    // Arguments of a catalog function such as sys.dm_io_virtual_file_stats(NULL, NULL) are not used.
                    if (next == "(" && k.Parts[^2].Equals("sys", StringComparison.OrdinalIgnoreCase))
                    {
                        int d = 0;
                        do { i++; if (t[i].IsOp("(")) d++; else if (t[i].IsOp(")")) d--; } while (d > 0);
                    }
                    break;
                // The plus sign becomes concatenation only next to a string literal. Between two
                // text columns or variables it stays SQLite's numeric addition, whereas SQL Server
                // concatenates any two strings.
                case K.Op when k.Text == "+" && ((i > 0 && t[i - 1].Kind == K.Str) || (i + 1 < t.Count && t[i + 1].Kind == K.Str)):
                    sb.Append("||"); break;
                case K.Word when k.Is("TOP") && i > 0 && t[i - 1].Is("SELECT", "DISTINCT"):
                {
                    var n = t[i + 1].IsOp("(") ? t[i + 2] : t[i + 1];
                    i += t[i + 1].IsOp("(") ? 3 : 1;
                    var limitSql = " LIMIT " + (n.Kind == K.Var ? n.Text : n.Text);
                    if (n.Kind == K.Var) vars.Add(n.Text);
                    limits.Add((depth, limitSql));
                    continue;
                }
                case K.Word when k.Is("DATEDIFF", "DATEADD", "DATEPART", "DATENAME") && next == "(":
                    sb.Append(k.Text).Append("('").Append(t[i + 2].Text).Append("'");
                    i += 2;
                    break;
                case K.Word when k.Is("CONVERT") && next == "(":
                {
                    int j = i + 2, d = 0;
                    var type = new StringBuilder();
                    for (; !(d == 0 && t[j].IsOp(",")); j++) { if (t[j].IsOp("(")) d++; if (t[j].IsOp(")")) d--; type.Append(t[j].Text); }
                    sb.Append("CONVERT('").Append(type).Append("'");
                    i = j - 1;
                    break;
                }
                case K.Word when k.Is("AS") && IsCastType(t, i):
                {
                    sb.Append("AS ").Append(Values.Affinity(t[i + 1].Text));
                    i++;
                    if (i + 1 < t.Count && t[i + 1].IsOp("(")) i = t.FindIndex(i + 1, x => x.IsOp(")"));
                    continue;
                }
                case K.Word when createTable:
                    AppendDdl(t, ref i, sb, depth);
                    break;
                case K.Word when Renamed.TryGetValue(k.Text, out var r): sb.Append(r); break;
                default: sb.Append(k.Text); break;
            }
            sb.Append(' ');
        }
        foreach (var l in limits.AsEnumerable().Reverse()) sb.Append(l.limit);
        return sb.ToString();
    }

    static bool IsCastType(List<Tok> t, int i)
    {
        if (i + 1 >= t.Count || t[i + 1].Kind != K.Word) return false;
        int d = 0;
        for (int j = i - 1; j >= 0; j--)
        {
            if (t[j].IsOp(")")) d++;
            if (t[j].IsOp("(")) { if (d == 0) return j > 0 && t[j - 1].Is("CAST", "TRY_CAST"); d--; }
        }
        return false;
    }

    /// <summary>Column definitions: T-SQL types kept, text compared case-insensitively, IDENTITY as SQLite's.</summary>
    static void AppendDdl(List<Tok> t, ref int i, StringBuilder sb, int depth)
    {
        var k = t[i];
        if (k.Is("CLUSTERED", "NONCLUSTERED", "ROWGUIDCOL")) return;
        if (k.Is("ON") && depth == 0) { i = t.Count; return; }
        // Seed and increment are ignored, so numbering starts at 1 and steps by 1. The identity
        // column is made the primary key, and any other PRIMARY KEY in the statement becomes
        // UNIQUE, whereas SQL Server keeps them apart.
        if (k.Is("IDENTITY"))
        {
            if (i + 1 < t.Count && t[i + 1].IsOp("(")) i = t.FindIndex(i + 1, x => x.IsOp(")"));
            sb.Append("PRIMARY KEY AUTOINCREMENT");
            int end = i + 1, d = 0;
            for (; end < t.Count && !(d == 0 && (t[end].IsOp(",") || t[end].IsOp(")"))); end++)
            {
                if (t[end].IsOp("(")) d++;
                if (t[end].IsOp(")")) d--;
                if (t[end].Is("PRIMARY") && t[end + 1].Is("KEY")) { t[end] = new Tok(K.Word, ""); t[end + 1] = new Tok(K.Word, ""); }
            }
            for (int j = 0; j < t.Count; j++)
                if (t[j].Is("PRIMARY") && j + 1 < t.Count && t[j + 1].Is("KEY")) { t[j] = new Tok(K.Word, "UNIQUE"); t[j + 1] = new Tok(K.Word, ""); }
            return;
        }
        if (k.Is("DEFAULT") && i + 2 < t.Count && t[i + 1].Kind == K.Word && t[i + 2].IsOp("("))
        {
            int j = i + 2, d = 0;
            do { if (t[j].IsOp("(")) d++; if (t[j].IsOp(")")) d--; j++; } while (d > 0);
            t.Insert(j, new Tok(K.Word, ")"));
            sb.Append("DEFAULT (");
            return;
        }
        bool isType = i > 0 && (t[i - 1].Kind is K.Ident || (t[i - 1].Kind == K.Word && !t[i - 1].Is("TABLE", "KEY", "CONSTRAINT", "ADD", "COLUMN", "DEFAULT", "NOT", "NULL", "PRIMARY", "UNIQUE", "REFERENCES")));
        if (isType && Values.Affinity(k.Text) == "INTEGER")
        {
            int end = i + 1, d = 0;
            for (; end < t.Count && !(d == 0 && (t[end].IsOp(",") || t[end].IsOp(")"))); end++) { if (t[end].IsOp("(")) d++; if (t[end].IsOp(")")) d--; }
            if (t.GetRange(i, end - i).Any(x => x.Is("IDENTITY"))) { sb.Append("INTEGER"); return; }
        }
        // SQLite's NOCASE folds only ASCII letters, so accented or other non-ASCII text compares
        // case-sensitively, unlike SQL Server's case-insensitive collations.
        if (isType && Values.Affinity(k.Text) == "TEXT" && !k.Is("uniqueidentifier", "datetime", "datetime2", "date", "smalldatetime", "time"))
        {
            sb.Append(k.Text);
            if (i + 1 < t.Count && t[i + 1].IsOp("("))
            {
                int close = t.FindIndex(i + 1, x => x.IsOp(")"));
                if (!t[i + 2].Is("MAX")) sb.Append('(').Append(string.Join("", t.GetRange(i + 2, close - i - 2).Select(x => x.Text))).Append(')');
                i = close;
            }
            sb.Append(" COLLATE NOCASE");
            return;
        }
        if (Renamed.TryGetValue(k.Text, out var r)) { sb.Append(r); return; }
        sb.Append(k.Text);
    }

    /// <summary>db.schema.object, db..object, schema.object: tables of other databases are attached, sys views filled.</summary>
    string Resolve(string[] parts)
    {
        int n = parts.Length;
        if (parts[^1] == "*") return string.Join(".", parts[..^1].Select(Q)) + ".*";
        string db = n >= 3 ? parts[n - 3] : null, schema = parts[n - 2], obj = parts[n - 1];
        bool catalog = schema.Equals("sys", StringComparison.OrdinalIgnoreCase) || schema.Equals("INFORMATION_SCHEMA", StringComparison.OrdinalIgnoreCase);
        // A schema other than dbo is written as SQLite's database prefix, so it names an attached
        // database here, not a schema inside the current database as in SQL Server.
        if (n == 2 && !catalog && !schema.Equals("dbo", StringComparison.OrdinalIgnoreCase) && schema != "") return Q(schema) + "." + Q(obj);
        if (db != null && db != "")
        {
            db = _s.CanonicalName(db) ?? throw new SqlError(911, $"Database '{db}' does not exist. Make sure that the name is entered correctly.");
            if (db.Equals(Database, StringComparison.OrdinalIgnoreCase)) db = null;
        }
        if (catalog) return Catalog.Fill(_c, _s, this, db ?? Database, schema.ToLowerInvariant() + "." + obj.ToLowerInvariant());
        if (db == null || db == "") return Q(obj);
        if (_attached.Add(db)) Server.Exec(_c, $"ATTACH DATABASE @p0 AS {Q(db)}", _s.FileOf(db));
        return Q(db) + "." + Q(obj);
    }
}
