// Stand-in for Microsoft SQL Server: runs T-SQL statements (variables, IF/WHILE, procedures,
// transactions, DDL) and hands each query to SQLite through the Translator.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;

namespace SqlServerStandIn
{
    public class VarSlot { public SqlType Type; public object Value; public string Table; }

    /// <summary>Where statements send their results, counts and messages (the session's response).</summary>
    public interface IOut
    {
        void Result(List<Column> cols, List<object[]> rows, bool inProc);
        void Count(ushort curCmd, long n, bool inProc);
        void Message(TdsError e, bool error);
    }

    public class ProcParam { public string Name; public SqlType Type; public List<Tok> Default; public bool Output; }
    public class ProcDef { public string Name; public List<ProcParam> Params = new(); public List<Stmt> Body; }
    public class Cursor { public List<Tok> Query; public List<object[]> Rows; public int Pos; }

    public enum Flow { Normal, Return, Break, Continue }

    /// <summary>One batch or procedure being run: its variables and where its output goes.</summary>
    public class Ctx
    {
        public readonly Session S;
        public readonly Dictionary<string, VarSlot> Vars = new();
        public IOut Out;
        public readonly int Depth;
        public int TryDepth;
        public int? ReturnValue;
        public Database Db => S.Db;
        bool InProc => Depth > 0;

        static readonly HashSet<int> StatementErrors = new() { 2627, 2601, 515, 547, 8152, 2812, 1801, 3701, 2714, 50000, 245, 241, 8114 };

        public Ctx(Session s, IOut o, int depth) { S = s; Out = o; Depth = depth; }

        public VarSlot Var(string name) => Vars.TryGetValue(name, out var v) ? v : null;
        public string TempName(string name) => name.StartsWith("##") ? name : name + "_" + S.Spid;

        object Bind(string name)
        {
            switch (name.ToLowerInvariant())
            {
                case "@__identity": return S.Identity;
                case "@__rowcount": return S.RowCount;
                case "@__error": return (long)S.LastError;
                case "@__trancount": return (long)S.TranCount;
                case "@__fetch_status": return (long)S.FetchStatus;
                case "@__spid": return (long)S.Spid;
                // @@VERSION, @@SERVERNAME and @@LANGUAGE give fixed text here, and @@DATEFIRST is
                // always 7 even after SET DATEFIRST or SET LANGUAGE. SQL Server instead reports
                // the real server, its name and the session's own settings.
                case "@__version": return "Microsoft SQL Server stand-in (TDS 7.4, SQLite storage)";
                case "@__servername": return "STANDIN";
                case "@__datefirst": return 7L;
                case "@__language": return "us_english";
                case "@__error_message": return S.CaughtError?.Message;
                case "@__error_number": return S.CaughtError?.Number;
                case "@__error_severity": return S.CaughtError?.Severity;
                case "@__error_state": return S.CaughtError?.State;
                // In this stub, ERROR_LINE() is always 1 for a caught error. SQL Server gives the
                // line in the batch or module where the error was raised.
                case "@__error_line": return S.CaughtError == null ? null : (object)1L;
                case "@__error_procedure": return S.CaughtError == null ? null : S.CaughtProc;
            }
            var v = Var(name.ToLowerInvariant());
            if (v == null) throw new TdsError(137, 15, $"Must declare the scalar variable \"{name}\".", 2);
            return v.Value;
        }

        // ---------------- running statements ----------------

        public Flow Run(List<Stmt> body)
        {
            foreach (var s in body)
            {
                var f = Run(s);
                if (f != Flow.Normal) return f;
            }
            return Flow.Normal;
        }

        public Flow Run(Stmt s)
        {
            try
            {
                var f = RunInner(s);
                if (!(s is BlockStmt || s is IfStmt || s is WhileStmt || s is TryStmt)) S.LastError = 0;
                return f;
            }
            catch (TdsError e) when (TryDepth == 0 && StatementErrors.Contains(e.Number))
            {
                S.LastError = e.Number;
                Out.Message(e, true);
                return Flow.Normal;
            }
        }

        Flow RunInner(Stmt s)
        {
            switch (s)
            {
                case BlockStmt b: return Run(b.Body);
                case IfStmt i:
                    if (Truth(i.Cond)) return Run(i.Then);
                    return i.Else != null ? Run(i.Else) : Flow.Normal;
                case WhileStmt w:
                    while (Truth(w.Cond))
                    {
                        var f = Run(w.Body);
                        if (f == Flow.Break) break;
                        if (f == Flow.Return) return f;
                    }
                    return Flow.Normal;
                case LoopStmt l: return l.Break ? Flow.Break : Flow.Continue;
                case DeclareStmt d:
                    foreach (var v in d.Vars)
                    {
                        if (v.TableDef != null)
                        {
                            string tn = "@" + v.Name.TrimStart('@') + "_" + S.Spid + "_" + Depth;
                            var toks = new List<Tok> { new Tok(TK.Word, "CREATE"), new Tok(TK.Word, "TABLE"), new Tok(TK.Quoted, tn) };
                            toks.AddRange(v.TableDef);
                            Ddl.CreateTable(this, toks, true);
                            Vars[v.Name] = new VarSlot { Table = tn };
                            continue;
                        }
                        Vars[v.Name] = new VarSlot { Type = v.Type };
                        if (v.Init != null) Vars[v.Name].Value = Values.Convert_(v.Type, Eval(v.Init).Value, null);
                    }
                    return Flow.Normal;
                case SetVarStmt sv:
                    {
                        var slot = Var(sv.Name) ?? throw new TdsError(137, 15, $"Must declare the scalar variable \"{sv.Name}\".", 2);
                        var expr = sv.Expr;
                        if (sv.Op != "=")
                        {
                            expr = new List<Tok> { new Tok(TK.Var, sv.Name), new Tok(TK.Op, sv.Op.Substring(0, 1)), new Tok(TK.LP, "(") };
                            expr.AddRange(sv.Expr); expr.Add(new Tok(TK.RP, ")"));
                        }
                        slot.Value = Values.Convert_(slot.Type, Eval(expr).Value, null);
                        return Flow.Normal;
                    }
                case SetOptionStmt so: SetOption(so.Toks); return Flow.Normal;
                case SqlStmt q: RunSql(q); return Flow.Normal;
                case ExecStmt e: RunExec(e); return Flow.Normal;
                case ReturnStmt r:
                    if (r.Expr != null) ReturnValue = (int)Values.ToLong(Eval(r.Expr).Value ?? 0L, SqlType.Int);
                    return Flow.Return;
                case TranStmt t: Tran(t.Op); return Flow.Normal;
                case TryStmt ts:
                    {
                        TryDepth++;
                        try { var f = Run(ts.Try.Body); TryDepth--; return f; }
                        catch (TdsError e)
                        {
                            TryDepth--;
                            S.CaughtError = e; S.CaughtProc = null;
                            S.LastError = e.Number;
                            return Run(ts.Catch.Body);
                        }
                    }
                case ModuleStmt m: Ddl.Module(this, m); return Flow.Normal;
                case PrintStmt p: Out.Message(new TdsError(0, 0, Values.ToText(Eval(p.Expr).Value) ?? ""), false); return Flow.Normal;
                case RaiseStmt r: Raise(r); return Flow.Normal;
                case UseStmt u: S.Use(u.Db); return Flow.Normal;
                case CursorStmt c: RunCursor(c); return Flow.Normal;
            }
            throw new TdsError(102, 15, "Incorrect syntax.");
        }

        /// <summary>
        /// Only SET NOCOUNT has an effect here. Every other SET option, such as XACT_ABORT,
        /// DATEFIRST or ANSI_NULLS, is accepted and ignored, whereas SQL Server applies it to the
        /// session.
        /// </summary>
        void SetOption(List<Tok> t)
        {
            if (t.Count >= 2 && t[0].Is("NOCOUNT")) S.NoCount = t[^1].Is("ON");
        }

        /// <summary>
        /// SAVE TRANSACTION reaches this switch as SAVE and does nothing. The parser drops
        /// transaction and savepoint names, so a ROLLBACK that names a savepoint reaches
        /// S.RollbackTran with no name. SQL Server rolls back only to that savepoint.
        /// </summary>
        void Tran(string op)
        {
            switch (op)
            {
                case "BEGIN": S.BeginTran(); break;
                case "COMMIT": S.CommitTran(); break;
                case "ROLLBACK": S.RollbackTran(); break;
            }
        }

        void Raise(RaiseStmt r)
        {
            var args = r.Args.Select(a => Eval(a).Value).ToList();
            if (r.Throw && args.Count == 0)
                throw S.CaughtError ?? new TdsError(10704, 16, "To rethrow an error, a THROW statement must be used inside a CATCH block.");
            if (r.Throw) throw new TdsError((int)Values.ToLong(args[0], SqlType.Int), 16, Values.ToText(args[1]), (byte)Values.ToLong(args[2], SqlType.Int));
            string msg = Values.ToText(args[0]) ?? "";
            int sev = args.Count > 1 ? (int)Values.ToLong(args[1], SqlType.Int) : 16;
            int ai = 3;
            var sb = new System.Text.StringBuilder();
            for (int i = 0; i < msg.Length; i++)
            {
                if (msg[i] == '%' && i + 1 < msg.Length)
                {
                    int j = i + 1;
                    while (j < msg.Length && !char.IsLetter(msg[j]) && msg[j] != '%') j++;
                    if (j < msg.Length && msg[j] == '%') { sb.Append('%'); i = j; continue; }
                    if (j < msg.Length) { sb.Append(ai < args.Count ? Values.ToText(args[ai++]) : "(null)"); i = j; continue; }
                }
                sb.Append(msg[i]);
            }
            // The error number is always 50000, and a numeric first argument is turned into
            // message text. SQL Server's RAISERROR looks a message number up in sys.messages and
            // raises the error under that number.
            var e = new TdsError(50000, (byte)sev, sb.ToString(), (byte)(args.Count > 2 ? Values.ToLong(args[2], SqlType.Int) : 1));
            if (sev >= 11 && TryDepth > 0) throw e;
            if (sev >= 11) S.LastError = 50000;
            Out.Message(e, sev >= 11);
        }

        // ---------------- expressions ----------------

        public (object Value, SqlType Type) Eval(List<Tok> expr)
        {
            if (expr.Count == 1 && expr[0].K == TK.Var && !expr[0].V.StartsWith("@@"))
            {
                var v = Var(expr[0].V) ?? throw new TdsError(137, 15, $"Must declare the scalar variable \"{expr[0].V}\".", 2);
                return (v.Value, v.Type);
            }
            if (expr.Count == 1 && (expr[0].K == TK.Str || expr[0].K == TK.Num && !expr[0].V.Contains('.')))
                return (expr[0].K == TK.Str ? expr[0].V : (object)long.Parse(expr[0].V), expr[0].K == TK.Str ? SqlType.NVarChar : SqlType.Int);
            var tr = new Translator(this);
            var q = new List<Tok> { new Tok(TK.Word, "SELECT") };
            q.AddRange(expr);
            string sql = tr.Translate(q);
            var res = Db.Raw(sql, Bind);
            object val = res.Rows.Count > 0 ? res.Rows[0][0] : null;
            return (val, tr.Infer(expr));
        }

        bool Truth(List<Tok> cond)
        {
            var tr = new Translator(this);
            var q = new List<Tok> { new Tok(TK.Word, "SELECT"), new Tok(TK.Word, "CASE"), new Tok(TK.Word, "WHEN"), new Tok(TK.LP, "(") };
            q.AddRange(cond);
            q.AddRange(new[] { new Tok(TK.RP, ")"), new Tok(TK.Word, "THEN"), new Tok(TK.Num, "1"), new Tok(TK.Word, "ELSE"), new Tok(TK.Num, "0"), new Tok(TK.Word, "END") });
            var res = Db.Raw(tr.Translate(q), Bind);
            return res.Rows.Count > 0 && res.Rows[0][0] is long l && l == 1;
        }

        // ---------------- queries ----------------

        void RunSql(SqlStmt q)
        {
            var t = q.Toks;
            switch (q.Kind)
            {
                case "SELECT": case "WITH": Select(t); return;
                case "INSERT": Dml.Insert(this, t); return;
                case "UPDATE": Dml.Update(this, t); return;
                case "DELETE": Dml.Delete(this, t); return;
                case "MERGE": Dml.Merge(this, t); return;
                case "CREATE": case "ALTER": case "DROP": case "TRUNCATE": case "BACKUP": case "RESTORE": Ddl.Run(this, q.Kind, t); return;
                // These statements do nothing here: permissions are not recorded, DBCC and
                // CHECKPOINT do no work, and WAITFOR returns at once. SQL Server waits for the
                // delay or the time given.
                case "GRANT": case "DENY": case "REVOKE": case "DBCC": case "CHECKPOINT": case "WAITFOR": return;
                default: Query(t, 0xC1); return;
            }
        }

        void Select(List<Tok> t)
        {
            int sel = t.FindIndex(x => x.Is("SELECT"));
            var items = sel >= 0 ? Translator.SelectItems(t, sel) : new List<SelectItem>();
            if (items.Count > 0 && items.All(i => i.Assign != null))
            {
                var q = new List<Tok>(t);
                for (int n = items.Count - 1; n >= 0; n--) q.RemoveRange(items[n].Start, 2);
                var tr = new Translator(this);
                string sql = tr.Translate(q);
                bool accumulates = !t.Any(x => x.Is("TOP")) && items.Any(it => it.Expr.Any(x => x.K == TK.Var && items.Any(j => j.Assign == x.V)));
                if (accumulates)
                {
                    // SELECT @s = @s + col FROM ...: each row sees the value that the row before left.
                    long n = (long)Db.Raw("SELECT COUNT(*) FROM (" + sql + ")", Bind).Rows[0][0];
                    for (long k = 0; k < n; k++)
                    {
                        var row = Db.Raw(sql + " LIMIT 1 OFFSET " + k, Bind).Rows[0];
                        for (int m = 0; m < items.Count; m++) Var(items[m].Assign).Value = Values.Convert_(Var(items[m].Assign).Type, row[m], null);
                    }
                    S.RowCount = n;
                    return;
                }
                var res = Db.Raw(sql, Bind);
                if (res.Rows.Count > 0)
                {
                    var last = res.Rows[^1];
                    for (int n = 0; n < items.Count; n++)
                    {
                        var slot = Var(items[n].Assign) ?? throw new TdsError(137, 15, $"Must declare the scalar variable \"{items[n].Assign}\".", 2);
                        slot.Value = Values.Convert_(slot.Type, last[n], null);
                    }
                }
                S.RowCount = res.Rows.Count;
                return;
            }
            int into = -1;
            if (sel >= 0 && items.Count > 0 && items[^1].End < t.Count && t[items[^1].End].Is("INTO")) into = items[^1].End;
            if (into >= 0) { Dml.SelectInto(this, t, into, items); return; }
            Query(t, 0xC1);
        }

        /// <summary>Runs a statement that may return rows and sends them with SQL Server's column types.</summary>
        public RawResult Query(List<Tok> t, ushort curCmd, Func<string, SqlType> returningType = null)
        {
            var tr = new Translator(this);
            var res = Db.Raw(tr.Translate(t), Bind);
            S.RowCount = curCmd == 0xC1 ? res.Rows.Count : res.Changes;
            if (res.Names.Count == 0) { Out.Count(curCmd, res.Changes, InProc); return res; }
            var cols = Columns(t, tr, res, returningType);
            var rows = res.Rows.Select(r => r.Select((v, i) => Values.FromStore(v, cols[i].Type)).ToArray()).ToList();
            Out.Result(cols, rows, InProc);
            if (curCmd != 0xC1) S.RowCount = res.Rows.Count;
            return res;
        }

        public RawResult Raw(List<Tok> t) => Db.Raw(new Translator(this).Translate(t), Bind);
        public RawResult RawText(string sql) => Db.Raw(sql, Bind);

        List<Column> Columns(List<Tok> t, Translator tr, RawResult res, Func<string, SqlType> returningType)
        {
            int sel = t.FindIndex(x => x.Is("SELECT"));
            var items = sel >= 0 && returningType == null ? Translator.SelectItems(t, sel) : new List<SelectItem>();
            bool positional = items.Count == res.Names.Count && !items.Any(i => i.Star);
            var cols = new List<Column>();
            for (int i = 0; i < res.Names.Count; i++)
            {
                SqlType type = Db.ColumnType(res.Tables[i], res.Origins[i]);
                SelectItem item = positional ? items[i] : items.FirstOrDefault(x => x.Name != null && x.Name.Equals(res.Names[i], StringComparison.OrdinalIgnoreCase));
                string name = res.Names[i];
                if (positional && item.Name == null) name = "";
                if (type == null && returningType != null) type = returningType(res.Names[i]);
                if (type == null && item != null) type = tr.Infer(item.Expr);
                if (type == null || !Fits(type, res.Rows, i)) type = FromValues(res.Rows, i);
                cols.Add(new Column(name, type));
            }
            return cols;
        }

        static bool Fits(SqlType t, List<object[]> rows, int i)
        {
            foreach (var r in rows)
            {
                var v = r[i];
                if (v == null) continue;
                if (t.IsInteger && !(v is long) && !(v is double d && d == Math.Truncate(d))) return false;
                if (t.IsDateLike && !(v is string)) return false;
                if (t.Kind == SqlKind.UniqueIdentifier && !(v is string s && Guid.TryParse(s, out _)) && !(v is byte[] b && b.Length == 16)) return false;
                if ((t.Kind == SqlKind.Float || t.Kind == SqlKind.Decimal || t.Kind == SqlKind.Money) && v is string ns && !double.TryParse(ns, NumberStyles.Float, CultureInfo.InvariantCulture, out _)) return false;
                if (t.IsDateLike && v is string ds) { try { Values.ToDate(ds, null); } catch (TdsError) { return false; } }
            }
            return true;
        }

        static SqlType FromValues(List<object[]> rows, int i)
        {
            SqlType t = null;
            foreach (var r in rows)
            {
                switch (r[i])
                {
                    case null: continue;
                    case long l: if (t == null || t.Kind == SqlKind.Int) t = l >= int.MinValue && l <= int.MaxValue ? SqlType.Int : SqlType.BigInt; break;
                    case double _: return SqlType.Float;
                    case byte[] _: return SqlType.VarBinary;
                    case string s: return Values.LooksDate(s) ? SqlType.DateTime : SqlType.NVarChar;
                }
            }
            return t ?? SqlType.Int;
        }

        // ---------------- procedures ----------------

        void RunExec(ExecStmt e)
        {
            if (e.Dynamic != null)
            {
                string sql = Values.ToText(Eval(e.Dynamic).Value) ?? "";
                var sub = new Ctx(S, Out, Depth + 1);
                sub.Run(new Parser(sql).ParseBatch());
                return;
            }
            CallByName(e.Proc ?? Values.ToText(Eval(new List<Tok> { new Tok(TK.Var, e.ProcVar) }).Value), e);
        }

        void CallByName(string name, ExecStmt e)
        {
            var args = new List<(string Name, object Value, SqlType Type, bool Output)>();
            foreach (var a in e.Args)
            {
                if (a.Default) { args.Add((a.Name, Missing.Value, null, false)); continue; }
                var v = Eval(a.Value);
                args.Add((a.Name, v.Value, v.Type, a.Output));
            }
            var (status, outputs) = Call(name, args);
            for (int i = 0; i < e.Args.Count; i++)
            {
                var a = e.Args[i];
                if (!a.Output || a.Value.Count != 1 || a.Value[0].K != TK.Var) continue;
                var slot = Var(a.Value[0].V);
                if (slot != null && outputs.TryGetValue(i, out var ov)) slot.Value = Values.Convert_(slot.Type, ov, null);
            }
            if (e.ReturnVar != null && Var(e.ReturnVar) is VarSlot rs) rs.Value = (long)status;
        }

        public sealed class Missing { public static readonly Missing Value = new Missing(); }

        /// <summary>Runs a procedure by name. Values are in stored form; outputs are keyed by argument index.</summary>
        public (int Status, Dictionary<int, object> Outputs) Call(string name, List<(string Name, object Value, SqlType Type, bool Output)> args)
        {
            if (Depth > 31) throw new TdsError(217, 16, "Maximum stored procedure, function, trigger, or view nesting level exceeded (limit 32).");
            var sys = SystemProcs.Run(this, name, args);
            if (sys != null) return sys.Value;
            var def = Ddl.Proc(this, name);
            var sub = new Ctx(S, Out, Depth + 1);
            var outputs = new Dictionary<int, object>();
            var used = new HashSet<int>();
            for (int p = 0; p < def.Params.Count; p++)
            {
                var prm = def.Params[p];
                int ai = args.FindIndex(a => a.Name != null && a.Name.Equals(prm.Name, StringComparison.OrdinalIgnoreCase));
                if (ai < 0 && p < args.Count && args[p].Name == null) ai = p;
                object val;
                if (ai >= 0 && !(args[ai].Value is Missing)) { val = args[ai].Value; used.Add(ai); }
                else if (prm.Default != null) { val = Eval(prm.Default).Value; if (ai >= 0) used.Add(ai); }
                else throw new TdsError(201, 16, $"Procedure or function '{def.Name}' expects parameter '{prm.Name}', which was not supplied.", 4);
                sub.Vars[prm.Name] = new VarSlot { Type = prm.Type, Value = Values.Convert_(prm.Type, val, null) };
            }
            for (int a = 0; a < args.Count; a++)
                if (!used.Contains(a) && args[a].Name != null)
                    throw new TdsError(8145, 16, $"{args[a].Name} is not a parameter for procedure {def.Name}.");
                else if (!used.Contains(a))
                    throw new TdsError(8144, 16, $"Procedure or function {def.Name} has too many arguments specified.");
            bool noCount = S.NoCount;
            try { sub.Run(def.Body); }
            catch (TdsError) when (S.CaughtProc == null) { S.CaughtProc = def.Name; throw; }
            finally { S.NoCount = noCount; }
            for (int p = 0; p < def.Params.Count; p++)
            {
                if (!def.Params[p].Output) continue;
                int ai = args.FindIndex(a => a.Name != null && a.Name.Equals(def.Params[p].Name, StringComparison.OrdinalIgnoreCase));
                if (ai < 0 && p < args.Count && args[p].Name == null) ai = p;
                if (ai >= 0) outputs[ai] = sub.Vars[def.Params[p].Name].Value;
            }
            return (sub.ReturnValue ?? 0, outputs);
        }

        void RunCursor(CursorStmt c)
        {
            switch (c.Op)
            {
                case "DECLARE": S.Cursors[c.Name] = new Cursor { Query = c.Query }; break;
                case "OPEN":
                    {
                        var cur = S.Cursors.GetValueOrDefault(c.Name) ?? throw new TdsError(16916, 16, $"A cursor with the name '{c.Name}' does not exist.");
                        // The rows are read once at OPEN, so FETCH does not see later changes to
                        // the tables, as with a STATIC cursor. This holds whatever cursor options
                        // were declared.
                        cur.Rows = Raw(cur.Query).Rows; cur.Pos = 0;
                        break;
                    }
                case "FETCH":
                    {
                        var cur = S.Cursors.GetValueOrDefault(c.Name) ?? throw new TdsError(16916, 16, $"A cursor with the name '{c.Name}' does not exist.");
                        // A FETCH from a cursor that is declared but not open sets the fetch
                        // status to -1 here. SQL Server raises an error saying the cursor is not
                        // open.
                        if (cur.Rows == null || cur.Pos >= cur.Rows.Count) { S.FetchStatus = -1; break; }
                        var row = cur.Rows[cur.Pos++];
                        // When the INTO list and the row differ in length, the extra values or
                        // variables are ignored. SQL Server raises an error saying their numbers
                        // must match.
                        for (int i = 0; i < c.Into.Count && i < row.Length; i++)
                        {
                            var slot = Var(c.Into[i]) ?? throw new TdsError(137, 15, $"Must declare the scalar variable \"{c.Into[i]}\".", 2);
                            slot.Value = Values.Convert_(slot.Type, row[i], null);
                        }
                        S.FetchStatus = 0;
                        break;
                    }
                case "CLOSE": if (S.Cursors.TryGetValue(c.Name, out var cl)) cl.Rows = null; break;
                case "DEALLOCATE": S.Cursors.Remove(c.Name); break;
            }
        }
    }
}
