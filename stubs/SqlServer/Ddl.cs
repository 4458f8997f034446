// Stand-in for Microsoft SQL Server: CREATE / ALTER / DROP of databases, tables, indexes, views and
// procedures, BACKUP / RESTORE, and the system procedures the programs call (sp_databases,
// sp_executesql).
using System;
using System.Collections.Generic;
using System.Linq;

namespace SqlServerStandIn
{
    public static class Ddl
    {
        static string Q(string n) => "\"" + n.Replace("\"", "\"\"") + "\"";

        static string NameAt(List<Tok> t, ref int i)
        {
            string name = t[i].V; i++;
            while (i + 1 < t.Count && t[i].K == TK.Dot) { if (t[i + 1].K == TK.Dot) { i++; continue; } name = t[i + 1].V; i += 2; }
            return name;
        }

        public static void Run(Ctx c, string kind, List<Tok> t)
        {
            var srv = c.S.Server;
            switch (kind)
            {
                case "CREATE":
                    {
                        if (t[1].Is("TABLE")) { CreateTable(c, t, false); return; }
                        if (t[1].Is("DATABASE")) { srv.Create(t[2].V); return; }
                        int i = 1;
                        bool unique = t[i].Is("UNIQUE");
                        if (unique) i++;
                        if (t[i].Is("CLUSTERED") || t[i].Is("NONCLUSTERED")) i++;
                        if (t[i].Is("INDEX")) CreateIndex(c, unique, t, i + 1);
                        return;
                    }
                case "ALTER":
                    if (t[1].Is("TABLE")) AlterTable(c, t);
                    return;
                case "DROP": Drop(c, t); return;
                case "TRUNCATE":
                    {
                        int i = 2;
                        string name = NameAt(t, ref i);
                        if (name.StartsWith("#")) name = c.TempName(name);
                        c.Db.Raw($"DELETE FROM {Q(name)}");
                        // Deleting the sqlite_sequence row restarts numbering at 1, not at the
                        // seed. Create stores 99 for a column declared IDENTITY(100,1), so after
                        // this the next value is 1, whereas SQL Server's TRUNCATE TABLE returns to
                        // 100.
                        if (c.Db.Raw("SELECT 1 FROM sqlite_master WHERE name = 'sqlite_sequence'").Rows.Count > 0)
                            c.Db.Raw("DELETE FROM sqlite_sequence WHERE name = @n", n => name);
                        return;
                    }
                case "BACKUP":
                case "RESTORE":
                    {
                        if (!t[1].Is("DATABASE")) return;
                        int d = t.FindIndex(x => x.Is("DISK"));
                        string db = t[2].K == TK.Var ? Values.ToText(c.Var(t[2].V)?.Value) : t[2].V;
                        // The path stops at the first comma or WITH, so only the first DISK is
                        // read. Further devices and every WITH option (INIT, REPLACE, MOVE and the
                        // like) are dropped, whereas SQL Server writes to each device and applies
                        // the options.
                        int end = t.FindIndex(d + 2, x => x.Is("WITH") || x.K == TK.Comma);
                        var pathToks = t.GetRange(d + 2, (end < 0 ? t.Count : end) - d - 2);
                        string path = Values.ToText(c.Eval(pathToks).Value);
                        if (kind == "BACKUP") srv.Backup(db, path); else srv.Restore(db, path);
                        c.Out.Message(new TdsError(kind == "BACKUP" ? 3014 : 3014, 0, $"{kind} DATABASE successfully processed."), false);
                        return;
                    }
            }
        }

        // ---------------- tables ----------------

        public static void CreateTable(Ctx c, List<Tok> t, bool temp)
        {
            int i = 2;
            string name = NameAt(t, ref i);
            if (name.StartsWith("#")) { name = c.TempName(name); temp = true; }
            if (t[i].K != TK.LP) throw new TdsError(102, 15, $"Incorrect syntax near '{name}'.");
            var def = new TableDef { Name = name };
            var indexes = new List<List<Tok>>();
            foreach (var el in Translator.Args(t, i)) Element(c, def, el, indexes);
            Create(c, def, temp);
            foreach (var ix in indexes) CreateIndex(c, false, ix, 0, name);
        }

        public static void Create(Ctx c, TableDef def, bool temp)
        {
            if (c.Db.Tables.ContainsKey(def.Name) || c.Db.Raw("SELECT 1 FROM sqlite_master WHERE name = @n COLLATE NOCASE", n => def.Name).Rows.Count > 0)
                throw new TdsError(2714, 16, $"There is already an object named '{def.Name}' in the database.", 6);
            c.Db.Raw(SqliteDdl(c, def, temp, def.Name));
            var id = def.IdentityColumn;
            if (id != null && id.Seed != 1)
                c.Db.Raw("INSERT INTO sqlite_sequence (name, seq) VALUES (@n, @s)", n => n == "@n" ? def.Name : (object)(id.Seed - 1));
            if (temp) { c.Db.Tables[def.Name] = def; c.S.TempTables.Add(def.Name); }
            else c.Db.SaveTable(def);
        }

        static void Element(Ctx c, TableDef def, List<Tok> el, List<List<Tok>> indexes)
        {
            if (el.Count == 0) return;
            if (el[0].Is("CONSTRAINT")) { Constraint(def, el.GetRange(2, el.Count - 2), el[1].V); return; }
            if (el[0].Is("PRIMARY") || el[0].Is("UNIQUE") || el[0].Is("FOREIGN") || el[0].Is("CHECK") || el[0].Is("DEFAULT")) { Constraint(def, el, null); return; }
            if (el[0].Is("INDEX")) { indexes.Add(el); return; }
            var col = new ColumnDef { Name = el[0].V };
            int j = 1;
            // A computed column keeps only its name and the type nvarchar(max). Its expression is
            // never evaluated, whereas SQL Server computes the value from the row's other columns.
            if (el.Count > 1 && el[1].Is("AS")) { col.Type = "nvarchar(max)"; def.Columns.Add(col); return; }
            col.Type = TypeText(el, ref j);
            string cname = null;
            while (j < el.Count)
            {
                var k = el[j];
                if (k.Is("IDENTITY"))
                {
                    col.Identity = true; j++;
                    // Only the seed is read and the increment is ignored. IDENTITY(1,10) therefore
                    // numbers rows 1, 2, 3 through SQLite's AUTOINCREMENT, where SQL Server gives
                    // 1, 11, 21.
                    if (j < el.Count && el[j].K == TK.LP) { var a = Translator.Args(el, j); col.Seed = long.Parse(string.Concat(a[0].Select(x => x.V))); j = Translator.Match(el, j) + 1; }
                }
                else if (k.Is("NOT") && j + 1 < el.Count && el[j + 1].Is("NULL")) { col.NotNull = true; j += 2; }
                else if (k.Is("CONSTRAINT")) { cname = el[j + 1].V; j += 2; }
                else if (k.Is("DEFAULT"))
                {
                    int s = ++j;
                    if (el[j].IsOp("-")) j++;
                    if (el[j].K == TK.LP) j = Translator.Match(el, j) + 1;
                    else if (j + 1 < el.Count && el[j + 1].K == TK.LP) j = Translator.Match(el, j + 1) + 1;
                    else j++;
                    col.Default = Lexer.Text(el.GetRange(s, j - s));
                    col.DefaultName = cname;
                }
                else if (k.Is("PRIMARY"))
                {
                    def.Constraints.Add(new ConstraintDef { Name = cname ?? "PK_" + def.Name, Kind = "PRIMARY KEY", Columns = { col.Name } });
                    col.NotNull = true; j += 2;
                }
                else if (k.Is("UNIQUE")) { def.Constraints.Add(new ConstraintDef { Name = cname ?? "UQ_" + def.Name + "_" + col.Name, Kind = "UNIQUE", Columns = { col.Name } }); j++; }
                else if (k.Is("REFERENCES"))
                {
                    var fk = new ConstraintDef { Name = cname, Kind = "FOREIGN KEY", Columns = { col.Name } };
                    j++;
                    fk.RefTable = NameAt(el, ref j);
                    if (j < el.Count && el[j].K == TK.LP) { fk.RefColumns = Translator.Args(el, j).Select(a => a[0].V).ToList(); j = Translator.Match(el, j) + 1; }
                    def.Constraints.Add(fk);
                }
                else if (k.Is("CHECK")) { j++; if (el[j].Is("NOT")) j += 3; j = Translator.Match(el, j) + 1; }
                else if (k.Is("COLLATE")) { col.Collate = el[j + 1].V; j += 2; }
                else j++;
            }
            def.Columns.Add(col);
        }

        static string TypeText(List<Tok> el, ref int j)
        {
            string type = el[j].V; j++;
            if (j < el.Count && el[j].Is("PRECISION")) { type += " precision"; j++; }
            if (j < el.Count && el[j].K == TK.LP)
            {
                int e = Translator.Match(el, j);
                type += "(" + string.Concat(el.GetRange(j + 1, e - j - 1).Select(x => x.V)) + ")";
                j = e + 1;
            }
            SqlType.Parse(type);
            return type;
        }

        static void Constraint(TableDef def, List<Tok> el, string name)
        {
            int j = 0;
            var k = new ConstraintDef { Name = name };
            List<string> Cols(ref int p)
            {
                while (p < el.Count && el[p].K != TK.LP) p++;
                var r = Translator.Args(el, p).Select(a => a.First(x => x.IsName).V).ToList();
                p = Translator.Match(el, p) + 1;
                return r;
            }
            if (el[0].Is("PRIMARY")) { k.Kind = "PRIMARY KEY"; j = 2; k.Columns = Cols(ref j); k.Name ??= "PK_" + def.Name; foreach (var col in k.Columns) { var cd = def.Column(col); if (cd != null) cd.NotNull = true; } }
            else if (el[0].Is("UNIQUE")) { k.Kind = "UNIQUE"; j = 1; k.Columns = Cols(ref j); k.Name ??= "UQ_" + def.Name; }
            else if (el[0].Is("FOREIGN"))
            {
                k.Kind = "FOREIGN KEY"; j = 2; k.Columns = Cols(ref j);
                j++;
                k.RefTable = NameAt(el, ref j);
                if (j < el.Count && el[j].K == TK.LP) k.RefColumns = Cols(ref j);
                k.Actions = Lexer.Text(el.GetRange(j, el.Count - j));
            }
            else if (el[0].Is("CHECK")) { k.Kind = "CHECK"; k.Check = Lexer.Text(el.GetRange(1, el.Count - 1)); }
            else if (el[0].Is("DEFAULT"))
            {
                int f = el.FindLastIndex(x => x.Is("FOR"));
                var col = def.Column(el[f + 1].V) ?? throw new TdsError(1752, 16, $"Column '{el[f + 1].V}' in table '{def.Name}' is invalid for creating a default constraint.");
                col.Default = Lexer.Text(el.GetRange(1, f - 1));
                col.DefaultName = name;
                return;
            }
            def.Constraints.Add(k);
        }

        /// <summary>The SQLite CREATE TABLE for a table's definition.</summary>
        public static string SqliteDdl(Ctx c, TableDef def, bool temp, string name)
        {
            var parts = new List<string>();
            var id = def.IdentityColumn;
            foreach (var col in def.Columns)
            {
                string s = Q(col.Name) + " ";
                if (col == id) s += "INTEGER PRIMARY KEY AUTOINCREMENT";
                else
                {
                    string ty = col.SqlType.SqliteType;
                    if (col.Collate != null && ty.StartsWith("TEXT")) ty = col.Collate.Contains("_CS", StringComparison.OrdinalIgnoreCase) || col.Collate.EndsWith("_BIN", StringComparison.OrdinalIgnoreCase) ? "TEXT COLLATE BINARY" : "TEXT COLLATE NOCASE";
                    s += ty;
                    if (col.NotNull) s += " NOT NULL";
                }
                if (col.Default != null)
                {
                    string d = new Translator(c).Translate(Lexer.Lex(col.Default));
                    var st = col.SqlType;
                    if (st.Kind == SqlKind.Bit || st.IsDateLike || st.Kind == SqlKind.UniqueIdentifier) d = $"tsql_convert('{st.Name}', {d})";
                    s += " DEFAULT (" + d + ")";
                }
                parts.Add(s);
            }
            // Only PRIMARY KEY and UNIQUE reach SQLite. FOREIGN KEY and table CHECK constraints
            // stay in the definition without being enforced, and column CHECK clauses are skipped
            // while parsing, so rows that SQL Server rejects are stored.
            foreach (var k in def.Constraints)
            {
                var cols = string.Join(", ", k.Columns.Select(Q));
                if (k.Kind == "PRIMARY KEY")
                {
                    if (id != null && k.Columns.Count == 1 && k.Columns[0].Equals(id.Name, StringComparison.OrdinalIgnoreCase)) continue;
                    parts.Add((id != null ? "UNIQUE (" : "PRIMARY KEY (") + cols + ")");
                }
                else if (k.Kind == "UNIQUE") parts.Add("UNIQUE (" + cols + ")");
            }
            return $"CREATE {(temp ? "TEMP " : "")}TABLE {Q(name)} ({string.Join(", ", parts)})";
        }

        static void CreateIndex(Ctx c, bool unique, List<Tok> t, int i, string table = null)
        {
            if (table != null) { i = 1; if (t[i].Is("UNIQUE")) { unique = true; i++; } }
            string name = t[i].V; i++;
            if (table == null)
            {
                if (!t[i].Is("ON")) throw new TdsError(102, 15, $"Incorrect syntax near '{t[i]}'.");
                i++;
                table = NameAt(t, ref i);
                if (table.StartsWith("#")) table = c.TempName(table);
            }
            while (t[i].K != TK.LP) i++;
            var cols = Translator.Args(t, i).Select(a => Q(a.First(x => x.IsName).V) + (a.Any(x => x.Is("DESC")) ? " DESC" : "")).ToList();
            // Only the first parenthesised column list is used. CLUSTERED, INCLUDE and a WHERE
            // filter are dropped, so a filtered unique index here forbids duplicates in every row,
            // not just the filtered ones as in SQL Server.
            c.Db.Raw($"CREATE {(unique ? "UNIQUE " : "")}INDEX {Q(table + "." + name)} ON {Q(table)} ({string.Join(", ", cols)})");
        }

        static void AlterTable(Ctx c, List<Tok> t)
        {
            int i = 2;
            string name = NameAt(t, ref i);
            if (name.StartsWith("#")) name = c.TempName(name);
            var old = c.Db.Tables.GetValueOrDefault(name) ?? throw new TdsError(4902, 16, $"Cannot find the object \"{name}\" because it does not exist or you do not have permissions.");
            var def = System.Text.Json.JsonSerializer.Deserialize<TableDef>(System.Text.Json.JsonSerializer.Serialize(old));
            if (t[i].Is("WITH")) i += 2;
            if (t[i].Is("ADD"))
            {
                var rest = t.GetRange(i + 1, t.Count - i - 1);
                var paren = new List<Tok> { new Tok(TK.LP, "(") }; paren.AddRange(rest); paren.Add(new Tok(TK.RP, ")"));
                var idx = new List<List<Tok>>();
                foreach (var el in Translator.Args(paren, 0)) Element(c, def, el, idx);
            }
            else if (t[i].Is("ALTER") && t[i + 1].Is("COLUMN"))
            {
                var col = def.Column(t[i + 2].V) ?? throw new TdsError(4924, 16, $"ALTER TABLE ALTER COLUMN failed because column '{t[i + 2].V}' does not exist in table '{name}'.");
                int j = i + 3;
                col.Type = TypeText(t, ref j);
                col.NotNull = j + 1 < t.Count && t[j].Is("NOT") && t[j + 1].Is("NULL");
            }
            else if (t[i].Is("DROP"))
            {
                i++;
                bool column = t[i].Is("COLUMN");
                if (column || t[i].Is("CONSTRAINT")) i++;
                if (t[i].Is("IF")) i += 2;
                foreach (var n in t.Skip(i).Where(x => x.IsName && !x.Is("COLUMN") && !x.Is("CONSTRAINT")).Select(x => x.V))
                {
                    // Unless COLUMN is written, a name that matches a column but no constraint is
                    // dropped as a column, even after CONSTRAINT. SQL Server reads a bare DROP
                    // name as a constraint.
                    if (column || def.Column(n) != null && !def.Constraints.Any(k => n.Equals(k.Name, StringComparison.OrdinalIgnoreCase)))
                    {
                        // Dropping a column also strips it from every constraint and deletes
                        // non-CHECK constraints left empty. SQL Server refuses to drop a column
                        // that a key, default or index depends on.
                        def.Columns.RemoveAll(x => x.Name.Equals(n, StringComparison.OrdinalIgnoreCase));
                        foreach (var k in def.Constraints) k.Columns.RemoveAll(x => x.Equals(n, StringComparison.OrdinalIgnoreCase));
                        def.Constraints.RemoveAll(k => k.Kind != "CHECK" && k.Columns.Count == 0);
                    }
                    else
                    {
                        def.Constraints.RemoveAll(k => n.Equals(k.Name, StringComparison.OrdinalIgnoreCase));
                        foreach (var col in def.Columns.Where(x => n.Equals(x.DefaultName, StringComparison.OrdinalIgnoreCase))) { col.Default = null; col.DefaultName = null; }
                    }
                }
            }
            else return;
            Rebuild(c, old, def);
        }

        /// <summary>Gives a table a new definition by copying it into a new SQLite table.</summary>
        static void Rebuild(Ctx c, TableDef old, TableDef def)
        {
            string tmp = "__rebuild_" + def.Name;
            bool temp = c.S.TempTables.Contains(def.Name);
            var indexes = c.Db.Raw("SELECT sql FROM sqlite_master WHERE type = 'index' AND tbl_name = @n COLLATE NOCASE AND sql IS NOT NULL", n => def.Name).Rows.Select(r => (string)r[0]).ToList();
            c.Db.Raw(SqliteDdl(c, def, temp, tmp));
            var common = def.Columns.Where(x => old.Column(x.Name) != null).Select(x => Q(x.Name)).ToList();
            if (common.Count > 0) c.Db.Raw($"INSERT INTO {Q(tmp)} ({string.Join(", ", common)}) SELECT {string.Join(", ", common)} FROM {Q(def.Name)}");
            c.Db.Raw($"DROP TABLE {Q(def.Name)}");
            c.Db.Raw($"ALTER TABLE {Q(tmp)} RENAME TO {Q(def.Name)}");
            // Index statements that fail on the new table, such as one on a dropped column, are
            // lost without a message.
            foreach (var ix in indexes) { try { c.Db.Raw(ix); } catch (TdsError) { } }
            if (temp) c.Db.Tables[def.Name] = def; else c.Db.SaveTable(def);
        }

        static void Drop(Ctx c, List<Tok> t)
        {
            string what = t[1].V.ToUpperInvariant();
            int i = 2;
            bool ifExists = t.Count > 3 && t[2].Is("IF") && t[3].Is("EXISTS");
            if (ifExists) i = 4;
            while (i < t.Count)
            {
                string name = NameAt(t, ref i);
                string table = null;
                if (what == "INDEX")
                {
                    if (i < t.Count && t[i].Is("ON")) { i++; table = NameAt(t, ref i); }
                    else { int dot = i - 2; table = dot >= 0 && t[dot].IsName ? t[dot].V : null; }
                }
                if (name.StartsWith("#")) name = c.TempName(name);
                switch (what)
                {
                    case "TABLE":
                        if (c.Db.Tables.ContainsKey(name) || c.Db.Raw("SELECT 1 FROM sqlite_master WHERE type = 'table' AND name = @n COLLATE NOCASE", n => name).Rows.Count > 0)
                        {
                            c.Db.Raw($"DROP TABLE {Q(name)}");
                            if (c.S.TempTables.Remove(name)) c.Db.Tables.Remove(name); else c.Db.DropTable(name);
                        }
                        else if (!ifExists) throw new TdsError(3701, 11, $"Cannot drop the table '{name}', because it does not exist or you do not have permission.", 5);
                        break;
                    case "VIEW": case "PROCEDURE": case "PROC": case "FUNCTION": case "TRIGGER":
                        if (c.Db.Modules.ContainsKey(name))
                        {
                            if (what == "VIEW") c.Db.Raw($"DROP VIEW IF EXISTS {Q(name)}");
                            c.Db.DropModule(name);
                        }
                        else if (!ifExists) throw new TdsError(3701, 11, $"Cannot drop the {(what == "PROC" ? "procedure" : what.ToLowerInvariant())} '{name}', because it does not exist or you do not have permission.", 5);
                        break;
                    case "INDEX": c.Db.Raw($"DROP INDEX IF EXISTS {Q(table + "." + name)}"); break;
                    case "DATABASE":
                        if (!c.S.Server.Exists(name) && ifExists) break;
                        c.S.Server.Drop(name);
                        break;
                }
                if (i < t.Count && t[i].K == TK.Comma) i++; else break;
            }
        }

        // ---------------- procedures and views ----------------

        public static void Module(Ctx c, ModuleStmt m)
        {
            bool exists = c.Db.Modules.ContainsKey(m.Name) || m.Type == "VIEW" && c.Db.Tables.ContainsKey(m.Name);
            // ALTER of a missing module creates it here, and a procedure may take a table's name.
            // SQL Server rejects both, since ALTER needs an existing object and all objects of a
            // schema share one namespace.
            if (exists && !m.Alter) throw new TdsError(2714, 16, $"There is already an object named '{m.Name}' in the database.", 3);
            string text = Lexer.Text(m.Toks);
            if (m.Type == "VIEW")
            {
                int a = m.Toks.FindIndex(x => x.Is("AS"));
                var body = m.Toks.GetRange(a + 1, m.Toks.Count - a - 1);
                if (body.Count > 0 && body[^1].K == TK.Semi) body.RemoveAt(body.Count - 1);
                string sql = new Translator(c).Translate(body);
                c.Db.Raw($"DROP VIEW IF EXISTS {Q(m.Name)}");
                c.Db.Raw($"CREATE VIEW {Q(m.Name)} AS {sql}");
            }
            if (m.Type == "PROCEDURE") ParseProc(m.Name, text);
            c.Db.SaveModule(m.Type, m.Name, text);
        }

        public static ProcDef Proc(Ctx c, string name)
        {
            if (c.Db.Parsed.TryGetValue(name, out var p)) return (ProcDef)p;
            if (!c.Db.Modules.TryGetValue(name, out var m) || m.Type != "PROCEDURE")
                throw new TdsError(2812, 16, $"Could not find stored procedure '{name}'.", 62);
            var def = ParseProc(name, m.Text);
            c.Db.Parsed[name] = def;
            return def;
        }

        static ProcDef ParseProc(string name, string text)
        {
            var t = Lexer.Lex(text);
            var def = new ProcDef { Name = name };
            int i = 0;
            if (i < t.Count && t[i].K == TK.Semi) i += 2;
            bool paren = i < t.Count && t[i].K == TK.LP;
            if (paren) i++;
            while (i < t.Count && t[i].K == TK.Var)
            {
                var prm = new ProcParam { Name = t[i].V };
                i++;
                if (t[i].Is("AS")) i++;
                prm.Type = SqlType.Parse(TypeText(t, ref i));
                if (t[i].Is("VARYING")) i++;
                if (t[i].IsOp("="))
                {
                    int s = ++i, depth = 0;
                    while (i < t.Count && !(depth == 0 && (t[i].K == TK.Comma || t[i].Is("OUT") || t[i].Is("OUTPUT") || t[i].Is("READONLY") || t[i].Is("AS") || t[i].Is("WITH") || t[i].K == TK.RP)))
                    {
                        if (t[i].K == TK.LP) depth++;
                        if (t[i].K == TK.RP) depth--;
                        i++;
                    }
                    prm.Default = t.GetRange(s, i - s);
                }
                if (t[i].Is("OUT") || t[i].Is("OUTPUT")) { prm.Output = true; i++; }
                if (t[i].Is("READONLY")) i++;
                def.Params.Add(prm);
                if (t[i].K == TK.Comma) i++;
            }
            if (paren && t[i].K == TK.RP) i++;
            if (t[i].Is("WITH"))
            {
                i++;
                while (!t[i].Is("AS") || t[i - 1].Is("EXECUTE") || t[i - 1].Is("EXEC")) i++;
                if (t[i - 1].Is("EXECUTE") || t[i - 1].Is("EXEC")) i += 2;
            }
            if (t[i].Is("FOR") && t[i + 1].Is("REPLICATION")) i += 2;
            if (!t[i].Is("AS")) throw new TdsError(102, 15, $"Incorrect syntax near '{t[i]}'.");
            def.Body = new Parser(t.GetRange(i + 1, t.Count - i - 1)).ParseBatch();
            return def;
        }
    }

    /// <summary>The system procedures that the programs call.</summary>
    public static class SystemProcs
    {
        /// <summary>
        /// These calls return 0 with no result and no effect, while SQL Server acts on each one.
        /// </summary>
        static readonly HashSet<string> Ignored = new(StringComparer.OrdinalIgnoreCase) {
            "sp_addextendedproperty", "sp_updateextendedproperty", "sp_dropextendedproperty", "sp_configure", "sp_dboption", "sp_changedbowner",
            "sp_addrolemember", "sp_grantdbaccess", "sp_grantlogin", "sp_defaultdb", "sp_updatestats", "sp_fulltext_database", "sp_recompile" };

        public static (int, Dictionary<int, object>)? Run(Ctx c, string name, List<(string Name, object Value, SqlType Type, bool Output)> args)
        {
            if (Ignored.Contains(name)) return (0, new Dictionary<int, object>());
            switch (name.ToLowerInvariant())
            {
                case "sp_databases":
                    {
                        var cols = new List<Column> { new Column("DATABASE_NAME", SqlType.Parse("sysname")), new Column("DATABASE_SIZE", SqlType.Int), new Column("REMARKS", SqlType.Parse("varchar(254)")) };
                        var rows = c.S.Server.Names().Select(n => new object[] { n, (int)(new System.IO.FileInfo(System.IO.Path.Combine(c.S.Server.DataDir, n + ".db")).Length / 1024), null }).ToList();
                        c.Out.Result(cols, rows, c.Depth > 0);
                        return (0, new Dictionary<int, object>());
                    }
                case "sp_executesql":
                    {
                        string stmt = Values.ToText(args[0].Value);
                        string decl = args.Count > 1 && args[1].Name == null || args.Count > 1 && args[1].Name?.Equals("@params", StringComparison.OrdinalIgnoreCase) == true ? Values.ToText(args[1].Value) : null;
                        return ExecSql(c, stmt, decl, args, decl == null ? 1 : 2);
                    }
            }
            return null;
        }

        /// <summary>Runs a parameterised statement: decl declares the parameters, whose values follow in args from index first.</summary>
        public static (int, Dictionary<int, object>) ExecSql(Ctx c, string stmt, string decl, List<(string Name, object Value, SqlType Type, bool Output)> args, int first)
        {
            var sub = new Ctx(c.S, c.Out, c.Depth + 1);
            var declared = new List<(string Name, SqlType Type, bool Output)>();
            if (!string.IsNullOrWhiteSpace(decl))
            {
                var t = Lexer.Lex(decl);
                for (int i = 0; i < t.Count;)
                {
                    string n = t[i].V; i++;
                    if (t[i].Is("AS")) i++;
                    string type = t[i].V; i++;
                    if (i < t.Count && t[i].K == TK.LP) { int e = Translator.Match(t, i); type += "(" + string.Concat(t.GetRange(i + 1, e - i - 1).Select(x => x.V)) + ")"; i = e + 1; }
                    bool output = false;
                    if (i < t.Count && (t[i].Is("OUTPUT") || t[i].Is("OUT"))) { output = true; i++; }
                    declared.Add((n, SqlType.Parse(type), output));
                    if (i < t.Count && t[i].K == TK.Comma) i++;
                }
            }
            var index = new Dictionary<string, int>();
            for (int p = 0; p < declared.Count; p++)
            {
                int ai = args.FindIndex(first, a => a.Name != null && a.Name.Equals(declared[p].Name, StringComparison.OrdinalIgnoreCase));
                if (ai < 0 && first + p < args.Count && args[first + p].Name == null) ai = first + p;
                if (ai < 0) throw new TdsError(8178, 16, $"The parameterized query '({decl})' expects the parameter '{declared[p].Name}', which was not supplied.");
                index[declared[p].Name] = ai;
                sub.Vars[declared[p].Name] = new VarSlot { Type = declared[p].Type, Value = Values.Convert_(declared[p].Type, args[ai].Value, null) };
            }
            sub.Run(new Parser(stmt).ParseBatch());
            var outputs = new Dictionary<int, object>();
            foreach (var d in declared.Where(x => x.Output)) outputs[index[d.Name]] = sub.Vars[d.Name].Value;
            return (0, outputs);
        }
    }
}
