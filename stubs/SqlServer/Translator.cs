// Stand-in for Microsoft SQL Server: turns the T-SQL of one statement into SQLite's dialect where
// the two differ ([names], TOP, CONVERT, ISNULL, + on strings, ...) and works out the SQL Server
// type of each result column.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;

namespace SqlServerStandIn
{
    /// <summary>The tables and derived tables that a statement names, by alias.</summary>
    public class NameScope
    {
        public readonly Dictionary<string, string> Alias = new(StringComparer.OrdinalIgnoreCase);
        public readonly Dictionary<string, Dictionary<string, SqlType>> Derived = new(StringComparer.OrdinalIgnoreCase);
        public readonly List<string> Order = new();
    }

    public class SelectItem
    {
        public int Start, End;
        public List<Tok> Expr;
        public string Alias, Assign, Name;
        public bool Star;
    }

    public class Translator
    {
        readonly Ctx _c;
        public NameScope Scope = new NameScope();

        public Translator(Ctx c) { _c = c; }

        static readonly HashSet<string> NotAlias = new(StringComparer.OrdinalIgnoreCase) {
            "WHERE", "ON", "INNER", "LEFT", "RIGHT", "FULL", "CROSS", "OUTER", "JOIN", "GROUP", "ORDER", "HAVING", "UNION", "EXCEPT",
            "INTERSECT", "SET", "VALUES", "SELECT", "WITH", "OUTPUT", "DEFAULT", "EXEC", "EXECUTE", "AS", "WHEN", "THEN", "ELSE", "END", "FROM",
            "OPTION", "FOR", "PIVOT", "UNPIVOT", "APPLY", "AND", "OR", "NOT", "IS", "IN", "LIKE", "BETWEEN", "INTO", "DELETE", "INSERT",
            "UPDATE", "IF", "BEGIN", "RETURN", "DECLARE", "WHILE", "PRINT", "MERGE", "USING", "ASC", "DESC", "NULL", "COLLATE", "TOP", "DISTINCT" };

        static readonly HashSet<string> ClauseEnd = new(StringComparer.OrdinalIgnoreCase) {
            "FROM", "INTO", "WHERE", "GROUP", "ORDER", "HAVING", "UNION", "EXCEPT", "INTERSECT", "OPTION", "FOR" };

        public static int Match(List<Tok> t, int i)
        {
            int depth = 0;
            for (int j = i; j < t.Count; j++)
            {
                if (t[j].K == TK.LP) depth++;
                else if (t[j].K == TK.RP && --depth == 0) return j;
            }
            throw new TdsError(102, 15, "Incorrect syntax near '('.");
        }

        static int MatchBack(List<Tok> t, int i)
        {
            int depth = 0;
            for (int j = i; j >= 0; j--)
            {
                if (t[j].K == TK.RP) depth++;
                else if (t[j].K == TK.LP && --depth == 0) return j;
            }
            return 0;
        }

        static int CaseStart(List<Tok> t, int end)
        {
            int depth = 0;
            for (int j = end; j >= 0; j--)
            {
                if (t[j].Is("END")) depth++;
                else if (t[j].Is("CASE") && --depth == 0) return j;
            }
            return 0;
        }

        static int CaseEnd(List<Tok> t, int start)
        {
            int depth = 0;
            for (int j = start; j < t.Count; j++)
            {
                if (t[j].Is("CASE")) depth++;
                else if (t[j].Is("END") && --depth == 0) return j;
            }
            return t.Count - 1;
        }

        // ---------------- names in scope ----------------

        public void AddScope(List<Tok> t)
        {
            var derived = new List<(int Start, int End, string Alias)>();
            for (int i = 0; i < t.Count; i++)
            {
                var k = t[i];
                bool refPos = k.Is("FROM") || k.Is("JOIN") || k.Is("UPDATE") || k.Is("INTO") || k.Is("APPLY") || k.Is("USING") || k.Is("MERGE");
                if (k.Is("WITH") && i + 1 < t.Count && t[i + 1].IsName && (i == 0 || t[i - 1].K == TK.Semi))
                {
                    int j = i + 1;
                    while (j < t.Count)
                    {
                        string name = t[j].V;
                        j++;
                        if (j < t.Count && t[j].K == TK.LP) j = Match(t, j) + 1;
                        if (j < t.Count && t[j].Is("AS")) j++;
                        if (j >= t.Count || t[j].K != TK.LP) break;
                        int e = Match(t, j);
                        derived.Add((j + 1, e, name));
                        j = e + 1;
                        if (j < t.Count && t[j].K == TK.Comma) j++; else break;
                    }
                }
                if (!refPos && !(k.K == TK.Comma && InFromList(t, i))) continue;
                int p = i + 1;
                if (p >= t.Count) continue;
                if (t[p].K == TK.LP && p + 1 < t.Count && (t[p + 1].Is("SELECT") || t[p + 1].Is("WITH")))
                {
                    int e = Match(t, p);
                    int a = e + 1;
                    if (a < t.Count && t[a].Is("AS")) a++;
                    if (a < t.Count && t[a].IsName && !NotAlias.Contains(t[a].V)) derived.Add((p + 1, e, t[a].V));
                    continue;
                }
                if (!t[p].IsName || NotAlias.Contains(t[p].V) && t[p].K == TK.Word) continue;
                string table = t[p].V;
                while (p + 2 < t.Count && t[p + 1].K == TK.Dot && t[p + 2].IsName) { p += 2; table = t[p].V; }
                p++;
                if (p < t.Count && t[p].Is("AS")) p++;
                string alias = p < t.Count && t[p].IsName && !(t[p].K == TK.Word && NotAlias.Contains(t[p].V)) ? t[p].V : table;
                Scope.Alias[alias] = table;
                Scope.Alias[table] = table;
                Scope.Order.Add(alias);
            }
            foreach (var d in derived)
            {
                var sub = t.GetRange(d.Start, d.End - d.Start);
                int s = sub.FindIndex(x => x.Is("SELECT"));
                var cols = new Dictionary<string, SqlType>(StringComparer.OrdinalIgnoreCase);
                if (s >= 0)
                    foreach (var it in SelectItems(sub, s))
                        if (it.Name != null) cols[it.Name] = Infer(it.Expr);
                Scope.Derived[d.Alias] = cols;
                Scope.Order.Insert(0, d.Alias);
            }
        }

        static bool InFromList(List<Tok> t, int i)
        {
            int depth = 0;
            for (int j = i - 1; j >= 0; j--)
            {
                if (t[j].K == TK.RP) depth++;
                else if (t[j].K == TK.LP) { if (depth == 0) return false; depth--; }
                else if (depth == 0 && t[j].K == TK.Word)
                {
                    if (t[j].Is("FROM")) return true;
                    if (ClauseEnd.Contains(t[j].V) || t[j].Is("SELECT") || t[j].Is("ON") || t[j].Is("SET") || t[j].Is("VALUES")) return false;
                }
            }
            return false;
        }

        public SqlType ColumnType(List<string> parts)
        {
            string col = parts[^1];
            if (parts.Count >= 2)
            {
                string a = parts[^2];
                if (Scope.Derived.TryGetValue(a, out var d)) return d.GetValueOrDefault(col);
                if (Scope.Alias.TryGetValue(a, out var tb)) return _c.Db.ColumnType(tb, col);
                return _c.Db.ColumnType(a, col);
            }
            foreach (var a in Scope.Order)
            {
                if (Scope.Derived.TryGetValue(a, out var d)) { if (d.TryGetValue(col, out var dt)) return dt; continue; }
                var ty = _c.Db.ColumnType(Scope.Alias[a], col);
                if (ty != null) return ty;
            }
            return null;
        }

        // ---------------- select lists ----------------

        public static List<SelectItem> SelectItems(List<Tok> t, int select)
        {
            var items = new List<SelectItem>();
            int i = select + 1;
            while (i < t.Count && (t[i].Is("DISTINCT") || t[i].Is("ALL"))) i++;
            if (i < t.Count && t[i].Is("TOP"))
            {
                i++;
                i = t[i].K == TK.LP ? Match(t, i) + 1 : i + 1;
                if (i < t.Count && t[i].Is("PERCENT")) i++;
                if (i < t.Count && t[i].Is("WITH") && i + 1 < t.Count && t[i + 1].Is("TIES")) i += 2;
            }
            int start = i, depth = 0, caseDepth = 0;
            for (; ; i++)
            {
                bool end = i >= t.Count || t[i].K == TK.Semi || depth == 0 && t[i].K == TK.RP
                    || depth == 0 && caseDepth == 0 && t[i].K == TK.Word && (ClauseEnd.Contains(t[i].V) || t[i].Is("SELECT") && i > start);
                if (end || depth == 0 && caseDepth == 0 && t[i].K == TK.Comma)
                {
                    if (i > start) items.Add(Item(t, start, i));
                    if (end) break;
                    start = i + 1;
                    continue;
                }
                if (t[i].K == TK.LP) depth++;
                else if (t[i].K == TK.RP) depth--;
                else if (t[i].Is("CASE")) caseDepth++;
                else if (t[i].Is("END") && caseDepth > 0) caseDepth--;
            }
            return items;
        }

        static SelectItem Item(List<Tok> t, int s, int e)
        {
            var it = new SelectItem { Start = s, End = e };
            var x = t.GetRange(s, e - s);
            if (x.Count > 2 && x[0].K == TK.Var && x[1].IsOp("=")) { it.Assign = x[0].V; x = x.GetRange(2, x.Count - 2); }
            else if (x.Count > 2 && (x[0].IsName || x[0].K == TK.Str) && x[1].IsOp("=")) { it.Alias = x[0].V; x = x.GetRange(2, x.Count - 2); }
            else if (x.Count > 2 && x[^2].Is("AS")) { it.Alias = x[^1].V; x = x.GetRange(0, x.Count - 2); }
            else if (x.Count > 1 && (x[^1].IsName || x[^1].K == TK.Str) && !(x[^1].K == TK.Word && NotAlias.Contains(x[^1].V))
                     && (x[^2].IsName || x[^2].K == TK.RP || x[^2].K == TK.Num || x[^2].K == TK.Str || x[^2].K == TK.Var || x[^2].Is("END")) && x[^2].K != TK.Dot
                     && !(x[^2].K == TK.Word && NotAlias.Contains(x[^2].V) && !x[^2].Is("END")))
            { it.Alias = x[^1].V; x = x.GetRange(0, x.Count - 1); }
            it.Expr = x;
            if (x.Count > 0 && x[^1].IsOp("*")) it.Star = true;
            it.Name = it.Alias ?? (x.Count > 0 && x[^1].IsName && (x.Count == 1 || x[^2].K == TK.Dot) ? x[^1].V : null);
            return it;
        }

        // ---------------- types ----------------

        static readonly HashSet<string> StringFns = new(StringComparer.OrdinalIgnoreCase) {
            "LEFT", "RIGHT", "SUBSTRING", "LTRIM", "RTRIM", "TRIM", "UPPER", "LOWER", "REPLACE", "STUFF", "CONCAT", "DATENAME", "STR",
            "REPLICATE", "SPACE", "FORMAT", "CHAR", "NCHAR", "REVERSE", "DB_NAME", "QUOTENAME", "OBJECT_NAME", "ERROR_MESSAGE", "ERROR_PROCEDURE", "SUSER_SNAME", "USER_NAME" };
        static readonly HashSet<string> IntFns = new(StringComparer.OrdinalIgnoreCase) {
            "DATEDIFF", "DATEPART", "YEAR", "MONTH", "DAY", "LEN", "CHARINDEX", "DATALENGTH", "COUNT", "OBJECT_ID", "ISNUMERIC", "ISDATE",
            "ASCII", "UNICODE", "ERROR_NUMBER", "ERROR_SEVERITY", "ERROR_STATE", "ERROR_LINE", "PATINDEX", "SIGN" };

        public SqlType Infer(List<Tok> e)
        {
            while (e.Count > 1 && e[0].K == TK.LP && Match(e, 0) == e.Count - 1) e = e.GetRange(1, e.Count - 2);
            if (e.Count == 0) return null;
            if (e[0].Is("SELECT"))
            {
                var items = SelectItems(e, 0);
                return items.Count > 0 && !items[0].Star ? Infer(items[0].Expr) : null;
            }
            // binary operators at depth 0
            var operands = new List<List<Tok>>();
            bool concat = false, arith = false;
            int depth = 0, caseDepth = 0, last = 0;
            for (int i = 0; i < e.Count; i++)
            {
                var k = e[i];
                if (k.K == TK.LP) depth++;
                else if (k.K == TK.RP) depth--;
                else if (k.Is("CASE")) caseDepth++;
                else if (k.Is("END")) caseDepth--;
                else if (depth == 0 && caseDepth == 0 && i > 0 && k.K == TK.Op && (k.V == "+" || k.V == "-" || k.V == "*" || k.V == "/" || k.V == "%" || k.V == "||") && IsOperandEnd(e[i - 1]))
                {
                    operands.Add(e.GetRange(last, i - last));
                    last = i + 1;
                    if (k.V == "+" || k.V == "||") concat = true; else arith = true;
                }
            }
            if (operands.Count > 0)
            {
                operands.Add(e.GetRange(last, e.Count - last));
                var types = operands.Select(Infer).Where(x => x != null).ToList();
                if (concat && types.Any(x => x.Kind == SqlKind.NVarChar) || e.Any(x => x.IsOp("||"))) return SqlType.NVarChar;
                if (types.Any(x => x.IsDateLike)) return types.First(x => x.IsDateLike);
                if (types.Any(x => x.Kind == SqlKind.Float || x.Kind == SqlKind.Real)) return SqlType.Float;
                if (types.Any(x => x.Kind == SqlKind.Decimal || x.Kind == SqlKind.Money))
                    return new SqlType { Kind = SqlKind.Decimal, Precision = 38, Scale = types.Where(x => x.Kind == SqlKind.Decimal || x.Kind == SqlKind.Money).Max(x => x.Scale), Name = "decimal" };
                if (types.Any(x => x.Kind == SqlKind.BigInt)) return SqlType.BigInt;
                return types.Count > 0 ? SqlType.Int : null;
            }
            if (e[0].Is("CASE"))
            {
                int cd = 0;
                for (int i = 0; i < e.Count; i++)
                {
                    if (e[i].Is("CASE")) cd++;
                    else if (e[i].Is("END")) cd--;
                    else if (cd == 1 && (e[i].Is("THEN") || e[i].Is("ELSE")))
                    {
                        int j = i + 1, d2 = 0;
                        while (j < e.Count && !(d2 == 0 && (e[j].Is("WHEN") || e[j].Is("ELSE") || e[j].Is("END"))))
                        {
                            if (e[j].Is("CASE")) d2++; else if (e[j].Is("END")) d2--;
                            j++;
                        }
                        var ty = Infer(e.GetRange(i + 1, j - i - 1));
                        if (ty != null) return ty;
                    }
                }
                return null;
            }
            if (e[0].IsOp("-") || e[0].IsOp("+") || e[0].IsOp("~")) return Infer(e.GetRange(1, e.Count - 1));
            if (e.Count == 1)
            {
                var k = e[0];
                switch (k.K)
                {
                    case TK.Num:
                        if (k.V.Contains('e') || k.V.Contains('E')) return SqlType.Float;
                        if (k.V.Contains('.')) { int sc = k.V.Length - k.V.IndexOf('.') - 1; return new SqlType { Kind = SqlKind.Decimal, Precision = 38, Scale = (byte)sc, Name = "decimal" }; }
                        return long.TryParse(k.V, out var l) && l <= int.MaxValue ? SqlType.Int : SqlType.Parse("numeric(38,0)");
                    case TK.Str: return SqlType.NVarChar;
                    case TK.Bin: return SqlType.VarBinary;
                    case TK.Var:
                        if (k.V.StartsWith("@@")) return k.V == "@@identity" ? SqlType.Identity : k.V == "@@version" || k.V == "@@servername" ? SqlType.NVarChar : SqlType.Int;
                        return _c.Var(k.V)?.Type;
                    case TK.Word:
                        if (k.Is("NULL")) return null;
                        if (k.Is("CURRENT_TIMESTAMP")) return SqlType.DateTime;
                        return ColumnType(new List<string> { k.V });
                    case TK.Quoted: return ColumnType(new List<string> { k.V });
                }
                return null;
            }
            if (e.All(x => x.IsName || x.K == TK.Dot)) return ColumnType(e.Where(x => x.IsName).Select(x => x.V).ToList());
            if (e[0].K == TK.Word && e[1].K == TK.LP && Match(e, 1) == e.Count - 1)
            {
                string fn = e[0].V.ToUpperInvariant();
                var args = Args(e, 1);
                switch (fn)
                {
                    case "CAST": case "TRY_CAST":
                        {
                            int a = e.FindLastIndex(x => x.Is("AS"));
                            return SqlType.Parse(string.Concat(e.GetRange(a + 1, e.Count - a - 2).Select(x => x.V)));
                        }
                    case "CONVERT": case "TRY_CONVERT": return SqlType.Parse(string.Concat(args[0].Select(x => x.V)));
                    case "ISNULL": case "COALESCE": case "NULLIF": case "MAX": case "MIN": case "ABS": case "ROUND": case "FLOOR": case "CEILING":
                        foreach (var a in args) { var ty = Infer(a); if (ty != null) return ty; }
                        return null;
                    case "SUM": case "AVG":
                        {
                            var ty = args.Count > 0 ? Infer(args[^1]) : null;
                            if (ty == null) return null;
                            if (ty.Kind == SqlKind.Bit || ty.Kind == SqlKind.TinyInt || ty.Kind == SqlKind.SmallInt) return SqlType.Int;
                            if (ty.Kind == SqlKind.Decimal) return new SqlType { Kind = SqlKind.Decimal, Precision = 38, Scale = fn == "AVG" ? Math.Max(ty.Scale, (byte)6) : ty.Scale, Name = "decimal" };
                            return ty;
                        }
                    case "IIF": return args.Count > 1 ? Infer(args[1]) ?? (args.Count > 2 ? Infer(args[2]) : null) : null;
                    // SYSDATETIME is typed datetime here rather than datetime2, and EOMONTH and
                    // DATEFROMPARTS are typed datetime rather than date. Result columns built from
                    // these calls are therefore described as datetime, where SQL Server would
                    // describe them as datetime2 or date.
                    case "GETDATE": case "SYSDATETIME": case "GETUTCDATE": case "EOMONTH": case "DATEFROMPARTS": return SqlType.DateTime;
                    case "DATEADD": return args.Count == 3 && Infer(args[2]) is SqlType dt && dt.IsDateLike ? dt : SqlType.DateTime;
                    case "SYSDATETIMEOFFSET": return SqlType.Parse("datetimeoffset");
                    case "NEWID": case "NEWSEQUENTIALID": return SqlType.Guid;
                    case "SCOPE_IDENTITY": case "IDENT_CURRENT": return SqlType.Identity;
                    case "COUNT_BIG": case "ROW_NUMBER": case "RANK": case "DENSE_RANK": case "NTILE": return SqlType.BigInt;
                }
                if (StringFns.Contains(fn)) return SqlType.NVarChar;
                if (IntFns.Contains(fn)) return SqlType.Int;
                return null;
            }
            if (e.Count > 3 && e[0].K == TK.Word && e[1].K == TK.LP && e.Any(x => x.Is("OVER")))
                return Infer(e.GetRange(0, Match(e, 1) + 1));
            if (e.Count >= 3 && e[^2].Is("COLLATE")) return Infer(e.GetRange(0, e.Count - 2));
            return null;
        }

        static bool IsOperandEnd(Tok k) => k.IsName && !(k.K == TK.Word && NotAlias.Contains(k.V) && !k.Is("END") && !k.Is("NULL")) || k.K == TK.Num || k.K == TK.Str || k.K == TK.Var || k.K == TK.RP || k.K == TK.Bin;

        /// <summary>The comma-separated arguments of the call whose '(' is at index lp.</summary>
        public static List<List<Tok>> Args(List<Tok> t, int lp)
        {
            var r = new List<List<Tok>>();
            int end = Match(t, lp), depth = 0, s = lp + 1;
            for (int i = lp + 1; i <= end; i++)
            {
                if (i == end || depth == 0 && t[i].K == TK.Comma)
                {
                    if (i > s || r.Count > 0) r.Add(t.GetRange(s, i - s));
                    s = i + 1;
                    continue;
                }
                if (t[i].K == TK.LP) depth++;
                else if (t[i].K == TK.RP) depth--;
            }
            return r;
        }

        // ---------------- translation ----------------

        /// <summary>The SQLite text of one T-SQL statement.</summary>
        public string Translate(List<Tok> input)
        {
            var t = input.Select(x => new Tok(x.K, x.V) { N = x.N }).ToList();
            StripSchemas(t);
            StripHints(t);
            AddScope(t);
            MarkConcat(t);
            DateLiterals(t);
            Top(t);
            Functions(t);
            SelectAliases(t);
            return Emit(t);
        }

        void StripSchemas(List<Tok> t)
        {
            for (int i = t.Count - 3; i >= 0; i--)
            {
                if (i + 4 < t.Count && t[i].IsName && t[i + 1].K == TK.Dot && t[i + 2].IsName && t[i + 3].K == TK.Dot && t[i + 4].IsName
                    && t[i + 2].V.Equals("dbo", StringComparison.OrdinalIgnoreCase) && (i == 0 || t[i - 1].K != TK.Dot))
                { t.RemoveRange(i, 4); continue; }
                if (t[i].IsName && t[i + 1].K == TK.Dot && t[i + 2].K == TK.Dot) { t.RemoveRange(i, 3); continue; }
                if (t[i].IsName && t[i].V.Equals("dbo", StringComparison.OrdinalIgnoreCase) && t[i + 1].K == TK.Dot && t[i + 2].IsName && (i == 0 || t[i - 1].K != TK.Dot))
                    t.RemoveRange(i, 2);
            }
        }

        static readonly HashSet<string> Hints = new(StringComparer.OrdinalIgnoreCase) {
            "NOLOCK", "READUNCOMMITTED", "ROWLOCK", "UPDLOCK", "HOLDLOCK", "READPAST", "XLOCK", "PAGLOCK", "TABLOCK", "TABLOCKX", "NOWAIT", "SERIALIZABLE", "READCOMMITTED", "REPEATABLEREAD" };

        /// <summary>
        /// Each table hint is removed together with the WITH before it. NOLOCK, UPDLOCK, HOLDLOCK,
        /// TABLOCKX and the rest therefore change neither locking nor isolation here, as they would
        /// in SQL Server.
        /// </summary>
        static void StripHints(List<Tok> t)
        {
            for (int i = t.Count - 2; i >= 0; i--)
            {
                if (t[i].K == TK.LP && t[i + 1].K == TK.Word && Hints.Contains(t[i + 1].V))
                {
                    int e = Match(t, i);
                    int s = i > 0 && t[i - 1].Is("WITH") ? i - 1 : i;
                    t.RemoveRange(s, e - s + 1);
                }
            }
        }

        /// <summary>Marks '+' as string concatenation where an operand of its chain is a string.</summary>
        void MarkConcat(List<Tok> t)
        {
            for (int i = 1; i < t.Count - 1; i++)
            {
                if (!t[i].IsOp("+") || !IsOperandEnd(t[i - 1])) continue;
                var ops = new List<int> { i };
                var operands = new List<List<Tok>>();
                int s = OperandStart(t, i - 1);
                operands.Add(t.GetRange(s, i - s));
                int j = i;
                while (true)
                {
                    int e = OperandEnd(t, j + 1);
                    operands.Add(t.GetRange(j + 1, e - j));
                    if (e + 1 < t.Count - 1 && (t[e + 1].IsOp("+") || t[e + 1].IsOp("-"))) { j = e + 1; if (t[j].IsOp("+")) ops.Add(j); }
                    else break;
                }
                while (s >= 2 && (t[s - 1].IsOp("+") || t[s - 1].IsOp("-")) && IsOperandEnd(t[s - 2]))
                {
                    int ps = OperandStart(t, s - 2);
                    if (t[s - 1].IsOp("+")) ops.Add(s - 1);
                    operands.Add(t.GetRange(ps, s - 1 - ps));
                    s = ps;
                }
                if (operands.Any(o => o.Count > 0 && (o.All(x => x.K == TK.Str) || Infer(o)?.Kind == SqlKind.NVarChar)))
                    foreach (int o in ops) t[o] = new Tok(TK.Op, "||");
                i = j;
            }
        }

        static readonly System.Text.RegularExpressions.Regex DateLiteral = new(@"^(\d{8}|\d{4}-\d{2}-\d{2})([ T]\d{1,2}:\d{2}(:\d{2}(\.\d{1,7})?)?)?$");
        static readonly HashSet<string> Comparisons = new() { "=", "<", ">", "<=", ">=", "<>", "!=" };

        /// <summary>Date strings compared with a date column are written in the stored form, so that they compare as dates.</summary>
        void DateLiterals(List<Tok> t)
        {
            for (int i = 0; i < t.Count; i++)
            {
                if (t[i].K != TK.Str || !DateLiteral.IsMatch(t[i].V)) continue;
                List<Tok> other = null;
                if (i + 1 < t.Count && t[i + 1].K == TK.Op && Comparisons.Contains(t[i + 1].V)) other = t.GetRange(i + 2, OperandEnd(t, i + 2) - i - 1);
                else if (i > 0 && t[i - 1].K == TK.Op && Comparisons.Contains(t[i - 1].V) && i > 1 && IsOperandEnd(t[i - 2])) other = t.GetRange(OperandStart(t, i - 2), i - 1 - OperandStart(t, i - 2));
                else if (i > 1 && t[i - 1].Is("BETWEEN") && IsOperandEnd(t[i - 2])) other = t.GetRange(OperandStart(t, i - 2), i - 1 - OperandStart(t, i - 2));
                else if (i > 3 && t[i - 1].Is("AND") && t[i - 3].Is("BETWEEN") && IsOperandEnd(t[i - 4])) other = t.GetRange(OperandStart(t, i - 4), i - 3 - OperandStart(t, i - 4));
                if (other == null || other.Count == 0 || Infer(other) is not SqlType ty || !ty.IsDateLike) continue;
                try { t[i] = new Tok(TK.Str, (string)Values.Convert_(ty.Kind == SqlKind.DateTimeOffset ? SqlType.DateTime : ty, t[i].V, null)); } catch (TdsError) { }
            }
        }

        static int OperandStart(List<Tok> t, int end)
        {
            int s = end;
            if (t[end].K == TK.RP) { s = MatchBack(t, end); if (s > 0 && t[s - 1].K == TK.Word && !NotAlias.Contains(t[s - 1].V)) s--; }
            else if (t[end].Is("END")) s = CaseStart(t, end);
            while (s >= 2 && t[s - 1].K == TK.Dot && t[s - 2].IsName) s -= 2;
            if (s >= 1 && (t[s - 1].IsOp("-") || t[s - 1].IsOp("~")) && (s < 2 || !IsOperandEnd(t[s - 2]))) s--;
            return s;
        }

        static int OperandEnd(List<Tok> t, int s)
        {
            if (s >= t.Count) return t.Count - 1;
            if (t[s].IsOp("-") || t[s].IsOp("+")) return OperandEnd(t, s + 1);
            if (t[s].K == TK.LP) return Match(t, s);
            if (t[s].Is("CASE")) return CaseEnd(t, s);
            int e = s;
            while (e + 2 < t.Count && t[e + 1].K == TK.Dot && t[e + 2].IsName) e += 2;
            if (e + 1 < t.Count && t[e + 1].K == TK.LP && t[e].K == TK.Word) e = Match(t, e + 1);
            if (e + 1 < t.Count && t[e + 1].Is("OVER") && e + 2 < t.Count && t[e + 2].K == TK.LP) e = Match(t, e + 2);
            return e;
        }

        static void Top(List<Tok> t)
        {
            for (int i = t.Count - 1; i >= 0; i--)
            {
                if (!t[i].Is("SELECT")) continue;
                int j = i + 1;
                while (j < t.Count && (t[j].Is("DISTINCT") || t[j].Is("ALL"))) j++;
                if (j >= t.Count || !t[j].Is("TOP")) continue;
                int cs = j + 1, ce = t[cs].K == TK.LP ? Match(t, cs) : cs;
                var count = t.GetRange(cs, ce - cs + 1);
                int re = ce + 1;
                bool percent = re < t.Count && t[re].Is("PERCENT");
                if (percent) re++;
                if (re + 1 < t.Count && t[re].Is("WITH") && t[re + 1].Is("TIES")) re += 2;
                t.RemoveRange(j, re - j);
                // A TOP n PERCENT is removed and gets no LIMIT, so every row comes back. WITH TIES
                // is dropped, so rows tied with the nth row are cut off. SQL Server instead
                // returns the given share of rows and includes those ties.
                if (percent) continue;
                int depth = 0, k = j;
                for (; k < t.Count; k++)
                {
                    if (t[k].K == TK.LP) depth++;
                    else if (t[k].K == TK.RP) { if (depth == 0) break; depth--; }
                    else if (depth == 0 && (t[k].K == TK.Semi || t[k].Is("UNION") || t[k].Is("EXCEPT") || t[k].Is("INTERSECT") || t[k].Is("FOR") || t[k].Is("OPTION"))) break;
                }
                var lim = new List<Tok> { new Tok(TK.Word, "LIMIT"), new Tok(TK.LP, "(") };
                lim.AddRange(count); lim.Add(new Tok(TK.RP, ")"));
                t.InsertRange(k, lim);
            }
        }

        /// <summary>
        /// NEWSEQUENTIALID is mapped to NEWID, so its values are not increasing as SQL Server makes
        /// them.
        /// </summary>
        static readonly Dictionary<string, string> Renames = new(StringComparer.OrdinalIgnoreCase) {
            ["ISNULL"] = "ifnull", ["LEN"] = "tsql_len", ["LEFT"] = "tsql_left", ["RIGHT"] = "tsql_right", ["COUNT_BIG"] = "count",
            ["NEWSEQUENTIALID"] = "NEWID", ["CEILING"] = "ceil", ["SUBSTRING"] = "substr", ["TRY_CAST"] = "CAST" };

        static readonly Dictionary<string, string> SysVars = new() {
            ["@@identity"] = "@__identity", ["@@rowcount"] = "@__rowcount", ["@@error"] = "@__error", ["@@trancount"] = "@__trancount",
            ["@@fetch_status"] = "@__fetch_status", ["@@spid"] = "@__spid", ["@@version"] = "@__version", ["@@servername"] = "@__servername",
            ["@@datefirst"] = "@__datefirst", ["@@language"] = "@__language" };

        void Functions(List<Tok> t)
        {
            for (int i = t.Count - 1; i >= 0; i--)
            {
                var k = t[i];
                if (k.K == TK.Var)
                {
                    if (SysVars.TryGetValue(k.V, out var sv)) t[i] = new Tok(TK.Var, sv);
                    else if (_c.Var(k.V)?.Table is string tbl) t[i] = new Tok(TK.Quoted, tbl);
                    continue;
                }
                if (k.K == TK.Word && k.V.StartsWith("#")) { t[i] = new Tok(TK.Quoted, _c.TempName(k.V)); continue; }
                if (k.K == TK.Quoted && k.V.StartsWith("#")) { t[i] = new Tok(TK.Quoted, _c.TempName(k.V)); continue; }
                if (k.Is("CURRENT_TIMESTAMP")) { t[i] = new Tok(TK.Word, "GETDATE"); t.Insert(i + 1, new Tok(TK.LP, "(")); t.Insert(i + 2, new Tok(TK.RP, ")")); continue; }
                // Only collation names containing _CS or ending in _BIN become BINARY. Every other
                // name, including those ending in _BIN2, becomes NOCASE, and accent, kana and
                // width sensitivity are not kept as SQL Server keeps them.
                if (k.Is("COLLATE") && i + 1 < t.Count) { t[i + 1] = new Tok(TK.Word, t[i + 1].V.Contains("_CS", StringComparison.OrdinalIgnoreCase) || t[i + 1].V.EndsWith("_BIN", StringComparison.OrdinalIgnoreCase) ? "BINARY" : "NOCASE"); continue; }
                if (k.K != TK.Word || i + 1 >= t.Count || t[i + 1].K != TK.LP) continue;
                if (i > 0 && t[i - 1].K == TK.Dot) continue;
                string fn = k.V.ToUpperInvariant();
                int e = Match(t, i + 1);
                switch (fn)
                {
                    case "CAST": case "TRY_CAST":
                        {
                            int a = -1, depth = 0;
                            for (int j = i + 2; j < e; j++)
                            {
                                if (t[j].K == TK.LP) depth++; else if (t[j].K == TK.RP) depth--;
                                else if (depth == 0 && t[j].Is("AS")) a = j;
                            }
                            if (a < 0) break;
                            string type = string.Concat(t.GetRange(a + 1, e - a - 1).Select(x => x.K == TK.Comma ? "," : x.V));
                            var expr = t.GetRange(i + 2, a - i - 2);
                            var repl = Call(fn == "CAST" ? "tsql_convert" : "tsql_try_convert", new Tok(TK.Str, type), expr);
                            t.RemoveRange(i, e - i + 1); t.InsertRange(i, repl);
                            break;
                        }
                    case "CONVERT": case "TRY_CONVERT":
                        {
                            var args = Args(t, i + 1);
                            string type = string.Concat(args[0].Select(x => x.K == TK.Comma ? "," : x.V));
                            var rest = new List<Tok>();
                            for (int a = 1; a < args.Count; a++) { if (a > 1) rest.Add(new Tok(TK.Comma, ",")); rest.AddRange(args[a]); }
                            var repl = Call(fn == "CONVERT" ? "tsql_convert" : "tsql_try_convert", new Tok(TK.Str, type), rest);
                            t.RemoveRange(i, e - i + 1); t.InsertRange(i, repl);
                            break;
                        }
                    case "DATEADD": case "DATEDIFF": case "DATEPART": case "DATENAME":
                        if (t[i + 2].IsName) t[i + 2] = new Tok(TK.Str, t[i + 2].V);
                        break;
                    // SCOPE_IDENTITY and IDENT_CURRENT both read the same variable as @@IDENTITY,
                    // and IDENT_CURRENT's table argument is discarded. In SQL Server,
                    // SCOPE_IDENTITY leaves out identities made in other scopes such as triggers,
                    // and IDENT_CURRENT gives the named table's last identity from any session.
                    case "SCOPE_IDENTITY": case "IDENT_CURRENT":
                        t.RemoveRange(i, e - i + 1); t.Insert(i, new Tok(TK.Var, "@__identity"));
                        break;
                    // The whole call, argument included, becomes the current database's name,
                    // whereas SQL Server's DB_NAME(id) names the database with that id.
                    case "DB_NAME":
                        t.RemoveRange(i, e - i + 1); t.Insert(i, new Tok(TK.Str, _c.Db.Name));
                        break;
                    case "OBJECT_ID":
                        {
                            var args = Args(t, i + 1);
                            string name = args[0].Count == 1 && args[0][0].K == TK.Str ? args[0][0].V : null;
                            if (name == null) break;
                            name = Lexer.Lex(name).Where(x => x.IsName).Select(x => x.V).LastOrDefault() ?? name;
                            t.RemoveRange(i, e - i + 1);
                            // An existing object gets a number from the lowercased name's string
                            // hash rather than an id from sys.objects, and any second argument
                            // giving an object type is ignored. Because .NET randomizes string
                            // hashes per process, the same name can get a different number in
                            // another run, and two names can share one number.
                            t.Insert(i, _c.Db.ObjectExists(name) ? new Tok(TK.Num, (Math.Abs(name.ToLowerInvariant().GetHashCode()) % 1000000000 + 1).ToString()) : new Tok(TK.Word, "NULL"));
                            break;
                        }
                    case "ERROR_MESSAGE": case "ERROR_NUMBER": case "ERROR_SEVERITY": case "ERROR_STATE": case "ERROR_LINE": case "ERROR_PROCEDURE":
                        t.RemoveRange(i, e - i + 1); t.Insert(i, new Tok(TK.Var, "@__" + fn.ToLowerInvariant()));
                        break;
                    default:
                        if (Renames.TryGetValue(fn, out var r)) t[i] = new Tok(TK.Word, r);
                        break;
                }
            }
        }

        static List<Tok> Call(string fn, Tok first, List<Tok> rest)
        {
            var r = new List<Tok> { new Tok(TK.Word, fn), new Tok(TK.LP, "("), first };
            if (rest.Count > 0) { r.Add(new Tok(TK.Comma, ",")); r.AddRange(rest); }
            r.Add(new Tok(TK.RP, ")"));
            return r;
        }

        /// <summary>T-SQL's "alias = expr" select items become "expr AS alias".</summary>
        static void SelectAliases(List<Tok> t)
        {
            for (int i = t.Count - 1; i >= 0; i--)
            {
                if (!t[i].Is("SELECT")) continue;
                var items = SelectItems(t, i);
                for (int n = items.Count - 1; n >= 0; n--)
                {
                    var it = items[n];
                    if (it.Alias == null || !(t[it.Start].IsName || t[it.Start].K == TK.Str) || it.End - it.Start < 3 || !t[it.Start + 1].IsOp("=")) continue;
                    var alias = t[it.Start];
                    t.RemoveRange(it.Start, 2);
                    t.Insert(it.End - 2, new Tok(TK.Word, "AS"));
                    t.Insert(it.End - 1, new Tok(TK.Quoted, alias.V));
                }
            }
        }

        public static string Emit(List<Tok> t)
        {
            var sb = new StringBuilder();
            Tok prev = null;
            foreach (var k in t)
            {
                if (prev != null && prev.K != TK.Dot && k.K != TK.Dot) sb.Append(' ');
                switch (k.K)
                {
                    case TK.Quoted: sb.Append('"').Append(k.V.Replace("\"", "\"\"")).Append('"'); break;
                    case TK.Str: sb.Append('\'').Append(k.V.Replace("'", "''")).Append('\''); break;
                    case TK.Bin: sb.Append("X'").Append(k.V.Length % 2 == 1 ? "0" + k.V : k.V).Append('\''); break;
                    case TK.Word: sb.Append(k.V.StartsWith("#") ? "\"" + k.V + "\"" : k.V); break;
                    default: sb.Append(k.V); break;
                }
                prev = k;
            }
            return sb.ToString();
        }
    }
}
