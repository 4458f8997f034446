// Stand-in for Microsoft SQL Server: how values are kept in SQLite (dates as sortable text, bits
// as 0/1, uniqueidentifiers as upper-case text) and converted as T-SQL's CONVERT and CAST do.
using System;
using System.Globalization;
using System.Text;

namespace SqlServerStandIn
{
    public static class Values
    {
        static readonly CultureInfo Inv = CultureInfo.InvariantCulture;
        public const string DateFormat = "yyyy-MM-dd HH:mm:ss.fff";
        public const string OffsetFormat = "yyyy-MM-dd HH:mm:ss.fffffff zzz";

        /// <summary>A client value (from an RPC parameter) in the form SQLite keeps it.</summary>
        public static object ToStore(object v)
        {
            switch (v)
            {
                case null: return null;
                case DBNull _: return null;
                case bool b: return b ? 1L : 0L;
                case byte or short or int or long: return Convert.ToInt64(v);
                case float f: return (double)f;
                case double d: return d;
                case decimal m: return m == decimal.Truncate(m) && Math.Abs(m) < long.MaxValue ? (object)(long)m : (double)m;
                case DateTime dt: return dt.ToString(DateFormat, Inv);
                case DateTimeOffset o: return o.ToString(OffsetFormat, Inv);
                case TimeSpan t: return t.ToString(@"hh\:mm\:ss\.fffffff", Inv);
                case Guid g: return g.ToString("D").ToUpperInvariant();
                default: return v;
            }
        }

        /// <summary>A stored value as the client gets it for a column of the given type.</summary>
        public static object FromStore(object v, SqlType t)
        {
            if (v == null || v is DBNull) return null;
            switch (t.Kind)
            {
                case SqlKind.Bit: return ToBit(v) != 0;
                case SqlKind.TinyInt: return (byte)ToLong(v, t);
                case SqlKind.SmallInt: return (short)ToLong(v, t);
                case SqlKind.Int: return (int)ToLong(v, t);
                case SqlKind.BigInt: return ToLong(v, t);
                case SqlKind.Float: case SqlKind.Real: return ToDouble(v, t);
                case SqlKind.Decimal: case SqlKind.Money: return ToDecimal(v, t);
                case SqlKind.DateTime: case SqlKind.DateTime2: return ToDate(v, null);
                case SqlKind.Date: return ToDate(v, null).Date;
                case SqlKind.Time: return v is string ts && TimeSpan.TryParse(ts, Inv, out var span) ? span : ToDate(v, null).TimeOfDay;
                case SqlKind.DateTimeOffset: return ToOffset(v, null);
                case SqlKind.UniqueIdentifier: return v is byte[] gb && gb.Length == 16 ? new Guid(gb) : Guid.Parse(ToText(v));
                case SqlKind.VarBinary: return v is byte[] bb ? bb : Encoding.Unicode.GetBytes(ToText(v));
                default: return ToText(v);
            }
        }

        public static string ToText(object v)
        {
            switch (v)
            {
                case null: return null;
                case string s: return s;
                // A float becomes text with up to twelve decimals and never uses an exponent. SQL
                // Server's CAST of float to varchar keeps at most six significant digits and
                // switches to exponent form for large values.
                case double d: return d.ToString("0.############", Inv);
                case byte[] b: return Encoding.Unicode.GetString(b);
                default: return Convert.ToString(v, Inv);
            }
        }

        static TdsError Fail(object v, SqlType t) =>
            new TdsError(245, 16, $"Conversion failed when converting the {(v is string ? "nvarchar" : "value")} value '{ToText(v)}' to data type {t?.Name ?? "int"}.");

        public static long ToBit(object v)
        {
            if (v is string s)
            {
                s = s.Trim();
                if (s.Equals("true", StringComparison.OrdinalIgnoreCase)) return 1;
                if (s.Equals("false", StringComparison.OrdinalIgnoreCase)) return 0;
            }
            return ToDouble(v, SqlType.Bit) != 0 ? 1 : 0;
        }

        public static long ToLong(object v, SqlType t)
        {
            switch (v)
            {
                case long l: return l;
                case double d: return (long)Math.Truncate(d);
                case string s:
                    if (long.TryParse(s.Trim(), NumberStyles.Integer, Inv, out var r)) return r;
                    throw Fail(v, t);
                default: return Convert.ToInt64(v, Inv);
            }
        }

        public static double ToDouble(object v, SqlType t)
        {
            switch (v)
            {
                case long l: return l;
                case double d: return d;
                case string s:
                    if (double.TryParse(s.Trim(), NumberStyles.Float, Inv, out var r)) return r;
                    throw Fail(v, t);
                default: return Convert.ToDouble(v, Inv);
            }
        }

        public static decimal ToDecimal(object v, SqlType t)
        {
            decimal r;
            switch (v)
            {
                case long l: r = l; break;
                case double d: r = (decimal)d; break;
                case string s:
                    if (!decimal.TryParse(s.Trim(), NumberStyles.Float, Inv, out r)) throw Fail(v, t);
                    break;
                default: r = Convert.ToDecimal(v, Inv); break;
            }
            return Math.Round(r, t.Scale, MidpointRounding.AwayFromZero);
        }

        static readonly string[] DateFormats = {
            DateFormat, "yyyy-MM-dd HH:mm:ss.fffffff", "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm", "yyyy-MM-dd",
            "yyyy-MM-ddTHH:mm:ss.FFFFFFF", "yyyy-MM-ddTHH:mm:ss", "yyyyMMdd", "yyyyMMdd HH:mm:ss", "yyyyMMdd HH:mm:ss.FFF", "yyyyMMdd HH:mm",
            "dd.MM.yyyy", "d.M.yyyy", "dd.MM.yyyy HH:mm:ss", "d.M.yyyy H:mm:ss", "dd.MM.yyyy HH:mm", "d.M.yyyy H:mm",
            "MM/dd/yyyy", "M/d/yyyy", "MM/dd/yyyy HH:mm:ss", "M/d/yyyy H:mm:ss", "M/d/yyyy h:mm:ss tt", "yyyy.MM.dd", "dd-MM-yyyy", "HH:mm:ss", "HH:mm:ss.FFFFFFF", "HH:mm" };

        public static DateTime ToDate(object v, int? style)
        {
            if (v is string s)
            {
                s = s.Trim();
                if (style == 103 && DateTime.TryParseExact(s, new[] { "dd/MM/yyyy", "d/M/yyyy" }, Inv, DateTimeStyles.None, out var d103)) return d103;
                if (DateTime.TryParseExact(s, DateFormats, Inv, DateTimeStyles.AllowWhiteSpaces, out var d))
                    return s.IndexOf(':') is 1 or 2 ? new DateTime(1900, 1, 1) + d.TimeOfDay : d;
                if (HasOffset(s, out var o)) return o.DateTime;
                if (DateTime.TryParse(s, Inv, DateTimeStyles.AllowWhiteSpaces, out d)) return d;
                throw new TdsError(241, 16, "Conversion failed when converting date and/or time from character string.");
            }
            if (v is long l) return new DateTime(1900, 1, 1).AddDays(l);
            if (v is double dd) return new DateTime(1900, 1, 1).AddDays(dd);
            throw new TdsError(529, 16, "Explicit conversion from data type varbinary to datetime is not allowed.");
        }

        static bool HasOffset(string s, out DateTimeOffset o)
        {
            o = default;
            return System.Text.RegularExpressions.Regex.IsMatch(s, @"(Z|[+-]\d{2}:\d{2})$") && DateTimeOffset.TryParse(s, Inv, DateTimeStyles.None, out o);
        }

        /// <summary>A datetimeoffset keeps the offset that its text names; a date without one is at +00:00.</summary>
        public static DateTimeOffset ToOffset(object v, int? style) =>
            v is string s && HasOffset(s.Trim(), out var o) ? o : new DateTimeOffset(DateTime.SpecifyKind(ToDate(v, style), DateTimeKind.Unspecified), TimeSpan.Zero);

        /// <summary>CONVERT(type, value, style) and CAST(value AS type), giving the stored form.</summary>
        public static object Convert_(SqlType t, object v, int? style)
        {
            if (v == null) return null;
            // Any text shaped like a date turns into days since 1900-01-01 here, whether it is a
            // stored datetime or a plain string. SQL Server converts a datetime value this way,
            // but it fails when a varchar such as '2024-01-01' is cast to int.
            if (LooksDate(v) && (t.Kind == SqlKind.Float || t.Kind == SqlKind.Real || t.Kind == SqlKind.Decimal || t.Kind == SqlKind.Int || t.Kind == SqlKind.BigInt))
            {
                double days = (ToDate(v, null) - new DateTime(1900, 1, 1)).TotalDays;
                v = t.Kind == SqlKind.Int || t.Kind == SqlKind.BigInt ? (object)(long)Math.Round(days) : days;
            }
            switch (t.Kind)
            {
                case SqlKind.Bit: return ToBit(v);
                case SqlKind.TinyInt: case SqlKind.SmallInt: case SqlKind.Int: case SqlKind.BigInt:
                    if (v is string s0 && s0.Trim().Contains('.') && !double.TryParse(s0, NumberStyles.Float, Inv, out _)) throw Fail(v, t);
                    if (v is string s1 && s1.Trim().Contains('.')) throw Fail(v, t);
                    return ToLong(v, t);
                case SqlKind.Float: case SqlKind.Real: return ToDouble(v, t);
                case SqlKind.Decimal: case SqlKind.Money:
                    {
                        decimal d = ToDecimal(v, t);
                        return d == decimal.Truncate(d) ? (object)(long)d : (double)d;
                    }
                case SqlKind.DateTime: case SqlKind.DateTime2: return ToDate(v, style).ToString(DateFormat, Inv);
                case SqlKind.Date: return ToDate(v, style).Date.ToString(DateFormat, Inv);
                case SqlKind.Time: return ToDate(v, style).TimeOfDay.ToString(@"hh\:mm\:ss\.fffffff", Inv);
                case SqlKind.DateTimeOffset: return ToOffset(v, style).ToString(OffsetFormat, Inv);
                case SqlKind.UniqueIdentifier:
                    {
                        if (v is byte[] gb && gb.Length == 16) return new Guid(gb).ToString("D").ToUpperInvariant();
                        if (Guid.TryParse(ToText(v), out var g)) return g.ToString("D").ToUpperInvariant();
                        throw new TdsError(8169, 16, "Conversion failed when converting from a character string to uniqueidentifier.");
                    }
                case SqlKind.VarBinary: return v is byte[] ? v : v is string vs ? Encoding.Unicode.GetBytes(vs) : v;
                default:
                    {
                        string r = style.HasValue && LooksDate(v) ? DateText(ToDate(v, null), style.Value) : ToText(v);
                        int len = t.Length > 0 ? t.Length : t.Name.Contains("char") && t.Length == 1 ? 30 : -1;
                        return len > 0 && r.Length > len ? r.Substring(0, len) : r;
                    }
            }
        }

        public static bool LooksDate(object v) => v is string s && s.Length >= 10 && s.Length <= 34 && s[4] == '-' && s[7] == '-' && char.IsDigit(s[0])
            && (s.Length == 10 || s[10] == ' ' || s[10] == 'T');

        static string DateText(DateTime d, int style)
        {
            switch (style)
            {
                case 1: return d.ToString("MM/dd/yy", Inv);
                case 101: return d.ToString("MM/dd/yyyy", Inv);
                case 3: return d.ToString("dd/MM/yy", Inv);
                case 103: return d.ToString("dd/MM/yyyy", Inv);
                case 4: return d.ToString("dd.MM.yy", Inv);
                case 104: return d.ToString("dd.MM.yyyy", Inv);
                case 102: return d.ToString("yyyy.MM.dd", Inv);
                case 105: return d.ToString("dd-MM-yyyy", Inv);
                case 106: return d.ToString("dd MMM yyyy", Inv);
                case 108: case 8: return d.ToString("HH:mm:ss", Inv);
                case 112: return d.ToString("yyyyMMdd", Inv);
                case 114: return d.ToString("HH:mm:ss:fff", Inv);
                case 20: case 120: return d.ToString("yyyy-MM-dd HH:mm:ss", Inv);
                case 21: case 121: return d.ToString(DateFormat, Inv);
                case 23: return d.ToString("yyyy-MM-dd", Inv);
                // SQL Server drops the fraction for style 126 when the milliseconds are zero, and
                // it adds a Z for style 127. This stub always writes three digits and no zone.
                case 126: case 127: return d.ToString("yyyy-MM-ddTHH:mm:ss.fff", Inv);
                // Every style not listed here falls to this format, including ones SQL Server
                // supports such as 2 or 110. SQL Server also pads a one-digit day and hour with a
                // space, which this format does not.
                default: return d.ToString("MMM d yyyy h:mmtt", Inv);
            }
        }
    }
}
