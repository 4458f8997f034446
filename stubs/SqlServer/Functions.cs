// Stand-in for Microsoft SQL Server: the T-SQL built-in functions that SQLite lacks or that work
// differently there, registered on each database's SQLite connection.
using System;
using System.Globalization;
using System.Linq;
using SQLitePCL;

namespace SqlServerStandIn
{
    public static class Functions
    {
        static readonly CultureInfo Inv = CultureInfo.InvariantCulture;

        static void Add(sqlite3 db, string name, int args, Func<object[], object> f)
        {
            raw.sqlite3_create_function(db, name, args, raw.SQLITE_UTF8, null, (ctx, user, vals) =>
            {
                var a = new object[vals.Length];
                for (int i = 0; i < vals.Length; i++)
                {
                    switch (raw.sqlite3_value_type(vals[i]))
                    {
                        case raw.SQLITE_INTEGER: a[i] = raw.sqlite3_value_int64(vals[i]); break;
                        case raw.SQLITE_FLOAT: a[i] = raw.sqlite3_value_double(vals[i]); break;
                        case raw.SQLITE_TEXT: a[i] = raw.sqlite3_value_text(vals[i]).utf8_to_string(); break;
                        case raw.SQLITE_BLOB: a[i] = raw.sqlite3_value_blob(vals[i]).ToArray(); break;
                        default: a[i] = null; break;
                    }
                }
                try
                {
                    switch (f(a))
                    {
                        case null: raw.sqlite3_result_null(ctx); break;
                        case long l: raw.sqlite3_result_int64(ctx, l); break;
                        case int n: raw.sqlite3_result_int64(ctx, n); break;
                        case double d: raw.sqlite3_result_double(ctx, d); break;
                        case byte[] b: raw.sqlite3_result_blob(ctx, b); break;
                        case object o: raw.sqlite3_result_text(ctx, Convert.ToString(o, Inv)); break;
                    }
                }
                catch (TdsError e) { raw.sqlite3_result_error(ctx, $"#{e.Number}#{e.Severity}#{e.Message}"); }
                catch (Exception e) { raw.sqlite3_result_error(ctx, e.Message); }
            });
        }

        static string S(object o) => Values.ToText(o);
        static long L(object o) => Values.ToLong(o, SqlType.Int);
        static DateTime D(object o) => Values.ToDate(o, null);
        static string Out(DateTime d) => d.ToString(Values.DateFormat, Inv);

        public static void Register(sqlite3 db)
        {
            Add(db, "GETDATE", 0, a => Out(DateTime.Now));
            Add(db, "SYSDATETIME", 0, a => Out(DateTime.Now));
            Add(db, "GETUTCDATE", 0, a => Out(DateTime.UtcNow));
            Add(db, "SYSDATETIMEOFFSET", 0, a => DateTimeOffset.Now.ToString(Values.OffsetFormat, Inv));
            Add(db, "NEWID", 0, a => Guid.NewGuid().ToString("D").ToUpperInvariant());
            Add(db, "tsql_convert", 2, a => Values.Convert_(SqlType.Parse(S(a[0])), a[1], null));
            Add(db, "tsql_convert", 3, a => Values.Convert_(SqlType.Parse(S(a[0])), a[1], a[2] == null ? null : (int?)L(a[2])));
            Add(db, "tsql_try_convert", 2, a => { try { return Values.Convert_(SqlType.Parse(S(a[0])), a[1], null); } catch (TdsError) { return null; } });
            Add(db, "tsql_len", 1, a => a[0] == null ? null : (object)(long)S(a[0]).TrimEnd(' ').Length);
            // A value that is neither text nor binary counts as 8 bytes, and text counts 2 bytes
            // per character. SQL Server sizes by the declared type, for example 4 for int and 1
            // per character for varchar.
            Add(db, "DATALENGTH", 1, a => a[0] == null ? null : (object)(long)(a[0] is byte[] b ? b.Length : a[0] is string s ? s.Length * 2 : 8));
            Add(db, "tsql_left", 2, a => a[0] == null || a[1] == null ? null : S(a[0]).Substring(0, (int)Math.Max(0, Math.Min(L(a[1]), S(a[0]).Length))));
            Add(db, "tsql_right", 2, a => { if (a[0] == null || a[1] == null) return null; var s = S(a[0]); int n = (int)Math.Max(0, Math.Min(L(a[1]), s.Length)); return s.Substring(s.Length - n); });
            Add(db, "CHARINDEX", 2, a => CharIndex(a[0], a[1], 1));
            Add(db, "CHARINDEX", 3, a => CharIndex(a[0], a[1], a[2] == null ? 1 : L(a[2])));
            Add(db, "STUFF", 4, a =>
            {
                if (a[0] == null || a[1] == null || a[2] == null) return null;
                string s = S(a[0]); int start = (int)L(a[1]) - 1, len = (int)L(a[2]);
                // A start of length plus one passes this check and appends the insertion, while
                // SQL Server's STUFF gives NULL when start is past the string's length.
                if (start < 0 || start > s.Length || len < 0) return null;
                return s.Substring(0, start) + (S(a[3]) ?? "") + s.Substring(Math.Min(s.Length, start + len));
            });
            Add(db, "UPPER", 1, a => a[0] == null ? null : S(a[0]).ToUpperInvariant());
            Add(db, "LOWER", 1, a => a[0] == null ? null : S(a[0]).ToLowerInvariant());
            Add(db, "SPACE", 1, a => a[0] == null ? null : new string(' ', (int)Math.Max(0, L(a[0]))));
            Add(db, "REPLICATE", 2, a => a[0] == null || a[1] == null ? null : string.Concat(Enumerable.Repeat(S(a[0]), (int)Math.Max(0, L(a[1])))));
            Add(db, "REVERSE", 1, a => a[0] == null ? null : new string(S(a[0]).Reverse().ToArray()));
            Add(db, "ISNUMERIC", 1, a => a[0] is long || a[0] is double || a[0] is string s && double.TryParse(s, NumberStyles.Any, Inv, out _) ? 1L : 0L);
            Add(db, "ISDATE", 1, a => { try { D(a[0]); return 1L; } catch { return 0L; } });
            Add(db, "YEAR", 1, a => a[0] == null ? null : (object)(long)D(a[0]).Year);
            Add(db, "MONTH", 1, a => a[0] == null ? null : (object)(long)D(a[0]).Month);
            Add(db, "DAY", 1, a => a[0] == null ? null : (object)(long)D(a[0]).Day);
            Add(db, "DATEFROMPARTS", 3, a => a.Any(x => x == null) ? null : Out(new DateTime((int)L(a[0]), (int)L(a[1]), (int)L(a[2]))));
            Add(db, "EOMONTH", 1, a => a[0] == null ? null : Out(EndOfMonth(D(a[0]), 0)));
            Add(db, "EOMONTH", 2, a => a[0] == null ? null : Out(EndOfMonth(D(a[0]), L(a[1] ?? 0L))));
            Add(db, "DATEADD", 3, a => a[1] == null || a[2] == null ? null : Out(DateAdd(S(a[0]), L(a[1]), D(a[2]))));
            Add(db, "DATEDIFF", 3, a => a[1] == null || a[2] == null ? null : (object)DateDiff(S(a[0]), D(a[1]), D(a[2])));
            Add(db, "DATEPART", 2, a => a[1] == null ? null : (object)DatePart(S(a[0]), D(a[1])));
            Add(db, "DATENAME", 2, a =>
            {
                if (a[1] == null) return null;
                var d = D(a[1]); string p = Part(S(a[0]));
                // Month and weekday names are always English here, whereas SQL Server uses the
                // session's language.
                return p == "month" ? d.ToString("MMMM", Inv) : p == "weekday" ? d.ToString("dddd", Inv) : DatePart(p, d).ToString(Inv);
            });
            // A result longer than 10 characters comes back in full, where SQL Server's STR fills
            // the field with asterisks.
            Add(db, "STR", 1, a => a[0] == null ? null : Math.Round(Values.ToDouble(a[0], null)).ToString(Inv).PadLeft(10));
            // The database argument is ignored, so every name, existing or not, gets the same
            // fixed values. SQL Server reports that database's settings and NULL for an unknown
            // one.
            Add(db, "DATABASEPROPERTYEX", 2, a => S(a[1])?.ToLowerInvariant() switch
            {
                "recovery" => "SIMPLE", "status" => "ONLINE", "updateability" => "READ_WRITE", "useraccess" => "MULTI_USER",
                "collation" => "SQL_Latin1_General_CP1_CI_AS", "version" => 904L, _ => null
            });
            Add(db, "ASCII", 1, a => a[0] == null || S(a[0]).Length == 0 ? null : (object)(long)S(a[0])[0]);
        }

        static object CharIndex(object sub, object s, long start)
        {
            if (sub == null || s == null) return null;
            int from = (int)Math.Max(0, start - 1);
            string str = S(s);
            if (from > str.Length) return 0L;
            return (long)(str.IndexOf(S(sub), from, StringComparison.OrdinalIgnoreCase) + 1);
        }

        static DateTime EndOfMonth(DateTime d, long add)
        {
            var m = new DateTime(d.Year, d.Month, 1).AddMonths((int)add);
            return m.AddMonths(1).AddDays(-1);
        }

        static string Part(string p)
        {
            switch (p.ToLowerInvariant())
            {
                case "year": case "yy": case "yyyy": return "year";
                case "quarter": case "qq": case "q": return "quarter";
                case "month": case "mm": case "m": return "month";
                case "dayofyear": case "dy": case "y": return "dayofyear";
                case "day": case "dd": case "d": return "day";
                case "week": case "wk": case "ww": return "week";
                case "weekday": case "dw": case "w": return "weekday";
                case "hour": case "hh": return "hour";
                case "minute": case "mi": case "n": return "minute";
                case "second": case "ss": case "s": return "second";
                case "millisecond": case "ms": return "millisecond";
                case "iso_week": case "isowk": case "isoww": return "iso_week";
                default: throw new TdsError(155, 15, $"'{p}' is not a recognized datepart option.");
            }
        }

        static DateTime DateAdd(string part, long n, DateTime d)
        {
            switch (Part(part))
            {
                case "year": return d.AddYears((int)n);
                case "quarter": return d.AddMonths((int)n * 3);
                case "month": return d.AddMonths((int)n);
                case "week": return d.AddDays(7 * n);
                case "hour": return d.AddHours(n);
                case "minute": return d.AddMinutes(n);
                case "second": return d.AddSeconds(n);
                case "millisecond": return d.AddMilliseconds(n);
                default: return d.AddDays(n);
            }
        }

        static long DateDiff(string part, DateTime a, DateTime b)
        {
            switch (Part(part))
            {
                case "year": return b.Year - a.Year;
                case "quarter": return (b.Year - a.Year) * 4 + (b.Month - 1) / 3 - (a.Month - 1) / 3;
                case "month": return (b.Year - a.Year) * 12 + b.Month - a.Month;
                case "week": return ((b.Date - a.Date).Days + (int)a.DayOfWeek - (int)b.DayOfWeek) / 7;
                case "hour": return (long)(Trunc(b, TimeSpan.TicksPerHour) - Trunc(a, TimeSpan.TicksPerHour)) / TimeSpan.TicksPerHour;
                case "minute": return (long)(Trunc(b, TimeSpan.TicksPerMinute) - Trunc(a, TimeSpan.TicksPerMinute)) / TimeSpan.TicksPerMinute;
                case "second": return (long)(Trunc(b, TimeSpan.TicksPerSecond) - Trunc(a, TimeSpan.TicksPerSecond)) / TimeSpan.TicksPerSecond;
                // Milliseconds are the truncated elapsed time here, not the count of boundaries
                // crossed that SQL Server's DATEDIFF gives.
                case "millisecond": return (long)(b - a).TotalMilliseconds;
                default: return (b.Date - a.Date).Days;
            }
        }

        static long Trunc(DateTime d, long unit) => d.Ticks / unit * unit;

        static long DatePart(string part, DateTime d)
        {
            switch (Part(part))
            {
                case "year": return d.Year;
                case "quarter": return (d.Month - 1) / 3 + 1;
                case "month": return d.Month;
                case "dayofyear": return d.DayOfYear;
                case "week": return (d.DayOfYear + (int)new DateTime(d.Year, 1, 1).DayOfWeek - 1) / 7 + 1;
                case "iso_week": return ISOWeek.GetWeekOfYear(d);
                // Sunday is always 1 here, as under SQL Server's default DATEFIRST 7, and SET
                // DATEFIRST has no effect.
                case "weekday": return (int)d.DayOfWeek + 1;
                case "hour": return d.Hour;
                case "minute": return d.Minute;
                case "second": return d.Second;
                case "millisecond": return d.Millisecond;
                default: return d.Day;
            }
        }
    }
}
