/*
 * Decides from the shared FileToPDFHelper.mMain.PDFParameters whether a watermark or password is
 * configured, and turns temporary output files into their final .pdf files.
 * ProcessWatermarkPasswordAction is the main path: it checks the blnPasswordOrWatermarkAction
 * flag, has mPDFMerger.ApplyWatermarkOrPassword write a stamped copy, then calls
 * RenameOutputTmpToPdf to give the result its final name. Every method except
 * EmbedUnsupportedAttachmentsToPdf catches exceptions, passes them to the global error handler and
 * returns its default value (false or null) instead of throwing.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;

namespace LorsaRix.FileToPDFProcess
{
    public sealed partial class mMain
    {
        /// <summary>
        /// Returns true when the open password is enabled and non-empty, or else when the
        /// permissions password is enabled and non-empty. Operators.CompareString treats a null
        /// string as equal to "", so a null password counts as not applied.
        /// </summary>
        public static bool IsPasswordApplied()
        {
            bool IsAppliedRet = default;
            try
            {
                // The open password is checked first and returns at once, so the permissions check
                // runs only when no open password applies.
                if (FileToPDFHelper.mMain.PDFParameters.PDFSecurity.blnOpenPassword == true)
                {
                    if (Operators.CompareString(FileToPDFHelper.mMain.PDFParameters.PDFSecurity.strOpenPassword, "", false) != 0)
                    {
                        IsAppliedRet = true;
                        return IsAppliedRet;
                    }
                }

                if (FileToPDFHelper.mMain.PDFParameters.PDFSecurity.blnPermissionsPassword == true)
                {
                    if (Operators.CompareString(FileToPDFHelper.mMain.PDFParameters.PDFSecurity.strPermissionsPassword, "", false) != 0)
                    {
                        IsAppliedRet = true;
                    }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.IsPasswordApplied");
                ProjectData.ClearProjectError();
            }

            return IsAppliedRet;
        }

        /// <summary>
        /// Returns true for an image watermark with a non-empty path, or for a text watermark whose
        /// lines are not blank. Any other watermark type returns false.
        /// </summary>
        public static bool IsWatermarkApplied()
        {
            bool IsWatermarkAppliedRet = default;
            try
            {
                if (FileToPDFHelper.mMain.PDFParameters.PDFWatermark.WatermarkType == FileToPDFHelper.mSettings.enWatermarkType.WATERMARK_FILE_IMAGE)
                {
                    if (Operators.CompareString(FileToPDFHelper.mMain.PDFParameters.PDFWatermark.WatermarkImagePath, "", false) != 0)
                    {
                        IsWatermarkAppliedRet = true;
                        return IsWatermarkAppliedRet;
                    }
                }

                if (FileToPDFHelper.mMain.PDFParameters.PDFWatermark.WatermarkType == FileToPDFHelper.mSettings.enWatermarkType.WATERMARK_TEXT)
                {
                    // A null text array is skipped so that string.Join is never called on it.
                    if (FileToPDFHelper.mMain.PDFParameters.PDFWatermark.watermarkText != null)
                    {
                        // Lines are joined with CRLF and then trimmed. For example, the
                        // single-line array {"   "} joins to "   " and trims to "", so no
                        // watermark is reported.
                        string tempVar = Strings.Trim(string.Join("\r\n", FileToPDFHelper.mMain.PDFParameters.PDFWatermark.watermarkText));
                        if (Operators.CompareString(tempVar, "", false) != 0)
                        {
                            IsWatermarkAppliedRet = true;
                            return IsWatermarkAppliedRet;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.IsWatermarkApplied");
                ProjectData.ClearProjectError();
            }

            return IsWatermarkAppliedRet;
        }

        /// <summary>
        /// Checks the watermark first and asks IsPasswordApplied only when no watermark is found.
        /// Either one being configured makes the result true.
        /// </summary>
        private static bool IsPasswordProtectOrWatermarkRequired()
        {
            bool IsPasswordProtectOrWatermarkRequiredRet = default;
            try
            {
                bool blnRequired = IsWatermarkApplied();
                if (!blnRequired)
                {
                    blnRequired = IsPasswordApplied();
                }

                IsPasswordProtectOrWatermarkRequiredRet = blnRequired;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.IsPasswordProtectOrWatermarkRequired");
                ProjectData.ClearProjectError();
            }

            return IsPasswordProtectOrWatermarkRequiredRet;
        }

        /// <summary>
        /// Finalizes one output file and returns the path of the file that ends up in place. It
        /// returns null if the input file is missing or an error occurs. If blnDeleteTempFile is
        /// false, the unstamped input is kept after a successful stamp.
        /// </summary>
        public static string ProcessWatermarkPasswordAction(string strOutputPDFFile, bool blnDeleteTempFile = true)
        {
            string ProcessWatermarkPasswordActionRet = default;
            try
            {
                string strFinalOutputPDFFileName;
                bool blnProcessOK = default;
                string strReturn;
                blnProcessOK = false;
                // Removes every ".PASSWORD" marker from the path, with case-sensitive matching
                // (start 1, count -1, Binary). For example, "C:\out\a.PASSWORD.pdf.tmp" becomes
                // "C:\out\a.pdf.tmp". The existence check below uses this stripped path.
                strOutputPDFFile = Strings.Replace(strOutputPDFFile, ".PASSWORD", "", 1, -1, Microsoft.VisualBasic.CompareMethod.Binary);
                if (!My.MyProject.Computer.FileSystem.FileExists(strOutputPDFFile))
                {
                    return ProcessWatermarkPasswordActionRet;
                }

                if (blnPasswordOrWatermarkAction)
                {
                    strFinalOutputPDFFileName = "";
                    // The stamped copy is written to a separate path with the extension removed,
                    // so the input stays untouched until the stamp succeeds.
                    strFinalOutputPDFFileName = FileToPDFHelper.mFileHandling.GetFilePathWithoutExtension(strOutputPDFFile);
                    blnProcessOK = mPDFMerger.ApplyWatermarkOrPassword(strOutputPDFFile, strFinalOutputPDFFileName, FileToPDFHelper.mMain.PDFParameters);
                    if (blnProcessOK == true)
                    {
                        // The stamped copy, not the input, is renamed to the final name.
                        strReturn = RenameOutputTmpToPdf(strFinalOutputPDFFileName);
                        try
                        {
                            // The input is deleted permanently, bypassing the recycle bin. Any
                            // failure is swallowed, because the stamped file already exists.
                            if (blnDeleteTempFile == true)
                            {
                                Microsoft.VisualBasic.FileIO.FileSystem.DeleteFile(strOutputPDFFile, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently);
                            }
                        }
                        catch (Exception)
                        {
                        }

                        // Clears the VB Err state so that a swallowed delete error is not left
                        // behind.
                        Information.Err().Clear();
                    }
                    else
                    {
                        // If stamping fails, the unmodified input is renamed instead, so an output
                        // file is still produced without a watermark or password.
                        strReturn = RenameOutputTmpToPdf(strOutputPDFFile);
                    }
                }
                else
                {
                    strReturn = RenameOutputTmpToPdf(strOutputPDFFile);
                }

                // If the returned name does not point to an existing file, the caller gets the
                // stripped input path instead.
                if (!My.MyProject.Computer.FileSystem.FileExists(strReturn))
                {
                    strReturn = strOutputPDFFile;
                }

                ProcessWatermarkPasswordActionRet = strReturn;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.ProcessWatermarkPasswordAction");
                ProjectData.ClearProjectError();
            }

            return ProcessWatermarkPasswordActionRet;
        }

        /// <summary>
        /// Gives a temporary file its final .pdf name and returns the full path. A name ending in
        /// ".pdf.tmp" (any case) loses its last extension, a name ending in ".pdf" is returned
        /// unchanged, and any other name gets ".pdf" appended. Before each rename, an existing file
        /// at the target is deleted.
        /// </summary>
        public static string RenameOutputTmpToPdf(string strTempPath)
        {
            string RenameOutputTmpToPdfRet = default;
            // Declared outside the try block so the error report in the catch can include it.
            string strFinalPDFName = "";
            try
            {
                string strReturn, strExistingPDFToDelete, strFolderPath;
                strReturn = strTempPath;
                strFolderPath = "";
                strFinalPDFName = "";
                strExistingPDFToDelete = "";
                // A missing file is returned unchanged, with nothing deleted or renamed.
                if (!My.MyProject.Computer.FileSystem.FileExists(strTempPath))
                {
                    return strReturn;
                }

                // The last 8 characters are compared in lower case. For example,
                // "C:\x\Report.PDF.TMP" matches.
                if (Operators.CompareString(Strings.Right(Strings.LCase(strTempPath), 8), ".pdf.tmp", false) == 0)
                {
                    // The target path is the temp path with its last extension removed. Only its
                    // bare file name is passed to the rename, and the full path is rebuilt from
                    // the temp file's folder.
                    strExistingPDFToDelete = FileToPDFHelper.mFileHandling.GetFilePathWithoutExtensionGeneric(strTempPath);
                    strFinalPDFName = FileToPDFHelper.mFileHandling.fncGetFileName(strExistingPDFToDelete);
                    if (My.MyProject.Computer.FileSystem.FileExists(strExistingPDFToDelete))
                    {
                        try
                        {
                            // An existing file at the target is removed first so the rename does
                            // not collide with it. Errors from the delete are ignored.
                            FileToPDFHelper.mFileHandling.SafeFileDelete(strExistingPDFToDelete);
                        }
                        catch (Exception)
                        {
                        }

                        Information.Err().Clear();
                    }

                    if (My.MyProject.Computer.FileSystem.FileExists(strTempPath))
                    {
                        FileToPDFHelper.mFileHandling.SafeFileRename(strTempPath, strFinalPDFName);
                        strFolderPath = FileToPDFHelper.mFileHandling.fncGetFolderPath(strTempPath);
                        // The folder goes through fncClearEndSlash before exactly one backslash
                        // and the name are appended.
                        strReturn = mPDFMerger.fncClearEndSlash(strFolderPath) + "\\" + strFinalPDFName;
                    }

                    return strReturn;
                }

                // Reached only for names that end in ".pdf" without ".tmp"; these are already
                // final.
                if (Operators.CompareString(Strings.Right(Strings.LCase(strTempPath), 4), ".pdf", false) == 0)
                {
                    return strReturn;
                }

                strFinalPDFName = FileToPDFHelper.mFileHandling.fncGetFileName(strTempPath) + ".pdf";
                // For any other suffix the target is the full temp path plus ".pdf". For example,
                // "C:\out\job1" has any existing "C:\out\job1.pdf" deleted first.
                strExistingPDFToDelete = strTempPath + ".pdf";
                if (My.MyProject.Computer.FileSystem.FileExists(strExistingPDFToDelete))
                {
                    try
                    {
                        FileToPDFHelper.mFileHandling.SafeFileDelete(strExistingPDFToDelete);
                    }
                    catch (Exception)
                    {
                    }

                    Information.Err().Clear();
                }

                if (My.MyProject.Computer.FileSystem.FileExists(strTempPath))
                {
                    FileToPDFHelper.mFileHandling.SafeFileRename(strTempPath, strFinalPDFName);
                    strFolderPath = FileToPDFHelper.mFileHandling.fncGetFolderPath(strTempPath);
                    strReturn = mPDFMerger.fncClearEndSlash(strFolderPath) + "\\" + strFinalPDFName;
                }

                RenameOutputTmpToPdfRet = strReturn;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                // The report adds the temp path and the computed final name to the error
                // description.
                FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description + "\r\nOutputfile=" + strTempPath + "\r\nstrFinalPDFName=" + strFinalPDFName, Information.Err().Number, Information.Erl(), "FileToPDFMain.RenameOutputTmpToPdf");
                ProjectData.ClearProjectError();
            }

            return RenameOutputTmpToPdfRet;
        }

        /// <summary>
        /// Uses the same suffix rules as RenameOutputTmpToPdf, with four differences. It calls
        /// My.Computer.FileSystem directly, strips the extension with GetFilePathWithoutExtension
        /// rather than the Generic variant, does not check that the temp file exists, and returns
        /// the bare file name rather than a full path.
        /// </summary>
        public static string RenameOutputTmpToPdf2(string strTempPath)
        {
            string RenameOutputTmpToPdf2Ret = default;
            try
            {
                string strFinalPDFName;
                string strReturn;
                string strExistingPDFToDelete;
                strReturn = strTempPath;
                strExistingPDFToDelete = "";
                if (Operators.CompareString(Strings.Right(Strings.LCase(strTempPath), 8), ".pdf.tmp", false) == 0)
                {
                    strExistingPDFToDelete = FileToPDFHelper.mFileHandling.GetFilePathWithoutExtension(strTempPath);
                    strFinalPDFName = FileToPDFHelper.mFileHandling.fncGetFileName(strExistingPDFToDelete);
                    if (My.MyProject.Computer.FileSystem.FileExists(strExistingPDFToDelete))
                    {
                        try
                        {
                            My.MyProject.Computer.FileSystem.DeleteFile(strExistingPDFToDelete);
                        }
                        catch (Exception)
                        {
                        }

                        Information.Err().Clear();
                    }

                    // There is no existence check, so a missing temp file throws here. The error
                    // is reported and the method returns null.
                    My.MyProject.Computer.FileSystem.RenameFile(strTempPath, strFinalPDFName);
                    return strFinalPDFName;
                }

                if (Operators.CompareString(Strings.Right(Strings.LCase(strTempPath), 4), ".pdf", false) == 0)
                {
                    return strReturn;
                }

                // As in RenameOutputTmpToPdf, a name without a ".pdf" suffix gets ".pdf" appended,
                // and an existing file at that path is deleted before the rename.
                strFinalPDFName = FileToPDFHelper.mFileHandling.fncGetFileName(strTempPath) + ".pdf";
                strExistingPDFToDelete = strTempPath + ".pdf";
                if (My.MyProject.Computer.FileSystem.FileExists(strExistingPDFToDelete))
                {
                    try
                    {
                        My.MyProject.Computer.FileSystem.DeleteFile(strExistingPDFToDelete);
                    }
                    catch (Exception)
                    {
                    }

                    Information.Err().Clear();
                }

                My.MyProject.Computer.FileSystem.RenameFile(strTempPath, strFinalPDFName);
                RenameOutputTmpToPdf2Ret = strFinalPDFName;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.RenameOutputTmpToPdf2");
                ProjectData.ClearProjectError();
            }

            return RenameOutputTmpToPdf2Ret;
        }

        /// <summary>
        /// Runs only when the global intEmbedUnsupportedFilesInOriginalFormat setting is non-zero.
        /// It collects the unsupported files from the attachments temp folder and embeds them into
        /// the destination PDF. This method has no try/catch, so exceptions reach the caller.
        /// </summary>
        public static void EmbedUnsupportedAttachmentsToPdf(string strAttachmentsTempFolderPath, string OriginDestinationFile)
        {
            if (FileToPDFHelper.mGlobal.objGlobalSettings.intEmbedUnsupportedFilesInOriginalFormat != 0)
            {
                string[] listOfUnsupportedFiles = GetUnsupportedAttachmentsInfo(strAttachmentsTempFolderPath);
                mPDFMerger.EmbedAttachmentToExistingPdfFile(OriginDestinationFile, listOfUnsupportedFiles, "", 1, "");
            }
        }
    }
}
