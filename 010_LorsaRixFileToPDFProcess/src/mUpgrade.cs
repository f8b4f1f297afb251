/*
 * Checks a remote text file for a newer program build and offers the user a download.
 * subCheckUpgrade first asks whether a network is available. It then downloads a pipe-separated
 * record and compares its leading build number with the running file version. For a newer build it
 * shows either a Yes/No message box or, when feature notes exist, an HTML dialog built by
 * ShowHTMLUpgradeContent, and either route calls the shared download routine on Yes. Non-silent
 * calls also report a missing connection or no newer version at the end.
 */
using LorsaRix.FileToPDFHelper;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Net;
using System.Windows.Forms;
using static Microsoft.VisualBasic.Information;

namespace LorsaRix.FileToPDFProcess
{
    public  sealed class mUpgrade
    {


        /// <summary>
        /// blnSilent defaults to true, so a plain call shows something only when a newer build
        /// exists. Passing false adds the status popups at the end.
        /// </summary>
        public static void subCheckUpgrade(bool blnSilent = true)
        {

            try
            {

                Err().Clear();

                long theMostRecentVersion = 0L;
                long theCurrentVersion = 0L;
                bool tmpRecentVersion = false;
                bool blnInternetOn = true;
                bool blnInteractive = true;
                string strVersion = Constants.vbNullString;
                string strDate = Constants.vbNullString;
                WebClient webClient = null;
                string strUpgradeUrl = null;
                string strFileContent = null;
                string[] arrVersionInfo = null;
                string strFeatures = null;
                MsgBoxResult result = default(MsgBoxResult);

                // This test reflects only whether the machine has a network connection. An
                // unreachable update server is handled by the empty-download path below.
                if (IsOutsideNetworkAvailable())
                {
                    webClient = new WebClient();

                    strUpgradeUrl = "http://updates.example/fpw_versioninfo.txt";

                    strFileContent = "";

                    // Any download failure is swallowed and strFileContent stays empty, which
                    // skips the comparison. blnInternetOn stays true, so a non-silent call then
                    // reports that no new version is available.
                    try
                    {
                        strFileContent = webClient.DownloadString(strUpgradeUrl);
                    }
                    catch (Exception)
                    {
                    }
                    Err().Clear();

                    if (!Information.IsNothing(strFileContent))
                    {

                        // StrComp treats vbNullString as an empty string, so this acts as a
                        // non-empty test on the downloaded text.
                        if (Strings.StrComp(strFileContent, Constants.vbNullString, CompareMethod.Text) != 0)
                        {
                            // A record such as "120|d|v|notes" splits into four fields. 120 is the
                            // compared build number, d and v appear only in the messages, and
                            // notes fills the feature list.
                            arrVersionInfo = Strings.Split(strFileContent, "|");

                            try
                            {
                                // A non-numeric first field raises InvalidCastException and ends
                                // the whole check without any message, even when blnSilent is
                                // false. Any other exception leaves theMostRecentVersion at 0 and
                                // the check continues.
                                theMostRecentVersion = Conversions.ToLong(arrVersionInfo[0]);
                            }
                            catch (InvalidCastException)
                            {
                                return;
                            }
                            catch (Exception)
                            {
                            }

                            // Absent fields keep their initial values, so a record with only a
                            // build number still works.
                            if (arrVersionInfo.Length > 1)
                                strDate = arrVersionInfo[1];
                            if (arrVersionInfo.Length > 2)
                                strVersion = arrVersionInfo[2];
                            if (arrVersionInfo.Length > 3)
                                strFeatures = Strings.Trim(arrVersionInfo[3]);

                            Err().Clear();
                            // The update is offered only when the remote number is strictly
                            // greater, so an equal build counts as current.
                            theCurrentVersion = mFunctions.fileVersionLong();

                            if (theMostRecentVersion > theCurrentVersion)
                            {
                                tmpRecentVersion = true;

                                // With no feature notes, including a record of fewer than four
                                // fields, the plain message box is used. [DATE] in the localized
                                // text becomes the build and date, and each [LF] becomes a blank
                                // line.
                                if (Strings.StrComp(strFeatures, Constants.vbNullString, CompareMethod.Text) == 0)
                                {
                                    result = Interaction.MsgBox(Strings.Replace(Strings.Replace(mLanguages.CONST_NEW_VERSION_AVAILABLE, "[DATE]", "Build: " + strVersion + " (" + strDate + ")", 1, -1, CompareMethod.Binary), "[LF]", Constants.vbCrLf + Constants.vbCrLf, 1, -1, CompareMethod.Binary), (MsgBoxStyle)(MsgBoxStyle.YesNo | MsgBoxStyle.Question), "LorsaRix PDF Converter Process");

                                    if ((result == MsgBoxResult.Yes))
                                    {
                                        mUrl.DownloadUrl();
                                    }
                                }
                                else
                                {
                                    ShowHTMLUpgradeContent(strVersion, strDate, strFeatures);
                                }

                            }
                        }


                    }
                    webClient = null;
                }

                else
                {
                    blnInternetOn = false;

                }



                // Reached only when the check was not ended early. No network gives the
                // no-connection message; otherwise, with no newer build found, the running version
                // replaces [BUILD] in the message.
                if (blnSilent == false && blnInteractive == true)
                {
                    if (blnInternetOn == false)
                    {
                        mLicense.PopupMessage(mLanguages.CONST_NO_INTERNET_CONNECTION_AVAILABLE, "LorsaRix PDF Converter Process");
                    }
                    else if (tmpRecentVersion == false)
                    {
                        mLicense.PopupMessage(Strings.Replace(mLanguages.CONST_NO_NEW_VERSION_AVAILABLE, "[BUILD]", mFunctions.fncAppVersion(), 1, -1, CompareMethod.Binary), "LorsaRix PDF Converter Process");
                    }
                }

            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "Upgrade.CheckUpgrade");
            }
        }

        /// <summary>
        /// Returns the local network status as IsAvailable reports it. True does not prove that the
        /// update server can be reached.
        /// </summary>
        public static bool IsOutsideNetworkAvailable()
        {
            bool tmpConnectAvail = false;

            if ((My.MyProject.Computer.Network.IsAvailable == true))
            {
                tmpConnectAvail = true;
            }

            return tmpConnectAvail;
        }



        /// <summary>
        /// Builds a small HTML page from the version details and shows it in the dialog's browser
        /// control. The notes are split on CRLF, and each non-blank line becomes one encoded list
        /// item, so "A\r\n\r\nB" gives two items.
        /// </summary>
        public static void ShowHTMLUpgradeContent(string strVersion, string strDate, string strFeatures)
        {

            try
            {
                Err().Clear();

                string strContent = "";
                string[] arrContent = null;
                frmUpdates frmUpdatesInst = null;

                arrContent = Strings.Split(strFeatures, Constants.vbCrLf);
                strContent = "<html>";
                strContent += "<head>";
                strContent += "<title>New Version</title>";
                strContent += "</head>";
                strContent += "<body><font face='Arial' style='font-size: 9pt'>";
                // Version and date come from the downloaded file. They are HTML-encoded so that
                // characters such as < or & show as text instead of markup.
                strContent = strContent + "<p>Version: <b>" + WebUtility.HtmlEncode(strVersion) + " (" + WebUtility.HtmlEncode(strDate) + ")</b></p>";
                strContent += "<p>What's new in this version?";
                strContent += "<ul>";

                foreach (string strContentTemp in arrContent)
                {
                    if (Strings.StrComp(Strings.Trim(strContentTemp), Constants.vbNullString, CompareMethod.Text) != 0)
                    {
                        strContent = strContent + "<li><i>" + WebUtility.HtmlEncode(strContentTemp) + "</i></li>";
                    }
                }
                strContent += "</ul></p>";
                strContent += "</font></body>";
                strContent += "</html>";

                frmUpdatesInst = new frmUpdates();
                frmUpdatesInst.wb.DocumentText = strContent;

                frmUpdatesInst.TopMost = true;

                // Uses the same localized text as the message box, but [DATE] becomes "Build: x
                // Date: y" here instead of the bracketed date.
                frmUpdatesInst.lblProceed.Text = Strings.Replace(Strings.Replace(mLanguages.CONST_NEW_VERSION_AVAILABLE, "[DATE]", "Build: " + strVersion + " Date: " + strDate, 1, -1, CompareMethod.Binary), "[LF]", Constants.vbCrLf + Constants.vbCrLf, 1, -1, CompareMethod.Binary);


                // ShowDialog blocks until the form closes, and only a Yes result starts the
                // download.
                if (frmUpdatesInst.ShowDialog() == DialogResult.Yes)
                {
                    mUrl.DownloadUrl();

                }

            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "Upgrade.ShowHTMLUpgradeContent");
            }
        }
    }
}
