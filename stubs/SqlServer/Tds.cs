// Stand-in for Microsoft SQL Server: the TDS 7.4 wire format (packets, tokens and data types)
// as System.Data.SqlClient speaks it.
using System;
using System.Collections.Generic;
using System.IO;
using System.Numerics;
using System.Text;

namespace SqlServerStandIn
{
    /// <summary>The SQL Server column and parameter types that the stand-in keeps and sends.</summary>
    public enum SqlKind { Bit, TinyInt, SmallInt, Int, BigInt, Decimal, Money, Float, Real, DateTime, Date, Time, DateTime2, DateTimeOffset, NVarChar, UniqueIdentifier, VarBinary }

    /// <summary>A declared SQL Server type: kind, length in characters or bytes (-1 for max), precision and scale.</summary>
    public class SqlType
    {
        public SqlKind Kind;
        public int Length = -1;
        public byte Precision = 18, Scale;
        public string Name;

        public static readonly SqlType Int = Parse("int"), BigInt = Parse("bigint"), Bit = Parse("bit"), NVarChar = Parse("nvarchar(max)"),
            Float = Parse("float"), DateTime = Parse("datetime"), Guid = Parse("uniqueidentifier"), VarBinary = Parse("varbinary(max)"),
            Identity = Parse("numeric(38,0)");

        /// <summary>Reads a type name as T-SQL writes it: "nvarchar(50)", "[decimal](18, 2)", "datetime".</summary>
        public static SqlType Parse(string text)
        {
            string t = text.Replace("[", "").Replace("]", "").Trim().ToLowerInvariant();
            string args = null;
            int p = t.IndexOf('(');
            if (p >= 0) { args = t.Substring(p + 1).TrimEnd(')', ' '); t = t.Substring(0, p).Trim(); }
            if (t.StartsWith("sys.") || t.StartsWith("dbo.")) t = t.Substring(4);
            var r = new SqlType { Name = t };
            switch (t)
            {
                case "bit": r.Kind = SqlKind.Bit; break;
                case "tinyint": r.Kind = SqlKind.TinyInt; break;
                case "smallint": r.Kind = SqlKind.SmallInt; break;
                case "int": case "integer": r.Kind = SqlKind.Int; break;
                case "bigint": r.Kind = SqlKind.BigInt; break;
                case "decimal": case "numeric": case "dec": r.Kind = SqlKind.Decimal; r.Precision = 18; r.Scale = 0; break;
                // smallmoney becomes money with scale 4, so it is described and sent as 8-byte
                // money, whereas SQL Server keeps smallmoney as its own 4-byte type.
                case "money": case "smallmoney": r.Kind = SqlKind.Money; r.Precision = 19; r.Scale = 4; break;
                // A size argument such as float(24) is ignored, so the type always stays an 8-byte
                // float, whereas SQL Server makes float(1) to float(24) a 4-byte real.
                case "float": case "double precision": r.Kind = SqlKind.Float; break;
                case "real": r.Kind = SqlKind.Real; break;
                // smalldatetime becomes datetime, so its values keep seconds and fractions and go
                // out as 8-byte datetime, whereas SQL Server stores smalldatetime to the minute in
                // 4 bytes.
                case "datetime": case "smalldatetime": r.Kind = SqlKind.DateTime; break;
                case "date": r.Kind = SqlKind.Date; break;
                // For time, datetime2 and datetimeoffset, the precision argument in parentheses is
                // ignored and values always go out at scale 7, whereas SQL Server keeps and sends
                // the declared fractional precision.
                case "time": r.Kind = SqlKind.Time; break;
                case "datetime2": r.Kind = SqlKind.DateTime2; break;
                case "datetimeoffset": r.Kind = SqlKind.DateTimeOffset; break;
                case "uniqueidentifier": r.Kind = SqlKind.UniqueIdentifier; break;
                case "varbinary": case "binary": case "image": case "timestamp": case "rowversion": r.Kind = SqlKind.VarBinary; break;
                case "nvarchar": case "varchar": case "nchar": case "char": case "text": case "ntext": case "sysname": case "xml": case "sql_variant":
                    // char, varchar, text, ntext, xml and sql_variant all become nvarchar, so
                    // clients see nvarchar columns and parameters where SQL Server reports the
                    // declared types. Char types get length 1 unless a length is given, and
                    // sysname gets 128.
                    r.Kind = SqlKind.NVarChar; r.Length = t.EndsWith("char") ? 1 : -1; if (t == "sysname") r.Length = 128; break;
                default: throw new TdsError(2715, 16, $"Column, parameter, or variable: Cannot find data type {text}.");
            }
            if (args != null)
            {
                string[] a = args.Split(',');
                if (r.Kind == SqlKind.Decimal) { r.Precision = byte.Parse(a[0].Trim()); r.Scale = a.Length > 1 ? byte.Parse(a[1].Trim()) : (byte)0; }
                else if (r.Kind == SqlKind.NVarChar || r.Kind == SqlKind.VarBinary) r.Length = a[0].Trim() == "max" ? -1 : int.Parse(a[0].Trim());
            }
            return r;
        }

        public bool IsInteger => Kind == SqlKind.Bit || Kind == SqlKind.TinyInt || Kind == SqlKind.SmallInt || Kind == SqlKind.Int || Kind == SqlKind.BigInt;
        public bool IsDateLike => Kind == SqlKind.DateTime || Kind == SqlKind.Date || Kind == SqlKind.DateTime2 || Kind == SqlKind.DateTimeOffset || Kind == SqlKind.Time;

        /// <summary>The SQLite column type that gives the stored values SQL Server's comparisons.</summary>
        public string SqliteType => IsInteger ? "INTEGER" : Kind == SqlKind.Float || Kind == SqlKind.Real ? "REAL"
            : Kind == SqlKind.Decimal || Kind == SqlKind.Money ? "NUMERIC" : Kind == SqlKind.VarBinary ? "BLOB" : "TEXT COLLATE NOCASE";

        public override string ToString() => Kind == SqlKind.Decimal ? $"decimal({Precision},{Scale})"
            : Kind == SqlKind.NVarChar ? $"nvarchar({(Length < 0 ? "max" : Length.ToString())})" : Name;
    }

    /// <summary>A SQL Server error as the ERROR token carries it.</summary>
    public class TdsError : Exception
    {
        public int Number; public byte Severity; public byte State = 1;
        public TdsError(int number, byte severity, string message, byte state = 1) : base(message) { Number = number; Severity = severity; State = state; }
    }

    /// <summary>Reads and writes TDS messages (one or more packets) on the client's stream.</summary>
    public class TdsStream
    {
        readonly Stream _s;
        public int PacketSize = 4096;
        public int Spid;
        public TdsStream(Stream s) { _s = s; }

        /// <summary>Reads one message; null at end of stream. Status gets the first packet's status bits.</summary>
        public byte[] Read(out byte type, out byte status)
        {
            var body = new MemoryStream();
            type = 0; status = 0;
            bool first = true;
            while (true)
            {
                byte[] h = ReadExact(8);
                if (h == null) return null;
                int len = (h[2] << 8) | h[3];
                if (first) { type = h[0]; status = h[1]; first = false; }
                byte[] data = ReadExact(len - 8);
                if (data == null) return null;
                body.Write(data, 0, data.Length);
                if ((h[1] & 1) != 0) return body.ToArray();
            }
        }

        byte[] ReadExact(int n)
        {
            var b = new byte[n];
            int o = 0;
            while (o < n)
            {
                int r = _s.Read(b, o, n - o);
                if (r <= 0) return null;
                o += r;
            }
            return b;
        }

        public void Write(byte type, byte[] payload)
        {
            int max = PacketSize - 8, o = 0;
            byte id = 1;
            do
            {
                int n = Math.Min(max, payload.Length - o);
                bool last = o + n >= payload.Length;
                var p = new byte[n + 8];
                p[0] = type; p[1] = (byte)(last ? 1 : 0); p[2] = (byte)((n + 8) >> 8); p[3] = (byte)(n + 8);
                p[4] = (byte)(Spid >> 8); p[5] = (byte)Spid; p[6] = id++; p[7] = 0;
                Buffer.BlockCopy(payload, o, p, 8, n);
                _s.Write(p, 0, p.Length);
                o += n;
            } while (o < payload.Length);
            _s.Flush();
        }
    }

    /// <summary>A result column: name and SQL Server type.</summary>
    public class Column
    {
        public string Name; public SqlType Type;
        public Column(string name, SqlType type) { Name = name; Type = type; }
    }

    /// <summary>Builds the token stream of one response.</summary>
    public class TokenWriter
    {
        public static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };
        readonly MemoryStream _m = new MemoryStream();
        readonly BinaryWriter _w;
        public TokenWriter() { _w = new BinaryWriter(_m, Encoding.Unicode); }
        public byte[] ToArray() => _m.ToArray();
        public int Length => (int)_m.Length;

        public void BVarChar(string s) { s ??= ""; _w.Write((byte)s.Length); _w.Write(Encoding.Unicode.GetBytes(s)); }
        public void USVarChar(string s) { s ??= ""; _w.Write((ushort)s.Length); _w.Write(Encoding.Unicode.GetBytes(s)); }

        public void EnvChange(byte type, string newValue, string oldValue)
        {
            var b = new TokenWriter();
            b._w.Write(type); b.BVarChar(newValue); b.BVarChar(oldValue);
            Token(0xE3, b);
        }

        public void EnvChangeBytes(byte type, byte[] newValue, byte[] oldValue)
        {
            var b = new TokenWriter();
            b._w.Write(type);
            b._w.Write((byte)newValue.Length); b._w.Write(newValue);
            b._w.Write((byte)oldValue.Length); b._w.Write(oldValue);
            Token(0xE3, b);
        }

        void Token(byte token, TokenWriter body)
        {
            _w.Write(token); _w.Write((ushort)body.Length); _w.Write(body.ToArray());
        }

        public void LoginAck(string progName)
        {
            var b = new TokenWriter();
            b._w.Write((byte)1);
            b._w.Write(new byte[] { 0x74, 0x00, 0x00, 0x04 });
            b.BVarChar(progName);
            b._w.Write(new byte[] { 15, 0, 0x07, 0xD0 });
            Token(0xAD, b);
        }

        public void Message(bool error, int number, byte state, byte severity, string text, string server, string proc, int line)
        {
            var b = new TokenWriter();
            b._w.Write(number); b._w.Write(state); b._w.Write(severity);
            b.USVarChar(text); b.BVarChar(server); b.BVarChar(proc); b._w.Write(line);
            Token(error ? (byte)0xAA : (byte)0xAB, b);
        }

        public const ushort DoneMore = 1, DoneError = 2, DoneCount = 0x10, DoneAttn = 0x20;

        public void Done(byte token, ushort status, ushort curCmd, long count)
        {
            _w.Write(token); _w.Write(status); _w.Write(curCmd); _w.Write(count);
        }

        public void ReturnStatus(int value) { _w.Write((byte)0x79); _w.Write(value); }

        public void ReturnValue(ushort ordinal, string name, SqlType type, object value)
        {
            _w.Write((byte)0xAC); _w.Write(ordinal); BVarChar(name); _w.Write((byte)1);
            _w.Write(0); _w.Write((ushort)0x0001);
            var sized = SizeFor(type, new List<object[]> { new[] { value } }, 0);
            TypeInfo(sized);
            Value(sized, value);
        }

        /// <summary>The type as sent: strings and binaries longer than a short column go as max (PLP).</summary>
        static SqlType SizeFor(SqlType t, List<object[]> rows, int col)
        {
            if (t.Kind != SqlKind.NVarChar && t.Kind != SqlKind.VarBinary) return t;
            int max = 1;
            foreach (var r in rows)
                if (r[col] is string s) max = Math.Max(max, s.Length);
                else if (r[col] is byte[] bb) max = Math.Max(max, bb.Length);
            int limit = t.Kind == SqlKind.NVarChar ? 4000 : 8000;
            // The length reported comes from the longest value in the rows and is never less than
            // the declared length. For example, nvarchar(10) holding 20 characters gives
            // Math.Min(4000, Math.Max(10, 20)) = 20, and anything over 4000 characters (8000 bytes
            // for binary) goes as max. SQL Server reports the declared length instead.
            int len = t.Length < 0 || max > limit ? -1 : Math.Min(limit, Math.Max(t.Length, max));
            return new SqlType { Kind = t.Kind, Length = len, Name = t.Name };
        }

        public void ColMetadata(IList<Column> cols, List<object[]> rows)
        {
            _w.Write((byte)0x81); _w.Write((ushort)cols.Count);
            for (int i = 0; i < cols.Count; i++)
            {
                var t = SizeFor(cols[i].Type, rows, i);
                cols[i] = new Column(cols[i].Name, t);
                _w.Write(0); _w.Write((ushort)0x0009);
                TypeInfo(t);
                BVarChar(cols[i].Name);
            }
        }

        public void Row(IList<Column> cols, object[] values)
        {
            _w.Write((byte)0xD1);
            for (int i = 0; i < cols.Count; i++) Value(cols[i].Type, values[i]);
        }

        void TypeInfo(SqlType t)
        {
            switch (t.Kind)
            {
                case SqlKind.Bit: _w.Write((byte)0x68); _w.Write((byte)1); break;
                case SqlKind.TinyInt: _w.Write((byte)0x26); _w.Write((byte)1); break;
                case SqlKind.SmallInt: _w.Write((byte)0x26); _w.Write((byte)2); break;
                case SqlKind.Int: _w.Write((byte)0x26); _w.Write((byte)4); break;
                case SqlKind.BigInt: _w.Write((byte)0x26); _w.Write((byte)8); break;
                case SqlKind.Float: _w.Write((byte)0x6D); _w.Write((byte)8); break;
                case SqlKind.Real: _w.Write((byte)0x6D); _w.Write((byte)4); break;
                case SqlKind.Money: _w.Write((byte)0x6E); _w.Write((byte)8); break;
                // Every decimal is described as precision 38 and sent in 17 bytes whatever its
                // declared precision, whereas SQL Server sends the declared precision and sizes
                // the value to 5, 9, 13 or 17 bytes to fit it.
                case SqlKind.Decimal: _w.Write((byte)0x6A); _w.Write((byte)17); _w.Write((byte)38); _w.Write(t.Scale); break;
                case SqlKind.DateTime: _w.Write((byte)0x6F); _w.Write((byte)8); break;
                case SqlKind.Date: _w.Write((byte)0x28); break;
                case SqlKind.Time: _w.Write((byte)0x29); _w.Write((byte)7); break;
                case SqlKind.DateTime2: _w.Write((byte)0x2A); _w.Write((byte)7); break;
                case SqlKind.DateTimeOffset: _w.Write((byte)0x2B); _w.Write((byte)7); break;
                case SqlKind.UniqueIdentifier: _w.Write((byte)0x24); _w.Write((byte)16); break;
                case SqlKind.NVarChar:
                    _w.Write((byte)0xE7); _w.Write(t.Length < 0 ? (ushort)0xFFFF : (ushort)(t.Length * 2)); _w.Write(Collation); break;
                case SqlKind.VarBinary:
                    _w.Write((byte)0xA5); _w.Write(t.Length < 0 ? (ushort)0xFFFF : (ushort)t.Length); break;
            }
        }

        static readonly DateTime Epoch1900 = new DateTime(1900, 1, 1), Epoch1 = new DateTime(1, 1, 1);

        void Value(SqlType t, object v)
        {
            bool plp = (t.Kind == SqlKind.NVarChar || t.Kind == SqlKind.VarBinary) && t.Length < 0;
            if (v == null || v is DBNull)
            {
                if (plp) _w.Write(ulong.MaxValue);
                else if (t.Kind == SqlKind.NVarChar || t.Kind == SqlKind.VarBinary) _w.Write((ushort)0xFFFF);
                else _w.Write((byte)0);
                return;
            }
            switch (t.Kind)
            {
                case SqlKind.Bit: _w.Write((byte)1); _w.Write((byte)(Convert.ToBoolean(v) ? 1 : 0)); break;
                case SqlKind.TinyInt: _w.Write((byte)1); _w.Write(Convert.ToByte(v)); break;
                case SqlKind.SmallInt: _w.Write((byte)2); _w.Write(Convert.ToInt16(v)); break;
                case SqlKind.Int: _w.Write((byte)4); _w.Write(Convert.ToInt32(v)); break;
                case SqlKind.BigInt: _w.Write((byte)8); _w.Write(Convert.ToInt64(v)); break;
                case SqlKind.Float: _w.Write((byte)8); _w.Write(Convert.ToDouble(v)); break;
                case SqlKind.Real: _w.Write((byte)4); _w.Write(Convert.ToSingle(v)); break;
                case SqlKind.Money:
                    {
                        long m = (long)Math.Round(Convert.ToDecimal(v) * 10000m);
                        _w.Write((byte)8); _w.Write((int)(m >> 32)); _w.Write((uint)m); break;
                    }
                case SqlKind.Decimal:
                    {
                        decimal d = Math.Round(Convert.ToDecimal(v), t.Scale, MidpointRounding.AwayFromZero);
                        var bi = new BigInteger(Math.Abs(d) * Pow10(t.Scale));
                        byte[] mag = bi.ToByteArray();
                        var b16 = new byte[16];
                        Buffer.BlockCopy(mag, 0, b16, 0, Math.Min(16, mag.Length));
                        _w.Write((byte)17); _w.Write((byte)(d < 0 ? 0 : 1)); _w.Write(b16); break;
                    }
                case SqlKind.DateTime:
                    {
                        var d = (DateTime)v;
                        int days = (d.Date - Epoch1900).Days;
                        long ticks = (long)Math.Round(d.TimeOfDay.Ticks / 10000.0 * 0.3);
                        if (ticks >= 25920000) { days++; ticks = 0; }
                        _w.Write((byte)8); _w.Write(days); _w.Write((uint)ticks); break;
                    }
                case SqlKind.Date: _w.Write((byte)3); Date3(((DateTime)v).Date); break;
                case SqlKind.Time: _w.Write((byte)5); Time5((TimeSpan)v); break;
                case SqlKind.DateTime2: { var d = (DateTime)v; _w.Write((byte)8); Time5(d.TimeOfDay); Date3(d.Date); break; }
                case SqlKind.DateTimeOffset:
                    {
                        var d = (DateTimeOffset)v; var u = d.UtcDateTime;
                        _w.Write((byte)10); Time5(u.TimeOfDay); Date3(u.Date); _w.Write((short)d.Offset.TotalMinutes); break;
                    }
                case SqlKind.UniqueIdentifier: _w.Write((byte)16); _w.Write(((Guid)v).ToByteArray()); break;
                case SqlKind.NVarChar:
                case SqlKind.VarBinary:
                    {
                        byte[] b = v as byte[] ?? Encoding.Unicode.GetBytes(v.ToString());
                        if (plp)
                        {
                            _w.Write((ulong)b.Length);
                            if (b.Length > 0) { _w.Write(b.Length); _w.Write(b); }
                            _w.Write(0);
                        }
                        else { _w.Write((ushort)b.Length); _w.Write(b); }
                        break;
                    }
            }
        }

        static decimal Pow10(int n) { decimal r = 1; while (n-- > 0) r *= 10; return r; }
        void Date3(DateTime d) { int days = (d - Epoch1).Days; _w.Write((byte)days); _w.Write((byte)(days >> 8)); _w.Write((byte)(days >> 16)); }
        void Time5(TimeSpan t) { long x = t.Ticks; for (int i = 0; i < 5; i++) { _w.Write((byte)x); x >>= 8; } }
    }

    /// <summary>Reads the typed values of an RPC request's parameters.</summary>
    public class TdsReader
    {
        readonly BinaryReader _r;
        readonly byte[] _data;
        public TdsReader(byte[] data) { _data = data; _r = new BinaryReader(new MemoryStream(data), Encoding.Unicode); }
        public bool AtEnd => _r.BaseStream.Position >= _data.Length;
        public long Position { get => _r.BaseStream.Position; set => _r.BaseStream.Position = value; }
        public byte Byte() => _r.ReadByte();
        public ushort UShort() => _r.ReadUInt16();
        public int Int() => _r.ReadInt32();
        public byte[] Bytes(int n) => _r.ReadBytes(n);
        public string Chars(int n) => Encoding.Unicode.GetString(_r.ReadBytes(n * 2));
        public string BVarChar() => Chars(_r.ReadByte());

        /// <summary>Skips ALL_HEADERS at the start of a batch or RPC request.</summary>
        public void SkipAllHeaders()
        {
            int total = _r.ReadInt32();
            _r.BaseStream.Position += total - 4;
        }

        public class ParamType { public byte Tds; public int Len; public byte Prec, Scale; public SqlType Type; }

        public ParamType TypeInfo()
        {
            var p = new ParamType { Tds = _r.ReadByte() };
            switch (p.Tds)
            {
                case 0x30: p.Len = 1; p.Type = SqlType.Parse("tinyint"); break;
                case 0x32: p.Len = 1; p.Type = SqlType.Bit; break;
                case 0x34: p.Len = 2; p.Type = SqlType.Parse("smallint"); break;
                case 0x38: p.Len = 4; p.Type = SqlType.Int; break;
                case 0x7F: p.Len = 8; p.Type = SqlType.BigInt; break;
                case 0x3B: p.Len = 4; p.Type = SqlType.Parse("real"); break;
                case 0x3E: p.Len = 8; p.Type = SqlType.Float; break;
                case 0x3C: p.Len = 8; p.Type = SqlType.Parse("money"); break;
                case 0x7A: p.Len = 4; p.Type = SqlType.Parse("money"); break;
                case 0x3A: p.Len = 4; p.Type = SqlType.DateTime; break;
                case 0x3D: p.Len = 8; p.Type = SqlType.DateTime; break;
                case 0x1F: p.Len = 0; p.Type = SqlType.Int; break;
                case 0x26: p.Len = _r.ReadByte(); p.Type = SqlType.Parse(p.Len == 1 ? "tinyint" : p.Len == 2 ? "smallint" : p.Len == 4 ? "int" : "bigint"); break;
                case 0x68: p.Len = _r.ReadByte(); p.Type = SqlType.Bit; break;
                case 0x6D: p.Len = _r.ReadByte(); p.Type = p.Len == 4 ? SqlType.Parse("real") : SqlType.Float; break;
                case 0x6E: p.Len = _r.ReadByte(); p.Type = SqlType.Parse("money"); break;
                case 0x6F: p.Len = _r.ReadByte(); p.Type = SqlType.DateTime; break;
                case 0x24: p.Len = _r.ReadByte(); p.Type = SqlType.Guid; break;
                case 0x6A: case 0x6C:
                    p.Len = _r.ReadByte(); p.Prec = _r.ReadByte(); p.Scale = _r.ReadByte();
                    p.Type = SqlType.Parse($"decimal({p.Prec},{p.Scale})"); break;
                case 0x28: p.Type = SqlType.Parse("date"); break;
                case 0x29: p.Scale = _r.ReadByte(); p.Type = SqlType.Parse("time"); break;
                case 0x2A: p.Scale = _r.ReadByte(); p.Type = SqlType.Parse("datetime2"); break;
                case 0x2B: p.Scale = _r.ReadByte(); p.Type = SqlType.Parse("datetimeoffset"); break;
                case 0xA5: case 0xAD: p.Len = _r.ReadUInt16(); p.Type = SqlType.VarBinary; break;
                case 0xA7: case 0xAF: case 0xE7: case 0xEF:
                    // The five collation bytes are skipped, and Decode reads varchar, char and
                    // text data as Latin-1 whatever collation the client sent, whereas SQL Server
                    // uses that collation's code page.
                    p.Len = _r.ReadUInt16(); _r.ReadBytes(5);
                    p.Type = SqlType.Parse(p.Len == 0xFFFF ? "nvarchar(max)" : $"nvarchar({Math.Max(1, p.Tds >= 0xE7 ? p.Len / 2 : p.Len)})"); break;
                case 0x23: case 0x63: p.Len = _r.ReadInt32(); _r.ReadBytes(5); p.Type = SqlType.NVarChar; break;
                case 0x22: p.Len = _r.ReadInt32(); p.Type = SqlType.VarBinary; break;
                case 0xF1: if (_r.ReadByte() != 0) { BVarChar(); BVarChar(); Chars(_r.ReadUInt16()); } p.Len = 0xFFFF; p.Type = SqlType.NVarChar; break;
                default: throw new TdsError(8009, 16, $"The incoming RPC request has an unsupported data type 0x{p.Tds:X2}.");
            }
            return p;
        }

        static readonly DateTime Epoch1900 = new DateTime(1900, 1, 1), Epoch1 = new DateTime(1, 1, 1);

        public object Value(ParamType p)
        {
            switch (p.Tds)
            {
                case 0x30: return (long)_r.ReadByte();
                case 0x32: return _r.ReadByte() != 0;
                case 0x34: return (long)_r.ReadInt16();
                case 0x38: return (long)_r.ReadInt32();
                case 0x7F: return _r.ReadInt64();
                case 0x3B: return (double)_r.ReadSingle();
                case 0x3E: return _r.ReadDouble();
                case 0x3C: case 0x7A: case 0x3A: case 0x3D: return Fixed(p.Tds, p.Len);
                case 0x1F: return null;
                case 0x26: case 0x68: case 0x6D: case 0x6E: case 0x6F: case 0x24:
                    {
                        int n = _r.ReadByte();
                        if (n == 0) return null;
                        switch (p.Tds)
                        {
                            case 0x26: return n == 1 ? _r.ReadByte() : n == 2 ? _r.ReadInt16() : n == 4 ? _r.ReadInt32() : _r.ReadInt64();
                            case 0x68: return _r.ReadByte() != 0;
                            case 0x6D: return n == 4 ? _r.ReadSingle() : _r.ReadDouble();
                            case 0x6E: return Fixed(n == 4 ? (byte)0x7A : (byte)0x3C, n);
                            case 0x6F: return Fixed(n == 4 ? (byte)0x3A : (byte)0x3D, n);
                            default: return new Guid(_r.ReadBytes(16));
                        }
                    }
                case 0x6A: case 0x6C:
                    {
                        int n = _r.ReadByte();
                        if (n == 0) return null;
                        bool pos = _r.ReadByte() == 1;
                        var mag = new BigInteger(_r.ReadBytes(n - 1).AsSpan(), isUnsigned: true);
                        decimal d = (decimal)mag;
                        for (int i = 0; i < p.Scale; i++) d /= 10;
                        return pos ? d : -d;
                    }
                case 0x28: { int n = _r.ReadByte(); return n == 0 ? null : (object)Date3(); }
                case 0x29: { int n = _r.ReadByte(); return n == 0 ? null : (object)Time(n, p.Scale); }
                case 0x2A: { int n = _r.ReadByte(); if (n == 0) return null; var t = Time(n - 3, p.Scale); return Date3() + t; }
                case 0x2B:
                    {
                        int n = _r.ReadByte(); if (n == 0) return null;
                        var t = Time(n - 5, p.Scale); var d = Date3() + t; short off = _r.ReadInt16();
                        return new DateTimeOffset(d.AddMinutes(off), TimeSpan.FromMinutes(off));
                    }
                case 0xA5: case 0xAD: case 0xA7: case 0xAF: case 0xE7: case 0xEF: case 0xF1:
                    {
                        byte[] b;
                        if (p.Len == 0xFFFF)
                        {
                            ulong total = _r.ReadUInt64();
                            if (total == ulong.MaxValue) return null;
                            var m = new MemoryStream();
                            for (int n = _r.ReadInt32(); n != 0; n = _r.ReadInt32()) m.Write(_r.ReadBytes(n));
                            b = m.ToArray();
                        }
                        else
                        {
                            int n = _r.ReadUInt16();
                            if (n == 0xFFFF) return null;
                            b = _r.ReadBytes(n);
                        }
                        return Decode(p.Tds, b);
                    }
                case 0x23: case 0x63: case 0x22:
                    {
                        int n = _r.ReadInt32();
                        if (n == -1) return null;
                        return Decode(p.Tds, _r.ReadBytes(n));
                    }
            }
            return null;
        }

        static object Decode(byte tds, byte[] b)
        {
            if (tds == 0xA5 || tds == 0xAD || tds == 0x22) return b;
            if (tds == 0xA7 || tds == 0xAF || tds == 0x23) return Encoding.Latin1.GetString(b);
            return Encoding.Unicode.GetString(b);
        }

        object Fixed(byte tds, int n)
        {
            switch (tds)
            {
                case 0x3C: { long hi = _r.ReadInt32(); long lo = _r.ReadUInt32(); return (decimal)((hi << 32) | lo) / 10000m; }
                case 0x7A: return _r.ReadInt32() / 10000m;
                case 0x3A: { int days = _r.ReadUInt16(); int mins = _r.ReadUInt16(); return Epoch1900.AddDays(days).AddMinutes(mins); }
                default:
                    {
                        int days = _r.ReadInt32(); uint ticks = _r.ReadUInt32();
                        return Epoch1900.AddDays(days).AddMilliseconds(Math.Round(ticks * 10.0 / 3.0));
                    }
            }
        }

        DateTime Date3() { int d = _r.ReadByte() | (_r.ReadByte() << 8) | (_r.ReadByte() << 16); return Epoch1.AddDays(d); }

        TimeSpan Time(int n, byte scale)
        {
            long x = 0;
            for (int i = 0; i < n; i++) x |= (long)_r.ReadByte() << (8 * i);
            for (int i = scale; i < 7; i++) x *= 10;
            return new TimeSpan(x);
        }
    }
}
