// Stand-in for Microsoft SQL Server: reads T-SQL batches into statements (control flow, variables,
// procedure calls) whose queries are then handed to SQLite.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace SqlServerStandIn
{
    public enum TK { Word, Quoted, Var, Str, Num, Bin, Op, LP, RP, Comma, Semi, Dot }

    public class Tok
    {
        public TK K; public string V; public bool N;
        public Tok(TK k, string v) { K = k; V = v; }
        public bool Is(string word) => (K == TK.Word) && V.Equals(word, StringComparison.OrdinalIgnoreCase);
        public bool IsOp(string op) => K == TK.Op && V == op;
        public bool IsName => K == TK.Word || K == TK.Quoted;
        public override string ToString() => K switch
        {
            TK.Quoted => "[" + V + "]",
            TK.Str => (N ? "N'" : "'") + V.Replace("'", "''") + "'",
            _ => V
        };
    }

    public static class Lexer
    {
        public static List<Tok> Lex(string sql)
        {
            var r = new List<Tok>();
            int i = 0, n = sql.Length;
            while (i < n)
            {
                char c = sql[i];
                if (char.IsWhiteSpace(c)) { i++; continue; }
                if (c == '-' && i + 1 < n && sql[i + 1] == '-') { while (i < n && sql[i] != '\n') i++; continue; }
                if (c == '/' && i + 1 < n && sql[i + 1] == '*')
                {
                    int depth = 0;
                    do
                    {
                        if (sql[i] == '/' && i + 1 < n && sql[i + 1] == '*') { depth++; i += 2; }
                        else if (sql[i] == '*' && i + 1 < n && sql[i + 1] == '/') { depth--; i += 2; }
                        else i++;
                    } while (i < n && depth > 0);
                    continue;
                }
                if (c == '[')
                {
                    var sb = new StringBuilder(); i++;
                    // An unclosed bracket ends the identifier at the end of the text without any
                    // error here. SQL Server reports an unclosed quotation mark instead.
                    while (i < n) { if (sql[i] == ']') { if (i + 1 < n && sql[i + 1] == ']') { sb.Append(']'); i += 2; continue; } i++; break; } sb.Append(sql[i++]); }
                    r.Add(new Tok(TK.Quoted, sb.ToString())); continue;
                }
                // Double-quoted text is always read as an identifier, even after SET
                // QUOTED_IDENTIFIER OFF. With that setting, SQL Server reads double quotes as
                // string delimiters.
                if (c == '"')
                {
                    var sb = new StringBuilder(); i++;
                    while (i < n) { if (sql[i] == '"') { if (i + 1 < n && sql[i + 1] == '"') { sb.Append('"'); i += 2; continue; } i++; break; } sb.Append(sql[i++]); }
                    r.Add(new Tok(TK.Quoted, sb.ToString())); continue;
                }
                bool nstr = (c == 'N' || c == 'n') && i + 1 < n && sql[i + 1] == '\'';
                if (c == '\'' || nstr)
                {
                    if (nstr) i++;
                    var sb = new StringBuilder(); i++;
                    bool closed = false;
                    while (i < n) { if (sql[i] == '\'') { if (i + 1 < n && sql[i + 1] == '\'') { sb.Append('\''); i += 2; continue; } i++; closed = true; break; } sb.Append(sql[i++]); }
                    if (!closed) throw new TdsError(105, 15, $"Unclosed quotation mark after the character string '{sb}'.");
                    r.Add(new Tok(TK.Str, sb.ToString()) { N = nstr }); continue;
                }
                if (c == '0' && i + 1 < n && (sql[i + 1] == 'x' || sql[i + 1] == 'X'))
                {
                    int s = i; i += 2;
                    while (i < n && Uri.IsHexDigit(sql[i])) i++;
                    r.Add(new Tok(TK.Bin, sql.Substring(s + 2, i - s - 2))); continue;
                }
                if (char.IsDigit(c) || (c == '.' && i + 1 < n && char.IsDigit(sql[i + 1]) && (r.Count == 0 || !(r[^1].IsName || r[^1].K == TK.RP))))
                {
                    int s = i;
                    while (i < n && (char.IsDigit(sql[i]) || sql[i] == '.')) i++;
                    if (i < n && (sql[i] == 'e' || sql[i] == 'E') && i + 1 < n && (char.IsDigit(sql[i + 1]) || sql[i + 1] == '-' || sql[i + 1] == '+'))
                    { i += 2; while (i < n && char.IsDigit(sql[i])) i++; }
                    r.Add(new Tok(TK.Num, sql.Substring(s, i - s))); continue;
                }
                if (char.IsLetter(c) || c == '_' || c == '#' || c == '@')
                {
                    int s = i; i++;
                    while (i < n && (char.IsLetterOrDigit(sql[i]) || sql[i] == '_' || sql[i] == '#' || sql[i] == '@' || sql[i] == '$')) i++;
                    string w = sql.Substring(s, i - s);
                    r.Add(c == '@' ? new Tok(TK.Var, w.ToLowerInvariant()) : new Tok(TK.Word, w)); continue;
                }
                switch (c)
                {
                    case '(': r.Add(new Tok(TK.LP, "(")); i++; continue;
                    case ')': r.Add(new Tok(TK.RP, ")")); i++; continue;
                    case ',': r.Add(new Tok(TK.Comma, ",")); i++; continue;
                    case ';': r.Add(new Tok(TK.Semi, ";")); i++; continue;
                    case '.': r.Add(new Tok(TK.Dot, ".")); i++; continue;
                }
                string two = i + 1 < n ? sql.Substring(i, 2) : "";
                if (two == "<=" || two == ">=" || two == "<>" || two == "!=" || two == "!<" || two == "!>" || two == "+=" || two == "-=" || two == "*=" || two == "/=" || two == "||")
                { r.Add(new Tok(TK.Op, two)); i += 2; continue; }
                if ("=<>+-*/%&|^~!".IndexOf(c) >= 0) { r.Add(new Tok(TK.Op, c.ToString())); i++; continue; }
                throw new TdsError(102, 15, $"Incorrect syntax near '{c}'.");
            }
            return r;
        }

        public static string Text(IEnumerable<Tok> toks)
        {
            var sb = new StringBuilder();
            Tok prev = null;
            foreach (var t in toks)
            {
                if (prev != null && prev.K != TK.Dot && t.K != TK.Dot && t.K != TK.Comma && t.K != TK.RP && prev.K != TK.LP) sb.Append(' ');
                sb.Append(t);
                prev = t;
            }
            return sb.ToString();
        }
    }

    // ---- statements ----
    public abstract class Stmt { }
    public class BlockStmt : Stmt { public List<Stmt> Body = new List<Stmt>(); }
    public class IfStmt : Stmt { public List<Tok> Cond; public Stmt Then, Else; }
    public class WhileStmt : Stmt { public List<Tok> Cond; public Stmt Body; }
    public class DeclareStmt : Stmt { public List<(string Name, SqlType Type, List<Tok> Init, List<Tok> TableDef)> Vars = new(); }
    public class CursorStmt : Stmt { public string Op, Name; public List<Tok> Query; public List<string> Into; }
    public class SetVarStmt : Stmt { public string Name, Op; public List<Tok> Expr; }
    public class SetOptionStmt : Stmt { public List<Tok> Toks; }
    public class SqlStmt : Stmt { public string Kind; public List<Tok> Toks; }
    public class ExecArg { public string Name; public List<Tok> Value; public bool Output, Default; }
    public class ExecStmt : Stmt { public string ReturnVar, Proc, ProcVar; public List<Tok> Dynamic; public List<ExecArg> Args = new(); }
    public class ReturnStmt : Stmt { public List<Tok> Expr; }
    public class TranStmt : Stmt { public string Op; }
    public class TryStmt : Stmt { public BlockStmt Try, Catch; }
    public class ModuleStmt : Stmt { public bool Alter; public string Type, Name; public List<Tok> Toks; public string Text; }
    public class PrintStmt : Stmt { public List<Tok> Expr; }
    public class RaiseStmt : Stmt { public List<List<Tok>> Args; public bool Throw; }
    public class LoopStmt : Stmt { public bool Break; }
    public class UseStmt : Stmt { public string Db; }

    /// <summary>Splits a batch into statements the way SQL Server does without semicolons.</summary>
    public class Parser
    {
        readonly List<Tok> _t;
        int _p;
        readonly string _text;
        public Parser(string text) { _text = text; _t = Lexer.Lex(text); }
        public Parser(List<Tok> toks) { _t = toks; }

        static readonly HashSet<string> Starters = new(StringComparer.OrdinalIgnoreCase) {
            "SELECT", "INSERT", "UPDATE", "DELETE", "MERGE", "DECLARE", "SET", "IF", "ELSE", "WHILE", "BEGIN", "END", "RETURN",
            "EXEC", "EXECUTE", "CREATE", "ALTER", "DROP", "USE", "PRINT", "RAISERROR", "THROW", "TRUNCATE", "COMMIT", "ROLLBACK",
            "SAVE", "GRANT", "DENY", "REVOKE", "BACKUP", "RESTORE", "BREAK", "CONTINUE", "GOTO", "OPEN", "CLOSE", "FETCH",
            "DEALLOCATE", "WAITFOR", "DBCC", "CHECKPOINT", "WITH" };

        Tok Peek(int o = 0) => _p + o < _t.Count ? _t[_p + o] : null;
        bool PeekIs(string w, int o = 0) => Peek(o)?.Is(w) == true;
        Tok Next() => _t[_p++];
        bool AtEnd => _p >= _t.Count;

        TdsError Syntax() => new TdsError(102, 15, $"Incorrect syntax near '{(AtEnd ? (_t.Count > 0 ? _t[^1].ToString() : "") : Peek().ToString())}'.");

        void Expect(string w) { if (!PeekIs(w)) throw Syntax(); _p++; }

        public List<Stmt> ParseBatch()
        {
            var r = new List<Stmt>();
            while (true)
            {
                while (Peek()?.K == TK.Semi) _p++;
                if (AtEnd) return r;
                r.Add(Statement());
            }
        }

        Stmt Statement()
        {
            while (Peek()?.K == TK.Semi) _p++;
            var t = Peek();
            if (t == null) throw Syntax();
            if (t.K != TK.Word) return Sql("SELECT");
            switch (t.V.ToUpperInvariant())
            {
                case "BEGIN":
                    // BEGIN DISTRIBUTED TRANSACTION starts the same session transaction as BEGIN
                    // TRAN here. SQL Server would coordinate that transaction with other servers.
                    if (PeekIs("TRAN", 1) || PeekIs("TRANSACTION", 1) || PeekIs("DISTRIBUTED", 1)) { _p += PeekIs("DISTRIBUTED", 1) ? 3 : 2; SkipTranName(); return new TranStmt { Op = "BEGIN" }; }
                    if (PeekIs("TRY", 1))
                    {
                        _p += 2;
                        var ts = new TryStmt { Try = Block("TRY") };
                        Expect("BEGIN"); Expect("CATCH");
                        ts.Catch = Block("CATCH");
                        return ts;
                    }
                    _p++;
                    return Block(null);
                case "IF":
                    {
                        _p++;
                        var s = new IfStmt { Cond = Expr(false) };
                        s.Then = Statement();
                        while (Peek()?.K == TK.Semi) _p++;
                        if (PeekIs("ELSE")) { _p++; s.Else = Statement(); }
                        return s;
                    }
                case "WHILE": { _p++; var s = new WhileStmt { Cond = Expr(false) }; s.Body = Statement(); return s; }
                case "DECLARE": return Declare();
                case "SET": return Set();
                case "RETURN":
                    {
                        _p++;
                        var s = new ReturnStmt();
                        if (!AtEnd && Peek().K != TK.Semi && !(Peek().K == TK.Word && Starters.Contains(Peek().V))) s.Expr = Expr(false);
                        return s;
                    }
                case "EXEC": case "EXECUTE": return Exec();
                case "COMMIT": case "ROLLBACK": case "SAVE":
                    _p++;
                    if (PeekIs("TRAN") || PeekIs("TRANSACTION") || PeekIs("WORK")) _p++;
                    SkipTranName();
                    return new TranStmt { Op = t.V.ToUpperInvariant() };
                case "PRINT": _p++; return new PrintStmt { Expr = Expr(false) };
                case "RAISERROR": case "THROW":
                    {
                        _p++;
                        var s = new RaiseStmt { Throw = t.Is("THROW"), Args = new List<List<Tok>>() };
                        bool paren = Peek()?.K == TK.LP;
                        if (paren) _p++;
                        while (!AtEnd && Peek().K != TK.Semi && !(paren && Peek().K == TK.RP) && !(Peek().K == TK.Word && Starters.Contains(Peek().V)))
                        {
                            s.Args.Add(Expr(true));
                            if (Peek()?.K == TK.Comma) _p++; else break;
                        }
                        if (paren) { if (Peek()?.K != TK.RP) throw Syntax(); _p++; }
                        // Options after WITH, such as NOWAIT, LOG and SETERROR, are read and
                        // dropped, so they have no effect here. In SQL Server, for example,
                        // SETERROR sets @@ERROR and NOWAIT sends the message at once.
                        if (PeekIs("WITH")) { _p++; while (Peek()?.K == TK.Word && !Starters.Contains(Peek().V) || Peek()?.K == TK.Comma) _p++; }
                        return s;
                    }
                case "BREAK": _p++; return new LoopStmt { Break = true };
                case "CONTINUE": _p++; return new LoopStmt();
                case "USE": _p++; return new UseStmt { Db = Next().V };
                case "CREATE": case "ALTER":
                    {
                        int o = 1;
                        if (PeekIs("OR", 1) && PeekIs("ALTER", 2)) o = 3;
                        var k = Peek(o);
                        if (k != null && (k.Is("PROC") || k.Is("PROCEDURE") || k.Is("FUNCTION") || k.Is("TRIGGER") || k.Is("VIEW")))
                        {
                            var m = new ModuleStmt { Alter = o == 3 || t.Is("ALTER"), Type = k.Is("PROC") ? "PROCEDURE" : k.V.ToUpperInvariant() };
                            _p += o + 1;
                            m.Name = ObjectName();
                            m.Toks = _t.GetRange(_p, _t.Count - _p);
                            _p = _t.Count;
                            return m;
                        }
                        return Sql(t.V.ToUpperInvariant());
                    }
                case "OPEN": case "CLOSE": case "DEALLOCATE":
                    // GLOBAL is skipped, and LOCAL is never looked at. All cursors are kept per
                    // session by name, so a LOCAL cursor is not dropped when its batch or
                    // procedure ends, unlike in SQL Server.
                    _p++; if (PeekIs("GLOBAL")) _p++;
                    return new CursorStmt { Op = t.V.ToUpperInvariant(), Name = Next().V };
                case "FETCH":
                    {
                        _p++;
                        // NEXT, FIRST, PRIOR and LAST are accepted, but every FETCH takes the next
                        // row. In SQL Server, FIRST, PRIOR and LAST move a scrollable cursor to
                        // those rows.
                        if (PeekIs("NEXT") || PeekIs("FIRST") || PeekIs("PRIOR") || PeekIs("LAST")) _p++;
                        if (PeekIs("FROM")) _p++;
                        var s = new CursorStmt { Op = "FETCH", Name = Next().V, Into = new List<string>() };
                        if (PeekIs("INTO"))
                        {
                            _p++;
                            while (Peek()?.K == TK.Var) { s.Into.Add(Next().V); if (Peek()?.K == TK.Comma) _p++; else break; }
                        }
                        return s;
                    }
                // GOTO and its label are skipped, and the statement does nothing, so execution
                // goes on with the next statement. SQL Server jumps to the label.
                case "GOTO": _p += 2; return new BlockStmt();
                case "END": case "ELSE": throw Syntax();
                default: return Sql(t.V.ToUpperInvariant());
            }
        }

        void SkipTranName()
        {
            var n = Peek();
            if (n != null && (n.K == TK.Var || n.K == TK.Quoted || n.K == TK.Word && !Starters.Contains(n.V) && !n.Is("TRY") && !n.Is("CATCH")))
                _p++;
        }

        BlockStmt Block(string kind)
        {
            var b = new BlockStmt();
            while (true)
            {
                while (Peek()?.K == TK.Semi) _p++;
                if (AtEnd) throw new TdsError(102, 15, "Incorrect syntax near 'END'.");
                if (PeekIs("END"))
                {
                    _p++;
                    if (kind != null) Expect(kind);
                    return b;
                }
                b.Body.Add(Statement());
            }
        }

        /// <summary>A possibly qualified object name; the schema and database parts are dropped.</summary>
        string ObjectName()
        {
            // Because only the last part of the name is kept, dbo.p and sales.p name the same
            // object here. SQL Server keeps objects in different schemas apart.
            string name = Next().V;
            while (Peek()?.K == TK.Dot)
            {
                _p++;
                if (Peek()?.K == TK.Dot) continue;
                name = Next().V;
            }
            return name;
        }

        /// <summary>Tokens of an expression, up to the next statement at depth 0 (or a comma when asked).</summary>
        List<Tok> Expr(bool stopAtComma)
        {
            var r = new List<Tok>();
            int depth = 0, caseDepth = 0;
            while (!AtEnd)
            {
                var t = Peek();
                if (depth == 0)
                {
                    if (t.K == TK.Semi) break;
                    if (stopAtComma && t.K == TK.Comma) break;
                    if (t.K == TK.RP) break;
                    if (t.K == TK.Word)
                    {
                        if (t.Is("CASE")) caseDepth++;
                        else if (t.Is("END") && caseDepth > 0) caseDepth--;
                        else if (t.Is("ELSE") && caseDepth > 0) { }
                        else if (Starters.Contains(t.V) && !(t.Is("SELECT") && r.Count > 0 && (r[^1].Is("UNION") || r[^1].Is("ALL") || r[^1].Is("EXCEPT") || r[^1].Is("INTERSECT")))) break;
                        else if ((t.Is("OUTPUT") || t.Is("OUT")) && stopAtComma) break;
                    }
                }
                if (t.K == TK.LP) depth++;
                if (t.K == TK.RP) depth--;
                r.Add(Next());
            }
            return r;
        }

        Stmt Declare()
        {
            _p++;
            var d = new DeclareStmt();
            if (Peek()?.K == TK.Word && PeekIs("CURSOR", 1) || Peek()?.K == TK.Word && PeekIs("INSENSITIVE", 1))
            {
                var c = new CursorStmt { Op = "DECLARE", Name = Next().V };
                while (!PeekIs("FOR")) _p++;
                _p++;
                c.Query = SqlToks("SELECT");
                if (PeekIs("FOR") && PeekIs("READ", 1)) _p += 3;
                return c;
            }
            while (true)
            {
                var v = Next();
                if (v.K != TK.Var) throw Syntax();
                if (PeekIs("AS")) _p++;
                if (PeekIs("TABLE"))
                {
                    _p++;
                    int s = _p, depth = 0;
                    do { if (Peek().K == TK.LP) depth++; if (Peek().K == TK.RP) depth--; _p++; } while (depth > 0);
                    d.Vars.Add((v.V, null, null, _t.GetRange(s, _p - s)));
                }
                else
                {
                    var type = TypeName();
                    List<Tok> init = null;
                    if (Peek()?.IsOp("=") == true) { _p++; init = Expr(true); }
                    d.Vars.Add((v.V, type, init, null));
                }
                if (Peek()?.K == TK.Comma) { _p++; continue; }
                return d;
            }
        }

        public SqlType TypeName()
        {
            var sb = new StringBuilder(Next().V);
            if (PeekIs("VARYING")) _p++;
            if (sb.ToString().Equals("double", StringComparison.OrdinalIgnoreCase) && PeekIs("PRECISION")) { _p++; sb.Append(" precision"); }
            if (Peek()?.K == TK.LP)
            {
                sb.Append('(');
                _p++;
                while (Peek().K != TK.RP) sb.Append(Next().V);
                _p++;
                sb.Append(')');
            }
            return SqlType.Parse(sb.ToString());
        }

        Stmt Set()
        {
            _p++;
            var t = Peek();
            if (t?.K == TK.Var && Peek(1)?.K == TK.Op)
            {
                _p++;
                string op = Next().V;
                return new SetVarStmt { Name = t.V, Op = op, Expr = Expr(false) };
            }
            var r = new List<Tok>();
            while (!AtEnd && Peek().K != TK.Semi && !(r.Count > 0 && Peek().K == TK.Word && Starters.Contains(Peek().V))) r.Add(Next());
            return new SetOptionStmt { Toks = r };
        }

        Stmt Exec()
        {
            _p++;
            var e = new ExecStmt();
            if (Peek()?.K == TK.LP)
            {
                _p++;
                e.Dynamic = Expr(false);
                if (Peek()?.K != TK.RP) throw Syntax();
                _p++;
                return e;
            }
            if (Peek()?.K == TK.Var && Peek(1)?.IsOp("=") == true) { e.ReturnVar = Next().V; _p++; }
            if (Peek()?.K == TK.Var) e.ProcVar = Next().V;
            else e.Proc = ObjectName();
            while (!AtEnd && Peek().K != TK.Semi && !(Peek().K == TK.Word && Starters.Contains(Peek().V)))
            {
                var a = new ExecArg();
                if (Peek().K == TK.Var && Peek(1)?.IsOp("=") == true) { a.Name = Next().V; _p++; }
                if (PeekIs("DEFAULT")) { _p++; a.Default = true; }
                else a.Value = Expr(true);
                if (PeekIs("OUTPUT") || PeekIs("OUT")) { _p++; a.Output = true; }
                e.Args.Add(a);
                if (Peek()?.K == TK.Comma) _p++; else break;
            }
            return e;
        }

        Stmt Sql(string kind) => new SqlStmt { Kind = kind, Toks = SqlToks(kind) };

        /// <summary>Tokens of a query or DDL statement: up to the next statement keyword at depth 0 that cannot belong to it.</summary>
        List<Tok> SqlToks(string kind)
        {
            var r = new List<Tok>();
            int depth = 0, caseDepth = 0;
            bool sawBody = false, sawSet = false;
            while (!AtEnd)
            {
                var t = Peek();
                if (depth == 0 && r.Count > 0)
                {
                    if (t.K == TK.Semi) break;
                    if (t.K == TK.RP) break;
                    if (t.K == TK.Word && kind != "MERGE")
                    {
                        var prev = r[^1];
                        bool belongs = false;
                        if (t.Is("CASE")) caseDepth++;
                        if ((t.Is("END") || t.Is("ELSE")) && caseDepth > 0) { belongs = true; if (t.Is("END")) caseDepth--; }
                        else if (t.Is("SELECT") && (prev.Is("UNION") || prev.Is("ALL") || prev.Is("EXCEPT") || prev.Is("INTERSECT"))) belongs = true;
                        else if ((t.Is("SELECT") || t.Is("EXEC") || t.Is("EXECUTE")) && kind == "INSERT" && !sawBody) { belongs = true; sawBody = true; }
                        else if (kind == "WITH" && !sawBody && (t.Is("SELECT") || t.Is("INSERT") || t.Is("UPDATE") || t.Is("DELETE") || t.Is("MERGE"))) { belongs = true; sawBody = true; kind = t.V.ToUpperInvariant(); }
                        else if (t.Is("SET") && kind == "UPDATE" && !sawSet) { belongs = true; sawSet = true; }
                        else if (t.Is("WITH") && !(prev.K == TK.Semi)) belongs = true;
                        else if (kind == "ALTER" && (t.Is("SET") || t.Is("DROP") || t.Is("ALTER") && PeekIs("COLUMN", 1))) belongs = true;
                        else if (kind == "GRANT" || kind == "DENY" || kind == "REVOKE") belongs = !t.Is("GO");
                        if (!belongs && Starters.Contains(t.V)) break;
                    }
                    if (t.Is("VALUES") && kind == "INSERT") sawBody = true;
                }
                if (t.K == TK.LP) depth++;
                if (t.K == TK.RP) depth--;
                r.Add(Next());
            }
            return r;
        }
    }
}
