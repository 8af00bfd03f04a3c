// STAND-IN: SQL Server is not on these machines. This small server speaks the part of TDS 7.4
// that System.Data.SqlClient uses: PRELOGIN (encryption not supported, so no TLS), LOGIN7 (any
// user and password are accepted), SQL batches and sp_executesql calls with typed parameters,
// answered with result sets, row counts and errors. Every statement runs on an SQLite file,
// created from the shipped archive schema (001's TelvoTra/Data/Archive.sql) when it is missing.
// Start: mono SqlServer.exe <sqlite file> [port]; it listens on 127.0.0.1 only (port 1433 by
// default) until it is killed. MsSQLData's ServerName is then "127.0.0.1,PORT".
using System;
using System.Collections.Generic;
using System.Data.SQLite;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

static class SqlServer
{
    static string database;

    static int Main(string[] args)
    {
        if (args.Length < 1)
        {
            Console.Error.WriteLine("usage: SqlServer.exe <sqlite file> [port]");
            return 2;
        }
        database = Path.GetFullPath(args[0]);
        int port = args.Length > 1 ? int.Parse(args[1]) : 1433;
        if (!File.Exists(database))
            using (var schema = new StreamReader(typeof(SqlServer).Assembly.GetManifestResourceStream("Archive.sql")))
            using (SQLiteConnection con = Open())
            using (var cmd = new SQLiteCommand(schema.ReadToEnd(), con))
                cmd.ExecuteNonQuery();
        var listener = new TcpListener(IPAddress.Loopback, port);
        listener.Start();
        Console.WriteLine("Listening on 127.0.0.1:{0}", port);
        while (true)
        {
            TcpClient client = listener.AcceptTcpClient();
            new Thread(() => new Session(client).Run()) { IsBackground = true }.Start();
        }
    }

    internal static SQLiteConnection Open()
    {
        var con = new SQLiteConnection("Data Source=" + database + ";Default Timeout=30");
        con.Open();
        return con;
    }
}

/// <summary>One client connection: reads its messages and answers each with a tabular result.</summary>
sealed class Session
{
    const int Batch = 1, Rpc = 3, Attention = 6, Login = 16, PreLogin = 18;
    const int Done = 0xFD, DoneProc = 0xFE, DoneInProc = 0xFF, DoneMore = 1, DoneError = 2, DoneCount = 0x10;
    // Latin1_General, case-insensitive (code page 1252): the collation of every text column.
    static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };

    readonly TcpClient client;
    readonly NetworkStream stream;
    readonly MemoryStream reply = new MemoryStream();
    int packetSize = 4096;
    SQLiteConnection db;

    public Session(TcpClient client)
    {
        this.client = client;
        stream = client.GetStream();
    }

    public void Run()
    {
        try
        {
            using (client)
            using (db = SqlServer.Open())
                while (true)
                {
                    int type;
                    byte[] message = Receive(out type);
                    if (message == null) return;
                    try
                    {
                        Answer(type, message);
                    }
                    catch (Exception e)
                    {
                        reply.SetLength(0);
                        Error(e.Message);
                        WriteDone(Done, DoneError, 0, 0);
                    }
                    Send();
                }
        }
        catch (IOException)
        {
            // The client has gone.
        }
    }

    void Answer(int type, byte[] message)
    {
        switch (type)
        {
            case PreLogin:
                // VERSION, ENCRYPTION (2: not supported), INSTOPT, MARS (off), then their data.
                byte[][] data = { new byte[] { 15, 0, 0x07, 0xD0, 0, 0 }, new byte[] { 2 }, new byte[] { 0 }, new byte[] { 0 } };
                byte[] options = { 0, 1, 2, 4 };
                int offset = data.Length * 5 + 1;
                for (int i = 0; i < data.Length; offset += data[i++].Length)
                {
                    U8(options[i]); U8(offset >> 8); U8(offset); U8(0); U8(data[i].Length);
                }
                U8(0xFF);
                foreach (byte[] value in data) Bytes(value);
                break;
            case Login:
                int size = BitConverter.ToInt32(message, 8);
                if (size >= 512) packetSize = size;
                string name = Encoding.Unicode.GetString(message, BitConverter.ToUInt16(message, 68), BitConverter.ToUInt16(message, 70) * 2);
                EnvChange(1, name, "master");
                U8(0xE3); U16(8); U8(7); U8(5); Bytes(Collation); U8(0);
                EnvChange(4, packetSize.ToString(), packetSize.ToString());
                const string server = "SqlServer stand-in";
                U8(0xAD); U16(10 + server.Length * 2); U8(1); Bytes(new byte[] { 0x74, 0, 0, 4 });
                BVarChar(server); Bytes(new byte[] { 15, 0, 0x07, 0xD0 });
                WriteDone(Done, 0, 0, 0);
                break;
            case Batch:
                int headers = BitConverter.ToInt32(message, 0);
                Execute(Encoding.Unicode.GetString(message, headers, message.Length - headers), new List<KeyValuePair<string, object>>(), false);
                break;
            case Rpc:
                var call = new ParameterReader(message, BitConverter.ToInt32(message, 0));
                int nameLength = call.U16();
                string proc = nameLength == 0xFFFF ? (call.U16() == 10 ? "sp_executesql" : "") : call.Unicode(nameLength);
                if (!proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase))
                    throw new NotSupportedException("Could not find stored procedure '" + proc + "'.");
                call.U16();
                var parameters = new List<KeyValuePair<string, object>>();
                while (!call.End)
                {
                    string parameter = call.Unicode(call.U8());
                    call.U8();
                    parameters.Add(new KeyValuePair<string, object>(parameter, call.Value()));
                }
                Execute(Convert.ToString(parameters[0].Value), parameters.Skip(2).ToList(), true);
                break;
            case Attention:
                WriteDone(Done, 0x20, 0, 0);
                break;
            default:
                throw new NotSupportedException("TDS message type " + type + " is not served.");
        }
    }

    /// <summary>Runs sql with its parameters: a result set for each select, then the row count.</summary>
    void Execute(string sql, List<KeyValuePair<string, object>> parameters, bool inProc)
    {
        using (var cmd = new SQLiteCommand(sql, db))
        {
            foreach (KeyValuePair<string, object> p in parameters) cmd.Parameters.AddWithValue(p.Key, p.Value);
            using (SQLiteDataReader r = cmd.ExecuteReader())
            {
                do
                    if (r.FieldCount > 0) ResultSet(r, inProc ? DoneInProc : Done);
                while (r.NextResult());
                if (r.RecordsAffected >= 0) WriteDone(inProc ? DoneInProc : Done, DoneMore | DoneCount, 0xC5, r.RecordsAffected);
            }
        }
        if (inProc)
        {
            U8(0x79); U32(0);
            WriteDone(DoneProc, 0, 0xE0, 0);
        }
        else
            WriteDone(Done, 0, 0, 0);
    }

    void ResultSet(SQLiteDataReader r, int done)
    {
        var declared = new Type[r.FieldCount];
        for (int i = 0; i < declared.Length; i++)
            try { declared[i] = r.GetFieldType(i); } catch (Exception) { declared[i] = typeof(string); }
        var rows = new List<object[]>();
        while (r.Read())
        {
            var row = new object[r.FieldCount];
            r.GetValues(row);
            rows.Add(row);
        }
        // Kinds: 4 and 8 int of that size, 'f' float, 'b' varbinary(max), 's' nvarchar(max).
        var kinds = new int[declared.Length];
        U8(0x81); U16(declared.Length);
        for (int i = 0; i < declared.Length; i++)
        {
            object sample = rows.Select(row => row[i]).FirstOrDefault(v => !(v is DBNull));
            Type type = sample == null ? declared[i] : sample.GetType();
            U32(0); U16(1);
            if (type == typeof(long) || type == typeof(int) || type == typeof(short) || type == typeof(byte) || type == typeof(bool))
            {
                bool wide = rows.Any(row => !(row[i] is DBNull) && (Convert.ToInt64(row[i]) < int.MinValue || Convert.ToInt64(row[i]) > int.MaxValue));
                U8(0x26); U8(kinds[i] = wide ? 8 : 4);
            }
            else if (type == typeof(double) || type == typeof(float) || type == typeof(decimal))
            {
                U8(0x6D); U8(8); kinds[i] = 'f';
            }
            else if (type == typeof(byte[]))
            {
                U8(0xA5); U16(0xFFFF); kinds[i] = 'b';
            }
            else
            {
                U8(0xE7); U16(0xFFFF); Bytes(Collation); kinds[i] = 's';
            }
            BVarChar(r.GetName(i));
        }
        foreach (object[] row in rows)
        {
            U8(0xD1);
            for (int i = 0; i < row.Length; i++)
            {
                object v = row[i];
                if (kinds[i] == 's' || kinds[i] == 'b')
                    Plp(v is DBNull ? null : kinds[i] == 'b' ? (byte[])v : Encoding.Unicode.GetBytes(Convert.ToString(v, CultureInfo.InvariantCulture)));
                else if (v is DBNull)
                    U8(0);
                else if (kinds[i] == 'f')
                {
                    U8(8); Bytes(BitConverter.GetBytes(Convert.ToDouble(v)));
                }
                else
                {
                    U8(kinds[i]); Bytes(BitConverter.GetBytes(Convert.ToInt64(v)).Take(kinds[i]).ToArray());
                }
            }
        }
        WriteDone(done, DoneMore | DoneCount, 0xC1, rows.Count);
    }

    void Error(string message)
    {
        const string server = "SqlServer";
        if (message.Length > 4000) message = message.Substring(0, 4000);
        U8(0xAA); U16(14 + message.Length * 2 + server.Length * 2);
        U32(50000); U8(1); U8(16);
        U16(message.Length); Bytes(Encoding.Unicode.GetBytes(message));
        BVarChar(server); BVarChar(""); U32(1);
    }

    void EnvChange(int type, string value, string old)
    {
        U8(0xE3); U16(3 + (value.Length + old.Length) * 2); U8(type);
        BVarChar(value); BVarChar(old);
    }

    void WriteDone(int token, int status, int command, long count)
    {
        U8(token); U16(status); U16(command); U32(count); U32(count >> 32);
    }

    void Plp(byte[] value)
    {
        if (value == null)
        {
            U32(-1); U32(-1);
            return;
        }
        U32(value.Length); U32(0);
        if (value.Length > 0)
        {
            U32(value.Length); Bytes(value);
        }
        U32(0);
    }

    void U8(int v) { reply.WriteByte((byte)v); }
    void U16(int v) { U8(v); U8(v >> 8); }
    void U32(long v) { U16((int)v); U16((int)(v >> 16)); }
    void Bytes(byte[] v) { reply.Write(v, 0, v.Length); }
    void BVarChar(string s) { U8(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }

    /// <summary>One message: the packets up to the one marked end of message.</summary>
    byte[] Receive(out int type)
    {
        var message = new MemoryStream();
        type = 0;
        byte[] header;
        do
        {
            header = ReadExactly(8);
            byte[] body = header == null ? null : ReadExactly((header[2] << 8 | header[3]) - 8);
            if (body == null) return null;
            type = header[0];
            message.Write(body, 0, body.Length);
        } while ((header[1] & 1) == 0);
        return message.ToArray();
    }

    byte[] ReadExactly(int count)
    {
        var buffer = new byte[count];
        for (int done = 0, n; done < count; done += n)
            if ((n = stream.Read(buffer, done, count - done)) == 0) return null;
        return buffer;
    }

    /// <summary>Sends the reply as tabular result packets of the negotiated size.</summary>
    void Send()
    {
        byte[] data = reply.ToArray();
        reply.SetLength(0);
        int offset = 0;
        for (byte id = 1; ; id++)
        {
            int n = Math.Min(packetSize - 8, data.Length - offset);
            bool last = offset + n == data.Length;
            var packet = new byte[n + 8];
            packet[0] = 4;
            packet[1] = (byte)(last ? 1 : 0);
            packet[2] = (byte)((n + 8) >> 8);
            packet[3] = (byte)(n + 8);
            packet[6] = id;
            Buffer.BlockCopy(data, offset, packet, 8, n);
            stream.Write(packet, 0, packet.Length);
            offset += n;
            if (last) return;
        }
    }
}

/// <summary>Reads the parameters of an RPC request: each one's TYPE_INFO and value.</summary>
sealed class ParameterReader
{
    readonly byte[] data;
    int position;

    public ParameterReader(byte[] data, int position)
    {
        this.data = data;
        this.position = position;
    }

    public bool End { get { return position >= data.Length; } }
    public int U8() { return data[position++]; }
    public int U16() { return U8() | U8() << 8; }
    public int I32() { return U16() | U16() << 16; }
    public string Unicode(int chars) { return Encoding.Unicode.GetString(Bytes(chars * 2)); }

    public byte[] Bytes(int count)
    {
        var value = new byte[count];
        Buffer.BlockCopy(data, position, value, 0, count);
        position += count;
        return value;
    }

    public object Value()
    {
        int type = U8();
        switch (type)
        {
            case 0x30: return (long)U8();
            case 0x34: return (long)(short)U16();
            case 0x38: return (long)I32();
            case 0x7F: return BitConverter.ToInt64(Bytes(8), 0);
            case 0x32: return U8() != 0;
            case 0x26: case 0x68: case 0x6D: case 0x6F: case 0x24:
                U8();
                return Fixed(type, U8());
            case 0x6A: case 0x6C:
                U8(); U8();
                int scale = U8(), length = U8();
                if (length == 0) return DBNull.Value;
                bool negative = U8() == 0;
                var magnitude = new int[4];
                Buffer.BlockCopy(Bytes(length - 1), 0, magnitude, 0, Math.Min(length - 1, 12));
                return new decimal(magnitude[0], magnitude[1], magnitude[2], negative, (byte)scale);
            case 0xE7: case 0xEF: case 0xA7: case 0xAF: case 0xA5: case 0xAD:
            case 0x63: case 0x23: case 0x22:
                bool isLong = type == 0x63 || type == 0x23 || type == 0x22;
                int max = isLong ? I32() : U16();
                bool binary = type == 0xA5 || type == 0xAD || type == 0x22;
                if (!binary) Bytes(5);
                byte[] value;
                if (max == 0xFFFF && !isLong)
                    value = Plp();
                else
                {
                    int n = isLong ? I32() : U16();
                    value = n == -1 || (!isLong && n == 0xFFFF) ? null : Bytes(n);
                }
                if (value == null) return DBNull.Value;
                if (binary) return value;
                return (type == 0xE7 || type == 0xEF || type == 0x63 ? Encoding.Unicode : Encoding.GetEncoding(1252)).GetString(value);
        }
        throw new NotSupportedException("Parameter type 0x" + type.ToString("X2") + " is not served.");
    }

    object Fixed(int type, int length)
    {
        if (length == 0) return DBNull.Value;
        byte[] v = Bytes(length);
        switch (type)
        {
            case 0x26:
                return length == 1 ? v[0] : length == 2 ? BitConverter.ToInt16(v, 0) : length == 4 ? BitConverter.ToInt32(v, 0) : BitConverter.ToInt64(v, 0);
            case 0x68: return v[0] != 0;
            case 0x6D: return length == 4 ? BitConverter.ToSingle(v, 0) : BitConverter.ToDouble(v, 0);
            case 0x24: return new Guid(v);
        }
        // datetime: days since 1900 and 1/300 seconds; smalldatetime: days and minutes.
        DateTime start = new DateTime(1900, 1, 1);
        return length == 4 ? start.AddDays(BitConverter.ToUInt16(v, 0)).AddMinutes(BitConverter.ToUInt16(v, 2))
                           : start.AddDays(BitConverter.ToInt32(v, 0)).AddMilliseconds(BitConverter.ToUInt32(v, 4) / 0.3);
    }

    byte[] Plp()
    {
        long total = BitConverter.ToInt64(Bytes(8), 0);
        if (total == -1) return null;
        var value = new MemoryStream();
        for (int n; (n = I32()) > 0; ) value.Write(Bytes(n), 0, n);
        return value.ToArray();
    }
}
