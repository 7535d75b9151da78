// Stands in for the .NET Framework's regasm.exe (COM registration of a .NET assembly), which Mono doesn't
// have and which has no COM to register with here. It checks that it was given a .NET assembly, reports
// what it was asked to register (its full name, the switches) on standard output and in regasm.log beside
// itself, and exits 0; a path that is no assembly exits 100 with regasm's kind of error.
// "regasm.exe --install" copies it to where 022 looks for it: the runtime's folder.
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;

namespace RegAsm
{
    public static class Program
    {
        public static int Main(string[] args)
        {
            var self = Assembly.GetExecutingAssembly().Location;
            if (args.Length == 1 && args[0] == "--install")
            {
                var target = Path.Combine(RuntimeEnvironment.GetRuntimeDirectory(), "regasm.exe");
                File.Copy(self, target, true);
                Console.WriteLine("regasm stand-in installed at " + target);
                return 0;
            }
            var path = args.FirstOrDefault(a => !IsSwitch(a));
            string line;
            int code;
            try
            {
                var name = AssemblyName.GetAssemblyName(path);
                line = $"Registered {name.FullName} from {Path.GetFullPath(path)} ({string.Join(" ", args.Where(IsSwitch))})";
                code = 0;
            }
            catch (Exception ex) when (ex is ArgumentException || ex is IOException || ex is BadImageFormatException)
            {
                line = $"RegAsm : error RA0000 : Unable to locate input assembly '{path}' or one of its dependencies.";
                code = 100;
            }
            Console.WriteLine(line);
            File.AppendAllText(Path.Combine(Path.GetDirectoryName(self), "regasm.log"), line + Environment.NewLine);
            return code;
        }

        /// <summary>A switch is "/name" or "/name:value"; a Unix path has more slashes in its first part.</summary>
        private static bool IsSwitch(string arg) => arg.StartsWith("/") && !arg.Substring(1).Split(':')[0].Contains("/");
    }
}
