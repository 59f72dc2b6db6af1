// Stand-in for SQL Server, which the Bulk Uploader's contact details, addresses and leave balances imports
// reach through System.Data.SqlClient (HRAPI's CSQL.MyDBConnection). A small TDS 7.4 server on 127.0.0.1:
// it answers PRELOGIN (encryption not supported), LOGIN7 (any user) and RPC requests: sp_executesql, whose
// statement runs as sent but for the [dbo]. schema, and stored procedures, whose bodies are kept in the
// Procedures table with @names for their parameters. Both run on the HRAPI stand-in's SQLite file; the
// answer is DONEPROC with the row count, or an ERROR token for what cannot run.
// Settings: HRAPI_SQLSERVER_PORT (default 1433; 0 takes a free port), and the HRAPI stand-in's own
// HRAPI_DATABASE, which its Database.Open finds and seeds. It prints "Listening on 127.0.0.1,<port>".
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using Mono.Data.Sqlite;

static class SqlServerStandIn
{
    // SQL_Latin1_General_CP1_CI_AS: LCID 1033, case/kana/width insensitive, sort order 52.
    static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };

    static void Main()
    {
        string port = Environment.GetEnvironmentVariable("HRAPI_SQLSERVER_PORT");
        var listener = new TcpListener(IPAddress.Loopback, string.IsNullOrEmpty(port) ? 1433 : int.Parse(port));
        listener.Start();
        Console.WriteLine("Listening on 127.0.0.1," + ((IPEndPoint)listener.LocalEndpoint).Port);
        while (true)
        {
            var client = listener.AcceptTcpClient();
            new Thread(() => Serve(client)) { IsBackground = true }.Start();
        }
    }

    static void Serve(TcpClient client)
    {
        int packetSize = 4096;
        using (client)
        using (var stream = client.GetStream())
            try
            {
                while (true)
                {
                    byte type;
                    byte[] request = Read(stream, out type);
                    var reply = Writer();
                    switch (type)
                    {
                        case 0x12: Prelogin(reply); break;
                        case 0x10: packetSize = Login(request, reply); break;
                        case 0x03: Rpc(request, reply); break;
                        case 0x06: Done(reply, 0xFD, 0x20, 0); break; // attention: acknowledged
                        default: Error(reply, 50000, "The SQL Server stand-in answers RPC requests only."); Done(reply, 0xFD, 0x02, 0); break;
                    }
                    Send(stream, Bytes(reply), packetSize);
                }
            }
            catch (EndOfStreamException) { }
            catch (IOException) { }
    }

    // A message: packets of an 8-byte header (type, status with 1 = last, big-endian length) and data.
    static byte[] Read(Stream stream, out byte type)
    {
        var message = new MemoryStream();
        var header = new byte[8];
        do
        {
            Fill(stream, header);
            var data = new byte[(header[2] << 8 | header[3]) - 8];
            Fill(stream, data);
            message.Write(data, 0, data.Length);
        } while ((header[1] & 1) == 0);
        type = header[0];
        return message.ToArray();
    }

    static void Fill(Stream stream, byte[] buffer)
    {
        for (int at = 0, n; at < buffer.Length; at += n)
            if ((n = stream.Read(buffer, at, buffer.Length - at)) == 0) throw new EndOfStreamException();
    }

    static void Send(Stream stream, byte[] data, int packetSize)
    {
        int at = 0, id = 1;
        do
        {
            int n = Math.Min(packetSize - 8, data.Length - at);
            var packet = new byte[n + 8];
            packet[0] = 4; // tabular result
            packet[1] = (byte)(at + n == data.Length ? 1 : 0);
            packet[2] = (byte)((n + 8) >> 8);
            packet[3] = (byte)(n + 8);
            packet[6] = (byte)id++;
            Buffer.BlockCopy(data, at, packet, 8, n);
            stream.Write(packet, 0, packet.Length);
            at += n;
        } while (at < data.Length);
    }

    // Options VERSION, ENCRYPTION (2 = not supported), INSTOPT and MARS (off), each as token, offset, length.
    static void Prelogin(BinaryWriter w)
    {
        byte[][] options = { new byte[] { 16, 0, 0x03, 0xE8, 0, 0 }, new byte[] { 2 }, new byte[] { 0 }, null, new byte[] { 0 } };
        int offset = 4 * 5 + 1;
        for (int i = 0; i < options.Length; i++)
            if (options[i] != null)
            {
                w.Write(new byte[] { (byte)i, (byte)(offset >> 8), (byte)offset, 0, (byte)options[i].Length });
                offset += options[i].Length;
            }
        w.Write((byte)0xFF);
        foreach (var option in options.Where(o => o != null)) w.Write(option);
    }

    // LOGIN7: the packet size is at 8, the database's offset and length in characters at 68 and 70.
    static int Login(byte[] login, BinaryWriter w)
    {
        int packetSize = BitConverter.ToInt32(login, 8);
        string database = Encoding.Unicode.GetString(login, BitConverter.ToUInt16(login, 68), 2 * BitConverter.ToUInt16(login, 70));
        Token(w, 0xAD, t => // LOGINACK: T-SQL, TDS 7.4, program name, version 16.0.1000
        {
            t.Write((byte)1);
            t.Write(new byte[] { 0x74, 0, 0, 4 });
            BVarChar(t, "SQL Server stand-in");
            t.Write(new byte[] { 16, 0, 0x03, 0xE8 });
        });
        Token(w, 0xE3, t => { t.Write((byte)1); BVarChar(t, database.Length > 0 ? database : "master"); BVarChar(t, "master"); });
        Token(w, 0xE3, t => { t.Write((byte)7); t.Write((byte)5); t.Write(Collation); t.Write((byte)0); });
        Token(w, 0xE3, t => { t.Write((byte)4); BVarChar(t, packetSize.ToString()); BVarChar(t, "4096"); });
        Done(w, 0xFD, 0, 0);
        return packetSize;
    }

    // RPC: ALL_HEADERS, the procedure's name (or 0xFFFF and its id, 10 = sp_executesql), option flags, then
    // parameters: name, status flags, type and value.
    static void Rpc(byte[] request, BinaryWriter w)
    {
        try
        {
            var r = new BinaryReader(new MemoryStream(request));
            r.ReadBytes(r.ReadInt32() - 4);
            int length = r.ReadUInt16(), id = length == 0xFFFF ? r.ReadUInt16() : 0;
            string name = id == 0 ? Chars(r, length) : id == 10 ? "sp_executesql" : "procedure " + id;
            r.ReadUInt16();
            var parameters = new List<KeyValuePair<string, object>>();
            while (r.BaseStream.Position < r.BaseStream.Length) parameters.Add(Parameter(r));
            name = Regex.Replace(name, @"^(\[dbo\]|dbo)\.", "", RegexOptions.IgnoreCase).Trim('[', ']');
            string sql;
            if (name == "sp_executesql")
            {
                sql = parameters[0].Value as string;
                parameters = parameters.Skip(2).ToList();
            }
            else
                using (var connection = HRAPI.Database.Open())
                using (var command = new SqliteCommand("SELECT Body FROM Procedures WHERE Name = @Name COLLATE NOCASE", connection))
                {
                    command.Parameters.AddWithValue("@Name", name);
                    sql = command.ExecuteScalar() as string;
                    if (sql == null) throw new ArgumentException("Could not find stored procedure '" + name + "'.");
                }
            Done(w, 0xFE, 0x10, Execute(sql, parameters));
        }
        catch (Exception e)
        {
            Error(w, e is ArgumentException ? 2812 : 50000, e.Message);
            Done(w, 0xFE, 0x02, 0);
        }
    }

    static KeyValuePair<string, object> Parameter(BinaryReader r)
    {
        string name = Chars(r, r.ReadByte());
        r.ReadByte();
        byte type = r.ReadByte();
        object value = DBNull.Value;
        switch (type)
        {
            case 0x26: // INTN
            case 0x68: // BITN
            case 0x6D: // FLTN
                r.ReadByte();
                int size = r.ReadByte();
                if (size == 0) break;
                byte[] data = r.ReadBytes(size);
                if (type == 0x68) value = data[0] != 0;
                else if (type == 0x6D) value = size == 4 ? BitConverter.ToSingle(data, 0) : BitConverter.ToDouble(data, 0);
                else value = size == 1 ? data[0] : size == 2 ? BitConverter.ToInt16(data, 0) : size == 4 ? BitConverter.ToInt32(data, 0) : BitConverter.ToInt64(data, 0);
                break;
            case 0xE7: // NVARCHAR
            case 0xEF: // NCHAR
                int max = r.ReadUInt16();
                r.ReadBytes(5); // collation
                byte[] text = max == 0xFFFF ? Plp(r) : Counted(r);
                if (text != null) value = Encoding.Unicode.GetString(text);
                break;
            default:
                throw new NotSupportedException("The SQL Server stand-in cannot read parameter " + name + " of type 0x" + type.ToString("X2") + ".");
        }
        return new KeyValuePair<string, object>(name, value);
    }

    static byte[] Counted(BinaryReader r)
    {
        int length = r.ReadUInt16();
        return length == 0xFFFF ? null : r.ReadBytes(length);
    }

    // Partially length-prefixed: total length (all ones for NULL), then chunks, each with its length, to a 0.
    static byte[] Plp(BinaryReader r)
    {
        if (r.ReadUInt64() == ulong.MaxValue) return null;
        var data = new MemoryStream();
        for (int n; (n = r.ReadInt32()) != 0; ) data.Write(r.ReadBytes(n), 0, n);
        return data.ToArray();
    }

    static int Execute(string sql, IEnumerable<KeyValuePair<string, object>> parameters)
    {
        using (var connection = HRAPI.Database.Open())
        using (var command = new SqliteCommand(Regex.Replace(sql, @"(\[dbo\]|\bdbo)\.", "", RegexOptions.IgnoreCase), connection))
        {
            foreach (var parameter in parameters) command.Parameters.AddWithValue(parameter.Key, parameter.Value);
            return command.ExecuteNonQuery();
        }
    }

    // ERROR: number, state, class 16, message, server name, procedure name, line.
    static void Error(BinaryWriter w, int number, string message)
    {
        Token(w, 0xAA, t =>
        {
            t.Write(number);
            t.Write((byte)1);
            t.Write((byte)16);
            t.Write((ushort)message.Length);
            t.Write(Encoding.Unicode.GetBytes(message));
            BVarChar(t, "SqlServerStandIn");
            BVarChar(t, "");
            t.Write(1);
        });
    }

    // DONE, DONEPROC: status (0x10 count valid, 0x02 error, 0x20 attention), current command, row count.
    static void Done(BinaryWriter w, byte token, ushort status, long count)
    {
        w.Write(token);
        w.Write(status);
        w.Write((ushort)0);
        w.Write(count);
    }

    static void Token(BinaryWriter w, byte token, Action<BinaryWriter> body)
    {
        var t = Writer();
        body(t);
        byte[] data = Bytes(t);
        w.Write(token);
        w.Write((ushort)data.Length);
        w.Write(data);
    }

    static void BVarChar(BinaryWriter w, string text)
    {
        w.Write((byte)text.Length);
        w.Write(Encoding.Unicode.GetBytes(text));
    }

    static string Chars(BinaryReader r, int count) => Encoding.Unicode.GetString(r.ReadBytes(2 * count));

    static BinaryWriter Writer() => new BinaryWriter(new MemoryStream());

    static byte[] Bytes(BinaryWriter w) => ((MemoryStream)w.BaseStream).ToArray();
}
