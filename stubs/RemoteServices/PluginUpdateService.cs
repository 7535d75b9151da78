// Stands in for the plug-in update service (SOAP GetLatestVersion, and the download of the package it names): the
// newest version is the plug-in build it holds, with that build's version (its Eltelix.WebServices.Plugin.EE.dll), packed
// as the update package the plug-in downloads: the plug-in files with the host shim (031), the updater (022's exe) with SharpZipLib, and
// html/whatsnew.html; 031 and 022 come from their build output beside this build where the plug-in folder lacks them.
// The plug-in folder is $PLUGIN_UPDATE_SOURCE (e.g. a build with a higher -p:Version=), else 026's build output beside this build.
using System;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Net;
using System.Reflection;
using System.Xml.Linq;

namespace RemoteServices
{
    public sealed class PluginUpdateService : IRemoteService
    {
        private static readonly XNamespace Ns = "http://tempuri.org/";
        private const string PluginDll = "Eltelix.WebServices.Plugin.EE.dll";
        private const string UpdaterExe = "Eltelix.WebServices.PluginUpdater.EE.exe";

        public string Path => "/WSPluginUpdate/";

        public void Handle(HttpListenerContext context)
        {
            var request = context.Request;
            var source = SourceFolder();
            if (!File.Exists(System.IO.Path.Combine(source, PluginDll)))
            {
                Soap.Fault(context.Response, "No plug-in build in " + source + ".");
                return;
            }
            var version = AssemblyName.GetAssemblyName(System.IO.Path.Combine(source, PluginDll)).Version;
            if (request.HttpMethod == "GET" && request.Url.AbsolutePath.EndsWith(".zip", StringComparison.OrdinalIgnoreCase))
            {
                var bytes = Package(source, version);
                context.Response.ContentType = "application/zip";
                context.Response.ContentLength64 = bytes.Length;
                context.Response.OutputStream.Write(bytes, 0, bytes.Length);
                return;
            }
            var call = Soap.ReadCall(request);
            if (call.Name.LocalName != "GetLatestVersion" || (string)call.Element(Ns + "plugin") != "EducationEdge")
            {
                Soap.Fault(context.Response, "No plug-in " + (string)call.Element(Ns + "plugin") + ".");
                return;
            }
            var url = new Uri(request.Url, "/WSPluginUpdate/packages/" + version + ".zip");
            Soap.Write(context.Response, new XElement(Ns + "GetLatestVersionResponse",
                new XElement(Ns + "GetLatestVersionResult",
                    new XElement(Ns + "Version", version.ToString()),
                    new XElement(Ns + "Url", url.ToString()),
                    new XElement(Ns + "ReleaseNotes", ReleaseNotes(version)))));
        }

        private static string SourceFolder()
        {
            var folder = Environment.GetEnvironmentVariable("PLUGIN_UPDATE_SOURCE");
            if (!string.IsNullOrEmpty(folder)) return folder;
            return BuildOutput("026_EltelixWebServicesPluginEE");
        }

        /// <summary>A part's build output beside this build (stubs/RemoteServices/bin/&lt;cfg&gt;/&lt;tfm&gt;).</summary>
        private static string BuildOutput(string part)
        {
            var here = new DirectoryInfo(System.IO.Path.GetDirectoryName(typeof(PluginUpdateService).Assembly.Location));
            var root = here.Parent.Parent.Parent.Parent.Parent.FullName;
            return System.IO.Path.Combine(root, part, "src", "bin", here.Parent.Name, here.Name);
        }

        private static string ReleaseNotes(Version version)
        {
            return "<h4>Version " + version + "</h4><p>The plug-in built on " + DateTime.Now.ToString("yyyy-MM-dd") + ".</p>";
        }

        /// <summary>The update package: every file of the plug-in folder, the updater and html/whatsnew.html.</summary>
        private static byte[] Package(string source, Version version)
        {
            using (var buffer = new MemoryStream())
            {
                using (var zip = new ZipArchive(buffer, ZipArchiveMode.Create))
                {
                    foreach (var file in Directory.GetFiles(source, "*", SearchOption.AllDirectories))
                    {
                        zip.CreateEntryFromFile(file, file.Substring(source.Length).TrimStart('/', '\\').Replace('\\', '/'));
                    }
                    // The host shim (031) beside the plug-in, as it is deployed, and its icons.
                    var host = BuildOutput("031_EEWebServicesPluginHost");
                    if (Directory.Exists(host) && !File.Exists(System.IO.Path.Combine(source, "EEWebServicesPluginHost.dll")))
                    {
                        foreach (var file in Directory.GetFiles(host, "EEWebServicesPluginHost.*").Concat(Directory.GetFiles(host, "*.ico", SearchOption.AllDirectories)))
                        {
                            zip.CreateEntryFromFile(file, file.Substring(host.Length).TrimStart('/', '\\').Replace('\\', '/'));
                        }
                    }
                    var updater = System.IO.Path.Combine(BuildOutput("022_EltelixWebServicesPluginUpdaterE"), UpdaterExe);
                    if (File.Exists(updater) && !File.Exists(System.IO.Path.Combine(source, UpdaterExe)))
                    {
                        zip.CreateEntryFromFile(updater, UpdaterExe);
                    }
                    using (var writer = new StreamWriter(zip.CreateEntry("html/whatsnew.html").Open()))
                    {
                        writer.Write(ReleaseNotes(version));
                    }
                }
                return buffer.ToArray();
            }
        }
    }
}
