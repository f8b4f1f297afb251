/*
 * Converts the files queued in the shared PDFParameters into PDFs on a background worker,
 * reporting progress as it goes and checking for cancellation before each file. With one queued
 * file it converts that file and then handles any attachments folder according to the ZIP, TIFF or
 * MSG/EML choice in the global settings. It then stamps page numbers and footers, applies
 * watermark and password, and can attach the result to an email. With several files it either
 * embeds them all into one portfolio PDF, finishes each output on its own, or collects every
 * output and merges them into the parent PDF path. Results pass between steps as CRLF-joined path
 * strings, and except after the portfolio path it opens the output folder when not cancelled.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using static LorsaRix.FileToPDFHelper.mErrorHandling;

namespace LorsaRix.FileToPDFProcess
{

    public partial class mMain
    {
        /// <summary>
        /// ReportProgress throws InvalidOperationException unless the worker has
        /// WorkerReportsProgress enabled. BackgroundWorker1, e and lbl are also handed by reference
        /// to FolderToPDF for attachment folders, and e.Cancel is set here when cancellation is
        /// requested.
        /// </summary>
        public static void ToPDF(ref System.ComponentModel.BackgroundWorker BackgroundWorker1, ref System.ComponentModel.DoWorkEventArgs e, Label lbl)
        {
            string sourceFileName = "";
            string targetFileName = "";
            string attachmentPdfFiles = "";
            // CRLF-joined output folders, mailed instead of files when several outputs are not
            // combined.
            string outputPaths = "";
            string parentDirectory = "";
            // CRLF-joined finished PDF paths: reset per file when outputs stay separate,
            // accumulated across files when they are merged.
            string processedFiles = "";
            // CRLF-joined display names handed to FolderToPDF and PerformPDFMerger for the footer
            // captions.
            string footerFileNames = "";
            string mergedPdfPath = "";
            string NotificationText = "";
            // True means outputs are collected for one merged PDF instead of being numbered and
            // protected one by one.
            bool isCombined = false;
            string sourceFile = "";
            bool attachToEmail;
            FileToPDFHelper.mMain.cFileInfo objFileInfo;
            bool Zip;
            bool Tiff;
            // default is the enum's zero value; below, only the comparison against Separate
            // decides anything.
            FileToPDFHelper.mGlobal.enPDFExportMode objPDFExportMode = default;
            string[] arrChild;

            try
            {
                attachToEmail = FileToPDFHelper.mMain.PDFParameters.AttachToEmail;

                // Exactly one queued file takes this path; zero or several go to the multi-file
                // branch, where zero files simply run no loop iterations.
                if (FileToPDFHelper.mMain.PDFParameters.dicFiles.Count == 1)
                {
                    // dicFiles is keyed by source path, so the only key is the source file.
                    sourceFileName = FileToPDFHelper.mMain.PDFParameters.dicFiles.First().Key;
                    objFileInfo = FileToPDFHelper.mMain.PDFParameters.dicFiles[sourceFileName];
                    targetFileName = objFileInfo.OutputFile;
                    Zip = FileToPDFHelper.mWordAutomation.IsZipFile(sourceFileName);
                    Tiff = FileToPDFHelper.mFileExtension.IsTiffFile(sourceFileName);
                    // sourceFile is the display name used in the progress text and footer, not a
                    // path that gets converted.
                    sourceFile = FileToPDFHelper.mFileHandling.fncGetFileName(sourceFileName);
                    // For MSG items the display name comes from GetMSGFileNameFromHTM when
                    // IsOriginalMsgFile holds, otherwise it is the base name with .msg appended.
                    if (objFileInfo.IsMsg)
                    {
                        if (FileToPDFHelper.mWordAutomation.IsOriginalMsgFile(sourceFile))
                        {
                            sourceFile = FileToPDFHelper.mWordAutomation.GetMSGFileNameFromHTM(sourceFile);
                        }
                        else
                        {
                            sourceFile = FileToPDFHelper.mFileHandling.GetFileNameWithoutExtension(sourceFile) + ".msg";
                        }
                    }
                    else if (objFileInfo.IsEml)
                    {
                        // Same rule as MSG, with the EML helpers and an .eml extension.
                        if (FileToPDFHelper.mWordAutomation.IsOriginalEmlFile(sourceFile))
                        {
                            sourceFile = FileToPDFHelper.mWordAutomation.GetEMLFileNameFromHTM(sourceFile);
                        }
                        else
                        {
                            sourceFile = FileToPDFHelper.mFileHandling.GetFileNameWithoutExtension(sourceFile) + ".eml";
                        }
                    }

                    NotificationText = "Converting to Pdf : (" + FileToPDFHelper.mFileHandling.DecodeWindowFileName(sourceFile) + ")";

                    // Below step is to update the progress information on Display
                    BackgroundWorker1.ReportProgress(1, new FileToPDFHelper.mFileHandling.ControlWithText(NotificationText, 1, false));

                    // parentDirectory starts as the output file's folder; mailing and every
                    // combined case below clear it before it reaches FolderToPDF by reference.
                    if (!attachToEmail)
                    {
                        // save PDF into the output directory
                        parentDirectory = FileToPDFHelper.mFileHandling.fncGetFolderPath(targetFileName);
                    }
                    else
                    {
                        parentDirectory = "";
                    }

                    if (Zip)
                    {
                        // For a zip, isCombined follows the export mode, or intZIPChoice when the
                        // choice value is 1, as on the multi-file path.
                        if (FileToPDFHelper.mMain.PDFParameters.PDFExportMode == FileToPDFHelper.mGlobal.enPDFExportMode.Combined || FileToPDFHelper.mGlobal.objGlobalSettings.intZIPChoice == 1)
                        {
                            isCombined = true;
                        }
                        else if (FileToPDFHelper.mGlobal.objGlobalSettings.intZIPChoice == 2)
                        {
                            objPDFExportMode = FileToPDFHelper.mGlobal.enPDFExportMode.Separate;
                        }

                        // Every combined case clears parentDirectory so FolderToPDF receives no
                        // output folder.
                        if (isCombined)
                        {
                            parentDirectory = "";
                        }
                    }
                    else if (Tiff)
                    {
                        // Any nonzero intTiFFChoice combines, unlike the ZIP and MSG choices where
                        // only 1 combines and 2 selects Separate.
                        isCombined = FileToPDFHelper.mGlobal.objGlobalSettings.intTiFFChoice != 0;
                        if (isCombined)
                        {
                            parentDirectory = "";
                        }
                    }
                    else if (objFileInfo.IsMsgEml)
                    {
                        // 1 combines, 2 switches attachment handling to Separate (embedding
                        // instead of converting), and any other value leaves both defaults.
                        if (FileToPDFHelper.mGlobal.objGlobalSettings.intMSGChoice == 1)
                        {
                            // MSG or EML
                            isCombined = true;
                        }
                        else if (FileToPDFHelper.mGlobal.objGlobalSettings.intMSGChoice == 2)
                        {
                            objPDFExportMode = FileToPDFHelper.mGlobal.enPDFExportMode.Separate;
                        }

                        if (isCombined)
                        {
                            parentDirectory = "";
                        }
                    }

                    // A ZIP source is never converted itself, only its attachments folder is; an
                    // empty OutputFile also skips conversion. CompareString treats null as an
                    // empty string, so a null path counts as empty.
                    if (!Zip & Operators.CompareString(targetFileName, "", false) != 0)
                    {
                        if (FileToPDFHelper.mFileExtension.IsSupportedSourceFileFormat(sourceFileName))
                        {
                            // FileToPDF returns the path actually written, and that path replaces
                            // targetFileName for every later step, including footer printing and
                            // protection.
                            targetFileName = FileToPDF(sourceFileName, targetFileName, true);
                            // make sure the file name is printed in the footer of the PDF pages, NOT the temp folder of Auto-naming
                            mPDFMerger.PrintFileNameinFooter(targetFileName, sourceFile);
                            footerFileNames = sourceFile;
                        }
                        else if (FileToPDFHelper.mSettings.ActionType == FileToPDFHelper.mSettings.enActionType.Portfolio | FileToPDFHelper.mSettings.ActionType == FileToPDFHelper.mSettings.enActionType.Unknown)
                        {
                            // Unsupported files get a cover page and are embedded into the PDF
                            arrChild = Strings.Split(sourceFileName, "\r\n");
                            // Splitting on CRLF lets one path or a joined list feed the same cover
                            // note and embed calls; a single path yields a one-element array.
                            WriteCoverNotePdfPortfolio(targetFileName, sourceFileName, arrChild);
                            if (arrChild.Count() > 0)
                            {
                                mPDFMerger.EmbedAttachmentToExistingPdfFile(targetFileName, arrChild, "", 1, "");
                            }
                        }
                    }

                    // The reported name drops the .pdf.tmp suffix, e.g. out\a.pdf.tmp becomes
                    // out\a.pdf; this string is what gets mailed later.
                    processedFiles = Strings.Replace(targetFileName, ".pdf.tmp", ".pdf");

                    if (Operators.CompareString(objFileInfo.AttachmentsFolder, "", false) != 0)
                    {
                        // Any mode other than Separate converts the attachments folder into PDFs;
                        // Separate embeds the raw attachments instead.
                        if (objPDFExportMode != FileToPDFHelper.mGlobal.enPDFExportMode.Separate)
                        {
                            // FolderToPDF receives isCombined and targetFileName, may rewrite
                            // parentDirectory, and returns the attachment PDFs it produced, which
                            // replace processedFiles.
                            processedFiles = FolderToPDF(ref BackgroundWorker1, ref e, lbl, objFileInfo.AttachmentsFolder, isCombined, ref parentDirectory, targetFileName, Zip, false, false, footerFileNames, "");
                            // Attachments left unconverted are then embedded into the main PDF.
                            EmbedUnsupportedAttachmentsToPdf(objFileInfo.AttachmentsFolder, targetFileName);
                            // Combined: only the one target PDF needs page numbers, watermark and
                            // password.
                            if (isCombined)
                            {
                                mPDFMerger.AddPageNumberAndFooterCaption(targetFileName);
                                ProcessWatermarkPasswordAction(targetFileName, true);
                            }
                            else
                            {
                                // Not combined: the main PDF is put first, then every attachment
                                // PDF is numbered and protected on its own.
                                processedFiles = targetFileName + "\r\n" + processedFiles;
                                if (Operators.CompareString(processedFiles, "", false) != 0)
                                {
                                    foreach (var pdfFile in Strings.Split(processedFiles, "\r\n"))
                                    {
                                        // Add Page Number to attachment PDF
                                        mPDFMerger.AddPageNumberAndFooterCaption(pdfFile);
                                        // Encrypt the file with Password if this setting is changed
                                        ProcessWatermarkPasswordAction(pdfFile, true);
                                    }
                                }
                            }
                        }
                        else
                        {
                            // Separate: attachments are listed from the folder and embedded as
                            // files into the main PDF, which is then numbered and protected once.
                            int attachmentCount = 0;
                            string[] attachments = (string[])GetAttachmentsInfo(objFileInfo.AttachmentsFolder, ref attachmentCount, sourceFileName);
                            if (attachments.Count() > 0)
                            {
                                mPDFMerger.EmbedAttachmentToExistingPdfFile(targetFileName, attachments, "", 1, "");
                            }

                            mPDFMerger.AddPageNumberAndFooterCaption(targetFileName);
                            // Encrypt the file with Password if this setting is changed
                            targetFileName = ProcessWatermarkPasswordAction(targetFileName, true);
                        }
                    }
                    else
                    {
                        // No attachments folder: only the main PDF needs numbering and protection.
                        mPDFMerger.AddPageNumberAndFooterCaption(targetFileName);
                        ProcessWatermarkPasswordAction(targetFileName, true);
                    }

                    // processedFiles is mailed as it stands; in Separate attachment mode it still
                    // holds only the renamed main PDF.
                    if (FileToPDFHelper.mMain.PDFParameters.AttachToEmail)
                    {
                        FileToPDFHelper.mAttachFilesToEmail.AttachPDFsToMail(processedFiles);
                    }

                    // The extracted attachments folder is removed afterwards, but only when not
                    // mailing and only if IsTempFolder accepts it.
                    if (Operators.CompareString(objFileInfo.AttachmentsFolder, "", false) != 0)
                    {
                        // delete the dump attachments folder
                        string attachmentsDir = "";
                        attachmentsDir = objFileInfo.AttachmentsFolder;
                        if (!attachToEmail)
                        {
                            if (FileToPDFHelper.mFileHandling.IsTempFolder(attachmentsDir))
                            {
                                if (My.MyProject.Computer.FileSystem.DirectoryExists(attachmentsDir))
                                {
                                    // A failed delete is swallowed so cleanup problems never count
                                    // as a conversion error.
                                    try
                                    {
                                        My.MyProject.Computer.FileSystem.DeleteDirectory(attachmentsDir, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently);
                                    }
                                    catch (Exception)
                                    {
                                    }
                                }
                            }
                        }
                    }
                }
                else
                {
                    // Empty here so the portfolio cover note gets no source name unless a ZIP name
                    // is set below.
                    sourceFileName = "";
                    // Combined makes the loop collect every output for one merge after it;
                    // Separate builds a portfolio and returns; any other mode finishes each file
                    // separately.
                    if (FileToPDFHelper.mMain.PDFParameters.PDFExportMode == FileToPDFHelper.mGlobal.enPDFExportMode.Combined)
                    {
                        isCombined = true;
                    }
                    else if (FileToPDFHelper.mMain.PDFParameters.PDFExportMode == FileToPDFHelper.mGlobal.enPDFExportMode.Separate)
                    {
                        // all source files are embedded in one portfolio PDF
                        mergedPdfPath = FileToPDFHelper.mMain.PDFParameters.ParentPDFPath;
                        // Source paths are joined with CRLF and split again, giving one array
                        // entry per queued file in dictionary order.
                        string sourceFiles = "";
                        foreach (FileToPDFHelper.mMain.cFileInfo portfolioFileInfo in FileToPDFHelper.mMain.PDFParameters.dicFiles.Values)
                        {
                            if (Operators.CompareString(sourceFiles, "", false) == 0)
                            {
                                sourceFiles = portfolioFileInfo.SourceFile;
                            }
                            else
                            {
                                sourceFiles = sourceFiles + "\r\n" + portfolioFileInfo.SourceFile;
                            }
                        }

                        string[] arrSourceFiles = Strings.Split(sourceFiles, "\r\n");
                        // A ZIP file name, when set, names the cover note instead of leaving it
                        // blank.
                        if (Operators.CompareString(FileToPDFHelper.mMain.PDFParameters.ZipFileName, "", false) != 0)
                        {
                            sourceFileName = FileToPDFHelper.mMain.PDFParameters.ZipFileName;
                        }

                        WriteCoverNotePdfPortfolio(mergedPdfPath, sourceFileName, arrSourceFiles);
                        string portfolioFile = "";
                        // The embed call returns the portfolio's path, which must exist before it
                        // is protected and mailed.
                        portfolioFile = mPDFMerger.EmbedAttachmentToExistingPdfFile(mergedPdfPath, arrSourceFiles, "", 1, "");
                        if (My.MyProject.Computer.FileSystem.FileExists(portfolioFile))
                        {
                            ProcessWatermarkPasswordAction(portfolioFile, true);
                            if (FileToPDFHelper.mMain.PDFParameters.AttachToEmail)
                            {
                                FileToPDFHelper.mAttachFilesToEmail.AttachPDFsToMail(portfolioFile);
                            }
                        }

                        // Returning here skips the per-file loop and also the final step that
                        // opens the output folder.
                        return;
                    }

                    // Overwritten on each file, so after the loop it holds the last file's output
                    // folder.
                    string folderPath = "";
                    int fileCounter = 0;
                    string passwordlessFile = "";
                    // CRLF-joined attachment folders whose unsupported files are embedded into the
                    // merged PDF after a combined merge.
                    string attachmentFolders = "";
                    // CRLF-joined sources that could not be converted; only the combined merge
                    // uses this list.
                    string unsupportedFiles = "";
                    foreach (FileToPDFHelper.mMain.cFileInfo currentFileInfo in FileToPDFHelper.mMain.PDFParameters.dicFiles.Values)
                    {
                        objFileInfo = currentFileInfo;
                        // Reset on every file so an attachment mode chosen for an earlier file
                        // never carries over.
                        objPDFExportMode = (FileToPDFHelper.mGlobal.enPDFExportMode)(-1);
                        // checked makes an overflow throw, which the outer catch reports.
                        fileCounter = checked(fileCounter + 1);
                        // Per file: true when this file's attachments are merged, i.e. ZIP or MSG
                        // choice 1 or any nonzero TIFF choice.
                        bool boolMSG = false;
                        attachmentPdfFiles = "";
                        targetFileName = "";
                        // When combining, processedFiles and footerFileNames keep growing across
                        // files for the merge; otherwise each file starts fresh.
                        if (!isCombined)
                        {
                            processedFiles = "";
                        }

                        if (!isCombined)
                        {
                            footerFileNames = "";
                        }

                        // Cancellation is checked once per file before work starts; breaking still
                        // runs the merge or mailing after the loop, but e.Cancel stops the output
                        // folder from opening.
                        if (BackgroundWorker1.CancellationPending)
                        {
                            e.Cancel = true;
                            break;
                        }

                        sourceFileName = objFileInfo.SourceFile;
                        targetFileName = objFileInfo.OutputFile;
                        sourceFile = FileToPDFHelper.mFileHandling.fncGetFileName(sourceFileName);
                        if (objFileInfo.IsMsg)
                        {
                            if (FileToPDFHelper.mWordAutomation.IsOriginalMsgFile(sourceFile))
                            {
                                sourceFile = FileToPDFHelper.mWordAutomation.GetMSGFileNameFromHTM(sourceFile);
                            }
                            else
                            {
                                sourceFile = FileToPDFHelper.mFileHandling.GetFileNameWithoutExtension(sourceFile) + ".msg";
                            }
                        }
                        else if (objFileInfo.IsEml)
                        {
                            if (FileToPDFHelper.mWordAutomation.IsOriginalEmlFile(sourceFile))
                            {
                                sourceFile = FileToPDFHelper.mWordAutomation.GetEMLFileNameFromHTM(sourceFile);
                            }
                            else
                            {
                                sourceFile = FileToPDFHelper.mFileHandling.GetFileNameWithoutExtension(sourceFile) + ".eml";
                            }
                        }

                        // E.g. the third of twelve files gives "3 of 12 (report.docx)", with the
                        // name shortened by GetFileName30characters.
                        NotificationText = fileCounter + " of " + FileToPDFHelper.mMain.PDFParameters.dicFiles.Count + " (" + FileToPDFHelper.mFileHandling.GetFileName30characters(FileToPDFHelper.mFileHandling.DecodeWindowFileName(sourceFile)) + ")";

                        // Below step is to update the progress information on Display
                        BackgroundWorker1.ReportProgress(fileCounter, new FileToPDFHelper.mFileHandling.ControlWithText(NotificationText, FileToPDFHelper.mMain.PDFParameters.dicFiles.Count, false));
                        folderPath = FileToPDFHelper.mFileHandling.fncGetFolderPath(targetFileName);
                        Zip = FileToPDFHelper.mWordAutomation.IsZipFile(sourceFileName);
                        Tiff = FileToPDFHelper.mFileExtension.IsTiffFile(sourceFileName);

                        // parentDirectory holds the output folder only when neither mailing nor
                        // combining; otherwise it is empty.
                        if (!attachToEmail)
                        {
                            if (!isCombined)
                            {
                                parentDirectory = FileToPDFHelper.mFileHandling.fncGetFolderPath(targetFileName);
                                if (Zip)
                                {
                                    if (FileToPDFHelper.mGlobal.objGlobalSettings.intZipFileToPDFSubfolder != 0)
                                    {
                                        parentDirectory = FileToPDFHelper.mFileHandling.fncGetFolderPath(targetFileName);
                                    }
                                }
                            }
                            else
                            {
                                parentDirectory = "";
                            }
                        }
                        else
                        {
                            parentDirectory = "";
                        }

                        // These per-file choices apply only when not combining; under a global
                        // combine boolMSG stays false and the mode stays reset.
                        if (!isCombined)
                        {
                            if (Zip)
                            {
                                if (FileToPDFHelper.mGlobal.objGlobalSettings.intZIPChoice == 1)
                                {
                                    boolMSG = true;
                                }
                                else if (FileToPDFHelper.mGlobal.objGlobalSettings.intZIPChoice == 2)
                                {
                                    objPDFExportMode = FileToPDFHelper.mGlobal.enPDFExportMode.Separate;
                                }
                            }
                            else if (Tiff)
                            {
                                boolMSG = FileToPDFHelper.mGlobal.objGlobalSettings.intTiFFChoice != 0;
                            }
                            else if (objFileInfo.IsMsgEml)
                            {
                                if (FileToPDFHelper.mGlobal.objGlobalSettings.intMSGChoice == 1)
                                {
                                    // MSG or EML
                                    boolMSG = true;
                                }
                                else if (FileToPDFHelper.mGlobal.objGlobalSettings.intMSGChoice == 2)
                                {
                                    objPDFExportMode = FileToPDFHelper.mGlobal.enPDFExportMode.Separate;
                                }
                            }
                        }

                        if (!Zip & Operators.CompareString(targetFileName, "", false) != 0)
                        {
                            if (FileToPDFHelper.mFileExtension.IsSupportedSourceFileFormat(sourceFileName))
                            {
                                // Unlike the single-file call, false is passed here.
                                targetFileName = FileToPDF(sourceFileName, targetFileName, false);
                                // An empty result means no file was produced, so no footer name is
                                // recorded or printed.
                                if (Operators.CompareString(targetFileName, "", false) != 0)
                                {
                                    if (Operators.CompareString(sourceFile, "", false) != 0)
                                    {
                                        // Names accumulate, e.g. a.docx then b.xlsx gives
                                        // "a.docx\r\nb.xlsx".
                                        if (Operators.CompareString(footerFileNames, "", false) == 0)
                                        {
                                            footerFileNames = sourceFile;
                                        }
                                        else
                                        {
                                            footerFileNames = footerFileNames + "\r\n" + sourceFile;
                                        }
                                    }

                                    // make sure the file name is printed in the footer of the PDF pages, NOT the temp folder of Auto-naming
                                    mPDFMerger.PrintFileNameinFooter(targetFileName, sourceFile);
                                }
                            }
                            else
                            {
                                if (FileToPDFHelper.mSettings.ActionType == FileToPDFHelper.mSettings.enActionType.Portfolio | FileToPDFHelper.mSettings.ActionType == FileToPDFHelper.mSettings.enActionType.Unknown)
                                {
                                    arrChild = Strings.Split(sourceFileName, "\r\n");
                                    // When combining, an unsupported file gets no portfolio of its
                                    // own; it is embedded into the merged PDF after the loop.
                                    if (!isCombined)
                                    {
                                        WriteCoverNotePdfPortfolio(targetFileName, sourceFileName, arrChild);
                                        if (arrChild.Count() > 0)
                                        {
                                            mPDFMerger.EmbedAttachmentToExistingPdfFile(targetFileName, arrChild, "", 1, "");
                                        }
                                    }
                                }

                                // Every unsupported file is recorded regardless of action type.
                                if (Operators.CompareString(unsupportedFiles, "", false) == 0)
                                {
                                    unsupportedFiles = sourceFileName;
                                }
                                else
                                {
                                    unsupportedFiles = unsupportedFiles + "\r\n" + sourceFileName;
                                }
                            }
                        }
                        else
                        {
                            // ZIP sources and empty outputs leave no main PDF, so later steps skip
                            // it.
                            targetFileName = "";
                        }

                        if (Operators.CompareString(objFileInfo.AttachmentsFolder, "", false) != 0)
                        {
                            if (objPDFExportMode != FileToPDFHelper.mGlobal.enPDFExportMode.Separate)
                            {
                                // Deleting the MSG/EML source leaves only its attachments to be
                                // processed; failure is ignored.
                                if (objFileInfo.IsMsgEml)
                                {
                                    try
                                    {
                                        // remove the MSG/EML file to process the attachments only
                                        My.MyProject.Computer.FileSystem.DeleteFile(sourceFileName);
                                    }
                                    catch (Exception)
                                    {
                                    }
                                }

                                // Each folder is remembered so its unsupported attachments can
                                // reach the merged PDF.
                                if (Operators.CompareString(attachmentFolders, "", false) == 0)
                                {
                                    attachmentFolders = objFileInfo.AttachmentsFolder;
                                }
                                else
                                {
                                    attachmentFolders = attachmentFolders + "\r\n" + objFileInfo.AttachmentsFolder;
                                }

                                // The non-short-circuit & on two bools is a plain AND: merge only
                                // when this file is not part of a global combine and its own
                                // choice asked for merging.
                                bool mergeAttachments = !isCombined & boolMSG;
                                if (mergeAttachments)
                                {
                                    parentDirectory = "";
                                }

                                // When not merging, the parentDirectory that FolderToPDF leaves is
                                // recorded in outputPaths so that folder can be mailed.
                                attachmentPdfFiles = FolderToPDF(ref BackgroundWorker1, ref e, lbl, objFileInfo.AttachmentsFolder, mergeAttachments, ref parentDirectory, targetFileName, Zip, false, false, footerFileNames, "");
                                if (!mergeAttachments)
                                {
                                    if (Operators.CompareString(outputPaths, "", false) == 0)
                                    {
                                        outputPaths = parentDirectory;
                                    }
                                    else
                                    {
                                        outputPaths = outputPaths + "\r\n" + parentDirectory;
                                    }
                                }
                            }
                            else
                            {
                                // Separate: attachments are embedded as files; a ZIP first gets a
                                // cover note to carry them.
                                int attachmentCount = 0;
                                string[] attachments = (string[])GetAttachmentsInfo(objFileInfo.AttachmentsFolder, ref attachmentCount, sourceFileName);
                                if (Zip)
                                {
                                    WriteCoverNotePdfPortfolio(targetFileName, sourceFileName, attachments);
                                }

                                if (attachments.Count() > 0)
                                {
                                    mPDFMerger.EmbedAttachmentToExistingPdfFile(targetFileName, attachments, "", 1, "");
                                }
                            }
                        }

                        // The main PDF is added only if FolderToPDF did not already return it,
                        // avoiding a duplicate, and only if its name without .PASSWORD exists,
                        // e.g. out\a.PASSWORD.pdf is checked as out\a.pdf.
                        if (Operators.CompareString(targetFileName, "", false) != 0)
                        {
                            if (Operators.CompareString(targetFileName, attachmentPdfFiles, false) != 0)
                            {
                                passwordlessFile = Strings.Replace(targetFileName, ".PASSWORD", "");
                                if (My.MyProject.Computer.FileSystem.FileExists(passwordlessFile))
                                {
                                    if (Operators.CompareString(processedFiles, "", false) == 0)
                                    {
                                        processedFiles = targetFileName;
                                    }
                                    else
                                    {
                                        processedFiles = processedFiles + "\r\n" + targetFileName;
                                    }
                                }
                            }
                        }

                        if (Operators.CompareString(attachmentPdfFiles, "", false) != 0)
                        {
                            if (Operators.CompareString(processedFiles, "", false) == 0)
                            {
                                processedFiles = attachmentPdfFiles;
                            }
                            else
                            {
                                processedFiles = processedFiles + "\r\n" + attachmentPdfFiles;
                            }

                            // ProcessedPDFFiles receives the running list each time attachment
                            // PDFs are added.
                            ProcessedPDFFiles = processedFiles;
                        }

                        // Separate outputs are finished right away: unsupported attachments
                        // embedded, then numbered and protected, file by file.
                        if (!isCombined)
                        {
                            foreach (var pdfFile in Strings.Split(processedFiles, "\r\n"))
                            {
                                if (Operators.CompareString(objFileInfo.AttachmentsFolder, "", false) != 0)
                                {
                                    if (objPDFExportMode != FileToPDFHelper.mGlobal.enPDFExportMode.Separate)
                                    {
                                        EmbedUnsupportedAttachmentsToPdf(objFileInfo.AttachmentsFolder, pdfFile);
                                    }
                                }

                                // Add Page Number to PDF
                                mPDFMerger.AddPageNumberAndFooterCaption(pdfFile);
                                // Encrypt the file with Password if this setting is changed
                                ProcessWatermarkPasswordAction(pdfFile, true);
                            }
                        }
                    }

                    // The last file's folder is placed first in outputPaths.
                    if (Operators.CompareString(outputPaths, "", false) == 0)
                    {
                        outputPaths = folderPath;
                    }
                    else
                    {
                        outputPaths = folderPath + "\r\n" + outputPaths;
                    }

                    if (isCombined)
                    {
                        // Merge all PDF Files Here.
                        string[] arrMergeFiles = Strings.Split(processedFiles, "\r\n");
                        // mergeOption stays false, passed unchanged to PerformPDFMerger.
                        bool mergeOption = false;
                        mergedPdfPath = FileToPDFHelper.mMain.PDFParameters.ParentPDFPath;
                        // With no parent PDF path set, nothing is merged or mailed for a combined
                        // run.
                        if (Operators.CompareString(mergedPdfPath, "", false) != 0)
                        {
                            if (mPDFMerger.PerformPDFMerger(arrMergeFiles, footerFileNames, mergedPdfPath, mergeOption, false))
                            {
                                // After a successful merge, unsupported attachments from every
                                // collected folder are embedded into the merged PDF.
                                if (Operators.CompareString(attachmentFolders, "", false) != 0)
                                {
                                    foreach (var attachmentFolder in Strings.Split(attachmentFolders, "\r\n"))
                                    {
                                        EmbedUnsupportedAttachmentsToPdf(attachmentFolder, mergedPdfPath);
                                    }
                                }

                                if (Operators.CompareString(unsupportedFiles, "", false) != 0)
                                {
                                    string[] arrUnsupported = Strings.Split(unsupportedFiles, "\r\n");
                                    // If the merge left no file at the path, a cover note is
                                    // written first so there is a PDF to embed into.
                                    if (!My.MyProject.Computer.FileSystem.FileExists(mergedPdfPath))
                                    {
                                        WriteCoverNotePdfPortfolio(mergedPdfPath, "", arrUnsupported);
                                    }

                                    mPDFMerger.EmbedAttachmentToExistingPdfFile(mergedPdfPath, arrUnsupported, "", 1, "");
                                }

                                // Numbering and protection run once on the final merged file,
                                // after all embedding.
                                mPDFMerger.AddPageNumberAndFooterCaption(mergedPdfPath);
                                ProcessWatermarkPasswordAction(mergedPdfPath, true);
                                if (FileToPDFHelper.mMain.PDFParameters.AttachToEmail)
                                {
                                    FileToPDFHelper.mAttachFilesToEmail.AttachPDFsToMail(mergedPdfPath);
                                }
                            }
                        }
                    }
                    else if (FileToPDFHelper.mMain.PDFParameters.AttachToEmail)
                    {
                        // Separate outputs are mailed by their folders in outputPaths rather than
                        // by file list.
                        if (Operators.CompareString(outputPaths, "", false) != 0)
                        {
                            FileToPDFHelper.mAttachFilesToEmail.AttachPDFsToMail(outputPaths);
                        }
                    }
                }

                // A cancelled run does not open the output folder.
                if (!e.Cancel)
                {
                    if (Operators.CompareString(FileToPDFHelper.mMain.PDFParameters.OutputFolderPath, "", false) != 0)
                    {
                        // open the output folder after creating the files
                        if (My.MyProject.Computer.FileSystem.DirectoryExists(FileToPDFHelper.mMain.PDFParameters.OutputFolderPath))
                        {
                            // The folder must both be set and exist before ExecuteShell opens it.
                            FileToPDFHelper.mFileHandling.ExecuteShell(FileToPDFHelper.mMain.PDFParameters.OutputFolderPath);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Every failure is reported through the global handler with the Err description,
                // number and this method's label, then the project error is cleared.
                ProjectData.SetProjectError(ex);
                subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.ToPDF");
                ProjectData.ClearProjectError();
            }
        }

    }
}
