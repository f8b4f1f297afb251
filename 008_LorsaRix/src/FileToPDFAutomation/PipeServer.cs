using System;
using System.IO;
using System.IO.Pipes;
using System.Threading;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.FileToPDFAutomation
{
    /// <summary>
    /// Listens on the local named pipe pipeName for messages from the converter. The converter
    /// (mInterProcess.subSendMessage) connects, writes one line "message|" and disconnects, so
    /// each connection carries one message. The message is handled on owner's thread:
    /// SHUTDOWN ends the program, UPDATE_SETTINGS reads the settings again and restarts the
    /// watchers, any other text is shown to the user.
    /// </summary>
    internal static class PipeServer
    {
        public const string MSG_SHUTDOWN = "SHUTDOWN";
        public const string MSG_UPDATE_SETTINGS = "UPDATE_SETTINGS";

        /// <summary>The pipe name, set before createPipeServer starts ("LorsaRix.FPW").</summary>
        public static string pipeName;

        /// <summary>The form on whose thread the messages are handled.</summary>
        public static Form owner;

        /// <summary>
        /// The listener loop, run on a background thread: one pipe server per connection, read one
        /// line, strip the "|" end mark, pass the message to owner's thread without waiting (so the
        /// next message is taken while a message box is open). A failure is reported once, then the
        /// pipe is opened again after a second until it works.
        /// </summary>
        public static void createPipeServer()
        {
            bool blnErrorReported = false;
            while (true)
            {
                try
                {
                    ProjectData.ClearProjectError();
                    string strMessage = null;
                    using (NamedPipeServerStream objPipeServer = new NamedPipeServerStream(pipeName, PipeDirection.In))
                    {
                        objPipeServer.WaitForConnection();
                        using (StreamReader objReader = new StreamReader(objPipeServer))
                        {
                            strMessage = objReader.ReadLine();
                        }
                    }
                    blnErrorReported = false;
                    // A client that connects and writes nothing gives null: nothing to do.
                    if (strMessage != null)
                    {
                        strMessage = Strings.Replace(strMessage, "|", "", 1, -1, CompareMethod.Binary);
                        Form frmOwner = owner;
                        if (frmOwner != null && !frmOwner.IsDisposed)
                        {
                            frmOwner.BeginInvoke(new Action<string>(InterProcessMessages), strMessage);
                        }
                    }
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    if (!blnErrorReported)
                    {
                        blnErrorReported = true;
                        string strDescription = Information.Err().Description;
                        long lngNumber = Information.Err().Number;
                        Form frmOwner = owner;
                        try
                        {
                            if (frmOwner != null && !frmOwner.IsDisposed && frmOwner.IsHandleCreated)
                            {
                                frmOwner.BeginInvoke(new Action(() => mErrorHandling.subGlobalErrorHandler(strDescription, lngNumber, 0, "PipeServer.createPipeServer")));
                            }
                        }
                        catch (Exception)
                        {
                        }
                    }
                    ProjectData.ClearProjectError();
                    Thread.Sleep(1000);
                }
            }
        }

        /// <summary>
        /// Handles one message on owner's thread. The tokens compare exactly, after trimming.
        /// </summary>
        public static void InterProcessMessages(string strMessage)
        {
            int errorLine = 10;
            try
            {
                ProjectData.ClearProjectError();
                errorLine = 20;
                string strCommand = Strings.Trim(strMessage);
                errorLine = 30;
                if (Operators.CompareString(strCommand, MSG_SHUTDOWN, false) == 0)
                {
                    errorLine = 40;
                    // As the Shutdown menu does: the tray icon goes first, then the program ends.
                    if (owner is frmSilentClient)
                    {
                        ((frmSilentClient)owner).DisposeIcon();
                    }
                    errorLine = 50;
                    mMain.subShutdown();
                }
                else if (Operators.CompareString(strCommand, MSG_UPDATE_SETTINGS, false) == 0)
                {
                    errorLine = 60;
                    mMain.subUpdateSettings();
                    errorLine = 70;
                    // The licence may have changed with the settings.
                    if (owner is frmSilentClient)
                    {
                        ((frmSilentClient)owner).cmdLicense.Visible = !mLicense.IsEnterpriseLicense;
                    }
                }
                else if (Operators.CompareString(strCommand, "", false) != 0)
                {
                    errorLine = 80;
                    Interaction.MsgBox(strCommand, MsgBoxStyle.Information, "LorsaRix PDF Automation Service");
                }
                errorLine = 90;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex, errorLine);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "PipeServer.InterProcessMessages");
                ProjectData.ClearProjectError();
            }
        }
    }
}
