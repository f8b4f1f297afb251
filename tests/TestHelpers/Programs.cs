using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;

namespace TestHelpers
{
    /// <summary>
    /// Starts the programs in bin/ with their command line, under Mono with MONO_IOMAP=all, inside the
    /// test harness ProgramHost, which logs and answers their windows. They share the test run's home
    /// folder, and so its registry and temp folders.
    /// </summary>
    public static class Programs
    {
        public static string BinFolder
        {
            get { return Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "bin")); }
        }

        /// <summary>
        /// When set, the programs get this folder as their machine registry (MONO_REGISTRY_PATH), apart from the
        /// one the test runs share.
        /// </summary>
        public static string MachineRegistry { get; set; }

        /// <summary>
        /// Runs the program and returns the windows it showed, one line each ("type|caption|text");
        /// script lines answer them (see ProgramHost). The exit code goes to exitCode.
        /// </summary>
        public static List<string> Run(string exe, IEnumerable<string> script, int timeoutSeconds, out int exitCode, params string[] arguments)
        {
            string work = Files.NewFolder();
            string log = Path.Combine(work, "windows.log"), scriptFile = Path.Combine(work, "script.txt");
            File.WriteAllLines(scriptFile, script ?? new string[0]);
            var info = new ProcessStartInfo("mono")
            {
                Arguments = "\"" + Path.Combine(BinFolder, "ProgramHost.exe") + "\" " + string.Join(" ", arguments.Select(a => "\"" + a.Replace("\"", "\\\"") + "\"")),
                UseShellExecute = false,
                WorkingDirectory = BinFolder,
            };
            info.EnvironmentVariables["MONO_IOMAP"] = "all";
            info.EnvironmentVariables["PROGRAMHOST_RUN"] = exe;
            info.EnvironmentVariables["PROGRAMHOST_LOG"] = log;
            info.EnvironmentVariables["PROGRAMHOST_SCRIPT"] = scriptFile;
            if (MachineRegistry != null) info.EnvironmentVariables["MONO_REGISTRY_PATH"] = MachineRegistry;
            using (Process process = Process.Start(info))
            {
                if (!process.WaitForExit(timeoutSeconds * 1000))
                {
                    process.Kill();
                    throw new TimeoutException(exe + " did not end within " + timeoutSeconds + " s; windows: " + (File.Exists(log) ? File.ReadAllText(log) : "none"));
                }
                exitCode = process.ExitCode;
            }
            return File.Exists(log) ? File.ReadAllLines(log).ToList() : new List<string>();
        }
    }
}
