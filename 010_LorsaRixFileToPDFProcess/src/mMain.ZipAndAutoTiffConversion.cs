/*
 * Prepares a zip archive or a multi-page TIFF for PDF conversion by filling in shared
 * PDFParameters state; it converts nothing itself. Each entry point clears PDFParameters.dicFiles,
 * unpacks or splits the source into a fresh temp subfolder, and ends up with one dictionary entry
 * per extracted file. It then picks PDFParameters.PDFExportMode from the global zip or TIFF
 * choice. It gives each entry an OutputFile and, for combined modes, sets
 * PDFParameters.ParentPDFPath. Whatever runs next reads these shared values, so the calls here
 * must finish before that work starts, and two of these calls must not overlap.
 */
using System;
using System.Linq;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using LorsaRix.Common;
using System.IO;
using LorsaRix.FileToPDFHelper;
using static LorsaRix.FileToPDFHelper.mFileHandling;
using static LorsaRix.FileToPDFHelper.mMain;

namespace LorsaRix.FileToPDFProcess
{
    sealed partial class mMain
    {
        /// <summary>
        /// Interactive zip variant: the output location comes from the zip's own folder. Returns
        /// true once paths are assigned, and false (the default) if anything throws, after
        /// reporting through the global error handler. strOutputFolder is written only when at
        /// least one entry was found; with an empty archive the caller's value, PDFExportMode and
        /// ParentPDFPath are all left as they were.
        /// </summary>
        static bool InitializeSingleZipConversionProcess(string strZipFile, ref string strOutputFolder, mGlobal.enPDFExportMode intLocalPdfExport)
        {
            bool functionReturnValue = default;
            try
            {
                string strOutputFile = "";
                string strFileName = "";
                string strTempFolder = "";
                string strFileNameWithExt = "";
                bool booStatus = true;
                string strSourceFile = "";
                string strXSource = "";
                int intPDFCount = 0;
                string strXOutputFile = "";
                string strGenPDFName = "";
                DirectoryInfo objDir = null;
                FileInfo objFile = null;
                string strOutFolder = "";
                string strZipFileName = "";
                string strParentOutputFile = "";
                // The dictionary is shared state, so it is cleared first; otherwise entries from a
                // previous job would be counted and converted with this one.
                PDFParameters.dicFiles.Clear();
                {
                    strZipFileName = GetFileNameWithoutExtension(strZipFile);
                    strOutFolder = fncGetFolderPath(strZipFile);
                    strTempFolder = LorsaRix.FileToPDFHelper.mFileHandling.GetTempSubFolder();
                    strTempFolder = mPDFMerger.fncClearEndSlash(strTempFolder);
                    // Called with Undefined as the first export mode and false flags. Since
                    // dicFiles was just cleared, the count read afterwards reflects only what this
                    // extraction added.
                    LorsaRix.FileToPDFHelper.mWordAutomation.ExtractZipFile(strZipFile, strTempFolder, mGlobal.enPDFExportMode.Undefined, false, intLocalPdfExport, false, "");
                    // A zero count skips all path assignment and falls straight to the status
                    // return.
                    intPDFCount = PDFParameters.dicFiles.Count;
                    if (intPDFCount > 0)
                    {
                        // intZIPChoice 0 means no combining: export mode None, and each entry gets
                        // its own final output file.
                        if (LorsaRix.FileToPDFHelper.mGlobal.objGlobalSettings.intZIPChoice == 0)
                        {
                            PDFParameters.PDFExportMode = mGlobal.enPDFExportMode.None;
                            // intZipFileToPDFSubfolder 0 writes beside the zip; any other value
                            // routes output into the folder GetXSubFolder derives from the zip
                            // path.
                            if ((LorsaRix.FileToPDFHelper.mGlobal.objGlobalSettings.intZipFileToPDFSubfolder == 0))
                            {
                                foreach (string strKey in PDFParameters.dicFiles.Keys)
                                {
                                    strFileName = strKey;
                                    cFileInfo objFileInfo = PDFParameters.dicFiles[strKey];
                                    // An entry that already carries an OutputFile value after
                                    // extraction is treated as a subfolder name under the zip's
                                    // folder. An empty value means the file goes straight into the
                                    // zip's folder.
                                    if (!string.IsNullOrEmpty(objFileInfo.OutputFile))
                                    {
                                        // Joins the zip's folder and the entry's current
                                        // OutputFile with backslashes and ends with a backslash.
                                        // The directory is created if it is missing so the later
                                        // write has a target. The VB FileSystem CreateDirectory
                                        // also creates any missing parent folders.
                                        strSourceFile = mPDFMerger.fncClearEndSlash(strOutFolder) + @"\" + mPDFMerger.fncClearEndSlash(objFileInfo.OutputFile) + @"\";
                                        if (!My.MyProject.Computer.FileSystem.DirectoryExists(strSourceFile))
                                        {
                                            My.MyProject.Computer.FileSystem.CreateDirectory(strSourceFile);
                                        }
                                    }
                                    else
                                    {
                                        // No trailing backslash is added here, unlike the
                                        // subfolder case above, so GetOutputFileName receives the
                                        // folder in both forms.
                                        strSourceFile = mPDFMerger.fncClearEndSlash(strOutFolder);
                                    }
                                    // The old OutputFile value was only used to build the folder
                                    // and is now overwritten with the full output name. Setting a
                                    // property on the stored object leaves the key set unchanged,
                                    // so enumerating Keys is not disturbed.
                                    strOutputFile = GetOutputFileName(strFileName, strSourceFile);
                                    objFileInfo.OutputFile = strOutputFile;
                                }
                                // The caller learns the top-level folder, not any per-entry
                                // subfolder created above.
                                strOutputFolder = strOutFolder;
                            }
                            else
                            {
                                // The subfolder is computed once from the zip path, and every
                                // entry is placed in it, ignoring any OutputFile value left by
                                // extraction.
                                strSourceFile = GetXSubFolder(strZipFile);
                                foreach (string strKey in PDFParameters.dicFiles.Keys)
                                {
                                    strFileName = strKey;
                                    strOutputFile = GetOutputFileName(strFileName, strSourceFile);
                                    cFileInfo objFileInfo = PDFParameters.dicFiles[strKey];
                                    objFileInfo.OutputFile = strOutputFile;
                                }
                                // The caller's folder becomes the derived subfolder so it points
                                // where the PDFs will land.
                                strOutputFolder = strSourceFile;
                            }
                        }
                        else
                        {
                            // Only 1 and 2 set a mode. Any other nonzero choice leaves
                            // PDFExportMode as it was, yet still takes the combined-path setup
                            // below.
                            if (LorsaRix.FileToPDFHelper.mGlobal.objGlobalSettings.intZIPChoice == 1)
                            {
                                PDFParameters.PDFExportMode = LorsaRix.FileToPDFHelper.mGlobal.enPDFExportMode.AllFilesTogetherInOne;
                            }
                            else if (LorsaRix.FileToPDFHelper.mGlobal.objGlobalSettings.intZIPChoice == 2)
                            {
                                PDFParameters.PDFExportMode = LorsaRix.FileToPDFHelper.mGlobal.enPDFExportMode.AllFilesTogetherInSeparatePDFs;
                            }
                            // Both combined branches differ only in the folder that holds the
                            // parent PDF: the zip's folder when this is 0, or the GetXSubFolder
                            // result otherwise.
                            if ((LorsaRix.FileToPDFHelper.mGlobal.objGlobalSettings.intZipFileToPDFSubfolder == 0))
                            {
                                strOutFolder = mPDFMerger.fncClearEndSlash(strOutFolder);
                                // The single combined PDF is named from the zip via
                                // GetOutputFileNameOnlyForAutoPDF, passed through
                                // EnsureOnePDFFileName with 0, and placed in the output folder.
                                strParentOutputFile = mPDFMerger.fncClearEndSlash(strOutFolder) + @"\" + EnsureOnePDFFileName(GetOutputFileNameOnlyForAutoPDF(strZipFile), 0);
                                PDFParameters.ParentPDFPath = strParentOutputFile;
                                // Per-entry PDFs go to a temp PDF subfolder under this job's temp
                                // folder, not to the output folder. Only ParentPDFPath points at
                                // the user-visible location.
                                strXSource = LorsaRix.FileToPDFHelper.mFileHandling.GetTempPDFSubFolder(strTempFolder);
                                foreach (string strKey in PDFParameters.dicFiles.Keys)
                                {
                                    strFileName = strKey;
                                    // Each intermediate name is the temp PDF folder, a backslash,
                                    // GetFileNameWithoutExtension of the key, and a .pdf.tmp
                                    // suffix.
                                    strOutputFile = mPDFMerger.fncClearEndSlash(strXSource) + @"\" + GetFileNameWithoutExtension(strFileName) + ".pdf.tmp";
                                    cFileInfo objFileInfo = PDFParameters.dicFiles[strKey];
                                    if (objFileInfo != null)
                                    {
                                        objFileInfo.OutputFile = strOutputFile;
                                    }
                                }
                                // Reports the folder holding the parent PDF, which here is the
                                // zip's own folder.
                                strOutputFolder = strOutFolder;
                            }
                            else
                            {
                                // Unlike the choice-0 subfolder branch, the derived subfolder
                                // replaces strOutFolder itself, so the parent PDF and the reported
                                // folder both use it.
                                strOutFolder = LorsaRix.FileToPDFHelper.mFileHandling.GetXSubFolder(strZipFile);
                                strParentOutputFile = mPDFMerger.fncClearEndSlash(strOutFolder) + @"\" + EnsureOnePDFFileName(GetOutputFileNameOnlyForAutoPDF(strZipFile), 0);
                                PDFParameters.ParentPDFPath = strParentOutputFile;
                                strXSource = LorsaRix.FileToPDFHelper.mFileHandling.GetTempPDFSubFolder(strTempFolder);
                                foreach (string strKey in PDFParameters.dicFiles.Keys)
                                {
                                    strFileName = strKey;
                                    strOutputFile = mPDFMerger.fncClearEndSlash(strXSource) + @"\" + GetFileNameWithoutExtension(strFileName) + ".pdf.tmp";
                                    cFileInfo objFileInfo = PDFParameters.dicFiles[strKey];
                                    if (objFileInfo != null)
                                    {
                                        objFileInfo.OutputFile = strOutputFile;
                                    }
                                }
                                strOutputFolder = strOutFolder;
                            }
                        }
                    }
                    // booStatus starts true. Only when it is false is the temp extraction folder
                    // removed, permanently rather than to the recycle bin, with dialogs shown only
                    // on errors.
                    if ((!booStatus))
                    {
                        if (My.MyProject.Computer.FileSystem.DirectoryExists(strTempFolder))
                        {
                            My.MyProject.Computer.FileSystem.DeleteDirectory(strTempFolder, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently);
                        }
                    }
                    // The return sits inside the try block, so the final return below is reached
                    // only after an exception.
                    functionReturnValue = booStatus;
                    return functionReturnValue;
                }
            }
            catch (Exception e)
            {
                // The exception is swallowed after reporting; callers see only the false return
                // and must not rely on dicFiles or strOutputFolder being complete.
                LorsaRix.FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(e.Message, e.HResult, 0, "FileToPDFMain.InitializeSingleZipConversionProcess");
            }
            return functionReturnValue;
        }

        /// <summary>
        /// Automation zip variant: same flow and settings as the interactive one, but outputs are
        /// based on objAutomationFolder.OutputFolder instead of the zip's folder. Returns true, or
        /// false after a reported exception. strOutputFolder changes only when entries were found.
        /// </summary>
        static bool InitializeSingleZipConversionProcessAuto(string strZipFile, ref string strOutputFolder, mGlobal.enPDFExportMode intLocalPdfExport, cAutomation objAutomationFolder)
        {
            bool functionReturnValue = default;
            try
            {
                string strOutputFile = "";
                string strFileName = "";
                string strTempFolder = "";
                string strFileNameWithExt = "";
                bool booStatus = true;
                string strSourceFile = "";
                string strXSource = "";
                int intPDFCount = 0;
                string strXOutputFile = "";
                string strGenPDFName = "";
                DirectoryInfo objDir = null;
                FileInfo objFile = null;
                string strOutFolder = "";
                string strZipFileName = "";
                string strParentOutputFile = "";
                // Clearing first keeps entries from an earlier automation job out of this one.
                PDFParameters.dicFiles.Clear();
                {
                    strZipFileName = GetFileNameWithoutExtension(strZipFile);
                    strTempFolder = LorsaRix.FileToPDFHelper.mFileHandling.GetTempSubFolder();
                    strTempFolder = mPDFMerger.fncClearEndSlash(strTempFolder);
                    // Extraction uses the same arguments as the interactive path, so the resulting
                    // dictionary has the same shape.
                    LorsaRix.FileToPDFHelper.mWordAutomation.ExtractZipFile(strZipFile, strTempFolder, mGlobal.enPDFExportMode.Undefined, false, intLocalPdfExport, false, "");
                    intPDFCount = PDFParameters.dicFiles.Count;
                    if (intPDFCount > 0)
                    {
                        // Choice 0 again means export mode None with one output per entry. Values
                        // other than 0, 1 and 2 keep the previous export mode.
                        if (LorsaRix.FileToPDFHelper.mGlobal.objGlobalSettings.intZIPChoice == 0)
                        {
                            PDFParameters.PDFExportMode = LorsaRix.FileToPDFHelper.mGlobal.enPDFExportMode.None;
                            if ((LorsaRix.FileToPDFHelper.mGlobal.objGlobalSettings.intZipFileToPDFSubfolder == 0))
                            {
                                foreach (string strKey in PDFParameters.dicFiles.Keys)
                                {
                                    strFileName = strKey;
                                    // The empty third argument asks GetOutputFileNameForAutoPDF
                                    // for a name without an extra subfolder. Any OutputFile value
                                    // from extraction is ignored here, unlike the interactive
                                    // path.
                                    strOutputFile = GetOutputFileNameForAutoPDF(strFileName, objAutomationFolder, "");
                                    cFileInfo objFileInfo = PDFParameters.dicFiles[strKey];
                                    objFileInfo.OutputFile = strOutputFile;
                                }
                                // The automation output folder is reported as given, without
                                // trimming a trailing slash.
                                strOutputFolder = objAutomationFolder.OutputFolder;
                            }
                            else
                            {
                                // The subfolder is derived from both the zip path and the
                                // automation output folder, then passed to every entry's name
                                // lookup.
                                strSourceFile = GetXSubFolderAuto(strZipFile, objAutomationFolder.OutputFolder);
                                foreach (string strKey in PDFParameters.dicFiles.Keys)
                                {
                                    strFileName = strKey;
                                    // Passing the subfolder lets the name helper place the file
                                    // inside it rather than directly in the automation output
                                    // folder.
                                    strOutputFile = GetOutputFileNameForAutoPDF(strFileName, objAutomationFolder, strSourceFile);
                                    cFileInfo objFileInfo = PDFParameters.dicFiles[strKey];
                                    objFileInfo.OutputFile = strOutputFile;
                                }
                                strOutputFolder = strSourceFile;
                            }
                        }
                        else
                        {
                            // Combined modes: 1 merges into one PDF and 2 produces separate PDFs.
                            // Both get a parent path plus temporary per-entry files.
                            if (LorsaRix.FileToPDFHelper.mGlobal.objGlobalSettings.intZIPChoice == 1)
                            {
                                PDFParameters.PDFExportMode = LorsaRix.FileToPDFHelper.mGlobal.enPDFExportMode.AllFilesTogetherInOne;
                            }
                            else if (LorsaRix.FileToPDFHelper.mGlobal.objGlobalSettings.intZIPChoice == 2)
                            {
                                PDFParameters.PDFExportMode = LorsaRix.FileToPDFHelper.mGlobal.enPDFExportMode.AllFilesTogetherInSeparatePDFs;
                            }
                            if ((LorsaRix.FileToPDFHelper.mGlobal.objGlobalSettings.intZipFileToPDFSubfolder == 0))
                            {
                                // With no subfolder setting, the parent PDF goes straight into the
                                // automation output folder.
                                strOutFolder = mPDFMerger.fncClearEndSlash(objAutomationFolder.OutputFolder);
                                strParentOutputFile = mPDFMerger.fncClearEndSlash(strOutFolder) + @"\" + EnsureOnePDFFileName(GetOutputFileNameOnlyForAutoPDF(strZipFile), 0);
                                PDFParameters.ParentPDFPath = strParentOutputFile;
                                // Intermediate .pdf.tmp files go under this job's temp folder,
                                // keeping partial output out of the automation folder.
                                strXSource = GetTempPDFSubFolder(strTempFolder);
                                foreach (string strKey in PDFParameters.dicFiles.Keys)
                                {
                                    strFileName = strKey;
                                    strOutputFile = mPDFMerger.fncClearEndSlash(strXSource) + @"\" + GetFileNameWithoutExtension(strFileName) + ".pdf.tmp";
                                    cFileInfo objFileInfo = PDFParameters.dicFiles[strKey];
                                    if (objFileInfo != null)
                                    {
                                        objFileInfo.OutputFile = strOutputFile;
                                    }
                                }
                                strOutputFolder = strOutFolder;
                            }
                            else
                            {
                                // With the subfolder setting, the parent PDF and the reported
                                // folder both move to the GetXSubFolderAuto result.
                                strOutFolder = GetXSubFolderAuto(strZipFile, objAutomationFolder.OutputFolder);
                                strParentOutputFile = mPDFMerger.fncClearEndSlash(strOutFolder) + @"\" + EnsureOnePDFFileName(GetOutputFileNameOnlyForAutoPDF(strZipFile), 0);
                                PDFParameters.ParentPDFPath = strParentOutputFile;
                                strXSource = GetTempPDFSubFolder(strTempFolder);
                                foreach (string strKey in PDFParameters.dicFiles.Keys)
                                {
                                    strFileName = strKey;
                                    strOutputFile = mPDFMerger.fncClearEndSlash(strXSource) + @"\" + GetFileNameWithoutExtension(strFileName) + ".pdf.tmp";
                                    cFileInfo objFileInfo = PDFParameters.dicFiles[strKey];
                                    if (objFileInfo != null)
                                    {
                                        objFileInfo.OutputFile = strOutputFile;
                                    }
                                }
                                strOutputFolder = strOutFolder;
                            }
                        }
                    }
                    // Same conditional cleanup as the interactive path: only a false status
                    // removes the temp folder, permanently.
                    if ((!booStatus))
                    {
                        if (My.MyProject.Computer.FileSystem.DirectoryExists(strTempFolder))
                        {
                            My.MyProject.Computer.FileSystem.DeleteDirectory(strTempFolder, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently);
                        }
                    }
                    // Returned from inside try; the later return runs only after an exception, and
                    // then yields false.
                    functionReturnValue = booStatus;
                    return functionReturnValue;
                }
            }
            catch (Exception e)
            {
                // Errors are logged under this method's name and turned into a false result
                // instead of propagating.
                LorsaRix.FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(e.Message, e.HResult, 0, "FileToPDFMain.InitializeSingleZipConversionProcessAuto");
            }
            return functionReturnValue;
        }

        /// <summary>
        /// TIFF automation variant: splits a multi-page TIFF into a temp folder, registers each
        /// resulting file itself, then assigns outputs under the automation folder. Returns the
        /// string form of the status, so "True" on success. It returns null, the string default,
        /// when an exception is reported.
        /// </summary>
        static string InitializeSingleTIFFConversionProcessAuto(string strTiffFile, ref string strOutputFolder, cAutomation objAutomationFolder)
        {
            string functionReturnValue = default;
            try
            {
                string strOutputFile = "";
                string strFileName = "";
                string strTempFolder = "";
                string strFileNameWithExt = "";
                bool booStatus = true;
                string strSourceFile = "";
                string strXSource = "";
                int intPDFCount = 0;
                string strXOutputFile = "";
                string strGenPDFName = "";
                DirectoryInfo objDir = null;
                FileInfo objFile = null;
                string strOutFolder = "";
                string strZipFileName = "";
                string strParentOutputFile = "";
                // Cleared first, since only the files split below should be converted in this job.
                PDFParameters.dicFiles.Clear();
                strZipFileName = GetFileNameWithoutExtension(strTiffFile);
                // Every output and the parent PDF use the automation folder; there is no subfolder
                // setting for TIFFs.
                strOutFolder = mPDFMerger.fncClearEndSlash(objAutomationFolder.OutputFolder);
                strTempFolder = LorsaRix.FileToPDFHelper.mFileHandling.GetTempSubFolder();
                strTempFolder = mPDFMerger.fncClearEndSlash(strTempFolder);
                // Unlike the zip paths, the split does not fill dicFiles here; the loop below
                // scans the temp folder to build the entries.
                LorsaRix.FileToPDFHelper.mTIFF.SplitMultiTIFF(strTiffFile, strTempFolder);
                if (My.MyProject.Computer.FileSystem.DirectoryExists(strTempFolder))
                {
                    objDir = My.MyProject.Computer.FileSystem.GetDirectoryInfo(strTempFolder);
                    if (objDir != null)
                    {
                        // Every file in the temp folder becomes an entry keyed by its full path.
                        // Only SourceFile is set, and OutputFile is assigned later.
                        foreach (FileInfo objFile1 in objDir.GetFiles())
                        {
                            objFile = objFile1;
                            strFileName = objFile.FullName;
                            var objFileInfo = new cFileInfo();
                            objFileInfo.SourceFile = strFileName;
                            // Full paths within one folder are distinct, so this guard only
                            // matters if the folder listing returns a duplicate.
                            if ((!PDFParameters.dicFiles.ContainsKey(objFileInfo.SourceFile)))
                            {
                                PDFParameters.dicFiles.Add(objFileInfo.SourceFile, objFileInfo);
                            }
                        }
                    }
                    objDir = null;
                }
                // If the split produced no files, or the temp folder is missing, nothing below is
                // set and "True" is still returned.
                intPDFCount = PDFParameters.dicFiles.Count;
                if (intPDFCount > 0)
                {
                    // intTiFFChoice 0 keeps pages as separate outputs with mode None. Any other
                    // value merges them into one PDF.
                    if (LorsaRix.FileToPDFHelper.mGlobal.objGlobalSettings.intTiFFChoice == 0)
                    {
                        PDFParameters.PDFExportMode = LorsaRix.FileToPDFHelper.mGlobal.enPDFExportMode.None;
                        foreach (string strKey in PDFParameters.dicFiles.Keys)
                        {
                            strFileName = strKey;
                            // In the separate mode the .pdf.tmp files are named directly in the
                            // automation output folder, not in a temp PDF subfolder.
                            strOutputFile = mPDFMerger.fncClearEndSlash(strOutFolder) + @"\" + GetFileNameWithoutExtension(strFileName) + ".pdf.tmp";
                            cFileInfo objFileInfo = PDFParameters.dicFiles[strKey];
                            objFileInfo.OutputFile = strOutputFile;
                        }
                        strOutputFolder = strOutFolder;
                    }
                    else
                    {
                        // Every nonzero TIFF choice maps to a single merged PDF. There is no
                        // separate-PDFs combined mode here.
                        PDFParameters.PDFExportMode = LorsaRix.FileToPDFHelper.mGlobal.enPDFExportMode.AllFilesTogetherInOne;
                        strFileName = System.Linq.Enumerable.First(PDFParameters.dicFiles).Key;
                        // The merged PDF is named from the original TIFF path, not from any split
                        // page, and placed in the automation output folder.
                        strParentOutputFile = mPDFMerger.fncClearEndSlash(strOutFolder) + @"\" + EnsureOnePDFFileName(GetOutputFileNameOnlyForAutoPDF(strTiffFile), 0);
                        PDFParameters.ParentPDFPath = strParentOutputFile;
                        // In the merged mode, page PDFs go to the temp PDF subfolder, and only
                        // ParentPDFPath points at the output folder.
                        strXSource = LorsaRix.FileToPDFHelper.mFileHandling.GetTempPDFSubFolder(strTempFolder);
                        foreach (string strKey in PDFParameters.dicFiles.Keys)
                        {
                            strFileName = strKey;
                            // The name is built from the temp PDF folder, the page file's base
                            // name from GetFileNameWithoutExtension, and .pdf.tmp.
                            strOutputFile = mPDFMerger.fncClearEndSlash(strXSource) + @"\" + GetFileNameWithoutExtension(strFileName) + ".pdf.tmp";
                            cFileInfo objFileInfo = PDFParameters.dicFiles[strKey];
                            if (objFileInfo != null)
                            {
                                objFileInfo.OutputFile = strOutputFile;
                            }
                        }
                        strOutputFolder = strOutFolder;
                    }
                }
                if ((!booStatus))
                {
                    if (My.MyProject.Computer.FileSystem.DirectoryExists(strTempFolder))
                    {
                        My.MyProject.Computer.FileSystem.DeleteDirectory(strTempFolder, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently);
                    }
                }
                // Conversions.ToString turns the Boolean into "True" or "False", so callers
                // compare strings rather than test a bool.
                functionReturnValue = Conversions.ToString(booStatus);
                return functionReturnValue;
            }
            catch (Exception e)
            {
                // After reporting, control falls to the final return, which yields null because no
                // value was assigned.
                LorsaRix.FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(e.Message, e.HResult, 0, "FileToPDFMain.InitializeSingleTIFFConversionProcessAuto");
            }
            return functionReturnValue;
        }
    }
}
