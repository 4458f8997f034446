// Stand-in for Microsoft SQL Server: the server's databases, each one SQLite file in the data
// folder, with a catalog of the declared SQL Server column types, views and procedures.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text.Json;
using Microsoft.Data.Sqlite;
using SQLitePCL;

namespace SqlServerStandIn
{
    public class ColumnDef
    {
        public string Name { get; set; }
        public string Type { get; set; }
        public bool Identity { get; set; }
        public long Seed { get; set; } = 1;
        public bool NotNull { get; set; }
        public string Default { get; set; }
        public string DefaultName { get; set; }
        public string Collate { get; set; }
        public SqlType SqlType => SqlType.Parse(Type);
    }

    public class ConstraintDef
    {
        public string Name { get; set; }
        public string Kind { get; set; }
        public List<string> Columns { get; set; } = new();
        public string RefTable { get; set; }
        public List<string> RefColumns { get; set; } = new();
        public string Actions { get; set; }
        public string Check { get; set; }
    }

    public class TableDef
    {
        public string Name { get; set; }
        public List<ColumnDef> Columns { get; set; } = new();
        public List<ConstraintDef> Constraints { get; set; } = new();
        public ColumnDef Column(string name) => Columns.FirstOrDefault(c => c.Name.Equals(name, StringComparison.OrdinalIgnoreCase));
        public ColumnDef IdentityColumn => Columns.FirstOrDefault(c => c.Identity);
    }

    /// <summary>One raw SQLite statement's outcome.</summary>
    public class RawResult
    {
        public List<string> Names = new();
        public List<string> Tables = new(), Origins = new();
        public List<object[]> Rows = new();
        public int Changes;
        public long LastRowId;
    }

    public class Server
    {
        public readonly string DataDir, Password;
        public readonly object Lock = new object();
        readonly Dictionary<string, Database> _open = new(StringComparer.OrdinalIgnoreCase);

        public Server(string dataDir, string password)
        {
            DataDir = Path.GetFullPath(dataDir);
            Password = password;
            Directory.CreateDirectory(DataDir);
            if (!Exists("master")) Open("master", true);
        }

        string FileOf(string name) => Path.Combine(DataDir, name + ".db");

        public bool Exists(string name) => File.Exists(FileOf(name));

        public IEnumerable<string> Names() =>
            Directory.GetFiles(DataDir, "*.db").Select(f => Path.GetFileNameWithoutExtension(f)).OrderBy(n => n, StringComparer.OrdinalIgnoreCase);

        public Database Get(string name)
        {
            if (_open.TryGetValue(name, out var db)) return db;
            if (!Exists(name)) throw new TdsError(911, 16, $"Database '{name}' does not exist. Make sure that the name is entered correctly.");
            return Open(name, false);
        }

        Database Open(string name, bool create)
        {
            string actual = create ? name : Names().First(n => n.Equals(name, StringComparison.OrdinalIgnoreCase));
            var db = new Database(actual, FileOf(actual));
            _open[name] = db;
            return db;
        }

        public void Create(string name)
        {
            if (Exists(name)) throw new TdsError(1801, 16, $"Database '{name}' already exists. Choose a different database name.", 3);
            if (name.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 || name.Length == 0)
                throw new TdsError(102, 15, $"Incorrect syntax near '{name}'.");
            Open(name, true);
        }

        public void Drop(string name)
        {
            // Dropping master gives error 3701 here, while SQL Server refuses a system database
            // with its own error, 3708.
            if (!Exists(name) || name.Equals("master", StringComparison.OrdinalIgnoreCase))
                throw new TdsError(3701, 11, $"Cannot drop the database '{name}', because it does not exist or you do not have permission.");
            var db = Get(name);
            db.Close();
            _open.Remove(name);
            foreach (var f in new[] { db.File, db.File + "-wal", db.File + "-shm", db.File + "-journal" })
                if (File.Exists(f)) File.Delete(f);
        }

        /// <summary>BACKUP DATABASE ... TO DISK: a consistent copy of the database's file. Relative paths go to the data folder's Backup folder.</summary>
        public string Backup(string name, string target)
        {
            var db = Get(name);
            string path = BackupPath(target);
            Directory.CreateDirectory(Path.GetDirectoryName(path));
            if (File.Exists(path)) File.Delete(path);
            // VACUUM INTO writes an SQLite copy of the database file, not a SQL Server backup set,
            // so SQL Server's RESTORE could not read the result.
            db.Raw("VACUUM INTO @p", n => path);
            return path;
        }

        public void Restore(string name, string source)
        {
            string path = BackupPath(source);
            if (!File.Exists(path)) throw new TdsError(3201, 16, $"Cannot open backup device '{source}'. Operating system error 2(The system cannot find the file specified.).");
            if (_open.TryGetValue(name, out var db)) { db.Close(); _open.Remove(name); }
            File.Copy(path, FileOf(name), true);
        }

        string BackupPath(string target)
        {
            string t = target.Replace('\\', '/');
            // A path with a drive letter is cut down to its file name and so lands in the Backup
            // folder, while SQL Server writes to the exact path given.
            if (t.Length > 1 && t[1] == ':') t = Path.GetFileName(t);
            return Path.IsPathRooted(t) ? t : Path.Combine(DataDir, "Backup", t);
        }
    }

    public class Database
    {
        public readonly string Name, File;
        public SqliteConnection Conn;
        public readonly Dictionary<string, TableDef> Tables = new(StringComparer.OrdinalIgnoreCase);
        public readonly Dictionary<string, (string Type, string Text)> Modules = new(StringComparer.OrdinalIgnoreCase);
        public readonly Dictionary<string, object> Parsed = new(StringComparer.OrdinalIgnoreCase);
        public int TranCount;
        static readonly JsonSerializerOptions Json = new JsonSerializerOptions();

        public Database(string name, string file)
        {
            Name = name; File = file;
            Conn = new SqliteConnection("Data Source=" + file + ";Pooling=False");
            Conn.Open();
            Raw("PRAGMA journal_mode=WAL");
            // With synchronous=OFF, commits are not flushed to disk, unlike SQL Server, which
            // hardens committed transactions in its log.
            Raw("PRAGMA synchronous=OFF");
            Raw("PRAGMA legacy_alter_table=ON");
            Raw("CREATE TABLE IF NOT EXISTS __tsql_catalog (kind TEXT, name TEXT COLLATE NOCASE, def TEXT, PRIMARY KEY (kind, name))");
            Functions.Register(Conn.Handle);
            foreach (var r in Raw("SELECT kind, name, def FROM __tsql_catalog").Rows)
            {
                if ((string)r[0] == "TABLE") Tables[(string)r[1]] = JsonSerializer.Deserialize<TableDef>((string)r[2], Json);
                else Modules[(string)r[1]] = ((string)r[0], (string)r[2]);
            }
        }

        public bool Closed;
        public void Close() { Closed = true; Conn.Close(); Conn.Dispose(); SqliteConnection.ClearAllPools(); }

        public void SaveTable(TableDef t)
        {
            Tables[t.Name] = t;
            Raw("INSERT OR REPLACE INTO __tsql_catalog VALUES ('TABLE', @n, @d)", n => n == "@n" ? t.Name : JsonSerializer.Serialize(t, Json));
        }

        public void DropTable(string name)
        {
            Tables.Remove(name);
            Raw("DELETE FROM __tsql_catalog WHERE kind = 'TABLE' AND name = @n", n => name);
        }

        public void SaveModule(string type, string name, string text)
        {
            Modules[name] = (type, text);
            Parsed.Remove(name);
            Raw("INSERT OR REPLACE INTO __tsql_catalog VALUES (@k, @n, @d)", n => n == "@k" ? type : n == "@n" ? name : text);
        }

        public void DropModule(string name)
        {
            Modules.Remove(name);
            Parsed.Remove(name);
            Raw("DELETE FROM __tsql_catalog WHERE kind <> 'TABLE' AND name = @n", n => name);
        }

        public SqlType ColumnType(string table, string column)
        {
            if (table == null || column == null) return null;
            if (Tables.TryGetValue(table, out var t)) return t.Column(column)?.SqlType;
            return null;
        }

        public bool ObjectExists(string name) =>
            Tables.ContainsKey(name) || Modules.ContainsKey(name)
            || Raw("SELECT 1 FROM sqlite_master WHERE name = @n COLLATE NOCASE", n => name).Rows.Count > 0;

        /// <summary>Runs one SQLite statement with its parameters bound by name.</summary>
        public RawResult Raw(string sql, Func<string, object> bind = null)
        {
            if (Closed) throw new TdsError(911, 16, $"Database '{Name}' does not exist. Make sure that the name is entered correctly.");
            var db = Conn.Handle;
            var res = new RawResult();
            int rc = raw.sqlite3_prepare_v2(db, sql, out sqlite3_stmt stmt, out string tail);
            if (rc != raw.SQLITE_OK) throw Errors.FromSqlite(raw.sqlite3_errmsg(db).utf8_to_string(), this);
            try
            {
                int np = raw.sqlite3_bind_parameter_count(stmt);
                for (int i = 1; i <= np; i++)
                {
                    string name = raw.sqlite3_bind_parameter_name(stmt, i).utf8_to_string();
                    object v = bind?.Invoke(name);
                    switch (v)
                    {
                        case null: raw.sqlite3_bind_null(stmt, i); break;
                        case long l: raw.sqlite3_bind_int64(stmt, i, l); break;
                        case int n: raw.sqlite3_bind_int64(stmt, i, n); break;
                        case bool b: raw.sqlite3_bind_int64(stmt, i, b ? 1 : 0); break;
                        case double d: raw.sqlite3_bind_double(stmt, i, d); break;
                        case byte[] bytes: raw.sqlite3_bind_blob(stmt, i, bytes); break;
                        default: raw.sqlite3_bind_text(stmt, i, Convert.ToString(v, System.Globalization.CultureInfo.InvariantCulture)); break;
                    }
                }
                int nc = raw.sqlite3_column_count(stmt);
                for (int i = 0; i < nc; i++)
                {
                    res.Names.Add(raw.sqlite3_column_name(stmt, i).utf8_to_string());
                    res.Tables.Add(raw.sqlite3_column_table_name(stmt, i).utf8_to_string());
                    res.Origins.Add(raw.sqlite3_column_origin_name(stmt, i).utf8_to_string());
                }
                while (true)
                {
                    rc = raw.sqlite3_step(stmt);
                    if (rc == raw.SQLITE_DONE) break;
                    if (rc != raw.SQLITE_ROW) throw Errors.FromSqlite(raw.sqlite3_errmsg(db).utf8_to_string(), this);
                    var row = new object[nc];
                    for (int i = 0; i < nc; i++)
                    {
                        switch (raw.sqlite3_column_type(stmt, i))
                        {
                            case raw.SQLITE_INTEGER: row[i] = raw.sqlite3_column_int64(stmt, i); break;
                            case raw.SQLITE_FLOAT: row[i] = raw.sqlite3_column_double(stmt, i); break;
                            case raw.SQLITE_TEXT: row[i] = raw.sqlite3_column_text(stmt, i).utf8_to_string(); break;
                            case raw.SQLITE_BLOB: row[i] = raw.sqlite3_column_blob(stmt, i).ToArray(); break;
                            default: row[i] = null; break;
                        }
                    }
                    res.Rows.Add(row);
                }
                res.Changes = raw.sqlite3_changes(db);
                res.LastRowId = raw.sqlite3_last_insert_rowid(db);
            }
            finally { raw.sqlite3_finalize(stmt); }
            return res;
        }
    }

    /// <summary>SQL Server's error numbers for what SQLite reports.</summary>
    public static class Errors
    {
        public static TdsError FromSqlite(string msg, Database db)
        {
            if (msg.StartsWith("#"))
            {
                var p = msg.Split('#', 4);
                return new TdsError(int.Parse(p[1]), byte.Parse(p[2]), p[3]);
            }
            string Tail(string prefix) => msg.Substring(msg.IndexOf(prefix) + prefix.Length).Trim();
            if (msg.Contains("no such table:")) return new TdsError(208, 16, $"Invalid object name '{Tail("no such table:").Replace("main.", "")}'.");
            if (msg.Contains("no such column:")) return new TdsError(207, 16, $"Invalid column name '{Tail("no such column:").Split('.').Last()}'.");
            if (msg.Contains("no such function:")) return new TdsError(195, 15, $"'{Tail("no such function:")}' is not a recognized built-in function name.");
            if (msg.Contains("UNIQUE constraint failed:") || msg.Contains("PRIMARY KEY constraint failed"))
            {
                string cols = Tail("failed:");
                string table = cols.Split('.')[0];
                // The message names the table's primary key whenever it has one, even when a
                // different UNIQUE column failed, and otherwise makes up a UQ_ name. SQL Server
                // names the violated constraint and uses 2601 for a unique index.
                var pk = db?.Tables.GetValueOrDefault(table)?.Constraints.FirstOrDefault(c => c.Kind == "PRIMARY KEY");
                return new TdsError(2627, 14, $"Violation of {(pk != null ? "PRIMARY KEY" : "UNIQUE KEY")} constraint '{pk?.Name ?? "UQ_" + table}'. Cannot insert duplicate key in object 'dbo.{table}'.");
            }
            if (msg.Contains("NOT NULL constraint failed:"))
            {
                var p = Tail("failed:").Split('.');
                return new TdsError(515, 16, $"Cannot insert the value NULL into column '{p.Last()}', table '{db?.Name}.dbo.{p[0]}'; column does not allow nulls. INSERT fails.", 2);
            }
            // Both 547 messages leave out the statement kind and the constraint, database, table
            // and column names that SQL Server's text gives.
            if (msg.Contains("FOREIGN KEY constraint failed")) return new TdsError(547, 16, "The statement conflicted with a FOREIGN KEY constraint.");
            if (msg.Contains("CHECK constraint failed")) return new TdsError(547, 16, "The statement conflicted with a CHECK constraint.");
            if (msg.Contains("already exists")) return new TdsError(2714, 16, $"There is already an object named '{msg.Split(' ').Reverse().Skip(2).FirstOrDefault()?.Trim('"')}' in the database.", 6);
            // The SQLite message stands where SQL Server's 102 text names the offending token.
            if (msg.Contains("syntax error") || msg.Contains("incomplete input")) return new TdsError(102, 15, "Incorrect syntax: " + msg);
            // Any other SQLite error becomes 50000, the number SQL Server gives RAISERROR messages
            // raised without a message id.
            return new TdsError(50000, 16, msg);
        }
    }
}
