/*
 * Sets up the options window when it loads: a license check first, then one of four option panels
 * chosen by input mode, then tooltips. The licensing and UI blocks have separate error handlers,
 * so a licensing exception is reported and the UI setup still runs. Every panel and PDF-name box
 * starts hidden. Single-file mode then shows the TIFF, ZIP or plain single-file panel, and
 * otherwise the multiple-files panel with its list. Saved choices come from the shared
 * mMain.objUISettings, whose Read* call must run before its properties are read. SetupCaptions
 * runs last because its tooltips quote strChosenFilePathTT and the name boxes filled earlier.
 */
using LorsaRix.FileToPDFHelper;
using LorsaRix.Common.Gui;
using LorsaRix.FileToPDFProcess.My;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.FileToPDFProcess
{
	public partial class frmShellOptions : Form
	{

		private void frmShellOptions_Load(System.Object sender, System.EventArgs e)
		{
			try
			{
				// The licensing object is built from the form's product fields, with the trial
				// length copied from _trialDays.
				var objLic = new LorsaRix.Licensing.LicensingLibrary(_productCode, _productName, _webSite, string.Empty, string.Empty) {
					TrialDays = _trialDays
				};
				// The result of this first check is not used; only LicensedUser is read
				// afterwards.
				objLic.CheckLicense();
				if (!objLic.LicensedUser)
				{
					// The nag dialog is modal, owned by this form, and gets the same licensing
					// object, which is checked again once the dialog closes.
					var frm = new frmNag(objLic, @"http://lorsarix.com");
					frm.ShowDialog(this);
					// A false result from the second check asks the application to exit.
					if (!objLic.CheckLicense())
					{
						Application.Exit();
					}
					// _trialMode is cleared only if the user counts as licensed after the dialog;
					// otherwise it keeps its earlier value.
					if (objLic.LicensedUser)
					{
						_trialMode = false;
					}
				}
				else
				{
					_trialMode = false;
				}
			}
			catch (Exception ex)
			{
				GuiException.HandleException(ex);
			}

			try
			{
				Text = MyProject.Application.Info.ProductName + " - " + MyProject.Application.Info.Version.ToString();
				// A new settings object is stored on mMain; each branch below fills it with a
				// Read* call before reading any choice from it.
				mMain.objUISettings = new cUISettings();
				// An enterprise license hides the license button, purchase link and update
				// checkbox. lblPurchase is assigned again further down from blnRegistered, and
				// that later assignment decides its final visibility.
				if (LorsaRix.FileToPDFHelper.mLicense.IsEnterpriseLicense)
				{
					{
						var withBlock = cmdLicense;
						withBlock.Visible = false;
					}
					{
						var withBlock1 = lblPurchase;
						withBlock1.Visible = false;
					}
					{
						var withBlock2 = chkNewUpdate;
						withBlock2.Visible = false;
					}
				}
				// The status strip gets il16 so the ImageKey names below resolve against that
				// image list.
				st.ImageList = il16;
				tsPasswordApplied.ImageKey = "NoPassword";
				tsWatermarkApplied.ImageKey = "NoWatermark";
				tsPage.ImageKey = "PaperSetup";
				tsQueue.Text = "";
				//setup the Options bars below
				panelSingleFile.Left = 0; panelSingleFile.Top = 0; panelSingleFile.Dock = DockStyle.Fill;
				// Each panel sits at 0,0 and is docked to fill, so all four overlap in one area
				// and visibility alone decides which one shows.
				panelMultipleFiles.Left = 0; panelMultipleFiles.Top = 0; panelMultipleFiles.Dock = DockStyle.Fill;
				panelZip.Left = 0; panelZip.Top = 0; panelZip.Dock = DockStyle.Fill;
				panelTIFF.Left = 0; panelTIFF.Top = 0; panelTIFF.Dock = DockStyle.Fill;

				// All panels and all four PDF-name boxes are hidden here; each branch below makes
				// only its own panel visible.
				var withBlock3 = panelMultipleFiles;
				withBlock3.Visible = false;
				{
					var withBlock4 = panelSingleFile;
					withBlock4.Visible = false;
				}
				{
					var withBlock5 = panelZip;
					withBlock5.Visible = false;
				}
				{
					var withBlock6 = panelTIFF;
					withBlock6.Visible = false;
				}
				{
					var withBlock7 = tbOnePDFName;
					withBlock7.Visible = false;
				}
				{
					var withBlock8 = tbSinglePDFName;
					withBlock8.Visible = false;
				}
				{
					var withBlock9 = tbOnePDFNameZIP;
					withBlock9.Visible = false;
				}
				{
					var withBlock10 = tbOnePDFNameTIFF;
					withBlock10.Visible = false;
				}
				// The purchase link shows unless registered, and Save is enabled only while
				// blnEval is true.
				lblPurchase.Visible = !LorsaRix.FileToPDFHelper.mLicense.blnRegistered;
				cmdSave.Enabled = LorsaRix.FileToPDFHelper.mLicense.blnEval;
				// When blnEval is false, the multiple-files warning label explains why Save is
				// disabled.
				if (!LorsaRix.FileToPDFHelper.mLicense.blnEval)
				{
					lblWarningMultiple.Text = "The 30 days trial has expired!" + "\r\n" + "If you have a license key, click 'License...' button to unlock" + "\r\n" + "Click 'Purchase' link above to purchase a license.";
				}
				//#Region "Single File(s)"
				var strMergeFile = "";
				// Assigned only in the single-file branch.
				string strInputFileName;
				if (mMain.blnSingleFileMode)
				{
					// Takes the first entry of dicFiles. First throws on an empty dictionary,
					// which would land in the catch below and skip the rest of the setup.
					KeyValuePair<string, LorsaRix.FileToPDFHelper.mMain.cFileInfo> singleFileInfo = LorsaRix.FileToPDFHelper.mMain.PDFParameters.dicFiles.First();
					strInputFileName = singleFileInfo.Key;
					strMergeFile = LorsaRix.FileToPDFHelper.mFileHandling.GetFileNameWithoutExtension(strInputFileName) + ".pdf";
					strChosenFilePathTT = strInputFileName;
					// If the helper returns "report", the text reads SubFolder 'report'. The same
					// label goes on the single, ZIP and TIFF subfolder options, so whichever panel
					// shows carries it.
					string strSingleFolder = "SubFolder '" + LorsaRix.FileToPDFHelper.mFileHandling.GetFileNameWithoutExtension(strInputFileName) + "'";
					optSingleXSubFolder.Text = strSingleFolder;
					optMultipleSeparateXSubFolderZIP.Text = strSingleFolder;
					optMultipleOnePDFXSubfolderZIP.Text = strSingleFolder;
					optMultipleSeparateXSubFolderTIFF.Text = strSingleFolder;
					optMultipleOnePDFXSubfolderTIFF.Text = strSingleFolder;
					// The TIFF flag is tested before the ZIP flag, so if both are set the TIFF
					// panel wins; with neither set, the plain single-file panel is used.
					if (mMain.blnMultiPagesTiffFile)
					{
						// Must run before TiffFile_Choice is read.
						mMain.objUISettings.ReadUITiffFile();
						tbOnePDFNameTIFF.Text = strMergeFile;
						// Appends the file name and page count, for example " (scan.tif - 12)".
						lblTIFF.Text = lblTIFF.Text + " (" + LorsaRix.FileToPDFHelper.mFileHandling.fncGetFileName(strInputFileName) + " - " + Conversions.ToString(mMain.intMultiPagesCount) + ")";
						panelTIFF.Visible = true;
						// Values 0–3 pick the Separate options and 4–7 the OnePDF options. Any
						// other value leaves no option checked.
						switch (mMain.objUISettings.TiffFile_Choice)
						{
							case 0:
								optMultipleSeparatePDFSameFolderTIFF.Checked = true;
								break;
							case 1:
								optMultipleSeparateXSubFolderTIFF.Checked = true;
								break;
							case 2:
								optMultipleSeparateEmailAttachmentTIFF.Checked = true;
								break;
							case 3:
								optMultipleSeparateCustomFolderTIFF.Checked = true;
								break;
							case 4:
								optMultipleOnePDFSameFolderTIFF.Checked = true;
								break;
							case 5:
								optMultipleOnePDFXSubfolderTIFF.Checked = true;
								break;
							case 6:
								optMultipleOnePDFEmailAttachmentTIFF.Checked = true;
								break;
							case 7:
								optMultipleOnePDFCustomFolderTIFF.Checked = true;
								break;
						}
					}
					else if (mMain.blnZipFile)
					{
						mMain.objUISettings.ReadUIZipFile();
						tbOnePDFNameZIP.Text = strMergeFile;
						lblZip.Text = lblZip.Text + " (" + LorsaRix.FileToPDFHelper.mFileHandling.fncGetFileName(strInputFileName) + ")";
						panelZip.Visible = true;
						// Same 0–7 mapping as the TIFF panel, applied to the ZIP options.
						switch (mMain.objUISettings.ZipFile_Choice)
						{
							case 0:
								optMultipleSeparatePDFSameFolderZIP.Checked = true;
								break;
							case 1:
								optMultipleSeparateXSubFolderZIP.Checked = true;
								break;
							case 2:
								optMultipleSeparateEmailAttachmentZIP.Checked = true;
								break;
							case 3:
								optMultipleSeparateCustomFolderZIP.Checked = true;
								break;
							case 4:
								optMultipleOnePDFSameFolderZIP.Checked = true;
								break;
							case 5:
								optMultipleOnePDFXSubfolderZIP.Checked = true;
								break;
							case 6:
								optMultipleOnePDFEmailAttachmentZIP.Checked = true;
								break;
							case 7:
								optMultipleOnePDFCustomFolderZIP.Checked = true;
								break;
						}
					}
					else
					{
						mMain.objUISettings.ReadUISingleFile();
						tbSinglePDFName.Text = strMergeFile;
						lblSingle.Text = lblSingle.Text + " (" + LorsaRix.FileToPDFHelper.mFileHandling.fncGetFileName(strInputFileName) + ")";
						panelSingleFile.Visible = true;
						// The single-file panel has only five options, 0–4, and here 4 is the
						// email option. Other values check nothing.
						switch (mMain.objUISettings.SingleFile_Choice)
						{
							case 0:
								optSingleSameFolder.Checked = true;
								break;
							case 1:
								optSingleConvertedSubFolder.Checked = true;
								break;
							case 2:
								optSingleXSubFolder.Checked = true;
								break;
							case 3:
								optSingleCustomFolder.Checked = true;
								break;
							case 4:
								optSingleAsEmailAttachment.Checked = true;
								break;
						}
					}
					//Hide lvFiles when we have a single file. Might show it later to have additional options
					tlpMain.Controls.Remove(tlpFiles);
					// Removing tlpFiles from tlpMain takes it out of the layout, and it is also
					// hidden.
					tlpFiles.Visible = false;

					//Remove the divider. Not show it
					tlpMain.Controls.Remove(lblDivider);
					// The divider is removed and hidden in the same way.
					lblDivider.Visible = false;

					// A single 540-wide column fits the fixed 550-wide dialog set below.
					tlpMain.ColumnCount = 1;
					tlpMain.ColumnStyles[0].Width = 540;

					this.FormBorderStyle = FormBorderStyle.FixedDialog;
					this.Width = 550;
					// Height is the sum of tlpLeft's first three row heights, plus the status
					// strip, plus 100, rounded. For example, rows of 100, 200 and 150 with a 22
					// strip give 572.
					this.Height = (int)System.Math.Round(tlpLeft.RowStyles[0].Height + tlpLeft.RowStyles[1].Height + tlpLeft.RowStyles[2].Height + st.Height + 100f);

					this.SizeGripStyle = SizeGripStyle.Hide;

					//Hide status bar queue 
					tsQueue.Visible = false;
					// The fixed dialog gets no sizing grip on the strip either.
					st.GripStyle = ToolStripGripStyle.Hidden;
					st.SizingGrip = false;
					//#End Region
				}
				else
				{

					//#Region "Multiple File(s)"
					if (LorsaRix.FileToPDFHelper.mMain.PDFParameters.dicFiles.Count == 0 & !mMain.blnEmptyCommand)
					{
						// This is shown only when no files were accepted and the command was not
						// empty. `&` evaluates both sides.
						lblIssue.Text = "Unsupported file(s)";
					}
					if (LorsaRix.FileToPDFHelper.mMain.PDFParameters.dicFiles.Count > 0)
					{
						// The first queued file becomes the reference path for the tooltips. With
						// an empty queue, strChosenFilePathTT keeps whatever value it had.
						strChosenFilePathTT = System.Linq.Enumerable.First<System.Collections.Generic.KeyValuePair<string, LorsaRix.FileToPDFHelper.mMain.cFileInfo>>((LorsaRix.FileToPDFHelper.mMain.PDFParameters.dicFiles)).Key;
					}

					// Must run before the merged name, choice, column widths and form size are
					// read.
					mMain.objUISettings.ReadUIMultipleFiles();

					strMergeFile = mMain.objUISettings.MultipleFiles_MergedDocName;
					// An empty saved name falls back to "MergedDocuments.pdf"; a binary StrComp
					// result of 0 means an exact match with "".
					if (Strings.StrComp(strMergeFile, "", CompareMethod.Binary) == 0) { strMergeFile = "MergedDocuments.pdf"; }
					tbOnePDFName.Text = strMergeFile;

					// Same 0–7 mapping as the ZIP and TIFF panels: 0–3 Separate, 4–7 OnePDF.
					switch (mMain.objUISettings.MultipleFiles_Choice)
					{
						case 0:
							optMultipleSeparatePDFSameFolder.Checked = true;
							break;
						case 1:
							optMultipleSeparateConvertedSubFolder.Checked = true;
							break;
						case 2:
							optMultipleSeparateEmailAttachment.Checked = true;
							break;
						case 3:
							optMultipleSeparateCustomFolder.Checked = true;
							break;
						case 4:
							optMultipleOnePDFSameFolder.Checked = true;
							break;
						case 5:
							optMultipleOnePDFConvertedSubfolder.Checked = true;
							break;
						case 6:
							optMultipleOnePDFEmailAttachment.Checked = true;
							break;
						case 7:
							optMultipleOnePDFCustomFolder.Checked = true;
							break;
					}

					int intColName = mMain.objUISettings.MultipleFiles_Col_Name;
					int intColFolder = mMain.objUISettings.MultipleFiles_Col_Folder;
					int intColSize = mMain.objUISettings.MultipleFiles_Col_Size;
					int intColMod = mMain.objUISettings.MultipleFiles_Col_Modified;

					// A saved width of 0 counts as unset and gets a default: 200 for name, folder
					// and modified, 100 for size.
					if (intColName == 0) { intColName = 200; }
					if (intColFolder == 0) { intColFolder = 200; }
					if (intColSize == 0) { intColSize = 100; }
					if (intColMod == 0) { intColMod = 200; }


					// Columns are added as name, size, modified, folder, and each Tag repeats its
					// key. The folder column comes last even though its width was read second.
					lvFiles.Columns.Add("colFileName", "File Name", intColName).Tag = "colFileName";
					lvFiles.Columns.Add("colSize", "Size", intColSize).Tag = "colSize";
					lvFiles.Columns.Add("colModified", "Modfied", intColMod).Tag = "colModified";
					lvFiles.Columns.Add("colFolder", "Source Folder", intColFolder).Tag = "colFolder";


					//Set the form size
					int intWidth = mMain.objUISettings.Form_Width;
					int intHeight = mMain.objUISettings.Form_Height;
					// The saved size is raised to at least 800×500; a saved 640×900 becomes
					// 800×900.
					if (intWidth < 800) { intWidth = 800; }
					if (intHeight < 500) { intHeight = 500; }
					this.Width = intWidth;
					this.Height = intHeight;

					// Runs only after the columns exist, so the rows have columns to fill.
					ShowFiles();


					//sort
					if (m_SortingColumn != null)
					{
						ListView lvSort = lvFiles;
						// The sort is reapplied only when a sorting column is already set. The
						// list view and column are passed by ref through a local, which is copied
						// back into lvFiles afterwards.
						LorsaRix.FileToPDFHelper.mListViewFunctions.lvwBooks_ColumnClick(ref lvSort, ref m_SortingColumn, m_SortingColumn.Index);
						lvFiles = lvSort;
					}

					panelMultipleFiles.Visible = true;
					// The status strip's queue text comes from GetFilesDisplay once the list is
					// filled.
					tsQueue.Text = GetFilesDisplay();
					//#End Region
				}
				// Any nonzero saved value checks the box.
				chkShowOutput.Checked = mMain.objUISettings.intShow_Output_Folder != 0;

				// Runs last so the tooltips quote the name boxes and the reference path set above.
				ApplyDefaultTemplatesToPDFParameters();
				SetupCaptions();
			}
			catch (Exception ex)
			{
				// The exception is recorded in the VB error state so Err() can report its
				// description and number. These go to the global handler with the method name, and
				// the error state is then cleared.
				ProjectData.SetProjectError(ex);
				LorsaRix.FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmShellOptions.frmShellOptions_Load");
				ProjectData.ClearProjectError();
			}
		}

		/// <summary>
		/// Sets every tooltip. Those naming a folder or file are built at call time from
		/// strChosenFilePathTT and the current name-box text, so the text is fixed as of this call.
		/// </summary>
		private void SetupCaptions()
		{
			try
			{
				string strFolder = "";
				string strFile = "";

				//Workout the foleder
				strFolder = LorsaRix.FileToPDFHelper.mFileHandling.fncGetFolderPath(strChosenFilePathTT);
				// Both parts come from strChosenFilePathTT. In multiple-files mode that is the
				// first queued file, so the "same folder" tooltips name that file's folder.
				strFile = LorsaRix.FileToPDFHelper.mFileHandling.GetFileNameWithoutExtension(strChosenFilePathTT);

				// Tooltips for the queue buttons and list.
				TT.SetToolTip(cbAdd, "Add files from disk To the queue For PDF conversion");
				TT.SetToolTip(cbRemove, "Remove the selected files from the queue");
				TT.SetToolTip(cbUp, "Move the selected files up one level In the queue");
				TT.SetToolTip(cbDown, "Move the selected files down one level In the queue");
				TT.SetToolTip(lvFiles, "The queue list With the chosen files For PDF conversion");


				TT.SetToolTip(cmdSecurity, "Click this To apply security features To PDF output such As Password, PDF restrictions etc.");
				TT.SetToolTip(cmdWatermark, "Click this To apply watermark text Or logo To your PDF output");

				TT.SetToolTip(llRemoveSecurity, "Remove the security features from this PDF Action Plan");
				TT.SetToolTip(llRemoveWatermark, "Remove the watermark features from this PDF Action Plan");



				TT.SetToolTip(cmdSettings, "Click this To control PDF output And tweak settings");
				TT.SetToolTip(cmdAbout, "Click this To show the About dialog box");
				TT.SetToolTip(cmdLicense, "Click this To show the license dialog information");
				TT.SetToolTip(cmdSave, "Click this To Continue With the Action Plan");
				TT.SetToolTip(cmdExit, "Cancel this Action plan And Exit the Application");
				TT.SetToolTip(chkShowOutput, "Check this Option To show the Output folder that contains the newly produced PDFs");

				TT.SetToolTip(lblHomePage, "Click To go To the product webpage Of LorsaRix PDF Converter - http://www.lorsarix.com/");
				TT.SetToolTip(lblFAQs, "Click to go to the KB articles site for LorsaRix PDF Converter - http://www.lorsarix.com/");
				TT.SetToolTip(lblHelp, "Click to open the 'Help Manual' for LorsaRix PDF Converter");
				TT.SetToolTip(lblPurchase, "Click to purchase a License of LorsaRix PDF Converter - http://www.lorsarix.com/");

				//====> PDF SINGLE FILE =======
				TT.SetToolTip(optSingleSameFolder, "Choose this to output the PDF '" + mSupportingFunctions.EnsurePDFExtension(tbSinglePDFName.Text) + "' in the same folder '" + strFolder + "'");
				TT.SetToolTip(tbSinglePDFName, "Customize the PDF output file name");


				// The box text goes through EnsurePDFExtension. The folder goes through
				// fncClearEndSlash before a backslash and "Converted" are appended.
				TT.SetToolTip(optSingleConvertedSubFolder, "Choose this to output the PDF '" + mSupportingFunctions.EnsurePDFExtension(tbSinglePDFName.Text) + "' in '" + mPDFMerger.fncClearEndSlash(strFolder) + "\\Converted' subfolder");

				// The subfolder named here is strFile, the same name put into the SubFolder option
				// labels during load.
				TT.SetToolTip(optSingleXSubFolder, "Choose this to output the PDF '" + mSupportingFunctions.EnsurePDFExtension(tbSinglePDFName.Text) + "' in '" + mPDFMerger.fncClearEndSlash(strFolder) + "\\" + strFile + "' subfolder");

				TT.SetToolTip(optSingleCustomFolder, "Choose this to output the PDF in a Custom folder location of your choosing");

				TT.SetToolTip(optSingleAsEmailAttachment, "Choose this to Email '" + mSupportingFunctions.EnsurePDFExtension(tbSinglePDFName.Text) + "' as Attachment");




				//====> PDF MULTIPLE FILES =======
				TT.SetToolTip(optMultipleSeparatePDFSameFolder, "Choose this to output the PDF of each of chosen file in the same folder '" + strFolder + "'");

				// The multiple-files tooltips use the same folder as the single-file ones, taken
				// from the reference path.
				TT.SetToolTip(optMultipleSeparateConvertedSubFolder, "Choose this to output the PDF of each of chosen file in the  '" + mPDFMerger.fncClearEndSlash(strFolder) + "\\Converted' subfolder");

				TT.SetToolTip(optMultipleSeparateEmailAttachment, "Choose this to Email each of the chosen file as PDF attachments");

				TT.SetToolTip(optMultipleSeparateCustomFolder, "Choose this to output the PDFs of all the chosen files to a Custom folder location of your choosing");

				// The one-PDF tooltips quote tbOnePDFName, which holds the saved or default merged
				// name.
				TT.SetToolTip(optMultipleOnePDFSameFolder, "Choose this to output One PDF '" + mSupportingFunctions.EnsurePDFExtension(tbOnePDFName.Text) + "' file in the same folder '" + strFolder + "'");


				TT.SetToolTip(optMultipleOnePDFConvertedSubfolder, "Choose this to output One PDF '" + mSupportingFunctions.EnsurePDFExtension(tbOnePDFName.Text) + "' file in '" + mPDFMerger.fncClearEndSlash(strFolder) + "\\Converted' subfolder");

				TT.SetToolTip(optMultipleOnePDFEmailAttachment, "Choose this to Email One PDF '" + mSupportingFunctions.EnsurePDFExtension(tbOnePDFName.Text) + "' file as Attachment");

				TT.SetToolTip(optMultipleOnePDFCustomFolder, "Choose this to output the One PDF file in a Custom folder location of your choosing");

				TT.SetToolTip(tbOnePDFName, "Customize the One PDF output file name");

				//====> ZIP FILES =======
				TT.SetToolTip(optMultipleSeparatePDFSameFolderZIP, "Choose this to output the PDF of each of the file of the ZIP in the same folder '" + strFolder + "'");

				// ZIP tooltips use strFile as the subfolder and tbOnePDFNameZIP for the one-PDF
				// name.
				TT.SetToolTip(optMultipleSeparateXSubFolderZIP, "Choose this to output the PDF of each of the file of the ZIP in the  '" + mPDFMerger.fncClearEndSlash(strFolder) + "\\" + strFile + "' subfolder");

				TT.SetToolTip(optMultipleSeparateEmailAttachmentZIP, "Choose this to Email each of the file of the ZIP as PDF attachments");

				TT.SetToolTip(optMultipleSeparateCustomFolderZIP, "Choose this to output the PDFs of all the files of the ZIP to a Custom folder location of your choosing");

				TT.SetToolTip(optMultipleOnePDFSameFolderZIP, "Choose this to output One PDF '" + mSupportingFunctions.EnsurePDFExtension(tbOnePDFNameZIP.Text) + "' file of the ZIP in the same folder '" + strFolder + "'");

				TT.SetToolTip(optMultipleOnePDFXSubfolderZIP, "Choose this to output One PDF '" + mSupportingFunctions.EnsurePDFExtension(tbOnePDFNameZIP.Text) + "' file of the ZIP in '" + mPDFMerger.fncClearEndSlash(strFolder) + "\\" + strFile + "' subfolder");

				TT.SetToolTip(optMultipleOnePDFEmailAttachmentZIP, "Choose this to Email One PDF '" + mSupportingFunctions.EnsurePDFExtension(tbOnePDFNameZIP.Text) + "' file of the ZIP as Attachment");

				TT.SetToolTip(optMultipleOnePDFCustomFolderZIP, "Choose this to output the One PDF file of the ZIP in a Custom folder location of your choosing");

				TT.SetToolTip(tbOnePDFNameZIP, "Customize the One PDF output file name of the ZIP");

				//====> TIFF FILES with multipage =======
				TT.SetToolTip(optMultipleSeparatePDFSameFolderTIFF, "Choose this to output the PDF of each of the TIFF page in the same folder '" + strFolder + "'");

				// TIFF tooltips follow the ZIP pattern, using tbOnePDFNameTIFF for the one-PDF
				// name.
				TT.SetToolTip(optMultipleSeparateXSubFolderTIFF, "Choose this to output the PDF of each of the TIFF page in the  '" + mPDFMerger.fncClearEndSlash(strFolder) + "\\" + strFile + "' subfolder");

				TT.SetToolTip(optMultipleSeparateEmailAttachmentTIFF, "Choose this to Email each of the TIFF page as PDF attachments");

				TT.SetToolTip(optMultipleSeparateCustomFolderTIFF, "Choose this to output the PDFs of all the TIFF pages to a Custom folder location of your choosing");

				TT.SetToolTip(optMultipleOnePDFSameFolderTIFF, "Choose this to output One PDF '" + mSupportingFunctions.EnsurePDFExtension(tbOnePDFNameTIFF.Text) + "' file of the TIFF in the same folder '" + strFolder + "'");

				TT.SetToolTip(optMultipleOnePDFXSubfolderTIFF, "Choose this to output One PDF '" + mSupportingFunctions.EnsurePDFExtension(tbOnePDFNameTIFF.Text) + "' file of the TIFF in '" + mPDFMerger.fncClearEndSlash(strFolder) + "\\" + strFile + "' subfolder");

				TT.SetToolTip(optMultipleOnePDFEmailAttachmentTIFF, "Choose this to Email One PDF '" + mSupportingFunctions.EnsurePDFExtension(tbOnePDFNameTIFF.Text) + "' file of the TIFF as Attachment");

				TT.SetToolTip(optMultipleOnePDFCustomFolderTIFF, "Choose this to output the One PDF file of the TIFF in a Custom folder location of your choosing");

				TT.SetToolTip(tbOnePDFNameTIFF, "Customize the One PDF output file name of the TIFF");

			}
			catch (Exception ex)
			{
				// Same error reporting as the load handler, under this method's name.
				ProjectData.SetProjectError(ex);
				LorsaRix.FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmShellOptions.SetupCaptions");
				ProjectData.ClearProjectError();
			}
		}
	}
}
