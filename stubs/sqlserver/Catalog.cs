// Stand-in for Microsoft SQL Server: the catalog views and server properties the project's queries
// read, filled at each use from the stand-in's own databases and from this machine.
using System.Runtime.InteropServices;
using Microsoft.Data.Sqlite;

namespace SqlServerStandIn;

public static class Catalog
{
    record View(string Columns, bool PerDatabase, Func<Server, SqliteConnection, string, IEnumerable<object[]>> Rows);

    static readonly Dictionary<string, View> Views = new()
    {
        ["sys.databases"] = new("name nvarchar(128), database_id int, create_date datetime, compatibility_level int, collation_name nvarchar(128), " +
                                "state int, state_desc nvarchar(60), recovery_model int, recovery_model_desc nvarchar(60), user_access_desc nvarchar(60)",
            false, (s, c, db) => s.Databases().Select(d => new object[]
                { d.Name, d.Id, d.Created, 160L, "SQL_Latin1_General_CP1_CI_AS", 0L, "ONLINE", 3L, "SIMPLE", "MULTI_USER" })),
        ["sys.objects"] = new(ObjectColumns, true, (s, c, db) => Objects(s, c, db)),
        ["sys.tables"] = new(ObjectColumns, true, (s, c, db) => Objects(s, c, db).Where(o => (string)o[3] == "U")),
        ["sys.views"] = new(ObjectColumns, true, (s, c, db) => Objects(s, c, db).Where(o => (string)o[3] == "V")),
        ["sys.procedures"] = new(ObjectColumns, true, (s, c, db) => Objects(s, c, db).Where(o => (string)o[3] == "P")),
        ["information_schema.tables"] = new("TABLE_CATALOG nvarchar(128), TABLE_SCHEMA nvarchar(128), TABLE_NAME nvarchar(128), TABLE_TYPE varchar(10)",
            true, (s, c, db) => Objects(s, c, db).Where(o => (string)o[3] is "U" or "V")
                .Select(o => new object[] { db, "dbo", o[0], (string)o[3] == "U" ? "BASE TABLE" : "VIEW" })),
        ["sys.schemas"] = new("name nvarchar(128), schema_id int, principal_id int", true,
            (s, c, db) => new[] { new object[] { "dbo", 1L, 1L }, new object[] { "guest", 2L, 2L }, new object[] { "INFORMATION_SCHEMA", 3L, 3L }, new object[] { "sys", 4L, 4L } }),
        ["sys.database_files"] = new("file_id int, type int, type_desc nvarchar(60), name nvarchar(128), physical_name nvarchar(260), state_desc nvarchar(60), size int",
            true, (s, c, db) => new[]
            {
                new object[] { 1L, 0L, "ROWS", db, s.FileOf(db), "ONLINE", Pages(s.FileOf(db)) },
                new object[] { 2L, 1L, "LOG", db + "_log", s.FileOf(db) + "-journal", "ONLINE", Pages(s.FileOf(db) + "-journal") },
            }),
        ["sys.dm_db_partition_stats"] = new("object_id int, index_id int, row_count bigint, used_page_count bigint, reserved_page_count bigint",
            true, (s, c, db) => PartitionStats(s, c, db)),
        ["sys.dm_os_host_info"] = new("host_platform nvarchar(256), host_distribution nvarchar(256), host_release nvarchar(256), host_sku int, os_language_version int",
            false, (s, c, db) => new[] { new object[] { "Linux", OsRelease("NAME"), OsRelease("VERSION_ID"), 0L, 1033L } }),
        ["sys.dm_os_sys_info"] = new("cpu_count int, physical_memory_kb bigint, sqlserver_start_time datetime, ms_ticks bigint",
            false, (s, c, db) => new[] { new object[] { (long)Environment.ProcessorCount, MemInfo("MemTotal"), Values.DateText(s.StartTime), Environment.TickCount64 } }),
        ["sys.dm_os_sys_memory"] = new("total_physical_memory_kb bigint, available_physical_memory_kb bigint, system_memory_state_desc nvarchar(256)",
            false, (s, c, db) => new[] { new object[] { MemInfo("MemTotal"), MemInfo("MemAvailable"), "Available physical memory is high" } }),
        ["sys.dm_io_virtual_file_stats"] = new("database_id int, file_id int, num_of_bytes_read bigint, num_of_bytes_written bigint",
            false, (s, c, db) => new[] { new object[] { 1L, 1L, ProcessIo("read_bytes"), ProcessIo("write_bytes") } }),
        ["sys.configurations"] = new("configuration_id int, name nvarchar(35), value bigint, minimum bigint, maximum bigint, value_in_use bigint, description nvarchar(255)",
            false, (s, c, db) => new[]
            {
                new object[] { 1543L, "min server memory (MB)", 0L, 0L, MemoryMb(), 0L, "Minimum size of server memory (MB)" },
                new object[] { 1544L, "max server memory (MB)", MemoryMb(), 128L, MemoryMb(), MemoryMb(), "Maximum size of server memory (MB)" },
            }),
    };

    const string ObjectColumns = "name nvarchar(128), object_id int, schema_id int, type char(2), type_desc nvarchar(60), create_date datetime, modify_date datetime, is_ms_shipped bit";

    /// <summary>Fills the view's temporary table for this statement and names it.</summary>
    public static string Fill(SqliteConnection c, Server s, Engine e, string db, string view)
    {
        if (!Views.TryGetValue(view, out var v)) throw new SqlError(208, $"Invalid object name '{view}'.");
        var table = "\"" + (v.PerDatabase ? db + "." : "") + view + "\"";
        Server.Exec(c, $"CREATE TEMP TABLE IF NOT EXISTS {table}({string.Join(", ", v.Columns.Split(", ").Select(Collate))})");
        Server.Exec(c, $"DELETE FROM temp.{table}");
        var rows = v.Rows(s, c, db).ToList();
        int n = v.Columns.Split(", ").Length;
        foreach (var r in rows)
            Server.Exec(c, $"INSERT INTO temp.{table} VALUES ({string.Join(", ", Enumerable.Range(0, n).Select(i => "@p" + i))})", r);
        return "temp." + table;
    }

    /// <summary>
    /// SQLite's NOCASE folds only ASCII letters, so non-ASCII text still compares by case, unlike
    /// the case-insensitive collation these views report.
    /// </summary>
    static string Collate(string column) => Values.Affinity(column.Split(' ')[1].Split('(')[0]) == "TEXT" ? column + " COLLATE NOCASE" : column;

    /// <summary>Tables, views and procedures of a database; their ids are stable hashes of database and name.</summary>
    static IEnumerable<object[]> Objects(Server s, SqliteConnection current, string db)
    {
        var c = current.DataSource == s.FileOf(db) ? current : s.Open(db);
        try
        {
            var list = new List<object[]>();
            using var cmd = c.CreateCommand();
            cmd.CommandText = "SELECT name, CASE type WHEN 'table' THEN 'U' ELSE 'V' END, NULL FROM main.sqlite_master " +
                              "WHERE type IN ('table', 'view') AND name NOT LIKE 'sqlite%' AND name NOT LIKE '\\_\\_%' ESCAPE '\\' " +
                              "UNION ALL SELECT name, 'P', create_date FROM main.__procs";
            using var r = cmd.ExecuteReader();
            while (r.Read())
            {
                var type = r.GetString(1);
                var desc = type switch { "U" => "USER_TABLE", "V" => "VIEW", _ => "SQL_STORED_PROCEDURE" };
                var created = r.IsDBNull(2) ? null : r.GetString(2);
                // Every object gets schema 1, and tables and views get a NULL create_date, whereas
                // SQL Server keeps each object's schema and always has a creation date.
                list.Add(new object[] { r.GetString(0), Id(db, r.GetString(0)), 1L, type, desc, created, created, 0L });
            }
            return list;
        }
        finally { if (c != current) c.Dispose(); }
    }

    static long Pages(string file) => File.Exists(file) ? (new FileInfo(file).Length + 8191) / 8192 : 0;

    /// <summary>Rows and 8 KB pages of each table (index 0) and its indexes (2 on), from the bytes its values take.</summary>
    static IEnumerable<object[]> PartitionStats(Server s, SqliteConnection current, string db)
    {
        var c = current.DataSource == s.FileOf(db) ? current : s.Open(db);
        try
        {
            var list = new List<object[]>();
            foreach (var o in Objects(s, c, db).Where(o => (string)o[3] == "U"))
            {
                var table = "\"" + ((string)o[0]).Replace("\"", "\"\"") + "\"";
                var keys = new List<List<string>> { Columns(c, $"PRAGMA main.table_info({table})", 1) };
                foreach (var index in Columns(c, $"PRAGMA main.index_list({table})", 1))
                    keys.Add(Columns(c, $"PRAGMA main.index_info(\"{index}\")", 2));
                for (int i = 0; i < keys.Count; i++)
                {
                    var size = string.Join(" + ", keys[i].Select(k => $"IFNULL(LENGTH(CAST(\"{k}\" AS BLOB)), 0)").DefaultIfEmpty("0"));
                    using var cmd = c.CreateCommand();
                    cmd.CommandText = $"SELECT COUNT(*), IFNULL(SUM({size} + 9), 0) FROM main.{table}";
                    using var r = cmd.ExecuteReader();
                    r.Read();
                    // Pages are estimated from value bytes plus 9 per row, not from allocated
                    // pages as in SQL Server. For example, 100 rows of 50 bytes give 5900, so
                    // (5900 + 8191) / 8192 is 1.
                    long rows = r.GetInt64(0), used = Math.Max(1, (r.GetInt64(1) + 8191) / 8192);
                    list.Add(new object[] { o[1], i == 0 ? 0L : i + 1L, rows, used, used });
                }
            }
            return list;
        }
        finally { if (c != current) c.Dispose(); }
    }

    static List<string> Columns(SqliteConnection c, string pragma, int column)
    {
        using var cmd = c.CreateCommand();
        cmd.CommandText = pragma;
        using var r = cmd.ExecuteReader();
        var list = new List<string>();
        while (r.Read()) if (!r.GetString(column).StartsWith("sqlite_autoindex")) list.Add(r.GetString(column));
        return list;
    }

    static string OsRelease(string key) =>
        File.ReadLines("/etc/os-release").Where(l => l.StartsWith(key + "=")).Select(l => l[(key.Length + 1)..].Trim('"')).FirstOrDefault() ?? "";

    static long MemInfo(string key) =>
        long.Parse(File.ReadLines("/proc/meminfo").First(l => l.StartsWith(key + ":")).Split(' ', StringSplitOptions.RemoveEmptyEntries)[1]);

    static long ProcessIo(string key) =>
        long.Parse(File.ReadLines("/proc/self/io").First(l => l.StartsWith(key + ":")).Split(' ', StringSplitOptions.RemoveEmptyEntries)[1]);

    /// <summary>@@CPU_BUSY and @@IDLE: this machine's busy and idle CPU time, in ticks.</summary>
    public static long CpuTicks(bool busy)
    {
        var f = File.ReadLines("/proc/stat").First().Split(' ', StringSplitOptions.RemoveEmptyEntries).Skip(1).Select(long.Parse).ToArray();
        // These counts are machine-wide since boot, whereas @@CPU_BUSY and @@IDLE cover SQL
        // Server's own time since it started.
        return busy ? f[0] + f[1] + f[2] + f[5] + f[6] + (f.Length > 7 ? f[7] : 0) : f[3] + f[4];
    }

    static long Id(string db, string name)
    {
        uint h = 2166136261;
        foreach (var ch in (db + "." + name).ToLowerInvariant()) h = (h ^ ch) * 16777619;
        return h & 0x7FFFFFFF;
    }

    /// <summary>OBJECT_ID('[db.][schema.]name'): the object's id, or NULL where there is none.</summary>
    public static long? ObjectId(Server s, SqliteConnection c, string name)
    {
        if (name == null) return null;
        var parts = Lexer.Tokenize(name)[0] is var t && t.Kind == K.Name ? t.Parts : new[] { t.Text };
        var db = parts.Length >= 3 && parts[^3] != "" ? s.CanonicalName(parts[^3]) : Path.GetFileNameWithoutExtension(c.DataSource);
        if (db == null) return null;
        db = s.Databases().First(d => d.Name.Equals(db, StringComparison.OrdinalIgnoreCase)).Name;
        // The schema part is never checked, so any schema matches the name, unlike SQL Server,
        // which resolves the name within the given schema.
        return Objects(s, c, db).Where(o => ((string)o[0]).Equals(parts[^1], StringComparison.OrdinalIgnoreCase)).Select(o => (long?)o[1]).FirstOrDefault();
    }

    static long MemoryMb() => MemInfo("MemTotal") / 1024;

    static string OsName() => OsRelease("PRETTY_NAME");

    public static string VersionString() =>
        $"Microsoft SQL Server stand-in - {Server.ProductVersion}.0 ({RuntimeInformation.OSArchitecture})\n\tStand-in Edition (64-bit) on Linux ({OsName()}) <{RuntimeInformation.OSArchitecture}>";

    public static object ServerProperty(Server s, string p) => p?.ToLowerInvariant() switch
    {
        "productversion" => Server.ProductVersion + ".0",
        "productmajorversion" => Server.ProductVersion.Major.ToString(),
        "productlevel" => "RTM",
        "edition" => "Stand-in Edition (64-bit)",
        "engineedition" => 3L,
        "machinename" or "servername" or "computernamephysicalnetbios" => s.Name,
        "collation" => "SQL_Latin1_General_CP1_CI_AS",
        "isclustered" or "isintegratedsecurityonly" => 0L,
        "processid" => (long)Environment.ProcessId,
        _ => null,
    };
}
