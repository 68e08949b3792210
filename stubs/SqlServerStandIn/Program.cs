// SQL Server stand-in (not the real product): a small server that speaks enough of the TDS 7.4
// protocol for the SqlClient of PartsUpdate and CalteLin, on 127.0.0.1 only, and hands their SQL
// to SQLite. Each database is one SQLite file in the data folder, made from master.sql and
// company.sql on first use; the stored procedures the programs call are in procedures.sql.
// Only the T-SQL that the programs send is translated.
// Usage: dotnet SqlServerStandIn.dll PORT DATAFOLDER
using System.Net;
using System.Net.Sockets;
using System.Numerics;
using System.Globalization;
using System.Text;
using System.Text.RegularExpressions;
using Microsoft.Data.Sqlite;

namespace SqlServerStandIn
{
    public static class Program
    {
        public static String DataFolder;
        public static Dictionary<String, Procedure> Procedures;

        public static void Main(String[] args)
        {
            var port = Int32.Parse(args[0]);
            DataFolder = Path.GetFullPath(args[1]);
            Directory.CreateDirectory(DataFolder);
            Procedures = Procedure.Load(_SchemaText("procedures.sql"));
            _CreateDatabases("127.0.0.1," + port);

            // Only the loopback address is listened on, and each connection gets a background
            // thread with its own Session; SQL Server listens on the addresses it is configured
            // for.
            var listener = new TcpListener(IPAddress.Loopback, port);
            listener.Start();
            Console.WriteLine("SQL Server stand-in on 127.0.0.1," + port + ", data in " + DataFolder);
            while (true)
            {
                var client = listener.AcceptTcpClient();
                new Thread(() => new Session(client).Run()) { IsBackground = true }.Start();
            }
        }

        public static String DatabasePath(String name)
        {
            return Path.Combine(DataFolder, name + ".db");
        }

        private static String _SchemaText(String file)
        {
            return File.ReadAllText(Path.Combine(AppContext.BaseDirectory, file));
        }

        /// <summary>
        /// QualelixMaster lists the companies; each company's database is made when it is missing.
        /// </summary>
        private static void _CreateDatabases(String serverAddress)
        {
            var masterPath = DatabasePath("QualelixMaster");
            if (!File.Exists(masterPath))
                _Run(masterPath, _SchemaText("master.sql"), serverAddress);

            var databases = new List<String>();
            using (var master = Open(masterPath))
            using (var cmd = master.CreateCommand())
            {
                cmd.CommandText = "select DataSource from Company";
                using var reader = cmd.ExecuteReader();
                while (reader.Read())
                    databases.Add(reader.GetString(0));
            }
            foreach (var name in databases)
                if (!File.Exists(DatabasePath(name)))
                    _Run(DatabasePath(name), _SchemaText("company.sql"), serverAddress);
        }

        private static void _Run(String path, String sql, String serverAddress)
        {
            using var connection = Open(path);
            using var cmd = connection.CreateCommand();
            cmd.CommandText = sql;
            cmd.Parameters.AddWithValue("@server", serverAddress);
            cmd.ExecuteNonQuery();
        }

        public static SqliteConnection Open(String path)
        {
            var connection = new SqliteConnection("Data Source=" + path + ";Default Timeout=30");
            connection.Open();
            return connection;
        }
    }

    /// <summary>
    /// A stored procedure of procedures.sql: its parameters and its SQLite body. A result set whose
    /// columns are all named "@..." sets those output parameters instead of going to the client.
    /// </summary>
    public class Procedure
    {
        public String Name;
        public List<String> Parameters = new List<String>();
        public String Body;

        public static Dictionary<String, Procedure> Load(String text)
        {
            var procedures = new Dictionary<String, Procedure>(StringComparer.OrdinalIgnoreCase);
            foreach (var part in Regex.Split(text, @"^-- PROCEDURE ", RegexOptions.Multiline).Skip(1))
            {
                var lines = part.Split('\n', 2);
                var header = lines[0].Split(' ', StringSplitOptions.RemoveEmptyEntries | StringSplitOptions.TrimEntries);
                var procedure = new Procedure { Name = header[0], Body = lines[1] };
                procedure.Parameters.AddRange(header.Skip(1));
                procedures[procedure.Name] = procedure;
            }
            return procedures;
        }
    }

    public class Parameter
    {
        public String Name;
        public Boolean IsOutput;
        public Object Value;
    }

    public class SqlError : Exception
    {
        public Int32 Number;
        public SqlError(Int32 number, String message) : base(message) { Number = number; }
    }

    /// <summary>
    /// One client connection: reads TDS messages and answers them.
    /// </summary>
    public class Session
    {
        private const Byte _SqlBatch = 0x01, _RpcRequest = 0x03, _Reply = 0x04, _Attention = 0x06, _Login = 0x10, _PreLogin = 0x12;

        private readonly TcpClient _Client;
        private readonly NetworkStream _Stream;
        private Int32 _PacketSize = 4096;
        private SqliteConnection _Connection;

        public Session(TcpClient client)
        {
            _Client = client;
            _Stream = client.GetStream();
        }

        public void Run()
        {
            try
            {
                while (true)
                {
                    var message = _ReadMessage(out var type, out var status);
                    if (message == null)
                        break;
                    var reply = new Tokens();
                    // Status 0x08 asks for a reset of a pooled connection, which is acknowledged.
                    if ((status & 0x08) != 0)
                        reply.EnvChange(18, new Byte[0], new Byte[0], true);
                    switch (type)
                    {
                        case _PreLogin: _Send(_PreLoginReply()); continue;
                        case _Login: _LoginReply(message, reply); break;
                        case _SqlBatch: _Batch(message, reply); break;
                        case _RpcRequest: _Rpc(message, reply); break;
                        case _Attention: reply.Done(0xFD, 0x0020, 0, 0); break;
                        default: reply.Error(0, "Unsupported TDS message " + type); reply.Done(0xFD, 0x0002, 0, 0); break;
                    }
                    _Send(reply.ToArray());
                }
            }
            catch (IOException) { }
            catch (ObjectDisposedException) { }
            finally
            {
                _Connection?.Dispose();
                _Client.Close();
            }
        }

        private Byte[] _ReadMessage(out Byte type, out Byte status)
        {
            var body = new MemoryStream();
            type = 0;
            status = 0;
            var first = true;
            while (true)
            {
                var header = _ReadExactly(8);
                if (header == null)
                    return null;
                if (first)
                {
                    type = header[0];
                    status = header[1];
                    first = false;
                }
                var length = (header[2] << 8) | header[3];
                body.Write(_ReadExactly(length - 8));
                if ((header[1] & 0x01) != 0)
                    return body.ToArray();
            }
        }

        private Byte[] _ReadExactly(Int32 count)
        {
            var buffer = new Byte[count];
            var read = 0;
            while (read < count)
            {
                var n = _Stream.Read(buffer, read, count - read);
                if (n == 0)
                    return null;
                read += n;
            }
            return buffer;
        }

        private void _Send(Byte[] data)
        {
            var offset = 0;
            var packetId = 1;
            do
            {
                var chunk = Math.Min(_PacketSize - 8, data.Length - offset);
                var last = offset + chunk >= data.Length;
                var packet = new Byte[chunk + 8];
                packet[0] = _Reply;
                packet[1] = (Byte)(last ? 0x01 : 0x00);
                packet[2] = (Byte)((chunk + 8) >> 8);
                packet[3] = (Byte)(chunk + 8);
                packet[6] = (Byte)packetId++;
                Array.Copy(data, offset, packet, 8, chunk);
                _Stream.Write(packet);
                offset += chunk;
            } while (offset < data.Length);
        }

        /// <summary>
        /// Version 15.0, encryption not supported, instance name accepted, no MARS.
        /// </summary>
        private static Byte[] _PreLoginReply()
        {
            var options = new (Byte Token, Byte[] Data)[]
            {
                (0x00, new Byte[] { 15, 0, 0x07, 0xD0, 0, 0 }),
                (0x01, new Byte[] { 0x02 }),
                (0x02, new Byte[] { 0x00 }),
                (0x04, new Byte[] { 0x00 }),
            };
            var result = new List<Byte>();
            var offset = options.Length * 5 + 1;
            foreach (var option in options)
            {
                result.AddRange(new[] { option.Token, (Byte)(offset >> 8), (Byte)offset, (Byte)0, (Byte)option.Data.Length });
                offset += option.Data.Length;
            }
            result.Add(0xFF);
            foreach (var option in options)
                result.AddRange(option.Data);
            return result.ToArray();
        }

        /// <summary>
        /// Reads the packet size and database from LOGIN7; user and password are not checked.
        /// </summary>
        private void _LoginReply(Byte[] login, Tokens reply)
        {
            _PacketSize = Math.Clamp(BitConverter.ToInt32(login, 8), 512, 32767);
            var database = Encoding.Unicode.GetString(login, BitConverter.ToUInt16(login, 68), BitConverter.ToUInt16(login, 70) * 2);
            // A login naming no database falls back to master.db in the data folder and fails with
            // 4060 if that file is missing; SQL Server would use the login's default database
            // instead.
            if (database == "")
                database = "master";
            var path = Program.DatabasePath(database);
            if (!File.Exists(path))
            {
                reply.Error(4060, "Cannot open database \"" + database + "\" requested by the login. The login failed.");
                reply.Done(0xFD, 0x0002, 0, 0);
                return;
            }
            _Connection = Program.Open(path);
            reply.EnvChange(1, Tokens.BVarChar(database), Tokens.BVarChar("master"), false);
            reply.EnvChange(7, Tokens.Collation, new Byte[0], true);
            reply.EnvChange(4, Tokens.BVarChar(_PacketSize.ToString()), Tokens.BVarChar("4096"), false);
            var ack = new Tokens();
            ack.Byte(1);
            ack.Bytes(0x74, 0x00, 0x00, 0x04);
            ack.Bytes(Tokens.BVarChar("Microsoft SQL Server"));
            ack.Bytes(15, 0, 0x07, 0xD0);
            reply.Byte(0xAD);
            reply.UShort(ack.Length);
            reply.Bytes(ack.ToArray());
            reply.Done(0xFD, 0, 0, 0);
        }

        private static Int32 _SkipAllHeaders(Byte[] message)
        {
            return BitConverter.ToInt32(message, 0);
        }

        private void _Batch(Byte[] message, Tokens reply)
        {
            var start = _SkipAllHeaders(message);
            var sql = Encoding.Unicode.GetString(message, start, message.Length - start);
            var affected = _Execute(sql, new List<Parameter>(), null, reply, 0xFD);
            reply.Done(0xFD, affected < 0 ? 0x0002 : 0x0010, 0, Math.Max(affected, 0));
        }

        private void _Rpc(Byte[] message, Tokens reply)
        {
            var reader = new RpcReader(message, _SkipAllHeaders(message));
            String procedureName;
            var nameLength = reader.UShort();
            if (nameLength == 0xFFFF)
            {
                var procId = reader.UShort();
                // Of the numbered system procedures, only 10 is known here, as sp_executesql; any
                // other number becomes a name like #11 and fails with 2812, while SQL Server runs
                // sp_prepare and the other numbered procedures.
                procedureName = procId == 10 ? "sp_executesql" : "#" + procId;
            }
            else
                procedureName = reader.String(nameLength);
            reader.UShort();
            var parameters = new List<Parameter>();
            while (!reader.AtEnd)
                parameters.Add(reader.Parameter());

            var outputs = new Dictionary<String, Object>(StringComparer.OrdinalIgnoreCase);
            Int32 affected;
            if (procedureName == "sp_executesql")
                affected = _Execute((String)parameters[0].Value, parameters.Skip(2).ToList(), outputs, reply, 0xFF);
            else if (Program.Procedures.TryGetValue(procedureName, out var procedure))
                affected = _CallProcedure(procedure, parameters, outputs, reply);
            else
            {
                reply.Error(2812, "Could not find stored procedure '" + procedureName + "'.");
                affected = -1;
            }

            // The return status is 0 after success and -6 after an error; SQL Server instead
            // returns what a RETURN in the procedure sets.
            reply.ReturnStatus(affected < 0 ? -6 : 0);
            for (var i = 0; i < parameters.Count; i++)
                if (parameters[i].IsOutput)
                    reply.ReturnValue(i, parameters[i].Name, outputs.TryGetValue(parameters[i].Name, out var value) ? value : parameters[i].Value);
            reply.Done(0xFE, affected < 0 ? 0x0002 : 0x0010, 0xE0, Math.Max(affected, 0));
        }

        /// <summary>
        /// A call must name exactly the procedure's parameters, as SQL Server requires.
        /// </summary>
        private Int32 _CallProcedure(Procedure procedure, List<Parameter> parameters, Dictionary<String, Object> outputs, Tokens reply)
        {
            foreach (var parameter in parameters)
                if (!procedure.Parameters.Contains(parameter.Name, StringComparer.OrdinalIgnoreCase))
                {
                    reply.Error(8145, parameter.Name + " is not a parameter for procedure " + procedure.Name + ".");
                    return -1;
                }
            foreach (var name in procedure.Parameters)
                if (!parameters.Any(p => String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase)))
                {
                    reply.Error(201, "Procedure or function '" + procedure.Name + "' expects parameter '" + name + "', which was not supplied.");
                    return -1;
                }
            return _Execute(procedure.Body, parameters, outputs, reply, 0xFF, false);
        }

        /// <summary>
        /// Runs the SQL and writes every result set; returns the rows changed, or -1 after an error.
        /// </summary>
        private Int32 _Execute(String sql, List<Parameter> parameters, Dictionary<String, Object> outputs, Tokens reply, Byte doneToken, Boolean translate = true)
        {
            try
            {
                // Each batch or call runs in one SQLite transaction that is committed only at the
                // end, so an error in any statement also rolls back the earlier ones; under SQL
                // Server's autocommit, those earlier statements stay done.
                using var transaction = _Connection.BeginTransaction();
                using var cmd = _Connection.CreateCommand();
                cmd.Transaction = transaction;
                cmd.CommandText = translate ? Translator.Translate(sql) : sql;
                // Every @name in the text must match a passed parameter or the call fails with
                // 137, even a variable the SQL declares for itself, which SQL Server would accept.
                foreach (var name in Regex.Matches(cmd.CommandText, @"@\w+").Select(m => m.Value).Distinct(StringComparer.OrdinalIgnoreCase))
                {
                    var parameter = parameters.FirstOrDefault(p => String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase));
                    if (parameter == null)
                        throw new SqlError(137, "Must declare the scalar variable \"" + name + "\".");
                    cmd.Parameters.AddWithValue(name, _Bindable(parameter.Value));
                }
                Int32 affected;
                using (var reader = cmd.ExecuteReader())
                {
                    do
                    {
                        if (reader.FieldCount == 0)
                            continue;
                        var rows = new List<Object[]>();
                        while (reader.Read())
                        {
                            var row = new Object[reader.FieldCount];
                            reader.GetValues(row);
                            rows.Add(row);
                        }
                        var names = Enumerable.Range(0, reader.FieldCount).Select(reader.GetName).ToList();
                        if (outputs != null && names.All(n => n.StartsWith("@")))
                        {
                            for (var i = 0; i < names.Count && rows.Count > 0; i++)
                                outputs[names[i]] = rows[0][i];
                            continue;
                        }
                        // Columns declared integer, real, text or blob, or not declared at all,
                        // are typed from this result set's values: no non-null value or any text
                        // gives nvarchar, any double gives float, and otherwise int unless a value
                        // exceeds the Int32 range. So one computed column can come back as
                        // different types on different calls, while SQL Server types it from the
                        // expression.
                        var types = Enumerable.Range(0, reader.FieldCount).Select(i => ColumnType.For(_DeclaredType(reader, i), rows.Select(r => r[i]))).ToList();
                        reply.ColumnMetadata(names, types);
                        foreach (var row in rows)
                            reply.Row(row, types);
                        reply.Done(doneToken, 0x0011, 0xC1, rows.Count);
                    } while (reader.NextResult());
                    affected = reader.RecordsAffected;
                }
                transaction.Commit();
                return Math.Max(affected, 0);
            }
            catch (Exception e)
            {
                // Failures other than SqlError, such as SQLite's own, go out as number 50000 with
                // SQLite's message instead of a SQL Server error number and text.
                reply.Error(e is SqlError error ? error.Number : 50000, e.Message);
                return -1;
            }
        }

        private static String _DeclaredType(SqliteDataReader reader, Int32 ordinal)
        {
            try { return reader.GetDataTypeName(ordinal); }
            catch (Exception) { return ""; }
        }

        /// <summary>
        /// Decimals go to SQLite as numbers and dates as sortable text.
        /// </summary>
        private static Object _Bindable(Object value)
        {
            switch (value)
            {
                case null: return DBNull.Value;
                case Decimal d: return (Double)d;
                case Boolean b: return b ? 1 : 0;
                case DateTime t: return t.ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture);
                default: return value;
            }
        }
    }

    /// <summary>
    /// The few T-SQL forms that the programs send, rewritten for SQLite.
    /// </summary>
    public static class Translator
    {
        public static String Translate(String sql)
        {
            sql = Regex.Replace(sql, @"IF\s+EXISTS\s*\(\s*SELECT\s+\*\s+FROM\s+sys\.objects.*?\)\s*BEGIN\s+DROP\s+TABLE\s+(.+?)\s+END", "DROP TABLE IF EXISTS $1", RegexOptions.IgnoreCase | RegexOptions.Singleline);
            sql = Regex.Replace(sql, @"\bdbo\.", "", RegexOptions.IgnoreCase);
            sql = Regex.Replace(sql, @"\bON\s+\[PRIMARY\]", "", RegexOptions.IgnoreCase);
            sql = Regex.Replace(sql, @"\bisnull\s*\(", "ifnull(", RegexOptions.IgnoreCase);
            sql = Regex.Replace(sql, @"\bas\s+'([^']*)'", "as \"$1\"", RegexOptions.IgnoreCase);
            var top = Regex.Match(sql, @"\bselect\s+top\s+(\d+)\s", RegexOptions.IgnoreCase);
            // Only the first TOP is rewritten, and its LIMIT goes to the end of the whole text, so
            // it limits the intended select only when that select ends the batch.
            if (top.Success)
                sql = sql.Remove(top.Index, top.Length).Insert(top.Index, "select ").TrimEnd(' ', '\r', '\n', ';') + " LIMIT " + top.Groups[1].Value;
            return sql;
        }
    }

    public enum TdsType { Int, BigInt, Bit, Decimal, Float, DateTime, NVarChar }

    public static class ColumnType
    {
        /// <summary>
        /// The declared type when the column has one, else what its values hold.
        /// </summary>
        public static TdsType For(String declared, IEnumerable<Object> values)
        {
            var d = (declared ?? "").ToLowerInvariant();
            if (d == "integer" || d == "real" || d == "text" || d == "blob" || d == "")
            {
                var present = values.Where(v => v != null && v != DBNull.Value).ToList();
                if (present.Count == 0 || present.Any(v => v is String || v is Byte[]))
                    return TdsType.NVarChar;
                if (present.Any(v => v is Double))
                    return TdsType.Float;
                return present.All(v => (Int64)v >= Int32.MinValue && (Int64)v <= Int32.MaxValue) ? TdsType.Int : TdsType.BigInt;
            }
            if (d.Contains("bigint")) return TdsType.BigInt;
            if (d.Contains("int")) return TdsType.Int;
            if (d == "bit") return TdsType.Bit;
            if (d.Contains("money") || d.Contains("dec") || d.Contains("numeric")) return TdsType.Decimal;
            if (d.Contains("float") || d.Contains("double")) return TdsType.Float;
            if (d.Contains("date")) return TdsType.DateTime;
            return TdsType.NVarChar;
        }

        public static TdsType ForValue(Object value)
        {
            switch (value)
            {
                case Int32 _: return TdsType.Int;
                case Int64 l: return l >= Int32.MinValue && l <= Int32.MaxValue ? TdsType.Int : TdsType.BigInt;
                case Decimal _: return TdsType.Decimal;
                case Double _: return TdsType.Float;
                case Boolean _: return TdsType.Bit;
                case DateTime _: return TdsType.DateTime;
                default: return TdsType.NVarChar;
            }
        }
    }

    /// <summary>
    /// Builds a reply: tokens written little-endian.
    /// </summary>
    public class Tokens
    {
        /// <summary>
        /// SQL_Latin1_General_CP1_CI_AS.
        /// </summary>
        public static readonly Byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };
        private readonly MemoryStream _Buffer = new MemoryStream();

        public Int32 Length => (Int32)_Buffer.Length;
        public Byte[] ToArray() => _Buffer.ToArray();
        public void Byte(Byte b) => _Buffer.WriteByte(b);
        public void Bytes(params Byte[] b) => _Buffer.Write(b);
        public void UShort(Int32 v) => Bytes(BitConverter.GetBytes((UInt16)v));
        public void Int(Int32 v) => Bytes(BitConverter.GetBytes(v));
        public void Long(Int64 v) => Bytes(BitConverter.GetBytes(v));

        public static Byte[] BVarChar(String s)
        {
            var text = Encoding.Unicode.GetBytes(s);
            return new[] { (Byte)s.Length }.Concat(text).ToArray();
        }

        public void EnvChange(Byte type, Byte[] newValue, Byte[] oldValue, Boolean binary)
        {
            Byte(0xE3);
            var nv = binary ? new[] { (Byte)newValue.Length }.Concat(newValue).ToArray() : newValue;
            var ov = binary ? new[] { (Byte)oldValue.Length }.Concat(oldValue).ToArray() : oldValue;
            UShort(1 + nv.Length + ov.Length);
            Byte(type);
            Bytes(nv);
            Bytes(ov);
        }

        public void Error(Int32 number, String message)
        {
            var text = Encoding.Unicode.GetBytes(message);
            var server = BVarChar("STANDIN");
            Byte(0xAA);
            UShort(4 + 1 + 1 + 2 + text.Length + server.Length + 1 + 4);
            Int(number);
            Byte(1);
            Byte(16);
            UShort(message.Length);
            Bytes(text);
            Bytes(server);
            Byte(0);
            Int(1);
        }

        public void Done(Byte token, Int32 status, Int32 command, Int64 rows)
        {
            Byte(token);
            UShort(status);
            UShort(command);
            Long(rows);
        }

        public void ReturnStatus(Int32 value)
        {
            Byte(0x79);
            Int(value);
        }

        public void ReturnValue(Int32 ordinal, String name, Object value)
        {
            var type = ColumnType.ForValue(value);
            Byte(0xAC);
            UShort(ordinal);
            Bytes(BVarChar(name));
            Byte(0x01);
            Int(0);
            UShort(0x0001);
            TypeInfo(type);
            Value(value, type);
        }

        public void ColumnMetadata(List<String> names, List<TdsType> types)
        {
            Byte(0x81);
            UShort(names.Count);
            for (var i = 0; i < names.Count; i++)
            {
                Int(0);
                UShort(0x0001);
                TypeInfo(types[i]);
                var name = names[i].Length > 128 ? names[i].Substring(0, 128) : names[i];
                Bytes(BVarChar(name));
            }
        }

        public void Row(Object[] values, List<TdsType> types)
        {
            Byte(0xD1);
            for (var i = 0; i < values.Length; i++)
                Value(values[i], types[i]);
        }

        private void TypeInfo(TdsType type)
        {
            switch (type)
            {
                case TdsType.Int: Bytes(0x26, 4); break;
                case TdsType.BigInt: Bytes(0x26, 8); break;
                case TdsType.Bit: Bytes(0x68, 1); break;
                case TdsType.Decimal: Bytes(0x6A, 17, 38, 4); break;
                case TdsType.Float: Bytes(0x6D, 8); break;
                case TdsType.DateTime: Bytes(0x6F, 8); break;
                // Every text column is declared as nvarchar of 8000 bytes, whatever length the
                // table gives it.
                default: Bytes(0xE7); UShort(8000); Bytes(Collation); break;
            }
        }

        private void Value(Object value, TdsType type)
        {
            var isNull = value == null || value == DBNull.Value;
            if (type == TdsType.NVarChar)
            {
                if (isNull) { UShort(0xFFFF); return; }
                // Blob values go out as base64 text rather than as binary.
                var s = value is Byte[] b ? Convert.ToBase64String(b) : Convert.ToString(value, CultureInfo.InvariantCulture);
                // Text longer than 4000 characters is cut to 4000 here; SQL Server sends
                // nvarchar(max) values whole.
                if (s.Length > 4000) s = s.Substring(0, 4000);
                UShort(s.Length * 2);
                Bytes(Encoding.Unicode.GetBytes(s));
                return;
            }
            if (isNull) { Byte(0); return; }
            switch (type)
            {
                case TdsType.Int: Byte(4); Int(Convert.ToInt32(value, CultureInfo.InvariantCulture)); break;
                case TdsType.BigInt: Byte(8); Long(Convert.ToInt64(value, CultureInfo.InvariantCulture)); break;
                case TdsType.Bit: Byte(1); Byte((Byte)(Convert.ToInt64(value, CultureInfo.InvariantCulture) != 0 ? 1 : 0)); break;
                case TdsType.Float: Byte(8); Bytes(BitConverter.GetBytes(Convert.ToDouble(value, CultureInfo.InvariantCulture))); break;
                case TdsType.Decimal:
                    var d = Convert.ToDecimal(value, CultureInfo.InvariantCulture);
                    // Decimals go out with precision 38 and scale 4, so values are rounded to four
                    // places: -1.23456 gives 1.2346 * 10000 = 12346 with a sign byte of 0, which
                    // reads back as -1.2346.
                    var scaled = Decimal.Truncate(Math.Round(Math.Abs(d), 4) * 10000m);
                    var bits = Decimal.GetBits(scaled);
                    Byte(17);
                    Byte((Byte)(d < 0 ? 0 : 1));
                    Int(bits[0]); Int(bits[1]); Int(bits[2]); Int(0);
                    break;
                case TdsType.DateTime:
                    var t = value is DateTime dt ? dt : DateTime.Parse(Convert.ToString(value, CultureInfo.InvariantCulture), CultureInfo.InvariantCulture);
                    var days = (t.Date - new DateTime(1900, 1, 1)).Days;
                    var ticks = (UInt32)Math.Round(t.TimeOfDay.TotalMilliseconds * 0.3);
                    Byte(8); Int(days); Bytes(BitConverter.GetBytes(ticks));
                    break;
            }
        }
    }

    /// <summary>
    /// Reads the procedure's parameters out of an RPC request.
    /// </summary>
    public class RpcReader
    {
        private readonly Byte[] _Data;
        private Int32 _Position;

        public RpcReader(Byte[] data, Int32 position)
        {
            _Data = data;
            _Position = position;
        }

        public Boolean AtEnd => _Position >= _Data.Length;
        public Byte Byte() => _Data[_Position++];
        public UInt16 UShort() { var v = BitConverter.ToUInt16(_Data, _Position); _Position += 2; return v; }
        public String String(Int32 chars) { var s = Encoding.Unicode.GetString(_Data, _Position, chars * 2); _Position += chars * 2; return s; }

        private Byte[] Take(Int32 count)
        {
            var b = new Byte[count];
            Array.Copy(_Data, _Position, b, 0, count);
            _Position += count;
            return b;
        }

        public Parameter Parameter()
        {
            var parameter = new Parameter { Name = String(Byte()) };
            parameter.IsOutput = (Byte() & 0x01) != 0;
            var type = Byte();
            switch (type)
            {
                case 0x26: // INTN
                {
                    Byte();
                    var length = Byte();
                    var b = Take(length);
                    parameter.Value = length switch { 0 => null, 1 => (Int64)b[0], 2 => (Int64)BitConverter.ToInt16(b), 4 => (Int64)BitConverter.ToInt32(b), _ => BitConverter.ToInt64(b) };
                    break;
                }
                case 0x68: // BITN
                {
                    Byte();
                    var length = Byte();
                    parameter.Value = length == 0 ? null : (Object)(Take(1)[0] != 0);
                    break;
                }
                case 0x6A: case 0x6C: // DECIMALN, NUMERICN
                {
                    Byte();
                    Byte();
                    var scale = Byte();
                    var length = Byte();
                    if (length == 0) break;
                    var sign = Byte();
                    var magnitude = new BigInteger(Take(length - 1), isUnsigned: true);
                    var d = (Decimal)magnitude / (Decimal)BigInteger.Pow(10, scale);
                    parameter.Value = sign == 1 ? d : -d;
                    break;
                }
                case 0x6D: // FLTN
                {
                    Byte();
                    var length = Byte();
                    var b = Take(length);
                    parameter.Value = length == 0 ? null : length == 4 ? (Double)BitConverter.ToSingle(b) : BitConverter.ToDouble(b);
                    break;
                }
                case 0x6F: // DATETIMEN
                {
                    Byte();
                    var length = Byte();
                    var b = Take(length);
                    if (length == 8)
                        parameter.Value = new DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(b, 0)).AddMilliseconds(BitConverter.ToUInt32(b, 4) / 0.3);
                    else if (length == 4)
                        parameter.Value = new DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(b, 0)).AddMinutes(BitConverter.ToUInt16(b, 2));
                    break;
                }
                case 0xE7: case 0xA7: case 0xEF: case 0xAF: // NVARCHAR, VARCHAR, NCHAR, CHAR
                {
                    var maxLength = UShort();
                    Take(5);
                    var unicode = type == 0xE7 || type == 0xEF;
                    Byte[] bytes;
                    if (maxLength == 0xFFFF)
                        bytes = _ReadPlp();
                    else
                    {
                        var length = UShort();
                        bytes = length == 0xFFFF ? null : Take(length);
                    }
                    parameter.Value = bytes == null ? null : unicode ? Encoding.Unicode.GetString(bytes) : Encoding.Latin1.GetString(bytes);
                    break;
                }
                default:
                    // Any other type, such as varbinary or uniqueidentifier, both of which SQL
                    // Server accepts, throws an IOException here, and Run then closes the
                    // connection without sending an error reply.
                    throw new IOException("Unsupported parameter type 0x" + type.ToString("X2"));
            }
            return parameter;
        }

        private Byte[] _ReadPlp()
        {
            var total = BitConverter.ToUInt64(_Data, _Position);
            _Position += 8;
            if (total == UInt64.MaxValue)
                return null;
            var result = new MemoryStream();
            while (true)
            {
                var chunk = BitConverter.ToInt32(_Data, _Position);
                _Position += 4;
                if (chunk == 0)
                    return result.ToArray();
                result.Write(Take(chunk));
            }
        }
    }
}
