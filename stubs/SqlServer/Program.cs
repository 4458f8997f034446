// Stand-in for Microsoft SQL Server: a TDS server on 127.0.0.1 that System.Data.SqlClient connects
// to, keeping each database in one SQLite file of a data folder.
//   dotnet SqlServer.dll --port 1433 --data <folder> --password <sa password>
using System;
using System.Net;
using System.Net.Sockets;
using System.Threading;

namespace SqlServerStandIn
{
    public static class Program
    {
        public static int Main(string[] args)
        {
            int port = 1433;
            string data = "data", password = null;
            for (int i = 0; i + 1 < args.Length; i += 2)
            {
                switch (args[i])
                {
                    case "--port": port = int.Parse(args[i + 1]); break;
                    case "--data": data = args[i + 1]; break;
                    case "--password": password = args[i + 1]; break;
                    default: Console.Error.WriteLine("unknown option " + args[i]); return 2;
                }
            }
            if (string.IsNullOrEmpty(password))
            {
                Console.Error.WriteLine("usage: SqlServer --port <port> --data <folder> --password <sa password>");
                return 2;
            }
            SQLitePCL.Batteries_V2.Init();
            var server = new Server(data, password);
            // Binds only to loopback, unlike SQL Server, which listens on the addresses set in its
            // network configuration.
            var listener = new TcpListener(IPAddress.Loopback, port);
            listener.Start();
            Console.WriteLine($"SQL Server stand-in listening on 127.0.0.1:{port}, data in {server.DataDir}");
            int spid = 51;
            while (true)
            {
                var client = listener.AcceptTcpClient();
                client.NoDelay = true;
                var session = new Session(server, client, Interlocked.Increment(ref spid));
                new Thread(session.Run) { IsBackground = true }.Start();
            }
        }
    }
}
