// Shared test fixture: runs the SQL Server stand-in (stubs/SqlServer) for the tests that need a
// database. It builds nothing: tests/run.sh builds the solution, stand-in included.
//
//   public class MyTests : IClassFixture<SqlServerFixture>      (one server per test class)
//   fixture.ConnectionString                  sa login on 127.0.0.1,<free port>, database master
//   fixture.ConnectionStringFor("Db")         the same with Initial Catalog=Db
//   fixture.CreateDatabase()                  CREATE DATABASE with a fresh name; returns the name
//   fixture.RunScript("Db", path)             runs a GO-separated .sql file in Db (as 007's wizard does)
//   fixture.Execute("Db", sql)                runs one batch in Db
//   SqlServerFixture.RepositoryRoot           the folder holding Urlaubsmanager4.sln
// Dispose stops the server and deletes its temporary data folder.
using System;
using System.Data.SqlClient;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text.RegularExpressions;
using System.Threading;

namespace Urlaubsmanager4.Tests.SqlServer
{
    public class SqlServerFixture : IDisposable
    {
        const string Password = "StandIn#1";
        readonly Process _server;
        readonly string _dataDir;
        int _databases;

        public int Port { get; }
        public string ConnectionString => $"Data Source=127.0.0.1,{Port};User Id=sa;Password={Password};Connect Timeout=30";
        public string ConnectionStringFor(string database) => ConnectionString + ";Initial Catalog=" + database;

        public static string RepositoryRoot
        {
            get
            {
                var dir = new DirectoryInfo(Path.GetDirectoryName(typeof(SqlServerFixture).Assembly.Location));
                while (dir != null && !File.Exists(Path.Combine(dir.FullName, "Urlaubsmanager4.sln"))) dir = dir.Parent;
                return dir?.FullName ?? throw new InvalidOperationException("Urlaubsmanager4.sln not found above the test assembly.");
            }
        }

        public SqlServerFixture()
        {
            var probe = new TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            Port = ((IPEndPoint)probe.LocalEndpoint).Port;
            probe.Stop();
            _dataDir = Path.Combine(Path.GetTempPath(), "sqlserver-standin-" + Guid.NewGuid().ToString("N"));
            string dll = Path.Combine(RepositoryRoot, "stubs", "SqlServer", "bin", "Debug", "SqlServer.dll");
            _server = Process.Start(new ProcessStartInfo("dotnet", $"\"{dll}\" --port {Port} --data \"{_dataDir}\" --password \"{Password}\"")
            {
                UseShellExecute = false,
                RedirectStandardOutput = true,
                RedirectStandardError = true
            });
            var ready = new ManualResetEventSlim();
            _server.OutputDataReceived += (s, e) => { if (e.Data != null && e.Data.Contains("listening")) ready.Set(); };
            _server.ErrorDataReceived += (s, e) => { if (e.Data != null) Console.Error.WriteLine("[sqlserver] " + e.Data); };
            _server.BeginOutputReadLine();
            _server.BeginErrorReadLine();
            if (!ready.Wait(TimeSpan.FromSeconds(60)))
            {
                Dispose();
                throw new InvalidOperationException("The SQL Server stand-in did not start: " + dll);
            }
        }

        public string CreateDatabase()
        {
            string name = "Test" + Interlocked.Increment(ref _databases);
            Execute("master", "CREATE DATABASE [" + name + "]");
            return name;
        }

        public void Execute(string database, string sql)
        {
            using (var cn = new SqlConnection(ConnectionStringFor(database)))
            {
                cn.Open();
                new SqlCommand(sql, cn) { CommandTimeout = 300 }.ExecuteNonQuery();
            }
        }

        public void RunScript(string database, string path)
        {
            using (var cn = new SqlConnection(ConnectionStringFor(database)))
            {
                cn.Open();
                foreach (string batch in Regex.Split(File.ReadAllText(path), @"^\s*GO\s*$", RegexOptions.Multiline | RegexOptions.IgnoreCase))
                    if (batch.Trim().Length > 0)
                        new SqlCommand(batch, cn) { CommandTimeout = 300 }.ExecuteNonQuery();
            }
        }

        public void Dispose()
        {
            SqlConnection.ClearAllPools();
            try { if (!_server.HasExited) _server.Kill(); _server.WaitForExit(10000); } catch (InvalidOperationException) { }
            try { Directory.Delete(_dataDir, true); } catch (IOException) { }
        }
    }
}
