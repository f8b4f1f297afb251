/*
 * Appends source files to an existing PDF, and unpacks ZIP, MSG and EML files into temporary
 * folders for the rest of the conversion. ToPDFAppend reads the shared PDFParameters. It builds
 * CRLF-separated lists of PDF paths, splits them into arrays, and passes them to the mPDFMerger
 * routines. After a merge succeeds, it adds page numbers and applies the watermark and password
 * step. The two extraction methods choose an extractor by file type and return the folder that
 * holds the extracted files.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using LorsaRix.Common;
using LorsaRix.FileToPDFHelper;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.FileIO;
using LorsaRix.FileToPDFProcess.My;
using System.Linq;

namespace LorsaRix.FileToPDFProcess
{
	public sealed partial class mMain
	{
		/// <summary>
		/// Combine mode embeds every source file as an attachment. Otherwise the existing PDF, the
		/// converted sources and the PDFs made from their attachment folders are merged into the
		/// output. Then temporary folders are deleted. Any exception is reported through the global
		/// error handler and is not rethrown.
		/// </summary>
		public static void ToPDFAppend(ref BackgroundWorker BackgroundWorker1, ref DoWorkEventArgs e, Label lbl)
		{
			// Not a page count: this is a progress marker, set before each step, that the catch
			// block passes on as the error line number.
			int intPageNumber = 0;
			try
			{
				intPageNumber = 10;
				// Clears any leftover VB error state, so that the error read in the catch block
				// comes from this call.
				Information.Err().Clear();
				intPageNumber = 70;
				string strSourceFiles = "";
				intPageNumber = 90;
				string strEachFile = "";
				intPageNumber = 100;
				string strTempFile = "";
				intPageNumber = 110;
				string strCoverNotesWithFilename = "";
				intPageNumber = 120;
				string strOutputFolder = "";
				intPageNumber = 130;
				string strStatusMessage = "";
				intPageNumber = 140;
				string strOriginalFilename = "";
				intPageNumber = 150;
				string strZipFilename = "";
				intPageNumber = 160;
				// The existing PDF is both the append target and the path the merged result is
				// written to.
				string strPDFOutput = LorsaRix.FileToPDFHelper.mMain.PDFParameters.ExistingPDFFile;
				intPageNumber = 170;
				// This ".PASSWORD" path is the first entry of every merge or embed list below.
				// Given "C:\a.pdf" it is "C:\a.pdf.PASSWORD".
				string strPDFOutputWithPassword = strPDFOutput + ".PASSWORD";
				intPageNumber = 180;
				// Combine mode converts nothing: each source path is attached to the PDF as is.
				if (LorsaRix.FileToPDFHelper.mMain.PDFParameters.PDFExportMode == LorsaRix.FileToPDFHelper.mGlobal.enPDFExportMode.enCombineMode)
				{
					intPageNumber = 190;
					var enumerator = LorsaRix.FileToPDFHelper.mMain.PDFParameters.dicFiles.Values.GetEnumerator();
					while (enumerator.MoveNext())
					{
						LorsaRix.FileToPDFHelper.mMain.cFileInfo EachFileInfo;
						EachFileInfo = enumerator.Current;
						intPageNumber = 200;
						// The first path starts the list and later ones are joined with CRLF. For
						// sources A and B the result is "A\r\nB".
						if (Operators.CompareString(strTempFile, "", false) == 0)
						{
							intPageNumber = 210;
							strTempFile = EachFileInfo.SourceFile;
							intPageNumber = 220;
						}
						else
						{
							intPageNumber = 230;
							strTempFile = strTempFile + "\r\n" + EachFileInfo.SourceFile;
							intPageNumber = 240;
						}
						intPageNumber = 250;
					}
					intPageNumber = 270;
					string[] strExtractFilesForPDFAttachment = Strings.Split(strTempFile, "\r\n");
					intPageNumber = 280;
					// The embed routine returns the path it produced, and that path replaces
					// strPDFOutput for the watermark step.
					strPDFOutput = mPDFMerger.EmbedAttachmentToExistingPdfFile(strPDFOutputWithPassword, strExtractFilesForPDFAttachment, "", 1, "");
					intPageNumber = 290;
					strPDFOutput = ProcessWatermarkPasswordAction(strPDFOutput, false);
					intPageNumber = 300;
				}
				else
				{
					intPageNumber = 310;
					// With a single entry, its dictionary key is used as the source path, and the
					// same key fetches its cFileInfo.
					if (LorsaRix.FileToPDFHelper.mMain.PDFParameters.dicFiles.Count == 1)
					{
						intPageNumber = 320;
						KeyValuePair<string, LorsaRix.FileToPDFHelper.mMain.cFileInfo> valuePair;
						valuePair = LorsaRix.FileToPDFHelper.mMain.PDFParameters.dicFiles.First();
						string strSourceFile;
						strSourceFile = valuePair.Key; // this should have only one pair of values.
						intPageNumber = 330;
						LorsaRix.FileToPDFHelper.mMain.cFileInfo EachFileInfo;
						EachFileInfo = LorsaRix.FileToPDFHelper.mMain.PDFParameters.dicFiles[strSourceFile];
						intPageNumber = 340;
						bool blnIsZipFile;
						// ZIP sources skip direct conversion, so only their attachment folder, if
						// any, contributes pages.
						blnIsZipFile = LorsaRix.FileToPDFHelper.mWordAutomation.IsZipFile(strSourceFile);
						intPageNumber = 350;
						// The cover notes start with this heading. Each processed file name is
						// then added on its own line.
						strCoverNotesWithFilename = "Original Content";
						intPageNumber = 360;
						if (!blnIsZipFile)
						{
							intPageNumber = 370;
							if (mFileExtension.IsSupportedSourceFileFormat(strSourceFile))
							{
								intPageNumber = 380;
								if (!mFileExtension.IsPdfFile(strSourceFile))
								{
									intPageNumber = 390;
									// A non-PDF source is converted into a new temporary subfolder
									// as Sample.pdf. That folder is deleted after the merge.
									strOutputFolder = mFileHandling.GetTempSubFolder();
									intPageNumber = 400;
									strEachFile = mPDFMerger.fncClearEndSlash(strOutputFolder) + @"\Sample.pdf";
									intPageNumber = 410;
									strOriginalFilename = mFileHandling.fncGetFileName(strSourceFile);
									intPageNumber = 420;
									strEachFile = FileToPDF(strSourceFile, strEachFile, true);
									intPageNumber = 430;
								}
								else
								{
									intPageNumber = 440;
									// A source that is already a PDF is copied to the temp folder,
									// so the footer stamp below changes the copy and not the
									// original.
									strEachFile = mFileHandling.CopyFileToTempFolder(strSourceFile);
									intPageNumber = 450;
								}
								intPageNumber = 460;
								// The name for the footer and cover notes is the source file name.
								// For mail items its extension is forced to .msg or .eml, so
								// "note.htm" flagged IsMsg becomes "note.msg".
								strZipFilename = mFileHandling.fncGetFileName(strSourceFile);
								intPageNumber = 470;
								if (EachFileInfo.IsMsg)
								{
									intPageNumber = 480;
									strZipFilename = mFileHandling.GetFileNameWithoutExtension(strZipFilename) + ".msg";
									intPageNumber = 490;
								}
								else if (EachFileInfo.IsEml)
								{
									intPageNumber = 500;
									strZipFilename = mFileHandling.GetFileNameWithoutExtension(strZipFilename) + ".eml";
									intPageNumber = 510;
								}
								intPageNumber = 520;
								// Stamps the display name into the footer of the converted or
								// copied PDF before it is merged.
								mPDFMerger.PrintFileNameinFooter(strEachFile, strZipFilename);
								intPageNumber = 530;
								// The notes already hold "Original Content", so this branch always
								// appends, for example "Original Content\r\nreport.docx".
								if (Operators.CompareString(strCoverNotesWithFilename, "", false) == 0)
								{
									intPageNumber = 540;
									strCoverNotesWithFilename = strZipFilename;
									intPageNumber = 550;
								}
								else
								{
									intPageNumber = 560;
									strCoverNotesWithFilename = strCoverNotesWithFilename + "\r\n" + strZipFilename;
									intPageNumber = 570;
								}
								intPageNumber = 580;
							}
							else
							{
								intPageNumber = 590;
								intPageNumber = 600;
								// An unsupported single source is attached straight to the
								// existing PDF, as a one-element array, and is not merged as
								// pages.
								string[] strUnsupportedFiles = Strings.Split(strSourceFile, "\r\n");
								intPageNumber = 610;
								mPDFMerger.EmbedAttachmentToExistingPdfFile(strPDFOutput, strUnsupportedFiles, "", 1, "");
								intPageNumber = 620;
							}
							intPageNumber = 630;
						}
						intPageNumber = 640;
						// FolderToPDF turns the extracted attachments into PDFs and returns them
						// as a CRLF-joined list, which later becomes the tail of the merge list.
						if (Operators.CompareString(EachFileInfo.AttachmentsFolder, "", false) != 0)
						{
							intPageNumber = 650;
							strTempFile = FolderToPDF(ref BackgroundWorker1, ref e, lbl, EachFileInfo.AttachmentsFolder, false, ref strSourceFiles, "", blnIsZipFile, false, false, strCoverNotesWithFilename, strOriginalFilename);
							intPageNumber = 660;
						}
						intPageNumber = 670;
						// Builds the merge order: existing PDF, then the converted source, then
						// the attachment PDFs. For example
						// "X.pdf.PASSWORD\r\nSample.pdf\r\nA1.pdf".
						if (Operators.CompareString(strEachFile, "", false) != 0)
						{
							intPageNumber = 680;
							if (Operators.CompareString(strTempFile, "", false) != 0)
							{
								intPageNumber = 690;
								strTempFile = strPDFOutputWithPassword + "\r\n" + strEachFile + "\r\n" + strTempFile;
								intPageNumber = 700;
							}
							else
							{
								intPageNumber = 710;
								strTempFile = strPDFOutputWithPassword + "\r\n" + strEachFile;
								intPageNumber = 720;
							}
							intPageNumber = 730;
						}
						else
						{
							intPageNumber = 740;
							if (Operators.CompareString(strTempFile, "", false) != 0)
							{
								intPageNumber = 750;
								strTempFile = strPDFOutputWithPassword + "\r\n" + strTempFile;
								intPageNumber = 760;
							}
							else
							{
								intPageNumber = 770;
								strTempFile = strPDFOutputWithPassword;
								intPageNumber = 780;
							}
							intPageNumber = 790;
						}
						intPageNumber = 800;
						string[] strExtractFilesForPDFAttachment = Strings.Split(strTempFile, "\r\n");
						intPageNumber = 810;
						// Merges the list into strPDFOutput with the cover notes. Attachments,
						// page numbers and the watermark step run only when the merge reports
						// success.
						if (mPDFMerger.PerformPDFMerger(strExtractFilesForPDFAttachment, strCoverNotesWithFilename, strPDFOutput, true, false))
						{
							intPageNumber = 820;
							if (Operators.CompareString(EachFileInfo.AttachmentsFolder, "", false) != 0)
							{
								intPageNumber = 830;
								// Files in the attachments folder that were not turned into pages
								// are embedded into the merged PDF.
								EmbedUnsupportedAttachmentsToPdf(EachFileInfo.AttachmentsFolder, strPDFOutput);
								intPageNumber = 840;
							}
							intPageNumber = 850;
							mPDFMerger.AddPageNumberAndFooterCaption(strPDFOutput);
							intPageNumber = 860;
							strPDFOutput = ProcessWatermarkPasswordAction(strPDFOutput, false);
							intPageNumber = 870;
						}
						intPageNumber = 880;
						// Cleanup runs whether or not the merge succeeded, deleting the temp
						// conversion folder and the attachments folder permanently.
						if (Operators.CompareString(strOutputFolder, "", false) != 0)
						{
							intPageNumber = 890;
							MyProject.Computer.FileSystem.DeleteDirectory(strOutputFolder, UIOption.OnlyErrorDialogs, RecycleOption.DeletePermanently);
							intPageNumber = 900;
						}
						intPageNumber = 910;
						if (Operators.CompareString(EachFileInfo.AttachmentsFolder, "", false) != 0)
						{
							intPageNumber = 920;
							MyProject.Computer.FileSystem.DeleteDirectory(EachFileInfo.AttachmentsFolder, UIOption.OnlyErrorDialogs, RecycleOption.DeletePermanently);
							intPageNumber = 930;
						}
						intPageNumber = 940;
					}
					else
					{
						intPageNumber = 950;
						// With several sources, each one is converted in turn. PDF paths,
						// attachment folders and unsupported files are gathered into CRLF lists,
						// and one merge follows the loop.
						int intCount = 0;
						intPageNumber = 960;
						string sFileFolders = "";
						intPageNumber = 970;
						string sFileFoldersStep2 = "";
						intPageNumber = 980;
						string strNotSupportedFiles = "";
						intPageNumber = 990;
						strCoverNotesWithFilename = "Original Content";
						intPageNumber = 1000;
						var enumerator = LorsaRix.FileToPDFHelper.mMain.PDFParameters.dicFiles.Values.GetEnumerator();
						LorsaRix.FileToPDFHelper.mMain.cFileInfo EachSourceFile;
						while (enumerator.MoveNext())
						{
							EachSourceFile = enumerator.Current;
							intPageNumber = 1010;
							strOriginalFilename = "";
							intPageNumber = 1020;
							sFileFoldersStep2 = "";
							intPageNumber = 1030;
							// Checked arithmetic makes an overflow throw, and the catch block
							// below handles it.
							intCount = checked(intCount + 1);
							intPageNumber = 1040;
							// After break, the merge below still runs on the entries gathered so
							// far. Only the final opening of the output folder depends on
							// e.Cancel.
							if (BackgroundWorker1.CancellationPending)
							{
								intPageNumber = 1050;
								// Cancel the thread and escape the loop.
								e.Cancel = true;
								intPageNumber = 1060;
								break;
							}
							intPageNumber = 1080;
							string strLocalSource = EachSourceFile.SourceFile;
							intPageNumber = 1090;
							// The per-file OutputFile is the conversion target. It is replaced by
							// the converted path, the temp copy, or "" when the file adds no
							// pages.
							strEachFile = EachSourceFile.OutputFile;
							intPageNumber = 1100;
							strZipFilename = mFileHandling.fncGetFileName(strLocalSource);
							intPageNumber = 1110;
							if (EachSourceFile.IsMsg)
							{
								intPageNumber = 1120;
								strZipFilename = mFileHandling.GetFileNameWithoutExtension(strZipFilename) + ".msg";
								intPageNumber = 1130;
							}
							else if (EachSourceFile.IsEml)
							{
								intPageNumber = 1140;
								strZipFilename = mFileHandling.GetFileNameWithoutExtension(strZipFilename) + ".eml";
								intPageNumber = 1150;
							}
							intPageNumber = 1160;
							// Progress text looks like "Appending to Pdf : 2/5 (name)", with the
							// decoded file name shortened by GetFileName30characters.
							strStatusMessage = "Appending to Pdf : " + Conversions.ToString(intCount) + @"/" + Conversions.ToString(LorsaRix.FileToPDFHelper.mMain.PDFParameters.dicFiles.Count) + " (" + mFileHandling.GetFileName30characters(mFileHandling.DecodeWindowFileName(strZipFilename)) + ")";
							intPageNumber = 1170;
							BackgroundWorker1.ReportProgress(intCount, new mFileHandling.ControlWithText(strStatusMessage, LorsaRix.FileToPDFHelper.mMain.PDFParameters.dicFiles.Count, false));
							intPageNumber = 1180;
							bool blnIsZipFile;
							blnIsZipFile = LorsaRix.FileToPDFHelper.mWordAutomation.IsZipFile(strLocalSource);
							intPageNumber = 1190;
							if (!blnIsZipFile)
							{
								intPageNumber = 1200;
								if (!mFileExtension.IsPdfFile(strLocalSource))
								{
									intPageNumber = 1210;
									strOriginalFilename = mFileHandling.fncGetFileName(strLocalSource);
									intPageNumber = 1220;
									if (mFileExtension.IsSupportedSourceFileFormat(strLocalSource))
									{
										// MS document
										intPageNumber = 1230;
										// A supported non-PDF source is converted to PDF at its
										// OutputFile path.
										strEachFile = FileToPDF(strLocalSource, strEachFile, false);
										intPageNumber = 1240;
									}
									else
									{
										intPageNumber = 1250;
										// files that are not supported
										if (Operators.CompareString(strNotSupportedFiles, "", false) == 0)
										{
											intPageNumber = 1260;
											strNotSupportedFiles = strLocalSource;
											intPageNumber = 1270;
										}
										else
										{
											intPageNumber = 1280;
											strNotSupportedFiles = strNotSupportedFiles + "\r\n" + strLocalSource;
											intPageNumber = 1290;
										}
										intPageNumber = 1300;
										strEachFile = "";
										intPageNumber = 1310;
									}
									intPageNumber = 1320;
								}
								else
								{
									intPageNumber = 1330;
									// existing pdf
									strEachFile = mFileHandling.CopyFileToTempFolder(strLocalSource);
									intPageNumber = 1340;
								}
								intPageNumber = 1350;
								// Runs for every non-ZIP source, including unsupported ones, whose
								// strEachFile is "" at this point.
								mPDFMerger.PrintFileNameinFooter(strEachFile, strZipFilename);
								intPageNumber = 1360;
								if (Operators.CompareString(strCoverNotesWithFilename, "", false) == 0)
								{
									intPageNumber = 1370;
									strCoverNotesWithFilename = strZipFilename;
									intPageNumber = 1380;
								}
								else
								{
									intPageNumber = 1390;
									strCoverNotesWithFilename = strCoverNotesWithFilename + "\r\n" + strZipFilename;
									intPageNumber = 1400;
								}
								intPageNumber = 1410;
							}
							else
							{
								intPageNumber = 1420;
								// dealing with zip file
								strEachFile = "";
								intPageNumber = 1430;
							}
							intPageNumber = 1440;
							// Each attachments folder is recorded so its unsupported files can be
							// embedded, and the folder deleted, after the merge.
							if (Operators.CompareString(EachSourceFile.AttachmentsFolder, "", false) != 0)
							{
								intPageNumber = 1450;
								if (Operators.CompareString(sFileFolders, "", false) == 0)
								{
									intPageNumber = 1460;
									sFileFolders = EachSourceFile.AttachmentsFolder;
									intPageNumber = 1470;
								}
								else
								{
									intPageNumber = 1480;
									sFileFolders = sFileFolders + "\r\n" + EachSourceFile.AttachmentsFolder;
									intPageNumber = 1490;
								}
								intPageNumber = 1500;
								sFileFoldersStep2 = FolderToPDF(ref BackgroundWorker1, ref e, lbl, EachSourceFile.AttachmentsFolder, false, ref strSourceFiles, "", blnIsZipFile, false, false, strCoverNotesWithFilename, strOriginalFilename);
								intPageNumber = 1510;
							}
							intPageNumber = 1520;
							// Converted PDFs and attachment PDFs are appended in source order, so
							// each file's pages are followed by those of its attachments.
							if (Operators.CompareString(strEachFile, "", false) != 0)
							{
								intPageNumber = 1530;
								if (Operators.CompareString(strTempFile, "", false) == 0)
								{
									intPageNumber = 1540;
									strTempFile = strEachFile;
									intPageNumber = 1550;
								}
								else
								{
									intPageNumber = 1560;
									strTempFile = strTempFile + "\r\n" + strEachFile;
									intPageNumber = 1570;
								}
								intPageNumber = 1580;
							}
							intPageNumber = 1590;
							if (Operators.CompareString(sFileFoldersStep2, "", false) != 0)
							{
								intPageNumber = 1600;
								if (Operators.CompareString(strTempFile, "", false) == 0)
								{
									intPageNumber = 1610;
									strTempFile = sFileFoldersStep2;
									intPageNumber = 1620;
								}
								else
								{
									intPageNumber = 1630;
									strTempFile = strTempFile + "\r\n" + sFileFoldersStep2;
									intPageNumber = 1640;
								}
								intPageNumber = 1650;
							}
							intPageNumber = 1660;
							intPageNumber = 1670;
						}
						intPageNumber = 1680;
						// The existing PDF always leads the list. With nothing gathered, the list
						// holds only that one entry.
						if (Operators.CompareString(strTempFile, "", false) == 0)
						{
							intPageNumber = 1690;
							strTempFile = strPDFOutputWithPassword;
							intPageNumber = 1700;
						}
						else
						{
							intPageNumber = 1710;
							strTempFile = strPDFOutputWithPassword + "\r\n" + strTempFile;
							intPageNumber = 1720;
						}
						intPageNumber = 1730;
						string[] strExtractFilesForPDFAttachment = Strings.Split(strTempFile, "\r\n");
						intPageNumber = 1740;
						// An empty target path skips merging, embedding, cleanup and folder
						// opening entirely.
						if (Operators.CompareString(strPDFOutput, "", false) != 0)
						{
							intPageNumber = 1750;
							if (mPDFMerger.PerformPDFMerger(strExtractFilesForPDFAttachment, strCoverNotesWithFilename, strPDFOutput, true, false))
							{
								intPageNumber = 1760;
								if (Operators.CompareString(sFileFolders, "", false) != 0)
								{
									intPageNumber = 1770;
									// Each attachments folder is handled separately, so
									// unsupported attachments from every source end up in the
									// merged PDF.
									string[] sTempSplit = Strings.Split(sFileFolders, "\r\n");
									intPageNumber = 1780;
									var t = sTempSplit.GetEnumerator();
									while (t.MoveNext())
									{
										string s = Conversions.ToString(t.Current);
										intPageNumber = 1790;
										EmbedUnsupportedAttachmentsToPdf(s, strPDFOutput);
										intPageNumber = 1800;
									}
									intPageNumber = 1810;
								}
								intPageNumber = 1820;
								if (Operators.CompareString(strNotSupportedFiles, "", false) != 0)
								{
									intPageNumber = 1830;
									string[] sTempSplit = Strings.Split(strNotSupportedFiles, "\r\n");
									intPageNumber = 1840;
									// If the output file is missing at this point, a cover-note
									// portfolio listing the unsupported files is written first,
									// giving the embed call a file to attach to.
									if (!MyProject.Computer.FileSystem.FileExists(strPDFOutput))
									{
										intPageNumber = 1850;
										WriteCoverNotePdfPortfolio(strPDFOutput, "", sTempSplit);
										intPageNumber = 1860;
									}
									intPageNumber = 1870;
									mPDFMerger.EmbedAttachmentToExistingPdfFile(strPDFOutput, sTempSplit, "", 1, "");
									intPageNumber = 1880;
								}
								intPageNumber = 1890;
								mPDFMerger.AddPageNumberAndFooterCaption(strPDFOutput);
								intPageNumber = 1900;
								strPDFOutput = ProcessWatermarkPasswordAction(strPDFOutput, false);
								intPageNumber = 1910;
								// Attachment folders of all sources are deleted, including those
								// of sources never reached because of cancellation.
								var enumerator1 = LorsaRix.FileToPDFHelper.mMain.PDFParameters.dicFiles.Values.GetEnumerator();
								while (enumerator1.MoveNext())
								{
									LorsaRix.FileToPDFHelper.mMain.cFileInfo EachFile = enumerator1.Current;
									intPageNumber = 1920;
									if (Operators.CompareString(EachFile.AttachmentsFolder, "", false) != 0)
									{
										intPageNumber = 1930;
										MyProject.Computer.FileSystem.DeleteDirectory(EachFile.AttachmentsFolder, UIOption.OnlyErrorDialogs, RecycleOption.DeletePermanently);
										intPageNumber = 1940;
									}
									intPageNumber = 1950;
								}
								intPageNumber = 1960;
								// When not cancelled and the configured output folder exists,
								// ExecuteShell is called on that folder path.
								if (!e.Cancel)
								{
									intPageNumber = 1970;
									if (Operators.CompareString(LorsaRix.FileToPDFHelper.mMain.PDFParameters.OutputFolderPath, "", false) != 0)
									{
										intPageNumber = 1980;
										if (MyProject.Computer.FileSystem.DirectoryExists(LorsaRix.FileToPDFHelper.mMain.PDFParameters.OutputFolderPath))
										{
											intPageNumber = 1990;
											mFileHandling.ExecuteShell(LorsaRix.FileToPDFHelper.mMain.PDFParameters.OutputFolderPath);
											intPageNumber = 2000;
										}
										intPageNumber = 2010;
									}
									intPageNumber = 2020;
								}
								intPageNumber = 2030;
							}
							intPageNumber = 2040;
						}
						intPageNumber = 2050;
					}
					intPageNumber = 2060;
				}
				intPageNumber = 2070;
			}
			catch (Exception ex)
			{
				// Attaches intPageNumber as the line number, so Information.Erl() reports the last
				// step reached, for example 1230 if FileToPDF threw.
				ProjectData.SetProjectError(ex, intPageNumber);
				LorsaRix.FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.ToPDFAppend");
				ProjectData.ClearProjectError();
			}
		}


		/// <summary>
		/// Unpacks a ZIP, MSG or EML file into a new temporary subfolder and returns that folder's
		/// path. For mail files, strEmailHTMLFile receives the extractor's return value. Returns ""
		/// when the file matches none of the three types, or when the MSG choice setting is 3.
		/// Returns null when an exception was caught.
		/// </summary>
		public static string ExtractFilesFrom_ZIP_MSG_EML(string strSourceFile, ref string strEmailHTMLFile, LorsaRix.FileToPDFHelper.mGlobal.enPDFExportMode intPDFType = LorsaRix.FileToPDFHelper.mGlobal.enPDFExportMode.enFailure, LorsaRix.FileToPDFHelper.mGlobal.enPDFExportMode intLocalPDFExportMode = LorsaRix.FileToPDFHelper.mGlobal.enPDFExportMode.enFailure, bool blnProcessInnerFile = false, bool blnRootCall = false)
		{
			// Stays null if an exception is thrown before the final assignment, which lets callers
			// tell a failure apart from "".
			string outputFolderPath = null;
			int intPageNumber = 0;
			int intCurrentTotalPages = 0;
			try
			{
				string sOutputFolder = "";
				intPageNumber = 10;
				Information.Err().Clear();
				intCurrentTotalPages = 2;
				intPageNumber = 20;
				int intCount = 0;
				// Reset before any check, so a ZIP or unrecognized file leaves the caller's
				// reference empty.
				strEmailHTMLFile = "";
				intPageNumber = 40;
				// Type checks run in a fixed order: ZIP, then MSG, then EML. Only the first match
				// is extracted.
				if (LorsaRix.FileToPDFHelper.mWordAutomation.IsZipFile(strSourceFile))
				{
					intPageNumber = 50;
					// this means we are encountering zip file
					sOutputFolder = mPDFMerger.fncClearEndSlash(LorsaRix.FileToPDFHelper.mFileHandling.GetTempSubFolder());
					intPageNumber = 60;
					LorsaRix.FileToPDFHelper.mWordAutomation.ExtractZipFile(strSourceFile, sOutputFolder, intPDFType, false, intLocalPDFExportMode, blnProcessInnerFile, "");
					intPageNumber = 120;
				}
				else if (LorsaRix.FileToPDFHelper.mWordAutomation.IsMsgFile(strSourceFile))
				{
					// this means we are encountering outlook msg file
					intPageNumber = 130;
					intPageNumber = 140;
					sOutputFolder = mPDFMerger.fncClearEndSlash(LorsaRix.FileToPDFHelper.mFileHandling.GetTempSubFolder());
					intPageNumber = 150;
					intCurrentTotalPages = 0;
					// The folder is passed by reference, so the MSG extractor can replace it. The
					// page total is reset to 0 just before the call.
					strEmailHTMLFile = LorsaRix.FileToPDFHelper.mWordAutomation.ExtractMSGFile(strSourceFile, ref sOutputFolder, intPDFType, false, intCurrentTotalPages, intLocalPDFExportMode, blnRootCall);
					intPageNumber = 160;
					// With MSG choice 3 the extraction still runs, but no folder is returned.
					// Callers then see "" and treat the item as having no attachments folder.
					if (LorsaRix.FileToPDFHelper.mGlobal.objGlobalSettings.intMSGChoice == 3)
					{
						sOutputFolder = "";
					}
					intPageNumber = 170;
				}
				else if (LorsaRix.FileToPDFHelper.mWordAutomation.IsEmlFile(strSourceFile))
				{
					// this means we are encountering outlook eml file
					intPageNumber = 180;
					sOutputFolder = mPDFMerger.fncClearEndSlash(LorsaRix.FileToPDFHelper.mFileHandling.GetTempSubFolder());
					intPageNumber = 190;
					// The EML extractor gets a zero count and the folder by value, unlike the MSG
					// call above.
					strEmailHTMLFile = LorsaRix.FileToPDFHelper.mWordAutomation.ExtractEmlFile(strSourceFile, sOutputFolder, intPDFType, false, intCount, intLocalPDFExportMode, blnRootCall);
					intPageNumber = 200;
					if (LorsaRix.FileToPDFHelper.mGlobal.objGlobalSettings.intMSGChoice == 3)
					{
						sOutputFolder = "";
					}
					intPageNumber = 210;
				}
				intPageNumber = 230;
				// Set only at the end of the try block, so any failure before this point leaves
				// the result null.
				outputFolderPath = sOutputFolder;
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex, intPageNumber);
				LorsaRix.FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.ExtractFilesFrom_ZIP_MSG_EML");
				ProjectData.ClearProjectError();
			}
			return outputFolderPath;
		}


		/// <summary>
		/// Same flow, result and MSG choice rule as ExtractFilesFrom_ZIP_MSG_EML, but it calls the
		/// "3" extractor variants and has no inner-file flag.
		/// </summary>
		public static string ExtractFilesFrom_ZIP_MSG_EML2(string strSourceFile, ref string strEmailHTMLFile, LorsaRix.FileToPDFHelper.mGlobal.enPDFExportMode intPDFType = LorsaRix.FileToPDFHelper.mGlobal.enPDFExportMode.enFailure, LorsaRix.FileToPDFHelper.mGlobal.enPDFExportMode intLocalPDFExportMode = LorsaRix.FileToPDFHelper.mGlobal.enPDFExportMode.enFailure, bool blnRootCall = false)
		{
			string outputFolderPath = null;
			int intPageNumber = 0;
			int intCurrentTotalPages = 0;
			try
			{
				string sOutputFolder = "";
				intPageNumber = 10;
				Information.Err().Clear();
				intCurrentTotalPages = 2;
				intPageNumber = 20;
				int intCount = 0;
				strEmailHTMLFile = "";
				intPageNumber = 40;
				if (LorsaRix.FileToPDFHelper.mWordAutomation.IsZipFile(strSourceFile))
				{
					intPageNumber = 50;
					// this means we are encountering zip file
					sOutputFolder = mPDFMerger.fncClearEndSlash(LorsaRix.FileToPDFHelper.mFileHandling.GetTempSubFolder());
					intPageNumber = 60;
					// ExtractZipFile3 gets neither the inner-file flag nor the empty trailing
					// argument that ExtractZipFile receives.
					LorsaRix.FileToPDFHelper.mWordAutomation.ExtractZipFile3(strSourceFile, sOutputFolder, intPDFType, false, intLocalPDFExportMode);
					intPageNumber = 120;
				}
				else if (LorsaRix.FileToPDFHelper.mWordAutomation.IsMsgFile(strSourceFile))
				{
					// this means we are encountering outlook msg file
					intPageNumber = 130;
					intPageNumber = 140;
					sOutputFolder = mPDFMerger.fncClearEndSlash(LorsaRix.FileToPDFHelper.mFileHandling.GetTempSubFolder());
					intPageNumber = 150;
					intCurrentTotalPages = 0;
					// As in the first variant, the MSG extractor may replace sOutputFolder through
					// the reference.
					strEmailHTMLFile = LorsaRix.FileToPDFHelper.mWordAutomation.ExtractMSGFile3(strSourceFile, ref sOutputFolder, intPDFType, false, intCurrentTotalPages, intLocalPDFExportMode, blnRootCall);
					intPageNumber = 160;
					if (LorsaRix.FileToPDFHelper.mGlobal.objGlobalSettings.intMSGChoice == 3)
					{
						sOutputFolder = "";
					}
					intPageNumber = 170;
				}
				else if (LorsaRix.FileToPDFHelper.mWordAutomation.IsEmlFile(strSourceFile))
				{
					// this means we are encountering outlook eml file
					intPageNumber = 180;
					sOutputFolder = mPDFMerger.fncClearEndSlash(LorsaRix.FileToPDFHelper.mFileHandling.GetTempSubFolder());
					intPageNumber = 190;
					strEmailHTMLFile = LorsaRix.FileToPDFHelper.mWordAutomation.ExtractEmlFile3(strSourceFile, sOutputFolder, intPDFType, false, intCount, intLocalPDFExportMode, blnRootCall);
					intPageNumber = 200;
					if (LorsaRix.FileToPDFHelper.mGlobal.objGlobalSettings.intMSGChoice == 3)
					{
						sOutputFolder = "";
					}
					intPageNumber = 210;
				}
				intPageNumber = 230;
				// A null return still marks a caught exception, and "" marks an unmatched type or
				// MSG choice 3.
				outputFolderPath = sOutputFolder;
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex, intPageNumber);
				LorsaRix.FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.ExtractFilesFrom_ZIP_MSG_EML2");
				ProjectData.ClearProjectError();
			}
			return outputFolderPath;
		}
	}
}
