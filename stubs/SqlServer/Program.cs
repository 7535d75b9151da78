// Stand-in for SQL Server: starts the TDS endpoint on 127.0.0.1, creates databases on request,
// and (with --registry) writes the registry values the code reads to find its database.
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Threading;

namespace SqlServerStandIn
{
    public class SqlError : Exception
    {
        public int Number; public byte State = 1; public byte Class = 16; public string Proc;
        public SqlError(int number, string message, byte cls = 16) : base(message) { Number = number; Class = cls; }
    }

    public class Server
    {
        public string DataDir;
        public int Port;
        TcpListener _listener;

        public Server(string dataDir, int port) { DataDir = Path.GetFullPath(dataDir); Port = port; Directory.CreateDirectory(DataDir); }

        public string DbPath(string catalog) => Path.Combine(DataDir, catalog.ToLowerInvariant() + ".db");
        public bool Exists(string catalog) => File.Exists(DbPath(catalog)) || catalog.Equals("master", StringComparison.OrdinalIgnoreCase);

        public void Create(string catalog)
        {
            if (!File.Exists(DbPath(catalog))) using (var e = new Engine(this)) e.Use(catalog, false, true);
        }

        /// <summary>Starts listening; returns the port (a free one when 0 was asked).</summary>
        public int Start()
        {
            _listener = new TcpListener(IPAddress.Loopback, Port);
            _listener.Start();
            Port = ((IPEndPoint)_listener.LocalEndpoint).Port;
            new Thread(() =>
            {
                try
                {
                    while (true)
                    {
                        var c = _listener.AcceptTcpClient(); c.NoDelay = true;
                        new Thread(new TdsSession(c, this).Run) { IsBackground = true }.Start();
                    }
                }
                catch (SocketException) { }
                catch (ObjectDisposedException) { }
            }) { IsBackground = true }.Start();
            return Port;
        }

        public void Stop() => _listener?.Stop();
    }

    public static class Program
    {
        const string Usage = "SqlServer.exe [--port N] [--data DIR] [--db NAME]... | --registry DBNUMBER DSN SERVER DATABASE [re|ee] | --registry-value HKLM-KEY NAME VALUE";

        public static int Main(string[] args)
        {
            if (args.Length > 0 && args[0] == "--registry") return Registry(args);
            if (args.Length == 4 && args[0] == "--registry-value")   // one string value under HKLM (e.g. the provisioning address)
            {
                using (var k = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(args[1])) k.SetValue(args[2], args[3]);
                Console.WriteLine(@"registry: HKLM\{0} {1} = {2}", args[1], args[2], args[3]);
                return 0;
            }
            int port = 1433; string data = "sqldata"; var dbs = new List<string>();
            for (int i = 0; i < args.Length; i++)
            {
                switch (args[i])
                {
                    case "--port": port = int.Parse(args[++i]); break;
                    case "--data": data = args[++i]; break;
                    case "--db": dbs.Add(args[++i]); break;
                    case "--trace": TdsSession.Trace = true; break;
                    default: Console.Error.WriteLine(Usage); return 2;
                }
            }
            var server = new Server(data, port);
            foreach (var db in dbs) server.Create(db);
            server.Start();
            Console.WriteLine("SQL Server stand-in listening on 127.0.0.1,{0} (data {1})", server.Port, server.DataDir);
            Thread.Sleep(Timeout.Infinite);
            return 0;
        }

        /// <summary>
        /// Writes HKLM\Software\Eltelix\REINI_n\General (or AFNINI_n for ee) DSN and DB_Description, and
        /// HKLM\Software\ODBC\ODBC.INI\dsn Server and Database, in Mono's registry.
        /// </summary>
        static int Registry(string[] a)
        {
            if (a.Length < 5) { Console.Error.WriteLine(Usage); return 2; }
            string root = a.Length > 5 && a[5] == "ee" ? "AFNINI_" : "REINI_";
            using (var k = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(@"Software\Eltelix\" + root + a[1] + @"\General"))
            {
                k.SetValue("DSN", a[2]);
                k.SetValue("DB_Description", a[4]);
            }
            using (var k = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(@"Software\ODBC\ODBC.INI\" + a[2]))
            {
                k.SetValue("Server", a[3]);
                k.SetValue("Database", a[4]);
            }
            Console.WriteLine("registry: {0}{1} -> DSN {2} -> {3} / {4}", root, a[1], a[2], a[3], a[4]);
            return 0;
        }
    }
}
