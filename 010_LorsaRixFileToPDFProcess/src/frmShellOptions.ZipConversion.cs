/*
 * Prepares one ZIP archive for PDF conversion by extracting it to a temporary subfolder and
 * registering each supported extracted file in the shared PDFParameters.dicFiles dictionary. It
 * then sets the export mode and each file's output path according to which ZIP option radio button
 * is checked. The separate-PDF options give every file its own ".pdf.tmp" target. The single-PDF
 * options send every ".pdf.tmp" to a temporary PDF subfolder and set ParentPDFPath to the merged
 * file. Success comes back as the return value and the destination folder through the ref
 * parameter.
 */
using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using LorsaRix.FileToPDFHelper;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using HelperMain = LorsaRix.FileToPDFHelper.mMain;

namespace LorsaRix.FileToPDFProcess
{
	public partial class frmShellOptions
	{
		/// <summary>
		/// Returns true when conversion may go ahead. It returns false when a dialog is cancelled,
		/// which also deletes the extraction folder, and false after any exception. strOutputFolder
		/// is left untouched when no supported file is found or no option branch matches.
		/// </summary>
		private bool InitializeSingleZipConversionProcess(string strZipFile, ref string strOutputFolder)
		{
			//Optional - Output Folder. Current folder if user didn't choose one
			// Declare local variables
			string strCurrentFile;
			string strOutputFile;
			string strTargetWordFile;
			string strTempFolder = "";
			bool blnProceed = true;
			// Starts false and is set only at the end of the try block, so any exception path
			// returns false.
			bool blnReturn = false;
			string strOnePDFFolderPath = "";
			string strZipFolder = "";


			try
			{



				// The dictionary is shared state, so entries from an earlier conversion are
				// removed before this ZIP's files are added.
				HelperMain.PDFParameters.dicFiles.Clear();
                // At this point it holds only the ZIP's base name, which later pre-fills the save
                // dialog; the same-folder single-PDF branch overwrites it with a folder path.
                strOnePDFFolderPath = mFileHandling.GetFileNameWithoutExtension(strZipFile);
                strZipFolder = mFileHandling.fncGetFolderPath(strZipFile);

				// Extract ZIP file
                strTempFolder = mPDFMerger.fncClearEndSlash(mFileHandling.GetTempSubFolder());

                // The mode passed to extraction comes from the global intZIPChoice setting: 0
                // means separate files and any other value means one merged PDF. This is
                // independent of the radio buttons that set PDFParameters.PDFExportMode below.
                mGlobal.enPDFExportMode enExportMode = default(mGlobal.enPDFExportMode);
                if (mGlobal.objGlobalSettings.intZIPChoice == 0)
                {
                    enExportMode = mGlobal.enPDFExportMode.enSeperateFilesSaveToMatchingPDF;
                }
                else
                {
                    enExportMode = mGlobal.enPDFExportMode.enBulkFilesSaveToSinglePDF;
                }
                mWordAutomation.ExtractZipFile(strZipFile, strTempFolder, enExportMode, false);

                // Loop thru the files in the outputfolder and add them to the dictionary
                FileInfo fiFile = null;
                // If extraction produced no folder, the dictionary stays empty and the option
                // branches are skipped.
                if (My.MyProject.Computer.FileSystem.DirectoryExists(strTempFolder))
                {
                    DirectoryInfo diTempFolder = My.MyProject.Computer.FileSystem.GetDirectoryInfo(strTempFolder);
                    if (diTempFolder != null)
                    {
                        // GetFiles() without arguments lists only the top level of the extraction
                        // folder, so files in nested folders are not registered.
                        foreach (FileInfo currentFiFile in diTempFolder.GetFiles())
                        {
                            fiFile = currentFiFile;
                            strCurrentFile = fiFile.FullName;
                            // Files with unsupported extensions are skipped and never reach the
                            // dictionary.
                            if (mFileExtension.IsFileExtensionSupported(strCurrentFile))
                            {
                                HelperMain.cFileInfo objFileInfo = new HelperMain.cFileInfo();
                                objFileInfo.SourceFile = strCurrentFile;
                                // Guards Add against an ArgumentException on a repeated key.
                                if (!HelperMain.PDFParameters.dicFiles.ContainsKey(objFileInfo.SourceFile))
                                {
                                    HelperMain.PDFParameters.dicFiles.Add(objFileInfo.SourceFile, objFileInfo);
                                }
                            }

                        }
                    }
                    diTempFolder = null;
                }

				// See if we have any files
				int dicfilescount = Conversions.ToInteger(HelperMain.PDFParameters.dicFiles.Count);
				// With zero files no branch runs, blnProceed stays true, and the method returns
				// true without setting an output folder.
				if (dicfilescount > 0)
				{




					//Assign the type of SingleZIP
					if (optMultipleSeparatePDFSameFolderZIP.Checked)
					{
						// Separate PDF Files, Same ZIP Folder
						HelperMain.PDFParameters.PDFExportMode = mGlobal.enPDFExportMode.enSeperateFilesSaveToMatchingPDF;

						// Adjust the target files
						foreach (string currentStrCurrentFile in HelperMain.PDFParameters.dicFiles.Keys)
						{
							strCurrentFile = currentStrCurrentFile;
							// Example: ZIP C:\Docs\a.zip containing report.docx gives
							// C:\Docs\report.pdf.tmp, the folder being trimmed by fncClearEndSlash
							// before the backslash is added.
							strOutputFile = mPDFMerger.fncClearEndSlash(strZipFolder) + "\\" + mFileHandling.GetFileNameWithoutExtension(strCurrentFile) + ".pdf.tmp";
							// Only the stored value's OutputFile changes, not the key set, so
							// setting it while enumerating Keys does not disturb the enumeration.
							HelperMain.cFileInfo objFileInfo = HelperMain.PDFParameters.dicFiles[strCurrentFile];
							objFileInfo.OutputFile = strOutputFile;
						}


						// Tells the caller where the PDFs will land, here the folder that holds
						// the ZIP.
						strOutputFolder = strZipFolder;

					}
					else if (optMultipleSeparateXSubFolderZIP.Checked)
					{
						// Separate PDF Files, Sub ZIP Folder
						HelperMain.PDFParameters.PDFExportMode = mGlobal.enPDFExportMode.enSeperateFilesSaveToMatchingPDF;

						// One subfolder derived from the ZIP path is shared by every file in this
						// branch.
						string strXSubFolder = mFileHandling.GetXSubFolder(strZipFile);

						// Adjust the target files
						foreach (string currentStrCurrentFile1 in HelperMain.PDFParameters.dicFiles.Keys)
						{
							strCurrentFile = currentStrCurrentFile1;
							strTargetWordFile = mFileHandling.GetFileNameWithoutExtension(strCurrentFile);
							strOutputFile = mPDFMerger.fncClearEndSlash(strXSubFolder) + "\\" + strTargetWordFile + ".pdf.tmp";
							HelperMain.cFileInfo objFileInfo = HelperMain.PDFParameters.dicFiles[strCurrentFile];
							objFileInfo.OutputFile = strOutputFile;
						}

						strOutputFolder = strXSubFolder;

					}
					else if (optMultipleSeparateCustomFolderZIP.Checked)
					{
						// Separate PDF Files, Custom ZIP Folder 
						HelperMain.PDFParameters.PDFExportMode = mGlobal.enPDFExportMode.enSeperateFilesSaveToMatchingPDF;

						// Pop-up a folder browser dialog to select an output folder
						FBD.Description = "Choose a folder to which the PDF files will be saved to";

						// If the user has set a path from the Options form then
						// set the save path to that (as long as it exists)
						if (Operators.CompareString(mMain.objUISettings.ZipFile_CustomFolder, "", false) != 0)
						{
							// The saved custom folder pre-selects the dialog only if it still
							// exists; otherwise the dialog keeps its previous SelectedPath.
							if (My.MyProject.Computer.FileSystem.DirectoryExists(mMain.objUISettings.ZipFile_CustomFolder))
							{
								FBD.SelectedPath = mMain.objUISettings.ZipFile_CustomFolder;
							}
						}

						FBD.ShowNewFolderButton = true;
						// Any result other than OK, including closing the dialog, falls to the
						// else branch and stops the process.
						DialogResult dgUserResponse = FBD.ShowDialog();
						if (dgUserResponse == DialogResult.OK)
						{
							// User selected a folder
							string strUserSelectedFolder = FBD.SelectedPath;

							// Adjust the target files
							foreach (string currentStrCurrentFile2 in HelperMain.PDFParameters.dicFiles.Keys)
							{
								strCurrentFile = currentStrCurrentFile2;
								strTargetWordFile = mFileHandling.GetFileNameWithoutExtension(strCurrentFile);
								strOutputFile = mPDFMerger.fncClearEndSlash(strUserSelectedFolder) + "\\" + strTargetWordFile + ".pdf.tmp";
								HelperMain.cFileInfo objFileInfo = HelperMain.PDFParameters.dicFiles[strCurrentFile];
								objFileInfo.OutputFile = strOutputFile;
							}

							strOutputFolder = strUserSelectedFolder;
						}
						else
						{
							// User clicked cancel; do not proceed
							blnProceed = false;
						}

					}
					else if (optMultipleSeparateEmailAttachmentZIP.Checked)
					{
						// Separate PDF Files, Attach to Email
						HelperMain.PDFParameters.PDFExportMode = mGlobal.enPDFExportMode.enSeperateFilesSaveToMatchingPDF;
						// PDFs in the email modes go to a temporary location, so no output folder
						// is reported (see strOutputFolder = "" below).
						HelperMain.PDFParameters.AttachToEmail = true;

						// Here ParentPDFPath receives a folder, whereas the single-PDF branches
						// store a full file path in it.
						string strTempPDFSubFolder = mFileHandling.GetTempPDFSubFolder(strTempFolder);

						// Set the new PDF parent file
						HelperMain.PDFParameters.ParentPDFPath = strTempPDFSubFolder;

						// Adjust the target files
						foreach (string currentStrCurrentFile1 in HelperMain.PDFParameters.dicFiles.Keys)
						{
							strCurrentFile = currentStrCurrentFile1;
							strOutputFile = mPDFMerger.fncClearEndSlash(strTempPDFSubFolder) + "\\" + mFileHandling.GetFileNameWithoutExtension(strCurrentFile) + ".pdf.tmp";
							HelperMain.cFileInfo objFileInfo = HelperMain.PDFParameters.dicFiles[strCurrentFile];
							objFileInfo.OutputFile = strOutputFile;
						}

						// An empty folder string is the caller's signal that there is no folder on
						// disk to report for email output.
						strOutputFolder = "";

					}
					else
					{
						// If none of the single-PDF options is checked either, no paths are set
						// and the method still returns true.
						if (optMultipleOnePDFSameFolderZIP.Checked)
						{
							// Single PDF File, Same ZIP Folder
							HelperMain.PDFParameters.PDFExportMode = mGlobal.enPDFExportMode.enBulkFilesSaveToSinglePDF;

							var mAnyFIle = HelperMain.PDFParameters.dicFiles.First();
							strCurrentFile = mAnyFIle.Key;

							// Reuses the variable for the ZIP's folder, trimmed, so the merged PDF
							// sits beside the ZIP.
							strOnePDFFolderPath = mPDFMerger.fncClearEndSlash(strZipFolder);

							// The merged file's name comes from the text box passed through
							// EnsureOnePDFFileName. For example, the text "Combined" with the ZIP
							// in C:\Docs gives C:\Docs\ plus the helper's result for "Combined".
							strOutputFile = mPDFMerger.fncClearEndSlash(strOnePDFFolderPath) + "\\" + mFileHandling.EnsureOnePDFFileName(tbOnePDFNameZIP.Text) ;

							// Set the new PDF parent file
							HelperMain.PDFParameters.ParentPDFPath = strOutputFile;

							// Per-file PDFs go to a temporary subfolder derived from the
							// extraction folder, so only the merged ParentPDFPath lands in the
							// output folder.
							string strTempPDFSubFolder = mFileHandling.GetTempPDFSubFolder(strTempFolder);

							// Set all the other targert files for them to be merged into
							foreach (string currentStrCurrentFile3 in HelperMain.PDFParameters.dicFiles.Keys)
							{
								strCurrentFile = currentStrCurrentFile3;
								strOutputFile = mPDFMerger.fncClearEndSlash(strTempPDFSubFolder) + "\\" + mFileHandling.GetFileNameWithoutExtension(strCurrentFile) + ".pdf.tmp";
								HelperMain.cFileInfo objFileInfo = HelperMain.PDFParameters.dicFiles[strCurrentFile];
								// The null check only skips an entry; the loop keeps going.
								if (objFileInfo != null)
								{
									objFileInfo.OutputFile = strOutputFile;
								}
							}

							strOutputFolder = strOnePDFFolderPath;

						}
						else if (optMultipleOnePDFXSubfolderZIP.Checked)
						{
							// Single PDF File, Sub ZIP Folder
							HelperMain.PDFParameters.PDFExportMode = mGlobal.enPDFExportMode.enBulkFilesSaveToSinglePDF;

							var mAnyFIle2 = HelperMain.PDFParameters.dicFiles.First();
							strCurrentFile = mAnyFIle2.Key;

							// Same path shape as the same-folder branch, but rooted in the
							// subfolder derived from the ZIP path.
							string strXSubFolder = mFileHandling.GetXSubFolder(strZipFile);
							strOutputFile = mPDFMerger.fncClearEndSlash(strXSubFolder) + "\\" + mFileHandling.EnsureOnePDFFileName(tbOnePDFNameZIP.Text); ;

							// Set the new PDF parent file
							HelperMain.PDFParameters.ParentPDFPath = strOutputFile ;

							string strTempPDFSubFolder = mFileHandling.GetTempPDFSubFolder(strTempFolder);

							// Set all the other targert files for them to be merged into
							foreach (string currentStrCurrentFile3 in HelperMain.PDFParameters.dicFiles.Keys)
							{
								strCurrentFile = currentStrCurrentFile3;
								strOutputFile = mPDFMerger.fncClearEndSlash(strTempPDFSubFolder) + "\\" + mFileHandling.GetFileNameWithoutExtension(strCurrentFile) + ".pdf.tmp";
								HelperMain.cFileInfo objFileInfo = HelperMain.PDFParameters.dicFiles[strCurrentFile];
								if (objFileInfo != null)
								{
									objFileInfo.OutputFile = strOutputFile;
								}
							}

							strOutputFolder = strXSubFolder;

						}
						else if (optMultipleOnePDFCustomFolderZIP.Checked)
						{
							// Single PDF File, Custom ZIP Folder
							HelperMain.PDFParameters.PDFExportMode = mGlobal.enPDFExportMode.enBulkFilesSaveToSinglePDF;

							// Prompt user for the PDF file name
							SFD.Filter = "PDF files (*.pdf)|*.pdf";
							// strOnePDFFolderPath still holds the ZIP's base name here, so the
							// save dialog suggests a file named after the archive.
							SFD.FileName = strOnePDFFolderPath;
							DialogResult dgUserResponse = SFD.ShowDialog();
							if (dgUserResponse == DialogResult.OK)
							{
								// User selected a file
								string strUserSelectedFile = SFD.FileName;
                                // The chosen path is split and rebuilt so that
                                // EnsureOnePDFFileName is applied to the name the user typed in
                                // the dialog.
                                string strUserSelectedFileFolder = mFileHandling.fncGetFolderPath(strUserSelectedFile);
                                string strUserSelectedFileName = mFileHandling.fncGetFileName(strUserSelectedFile);

								// Set the new PDF parent file
                                HelperMain.PDFParameters.ParentPDFPath = mPDFMerger.fncClearEndSlash(strUserSelectedFileFolder) + "\\" + mFileHandling.EnsureOnePDFFileName(strUserSelectedFileName);

								// Adjust the target files
								strOutputFile = "";
								// As in the other single-PDF branches, individual PDFs are kept in
								// the temporary subfolder and only the merged file goes to the
								// user's location.
								string strTempPDFSubFolder = mFileHandling.GetTempPDFSubFolder(strTempFolder);

								foreach (string currentStrCurrentFile3 in HelperMain.PDFParameters.dicFiles.Keys)
								{
									strCurrentFile = currentStrCurrentFile3;
									strOutputFile = mPDFMerger.fncClearEndSlash(strTempPDFSubFolder) + "\\" + mFileHandling.GetFileNameWithoutExtension(strCurrentFile) + ".pdf.tmp";
									HelperMain.cFileInfo objFileInfo = HelperMain.PDFParameters.dicFiles[strCurrentFile];
									if (objFileInfo != null)
									{
										objFileInfo.OutputFile = strOutputFile;
									}
								}


								// The reported folder is the directory of the file chosen in the
								// dialog.
								strOutputFolder = mFileHandling.fncGetFolderPath(strUserSelectedFile);

							}
							else
							{
								// User clicked cancel; do not proceed
								blnProceed = false;
							}

						}
						else if (optMultipleOnePDFEmailAttachmentZIP.Checked)
						{
							// Single PDF File, Attach to Email
							HelperMain.PDFParameters.PDFExportMode = mGlobal.enPDFExportMode.enBulkFilesSaveToSinglePDF;
							// Marks the result for email attachment; the merged file stays in
							// temporary storage.
							HelperMain.PDFParameters.AttachToEmail = true;

							string strTempPDFSubFolder = mFileHandling.GetTempPDFSubFolder(strTempFolder);
							// Unlike the other single-PDF branches, the merged PDF itself is
							// placed in the temporary PDF subfolder next to the per-file
							// ".pdf.tmp" files.
							strOutputFile = mPDFMerger.fncClearEndSlash(strTempPDFSubFolder) + "\\" + mFileHandling.EnsureOnePDFFileName(tbOnePDFNameZIP.Text) ;

							// Set the new PDF parent file
							HelperMain.PDFParameters.ParentPDFPath = strOutputFile;

							// Set all the other targert files for them to be merged into
							foreach (string currentStrCurrentFile3 in HelperMain.PDFParameters.dicFiles.Keys)
							{
								strCurrentFile = currentStrCurrentFile3;
								strOutputFile = mPDFMerger.fncClearEndSlash(strTempPDFSubFolder) + "\\" + mFileHandling.GetFileNameWithoutExtension(strCurrentFile) + ".pdf.tmp";
								HelperMain.cFileInfo objFileInfo = HelperMain.PDFParameters.dicFiles[strCurrentFile];
								if (objFileInfo != null)
								{
									objFileInfo.OutputFile = strOutputFile;
								}
							}

							// Empty because the email output has no user-facing folder.
							strOutputFolder = "";


						}
					}

				}

				// Cleanup
				if (!blnProceed)
				{
					// The extraction folder is removed only when the user cancelled; on success
					// the extracted files are left in place for the conversion that follows.
					if (My.MyProject.Computer.FileSystem.DirectoryExists(strTempFolder))
					{
						// Deletes permanently, bypassing the recycle bin, and shows UI only if the
						// deletion fails.
						My.MyProject.Computer.FileSystem.DeleteDirectory(strTempFolder, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently);
					}
				}

				// This is the single point where the result becomes true, and only when no dialog
				// was cancelled.
				blnReturn = blnProceed;

			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				// The error is reported with this method's name; blnReturn is still false, so the
				// caller sees a failed setup.
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmShellOptions.InitializeSingleZipConversionProcess");
				ProjectData.ClearProjectError();
			}

			return blnReturn;
		}
    }
}
