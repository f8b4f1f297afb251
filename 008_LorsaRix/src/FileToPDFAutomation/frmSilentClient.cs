/*
 * Runs a borderless splash window that doubles as the owner of the tray icon and its context menu.
 * On load it shows version information and starts a named-pipe server on a background thread. It
 * assigns menu icons, calls mMain.subMain and then hides itself after the startup timer fires,
 * leaving only the tray icon. Menu handlers forward to mMain (start, pause, shutdown, startAppp
 * with a code string) or open web pages through ExecuteShell. Most handlers follow one pattern:
 * errorLine records the last step reached, and any exception is reported to mErrorHandling with
 * that step and the handler name.
 */
using System;
using System.Diagnostics;
using System.Threading;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.FileToPDFAutomation
{
    [DesignerGenerated]
    public partial class frmSilentClient : Form
    {
        public frmSilentClient()
        {
            // Load is subscribed before InitializeComponent, so the handler is in place before the
            // form is ever shown.
            this.Load += this.frmSilentClient_Load;
            this.InitializeComponent();
            // Puts the form in the bottom-right corner of the working area. For example, a
            // 1920x1040 working area and a 489x112 form give (1431, 928). StartPosition is Manual,
            // so this position is kept. The checked context makes any overflow throw instead of
            // wrapping.
            this.SetDesktopLocation(checked(My.MyProject.Computer.Screen.WorkingArea.Width - this.Width), checked(My.MyProject.Computer.Screen.WorkingArea.Height - this.Height));
        }

        private void frmSilentClient_Load(object sender, EventArgs e)
        {
            // errorLine is passed to SetProjectError in the catch, so Information.Erl reports the
            // last step reached. If subMain throws at step 360, for instance, the license
            // visibility and Start-disable steps are skipped.
            int errorLine = 10;
            try
            {
                ProjectData.ClearProjectError();
                errorLine = 20;
                string strInfo = "";
                errorLine = 30;
                strInfo = "Version " + My.MyProject.Application.Info.Version.ToString();
                errorLine = 40;
                strInfo = strInfo + "\r\n" + My.MyProject.Application.Info.ProductName;
                errorLine = 50;
                strInfo = strInfo + "\r\n" + My.MyProject.Application.Info.Copyright;
                errorLine = 60;
                this.lblInfo.Text = strInfo;
                errorLine = 70;
                // createPipeServer is started through a parameterless ThreadStart, so its pipe
                // name and owner are passed through these static fields. They must be set before
                // the thread starts.
                PipeServer.pipeName = "LorsaRix.FPW";
                errorLine = 80;
                PipeServer.owner = this;
                errorLine = 90;
                ThreadStart pipeStart = new ThreadStart(PipeServer.createPipeServer);
                errorLine = 100;
                Thread pipeThread = new Thread(pipeStart);
                errorLine = 110;
                // The thread is STA and background, so it cannot keep the process alive once the
                // UI thread ends.
                pipeThread.SetApartmentState(ApartmentState.STA);
                errorLine = 120;
                pipeThread.IsBackground = true;
                errorLine = 130;
                pipeThread.Start();
                errorLine = 140;
                // The image keys used below are the names given to il16's images in
                // InitializeComponent. A key that is not in the list shows no image.
                this.cmsIcon.ImageList = this.il16;
                errorLine = 150;
                this.cmdStartAutomation.ImageKey = "start";
                errorLine = 160;
                this.cmdPauseAutomation.ImageKey = "pause";
                errorLine = 170;
                this.cmdShutdownAutomation.ImageKey = "stop";
                errorLine = 180;
                this.cmdExplorerMode.ImageKey = "explorermode";
                errorLine = 190;
                this.cmdOutputSettings.ImageKey = "outputsettings";
                errorLine = 200;
                this.cmdHelpManual.ImageKey = "help";
                errorLine = 210;
                // Covers the How To parent item and its children 1 through 13. Item 14 is handled
                // separately below.
                ToolStripMenuItem[] hintItems = new ToolStripMenuItem[]
                {
                    this.cmdHowTo, this.cmdHowTo1, this.cmdHowTo2, this.cmdHowTo3, this.cmdHowTo4,
                    this.cmdHowTo5, this.cmdHowTo6, this.cmdHowTo7, this.cmdHowTo8, this.cmdHowTo9,
                    this.cmdHowTo10, this.cmdHowTo11, this.cmdHowTo12, this.cmdHowTo13
                };
                foreach (ToolStripMenuItem hintItem in hintItems)
                {
                    hintItem.ImageKey = "hint";
                }
                // errorLine jumps from 210 to 350 here, so reported step numbers are not
                // contiguous.
                errorLine = 350;
                // Index 6 is the image named "hint" in il16, so item 14 ends up with the same icon
                // as the other How To items.
                this.cmdHowTo14.ImageIndex = 6;
                errorLine = 360;
                mMain.subMain();
                errorLine = 370;
                // The License menu item is hidden whenever mLicense reports an enterprise license.
                this.cmdLicense.Visible = !mLicense.IsEnterpriseLicense;
                errorLine = 380;
                // Start is disabled and Pause is left enabled after subMain. This matches the
                // state cmdStartAutomation_Click leaves after its own call to subMain.
                this.cmdStartAutomation.Enabled = false;
                errorLine = 390;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex, errorLine);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "frmSilentClient.frmSilentClient_Load");
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Maps a How To item number to a URL and opens it with ExecuteShell. Each handler from
        /// cmdHowTo1_Click to cmdHowTo14_Click passes its own number.
        /// </summary>
        public void OpenKbArticle(int intID)
        {
            int errorLine = 10;
            try
            {
                ProjectData.ClearProjectError();
                errorLine = 20;
                string strURL = "";
                errorLine = 30;
                // Each case from 1 to 14 currently assigns the same URL. An ID outside 1–14 leaves
                // strURL at its initial value, and that value is still passed to ExecuteShell.
                switch (intID)
                {
                    case 1:
                        {
                            errorLine = 40;
                            strURL = "http://www.pdfvendor.example/";
                            errorLine = 50;
                            break;
                        }
                    case 2:
                        {
                            errorLine = 60;
                            strURL = "http://www.pdfvendor.example/";
                            errorLine = 70;
                            break;
                        }
                    case 3:
                        {
                            errorLine = 80;
                            strURL = "http://www.pdfvendor.example/";
                            errorLine = 90;
                            break;
                        }
                    case 4:
                        {
                            errorLine = 100;
                            strURL = "http://www.pdfvendor.example/";
                            errorLine = 110;
                            break;
                        }
                    case 5:
                        {
                            errorLine = 120;
                            strURL = "http://www.pdfvendor.example/";
                            errorLine = 130;
                            break;
                        }
                    case 6:
                        {
                            errorLine = 140;
                            strURL = "http://www.pdfvendor.example/";
                            errorLine = 150;
                            break;
                        }
                    case 7:
                        {
                            errorLine = 160;
                            strURL = "http://www.pdfvendor.example/";
                            errorLine = 170;
                            break;
                        }
                    case 8:
                        {
                            errorLine = 180;
                            strURL = "http://www.pdfvendor.example/";
                            errorLine = 190;
                            break;
                        }
                    case 9:
                        {
                            errorLine = 200;
                            strURL = "http://www.pdfvendor.example/";
                            errorLine = 210;
                            break;
                        }
                    case 10:
                        {
                            errorLine = 220;
                            strURL = "http://www.pdfvendor.example/";
                            errorLine = 230;
                            break;
                        }
                    case 11:
                        {
                            errorLine = 240;
                            strURL = "http://www.pdfvendor.example/";
                            errorLine = 250;
                            break;
                        }
                    case 12:
                        {
                            errorLine = 260;
                            strURL = "http://www.pdfvendor.example/";
                            errorLine = 270;
                            break;
                        }
                    case 13:
                        {
                            errorLine = 280;
                            strURL = "http://www.pdfvendor.example/";
                            errorLine = 290;
                            break;
                        }
                    case 14:
                        {
                            errorLine = 300;
                            strURL = "http://www.pdfvendor.example/";
                            errorLine = 310;
                            break;
                        }
                }
                errorLine = 320;
                // ExecuteShell swallows its own exceptions, so a failed launch does not reach this
                // method's catch.
                this.ExecuteShell(strURL);
                errorLine = 330;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex, errorLine);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "AddinModule.OpenKbArticle");
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// The designer enables the timer with a 6000 ms interval. Disabling it first makes this
        /// tick run only once.
        /// </summary>
        private void timerSplash_Tick(object sender, EventArgs e)
        {
            this.timerStartup.Enabled = false;
            // Hiding the form does not remove the NotifyIcon, which is a separate component. The
            // tray menu stays available after the splash disappears.
            this.Hide();
        }

        /// <summary>
        /// Removes the tray icon. Each step has its own try, so a failing Dispose does not prevent
        /// the Refresh.
        /// </summary>
        public void DisposeIcon()
        {
            if (this.objNI != null)
            {
                try
                {
                    this.objNI.Dispose();
                }
                catch (Exception)
                {
                }
                try
                {
                    this.Refresh();
                }
                catch (Exception)
                {
                }
            }
            // Resets the VB Err object so later Err queries do not see leftover state from this
            // method.
            Information.Err().Clear();
        }

        private void LinkLabelWwwlorsarixcom_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            this.ExecuteShell("http://www.pdfvendor.example");
        }

        /// <summary>
        /// Opens a file or URL through Process.Start. Any exception is swallowed, so callers get no
        /// signal that the launch failed.
        /// </summary>
        public void ExecuteShell(string strFileorURL)
        {
            try
            {
                Process.Start(strFileorURL);
            }
            catch (Exception)
            {
            }
            Information.Err().Clear();
        }

        private void cmdShutdown_Click(object sender, EventArgs e)
        {
            int errorLine = 10;
            try
            {
                ProjectData.ClearProjectError();
                errorLine = 20;
                // The icon is disposed before subShutdown, so it is removed from the tray even if
                // subShutdown throws.
                this.objNI.Dispose();
                errorLine = 30;
                mMain.subShutdown();
                errorLine = 40;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex, errorLine);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "frmSilentClient.cmdShutdown_Click");
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// The menu state changes only after subMain returns normally. An exception jumps to the
        /// catch and leaves both items as they were.
        /// </summary>
        private void cmdStartAutomation_Click(object sender, EventArgs e)
        {
            int errorLine = 10;
            try
            {
                ProjectData.ClearProjectError();
                errorLine = 20;
                mMain.subMain();
                errorLine = 30;
                // Start and Pause are toggled as a pair, so only one of them is enabled at a time.
                this.cmdStartAutomation.Enabled = false;
                errorLine = 40;
                this.cmdPauseAutomation.Enabled = true;
                errorLine = 50;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex, errorLine);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "frmSilentClient.cmdStartAutomation_Click");
                ProjectData.ClearProjectError();
            }
        }

        private void cmdPauseAutomation_Click(object sender, EventArgs e)
        {
            int errorLine = 10;
            try
            {
                ProjectData.ClearProjectError();
                errorLine = 20;
                // Mirrors cmdStartAutomation_Click: Pause is disabled and Start re-enabled only if
                // SubPauseAutomation returns without throwing.
                mMain.SubPauseAutomation();
                errorLine = 30;
                this.cmdPauseAutomation.Enabled = false;
                errorLine = 40;
                this.cmdStartAutomation.Enabled = true;
                errorLine = 50;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex, errorLine);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "frmSilentClient.cmdPauseAutomation_Click");
                ProjectData.ClearProjectError();
            }
        }

        private void cmdExplorerMode_Click(object sender, EventArgs e)
        {
            // errorLine stays 0 until startAppp returns, so any failure inside the call is
            // reported as step 0. The same holds for the Output Settings, License and About
            // handlers.
            int errorLine = 0;
            try
            {
                ProjectData.ClearProjectError();
                // Each of these four menu handlers passes its own fixed code string to startAppp:
                // "0" here, then "5", "7" and "8".
                mMain.startAppp("0");
                errorLine = 50;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex, errorLine);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "frmSilentClient.cmdExplorerMode_Click");
                ProjectData.ClearProjectError();
            }
        }

        private void cmdOutputSettings_Click(object sender, EventArgs e)
        {
            int errorLine = 0;
            try
            {
                ProjectData.ClearProjectError();
                mMain.startAppp("5");
                errorLine = 50;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex, errorLine);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "frmSilentClient.cmdOutputSettings_Click");
                ProjectData.ClearProjectError();
            }
        }

        private void cmdLicense_Click(object sender, EventArgs e)
        {
            int errorLine = 0;
            try
            {
                ProjectData.ClearProjectError();
                mMain.startAppp("7");
                errorLine = 50;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex, errorLine);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "frmSilentClient.cmdLicense_Click");
                ProjectData.ClearProjectError();
            }
        }

        private void cmdAbout_Click(object sender, EventArgs e)
        {
            int errorLine = 0;
            try
            {
                ProjectData.ClearProjectError();
                mMain.startAppp("8");
                errorLine = 50;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex, errorLine);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "frmSilentClient.cmdAbout_Click");
                ProjectData.ClearProjectError();
            }
        }

        private void cmdHelpManual_Click(object sender, EventArgs e)
        {
            // Unlike the other menu handlers, this one has no try/catch, so an exception from
            // OpenHelpPDFFile is not routed to mErrorHandling.
            mMain.OpenHelpPDFFile();
        }

        private void cmdHowTo1_Click(object sender, EventArgs e)
        {
            // Each How To handler passes the number in its own name to OpenKbArticle, which
            // selects the matching case there.
            this.OpenKbArticle(1);
        }

        private void cmdHowTo2_Click(object sender, EventArgs e)
        {
            this.OpenKbArticle(2);
        }

        private void cmdHowTo3_Click(object sender, EventArgs e)
        {
            this.OpenKbArticle(3);
        }

        private void cmdHowTo4_Click(object sender, EventArgs e)
        {
            this.OpenKbArticle(4);
        }

        private void cmdHowTo5_Click(object sender, EventArgs e)
        {
            this.OpenKbArticle(5);
        }

        private void cmdHowTo6_Click(object sender, EventArgs e)
        {
            this.OpenKbArticle(6);
        }

        private void cmdHowTo7_Click(object sender, EventArgs e)
        {
            this.OpenKbArticle(7);
        }

        private void cmdHowTo8_Click(object sender, EventArgs e)
        {
            this.OpenKbArticle(8);
        }

        private void cmdHowTo9_Click(object sender, EventArgs e)
        {
            this.OpenKbArticle(9);
        }

        private void cmdHowTo10_Click(object sender, EventArgs e)
        {
            this.OpenKbArticle(10);
        }

        private void cmdHowTo11_Click(object sender, EventArgs e)
        {
            this.OpenKbArticle(11);
        }

        private void cmdHowTo12_Click(object sender, EventArgs e)
        {
            this.OpenKbArticle(12);
        }

        private void cmdHowTo13_Click(object sender, EventArgs e)
        {
            this.OpenKbArticle(13);
        }

        private void cmdHowTo14_Click(object sender, EventArgs e)
        {
            this.OpenKbArticle(14);
        }
    }
}
