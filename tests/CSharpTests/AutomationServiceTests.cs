using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Pipes;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using Microsoft.Win32;
using TestHelpers;
using Xunit;

namespace CSharpTests
{
    /// <summary>
    /// Part 008, the PDF Automation Service, started as the user (or the Run key) starts it, inside the
    /// test harness; the test plays the converter's side of the pipe and drops files into the watched
    /// folders, and the service starts the converter 010 for them.
    /// </summary>
    public class AutomationServiceTests
    {
        private const string SERVICE = "LorsaRix.FileToPDFAutomation.exe";

        /// <summary>Fresh settings with these watched folders (rows "source⇥extensions⇥output⇥active").</summary>
        private static void WatchedFolders(params string[] arrRows)
        {
            Registry.CurrentUser.DeleteSubKeyTree(@"Software\LorsaRix\FPW", false);
            using (RegistryKey objKey = Registry.CurrentUser.CreateSubKey(@"Software\LorsaRix\FPW")) objKey.SetValue("AutomationsList", string.Join("\r\n", arrRows));
        }

        /// <summary>Starts the service in the harness; the task ends with its windows when it ends.</summary>
        private static Task<List<string>> Start(params string[] arrScript)
        {
            Task<List<string>> objRun = Task.Run(() =>
            {
                int intExit;
                List<string> lstWindows = Programs.Run(SERVICE, arrScript, 180, out intExit);
                Assert.Equal(0, intExit);
                return lstWindows;
            });
            Send(null);
            // Load starts the pipe listener first, then the folder watchers.
            Thread.Sleep(3000);
            return objRun;
        }

        /// <summary>Ends the service (SHUTDOWN) if it still runs and returns the windows it showed.</summary>
        private static List<string> Stop(Task<List<string>> objRun)
        {
            if (!objRun.IsCompleted) Send("SHUTDOWN");
            Assert.True(objRun.Wait(60000), "the service did not end");
            return objRun.Result;
        }

        /// <summary>Sends a message on the service's pipe as the converter does; null only waits until it listens.</summary>
        private static void Send(string strMessage)
        {
            using (var objPipe = new NamedPipeClientStream(".", "LorsaRix.FPW", PipeDirection.Out))
            {
                objPipe.Connect(60000);
                if (strMessage != null)
                    using (var objWriter = new StreamWriter(objPipe)) objWriter.WriteLine(strMessage + "|");
            }
        }

        private static void WaitFor(string strFile)
        {
            for (int i = 0; i < 120 && !File.Exists(strFile); i++) Thread.Sleep(500);
            Assert.True(File.Exists(strFile), strFile + " was not made");
        }

        [Fact]
        public void NewFilesInActiveFoldersAreConvertedAndThePipeReloadsShowsAndEnds()
        {
            string strFolder = Files.NewFolder();
            string[] arrFolders = new[] { "In", "Idle", "Later", "Out" }.Select(n => Directory.CreateDirectory(Path.Combine(strFolder, n)).FullName).ToArray();
            string strMissing = Path.Combine(strFolder, "Missing");
            string strOut = arrFolders[3];
            // Two extensions (in capitals) are checked by the service itself, not by the watcher.
            string[] arrRows = { arrFolders[0] + "\tTXT,html\t" + strOut + "\t-1", arrFolders[1] + "\t\t" + strOut + "\t0", strMissing + "\t\t" + strOut + "\t-1" };
            WatchedFolders(arrRows);
            Task<List<string>> objRun = Start("frmErrorReport|click=Close", "frmSilentClient|icons=");
            try
            {
                foreach (string strName in new[] { "memo.txt", "~$memo.txt", "data.xyz" }) File.WriteAllText(Path.Combine(arrFolders[0], strName), "MEMO TEXT");
                File.WriteAllText(Path.Combine(arrFolders[1], "idle.txt"), "IDLE TEXT");
                WaitFor(Path.Combine(strOut, "memo.pdf"));
                Thread.Sleep(5000);
                Assert.Equal(new[] { "memo.pdf" }, Directory.GetFiles(strOut).Select(Path.GetFileName));

                WatchedFolders(arrRows.Concat(new[] { arrFolders[2] + "\t\t" + strOut + "\t-1" }).ToArray());
                Send("UPDATE_SETTINGS");
                Thread.Sleep(2000);
                File.WriteAllText(Path.Combine(arrFolders[2], "draft.tmp"), "DRAFT TEXT");
                File.WriteAllText(Path.Combine(arrFolders[2], "late.txt"), "LATE TEXT");
                WaitFor(Path.Combine(strOut, "late.pdf"));

                Send("Your PDF is ready");
                Thread.Sleep(2000);
            }
            finally
            {
                Stop(objRun);
            }
            List<string> lstWindows = objRun.Result;
            Assert.Contains("Version 1.0.0.0", lstWindows.First(w => w.StartsWith("frmSilentClient|")));
            // The tray icon, which holds the service's menu, is shown with its icon.
            Assert.Contains(lstWindows, w => w.StartsWith("frmSilentClient|") && w.EndsWith("|LorsaRix PDF Automation Service; visible; icon 16x16"));
            Assert.Contains("Folder: " + strMissing, lstWindows.Single(w => w.StartsWith("frmErrorReport|")));
            Assert.Contains("MessageBoxForm|LorsaRix PDF Automation Service|Your PDF is ready", lstWindows);
            Assert.Equal(new[] { "late.pdf", "memo.pdf" }, Directory.GetFiles(strOut).Select(Path.GetFileName).OrderBy(n => n));
        }

        [Fact]
        public void PauseStopsTheWatchingStartResumesItAndTheMenuStartsTheConverter()
        {
            string strFolder = Files.NewFolder();
            string strIn = Directory.CreateDirectory(Path.Combine(strFolder, "In")).FullName, strOut = Directory.CreateDirectory(Path.Combine(strFolder, "Out")).FullName;
            WatchedFolders(strIn + "\t\t" + strOut + "\t-1");
            // The splash holds its thread after Pause, so that Start comes some seconds later.
            Task<List<string>> objRun = Start("frmSilentClient|wait=Version|click=cmdPauseAutomation", "frmSilentClient|sleep=7000|click=cmdStartAutomation");
            try
            {
                File.WriteAllText(Path.Combine(strIn, "paused.txt"), "PAUSED TEXT");
                Thread.Sleep(9000);
                File.WriteAllText(Path.Combine(strIn, "resumed.txt"), "RESUMED TEXT");
                WaitFor(Path.Combine(strOut, "resumed.pdf"));
            }
            finally
            {
                Stop(objRun);
            }
            Assert.False(File.Exists(Path.Combine(strOut, "paused.pdf")));

            // Explorer mode, Output settings, Licence and About start the converter with 0, 5, 7 and 8.
            objRun = Start("frmSilentClient|wait=Version|click=cmdExplorerMode", "frmSilentClient|click=cmdOutputSettings", "frmSilentClient|click=cmdLicense", "frmSilentClient|click=cmdAbout");
            Dictionary<int, string> dicConverters = new Dictionary<int, string>();
            for (int i = 0; i < 60 && dicConverters.Count < 4; i++)
            {
                Thread.Sleep(500);
                foreach (string strProcess in Directory.GetDirectories("/proc").Where(d => char.IsDigit(Path.GetFileName(d)[0])))
                {
                    string strCommandLine;
                    try { strCommandLine = File.ReadAllText(Path.Combine(strProcess, "cmdline")).Replace('\0', ' '); }
                    catch (IOException) { continue; }
                    if (strCommandLine.Contains("LorsaRix.FileToPDFProcess.exe")) dicConverters[int.Parse(Path.GetFileName(strProcess))] = strCommandLine.Trim();
                }
            }
            foreach (int intPid in dicConverters.Keys) System.Diagnostics.Process.GetProcessById(intPid).Kill();
            Stop(objRun);
            Assert.Equal(new[] { "0", "5", "7", "8" }, dicConverters.Values.Select(c => c.Substring(c.LastIndexOf(' ') + 1)).OrderBy(c => c));
        }
    }
}
