/*
 * Runs the Windows service executable as a console process in a private temporary copy of its
 * folder, with its config rewritten to listen on a free loopback port plus any extra appSettings.
 * It exposes an HttpClient rooted at the service's EECustomService path. The constructor order
 * matters: copy the folder, pick the port, write the config, start the process, then wait for the
 * "Started " line so that no request races startup. Dispose sends Enter to stop the process, kills
 * it after 30 seconds and deletes the folder.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Net.Http;
using System.Net.Sockets;
using System.Xml;
using Eltelix.WebServices.WinService.Tests;

namespace Eltelix.WebServices.EE.ServiceLibrary.Tests
{
    /// <summary>
    /// 029 started in a copy of its folder, with the appSettings given (PortNumber: a free port), serving
    /// 013's feature at http://localhost:port/EECustomService/. Enter stops it.
    /// </summary>
    [Xunit.CollectionDefinition("EE service")]
    public class ServiceCollection : Xunit.ICollectionFixture<ServiceFixture> { }

    public class ServiceFixture : IDisposable
    {
        private readonly Process _process;
        private readonly string _folder;

        /// <summary>
        /// xUnit creates the collection fixture through this parameterless constructor; the
        /// internal one lets a test start a separately configured instance.
        /// </summary>
        public ServiceFixture() : this(new Dictionary<string, string>()) { }

        internal ServiceFixture(IDictionary<string, string> appSettings, IDictionary<string, string> environment = null)
        {
            // A GUID-named folder keeps each instance's copied files and config apart from any
            // other instance running at the same time.
            _folder = Path.Combine(Path.GetTempPath(), "ee-service-" + Guid.NewGuid().ToString("N"));
            CopyFolder(WinServiceProcess.ServiceFolder, _folder);

            // Binding to port 0 lets the OS pick a free port; the listener is stopped at once so
            // the service can bind that port itself.
            var listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            Port = ((IPEndPoint)listener.LocalEndpoint).Port;
            listener.Stop();

            // PortNumber is set after the caller's settings are copied, so it overrides any
            // PortNumber the caller passes.
            var settings = new Dictionary<string, string>(appSettings) { ["PortNumber"] = Port.ToString() };
            WriteAppSettings(Path.Combine(_folder, "Eltelix.WebServices.WinService.exe.config"), settings);

            _process = WinServiceProcess.StartConsole(_folder, environment);
            StartLine = WinServiceProcess.ReadLineStartingWith(_process, "Started ");
            Client = new HttpClient { BaseAddress = new Uri("http://localhost:" + Port + "/EECustomService/") };
        }

        public int Port { get; private set; }
        public string StartLine { get; private set; }
        public HttpClient Client { get; private set; }
        public string Folder { get { return _folder; } }

        public HttpResponseMessage Get(string path)
        {
            return Client.GetAsync(path).Result;
        }

        public void Dispose()
        {
            Client.Dispose();
            try
            {
                _process.StandardInput.WriteLine();
                // If Enter does not stop the process within 30000 ms it is killed; the finally
                // block still disposes the process and deletes the folder even if writing to
                // standard input throws.
                if (!_process.WaitForExit(30000)) _process.Kill();
            }
            finally
            {
                _process.Dispose();
                // An IOException from the recursive delete is swallowed so that disposal itself
                // does not fail.
                try { Directory.Delete(_folder, true); } catch (IOException) { }
            }
        }

        private static void WriteAppSettings(string configFile, IDictionary<string, string> settings)
        {
            var doc = new XmlDocument();
            doc.Load(configFile);
            var appSettings = doc.SelectSingleNode("/configuration/appSettings");
            foreach (var pair in settings)
            {
                // An existing add element for the key is updated in place; a missing key gets a
                // new add element appended, so every pair ends up with its value attribute set.
                var add = (XmlElement)appSettings.SelectSingleNode("add[@key='" + pair.Key + "']");
                if (add == null)
                {
                    add = doc.CreateElement("add");
                    add.SetAttribute("key", pair.Key);
                    appSettings.AppendChild(add);
                }
                add.SetAttribute("value", pair.Value);
            }
            doc.Save(configFile);
        }

        private static void CopyFolder(string from, string to)
        {
            Directory.CreateDirectory(to);
            // Only the top-level files of the folder are copied; subfolders are not.
            foreach (var file in Directory.GetFiles(from))
                File.Copy(file, Path.Combine(to, Path.GetFileName(file)));
        }
    }
}
