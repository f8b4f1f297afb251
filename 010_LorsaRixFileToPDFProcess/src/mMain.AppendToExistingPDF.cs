/*
 * Lets the user pick an existing PDF and appends the queued input files to it, then runs the
 * conversion through the progress form. Default watermark and security templates are loaded into
 * PDFParameters when their names are set. The chosen target PDF, the append flag and the target's
 * folder are then written into the shared PDFParameters state before the progress form opens. In
 * single-file mode, a zip, MSG or EML input is first unpacked into a temporary subfolder, which is
 * deleted once the progress form closes. Any exception goes to the global error handler together
 * with the last recorded LineOfCode.
 */
#pragma warning disable
using LorsaRix.FileToPDFHelper;
using LorsaRix.FileToPDFProcess.My;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic.FileIO;
using Microsoft.VisualBasic.MyServices;
using Microsoft.VisualBasic.MyServices.Internal;
using System;
using System.Collections.Generic;
using System.Drawing.Imaging;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Runtime.Versioning;
using System.Windows.Forms;
using static LorsaRix.FileToPDFHelper.mGlobal;
using static LorsaRix.FileToPDFHelper.mMain;

namespace LorsaRix.FileToPDFProcess {
    public sealed partial class mMain
    {
		private static void AppendToExistingPDF()
        {
			// LineOfCode is updated before each step so that the catch block can pass the last
			// value reached to SetProjectError, from which Information.Erl reports it to the error
			// handler.
			int LineOfCode = 0;
			try
			{
				LineOfCode = 10;
				ProjectData.ClearProjectError();

				LineOfCode = 20;
				string sFilePath = "";
				LineOfCode = 30;
				string sExistingFilePath = "";
				LineOfCode = 40;
				string sPDFTempFile = "";
				LineOfCode = 50;
				string sFileName = "";
				LineOfCode = 60;

				LineOfCode = 70;
				bool blnFileOK = true;
				LineOfCode = 80;
				OpenFileDialog ofdPDF = new OpenFileDialog();
				LineOfCode = 90;
				string sOuputFolder = "";
				LineOfCode = 100;
				string sTemplateFile = "";
				LineOfCode = 110;
				// A blank or whitespace-only template name skips loading. Otherwise the name is
				// joined to the templates folder, with its trailing slash removed first, plus the
				// .wprofile extension: folder "C:\T\" and name "Std" give "C:\T\Std.wprofile".
				if (Operators.CompareString(Strings.Trim(mGlobal.objGlobalSettings.DefaultTemplateWatermark), "", false)!=0)
                {
					LineOfCode = 120;
					sTemplateFile = mPDFMerger.fncClearEndSlash(mGlobal.GetTemplatesFolder()) + "\\" + mGlobal.objGlobalSettings.DefaultTemplateWatermark + ".wprofile";
					LineOfCode = 130;
					PDFParameters.PDFWatermark = mTemplatesWatermark.LoadTemplateWatermark(sTemplateFile);
					LineOfCode = 140;
				}
				LineOfCode = 150;
				// The security template follows the same pattern with the .sprofile extension and
				// reuses sTemplateFile.
				if (Operators.CompareString(Strings.Trim(mGlobal.objGlobalSettings.DefaultTemplateSecurity), "", false)!=0)
                {
					LineOfCode = 160;
					sTemplateFile = mPDFMerger.fncClearEndSlash(mGlobal.GetTemplatesFolder()) + "\\" + mGlobal.objGlobalSettings.DefaultTemplateSecurity + ".sprofile";
					LineOfCode = 170;
					PDFParameters.PDFSecurity = mTemplatesSecurity.LoadTemplateSecurity(sTemplateFile);
					LineOfCode = 180;
				}
				LineOfCode = 190;
				// This runs after both templates are loaded, so the check sees the watermark and
				// security values just set.
				blnPasswordOrWatermarkAction = IsPasswordProtectOrWatermarkRequired();
				LineOfCode = 200;
				// Single-file mode reads the first dictionary key. An empty dictionary makes
				// First() throw, which ends in the catch block.
				if (blnSingleFileMode)
                {
					LineOfCode = 210;
					cFileInfo oFileInfo;
					sFilePath = PDFParameters.dicFiles.First().Key;

					LineOfCode = 220;
					sFileName = mFileHandling.GetFileNameWithoutExtension(sFilePath);
					LineOfCode = 230;
					oFileInfo = PDFParameters.dicFiles[sFilePath];

					LineOfCode = 240;
					ofdPDF.FileName = "";
					LineOfCode = 250;
					ofdPDF.Filter = "PDF files (*.pdf)|*.pdf";
					LineOfCode = 260;
					if (ofdPDF.ShowDialog() == DialogResult.OK)
                    {
						LineOfCode = 270;
						sExistingFilePath = ofdPDF.FileName;
						LineOfCode = 280;
						// If the chosen file is in use, the user is messaged and blnFileOK is
						// cleared, so the progress form never runs. The append settings below are
						// still written.
						if (mFileHandling.IsFileInUse(sExistingFilePath))
                        {
							LineOfCode = 290;
							mInterProcess.subSendMessage("The chosen PDF file '" + sExistingFilePath + "' is already in used by another process. Close the program using it and try again.");
							LineOfCode = 300;
							sOuputFolder = "";
							LineOfCode = 310;
							blnFileOK = false;
							LineOfCode = 320;
						}
						LineOfCode = 330;
						PDFParameters.blnAppendToExistingPDF = true;
						LineOfCode = 340;
						PDFParameters.ExistingPDFFile = sExistingFilePath;
						LineOfCode = 350;
						sOuputFolder = mFileHandling.fncGetFolderPath(sExistingFilePath);
						LineOfCode = 360;
					}
                    else
                    {
						// Cancelling the dialog clears blnFileOK, so nothing is processed.
						LineOfCode = 370;
						sOuputFolder = "";
						LineOfCode = 380;
						blnFileOK = false;
						LineOfCode = 390;
					}
					LineOfCode = 400;
					// Unpacking is skipped only in NoAttachmentsPrintFile mode.
					if (!(PDFParameters.PDFExportMode == enPDFExportMode.NoAttachmentsPrintFile))
                    {
						LineOfCode = 410;
						int intMSGEMLCount = 0;
						LineOfCode = 420;
						// A zip input keeps its dictionary entry under the same key. Only its
						// attachments folder is pointed at the extracted temp subfolder.
						if (mWordAutomation.IsZipFile(sFilePath))
                        {
							LineOfCode = 430;
							sPDFTempFile = mPDFMerger.fncClearEndSlash(mFileHandling.GetTempSubFolder());
							LineOfCode = 440;
							mWordAutomation.ExtractZipFile(sFilePath, sPDFTempFile, enPDFExportMode.AllAttachmentsPrintFile, false);
							LineOfCode = 450;
							oFileInfo.AttachmentsFolder = sPDFTempFile;
							LineOfCode = 460;
						}
						LineOfCode = 470;
						if (mWordAutomation.IsMsgFile(sFilePath))
                        {
							LineOfCode = 480;
							// The entry is removed under the original path because extraction
							// returns a new source path. Below, the entry is re-added under that
							// new key unless that key is already queued.
							PDFParameters.dicFiles.Remove(sFilePath);
							LineOfCode = 490;
							sPDFTempFile = mPDFMerger.fncClearEndSlash(mFileHandling.GetTempSubFolder());
							LineOfCode = 500;
							// sPDFTempFile is passed by ref, so the extraction can change the
							// folder. intMSGEMLCount receives the count tested next.
							sFilePath = mWordAutomation.ExtractMSGFile3(sFilePath, ref sPDFTempFile, enPDFExportMode.AllAttachmentsPrintFile, false, ref intMSGEMLCount);
							LineOfCode = 510;
							// The attachments folder is attached only when intMSGChoice is not 2
							// and the count is above zero.
							if (objGlobalSettings.intMSGChoice != 2 && intMSGEMLCount > 0)
                            {
								oFileInfo.AttachmentsFolder = sPDFTempFile;
							}
							LineOfCode = 520;
							oFileInfo.SourceFile = sFilePath;
							LineOfCode = 530;
							oFileInfo.IsMsgEml = true;
							oFileInfo.IsMsg = true;
							LineOfCode = 540;
							if (!PDFParameters.dicFiles.ContainsKey(oFileInfo.SourceFile))
                            {
								PDFParameters.dicFiles.Add(oFileInfo.SourceFile, oFileInfo);
							}
							LineOfCode = 550;
						}
                        else if (mWordAutomation.IsEmlFile(sFilePath))
						{
							LineOfCode = 560;
							PDFParameters.dicFiles.Remove(sFilePath);
							LineOfCode = 570;
							sPDFTempFile = mPDFMerger.fncClearEndSlash(mFileHandling.GetTempSubFolder());
							LineOfCode = 580;									
							sFilePath = mWordAutomation.ExtractEmlFile3(sFilePath, sPDFTempFile, enPDFExportMode.AllAttachmentsPrintFile, false, ref intMSGEMLCount);
							LineOfCode = 590;
							if (objGlobalSettings.intMSGChoice != 2 && intMSGEMLCount > 0)
                            {
								oFileInfo.AttachmentsFolder = sPDFTempFile;
							}
							LineOfCode = 600;
							oFileInfo.SourceFile = sFilePath;
							LineOfCode = 610;
							oFileInfo.IsMsgEml = true;
							oFileInfo.IsEml = true;
							LineOfCode = 620;
							if (!PDFParameters.dicFiles.ContainsKey(oFileInfo.SourceFile))
                            {
								PDFParameters.dicFiles.Add(oFileInfo.SourceFile, oFileInfo);
							}
							LineOfCode = 630;
						}
						LineOfCode = 640;
					}
					LineOfCode = 650;
				}
                else
                {
					// Multi-file mode only asks for the target PDF. No archive or mail input is
					// unpacked here.
					LineOfCode = 660;
					string sInputFile = "";
					LineOfCode = 670;
					LineOfCode = 680;
					string sPrintEmailsFile = "";
					LineOfCode = 690;
					ofdPDF.FileName = "";
					LineOfCode = 700;
					ofdPDF.Filter = "PDF files (*.pdf)|*.pdf";
					LineOfCode = 710;
					if (ofdPDF.ShowDialog() == DialogResult.OK)
                    {
						LineOfCode = 720;
						sExistingFilePath = ofdPDF.FileName;
						LineOfCode = 730;
						if (mFileHandling.IsFileInUse(sExistingFilePath))
                        {
							LineOfCode = 740;
							mInterProcess.subSendMessage("The chosen PDF file '" + sExistingFilePath + "' is already in used by another process. Close the program using it and try again.");
							LineOfCode = 750;
							sOuputFolder = "";
							LineOfCode = 760;
							blnFileOK = false;
							LineOfCode = 770;
						}
						LineOfCode = 780;
						PDFParameters.blnAppendToExistingPDF = true;
						LineOfCode = 790;
						PDFParameters.ExistingPDFFile = sExistingFilePath;
						LineOfCode = 800;
						sOuputFolder = mFileHandling.fncGetFolderPath(sExistingFilePath);
						LineOfCode = 810;
					}
                    else
                    {
						LineOfCode = 820;
						sOuputFolder = "";
						LineOfCode = 830;
						blnFileOK = false;
						LineOfCode = 840;
					}
					LineOfCode = 850;
				}
				LineOfCode = 860;
				// blnContinue is set to true whatever the dialog outcome was.
				PDFParameters.blnContinue = true;
				LineOfCode = 870;
				if (blnFileOK)
				{
					LineOfCode = 880;
					// An empty output folder leaves PDFParameters.OutputFolderPath as it was.
					if (Operators.CompareString(sOuputFolder, "", false)!=0)
                    {
						LineOfCode = 890;
						PDFParameters.OutputFolderPath = sOuputFolder;
						LineOfCode = 900;
					}
					LineOfCode = 910;
					fProgress = new frmProgress();
					LineOfCode = 920;
					// ShowDialog blocks until the progress form closes, so the temp folder cleanup
					// below runs only after processing ends.
					fProgress.ShowDialog();
					LineOfCode = 930;
					// sPDFTempFile is only filled by single-file unpacking. The folder is deleted
					// permanently, skipping the recycle bin, and only error dialogs are shown.
					if (My.MyProject.Computer.FileSystem.DirectoryExists(sPDFTempFile))
                    {
						LineOfCode = 940;
						My.MyProject.Computer.FileSystem.DeleteDirectory(sPDFTempFile, UIOption.OnlyErrorDialogs, RecycleOption.DeletePermanently);
						LineOfCode = 950;
					}
					LineOfCode = 960;
				}
				LineOfCode = 970;
			}
			catch (Exception returnProject)
			{
				// The exception and LineOfCode are recorded first, so the handler receives the
				// error description, number, reached line and method name. The project error is
				// then cleared.
				ProjectData.SetProjectError(returnProject, LineOfCode);
				LineOfCode = 980;
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "FileToPDFMain.AppendToExistingPDF");
				ProjectData.ClearProjectError();
			}
		}
#pragma warning restore
	}
}
