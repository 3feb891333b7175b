// Stand-in for Microsoft SQL Server, which these machines cannot run: a local server speaking its
// wire protocol (TDS 7.4, without encryption) to System.Data.SqlClient, whose storage and queries go
// to SQLite, one file per database in a data folder (Engine*.cs).
//   mono SqlServer.exe [port] [data folder] [DATABASE=script.sql ...]
// The port is 1433 unless given (0 takes a free one); the data folder is "data" beside the program.
// A database named in an argument that does not exist yet is created from that T-SQL script.
// The server prints "listening on port N" once it takes connections.
using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Threading;

namespace SqlServer
{
    public static class Program
    {
        public static void Main(string[] args)
        {
            int port = args.Length > 0 ? int.Parse(args[0]) : 1433;
            string dataFolder = args.Length > 1 ? args[1] : Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data");
            Directory.CreateDirectory(dataFolder);
            var engine = new Engine(dataFolder);
            foreach (var argument in args.Skip(2))
            {
                int equals = argument.IndexOf('=');
                if (equals <= 0)
                {
                    Console.Error.WriteLine("usage: SqlServer.exe [port] [data folder] [DATABASE=script.sql ...]");
                    Environment.Exit(2);
                }
                string name = argument.Substring(0, equals);
                if (!engine.DatabaseExists(name)) engine.CreateDatabase(name, argument.Substring(equals + 1));
            }

            var listener = new TcpListener(IPAddress.Loopback, port);
            listener.Start();
            port = ((IPEndPoint)listener.LocalEndpoint).Port;
            new Thread(() => Accept(listener, engine)).Start();
            try
            {
                var listener6 = new TcpListener(IPAddress.IPv6Loopback, port);
                listener6.Start();
                new Thread(() => Accept(listener6, engine)).Start();
            }
            catch (SocketException) { }   // no IPv6 here
            Console.WriteLine("listening on port " + port);
        }

        static void Accept(TcpListener listener, IEngine engine)
        {
            while (true)
            {
                var client = listener.AcceptTcpClient();
                client.NoDelay = true;
                new Thread(() => new TdsConnection(client, engine).Run()) { IsBackground = true }.Start();
            }
        }
    }
}
