// Stand-in for Microsoft SQL Server: INSERT, UPDATE, DELETE, MERGE and SELECT ... INTO in
// T-SQL's forms (implicit column lists, OUTPUT, UPDATE ... FROM, DELETE ... FROM) for SQLite.
using System;
using System.Collections.Generic;
using System.Linq;

namespace SqlServerStandIn
{
    public static class Dml
    {
        static Tok W(string w) => new Tok(TK.Word, w);
        static Tok Q(string n) => new Tok(TK.Quoted, n);

        /// <summary>Reads a target (table name, #temp, or table variable) at i; returns its catalog name.</summary>
        static string Target(Ctx c, List<Tok> t, ref int i, out List<Tok> toks)
        {
            int s = i;
            string name;
            if (t[i].K == TK.Var) { name = c.Var(t[i].V)?.Table ?? throw new TdsError(1087, 15, $"Must declare the table variable \"{t[i].V}\"."); i++; }
            else
            {
                name = t[i].V; i++;
                // Only the last part of a dotted name is kept, so database and schema qualifiers
                // are dropped; SQL Server resolves the name in the database and schema given.
                while (i + 1 < t.Count && t[i].K == TK.Dot) { if (t[i + 1].K == TK.Dot) { i++; continue; } name = t[i + 1].V; i += 2; }
                if (name.StartsWith("#")) name = c.TempName(name);
            }
            toks = t.GetRange(s, i - s);
            return name;
        }

        static void SkipTop(List<Tok> t, ref int i)
        {
            // TOP (n) and PERCENT are skipped without limiting anything, so every row that
            // qualifies is changed; in SQL Server, TOP caps the number of rows the statement
            // affects.
            if (i < t.Count && t[i].Is("TOP")) { i++; i = t[i].K == TK.LP ? Translator.Match(t, i) + 1 : i + 1; if (i < t.Count && t[i].Is("PERCENT")) i++; }
        }

        static bool NeedsConvert(SqlType ty) => ty != null && (ty.Kind == SqlKind.Bit || ty.IsDateLike || ty.Kind == SqlKind.UniqueIdentifier);

        static List<Tok> Wrap(SqlType ty, List<Tok> expr)
        {
            if (!NeedsConvert(ty) || expr.Count == 1 && (expr[0].Is("NULL") || expr[0].Is("DEFAULT"))) return expr;
            var r = new List<Tok> { W("CONVERT"), new Tok(TK.LP, "("), W(ty.Name), new Tok(TK.Comma, ",") };
            r.AddRange(expr); r.Add(new Tok(TK.RP, ")"));
            return r;
        }

        /// <summary>OUTPUT INSERTED.x, DELETED.y becomes RETURNING x, y.</summary>
        static List<Tok> Returning(List<Tok> o)
        {
            var r = new List<Tok> { W("RETURNING") };
            for (int i = 0; i < o.Count; i++)
            {
                // The INSERTED or DELETED prefix is dropped, and SQLite's RETURNING gives values
                // as they are after the change. In an UPDATE, DELETED.x therefore yields the new
                // value here, while SQL Server yields the value from before the update.
                if ((o[i].Is("INSERTED") || o[i].Is("DELETED")) && i + 1 < o.Count && o[i + 1].K == TK.Dot) { i++; continue; }
                r.Add(o[i]);
            }
            return r;
        }

        static int OutputEnd(List<Tok> t, int i, params string[] stops)
        {
            int depth = 0;
            for (; i < t.Count; i++)
            {
                if (t[i].K == TK.LP) depth++;
                else if (t[i].K == TK.RP) depth--;
                else if (depth == 0 && stops.Any(s => t[i].Is(s))) return i;
            }
            return i;
        }

        public static void Insert(Ctx c, List<Tok> t)
        {
            int i = 1;
            SkipTop(t, ref i);
            if (t[i].Is("INTO")) i++;
            string table = Target(c, t, ref i, out var targetToks);
            var def = c.Db.Tables.GetValueOrDefault(table);
            List<string> cols = null;
            if (i < t.Count && t[i].K == TK.LP && !(t[i + 1].Is("SELECT") || t[i + 1].Is("WITH")))
            {
                int e = Translator.Match(t, i);
                cols = Translator.Args(t, i).Select(a => a.Last(x => x.IsName).V).ToList();
                i = e + 1;
            }
            List<Tok> returning = null;
            if (i < t.Count && t[i].Is("OUTPUT"))
            {
                int e = OutputEnd(t, i + 1, "VALUES", "SELECT", "DEFAULT", "EXEC", "EXECUTE", "INTO");
                returning = Returning(t.GetRange(i + 1, e - i - 1));
                i = e;
            }
            if (def == null && !c.Db.ObjectExists(table)) throw new TdsError(208, 16, $"Invalid object name '{table}'.");
            if (cols == null && def != null && !t[i].Is("DEFAULT")) cols = def.Columns.Where(x => !x.Identity).Select(x => x.Name).ToList();
            var body = t.GetRange(i, t.Count - i);
            if (body.Count > 0 && (body[0].Is("EXEC") || body[0].Is("EXECUTE")))
            {
                var capture = new CaptureOut();
                var exec = (ExecStmt)new Parser(body).ParseBatch()[0];
                var sub = new Ctx(c.S, capture, c.Depth);
                sub.Run(exec);
                foreach (var (_, rows) in capture.Results)
                    foreach (var r in rows)
                    {
                        var q = new List<Tok> { W("INSERT"), W("INTO") };
                        q.AddRange(targetToks);
                        q.Add(new Tok(TK.LP, "("));
                        for (int k = 0; k < cols.Count; k++) { if (k > 0) q.Add(new Tok(TK.Comma, ",")); q.Add(Q(cols[k])); }
                        q.Add(new Tok(TK.RP, ")")); q.Add(W("VALUES")); q.Add(new Tok(TK.LP, "("));
                        for (int k = 0; k < cols.Count; k++) { if (k > 0) q.Add(new Tok(TK.Comma, ",")); q.Add(new Tok(TK.Var, "@__v" + k)); sub.Vars["@__v" + k] = new VarSlot { Value = Values.ToStore(k < r.Length ? r[k] : null) }; }
                        q.Add(new Tok(TK.RP, ")"));
                        sub.Raw(q);
                    }
                c.S.RowCount = capture.Results.Sum(x => x.Rows.Count);
                c.Out.Count(0xC3, c.S.RowCount, c.Depth > 0);
                return;
            }
            if (body.Count > 0 && body[0].Is("VALUES") && def != null && cols != null)
            {
                var nb = new List<Tok> { body[0] };
                int j = 1;
                while (j < body.Count && body[j].K == TK.LP)
                {
                    var args = Translator.Args(body, j);
                    int e = Translator.Match(body, j);
                    if (args.Count != cols.Count)
                        throw new TdsError(args.Count > cols.Count ? 110 : 109, 15, $"There are {(args.Count > cols.Count ? "fewer" : "more")} columns in the INSERT statement than values specified in the VALUES clause. The number of values in the VALUES clause must match the number of columns specified in the INSERT statement.");
                    nb.Add(new Tok(TK.LP, "("));
                    for (int k = 0; k < args.Count; k++)
                    {
                        if (k > 0) nb.Add(new Tok(TK.Comma, ","));
                        nb.AddRange(Wrap(def.Column(cols[k])?.SqlType, args[k]));
                    }
                    nb.Add(new Tok(TK.RP, ")"));
                    j = e + 1;
                    if (j < body.Count && body[j].K == TK.Comma) { nb.Add(body[j]); j++; }
                }
                nb.AddRange(body.GetRange(j, body.Count - j));
                body = nb;
            }
            var q2 = new List<Tok> { W("INSERT"), W("INTO") };
            q2.AddRange(targetToks);
            if (cols != null)
            {
                q2.Add(new Tok(TK.LP, "("));
                for (int k = 0; k < cols.Count; k++) { if (k > 0) q2.Add(new Tok(TK.Comma, ",")); q2.Add(Q(cols[k])); }
                q2.Add(new Tok(TK.RP, ")"));
            }
            q2.AddRange(body);
            if (returning != null) q2.AddRange(returning);
            var res = c.Query(q2, 0xC3, n => def?.Column(n)?.SqlType);
            if (def?.IdentityColumn != null && res.Changes > 0) c.S.Identity = res.LastRowId;
        }

        public static void Update(Ctx c, List<Tok> t)
        {
            int i = 1;
            SkipTop(t, ref i);
            string table = Target(c, t, ref i, out var targetToks);
            if (!t[i].Is("SET")) throw new TdsError(102, 15, $"Incorrect syntax near '{t[i]}'.");
            int setEnd = OutputEnd(t, i + 1, "FROM", "WHERE", "OUTPUT", "OPTION");
            var fromIdx = setEnd < t.Count && t[setEnd].Is("OUTPUT") ? OutputEnd(t, setEnd + 1, "FROM", "WHERE", "OPTION") : setEnd;
            List<Tok> returning = setEnd < t.Count && t[setEnd].Is("OUTPUT") ? Returning(t.GetRange(setEnd + 1, fromIdx - setEnd - 1)) : null;
            List<Tok> from = null;
            int whereIdx = fromIdx;
            if (fromIdx < t.Count && t[fromIdx].Is("FROM"))
            {
                whereIdx = OutputEnd(t, fromIdx + 1, "WHERE", "OPTION");
                from = t.GetRange(fromIdx + 1, whereIdx - fromIdx - 1);
            }
            var where = whereIdx < t.Count && t[whereIdx].Is("WHERE") ? t.GetRange(whereIdx + 1, OutputEnd(t, whereIdx + 1, "OPTION") - whereIdx - 1) : null;

            string realTable = table;
            bool selfJoin = false;
            if (from != null)
            {
                var tr = new Translator(c);
                var ft = new List<Tok> { W("FROM") }; ft.AddRange(from);
                tr.AddScope(ft);
                if (tr.Scope.Alias.TryGetValue(table, out var real)) { realTable = real.StartsWith("#") ? c.TempName(real) : real; selfJoin = true; }
            }
            var def = c.Db.Tables.GetValueOrDefault(realTable);
            var q = new List<Tok> { W("UPDATE") };
            if (selfJoin) { q.Add(Q(realTable)); q.Add(W("AS")); q.Add(Q("__u")); }
            else q.AddRange(targetToks);
            q.Add(W("SET"));
            var assigns = Translator.Args(Paren(t.GetRange(i + 1, setEnd - i - 1)), 0);
            for (int a = 0; a < assigns.Count; a++)
            {
                var asg = assigns[a];
                int op = asg.FindIndex(x => x.K == TK.Op);
                // An assignment that starts with a variable, such as SET @v = expr, is rejected
                // here; SQL Server accepts variable assignment inside UPDATE.
                if (asg[0].K == TK.Var) throw new TdsError(102, 15, "Variable assignment in UPDATE is not supported by this server.");
                string col = asg[op - 1].V;
                var expr = asg.GetRange(op + 1, asg.Count - op - 1);
                if (asg[op].V != "=")
                {
                    var ex = new List<Tok> { Q(col), new Tok(TK.Op, asg[op].V.Substring(0, 1)), new Tok(TK.LP, "(") };
                    ex.AddRange(expr); ex.Add(new Tok(TK.RP, ")"));
                    expr = ex;
                }
                if (a > 0) q.Add(new Tok(TK.Comma, ","));
                q.Add(Q(col)); q.Add(new Tok(TK.Op, "="));
                q.AddRange(Wrap(def?.Column(col)?.SqlType, expr));
            }
            if (from != null) { q.Add(W("FROM")); q.AddRange(from); }
            if (selfJoin)
            {
                q.AddRange(new[] { W("WHERE"), Q("__u"), new Tok(TK.Dot, "."), W("rowid"), new Tok(TK.Op, "="), t[i - 1], new Tok(TK.Dot, "."), W("rowid") });
                if (where != null) { q.Add(W("AND")); q.Add(new Tok(TK.LP, "(")); q.AddRange(where); q.Add(new Tok(TK.RP, ")")); }
            }
            else if (where != null) { q.Add(W("WHERE")); q.AddRange(where); }
            if (returning != null) q.AddRange(returning);
            c.Query(q, 0xC5, n => def?.Column(n)?.SqlType);
        }

        static List<Tok> Paren(List<Tok> x)
        {
            var r = new List<Tok> { new Tok(TK.LP, "(") };
            r.AddRange(x); r.Add(new Tok(TK.RP, ")"));
            return r;
        }

        public static void Delete(Ctx c, List<Tok> t)
        {
            int i = 1;
            SkipTop(t, ref i);
            if (t[i].Is("FROM")) i++;
            string table = Target(c, t, ref i, out var targetToks);
            List<Tok> returning = null;
            if (i < t.Count && t[i].Is("OUTPUT"))
            {
                int e = OutputEnd(t, i + 1, "FROM", "WHERE", "OPTION");
                returning = Returning(t.GetRange(i + 1, e - i - 1));
                i = e;
            }
            var def = c.Db.Tables.GetValueOrDefault(table);
            var q = new List<Tok> { W("DELETE"), W("FROM") };
            if (i < t.Count && t[i].Is("FROM"))
            {
                var tr = new Translator(c);
                tr.AddScope(t.GetRange(i, t.Count - i));
                string real = tr.Scope.Alias.GetValueOrDefault(table) ?? table;
                if (real.StartsWith("#")) real = c.TempName(real);
                def = c.Db.Tables.GetValueOrDefault(real);
                q.AddRange(new[] { Q(real), W("WHERE"), W("rowid"), W("IN"), new Tok(TK.LP, "("), W("SELECT"), targetToks[^1], new Tok(TK.Dot, "."), W("rowid") });
                q.AddRange(t.GetRange(i, t.Count - i));
                q.Add(new Tok(TK.RP, ")"));
            }
            else
            {
                q.AddRange(targetToks);
                q.AddRange(t.GetRange(i, t.Count - i));
            }
            if (returning != null) q.AddRange(returning);
            c.Query(q, 0xC4, n => def?.Column(n)?.SqlType);
        }

        /// <summary>MERGE target USING source ON cond WHEN MATCHED THEN UPDATE/DELETE, WHEN NOT MATCHED THEN INSERT, as an UPDATE/DELETE and an INSERT.</summary>
        public static void Merge(Ctx c, List<Tok> t)
        {
            int i = 1;
            if (t[i].Is("INTO")) i++;
            string table = Target(c, t, ref i, out var targetToks);
            string alias = table;
            if (t[i].Is("AS")) i++;
            if (!t[i].Is("USING")) { alias = t[i].V; i++; }
            i++;
            int srcStart = i;
            int srcEnd = t[i].K == TK.LP ? Translator.Match(t, i) + 1 : i + 1;
            while (srcEnd < t.Count && !t[srcEnd].Is("ON")) srcEnd++;
            var source = t.GetRange(srcStart, srcEnd - srcStart);
            int on = srcEnd + 1;
            int onEnd = OutputEnd(t, on, "WHEN");
            var cond = t.GetRange(on, onEnd - on);
            long total = 0;
            var def = c.Db.Tables.GetValueOrDefault(table);
            // Each WHEN clause runs as a separate statement in the order it is written, so a later
            // clause sees rows that an earlier one changed or inserted. SQL Server evaluates every
            // clause against the target as it was before the MERGE began.
            for (int w = onEnd; w < t.Count;)
            {
                int next = OutputEnd(t, w + 1, "WHEN");
                var clause = t.GetRange(w, next - w);
                w = next;
                int th = clause.FindIndex(x => x.Is("THEN"));
                bool notMatched = clause[1].Is("NOT");
                var extra = clause.FindIndex(x => x.Is("AND")) is int ai && ai >= 0 && ai < th ? clause.GetRange(ai + 1, th - ai - 1) : null;
                var action = clause.GetRange(th + 1, clause.Count - th - 1);
                if (action.Count > 0 && action[^1].K == TK.Semi) action.RemoveAt(action.Count - 1);
                var exists = new List<Tok> { W("EXISTS"), new Tok(TK.LP, "("), W("SELECT"), new Tok(TK.Num, "1"), W("FROM") };
                if (!notMatched)
                {
                    exists.AddRange(source); exists.Add(W("WHERE")); exists.AddRange(cond);
                    if (extra != null) { exists.Add(W("AND")); exists.AddRange(extra); }
                    exists.Add(new Tok(TK.RP, ")"));
                    var q = new List<Tok>();
                    if (action[0].Is("DELETE")) q.AddRange(new[] { W("DELETE"), W("FROM") });
                    else q.Add(W("UPDATE"));
                    q.AddRange(targetToks); q.Add(W("AS")); q.Add(Q(alias));
                    if (action[0].Is("UPDATE"))
                    {
                        q.Add(W("SET"));
                        var assigns = Translator.Args(Paren(action.GetRange(2, action.Count - 2)), 0);
                        for (int a = 0; a < assigns.Count; a++)
                        {
                            int op = assigns[a].FindIndex(x => x.IsOp("="));
                            if (a > 0) q.Add(new Tok(TK.Comma, ","));
                            q.Add(Q(assigns[a][op - 1].V)); q.Add(new Tok(TK.Op, "="));
                            // When several source rows meet the ON condition for one target row,
                            // this scalar subquery silently takes one of them. SQL Server raises
                            // an error when a MERGE tries to update or delete the same target row
                            // more than once.
                            var sub = new List<Tok> { new Tok(TK.LP, "("), W("SELECT") };
                            sub.AddRange(Wrap(def?.Column(assigns[a][op - 1].V)?.SqlType, assigns[a].GetRange(op + 1, assigns[a].Count - op - 1)));
                            sub.Add(W("FROM")); sub.AddRange(source); sub.Add(W("WHERE")); sub.AddRange(cond); sub.Add(new Tok(TK.RP, ")"));
                            q.AddRange(sub);
                        }
                    }
                    q.Add(W("WHERE")); q.AddRange(exists);
                    total += c.Raw(q).Changes;
                }
                else
                {
                    // INSERT [(cols)] VALUES (...) for each source row without a match
                    int v = action.FindIndex(x => x.Is("VALUES"));
                    var q = new List<Tok> { W("INSERT"), W("INTO") };
                    q.AddRange(targetToks);
                    q.AddRange(action.GetRange(1, v - 1));
                    q.Add(W("SELECT"));
                    var vals = Translator.Args(action, v + 1);
                    var cols = v > 1 ? Translator.Args(action, 1).Select(a => a.Last(x => x.IsName).V).ToList() : def?.Columns.Where(x => !x.Identity).Select(x => x.Name).ToList();
                    for (int k = 0; k < vals.Count; k++) { if (k > 0) q.Add(new Tok(TK.Comma, ",")); q.AddRange(Wrap(cols != null && k < cols.Count ? def?.Column(cols[k])?.SqlType : null, vals[k])); }
                    q.Add(W("FROM")); q.AddRange(source);
                    q.AddRange(new[] { W("WHERE"), W("NOT"), W("EXISTS"), new Tok(TK.LP, "("), W("SELECT"), new Tok(TK.Num, "1"), W("FROM") });
                    q.AddRange(targetToks); q.Add(W("AS")); q.Add(Q(alias)); q.Add(W("WHERE")); q.AddRange(cond);
                    if (extra != null) { q.Add(W("AND")); q.AddRange(extra); }
                    q.Add(new Tok(TK.RP, ")"));
                    var res = c.Raw(q);
                    total += res.Changes;
                    if (def?.IdentityColumn != null && res.Changes > 0) c.S.Identity = res.LastRowId;
                }
            }
            c.S.RowCount = total;
            c.Out.Count(0xC3, total, c.Depth > 0);
        }

        /// <summary>SELECT ... INTO table: a new table with the query's column types, filled with its rows.</summary>
        public static void SelectInto(Ctx c, List<Tok> t, int into, List<SelectItem> items)
        {
            int i = into + 1;
            string table = Target(c, t, ref i, out _);
            bool temp = table.Contains('#');
            var q = new List<Tok>(t);
            q.RemoveRange(into, i - into);
            var capture = new CaptureOut();
            var sub = new Ctx(c.S, capture, c.Depth);
            foreach (var v in c.Vars) sub.Vars[v.Key] = v.Value;
            sub.Query(q, 0xC1);
            var (cols, rows) = capture.Results[0];
            var def = new TableDef { Name = table };
            foreach (var col in cols) def.Columns.Add(new ColumnDef { Name = col.Name, Type = col.Type.ToString() });
            Ddl.Create(c, def, temp);
            foreach (var r in rows)
            {
                var ins = $"INSERT INTO \"{table.Replace("\"", "\"\"")}\" VALUES ({string.Join(",", r.Select((_, k) => "@p" + k))})";
                c.Db.Raw(ins, n => Values.ToStore(r[int.Parse(n.Substring(2))]));
            }
            c.S.RowCount = rows.Count;
            c.Out.Count(0xC3, rows.Count, c.Depth > 0);
        }
    }

    /// <summary>Collects result sets instead of sending them (INSERT ... EXEC, SELECT ... INTO).</summary>
    public class CaptureOut : IOut
    {
        public readonly List<(List<Column> Cols, List<object[]> Rows)> Results = new();
        public void Result(List<Column> cols, List<object[]> rows, bool inProc) => Results.Add((cols, rows));
        public void Count(ushort curCmd, long n, bool inProc) { }
        public void Message(TdsError e, bool error) { if (error) throw e; }
    }
}
