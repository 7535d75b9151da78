using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;

namespace Eltelix.WebServices.WinService.Tests
{
    /// <summary>
    /// Starts 029 as the README does: `MONO_IOMAP=all mono Eltelix.WebServices.WinService.exe --console` in its folder.
    /// </summary>
    internal static class WinServiceProcess
    {
        /// <summary>029's output folder, beside this test's (same configuration and framework).</summary>
        internal static string ServiceFolder
        {
            get
            {
                var testOut = new DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory.TrimEnd('/', '\\'));
                var root = testOut.Parent.Parent.Parent.Parent.Parent.FullName;
                return Path.Combine(root, "029_EltelixWebServicesWinService", "src", "bin", testOut.Parent.Name, testOut.Name);
            }
        }

        internal static Process StartConsole(string folder, IDictionary<string, string> environment = null)
        {
            var psi = new ProcessStartInfo("mono", "Eltelix.WebServices.WinService.exe --console")
            {
                WorkingDirectory = folder,
                UseShellExecute = false,
                RedirectStandardInput = true,
                RedirectStandardOutput = true,
            };
            psi.EnvironmentVariables["MONO_IOMAP"] = "all";
            foreach (var pair in environment ?? new Dictionary<string, string>())
                psi.EnvironmentVariables[pair.Key] = pair.Value;
            return Process.Start(psi);
        }

        /// <summary>Reads output lines until one starts with the prefix; null when the output ends first.</summary>
        internal static string ReadLineStartingWith(Process process, string prefix)
        {
            string line;
            while ((line = process.StandardOutput.ReadLine()) != null)
            {
                if (line.StartsWith(prefix)) return line;
            }
            return null;
        }
    }
}
