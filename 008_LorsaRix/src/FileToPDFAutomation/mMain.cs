using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.IO.Pipes;
using System.Windows.Forms;
using LorsaRix.FileToPDFAutomation.My;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.FileToPDFAutomation
{
    /// <summary>
    /// Start, folder watching and shutdown of the PDF Automation Service. The watched folders come
    /// from HKCU\Software\LorsaRix\FPW\AutomationsList (cSettings.ReadSettings); every active folder
    /// gets one FileProcessor, which hands each new file to the converter through startAppp.
    /// </summary>
    [StandardModule]
    internal static class mMain
    {
        /// <summary>The converter that every command of this program starts, next to this exe.</summary>
        public const string CONVERTER_EXE = "LorsaRix.FileToPDFProcess.exe";

        /// <summary>The pipe on which the service listens (frmSilentClient_Load sets PipeServer.pipeName to it).</summary>
        public const string SERVICE_PIPE_NAME = "LorsaRix.FPW";

        /// <summary>The manual that Help Manual opens, next to this exe.</summary>
        public const string HELP_PDF_FILE = "PDFConverterManual.pdf";

        /// <summary>The settings read by the last subMain or subUpdateSettings; null before that.</summary>
        public static cSettings objGlobalSettings;

        /// <summary>The splash and tray form, made by Main; errors from other threads are shown on it.</summary>
        public static frmSilentClient frmMain;

        /// <summary>True between subMain and SubPauseAutomation.</summary>
        public static bool blnAutomationRunning;

        private static readonly List<FileProcessor> lstFileProcessors = new List<FileProcessor>();
        private static readonly object objLock = new object();

        /// <summary>
        /// Shows the splash form, which puts the tray icon up, starts the pipe listener and the
        /// automation in its Load, and hides itself after six seconds. The message loop runs until
        /// subShutdown ends the program. One copy runs per user: the converter starts this exe
        /// each time its settings are saved, so a copy started while another one answers on the
        /// pipe ends at once (a second copy would watch the same folders twice).
        /// </summary>
        [STAThread]
        public static void Main()
        {
            try
            {
                ProjectData.ClearProjectError();
                if (IsServiceRunning())
                {
                    return;
                }
                Application.EnableVisualStyles();
                Application.SetCompatibleTextRenderingDefault(false);
                frmMain = new frmSilentClient();
                Application.Run(frmMain);
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "mMain.Main");
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// True when a running copy of the service accepts a connection on its pipe within half a
        /// second. The probe writes nothing, and the listener ignores an empty connection.
        /// </summary>
        private static bool IsServiceRunning()
        {
            try
            {
                using (NamedPipeClientStream objPipeClient = new NamedPipeClientStream(".", SERVICE_PIPE_NAME, PipeDirection.Out))
                {
                    objPipeClient.Connect(500);
                    return true;
                }
            }
            catch (Exception)
            {
                // No server (TimeoutException) or no pipes at all: no other copy runs.
                Information.Err().Clear();
                return false;
            }
        }

        /// <summary>
        /// Starts (or restarts) the automation: stops the watchers that run, reads the settings
        /// again and watches every active folder of the automation list. A folder that cannot be
        /// watched (missing, no access) is reported once the others are watched.
        /// </summary>
        public static void subMain()
        {
            int errorLine = 10;
            try
            {
                ProjectData.ClearProjectError();
                errorLine = 20;
                SubPauseAutomation();
                errorLine = 30;
                subReadSettings();
                errorLine = 40;
                foreach (cAutomation objAutomation in objGlobalSettings.objAutomationList.dicList.Values)
                {
                    // FromText keeps only active rows; the flag is tested again in case the list
                    // was filled another way.
                    if (objAutomation.IsActive)
                    {
                        subWatchFolder(objAutomation);
                    }
                }
                errorLine = 50;
                blnAutomationRunning = true;
                errorLine = 60;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex, errorLine);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "mMain.subMain");
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Reads the settings (automation list and licence) into objGlobalSettings.
        /// </summary>
        public static void subReadSettings()
        {
            try
            {
                ProjectData.ClearProjectError();
                if (objGlobalSettings == null)
                {
                    objGlobalSettings = new cSettings();
                }
                objGlobalSettings.ReadSettings();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "mMain.subReadSettings");
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// The converter's settings were saved (UPDATE_SETTINGS on the pipe). While the automation
        /// runs, the watchers restart on the new folder list; while it is paused, only the settings
        /// are read again, and Start picks the new list up.
        /// </summary>
        public static void subUpdateSettings()
        {
            try
            {
                ProjectData.ClearProjectError();
                if (blnAutomationRunning)
                {
                    subMain();
                }
                else
                {
                    subReadSettings();
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "mMain.subUpdateSettings");
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Starts one FileProcessor on the folder of an automation row and keeps it for
        /// SubPauseAutomation.
        /// </summary>
        private static void subWatchFolder(cAutomation objAutomation)
        {
            FileProcessor objFileProcessor = null;
            try
            {
                ProjectData.ClearProjectError();
                objFileProcessor = new FileProcessor(objAutomation.SourceFolder, objAutomation.Extensions);
                objFileProcessor.Watch();
                lock (objLock)
                {
                    lstFileProcessors.Add(objFileProcessor);
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                if (objFileProcessor != null)
                {
                    try
                    {
                        objFileProcessor.Cease();
                    }
                    catch (Exception)
                    {
                    }
                }
                string strDescription = Information.Err().Description + "\r\nFolder: " + objAutomation.SourceFolder;
                long lngNumber = Information.Err().Number;
                int intLine = Information.Erl();
                ProjectData.ClearProjectError();
                subShowErrorOnUiThread(strDescription, lngNumber, intLine, "mMain.subWatchFolder");
            }
        }

        /// <summary>
        /// Stops every folder watcher. A stopped FileProcessor cannot watch again, so subMain makes
        /// new ones.
        /// </summary>
        public static void SubPauseAutomation()
        {
            try
            {
                ProjectData.ClearProjectError();
                FileProcessor[] arrFileProcessors;
                lock (objLock)
                {
                    arrFileProcessors = lstFileProcessors.ToArray();
                    lstFileProcessors.Clear();
                }
                foreach (FileProcessor objFileProcessor in arrFileProcessors)
                {
                    // A watcher that fails to stop does not keep the others running.
                    try
                    {
                        objFileProcessor.Cease();
                    }
                    catch (Exception)
                    {
                    }
                }
                blnAutomationRunning = false;
                Information.Err().Clear();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "mMain.SubPauseAutomation");
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Ends the program: the watchers stop, every form closes and is disposed (an open message
        /// box or error report too), then the process ends (Visual Basic's End), which also ends
        /// the pipe listener. End is needed because Application.Exit alone does not end Main's
        /// message loop when it is called inside a dialog's loop (a message box is open). The tray
        /// icon is removed by the caller first.
        /// </summary>
        public static void subShutdown()
        {
            try
            {
                ProjectData.ClearProjectError();
                SubPauseAutomation();
                Application.Exit();
                ProjectData.EndApp();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "mMain.subShutdown");
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Starts the converter LorsaRix.FileToPDFProcess.exe from this exe's folder with the given
        /// command line, e.g. ` "C:\in\a.docx"  "6" ` for a watched file or "0", "5", "7", "8" from
        /// the menu, and does not wait for it. Called on the UI thread and, for watched files, on
        /// thread-pool threads; a failure (no converter there) is reported from the UI thread and
        /// the service goes on.
        /// </summary>
        public static void startAppp(string strArguments)
        {
            int errorLine = 10;
            string strFile = "";
            try
            {
                ProjectData.ClearProjectError();
                errorLine = 20;
                string strFolder = GetAppFolder();
                errorLine = 30;
                strFile = Path.Combine(strFolder, CONVERTER_EXE);
                errorLine = 40;
                using (Process objProcess = new Process())
                {
                    errorLine = 50;
                    objProcess.StartInfo.FileName = strFile;
                    objProcess.StartInfo.Arguments = strArguments;
                    // The converter's folder is its working folder, so it finds its files there.
                    objProcess.StartInfo.WorkingDirectory = strFolder;
                    objProcess.StartInfo.UseShellExecute = false;
                    objProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal;
                    errorLine = 60;
                    objProcess.Start();
                }
                errorLine = 70;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex, errorLine);
                string strDescription = Information.Err().Description + "\r\nPath: " + strFile + "\r\nArguments: " + strArguments + "\r\nExists: " + Conversions.ToString(File.Exists(strFile));
                long lngNumber = Information.Err().Number;
                int intLine = Information.Erl();
                ProjectData.ClearProjectError();
                subShowErrorOnUiThread(strDescription, lngNumber, intLine, "mMain.startAppp");
            }
        }

        /// <summary>
        /// Opens PDFConverterManual.pdf from this exe's folder with its associated program. If the
        /// manual is missing, nothing opens and no message is shown.
        /// </summary>
        public static void OpenHelpPDFFile()
        {
            string strPDFFile = null;
            try
            {
                ProjectData.ClearProjectError();
                strPDFFile = Path.Combine(GetAppFolder(), HELP_PDF_FILE);
                if (MyProject.Computer.FileSystem.FileExists(strPDFFile))
                {
                    mHelper.ExecuteShell(strPDFFile);
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "mMain.OpenHelpPDFFile");
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// The folder of this exe, without a trailing separator.
        /// </summary>
        public static string GetAppFolder()
        {
            return MyProject.Application.Info.DirectoryPath;
        }

        /// <summary>
        /// Shows the error report from the splash form's message loop, once the current work is
        /// done: a watcher thread goes on at once, and subMain starts the other folders before the
        /// report of one folder waits for the user. Before the form has a window, it is shown
        /// directly.
        /// </summary>
        private static void subShowErrorOnUiThread(string strDescription, long lngNumber, int intLine, string strSubRoutine)
        {
            try
            {
                frmSilentClient frmOwner = frmMain;
                if (frmOwner != null && !frmOwner.IsDisposed && frmOwner.IsHandleCreated)
                {
                    frmOwner.BeginInvoke(new Action(() => mErrorHandling.subGlobalErrorHandler(strDescription, lngNumber, intLine, strSubRoutine)));
                }
                else
                {
                    mErrorHandling.subGlobalErrorHandler(strDescription, lngNumber, intLine, strSubRoutine);
                }
            }
            catch (Exception)
            {
                // The form is closing: the report is dropped, as the error handler itself drops
                // any failure to show it.
                Information.Err().Clear();
            }
        }
    }
}
