/*
 * Turns files and folders into PDFs and builds a cover page that lists a portfolio's contents.
 * FolderToPDF walks a folder's files in name order, reports progress through the BackgroundWorker,
 * and sends each supported file to FileToPDF. FileToPDF picks an Excel, PowerPoint, image or Word
 * conversion route from the file name, or copies PDFs as they are. FolderToPDF then either returns
 * the converted paths as a CRLF-joined list or merges them, with page labels, into one PDF.
 * GetAttachmentsInfo and WriteCoverNotePdfPortfolio list a folder's files and write a blank A4 PDF
 * carrying a title and a numbered file list.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using iTextSharp.text;
using iTextSharp.text.pdf;
using LorsaRix.FileToPDFHelper;
using LorsaRix.FileToPDFProcess.My;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using LorsaRix.Common;

namespace LorsaRix.FileToPDFProcess
{
    public partial class mMain
    {

        /// <summary>
        /// Writes a blank A4 PDF to strOutputFile whose text is a creation timestamp, the source
        /// file's name and a numbered list of strFiles' names. The return value is null in both the
        /// success path and the error path, so callers learn nothing from it.
        /// </summary>
        public static string WriteCoverNotePdfPortfolio(string strOutputFile, string strSourceFile, string[] strFiles)
        {
            try
            {
                PdfManipulation2 objPdftoText;
                string strInfoTitle;
                string strFileName;
                int intCount;
                string strFileList;

                strFileList = "";

                // The title uses the current local date and time in long formats and ends with two
                // CRLFs, so the next text starts after a blank line.
                strInfoTitle = "PDF Portfolio created on " + Strings.FormatDateTime(DateAndTime.Now, DateFormat.LongDate) + " " + Strings.FormatDateTime(DateAndTime.Now, DateFormat.LongTime) + "\r\n\r\n";

                // A null strFiles makes Count() throw, and the catch below reports the error.
                if (strFiles.Count() > 0)
                {
                    intCount = 0;
                    foreach (string strFile in strFiles)
                    {
                        // The counter advances before the empty-name check, so numbering follows
                        // each file's position in strFiles. For example, inputs whose names are
                        // "a", "" and "b" give "1) a" and "3) b".
                        intCount += 1;
                        strFileName = mFileHandling.fncGetFileName(strFile);

                        if (Operators.CompareString(strFileName, "", false) != 0)
                        {
                            if (Operators.CompareString(strFileList, "", false) == 0)
                            {
                                strFileList = Conversions.ToString(intCount) + ") " + mFileHandling.fncGetFileName(strFile);

                            }
                            else
                            {
                                strFileList = strFileList + "\r\n" + Conversions.ToString(intCount) + ") " + mFileHandling.fncGetFileName(strFile);
                            }
                        }
                    }

                    if (Operators.CompareString(strFileList, "", false) != 0)
                    {
                        // Only a non-empty list is wrapped in leading and trailing CRLFs. An empty
                        // list goes to CreateBlankPdf as "".
                        strFileList = "\r\n" + strFileList + "\r\n";
                    }
                }

                objPdftoText = new PdfManipulation2();
                objPdftoText.CreateBlankPdf(PageSize.A4, strOutputFile, strInfoTitle, mFileHandling.fncGetFileName(strSourceFile), strFileList);

                return null;
            }
            catch (Exception ex)
            {
                mErrorHandling.subGlobalErrorHandler(ex.Message, ex.HResult, ex.HResult, "FileToPDFMain.WriteCoverNotePdfPortfolio");
            }

            return null;
        }

        /// <summary>
        /// Returns the full paths of the folder's files, minus strSourceFile, as a string array
        /// from Strings.Split. intTotalAttachments receives the count of all files, including
        /// strSourceFile if it sits in the folder. With files a, b and src, where src is the
        /// source, the result is {a, b} and the count is 3. A missing folder gives a count of 0 and
        /// a one-element array holding "". On an exception the ref count is left unchanged and null
        /// is returned.
        /// </summary>
        public static object GetAttachmentsInfo(string strAttachmentFolderPath, ref int intTotalAttachments, string strSourceFile = "")
        {
            try
            {
                string strAllFiles; int intCount;
                object return_GetAttachmentsInfo;

                strAllFiles = "";
                intCount = 0;

                if (My.MyProject.Computer.FileSystem.DirectoryExists(strAttachmentFolderPath))
                {
                    DirectoryInfo objFolderInfo = My.MyProject.Computer.FileSystem.GetDirectoryInfo(strAttachmentFolderPath);

                    if (objFolderInfo != null)
                    {
                        // GetFiles is called twice, once to count and once to enumerate, so the
                        // count covers every file whether or not it is excluded below.
                        intCount = objFolderInfo.GetFiles().Count();
                        foreach (var varFileInfo in objFolderInfo.GetFiles())
                        {
                            // The comparison is on the full path and ignores case through LCase on
                            // both sides. A strSourceFile given as a relative path or a bare name
                            // therefore never matches, and nothing is excluded.
                            if (Operators.CompareString(Strings.LCase(varFileInfo.FullName), Strings.LCase(strSourceFile), false) != 0)
                            {
                                if (Operators.CompareString(strAllFiles, "", false) == 0)
                                {
                                    strAllFiles = varFileInfo.FullName;
                                }
                                else
                                {
                                    strAllFiles = strAllFiles + "\r\n" + varFileInfo.FullName;
                                }
                            }
                        }
                    }
                }

                intTotalAttachments = intCount;
                // The paths are joined with CRLF and then split back on CRLF. A path containing
                // CRLF would split apart, and an empty string yields a single empty element.
                return_GetAttachmentsInfo = Strings.Split(strAllFiles, "\r\n", -1, CompareMethod.Binary);

                return return_GetAttachmentsInfo;
            }
            catch (Exception ex)
            {
                mErrorHandling.subGlobalErrorHandler(ex.Message, ex.HResult, ex.HResult, "DocumentProcess.GetAttachmentsInfo");
            }

            return null;
        }

        /// <summary>
        /// Converts one file to PDF and returns the path actually written. That path can differ
        /// from PDFFile when PDFFile already exists or when a converter returns its own path. A
        /// missing source file, an unsupported format, or a Word-unfriendly format other than pdf
        /// returns the destination unchanged and converts nothing. An exception returns null.
        /// </summary>
        public static string FileToPDF(string strSourceFile, string PDFFile, bool blnSingleMode = true)
        {
            string return_FileToPDF = default;
            try
            {
                string strExtensionWithoutDot; string strDesFile;

                strDesFile = PDFFile;

                // This variable holds the whole file name from fncGetFileName. Each format check
                // and the pdf extension test below receive that name.
                strExtensionWithoutDot = mFileHandling.fncGetFileName(strSourceFile);

                if (My.MyProject.Computer.FileSystem.FileExists(strSourceFile))
                {
                    if (!mFileExtension.IsSupportedSourceFileFormat(strExtensionWithoutDot))
                    {
                        // Unsupported formats return the requested path even though nothing is
                        // written there. Callers such as FolderToPDF then treat that path as a
                        // converted file.
                        return strDesFile;
                    }

                    if (!mFileExtension.IsWordUnfriendlyFileFormat(strExtensionWithoutDot))
                    {
                        if (My.MyProject.Computer.FileSystem.FileExists(strDesFile))
                        {
                            // An existing destination is not overwritten. The name returned by
                            // GetFilePathWithoutExtension gets "_" plus GetRandom(11111, 99999)
                            // and ".pdf" appended. A collision with an earlier random name is not
                            // checked.
                            strDesFile = Conversions.ToString((mFileHandling.GetFilePathWithoutExtension(strDesFile) + "_") + mFunctions.GetRandom(11111, 99999) + ".pdf");
                        }

                        // The format checks run in order: Excel, then PowerPoint, then image. Any
                        // other supported, Word-friendly file falls to the Word automation route
                        // with zero margins. The Excel and Word routes also take paper size,
                        // orientation and optimisation from the global settings.
                        if (mFileExtension.IsExcelDocs(strExtensionWithoutDot))
                        {
                            strDesFile = mExcelAutomation.fncConvertExcelDocumentsToPDF(strSourceFile, strDesFile, blnSingleMode, mGlobal.objGlobalSettings.intPaperSize, mGlobal.objGlobalSettings.intPaperOrientation, mGlobal.objGlobalSettings.intPDFOptimizedFor);
                        }
                        else if (mFileExtension.IsPowerPointDocs(strExtensionWithoutDot))
                        {
                            strDesFile = mPowerPointAutomation.fncConvertPowerPointDocumentsToPDF(strSourceFile, strDesFile, blnSingleMode);
                        }
                        else if (mFileExtension.IsImageDocs(strExtensionWithoutDot))
                        {
                            strDesFile = mMain.fncConvertImageToPDF(strExtensionWithoutDot, strSourceFile, strDesFile);
                        }
                        else
                        {
                            strDesFile = mWordAutomation.fncConvertRTF2WordDocuments(strSourceFile, strDesFile, blnSingleMode, mGlobal.objGlobalSettings.intPaperSize, mGlobal.objGlobalSettings.intPaperOrientation, 0F, 0F, mGlobal.objGlobalSettings.intPDFOptimizedFor);
                        }
                    }
                    else
                    {
                        // Among Word-unfriendly files, only those the extension helper reports as
                        // "pdf" (ignoring case) are handled. They are copied rather than
                        // converted.
                        if (Operators.CompareString(Strings.LCase(mFileHandling.GetExtensionNameWithoutDotFromFileName(strExtensionWithoutDot)), "pdf", false) == 0)
                        {
                            if (My.MyProject.Computer.FileSystem.FileExists(strDesFile))
                            {
                                // Existing PDF targets get a suffix built from GetRandom(111111,
                                // 999999) instead of the five-digit bounds used in the conversion
                                // branch.
                                strDesFile = Conversions.ToString((mFileHandling.GetFilePathWithoutExtension(strDesFile) + "_") + mFunctions.GetRandom(111111, 999999) + ".pdf");
                            }

                            try
                            {
                                My.MyProject.Computer.FileSystem.CopyFile(strSourceFile, strDesFile);
                            }
                            catch
                            {
                                // A failed copy clears the path, so the ".PASSWORD" suffix below
                                // makes the result just ".PASSWORD".
                                strDesFile = "";
                            }

                            // The copied PDF's returned path always ends in ".PASSWORD", even
                            // though the file on disk has no such suffix. FolderToPDF passes this
                            // string on unchanged to the footer stamping and merge steps.
                            strDesFile += ".PASSWORD";
                        }
                    }

                    return strDesFile;
                }
                else
                {
                    return strDesFile;
                }
            }
            catch (Exception ex)
            {
                // The error is reported under the AttachmentsToPDF label and the method returns
                // null.
                mErrorHandling.subGlobalErrorHandler(ex.Message, ex.HResult, ex.HResult, "FileToPDFMain.AttachmentsToPDF");
            }

            return_FileToPDF = null;
            return return_FileToPDF;
        }

        /// <summary>
        /// Converts every eligible file in strSourceFolder and builds page labels for them. If
        /// blnOnePDF is set and strParentPDFfile is given, it merges everything into
        /// strParentPDFfile and returns that path. Otherwise it returns the converted paths joined
        /// by CRLF. When blnOnePDF is set but no parent PDF is given, it returns the temp path of
        /// the last file it processed. An empty strDestinationFolder means "&lt;source&gt;\PDF".
        /// Cancellation stops the loop, but files already converted are still merged or returned.
        /// </summary>
        public static string FolderToPDF(ref BackgroundWorker BackgroundWorker1, ref DoWorkEventArgs e, System.Windows.Forms.Label lbl, string strSourceFolder, bool blnOnePDF, ref string strDestinationFolder, string strParentPDFfile = "", bool blnZipFile = false, bool blnAttachToEmail = false, bool blnAppendToExistingPDFFile = false, string strSourceFiles = "", string strParentFileName = "")
        {
            try
            {
                string strDesFile;
                int intTotalFiles;
                int intCounter;
                string strDesFolder;
                DirectoryInfo objFolderInfo;
                string strSourceFile;
                string strSourceFileName;
                bool blnEmailFile; bool blnSkipMailAttach;
                string strPageLabel;
                string strConvertedFile;
                string strConvertedFiles;
                string strPageLabelList;
                string strProgressPrefix;

                strConvertedFile = "";
                strConvertedFiles = "";
                strDesFile = "";
                strSourceFile = "";
                strSourceFileName = "";
                intTotalFiles = 0;
                intCounter = 0;

                strDesFolder = strDestinationFolder;
                strPageLabel = "";
                strPageLabelList = "";
                strProgressPrefix = "";

                blnEmailFile = false;
                long intFileCount = 0L;

                // Page labels are "Attachment: <name>" for ordinary folders. For zip content they
                // are "<parent>: <name>", or the bare name when strParentFileName is empty. The
                // progress prefix changes to match.
                if (!blnZipFile)
                {
                    strPageLabel = "Attachment: ";
                    strProgressPrefix = "Attachments to Pdf: ";
                }
                else
                {
                    if (Operators.CompareString(strParentFileName, "", false) != 0)
                    {
                        strPageLabel = strParentFileName + ": ";
                    }
                    else
                    {
                        strPageLabel = "";
                    }
                    strProgressPrefix = "Zip to Pdf: ";
                }

                if (My.MyProject.Computer.FileSystem.DirectoryExists(strSourceFolder))
                {
                    objFolderInfo = My.MyProject.Computer.FileSystem.GetDirectoryInfo(strSourceFolder);
                    if (objFolderInfo != null)
                    {
                        if (Operators.CompareString(strDesFolder, "", false) == 0)
                        {
                            strDesFolder = Conversions.ToString(mPDFMerger.fncClearEndSlash(strSourceFolder) + @"\PDF");
                            // The ref parameter is updated only when this call creates the PDF
                            // subfolder. If the subfolder already exists, strDestinationFolder
                            // stays "" while files are still written into that subfolder.
                            if (!My.MyProject.Computer.FileSystem.DirectoryExists(strDesFolder))
                            {
                                My.MyProject.Computer.FileSystem.CreateDirectory(strDesFolder);
                                strDestinationFolder = strDesFolder;
                            }
                            blnEmailFile = true;
                        }

                        intFileCount = 0L;

                        var objFileInfoArr = objFolderInfo.GetFiles();
                        // The total counts every file in the folder, including ones skipped below.
                        // Progress reads "n of total" over all files, so some numbers never appear
                        // in progress messages.
                        intTotalFiles = Enumerable.Count(objFileInfoArr);

                        // Files are processed in order of their names under the default string
                        // comparer. That order fixes both the merge order and the order of the
                        // page labels.
                        FileInfo[] comparer = objFileInfoArr.OrderBy(x => x.Name).ToArray();
                        foreach (FileInfo objFileInfo in comparer)
                        {
                            blnSkipMailAttach = false;
                            intCounter += 1;
                            // Cancellation is checked before each file. After a break, the label
                            // and merge steps below still run on the files converted so far.
                            if (BackgroundWorker1.CancellationPending)
                            {
                                e.Cancel = true;
                                break;
                            }

                            strSourceFile = objFileInfo.FullName;
                            strSourceFileName = mFileHandling.fncGetFileName(strSourceFile);

                            if (mFileExtension.IsSupportedSourceFileFormatForDirectConversion(strSourceFile))
                            {
                                // Names starting with "~$" are skipped.
                                if (Strings.Left(strSourceFileName, 2) != "~$")
                                {

                                    // Only the name used for display and labels is rewritten here,
                                    // to end in .msg or .eml, or to the name from
                                    // GetMSGFileNameFromHTM / GetEMLFileNameFromHTM. The
                                    // conversion still reads the real file path.
                                    if (mWordAutomation.IsMsgFile(objFileInfo.Name))
                                    {
                                        strSourceFileName = mFileHandling.GetFileNameWithoutExtension(strSourceFileName) + ".msg";
                                    }
                                    else if (mWordAutomation.IsEmlFile(objFileInfo.Name))
                                    {
                                        strSourceFileName = mFileHandling.GetFileNameWithoutExtension(strSourceFileName) + ".eml";
                                    }
                                    else if (mWordAutomation.IsOriginalMsgFile(objFileInfo.Name))
                                    {
                                        strSourceFileName = mWordAutomation.GetMSGFileNameFromHTM(strSourceFileName);
                                    }
                                    else if (mWordAutomation.IsOriginalEmlFile(objFileInfo.Name))
                                    {
                                        strSourceFileName = mWordAutomation.GetEMLFileNameFromHTM(strSourceFileName);
                                    }

                                    string strShowText = strProgressPrefix + Conversions.ToString(intCounter) + " of " + Conversions.ToString(intTotalFiles) + " (" + mFileHandling.GetFileName30characters(mFileHandling.DecodeWindowFileName(strSourceFileName)) + ")";
                                    // The progress value passed is the file counter, not a
                                    // percentage. The ControlWithText object carries the message
                                    // text, which uses at most 30 characters of the decoded file
                                    // name, and the total.
                                    BackgroundWorker1.ReportProgress(intCounter, new mFileHandling.ControlWithText(strShowText, intTotalFiles, true));

                                    // Each output goes to "<dest>\<name without
                                    // extension>.pdf.tmp". Two files that differ only by extension
                                    // map to the same temp name. FileToPDF then adds a random
                                    // suffix to the second one.
                                    strDesFile = Conversions.ToString(mPDFMerger.fncClearEndSlash(strDesFolder) + @"\" + mFileHandling.GetFileNameWithoutExtension(strSourceFile) + ".pdf.tmp");
                                    if (mFileExtension.IsSupportedSourceFileFormat(strSourceFile))
                                    {
                                        if (Operators.CompareString(strParentFileName, "", false) != 0)
                                        {
                                            // The file whose name equals strParentFileName,
                                            // ignoring case, is excluded from conversion. It still
                                            // appears in progress messages.
                                            if (Operators.CompareString(Strings.LCase(objFileInfo.Name), Strings.LCase(strParentFileName), false) == 0)
                                            {
                                                blnSkipMailAttach = true;
                                            }
                                        }

                                        if (!blnSkipMailAttach)
                                        {
                                            strConvertedFile = FileToPDF(strSourceFile, strDesFile, false);
                                            // Operators.CompareString treats null as "", so a null
                                            // result from FileToPDF is also skipped. Such a file
                                            // gets no label and no footer.
                                            if (Operators.CompareString(strConvertedFile, "", false) != 0)
                                            {
                                                if (Operators.CompareString(strConvertedFiles, "", false) == 0)
                                                {
                                                    strConvertedFiles = strConvertedFile;
                                                }
                                                else
                                                {
                                                    strConvertedFiles = strConvertedFiles + "\r\n" + strConvertedFile;
                                                }

                                                if (Operators.CompareString(strSourceFileName, "", false) != 0)
                                                {
                                                    // The display name is stamped into the footer of the
                                                    // converted file before any merge, and a matching
                                                    // page label line is added. A converted file with an
                                                    // empty display name joins the merge but has no
                                                    // label.
                                                    mPDFMerger.PrintFileNameinFooter(strConvertedFile, strSourceFileName);
                                                    if (Operators.CompareString(strPageLabelList, "", false) == 0)
                                                    {
                                                        strPageLabelList = strPageLabel + strSourceFileName;
                                                    }
                                                    else
                                                    {
                                                        strPageLabelList = strPageLabelList + "\r\n" + strPageLabel + strSourceFileName;
                                                    }
                                                }

                                                intFileCount = checked(intFileCount + 1L);
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                    objFolderInfo = null;
                }

                // The new labels are appended after any labels the caller passed in
                // strSourceFiles. The merge receives them as one CRLF-joined block.
                if (Operators.CompareString(strPageLabelList, "", false) != 0)
                {
                    if (Operators.CompareString(strSourceFiles, "", false) == 0)
                    {
                        strSourceFiles = strPageLabelList;
                    }
                    else
                    {
                        strSourceFiles = strSourceFiles + "\r\n" + strPageLabelList;
                    }
                }

                var strFinalPDFFile = "";

                if (blnOnePDF)
                {
                    if (Operators.CompareString(strParentPDFfile, "", false) != 0)
                    {
                        // A parent PDF that already exists is copied into the destination folder.
                        // If SafeFileCopy reports success, the copy is put first in the list, so
                        // the parent's pages come before the converted files.
                        if (My.MyProject.Computer.FileSystem.FileExists(strParentPDFfile))
                        {
                            strFinalPDFFile = mFileHandling.fncGetFileName(strParentPDFfile);

                            string strDestParent = "";
                            strDestParent = Conversions.ToString(mPDFMerger.fncClearEndSlash(strDesFolder) + @"\" + strFinalPDFFile);

                            if (mFileHandling.SafeFileCopy(strParentPDFfile, strDestParent) == true)
                            {
                                if (Operators.CompareString(strConvertedFiles, "", false) == 0)
                                {
                                    strConvertedFiles = strDestParent;
                                }
                                else
                                {
                                    strConvertedFiles = strDestParent + "\r\n" + strConvertedFiles;
                                }
                            }
                        }
                    }

                    // Splitting an empty list still yields one "" element, so the count check
                    // below passes even when nothing was converted.
                    var arrSourceFile = Strings.Split(strConvertedFiles, "\r\n", -1, CompareMethod.Binary);


                    if (Enumerable.Count(arrSourceFile) > 0)
                    {
                        // The merge writes to strParentPDFfile itself, not to the copy in the
                        // destination folder. blnAppendToExistingPDFFile is passed through
                        // unchanged. Without a parent path no merge happens, and strDesFile keeps
                        // the last temp path assigned in the loop.
                        var strDestinationPDF = strParentPDFfile;
                        if (Operators.CompareString(strDestinationPDF, "", false) != 0)
                        {
                            mPDFMerger.PerformPDFMerger(arrSourceFile, strSourceFiles, strDestinationPDF, blnAppendToExistingPDFFile, false);
                            strDesFile = strDestinationPDF;
                        }
                    }
                }
                else
                {
                    // Without one-PDF mode, the caller receives every converted path as
                    // CRLF-separated text, in processing order.
                    strDesFile = strConvertedFiles;
                }

                return strDesFile;
            }
            catch (Exception ex)
            {
                // Any exception, including a failed folder creation or copy, is reported and null
                // is returned. A background caller cannot tell that result from an empty folder
                // without checking for null.
                mErrorHandling.subGlobalErrorHandler(ex.Message, ex.HResult, ex.HResult, "FileToPDFMain.FolderToPDF");
            }

            return null;
        }
    }
}
