/*
 * Runs two conversion entry points and closes their progress window, sharing state through the
 * static FileToPDFHelper.mMain.PDFParameters and the mode flags on mMain. AutoPDF takes the first
 * queued file and finds the automation entry registered for its folder. It then sets up zip,
 * multi-page TIFF or mail handling, or an output path, and shows the modal progress form.
 * QuickCombinePDF asks the user where to save a merged PDF, can replace the queue with the
 * contents of a single zip, and shows the same form. subEndProcess closes and releases that form,
 * so callers must fill dicFiles and set the mode flags before either entry point runs.
 */
namespace LorsaRix.FileToPDFProcess
{
    using Microsoft.VisualBasic;
    using Microsoft.VisualBasic.CompilerServices;
    using System;
    using System.Collections.Generic;
    using System.IO;
    using System.Linq;
    using System.Windows.Forms;

    public sealed partial class mMain
    {
        /// <summary>
        /// Handles only the first entry of dicFiles, keyed by source path, and returns without
        /// showing anything when that file's folder has no automation entry.
        /// </summary>
        public static void AutoPDF()
        {
            try
            {
                string str = "";
                string f = "";
                string str3 = "";
                string extensionWithDot = "";
                string str5 = "";
                bool flag = true;
                string str8 = "";
                string targetFolder = "";
                int num2 = 0;
                string re = "";
                FileToPDFHelper.mMain.cFileInfo Value = null;
                FileToPDFHelper.mGlobal.enPDFExportMode exportMode = FileToPDFHelper.mGlobal.enPDFExportMode.zipInPlace;
                // A blank or whitespace-only default name leaves the current PDFWatermark or
                // PDFSecurity as it was. Otherwise the template is loaded from "<templates
                // folder>\<name>.wprofile" or ".sprofile".
                if (Strings.Trim(FileToPDFHelper.mGlobal.objGlobalSettings.DefaultTemplateWatermark) != "")
                {
                    string str13 = mPDFMerger.fncClearEndSlash(FileToPDFHelper.mGlobal.GetTemplatesFolder()) + @"\" + FileToPDFHelper.mGlobal.objGlobalSettings.DefaultTemplateWatermark + ".wprofile";
                    FileToPDFHelper.mMain.PDFParameters.PDFWatermark = FileToPDFHelper.mTemplatesWatermark.LoadTemplateWatermark(str13);
                }
                if (Strings.Trim(FileToPDFHelper.mGlobal.objGlobalSettings.DefaultTemplateSecurity) != "")
                {
                    string str14 = mPDFMerger.fncClearEndSlash(FileToPDFHelper.mGlobal.GetTemplatesFolder()) + @"\" + FileToPDFHelper.mGlobal.objGlobalSettings.DefaultTemplateSecurity + ".sprofile";
                    FileToPDFHelper.mMain.PDFParameters.PDFSecurity = FileToPDFHelper.mTemplatesSecurity.LoadTemplateSecurity(str14);
                }
                // Evaluated only after any default templates above have been applied to
                // PDFParameters.
                blnPasswordOrWatermarkAction = IsPasswordProtectOrWatermarkRequired();
                // When dicFiles is empty, str stays "" and Value stays null, and the folder lookup
                // below runs on the empty path.
                if (FileToPDFHelper.mMain.PDFParameters.dicFiles.Count > 0)
                {
                    KeyValuePair<string, FileToPDFHelper.mMain.cFileInfo> pair = FileToPDFHelper.mMain.PDFParameters.dicFiles.First<KeyValuePair<string, FileToPDFHelper.mMain.cFileInfo>>();
                    str = pair.Key;
                    Value = FileToPDFHelper.mMain.PDFParameters.dicFiles[str];
                }
                // The automation dictionary is looked up by the source file's folder with any
                // trailing slash removed, so "C:\In\a.doc" is matched against the key "C:\In".
                re = mPDFMerger.fncClearEndSlash(FileToPDFHelper.mFileHandling.fncGetFolderPath(str));
                if (!FileToPDFHelper.mGlobal.objGlobalSettings.objAutomationList.dicList.ContainsKey(re))
                {
                    return;
                }
                FileToPDFHelper.cAutomation automation = FileToPDFHelper.mGlobal.objGlobalSettings.objAutomationList.dicList[re];
                f = FileToPDFHelper.mFileHandling.GetFileNameWithoutExtension(str);
                extensionWithDot = FileToPDFHelper.mFileHandling.GetExtensionNameWithoutDotFromFileName(str);
                // The creation time is read for every file but is used only by naming schemes 2
                // and 4.
                DateTime creationTime = My.MyProject.Computer.FileSystem.GetFileInfo(str).CreationTime;
                if (blnZipFile)
                {
                    // targetFolder is still empty here, so the zip's own path is always passed as
                    // the target.
                    if (targetFolder == "")
                    {
                        targetFolder = str;
                    }
                    // A choice of 1 or 2 selects separate PDFs or secondary folders, and any other
                    // value, including 0, falls back to zipInPlace.
                    if (FileToPDFHelper.mGlobal.objGlobalSettings.intZIPChoice == 1)
                    {
                        exportMode = FileToPDFHelper.mGlobal.enPDFExportMode.zipIndividualFilesToSeparatePDF;
                    }
                    else if (FileToPDFHelper.mGlobal.objGlobalSettings.intZIPChoice == 2)
                    {
                        exportMode = FileToPDFHelper.mGlobal.enPDFExportMode.zipInSecondaryFolders;
                    }
                    else
                    {
                        exportMode = FileToPDFHelper.mGlobal.enPDFExportMode.zipInPlace;
                    }
                    // str5 receives, by reference, the output folder that is later offered as
                    // OutputFolderPath.
                    flag = InitializeSingleZipConversionProcessAuto(targetFolder, ref str5, exportMode, automation);
                    FileToPDFHelper.mMain.PDFParameters.ZipFileName = str;
                }
                else if (blnMultiPagesTiffFile)
                {
                    if (targetFolder == "")
                    {
                        targetFolder = str;
                    }
                    // The TIFF initializer's result is converted with VB rules before being stored
                    // in flag.
                    flag = Conversions.ToBoolean(InitializeSingleTIFFConversionProcessAuto(targetFolder, ref str5, automation));
                }
                else
                {
                    // A plain file keeps its original name. The naming scheme only decides how the
                    // ".pdf.tmp" output inside the automation's output folder is built.
                    FileToPDFHelper.mMain.PDFParameters.PDFExportMode = FileToPDFHelper.mGlobal.enPDFExportMode.pdfOriginalName;
                    // Example for f "report" and extension "docx": scheme 0 gives report.pdf.tmp,
                    // 1 gives report.docx.pdf.tmp, 2 gives report_<creation date>.pdf.tmp and 3
                    // uses the current time instead. Schemes 4 and 5 put the date first, as
                    // <date>_report.pdf.tmp. Any other value leaves str3 empty.
                    switch (FileToPDFHelper.mGlobal.objGlobalSettings.intNamingScheme)
                    {
                        case 0:
                            str3 = mPDFMerger.fncClearEndSlash(automation.OutputFolder) + @"\" + f + ".pdf.tmp";
                            break;

                        case 1:
                            str3 = mPDFMerger.fncClearEndSlash(automation.OutputFolder) + @"\" + f + "." + extensionWithDot + ".pdf.tmp";
                            break;

                        case 2:
                            str3 = mPDFMerger.fncClearEndSlash(automation.OutputFolder) + @"\" + f + "_" + creationTime.ToString(FileToPDFHelper.mGlobal.objGlobalSettings.DateFormatToUse) + ".pdf.tmp";
                            break;

                        case 3:
                            str3 = mPDFMerger.fncClearEndSlash(automation.OutputFolder) + @"\" + f + "_" + DateAndTime.Now.ToString(FileToPDFHelper.mGlobal.objGlobalSettings.DateFormatToUse) + ".pdf.tmp";
                            break;

                        case 4:
                            str3 = mPDFMerger.fncClearEndSlash(automation.OutputFolder) + @"\" + creationTime.ToString(FileToPDFHelper.mGlobal.objGlobalSettings.DateFormatToUse) + "_" + f + ".pdf.tmp";
                            break;

                        case 5:
                            str3 = mPDFMerger.fncClearEndSlash(automation.OutputFolder) + @"\" + DateAndTime.Now.ToString(FileToPDFHelper.mGlobal.objGlobalSettings.DateFormatToUse) + "_" + f + ".pdf.tmp";
                            break;
                    }
                    // Value is the same cFileInfo object stored in dicFiles, so this sets the
                    // output path in the shared queue.
                    Value.OutputFile = str3;
                    num2 = 0;
                    // Mail files are re-queued. The original key is removed, the message is
                    // extracted, and the same cFileInfo is added back under the path returned by
                    // the extractor.
                    if (FileToPDFHelper.mWordAutomation.IsMsgFile(str))
                    {
                        if (FileToPDFHelper.mMain.PDFParameters.dicFiles.Count > 0)
                        {
                            FileToPDFHelper.mMain.PDFParameters.dicFiles.Remove(str);
                        }
                        str8 = mPDFMerger.fncClearEndSlash(FileToPDFHelper.mFileHandling.GetTempSubFolder());
                        // Choice 1 changes PDFParameters.PDFExportMode itself, while choice 2
                        // changes only the local exportMode passed as a separate argument to the
                        // extractor.
                        if (FileToPDFHelper.mGlobal.objGlobalSettings.intMSGChoice == 1)
                        {
                            FileToPDFHelper.mMain.PDFParameters.PDFExportMode = FileToPDFHelper.mGlobal.enPDFExportMode.zipIndividualFilesToSeparatePDF;
                        }
                        else if (FileToPDFHelper.mGlobal.objGlobalSettings.intMSGChoice == 2)
                        {
                            exportMode = FileToPDFHelper.mGlobal.enPDFExportMode.zipInSecondaryFolders;
                        }
                        // str8 is passed by reference and num2 receives the attachment count; str
                        // is replaced by the extracted file's path.
                        str = FileToPDFHelper.mWordAutomation.ExtractMSGFile3(str, ref str8, FileToPDFHelper.mMain.PDFParameters.PDFExportMode, false, ref num2, exportMode, true);
                        // The attachments folder is recorded only when extraction reported at
                        // least one attachment and intMSGChoice is not 3.
                        if ((FileToPDFHelper.mGlobal.objGlobalSettings.intMSGChoice != 3) && (num2 > 0))
                        {
                            Value.AttachmentsFolder = str8;
                        }
                        Value.SourceFile = str;
                        Value.IsMsgEml = true;
                        Value.IsMsg = true;
                        if (!FileToPDFHelper.mMain.PDFParameters.dicFiles.ContainsKey(Value.SourceFile))
                        {
                            FileToPDFHelper.mMain.PDFParameters.dicFiles.Add(Value.SourceFile, Value);
                        }
                    }
                    else if (FileToPDFHelper.mWordAutomation.IsEmlFile(str))
                    {
                        if (FileToPDFHelper.mMain.PDFParameters.dicFiles.Count > 0)
                        {
                            FileToPDFHelper.mMain.PDFParameters.dicFiles.Remove(str);
                        }
                        str8 = mPDFMerger.fncClearEndSlash(FileToPDFHelper.mFileHandling.GetTempSubFolder());
                        if (FileToPDFHelper.mGlobal.objGlobalSettings.intMSGChoice == 1)
                        {
                            FileToPDFHelper.mMain.PDFParameters.PDFExportMode = FileToPDFHelper.mGlobal.enPDFExportMode.zipIndividualFilesToSeparatePDF;
                            // For EML with choice 1, the parent PDF is the ".pdf.tmp" output path
                            // built by the naming scheme above.
                            FileToPDFHelper.mMain.PDFParameters.ParentPDFPath = str3;
                        }
                        else if (FileToPDFHelper.mGlobal.objGlobalSettings.intMSGChoice == 2)
                        {
                            exportMode = FileToPDFHelper.mGlobal.enPDFExportMode.zipInSecondaryFolders;
                        }
                        str = FileToPDFHelper.mWordAutomation.ExtractEmlFile3(str, str8, FileToPDFHelper.mMain.PDFParameters.PDFExportMode, false, ref num2, exportMode, true);
                        // For EML the attachments folder is kept unless intMSGChoice is 2, and
                        // only when num2 is above zero.
                        if ((FileToPDFHelper.mGlobal.objGlobalSettings.intMSGChoice != 2) && (num2 > 0))
                        {
                            Value.AttachmentsFolder = str8;
                        }
                        Value.SourceFile = str;
                        Value.IsMsgEml = true;
                        Value.IsEml = true;
                        if (!FileToPDFHelper.mMain.PDFParameters.dicFiles.ContainsKey(Value.SourceFile))
                        {
                            FileToPDFHelper.mMain.PDFParameters.dicFiles.Add(Value.SourceFile, Value);
                        }
                    }
                    // This is the output folder of the ".pdf.tmp" path, so it is the automation's
                    // output folder unless str3 stayed empty.
                    str5 = FileToPDFHelper.mFileHandling.fncGetFolderPath(str3);
                }
                FileToPDFHelper.mMain.PDFParameters.blnContinue = true;
                // The open-folder target is set only for zip runs, only when
                // intZipFileToPDFOpenFolder is nonzero, and only when the zip initializer supplied
                // a folder.
                if (((!string.IsNullOrEmpty(str5) && blnZipFile) && (FileToPDFHelper.mGlobal.objGlobalSettings.intZipFileToPDFOpenFolder != 0)))
                {
                    FileToPDFHelper.mMain.PDFParameters.OutputFolderPath = str5;
                }
                // ShowDialog blocks until the progress form closes, and the conversion itself is
                // driven from that form.
                fProgress = new frmProgress();
                fProgress.ShowDialog();
                // A non-empty ProcessedPDFFiles after the dialog closes triggers the rename pass
                // for files already produced.
                if (!string.IsNullOrEmpty(ProcessedPDFFiles))
                {
                    RenameToPDFAfterCancellation();
                }
            }
            catch (Exception exception1)
            {
                // SetProjectError loads the exception into the VB Err object so its Description
                // and Number, along with Erl, can be passed to the global handler, and the Err
                // state is then cleared.
                ProjectData.SetProjectError(exception1);
                FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "FileToPDFMain.AutoPDF");
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Merges every queued file into one PDF chosen through a save dialog, and does nothing
        /// when the queue is empty.
        /// </summary>
        private static void QuickCombinePDF()
        {
            try
            {
                string str;
                string path = "";
                string str2 = "";
                string str3 = "";
                string str5 = "";
                bool flag = true;
                KeyValuePair<string, FileToPDFHelper.mMain.cFileInfo> pair;
                if (FileToPDFHelper.mMain.PDFParameters.dicFiles.Count == 0)
                {
                    return;
                }
                SaveFileDialog dialog = new SaveFileDialog
                {
                    Filter = "PDF files (*.pdf)|*.pdf"
                };
                // The first queued key is used only to suggest a file name when the source is a
                // zip.
                pair = FileToPDFHelper.mMain.PDFParameters.dicFiles.First<KeyValuePair<string, FileToPDFHelper.mMain.cFileInfo>>();
                str5 = pair.Key;
                // The suggested name is the zip's base name, the root folder name in folder-only
                // mode, or "MergedDocuments.pdf" otherwise.
                if (blnZipFile)
                {
                    dialog.FileName = FileToPDFHelper.mFileHandling.GetFileNameWithoutExtension(str5);
                }
                else if (blnFolderModeOnly)
                {
                    dialog.FileName = strRootFolderName;
                }
                else
                {
                    dialog.FileName = "MergedDocuments.pdf";
                }
                str = "";
                // Falls back to My Documents when no directory from an earlier combine has been
                // saved.
                str = FileToPDFHelper.mGlobal.objGlobalSettings.GetLastCombineAllDialogDirectory();
                if (string.IsNullOrEmpty(str))
                {
                    dialog.InitialDirectory = My.MyProject.Computer.FileSystem.SpecialDirectories.MyDocuments;
                }
                else
                {
                    dialog.InitialDirectory = str;
                }
                // Cancelling sets flag to false, so the progress form is never shown and no
                // templates are loaded.
                if (dialog.ShowDialog() == DialogResult.OK)
                {
                    string str6 = "";
                    if (Strings.Trim(FileToPDFHelper.mGlobal.objGlobalSettings.DefaultTemplateWatermark) != "")
                    {
                        str6 = mPDFMerger.fncClearEndSlash(FileToPDFHelper.mGlobal.GetTemplatesFolder()) + @"\" + FileToPDFHelper.mGlobal.objGlobalSettings.DefaultTemplateWatermark + ".wprofile";
                        FileToPDFHelper.mMain.PDFParameters.PDFWatermark = FileToPDFHelper.mTemplatesWatermark.LoadTemplateWatermark(str6);
                    }
                    if (Strings.Trim(FileToPDFHelper.mGlobal.objGlobalSettings.DefaultTemplateSecurity) != "")
                    {
                        str6 = mPDFMerger.fncClearEndSlash(FileToPDFHelper.mGlobal.GetTemplatesFolder()) + @"\" + FileToPDFHelper.mGlobal.objGlobalSettings.DefaultTemplateSecurity + ".sprofile";
                        FileToPDFHelper.mMain.PDFParameters.PDFSecurity = FileToPDFHelper.mTemplatesSecurity.LoadTemplateSecurity(str6);
                    }
                    blnPasswordOrWatermarkAction = IsPasswordProtectOrWatermarkRequired();
                    path = dialog.FileName;
                    str2 = FileToPDFHelper.mFileHandling.fncGetFolderPath(path);
                    str3 = FileToPDFHelper.mFileHandling.GetFileNameWithoutExtension(path);
                    // The extension typed by the user is stripped before
                    // EnsureOnePDFFileName(name, 0) rebuilds the file name, and the chosen folder
                    // is kept for the next dialog.
                    FileToPDFHelper.mMain.PDFParameters.ParentPDFPath = mPDFMerger.fncClearEndSlash(str2) + @"\" + FileToPDFHelper.mFileHandling.EnsureOnePDFFileName(str3, 0);
                    FileToPDFHelper.mGlobal.objGlobalSettings.SaveLastCombineAllDialogDirectory(str2);
                    // In single-file zip mode, the queue is replaced by the zip's extracted files
                    // so that each of them is merged.
                    if (blnSingleFileMode && blnZipFile)
                    {
                        string str7;
                        string str8 = "";
                        string str9 = "";
                        pair = FileToPDFHelper.mMain.PDFParameters.dicFiles.First<KeyValuePair<string, FileToPDFHelper.mMain.cFileInfo>>();
                        str9 = pair.Key;
                        // The queue is cleared before extraction so that only the extracted files
                        // remain queued. The zip path was saved in str9 first.
                        FileToPDFHelper.mMain.PDFParameters.dicFiles.Clear();
                        str8 = FileToPDFHelper.mFileHandling.GetFileNameWithoutExtension(str9);
                        str7 = FileToPDFHelper.mFileHandling.fncGetFolderPath(str9);
                        string targetFolder = mPDFMerger.fncClearEndSlash(FileToPDFHelper.mFileHandling.GetTempSubFolder());
                        // The zip is unpacked into a new temp subfolder, with enPDFExportMode.none
                        // passed as the secondary mode.
                        FileToPDFHelper.mWordAutomation.ExtractZipFile3(str9, targetFolder, FileToPDFHelper.mMain.PDFParameters.PDFExportMode, false, FileToPDFHelper.mGlobal.enPDFExportMode.none);
                        if (My.MyProject.Computer.FileSystem.DirectoryExists(targetFolder))
                        {
                            System.IO.DirectoryInfo directoryInfo = My.MyProject.Computer.FileSystem.GetDirectoryInfo(targetFolder);
                            if (directoryInfo != null)
                            {
                                // GetFiles returns only files at the top level of the temp folder,
                                // so files in extracted subfolders are not queued. Each new entry
                                // first gets the user's merge path as its OutputFile.
                                FileInfo[] files = directoryInfo.GetFiles();
                                foreach (FileInfo info in files)
                                {
                                    string strFileName = info.FullName;
                                    FileToPDFHelper.mMain.cFileInfo info2 = new FileToPDFHelper.mMain.cFileInfo
                                    {
                                        SourceFile = strFileName,
                                        OutputFile = path
                                    };
                                    if (!FileToPDFHelper.mMain.PDFParameters.dicFiles.ContainsKey(info2.SourceFile))
                                    {
                                        FileToPDFHelper.mMain.PDFParameters.dicFiles.Add(info2.SourceFile, info2);
                                    }
                                }
                            }
                            directoryInfo = null;
                        }
                        // A second pass points every queued entry at an intermediate PDF in the
                        // temp PDF subfolder, replacing the merge path set above. For example,
                        // "...\tmp\a.docx" becomes "<pdf subfolder>\a.pdf.tmp".
                        if (FileToPDFHelper.mMain.PDFParameters.dicFiles.Count > 0)
                        {
                            str7 = FileToPDFHelper.mFileHandling.GetTempPDFSubFolder(targetFolder);
                            foreach (string str10 in FileToPDFHelper.mMain.PDFParameters.dicFiles.Keys)
                            {
                                path = mPDFMerger.fncClearEndSlash(str7) + @"\" + FileToPDFHelper.mFileHandling.GetFileNameWithoutExtension(str10) + ".pdf.tmp";
                                FileToPDFHelper.mMain.cFileInfo info3 = FileToPDFHelper.mMain.PDFParameters.dicFiles[str10];
                                if (info3 != null)
                                {
                                    info3.OutputFile = path;
                                }
                            }
                        }
                    }
                }
                else
                {
                    flag = false;
                }
                dialog = null;
                // The progress form opens only when the dialog was confirmed, and it works from
                // the queue and ParentPDFPath set above.
                if (flag)
                {
                    fProgress = new frmProgress();
                    fProgress.ShowDialog();
                }
            }
            catch (Exception exception1)
            {
                ProjectData.SetProjectError(exception1);
                FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "FileToPDFMain.QuickCombinePDF");
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Any exception from closing the form is swallowed, including the one thrown when
        /// fProgress is already null. The field is then cleared and the Err state reset in every
        /// case.
        /// </summary>
        public static void subEndProcess()
        {
            try
            {
                fProgress.Close();
            }
            catch (Exception exception1)
            {
                ProjectData.SetProjectError(exception1);
                ProjectData.ClearProjectError();
            }
            fProgress = null;
            Information.Err().Clear();
        }
    }
}
