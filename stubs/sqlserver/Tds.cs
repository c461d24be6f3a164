// Stand-in for Microsoft SQL Server: the TDS 7.4 side. Reads the client's packets (PRELOGIN,
// LOGIN7, SQL batches, RPC requests, attention) and writes the answer tokens; the statements
// themselves are run by Engine (TSql.cs) on SQLite.
using System.Net.Sockets;
using System.Numerics;
using System.Text;

namespace SqlServerStandIn;

/// <summary>A result column: its SQL Server type decides how it is sent.</summary>
public record Column(string Name, string SqlType, int Scale = 0);

/// <summary>Collects the answer tokens of one request and sends them as TDS packets.</summary>
public class TdsWriter
{
    static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 }; // Latin1 general, case-insensitive
    readonly MemoryStream _buf = new();
    readonly BinaryWriter _w;
    public TdsWriter() { _w = new BinaryWriter(_buf, Encoding.Unicode); }

    byte[] Build(Action<BinaryWriter> body)
    {
        using var ms = new MemoryStream();
        using var w = new BinaryWriter(ms, Encoding.Unicode);
        body(w);
        w.Flush();
        return ms.ToArray();
    }

    static void BV(BinaryWriter w, string s) { s ??= ""; w.Write((byte)s.Length); w.Write(Encoding.Unicode.GetBytes(s)); }

    void Token(byte token, Action<BinaryWriter> body)
    {
        var data = Build(body);
        _w.Write(token); _w.Write((ushort)data.Length); _w.Write(data);
    }

    public void EnvChange(byte type, string newValue, string oldValue) =>
        Token(0xE3, w => { w.Write(type); BV(w, newValue); BV(w, oldValue); });

    public void EnvCollation() =>
        Token(0xE3, w => { w.Write((byte)7); w.Write((byte)5); w.Write(Collation); w.Write((byte)0); });

    public void LoginAck(Version v) => Token(0xAD, w =>
    {
        // The TDS version is always acknowledged as 7.4 and the interface byte as SQL, whatever
        // the client asked for, whereas SQL Server answers with the version it agrees on with that
        // client.
        w.Write((byte)1); w.Write(new byte[] { 0x74, 0, 0, 4 });
        BV(w, "Microsoft SQL Server");
        w.Write((byte)v.Major); w.Write((byte)v.Minor); w.Write((byte)(v.Build >> 8)); w.Write((byte)(v.Build & 0xFF));
    });

    public void Message(bool error, int number, byte cls, string text, string server, string proc = "") =>
        Token(error ? (byte)0xAA : (byte)0xAB, w =>
        {
            w.Write(number); w.Write((byte)1); w.Write(cls);
            w.Write((ushort)text.Length); w.Write(Encoding.Unicode.GetBytes(text));
            BV(w, server); BV(w, proc); w.Write(1);
        });

    public void Done(ushort status, long rows, byte token = 0xFD, ushort command = 0xC1)
    {
        _w.Write(token); _w.Write(status); _w.Write(command); _w.Write(rows);
    }

    public void ReturnStatus(int value) { _w.Write((byte)0x79); _w.Write(value); }

    public void Result(IList<Column> cols, List<object[]> rows)
    {
        _w.Write((byte)0x81); _w.Write((ushort)cols.Count);
        foreach (var c in cols)
        {
            // Every column is described as nullable and read-write, whereas SQL Server sends each
            // column's real nullability and updatability.
            _w.Write(0); _w.Write((ushort)0x0009); // nullable, read-write
            switch (c.SqlType)
            {
                case "int": _w.Write((byte)0x26); _w.Write((byte)4); break;
                case "bigint": _w.Write((byte)0x26); _w.Write((byte)8); break;
                case "bit": _w.Write((byte)0x68); _w.Write((byte)1); break;
                case "uniqueidentifier": _w.Write((byte)0x24); _w.Write((byte)16); break;
                case "datetime": _w.Write((byte)0x6F); _w.Write((byte)8); break;
                case "float": _w.Write((byte)0x6D); _w.Write((byte)8); break;
                // Decimal columns always announce precision 38 in this stub, unlike SQL Server,
                // which sends the column's declared precision.
                case "decimal": _w.Write((byte)0x6A); _w.Write((byte)17); _w.Write((byte)38); _w.Write((byte)c.Scale); break;
                case "varbinary": _w.Write((byte)0xA5); _w.Write((ushort)0xFFFF); break;
                // Any type not listed, including varchar and sized nvarchar, goes out as
                // nvarchar(max) with the fixed collation, where SQL Server would send the declared
                // type and length.
                default: _w.Write((byte)0xE7); _w.Write((ushort)0xFFFF); _w.Write(Collation); break;
            }
            BV(_w, c.Name);
        }
        foreach (var row in rows)
        {
            _w.Write((byte)0xD1);
            for (int i = 0; i < cols.Count; i++) Value(cols[i], row[i]);
        }
    }

    void Value(Column c, object v)
    {
        switch (c.SqlType)
        {
            case "int":
                if (v == null) _w.Write((byte)0); else { _w.Write((byte)4); _w.Write(Convert.ToInt32(v)); }
                break;
            case "bigint":
                if (v == null) _w.Write((byte)0); else { _w.Write((byte)8); _w.Write(Convert.ToInt64(v)); }
                break;
            case "bit":
                if (v == null) _w.Write((byte)0); else { _w.Write((byte)1); _w.Write((byte)(Values.Truthy(v) ? 1 : 0)); }
                break;
            case "uniqueidentifier":
                if (v == null || !Guid.TryParse(v.ToString(), out var g)) _w.Write((byte)0);
                else { _w.Write((byte)16); _w.Write(g.ToByteArray()); }
                break;
            case "datetime":
                var d = Values.ToDate(v);
                if (d == null) _w.Write((byte)0);
                else
                {
                    var t = d.Value;
                    _w.Write((byte)8);
                    _w.Write((int)(t.Date - new DateTime(1900, 1, 1)).TotalDays);
                    _w.Write((uint)Math.Round(t.TimeOfDay.Ticks * 300.0 / TimeSpan.TicksPerSecond));
                }
                break;
            case "float":
                if (v == null) _w.Write((byte)0); else { _w.Write((byte)8); _w.Write(Convert.ToDouble(v)); }
                break;
            case "decimal":
                if (v == null) { _w.Write((byte)0); break; }
                var m = Math.Round(Convert.ToDecimal(v), c.Scale);
                var big = new BigInteger(Math.Abs(m) * (decimal)Math.Pow(10, c.Scale));
                var bytes = new byte[16];
                big.ToByteArray().Take(16).ToArray().CopyTo(bytes, 0);
                _w.Write((byte)17); _w.Write((byte)(m < 0 ? 0 : 1)); _w.Write(bytes);
                break;
            default:
                if (v == null) { _w.Write(ulong.MaxValue); break; }
                var data = v as byte[] ?? Encoding.Unicode.GetBytes(Values.ToText(v));
                _w.Write((ulong)data.Length);
                if (data.Length > 0) { _w.Write(data.Length); _w.Write(data); }
                _w.Write(0);
                break;
        }
    }

    /// <summary>Sends what was collected as one message of type 4 (tabular result).</summary>
    public void Send(NetworkStream s, int packetSize)
    {
        _w.Flush();
        var data = _buf.ToArray();
        int max = packetSize - 8, off = 0;
        byte id = 1;
        do
        {
            int n = Math.Min(max, data.Length - off);
            var h = new byte[8 + n];
            // Bytes 4 and 5 of the header stay zero here, whereas SQL Server puts the session's
            // process id there.
            h[0] = 4; h[1] = (byte)(off + n >= data.Length ? 1 : 0);
            h[2] = (byte)((n + 8) >> 8); h[3] = (byte)((n + 8) & 0xFF);
            h[6] = id++;
            Array.Copy(data, off, h, 8, n);
            s.Write(h);
            off += n;
        } while (off < data.Length);
        _buf.SetLength(0);
    }
}

/// <summary>Reads a request's payload.</summary>
public class TdsReader
{
    readonly byte[] _d;
    public int Pos;
    public TdsReader(byte[] d, int pos = 0) { _d = d; Pos = pos; }
    public bool More => Pos < _d.Length;
    public byte U8() => _d[Pos++];
    public ushort U16() { var v = BitConverter.ToUInt16(_d, Pos); Pos += 2; return v; }
    public int I32() { var v = BitConverter.ToInt32(_d, Pos); Pos += 4; return v; }
    public long I64() { var v = BitConverter.ToInt64(_d, Pos); Pos += 8; return v; }
    public byte[] Bytes(int n) { var b = _d.AsSpan(Pos, n).ToArray(); Pos += n; return b; }
    public string Unicode(int chars) => Encoding.Unicode.GetString(Bytes(chars * 2));
    public string BVarChar() => Unicode(U8());

    /// <summary>An RPC parameter's TYPE_INFO and value, as the engine keeps values.</summary>
    public object TypedValue()
    {
        byte type = U8();
        switch (type)
        {
            case 0x30: return (long)U8();
            case 0x32: return (long)U8();
            case 0x34: return (long)(short)U16();
            case 0x38: return (long)I32();
            case 0x7F: return I64();
            case 0x3E: return BitConverter.Int64BitsToDouble(I64());
            case 0x3B: { var f = BitConverter.Int32BitsToSingle(I32()); return (double)f; }
            case 0x3D: return Values.DateText(DateTime64(Bytes(8)));
            case 0x26: case 0x68: case 0x6D: case 0x24: case 0x6F: case 0x6E:
            {
                U8();
                int len = U8();
                if (len == 0) return null;
                var b = Bytes(len);
                switch (type)
                {
                    case 0x26: return len switch { 1 => b[0], 2 => BitConverter.ToInt16(b), 4 => BitConverter.ToInt32(b), _ => BitConverter.ToInt64(b) };
                    case 0x68: return (long)b[0];
                    case 0x6D: return len == 4 ? BitConverter.ToSingle(b) : BitConverter.ToDouble(b);
                    case 0x24: return new Guid(b).ToString().ToUpperInvariant();
                    case 0x6F: return Values.DateText(len == 8 ? DateTime64(b) : new DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(b)).AddMinutes(BitConverter.ToUInt16(b, 2)));
                    default: return (len == 8 ? ((long)BitConverter.ToInt32(b) << 32 | BitConverter.ToUInt32(b, 4)) : BitConverter.ToInt32(b)) / 10000.0;
                }
            }
            case 0x6A: case 0x6C:
            {
                U8(); U8(); int scale = U8();
                int len = U8();
                if (len == 0) return null;
                bool positive = U8() == 1;
                var big = new BigInteger(Bytes(len - 1).Concat(new byte[] { 0 }).ToArray());
                var v = (double)big / Math.Pow(10, scale);
                return positive ? v : -v;
            }
            case 0x28: { int len = U8(); if (len == 0) return null; var b = Bytes(3); return Values.DateText(new DateTime(1, 1, 1).AddDays(b[0] | b[1] << 8 | b[2] << 16)); }
            case 0x2A:
            {
                int scale = U8(); int len = U8();
                if (len == 0) return null;
                var b = Bytes(len);
                long ticks = 0;
                for (int i = len - 4; i >= 0; i--) ticks = ticks << 8 | b[i];
                int days = b[len - 3] | b[len - 2] << 8 | b[len - 1] << 16;
                return Values.DateText(new DateTime(1, 1, 1).AddDays(days).AddTicks(ticks * (long)Math.Pow(10, 7 - scale)));
            }
            case 0xE7: case 0xEF: case 0xA7: case 0xAF: case 0xA5: case 0xAD:
            {
                int max = U16();
                bool text = type is 0xE7 or 0xEF or 0xA7 or 0xAF;
                if (text) Bytes(5);
                byte[] b;
                if (max == 0xFFFF)
                {
                    long total = I64();
                    if (total == -1) return null;
                    using var ms = new MemoryStream();
                    for (int n = I32(); n > 0; n = I32()) ms.Write(Bytes(n));
                    b = ms.ToArray();
                }
                else
                {
                    int len = U16();
                    if (len == 0xFFFF) return null;
                    b = Bytes(len);
                }
                if (!text) return b;
                return type is 0xE7 or 0xEF ? Encoding.Unicode.GetString(b) : Encoding.Latin1.GetString(b);
            }
            case 0x63: case 0x23:
            {
                I32(); Bytes(5); U8(); // max length, collation, no table name
                int ptr = U8();
                if (ptr == 0) return null;
                Bytes(ptr + 8);
                var b = Bytes(I32());
                return type == 0x63 ? Encoding.Unicode.GetString(b) : Encoding.Latin1.GetString(b);
            }
            // Types not handled above, such as xml, sql_variant or table-valued parameters, raise
            // error 8016 in this stub, though SQL Server accepts them.
            default: throw new SqlError(8016, $"The incoming TDS RPC protocol stream carries type 0x{type:X2}, which this server does not read.");
        }
    }

    static DateTime DateTime64(byte[] b) =>
        new DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(b)).AddTicks((long)(BitConverter.ToUInt32(b, 4) * (TimeSpan.TicksPerSecond / 300.0)));
}

/// <summary>One client connection: login, then requests until the client goes.</summary>
public class TdsSession
{
    readonly TcpClient _client;
    readonly Server _server;
    int _packetSize = 4096;

    public TdsSession(TcpClient client, Server server) { _client = client; _server = server; }

    (byte type, byte status, byte[] data) ReadMessage(NetworkStream s)
    {
        using var ms = new MemoryStream();
        byte type = 0, status;
        var head = new byte[8];
        do
        {
            s.ReadExactly(head);
            type = head[0]; status = head[1];
            int len = head[2] << 8 | head[3];
            var body = new byte[len - 8];
            s.ReadExactly(body);
            ms.Write(body);
        } while ((status & 1) == 0);
        return (type, status, ms.ToArray());
    }

    public void Run()
    {
        using var c = _client;
        var s = c.GetStream();
        var w = new TdsWriter();
        Engine engine = null;
        try
        {
            while (true)
            {
                var (type, status, data) = ReadMessage(s);
                switch (type)
                {
                    // The client's PRELOGIN options are not read, and the reply always says
                    // encryption is not supported, whereas SQL Server can negotiate TLS.
                    case 0x12: PreLogin(s); break;
                    case 0x10:
                        engine = Login(data, w);
                        w.Send(s, _packetSize);
                        if (engine == null) return;
                        break;
                    case 0x01:
                    case 0x03:
                        if (engine == null) return;
                        if ((status & 0x08) != 0) engine.Reset();
                        var r = new TdsReader(data);
                        r.Pos = r.I32(); // ALL_HEADERS
                        if (type == 0x01) engine.RunBatch(r.Unicode((data.Length - r.Pos) / 2), w);
                        else Rpc(r, engine, w);
                        w.Send(s, _packetSize);
                        break;
                    case 0x06:
                        w.Done(0x20, 0);
                        w.Send(s, _packetSize);
                        break;
                    default: return;
                }
            }
        }
        catch (EndOfStreamException) { }
        catch (IOException) { }
        finally { engine?.Dispose(); }
    }

    void PreLogin(NetworkStream s)
    {
        var v = Server.ProductVersion;
        byte[] data =
        {
            0, 0, 11, 0, 6,   // VERSION at 11, 6 bytes
            1, 0, 17, 0, 1,   // ENCRYPTION at 17, 1 byte
            0xFF,
            (byte)v.Major, (byte)v.Minor, (byte)(v.Build >> 8), (byte)(v.Build & 0xFF), 0, 0,
            2,                // ENCRYPT_NOT_SUP
        };
        var h = new byte[8 + data.Length];
        h[0] = 4; h[1] = 1; h[3] = (byte)h.Length; h[6] = 1;
        data.CopyTo(h, 8);
        s.Write(h);
    }

    Engine Login(byte[] d, TdsWriter w)
    {
        var r = new TdsReader(d, 8);
        _packetSize = Math.Clamp(r.I32(), 512, 32767);
        // Of the LOGIN7 fields, only packet size, user name, password and database are used; the
        // others, and integrated authentication, are ignored, unlike SQL Server.
        r.Pos = 36;
        var fields = new (int off, int len)[9];
        for (int i = 0; i < 9; i++) fields[i] = (r.U16(), r.U16());
        string Field(int i) => new TdsReader(d, fields[i].off).Unicode(fields[i].len);
        string user = Field(1);
        var pw = new TdsReader(d, fields[2].off).Bytes(fields[2].len * 2);
        for (int i = 0; i < pw.Length; i++) { byte b = (byte)(pw[i] ^ 0xA5); pw[i] = (byte)(b << 4 | b >> 4); }
        string password = Encoding.Unicode.GetString(pw);
        string database = Field(8);
        // An empty database name falls back to master here, where SQL Server uses the login's
        // default database.
        if (database == "") database = "master";

        // Only the one user and password held by the server are accepted, unlike SQL Server, which
        // checks against its own set of logins.
        if (user != _server.User || password != _server.Password)
        {
            w.Message(true, 18456, 14, $"Login failed for user '{user}'.", _server.Name);
            w.Done(2, 0);
            return null;
        }
        var engine = new Engine(_server);
        try { engine.Use(database, null); }
        catch (SqlError)
        {
            w.Message(true, 4060, 11, $"Cannot open database \"{database}\" requested by the login. The login failed.", _server.Name);
            w.Message(true, 18456, 14, $"Login failed for user '{user}'.", _server.Name);
            w.Done(2, 0);
            engine.Dispose();
            return null;
        }
        w.EnvChange(1, engine.Database, "master");
        w.EnvCollation();
        w.EnvChange(2, "us_english", "");
        w.LoginAck(Server.ProductVersion);
        w.EnvChange(4, _packetSize.ToString(), _packetSize.ToString());
        w.Done(0, 0);
        return engine;
    }

    static void Rpc(TdsReader r, Engine engine, TdsWriter w)
    {
        int nameLen = r.U16();
        string proc = nameLen == 0xFFFF
            ? r.U16() switch { 10 => "sp_executesql", var id => throw new SqlError(2812, $"Procedure id {id} is not served.") }
            : r.Unicode(nameLen);
        r.U16();
        var args = new List<Arg>();
        while (r.More)
        {
            string name = r.BVarChar();
            byte flags = r.U8();
            var value = r.TypedValue();
            args.Add(new Arg(name == "" ? null : name, value, (flags & 2) != 0));
        }
        engine.RunRpc(proc, args, w);
    }
}

/// <summary>A T-SQL error, sent to the client with its number.</summary>
public class SqlError : Exception
{
    public int Number { get; }
    public SqlError(int number, string message) : base(message) { Number = number; }
}

public record Arg(string Name, object Value, bool IsDefault);
