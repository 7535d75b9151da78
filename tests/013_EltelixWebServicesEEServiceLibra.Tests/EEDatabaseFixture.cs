using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Xml.Serialization;
using Xunit;
using Application = Eltelix.WebServices.CommonComponents.Application;
using WebServicesSettings = Eltelix.WebServices.CommonComponents.WebServicesSettings;
using Eltelix.WebServices.CommonComponents.DTO;
using Eltelix.WebServices.WinService.Tests;

namespace Eltelix.WebServices.EE.ServiceLibrary.Tests
{
    /// <summary>
    /// Database 1 of the EE host, on the SQL Server stand-in (own port, own files, own registry), in the state the EE
    /// plug-in leaves it: schema, the web-services revisions, one EE user, and the settings text stream holding the
    /// database key. 029 then runs against it (integrated login through NTLM_USER_FILE).
    /// </summary>
    public class EEDatabaseFixture : IDisposable
    {
        public const string DatabaseKey = "K3Y-FOR-TESTS";
        public const string UserName = "teacher";
        public const string UserPassword = "s3cret";
        /// <summary>The vendor the settings give this database's data source to.</summary>
        public const string VendorId = "acme";

        /// <summary>
        /// One database for the test classes of the "EE database" collection: Mono reads MONO_REGISTRY_PATH
        /// once per process, so a second database's registry would not be seen here.
        /// </summary>
        public static readonly Lazy<EEDatabaseFixture> Shared = new Lazy<EEDatabaseFixture>(() => new EEDatabaseFixture());

        private readonly string _folder;
        private readonly Process _sqlServer;
        private readonly string _connectionString;

        public EEDatabaseFixture()
        {
            _folder = Path.Combine(Path.GetTempPath(), "ee-db-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(_folder);
            var registry = Path.Combine(_folder, "registry");
            var ntlmUsers = Path.Combine(_folder, "ntlm_users");
            File.WriteAllText(ntlmUsers, "WORKGROUP:" + Environment.UserName + ":standin\n");
            // This process reads the same registry (the FE7 session below finds the database through it).
            Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", registry);

            var port = FreePort();
            var sqlExe = Path.Combine(StubFolder("SqlServer"), "SqlServer.exe");
            _sqlServer = Mono(sqlExe, string.Format("--port {0} --data \"{1}\" --db EE", port, Path.Combine(_folder, "sql")), registry);
            if (WinServiceProcess.ReadLineStartingWith(_sqlServer, "SQL Server stand-in listening") == null)
                throw new InvalidOperationException("The SQL Server stand-in did not start.");
            using (var registryWriter = Mono(sqlExe, string.Format("--registry 1 EE 127.0.0.1,{0} EE ee", port), registry))
                registryWriter.WaitForExit();

            _connectionString = string.Format("Data Source=127.0.0.1,{0};Initial Catalog=EE;User ID=sa;Password=standin", port);
            using (var conn = new SqlConnection(_connectionString))
            {
                conn.Open();
                Eltelix.PIA.FE7.EEDatabase.EnsureSchema(conn);

                var superData = new Eltelix.PIA.FE7.AFNSuperData.CSuperData();
                superData.Init("EE", "sa", "standin", null);
                var session = new Eltelix.PIA.FE7.AFNLibA.cSimpleSessionContextClass();
                session.SetSuperData("", superData);
                var settings = WebServicesSettings.DefaultNewSettings();
                settings.Revision = Eltelix.WebServices.Adapter.EE.Revisions.RevisionRunner.RunRevisions(conn, settings, false, session);
                session.CloseDown();

                // The user as the EE host stores it: the password enciphered with the host's cipher (025 holds it), as hex.
                var crypt = Assembly.LoadFrom(Path.Combine(WinServiceProcess.ServiceFolder, "Eltelix.WebServices.EE.Adapter.dll"))
                    .GetType("Eltelix.WebServices.EE.Adapter.CryptoHelper").GetMethod("SimpleCryptEE", BindingFlags.Static | BindingFlags.NonPublic);
                var cipher = (string)crypt.Invoke(null, new object[] { UserPassword, "", "Eltelix" });
                Execute(conn, "insert into dbo.Users (NAME, Password, INACTIVE, USEEEFE7AUTHENTICATION) values (@p0, @p1, 0, -1)",
                    UserName, string.Concat(cipher.Select(c => ((int)c).ToString("X2"))));

                // The settings the plug-in saves on activation: the feature's database key.
                settings.GetAppSettings(Application.EECustom).Key = DatabaseKey;
                settings.SetVendor(Application.EECustom, new Vendor { VendorID = VendorId, DataSourceID = Guid.NewGuid() }, true);
                var xml = new StringWriter();
                new XmlSerializer(typeof(Settings)).Serialize(xml, settings);
                var streamId = Convert.ToInt32(Execute(conn, "insert into dbo.TxtStream (Name) values (@p0); select scope_identity()", "Eltelix.WebServices.Settings"));
                Execute(conn, "insert into dbo.TxtBlock (TxtStreamID, Txt) values (@p0, @p1)", streamId, xml.ToString());
            }

            ServiceEnvironment = new Dictionary<string, string> { ["MONO_REGISTRY_PATH"] = registry, ["NTLM_USER_FILE"] = ntlmUsers };
        }

        /// <summary>The environment 029 needs to reach this database.</summary>
        public IDictionary<string, string> ServiceEnvironment { get; private set; }

        public void Dispose()
        {
            if (!_sqlServer.HasExited) _sqlServer.Kill();
            _sqlServer.Dispose();
            try { Directory.Delete(_folder, true); } catch (IOException) { }
        }

        /// <summary>Runs a query on the EE database and returns the first column of its first row.</summary>
        public object Scalar(string sql, params object[] values)
        {
            using (var conn = new SqlConnection(_connectionString))
            {
                conn.Open();
                return Execute(conn, sql, values);
            }
        }

        private static object Execute(SqlConnection conn, string sql, params object[] values)
        {
            using (var cmd = conn.CreateCommand())
            {
                cmd.CommandText = sql;
                for (int i = 0; i < values.Length; i++) cmd.Parameters.AddWithValue("@p" + i, values[i]);
                return cmd.ExecuteScalar();
            }
        }

        internal static Process Mono(string exe, string arguments, string registry)
        {
            var psi = new ProcessStartInfo("mono", "\"" + exe + "\" " + arguments) { UseShellExecute = false, RedirectStandardOutput = true };
            psi.EnvironmentVariables["MONO_IOMAP"] = "all";
            if (registry != null) psi.EnvironmentVariables["MONO_REGISTRY_PATH"] = registry;
            return Process.Start(psi);
        }

        internal static string StubFolder(string name)
        {
            var service = new DirectoryInfo(WinServiceProcess.ServiceFolder); // <root>/029_…/src/bin/<cfg>/<tfm>
            var root = service.Parent.Parent.Parent.Parent.Parent.FullName;
            return Path.Combine(root, "stubs", name, "bin", service.Parent.Name, service.Name);
        }

        internal static int FreePort()
        {
            var listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            var port = ((IPEndPoint)listener.LocalEndpoint).Port;
            listener.Stop();
            return port;
        }
    }

    /// <summary>Stops the shared database once every class of the collection has run.</summary>
    public class EEDatabaseLifetime : IDisposable
    {
        public void Dispose()
        {
            if (EEDatabaseFixture.Shared.IsValueCreated) EEDatabaseFixture.Shared.Value.Dispose();
        }
    }

    [CollectionDefinition("EE database")]
    public class EEDatabaseCollection : ICollectionFixture<EEDatabaseLifetime>
    {
    }
}
