/*
 * Copies the settings form's control values into the shared mGlobal.objGlobalSettings object,
 * saves them with WriteSettings and then closes the form. For non-personal licenses it also
 * updates startup registration and sends an UPDATE_SETTINGS message. The save runs in two phases.
 * In the first, a single try block reports any exception through mErrorHandling and returns. In
 * the second, every statement is wrapped in ResumeNext, so a failing statement is recorded and the
 * next one still runs. Checkboxes are stored as -1 when checked and 0 when not, and option-button
 * groups become small integer codes.
 */
using System;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Win32;
using LorsaRix.FileToPDFHelper;
using System.Windows.Forms;
namespace LorsaRix.FileToPDFProcess
{
	public partial class frmSettings : System.Windows.Forms.Form
	{
		/// <summary>
		/// Because of the early return in the catch block, values assigned before a failure stay in
		/// objGlobalSettings but are neither written nor followed by Close.
		/// </summary>
		private void cmdSave_Click(object sender, EventArgs e)
		{
			try {
				// The conditional already yields an int, so Conversions.ToInteger passes -1 or 0
				// through unchanged.
				mGlobal.objGlobalSettings.intPrintFileNameInHeader = Conversions.ToInteger(chkPrintFileNameInHeader.Checked ? -1 : 0);
				mGlobal.objGlobalSettings.intIncludeSubFolders = Conversions.ToInteger(chkIncludeSubFolders.Checked ? -1 : 0);
				// Any state other than optFileNameTop checked, including no button checked, stores
				// location 1.
				if (optFileNameTop.Checked) {
					mGlobal.objGlobalSettings.intPrintFileNameLocation = 0;
				} else {
					mGlobal.objGlobalSettings.intPrintFileNameLocation = 1;
				}
				mGlobal.objGlobalSettings.intShowContextMenuQuickPDF = Conversions.ToInteger(chkShowContextMenuQuickPDF.Checked ? -1 : 0);
				mGlobal.objGlobalSettings.intShowContextMenuAppendPDF = Conversions.ToInteger(chkShowContextMenuAppendPDF.Checked ? -1 : 0);
				mGlobal.objGlobalSettings.intShowContextMenuEmailPDF = Conversions.ToInteger(chkShowContextMenuEmailPDF.Checked ? -1 : 0);
				// The last branch is a fallback: if none of the first three buttons is checked,
				// intMSGChoice becomes 3.
				if (optMsgOwnPDFs.Checked) {
					mGlobal.objGlobalSettings.intMSGChoice = 0;
				} else if (optMsgOnePDF.Checked) {
					mGlobal.objGlobalSettings.intMSGChoice = 1;
				} else if (optMsgPortfolio.Checked) {
					mGlobal.objGlobalSettings.intMSGChoice = 2;
				} else {
					mGlobal.objGlobalSettings.intMSGChoice = 3;
				}

				// As with MSG, the last code, 2, is used whenever neither of the first two buttons
				// is checked.
				if (optZipOwnPDFs.Checked) {
					mGlobal.objGlobalSettings.intZIPChoice = 0;
				} else if (optZipOnePDF.Checked) {
					mGlobal.objGlobalSettings.intZIPChoice = 1;
				} else {
					mGlobal.objGlobalSettings.intZIPChoice = 2;
				}
				if (optTiFFOwnPDFs.Checked) {
					mGlobal.objGlobalSettings.intTiFFChoice = 0;
				} else {
					mGlobal.objGlobalSettings.intTiFFChoice = 1;
				}
				if (optEmailOwnPDFs.Checked) {
					mGlobal.objGlobalSettings.intEmailChoice = 0;
				} else if (optEmailOnePDF.Checked) {
					mGlobal.objGlobalSettings.intEmailChoice = 1;
				} else {
					mGlobal.objGlobalSettings.intEmailChoice = 2;
				}

				mGlobal.objGlobalSettings.intIgnorePassword = Conversions.ToInteger(chkIgnorePassword.Checked ? -1 : 0);
				mGlobal.objGlobalSettings.intEmbedPasswordProtectedPdfs = Conversions.ToInteger(chkEmbedPasswordProtectedPdfs.Checked ? -1 : 0);
				mGlobal.objGlobalSettings.intIncludeMarkup = Conversions.ToInteger(chkIncludeMarkup.Checked ? -1 : 0);

				mGlobal.objGlobalSettings.EmailOnePDFName = tbEmailOnePDFName.Text;
				mGlobal.objGlobalSettings.EmailPortfolioName = tbEmailPortfolioName.Text;

				mGlobal.objGlobalSettings.intZipFileToPDFSubfolder = Conversions.ToInteger(chkZipFileToPDFSubfolder.Checked ? -1 : 0);
				mGlobal.objGlobalSettings.intZipFileToPDFOpenFolder = Conversions.ToInteger(chkZipFileToPDFOpenFolder.Checked ? -1 : 0);
			} catch (Exception ex3) {
				ProjectData.SetProjectError(ex3);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "fSettings.cmdSave_Click");
				ProjectData.ClearProjectError();
				return;
			}

			// Clears any error state left from the first phase before the ResumeNext steps start
			// recording their own.
			ProjectData.ClearProjectError();

			ResumeNext(() => mGlobal.objGlobalSettings.DefaultTemplateWatermark = cboTemplatesWatermark.Text);
			ResumeNext(() => mGlobal.objGlobalSettings.DefaultTemplateSecurity = cboTemplatesSecurity.Text);

			ResumeNext(() => mGlobal.objGlobalSettings.intAddPageNumber = Conversions.ToInteger(chkAddPageNumber.Checked ? -1 : 0));
			// The location defaults to 0. If none of the four buttons is checked, top (0) is
			// stored. The value is assigned in its own step, so a failure while reading the
			// buttons still stores the last value computed.
			var PageNumberLocation = 0;
			ResumeNext(() => {
				if (optTop.Checked) {
					PageNumberLocation = 0;
				} else if (optBottom.Checked) {
					PageNumberLocation = 1;
				} else if (optLeft.Checked) {
					PageNumberLocation = 2;
				} else if (optRight.Checked) {
					PageNumberLocation = 3;
				}
			});
			ResumeNext(() => mGlobal.objGlobalSettings.intPageNumberLocation = PageNumberLocation);

			ResumeNext(() => mGlobal.objGlobalSettings.intAddFooterCaption = Conversions.ToInteger(chkAddFooterCaption.Checked ? -1 : 0));
			ResumeNext(() => mGlobal.objGlobalSettings.strFooterCaption = tbFooterCaption.Text);

			ResumeNext(() => mGlobal.objGlobalSettings.intFilterFileExtension = Conversions.ToInteger(chkFilterFileExtension.Checked ? -1 : 0));
			ResumeNext(() => mGlobal.objGlobalSettings.intAddBookmark = Conversions.ToInteger(chkAddBookmark.Checked ? -1 : 0));
			ResumeNext(() => mGlobal.objGlobalSettings.intWatermarkPdfFileSystem = Conversions.ToInteger(chkWatermarkPdfFileSystem.Checked ? -1 : 0));
			ResumeNext(() => mGlobal.objGlobalSettings.intWatermarkPdfEmailed = Conversions.ToInteger(chkWatermarkPdfEmailed.Checked ? -1 : 0));
			ResumeNext(() => mGlobal.objGlobalSettings.intWatermarkPdfAppended = Conversions.ToInteger(chkWatermarkPdfAppended.Checked ? -1 : 0));
			ResumeNext(() => mGlobal.objGlobalSettings.intSecurityPdfFileSystem = Conversions.ToInteger(chkSecurityPdfFileSystem.Checked ? -1 : 0));
			ResumeNext(() => mGlobal.objGlobalSettings.intSecurityPdfEmailed = Conversions.ToInteger(chkSecurityPdfEmailed.Checked ? -1 : 0));
			ResumeNext(() => mGlobal.objGlobalSettings.intSecurityPdfAppended = Conversions.ToInteger(chkSecurityPdfAppended.Checked ? -1 : 0));
			ResumeNext(() => mGlobal.objGlobalSettings.intWatermarkAutoPdf = Conversions.ToInteger(chkWatermarkAutoPdf.Checked ? -1 : 0));
			ResumeNext(() => mGlobal.objGlobalSettings.intSecurityAutoPdf = Conversions.ToInteger(chkSecurityAutoPdf.Checked ? -1 : 0));
			ResumeNext(() => mGlobal.objGlobalSettings.intPDFACompliant = Conversions.ToInteger(chkPDFACompliant.Checked ? -1 : 0));
			ResumeNext(() => mGlobal.objGlobalSettings.intPDFGrayscale = Conversions.ToInteger(chkPDFGrayscale.Checked ? -1 : 0));
			ResumeNext(() => mGlobal.objGlobalSettings.intInsertFolderTitlePage = Conversions.ToInteger(chkInsertFolderTitleInPDF.Checked ? -1 : 0));
			ResumeNext(() => mGlobal.objGlobalSettings.intDiscardMessageHeaders = Conversions.ToInteger(chkDiscardMessageHeaders.Checked ? -1 : 0));
			ResumeNext(() => mGlobal.objGlobalSettings.intDiscardEmailAddresses = Conversions.ToInteger(chkDiscardEmailAddresses.Checked ? -1 : 0));
			ResumeNext(() => mGlobal.objGlobalSettings.intEmbedUnsupportedFilesInOriginalFormat = Conversions.ToInteger(chkEmbedUnsupportedFilesInOriginalFormat.Checked ? -1 : 0));
			// Stores the value GetWordPaperSize returns for the selected index, not the raw index
			// that intNamingScheme keeps below.
			ResumeNext(() => mGlobal.objGlobalSettings.intPaperSize = mGlobal.GetWordPaperSize(cboPaperSize.SelectedIndex));
			ResumeNext(() => mGlobal.objGlobalSettings.intOriginalSize = chkUseOriginalImageSize.Checked);
			ResumeNext(() => {
				if (optOrientationPortrait.Checked) {
					mGlobal.objGlobalSettings.intPaperOrientation = 0;
				} else {
					mGlobal.objGlobalSettings.intPaperOrientation = 1;
				}
			});
			ResumeNext(() => {
				if (optionPDFOptimizationQuality.Checked) {
					mGlobal.objGlobalSettings.intPDFOptimizedFor = 0;
				} else {
					mGlobal.objGlobalSettings.intPDFOptimizedFor = 1;
				}
			});
			ResumeNext(() => mGlobal.objGlobalSettings.intEnableAutomation = Conversions.ToInteger(chkEnableAutomation.Checked ? -1 : 0));
			ResumeNext(() => {
				// FromListView takes the list view by ref, so lvFolders is copied into a local and
				// assigned back afterwards, in case the call replaced it.
				LorsaRix.FileToPDFHelper.cAutomations tempAux = mGlobal.objGlobalSettings.objAutomationList;
				ListView tempAux2 = lvFolders;
				tempAux.FromListView(ref tempAux2);
				lvFolders = tempAux2;
			});
			ResumeNext(() => mGlobal.objGlobalSettings.intNamingScheme = cboPDFNamingScheme.SelectedIndex);
			ResumeNext(() => mGlobal.objGlobalSettings.DateFormatToUse = Conversions.ToString(cboDateFormat.SelectedItem));
			// WriteSettings runs only after every field above is set. If it throws, the error is
			// recorded, and the license step and Close still run.
			ResumeNext(() => mGlobal.objGlobalSettings.WriteSettings());

			ResumeNext(() => {
				// The inner ResumeNext calls keep a failure in startup registration from
				// preventing the UPDATE_SETTINGS message.
				if (!LorsaRix.FileToPDFHelper.mLicense.IsPersonalLicense())
				{
					ResumeNext(() => {
						if (chkEnableAutomation.Checked)
						{
							mInterProcess.SetPDFAutomationAtWindowsStartup();
						}
						else
						{
							mInterProcess.RemovePDFAutomationFromWindowsStartup();
						}
					});

					ResumeNext(() => mInterProcess.subSendMessage("UPDATE_SETTINGS"));
				}
			});
			// Clears whatever error the ResumeNext steps recorded, so the form closes with no
			// error state left set.
			Information.Err().Clear();
			ResumeNext(() => Close());
		}

		/// <summary>
		/// Runs one statement and records any exception with SetProjectError instead of letting it
		/// propagate. It never clears the error, so the last recorded failure persists until
		/// Information.Err().Clear() runs.
		/// </summary>
		private static void ResumeNext(Action statement)
		{
			try {
				statement();
			} catch (Exception ex) {
				ProjectData.SetProjectError(ex);
			}
		}

		/// <summary>
		/// Closes without reading any control, leaving objGlobalSettings and the stored settings as
		/// they were.
		/// </summary>
		private void cmdExit_Click(object sender, EventArgs e)
		{
			Close();
		}

	}
}
