// Stand-in for Microsoft SQL Server, for running and testing the project where no SQL Server can be
// had: a TDS 7.4 server on a loopback port whose databases are SQLite files in its --data folder.
// Start: dotnet SqlServerStandIn.dll --port 14330 --data DIR --user sa --password PW
using System.Net;
using System.Net.Sockets;
using Microsoft.Data.Sqlite;

namespace SqlServerStandIn;

public class Server
{
    public static readonly Version ProductVersion = new(16, 0, 1000);
    public string DataDir, User, Password;
    public string Name => Environment.MachineName;
    public int Port;
    public readonly DateTime StartTime = DateTime.Now;
    int _spid = 50;
    public int NextSpid() => Interlocked.Increment(ref _spid);

    public static void Main(string[] args)
    {
        var a = new Dictionary<string, string>();
        for (int i = 0; i + 1 < args.Length; i += 2) a[args[i].TrimStart('-').ToLowerInvariant()] = args[i + 1];
        var server = new Server
        {
            Port = int.Parse(a.GetValueOrDefault("port", "14330")),
            DataDir = Path.GetFullPath(a.GetValueOrDefault("data", "data")),
            User = a.GetValueOrDefault("user", "sa"),
            Password = a.GetValueOrDefault("password", ""),
        };
        server.Start();
        // Accepts connections only on the loopback address, whereas SQL Server can also listen on
        // other network addresses.
        var listener = new TcpListener(IPAddress.Loopback, server.Port);
        listener.Start();
        Console.WriteLine($"SQL Server stand-in listening on 127.0.0.1,{server.Port}, data in {server.DataDir}");
        while (true)
        {
            var client = listener.AcceptTcpClient();
            client.NoDelay = true;
            new Thread(new TdsSession(client, server).Run) { IsBackground = true }.Start();
        }
    }

    /// <summary>Makes master (which lists the databases) and the other system databases; tempdb starts empty.</summary>
    public void Start()
    {
        Directory.CreateDirectory(DataDir);
        File.Delete(FileOf("tempdb"));
        using var c = Open("master");
        Exec(c, "CREATE TABLE IF NOT EXISTS __databases(database_id INTEGER PRIMARY KEY, name TEXT UNIQUE COLLATE NOCASE, create_date TEXT)");
        foreach (var db in new[] { "master", "tempdb", "model", "msdb" }) CreateDatabase(db, c);
        Exec(c, "UPDATE __databases SET create_date = @p0 WHERE name = 'tempdb'", Values.DateText(StartTime));
    }

    public string FileOf(string db) => Path.Combine(DataDir, db.ToLowerInvariant() + ".db");

    public SqliteConnection Open(string db)
    {
        var c = new SqliteConnection(new SqliteConnectionStringBuilder { DataSource = FileOf(db), DefaultTimeout = 30, Pooling = false }.ToString());
        c.Open();
        Functions.Register(c, this);
        return c;
    }

    public static long Exec(SqliteConnection c, string sql, params object[] p)
    {
        using var cmd = c.CreateCommand();
        cmd.CommandText = sql;
        for (int i = 0; i < p.Length; i++) cmd.Parameters.AddWithValue("@p" + i, p[i] ?? DBNull.Value);
        return cmd.ExecuteNonQuery();
    }

    public List<(long Id, string Name, string Created)> Databases()
    {
        using var c = Open("master");
        using var cmd = c.CreateCommand();
        cmd.CommandText = "SELECT database_id, name, create_date FROM __databases ORDER BY database_id";
        using var r = cmd.ExecuteReader();
        var list = new List<(long, string, string)>();
        while (r.Read()) list.Add((r.GetInt64(0), r.GetString(1), r.GetString(2)));
        return list;
    }

    public string CanonicalName(string db) =>
        Databases().FirstOrDefault(d => string.Equals(d.Name, db, StringComparison.OrdinalIgnoreCase)).Name;

    public void CreateDatabase(string name, SqliteConnection master = null)
    {
        var c = master ?? Open("master");
        try
        {
            if (CanonicalName(name) != null && master == null)
                throw new SqlError(1801, $"Database '{name}' already exists. Choose a different database name.");
            Exec(c, "INSERT OR IGNORE INTO __databases(name, create_date) VALUES (@p0, @p1)", name, Values.DateText(DateTime.Now));
            using var db = Open(name);
            Exec(db, "CREATE TABLE IF NOT EXISTS __procs(name TEXT PRIMARY KEY COLLATE NOCASE, params TEXT, body TEXT, create_date TEXT)");
        }
        finally { if (master == null) c.Dispose(); }
    }

    public void DropDatabase(string name)
    {
        // Any database listed in master can be dropped here, the system databases included,
        // whereas SQL Server refuses to drop master, model, msdb or tempdb.
        var canonical = CanonicalName(name) ?? throw new SqlError(3701, $"Cannot drop the database '{name}', because it does not exist or you do not have permission.");
        using (var c = Open("master")) Exec(c, "DELETE FROM __databases WHERE name = @p0", canonical);
        SqliteConnection.ClearAllPools();
        File.Delete(FileOf(canonical));
    }
}
