/*
 * Walks a folder tree and registers each eligible file in the shared PDFParameters.dicFiles
 * dictionary, keyed by source path, with an output path ending in ".pdf.tmp". The current
 * ActionType and PDF export mode decide that output path. ScanFolderForFiles can first add an HTML
 * heading page for the folder, which CreateFolderHeadingPage writes into a fresh GUID-named temp
 * subfolder. It then filters files by extension and passes each one to InitDirectoryFile, which
 * sets MSG/EML flags and an attachments folder from the extraction helpers. Subfolders are scanned
 * depth-first. Exceptions in the helpers go to the global error handler and are not rethrown.
 */
using System;
using System.IO;
using LorsaRix.FileToPDFHelper;
using LorsaRix.FileToPDFProcess.My;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Runtime.CompilerServices;

namespace LorsaRix.FileToPDFProcess
{
	public sealed partial class mMain
	{
		/// <summary>
		/// Returns the path of the written heading file, or null if anything throws, because result
		/// is only assigned after the write succeeds.
		/// </summary>
		private static string CreateFolderHeadingPage(string FolderName)
		{
			checked
			{
				string result = null;
				try
				{
					ProjectData.ClearProjectError();
					// Each call creates its own GUID-named directory under the temp path, so two
					// scanned folders with the same name never overwrite each other's heading
					// file.
					string text = mPDFMerger.fncClearEndSlash(mFileHandling.fncGetTempPath()) + '\\' + mFileHandling.GenerateGUID() + '\\';
					if (!MyProject.Computer.FileSystem.DirectoryExists(text))
					{
						MyProject.Computer.FileSystem.CreateDirectory(text);
					}
					// For a folder named "Invoices" the file is "<temp>\<guid>\Invoices.folder";
					// the content is HTML despite the extension.
					string text2 = mPDFMerger.fncClearEndSlash(text) + '\\' + FolderName + ".folder";
					// FolderName is placed into both the title and the body text as it is, with no
					// HTML escaping.
					string contents = "<html><head><title>" + FolderName + "</title></head><body><table border='0' width='100%' height='100%' cellspacing='0' cellpadding='0'><tr><td><p align='center'><b><font size='5'>Folder: " + FolderName + "</font></b></td></tr></table></body></html>";
					// The false argument overwrites rather than appends, though the GUID directory
					// is new anyway.
					MyProject.Computer.FileSystem.WriteAllText(text2, contents, false);
					result = text2;
					return result;
				}
				catch (Exception ex) when (ex is not null)
				{
					ProjectData.SetProjectError(ex);
					// The failure is reported under this method's name and the method falls
					// through to return null.
					mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.CreateFolderHeadingPage");
					ProjectData.ClearProjectError();
				}
				return result;
			}
		}

		public static void ScanFolderForFiles(DirectoryInfo objParentFolder, string strTempOutputFolder)
		{
			checked
			{
				// A heading page is only registered when the setting is non-zero, the action is
				// FilesAndFolders, and all files are merged into one PDF. It is registered before
				// this folder's files and subfolders.
				if (mGlobal.objGlobalSettings.intInsertFolderTitlePage != 0 && mSettings.ActionType == mSettings.enActionType.FilesAndFolders && FileToPDFHelper.mMain.PDFParameters.PDFExportMode == mGlobal.enPDFExportMode.OnePDFForAllFiles)
				{
					FileToPDFHelper.mMain.cFileInfo cFileInfo = new FileToPDFHelper.mMain.cFileInfo();
					cFileInfo.SourceFile = CreateFolderHeadingPage(objParentFolder.Name);
					// The output sits beside the heading file, e.g.
					// "<temp>\<guid>\Invoices.pdf.tmp".
					cFileInfo.OutputFile = mFileHandling.GetFilePathWithoutExtension(cFileInfo.SourceFile) + ".pdf.tmp";
					// Dictionary.Add throws on a duplicate key, so every Add here is guarded and
					// the first entry for a path wins.
					if (!FileToPDFHelper.mMain.PDFParameters.dicFiles.ContainsKey(cFileInfo.SourceFile))
					{
						FileToPDFHelper.mMain.PDFParameters.dicFiles.Add(cFileInfo.SourceFile, cFileInfo);
					}
				}
				FileInfo[] files = objParentFolder.GetFiles();
				FileInfo[] array = files;
				for (int i = 0; i < array.Length; i++)
				{
					FileInfo fileInfo = array[i];
					bool flag = false;
					string fullName = fileInfo.FullName;
					// Banned extensions are dropped before anything else, including in portfolio
					// output.
					if (mFileExtension.IsBannedFileExtension(fullName))
					{
						continue;
					}
					// Portfolio output accepts any file that is not banned; otherwise the
					// extension must be in the supported list.
					bool flag2 = IsPortFolioOutput();
					if (!flag2)
					{
						flag2 = mFileExtension.IsFileExtensionSupported(fullName);
					}
					if (!flag2)
					{
						continue;
					}
					// In FileExplorer mode, PDF files are not registered at all.
					if (mSettings.ActionType == mSettings.enActionType.FileExplorer && mFileExtension.IsPdfFile(fullName))
					{
						flag = true;
					}
					if (!flag)
					{
						FileToPDFHelper.mMain.cFileInfo cFileInfo2 = new FileToPDFHelper.mMain.cFileInfo();
						cFileInfo2.SourceFile = fullName;
						// InitDirectoryFile may replace SourceFile with the ModuleName returned by
						// extraction, so the duplicate check uses the key as it stands after the
						// call.
						InitDirectoryFile(fullName, ref cFileInfo2, strTempOutputFolder);
						if (!FileToPDFHelper.mMain.PDFParameters.dicFiles.ContainsKey(cFileInfo2.SourceFile))
						{
							FileToPDFHelper.mMain.PDFParameters.dicFiles.Add(cFileInfo2.SourceFile, cFileInfo2);
						}
					}
				}
				if (mGlobal.objGlobalSettings.intIncludeSubFolders != 0)
				{
					// Starts as the parent's temp folder. In modes that skip the rename below,
					// subfolders share their parent's temp folder.
					string text = strTempOutputFolder;
					DirectoryInfo[] directories = objParentFolder.GetDirectories();
					foreach (DirectoryInfo directoryInfo in directories)
					{
						if ((mSettings.ActionType == mSettings.enActionType.FolderExplorer || mSettings.ActionType == mSettings.enActionType.FilesAndFolders) && FileToPDFHelper.mMain.PDFParameters.PDFExportMode != mGlobal.enPDFExportMode.OnePDFPerFile)
						{
							// Mirrors the source tree, e.g. temp "C:\Out" and subfolder "Reports"
							// give "C:\Out\Reports", so each leaf output path lands in its
							// folder's counterpart.
							text = mPDFMerger.fncClearEndSlash(strTempOutputFolder) + '\\' + directoryInfo.Name;
							if (!MyProject.Computer.FileSystem.DirectoryExists(text))
							{
								MyProject.Computer.FileSystem.CreateDirectory(text);
							}
						}
						// Depth-first: a subfolder's files and its own subfolders are all
						// registered before the next sibling is visited.
						ScanFolderForFiles(directoryInfo, text);
					}
				}
			}
		}

		/// <summary>
		/// Fills OutputFile, the MSG/EML flags and AttachmentsFolder according to ActionType. Some
		/// cases leave the entry as the caller built it: FolderExplorer or FilesAndFolders with one
		/// PDF per file, AutomatedPDFCreation for a folder not in the automation list, and
		/// EmailAndFiles with an email choice other than 0 or 1.
		/// </summary>
		private static void InitDirectoryFile(string strSourceFile, ref FileToPDFHelper.mMain.cFileInfo FileInfo, string strTempFolder)
		{
			checked
			{
				try
				{
					ProjectData.ClearProjectError();
					string ModuleName = "";
					string subFolder = "";
					string text = "";
					string strLeafNode = "";
					string strFolderPath = "";
					string text2 = "";
					if (mSettings.ActionType == mSettings.enActionType.FileExplorer)
					{
						// -1 lies outside the named modes and stays the value passed unless the
						// ZIP or MSG choice is 2, which forces OnePDFPerFile.
						mGlobal.enPDFExportMode pDFExportMode = (mGlobal.enPDFExportMode)(-1);
						ModuleName = "";
						// By default the output sits beside the source file with ".pdf.tmp" in
						// place of its extension.
						strFolderPath = mFileHandling.GetFilePathWithoutExtension(strSourceFile) + ".pdf.tmp";
						if (mWordAutomation.IsZipFile(strSourceFile))
						{
							// For ZIP files with the subfolder setting on, the output goes into
							// the folder GetXSubFolder returns, named after the archive.
							if (mGlobal.objGlobalSettings.intZipFileToPDFSubfolder != 0)
							{
								subFolder = mFileHandling.GetXSubFolder(strSourceFile);
								strFolderPath = mPDFMerger.fncClearEndSlash(subFolder) + '\\' + mFileHandling.GetFileNameWithoutExtension(strSourceFile) + ".pdf.tmp";
							}
							if (mGlobal.objGlobalSettings.intZIPChoice == 2)
							{
								pDFExportMode = mGlobal.enPDFExportMode.OnePDFPerFile;
							}
						}
						else if (mWordAutomation.IsMsgFile(strSourceFile) || mWordAutomation.IsEmlFile(strSourceFile))
						{
							// IsMsgEml is set for either type, while IsMsg and IsEml record which
							// one it is.
							FileInfo.IsMsgEml = true;
							if (mWordAutomation.IsMsgFile(strSourceFile))
							{
								FileInfo.IsMsg = true;
							}
							if (mWordAutomation.IsEmlFile(strSourceFile))
							{
								FileInfo.IsEml = true;
							}
							if (mGlobal.objGlobalSettings.intMSGChoice == 2)
							{
								pDFExportMode = mGlobal.enPDFExportMode.OnePDFPerFile;
							}
						}
						FileInfo.OutputFile = strFolderPath;
						// FileExplorer and FilesAndFolders call ExtractFilesFrom_ZIP_MSG_EML2. The
						// other branches call ExtractFilesFrom_ZIP_MSG_EML with an extra false
						// argument. A non-empty ModuleName returned by ref becomes the new
						// SourceFile.
						FileInfo.AttachmentsFolder = ExtractFilesFrom_ZIP_MSG_EML2(strSourceFile, ref ModuleName, FileToPDFHelper.mMain.PDFParameters.PDFExportMode, pDFExportMode, true);
						if (ModuleName != "")
						{
							FileInfo.SourceFile = ModuleName;
						}
					}
					else if (mSettings.ActionType == mSettings.enActionType.AutomatedPDFCreation)
					{
						mGlobal.enPDFExportMode pDFExportMode2 = (mGlobal.enPDFExportMode)(-1);
						string text3 = mFileHandling.fncGetFileName(strSourceFile);
						string text4 = mPDFMerger.fncClearEndSlash(mFileHandling.fncGetFolderPath(strSourceFile));
						// The lookup key is the source's folder path after fncClearEndSlash. A
						// file in a folder missing from the automation list gets no output path
						// here.
						if (mGlobal.objGlobalSettings.objAutomationList.dicList.ContainsKey(text4))
						{
							cAutomation cAutomation = mGlobal.objGlobalSettings.objAutomationList.dicList[text4];
							text = cAutomation.OutputFolder;
							ModuleName = "";
							// The output goes into the automation's OutputFolder rather than
							// beside the source.
							strFolderPath = mPDFMerger.fncClearEndSlash(text) + '\\' + mFileHandling.GetFilePathWithoutExtension(text3) + ".pdf.tmp";
							if (mWordAutomation.IsZipFile(strSourceFile))
							{
								if (mGlobal.objGlobalSettings.intZipFileToPDFSubfolder != 0)
								{
									subFolder = mFileHandling.GetXSubFolder(strSourceFile);
									strFolderPath = mPDFMerger.fncClearEndSlash(subFolder) + '\\' + mFileHandling.GetFileNameWithoutExtension(strSourceFile) + ".pdf.tmp";
								}
								if (mGlobal.objGlobalSettings.intZIPChoice == 2)
								{
									pDFExportMode2 = mGlobal.enPDFExportMode.OnePDFPerFile;
								}
							}
							else if (mWordAutomation.IsMsgFile(strSourceFile) || mWordAutomation.IsEmlFile(strSourceFile))
							{
								FileInfo.IsMsgEml = true;
								if (mWordAutomation.IsMsgFile(strSourceFile))
								{
									FileInfo.IsMsg = true;
								}
								if (mWordAutomation.IsEmlFile(strSourceFile))
								{
									FileInfo.IsEml = true;
								}
								if (mGlobal.objGlobalSettings.intMSGChoice == 2)
								{
									pDFExportMode2 = mGlobal.enPDFExportMode.OnePDFPerFile;
								}
							}
							FileInfo.OutputFile = strFolderPath;
							FileInfo.AttachmentsFolder = ExtractFilesFrom_ZIP_MSG_EML(strSourceFile, ref ModuleName, FileToPDFHelper.mMain.PDFParameters.PDFExportMode, pDFExportMode2, false, true);
							if (ModuleName != "")
							{
								FileInfo.SourceFile = ModuleName;
							}
						}
					}
					else if (mSettings.ActionType == mSettings.enActionType.FolderExplorer)
					{
						// With one PDF per file, this branch leaves the entry untouched.
						if (FileToPDFHelper.mMain.PDFParameters.PDFExportMode != mGlobal.enPDFExportMode.OnePDFPerFile)
						{
							ModuleName = "";
							// The output goes into the temp folder that ScanFolderForFiles
							// mirrored for this source folder.
							strLeafNode = mPDFMerger.fncClearEndSlash(strTempFolder) + '\\' + mFileHandling.GetFileNameWithoutExtension(strSourceFile) + ".pdf.tmp";
							if (mWordAutomation.IsMsgFile(strSourceFile) || mWordAutomation.IsEmlFile(strSourceFile))
							{
								FileInfo.IsMsgEml = true;
							}
							if (mWordAutomation.IsMsgFile(strSourceFile))
							{
								FileInfo.IsMsg = true;
							}
							if (mWordAutomation.IsEmlFile(strSourceFile))
							{
								FileInfo.IsEml = true;
							}
							FileInfo.OutputFile = strLeafNode;
							// The export mode passed is fixed at OnePDFForAllFiles, not the
							// current PDFParameters mode.
							FileInfo.AttachmentsFolder = ExtractFilesFrom_ZIP_MSG_EML(strSourceFile, ref ModuleName, mGlobal.enPDFExportMode.OnePDFForAllFiles, (mGlobal.enPDFExportMode)(-1), false, true);
							if (ModuleName != "")
							{
								FileInfo.SourceFile = ModuleName;
							}
						}
					}
					else if (mSettings.ActionType == mSettings.enActionType.EmailAndFiles)
					{
						// Only email choices 0 and 1 produce an output path; any other value
						// leaves the entry as built by the caller.
						if (mGlobal.objGlobalSettings.intEmailChoice == 0 || mGlobal.objGlobalSettings.intEmailChoice == 1)
						{
							ModuleName = "";
							// The PDF goes into the temp folder passed in, named after the source
							// file.
							text2 = mPDFMerger.fncClearEndSlash(strTempFolder) + '\\' + mFileHandling.GetFileNameWithoutExtension(strSourceFile) + ".pdf.tmp";
							if (mWordAutomation.IsMsgFile(strSourceFile) || mWordAutomation.IsEmlFile(strSourceFile))
							{
								FileInfo.IsMsgEml = true;
							}
							if (mWordAutomation.IsMsgFile(strSourceFile))
							{
								FileInfo.IsMsg = true;
							}
							if (mWordAutomation.IsEmlFile(strSourceFile))
							{
								FileInfo.IsEml = true;
							}
							FileInfo.OutputFile = text2;
							FileInfo.AttachmentsFolder = ExtractFilesFrom_ZIP_MSG_EML(strSourceFile, ref ModuleName, FileToPDFHelper.mMain.PDFParameters.PDFExportMode, (mGlobal.enPDFExportMode)(-1), false, true);
							if (ModuleName != "")
							{
								FileInfo.SourceFile = ModuleName;
							}
						}
					}
					else if (mSettings.ActionType == mSettings.enActionType.FilesAndFolders && FileToPDFHelper.mMain.PDFParameters.PDFExportMode != mGlobal.enPDFExportMode.OnePDFPerFile)
					{
						ModuleName = "";
						strLeafNode = mPDFMerger.fncClearEndSlash(strTempFolder) + '\\' + mFileHandling.GetFileNameWithoutExtension(strSourceFile) + ".pdf.tmp";
						// FileInfo is checked for null only in this branch. In the other branches
						// a null FileInfo would throw and end in the catch below.
						if (FileInfo != null)
						{
							if (mWordAutomation.IsMsgFile(strSourceFile) || mWordAutomation.IsEmlFile(strSourceFile))
							{
								FileInfo.IsMsgEml = true;
							}
							if (mWordAutomation.IsMsgFile(strSourceFile))
							{
								FileInfo.IsMsg = true;
							}
							if (mWordAutomation.IsEmlFile(strSourceFile))
							{
								FileInfo.IsEml = true;
							}
							FileInfo.OutputFile = strLeafNode;
							FileInfo.AttachmentsFolder = ExtractFilesFrom_ZIP_MSG_EML2(strSourceFile, ref ModuleName, FileToPDFHelper.mMain.PDFParameters.PDFExportMode, (mGlobal.enPDFExportMode)(-1), true);
							if (ModuleName != "")
							{
								FileInfo.SourceFile = ModuleName;
							}
						}
					}
				}
				catch (Exception ex) when (ex is not null)
				{
					ProjectData.SetProjectError(ex);
					mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.InitDirectoryFile");
					ProjectData.ClearProjectError();
				}
			}
		}

		/// <summary>
		/// Builds a licensing object whose product code carries only the assembly's major version,
		/// then shows the registration dialog modally.
		/// </summary>
		private static void ShowLicenseForm()
		{
			try
			{
				// The same licence as the Explorer-mode dialog's License... button: the product code
				// carries only the major version, for example "FileToPDFProcess64-V1".
				LorsaRix.Licensing.LicensingLibrary objLic = new LorsaRix.Licensing.LicensingLibrary("FileToPDFProcess64-V" + System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Major.ToString(), "lorsaRix FileToPDFProcess64", "http://lorsarix.example/", string.Empty, string.Empty);
				// The same trial length is set in ShowAboutForm, so both dialogs describe the same
				// licence.
				objLic.TrialDays = 14;
				new LorsaRix.Common.Gui.frmRegistration(objLic).ShowDialog();
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.ShowLicenseForm");
				ProjectData.ClearProjectError();
			}
		}

		private static void ShowAboutForm()
		{
			try
			{
				// As the Explorer-mode dialog's About... button: the caption shows major.minor.
				Version objVersion = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version;
				LorsaRix.Licensing.LicensingLibrary objLic = new LorsaRix.Licensing.LicensingLibrary("FileToPDFProcess64-V" + objVersion.Major.ToString(), "lorsaRix FileToPDFProcess64", "http://lorsarix.example/", string.Empty, string.Empty);
				objLic.TrialDays = 14;
				// CheckLicense runs before the about dialog so that AdditionalInfo, passed as its
				// last argument, reflects the current licence state.
				objLic.CheckLicense();
				new LorsaRix.Common.Gui.frmAbout("lorsaRix FileToPDFProcess64", "lorsaRix FileToPDFProcess64 " + objVersion.Major.ToString() + "." + objVersion.Minor.ToString(), "LorsaRix", "http://lorsarix.example/", "info@vendor.example", "support@vendor.example", objLic.AdditionalInfo).ShowDialog();
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.ShowAboutForm");
				ProjectData.ClearProjectError();
			}
		}
	}
}
