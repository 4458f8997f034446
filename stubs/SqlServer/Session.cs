// Stand-in for Microsoft SQL Server: one client connection — PRELOGIN, LOGIN7 with the sa login,
// SQL batches, RPC requests (sp_executesql, prepared statements, procedures by name), transaction
// manager requests, attention and the reset-connection flag of pooled connections.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net.Sockets;
using System.Text;
using SQLitePCL;

namespace SqlServerStandIn
{
    public class Session : IOut
    {
        public readonly Server Server;
        public readonly int Spid;
        readonly TcpClient _client;
        TdsStream _io;
        TokenWriter _w;
        bool _error;
        string _loginDb;

        public Database Db;
        public bool NoCount;
        public object Identity;
        public long RowCount;
        public int LastError, TranCount, FetchStatus = -1;
        public TdsError CaughtError;
        public string CaughtProc;
        Database _tranDb;
        long _tranId;
        public readonly Dictionary<string, Cursor> Cursors = new(StringComparer.OrdinalIgnoreCase);
        public readonly List<string> TempTables = new();
        readonly Dictionary<int, (string Decl, string Stmt)> _prepared = new();
        int _nextHandle = 1;

        public Session(Server server, TcpClient client, int spid) { Server = server; _client = client; Spid = spid; }

        public void Run()
        {
            try
            {
                _io = new TdsStream(_client.GetStream()) { Spid = Spid };
                if (!Prelogin() || !Login()) return;
                while (true)
                {
                    var data = _io.Read(out byte type, out byte status);
                    if (data == null) return;
                    _w = new TokenWriter();
                    _error = false;
                    // One lock over the whole server runs the requests of all sessions one at a
                    // time, unlike SQL Server, which runs sessions concurrently and locks only
                    // what they touch.
                    lock (Server.Lock)
                    {
                        if ((status & 0x18) != 0) Reset((status & 0x10) != 0);
                        if (Db.Closed && Server.Exists(Db.Name)) Db = Server.Get(Db.Name);
                        try
                        {
                            switch (type)
                            {
                                case 1: Batch(data); break;
                                case 3: Rpc(data); break;
                                // Requests are read and finished one after another, so an
                                // attention packet is seen only after the batch it meant to cancel
                                // has run; it just gets the acknowledging DONE, whereas SQL Server
                                // stops the running batch.
                                case 6: _w.Done(0xFD, TokenWriter.DoneAttn, 0, 0); break;
                                case 14: TransactionManager(data); break;
                                default: Message(new TdsError(4002, 16, $"The incoming tabular data stream (TDS) protocol stream is incorrect (packet type {type})."), true); _w.Done(0xFD, TokenWriter.DoneError, 0, 0); break;
                            }
                        }
                        catch (Exception e) when (!(e is IOException))
                        {
                            Console.Error.WriteLine(e);
                            // Other exceptions become error 50000 with the exception's text, where
                            // SQL Server sends the error number of the actual failure.
                            Message(new TdsError(50000, 16, e.Message), true);
                            _w.Done(0xFD, TokenWriter.DoneError, 0, 0);
                        }
                    }
                    _io.Write(4, _w.ToArray());
                }
            }
            catch (IOException) { }
            catch (ObjectDisposedException) { }
            finally
            {
                lock (Server.Lock) Cleanup(false);
                _client.Close();
            }
        }

        // ---------------- login ----------------

        bool Prelogin()
        {
            var data = _io.Read(out byte type, out _);
            if (data == null || type != 18) return false;
            // Encryption is answered with 2, not supported, so LOGIN7 travels in clear and no TLS
            // handshake follows, unlike SQL Server, which can encrypt the login or the whole
            // connection.
            var opts = new List<(byte Token, byte[] Data)> {
                (0, new byte[] { 15, 0, 0x07, 0xD0, 0, 0 }), (1, new byte[] { 2 }), (2, new byte[] { 0 }), (3, new byte[0]), (4, new byte[] { 0 }) };
            var m = new MemoryStream();
            int offset = opts.Count * 5 + 1;
            foreach (var o in opts)
            {
                m.WriteByte(o.Token); m.WriteByte((byte)(offset >> 8)); m.WriteByte((byte)offset);
                m.WriteByte((byte)(o.Data.Length >> 8)); m.WriteByte((byte)o.Data.Length);
                offset += o.Data.Length;
            }
            m.WriteByte(0xFF);
            foreach (var o in opts) m.Write(o.Data);
            _io.Write(4, m.ToArray());
            return true;
        }

        bool Login()
        {
            var d = _io.Read(out byte type, out _);
            if (d == null || type != 16) return false;
            string Str(int at) { int off = BitConverter.ToUInt16(d, at), len = BitConverter.ToUInt16(d, at + 2); return Encoding.Unicode.GetString(d, off, len * 2); }
            int packetSize = BitConverter.ToInt32(d, 8);
            bool integrated = (d[25] & 0x80) != 0;
            string user = Str(40), db = Str(68);
            int poff = BitConverter.ToUInt16(d, 44), plen = BitConverter.ToUInt16(d, 46);
            var pw = new byte[plen * 2];
            for (int i = 0; i < pw.Length; i++) { byte b = (byte)(d[poff + i] ^ 0xA5); pw[i] = (byte)((b << 4) | (b >> 4)); }
            string password = Encoding.Unicode.GetString(pw);
            _w = new TokenWriter();
            lock (Server.Lock)
            {
                // Only SQL authentication as sa with the configured password succeeds; Windows
                // authentication and every other login fail, whereas SQL Server accepts any login
                // it knows.
                if (integrated || !user.Equals("sa", StringComparison.OrdinalIgnoreCase) || password != Server.Password)
                    return LoginFailed(null, integrated ? "" : user);
                if (db.Length == 0) db = "master";
                if (!Server.Exists(db)) return LoginFailed(db, user);
                Db = Server.Get(db);
                _loginDb = Db.Name;
            }
            if (packetSize < 512 || packetSize > 32767) packetSize = 4096;
            _w.EnvChange(1, Db.Name, "master");
            _w.Message(false, 5701, 2, 0, $"Changed database context to '{Db.Name}'.", "STANDIN", "", 1);
            _w.EnvChangeBytes(7, TokenWriter.Collation, new byte[0]);
            _w.EnvChange(2, "us_english", "");
            _w.Message(false, 5703, 1, 0, "Changed language setting to us_english.", "STANDIN", "", 1);
            _w.EnvChange(4, packetSize.ToString(), "4096");
            _w.LoginAck("Microsoft SQL Server");
            _w.Done(0xFD, 0, 0, 0);
            _io.Write(4, _w.ToArray());
            _io.PacketSize = packetSize;
            return true;
        }

        bool LoginFailed(string db, string user)
        {
            if (db != null) _w.Message(true, 4060, 1, 11, $"Cannot open database \"{db}\" requested by the login. The login failed.", "STANDIN", "", 1);
            _w.Message(true, 18456, 1, 14, $"Login failed for user '{user}'.", "STANDIN", "", 1);
            _w.Done(0xFD, TokenWriter.DoneError, 0, 0);
            _io.Write(4, _w.ToArray());
            return false;
        }

        /// <summary>What a pooled connection's reset flag asks for: the login's database and options, no temporary objects.</summary>
        void Reset(bool keepTransaction)
        {
            Cleanup(keepTransaction);
            if (!Server.Exists(_loginDb)) return;
            Db = Server.Get(_loginDb);
            NoCount = false; Identity = null; RowCount = 0; LastError = 0; FetchStatus = -1; CaughtError = null;
            _w.EnvChangeBytes(18, new byte[0], new byte[0]);
        }

        void Cleanup(bool keepTransaction)
        {
            try
            {
                if (!keepTransaction && TranCount > 0 && _tranDb != null) { TranCount = 1; RollbackTran(); }
                foreach (var t in TempTables) { Db?.Tables.Remove(t); try { Db?.Raw($"DROP TABLE IF EXISTS temp.\"{t}\""); } catch (Exception) { } }
            }
            catch (Exception) { }
            TempTables.Clear();
            Cursors.Clear();
        }

        public void Use(string name)
        {
            var old = Db.Name;
            Db = Server.Get(name);
            _w.EnvChange(1, Db.Name, old);
            _w.Message(false, 5701, 1, 0, $"Changed database context to '{Db.Name}'.", "STANDIN", "", 1);
        }

        // ---------------- transactions ----------------

        static bool InTransaction(Database db) => raw.sqlite3_get_autocommit(db.Conn.Handle) == 0;

        public void BeginTran()
        {
            if (TranCount == 0) _tranDb = Db;
            if (!InTransaction(_tranDb)) { _tranDb.Raw("BEGIN"); _tranDb.TranCount = 0; }
            _tranDb.TranCount++;
            TranCount++;
        }

        public void CommitTran()
        {
            if (TranCount == 0) throw new TdsError(3902, 16, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.");
            TranCount--;
            if (--_tranDb.TranCount <= 0)
            {
                _tranDb.TranCount = 0;
                if (InTransaction(_tranDb)) _tranDb.Raw("COMMIT");
            }
        }

        public void RollbackTran()
        {
            if (TranCount == 0) throw new TdsError(3903, 16, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.");
            TranCount = 0;
            _tranDb.TranCount = 0;
            if (InTransaction(_tranDb)) _tranDb.Raw("ROLLBACK");
        }

        void TransactionManager(byte[] data)
        {
            var r = new TdsReader(data);
            r.SkipAllHeaders();
            ushort req = r.UShort();
            byte[] desc = BitConverter.GetBytes(_tranId);
            try
            {
                // Only begin, commit and rollback are handled; other transaction manager requests,
                // such as save, promote or the DTC ones, get a bare DONE without error, where SQL
                // Server carries them out.
                switch (req)
                {
                    case 5:
                        // The isolation level and name in the begin request are not read, so the
                        // level the client asked for is not applied.
                        BeginTran();
                        _tranId++;
                        _w.EnvChangeBytes(8, BitConverter.GetBytes(_tranId), new byte[0]);
                        break;
                    case 7:
                        while (TranCount > 0) CommitTran();
                        _w.EnvChangeBytes(9, new byte[0], desc);
                        break;
                    case 8:
                        if (TranCount > 0) RollbackTran();
                        _w.EnvChangeBytes(10, new byte[0], desc);
                        break;
                }
            }
            catch (TdsError e) { Message(e, true); }
            _w.Done(0xFD, _error ? TokenWriter.DoneError : (ushort)0, 0, 0);
        }

        // ---------------- requests ----------------

        void Batch(byte[] data)
        {
            var r = new TdsReader(data);
            r.SkipAllHeaders();
            string text = Encoding.Unicode.GetString(data, (int)r.Position, data.Length - (int)r.Position);
            var ctx = new Ctx(this, this, 0);
            try { ctx.Run(new Parser(text).ParseBatch()); }
            catch (TdsError e) { Message(e, true); }
            _w.Done(0xFD, _error ? TokenWriter.DoneError : (ushort)0, 0, 0);
        }

        class RpcParam { public string Name; public bool Output; public TdsReader.ParamType Type; public object Value; }

        void Rpc(byte[] data)
        {
            var r = new TdsReader(data);
            r.SkipAllHeaders();
            while (!r.AtEnd)
            {
                ushort len = r.UShort();
                string proc;
                if (len == 0xFFFF)
                {
                    ushort id = r.UShort();
                    proc = id switch { 10 => "sp_executesql", 11 => "sp_prepare", 12 => "sp_execute", 13 => "sp_prepexec", 15 => "sp_unprepare", _ => "sp_proc_" + id };
                }
                else proc = r.Chars(len);
                r.UShort();
                var prms = new List<RpcParam>();
                bool more = false;
                while (!r.AtEnd)
                {
                    long pos = r.Position;
                    byte b = r.Byte();
                    if (b == 0xFF || b == 0x80) { more = true; break; }
                    r.Position = pos;
                    var p = new RpcParam { Name = r.BVarChar() };
                    p.Output = (r.Byte() & 1) != 0;
                    p.Type = r.TypeInfo();
                    p.Value = r.Value(p.Type);
                    prms.Add(p);
                }
                _error = false;
                RunRpc(proc, prms);
                _w.Done(0xFE, (ushort)((_error ? TokenWriter.DoneError : 0) | (more ? TokenWriter.DoneMore : 0)), 0, 0);
            }
        }

        void RunRpc(string proc, List<RpcParam> prms)
        {
            var ctx = new Ctx(this, this, 0);
            var args = prms.Select(p => (Name: p.Name.Length == 0 ? null : p.Name, Value: Values.ToStore(p.Value), Type: p.Type.Type, Output: p.Output)).ToList();
            string name = Lexer.Lex(proc).Where(x => x.IsName).Select(x => x.V).LastOrDefault() ?? proc;
            try
            {
                (int Status, Dictionary<int, object> Outputs) res;
                switch (name.ToLowerInvariant())
                {
                    case "sp_prepexec":
                    case "sp_prepare":
                        {
                            int h = _nextHandle++;
                            string decl = Values.ToText(args[1].Value), stmt = Values.ToText(args[2].Value);
                            _prepared[h] = (decl, stmt);
                            res = name.Equals("sp_prepare", StringComparison.OrdinalIgnoreCase) ? (0, new Dictionary<int, object>()) : SystemProcs.ExecSql(ctx, stmt, decl, args, 3);
                            res.Outputs[0] = (long)h;
                            break;
                        }
                    case "sp_execute":
                        {
                            int h = (int)Values.ToLong(args[0].Value, SqlType.Int);
                            if (!_prepared.TryGetValue(h, out var pr)) throw new TdsError(8179, 16, $"Could not find prepared statement with handle {h}.");
                            res = SystemProcs.ExecSql(ctx, pr.Stmt, pr.Decl, args, 1);
                            break;
                        }
                    case "sp_unprepare":
                        _prepared.Remove((int)Values.ToLong(args[0].Value, SqlType.Int));
                        res = (0, new Dictionary<int, object>());
                        break;
                    default:
                        res = ctx.Call(name, args);
                        break;
                }
                _w.ReturnStatus(res.Status);
                for (int i = 0; i < prms.Count; i++)
                    if (prms[i].Output)
                        _w.ReturnValue((ushort)i, prms[i].Name, prms[i].Type.Type, Values.FromStore(res.Outputs.TryGetValue(i, out var v) ? v : Values.ToStore(prms[i].Value), prms[i].Type.Type));
            }
            catch (TdsError e) { Message(e, true); }
        }

        // ---------------- IOut ----------------

        public void Result(List<Column> cols, List<object[]> rows, bool inProc)
        {
            _w.ColMetadata(cols, rows);
            foreach (var row in rows) _w.Row(cols, row);
            _w.Done(inProc ? (byte)0xFF : (byte)0xFD, (ushort)(TokenWriter.DoneMore | (NoCount ? 0 : TokenWriter.DoneCount)), 0xC1, rows.Count);
        }

        public void Count(ushort curCmd, long n, bool inProc)
        {
            if (NoCount) return;
            _w.Done(inProc ? (byte)0xFF : (byte)0xFD, TokenWriter.DoneMore | TokenWriter.DoneCount, curCmd, n);
        }

        public void Message(TdsError e, bool error)
        {
            _w.Message(error, e.Number, e.State, error ? Math.Max((byte)11, e.Severity) : e.Severity, e.Message, "STANDIN", CaughtProc ?? "", 1);
            if (error) _error = true;
        }
    }
}
