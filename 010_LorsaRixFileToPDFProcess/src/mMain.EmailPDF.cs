/*
 * Sets up the shared PDFParameters for a conversion whose result is attached to an email, then
 * opens the progress dialog that runs it. It first loads any default watermark and security
 * templates from the templates folder. It then branches on single-file mode or, for several files,
 * on the email choice setting. In single-file mode the one dictionary entry gets a temp output
 * path, and ZIP, MSG or EML input is extracted into a temp subfolder; MSG and EML entries are then
 * re-keyed by the path the extraction returns. With several files, each entry gets its own temp
 * output and extraction through ExtractFilesFrom_ZIP_MSG_EML, or only a portfolio path is set. All
 * of this is held in static members, so the progress form sees what this method writes before it
 * opens.
 */
using System;
using Microsoft.VisualBasic;
using System.Collections.Generic;
using System.Linq;
using LorsaRix.FileToPDFHelper;

namespace LorsaRix.FileToPDFProcess
{
    public partial class mMain
    {

        #region "FUNCTIONS & SUBROUTINES"

        /// <summary>
        /// Takes no arguments: it reads the selection from PDFParameters.dicFiles and
        /// blnSingleFileMode, writes export mode, AttachToEmail, ParentPDFPath and per-entry
        /// fields, and sets blnContinue before the modal progress form is shown, so every setting
        /// is in place before that form starts.
        /// </summary>
        public static void EmailPDF()
        {
            try
            {
                string strPath = "";
                string strTarget = "";

                string strExtractPath = "";

                string outputfile;

                // Trim makes a setting of only spaces count as no template; a name such as "Draft"
                // becomes the templates folder path plus "\Draft.wprofile".
                if (Strings.Trim(FileToPDFHelper.mGlobal.objGlobalSettings.DefaultTemplateWatermark) != "")
                {
                    strTarget = mPDFMerger.fncClearEndSlash(FileToPDFHelper.mGlobal.GetTemplatesFolder()) + "\\" + FileToPDFHelper.mGlobal.objGlobalSettings.DefaultTemplateWatermark + ".wprofile";
                    FileToPDFHelper.mMain.PDFParameters.PDFWatermark = FileToPDFHelper.mTemplatesWatermark.LoadTemplateWatermark(strTarget);
                }

                if (Strings.Trim(FileToPDFHelper.mGlobal.objGlobalSettings.DefaultTemplateSecurity) != "")
                {
                    // Same pattern for the security template, with the ".sprofile" extension.
                    strTarget = mPDFMerger.fncClearEndSlash(FileToPDFHelper.mGlobal.GetTemplatesFolder()) + "\\" + FileToPDFHelper.mGlobal.objGlobalSettings.DefaultTemplateSecurity + ".sprofile";
                    FileToPDFHelper.mMain.PDFParameters.PDFSecurity = FileToPDFHelper.mTemplatesSecurity.LoadTemplateSecurity(strTarget);
                }


                // Runs after both template loads, so whatever they set on PDFParameters is already
                // there when the check runs.
                blnPasswordOrWatermarkAction = IsPasswordProtectOrWatermarkRequired();

                if (blnSingleFileMode)
                {
                    // First() throws on an empty dictionary, and that exception lands in the catch
                    // below; this branch works only on the first entry.
                    strPath = FileToPDFHelper.mMain.PDFParameters.dicFiles.First().Key;

                    var fileinfo = FileToPDFHelper.mMain.PDFParameters.dicFiles[strPath];
                    // The output name is the temp subfolder, the source's bare file name and
                    // ".pdf.tmp", e.g. "Report.docx" gives "Report.pdf.tmp" in the temp subfolder.
                    outputfile = mPDFMerger.fncClearEndSlash(FileToPDFHelper.mFileHandling.GetTempSubFolder()) + "\\" + FileToPDFHelper.mFileHandling.GetFileNameWithoutExtension(strPath) + ".pdf.tmp";

                    FileToPDFHelper.mMain.PDFParameters.AttachToEmail = true;
                    FileToPDFHelper.mMain.PDFParameters.ParentPDFPath = outputfile;
                    fileinfo.OutputFile = outputfile;

                    // Per-file mode is the default here; the ZIP, MSG and EML branches may switch
                    // it to PDFAllFileZip before extracting, because the mode is passed into the
                    // extraction call.
                    FileToPDFHelper.mMain.PDFParameters.PDFExportMode = (FileToPDFHelper.mGlobal.enPDFExportMode)(FileToPDFHelper.mGlobal.enPDFExportMode.PDFEachFileZip);

                    // count receives the number of attachments an MSG/EML extraction writes.
                    int count = 0;

                    //***** ZIP or MSG or EML ****
                    if (FileToPDFHelper.mWordAutomation.IsZipFile(strPath))
                    {
                        //Scenario: An email individual PDF with ZIP extracted. E.g 1234.pdf contains Word, Excel, PowerPoint, PDF (no zip or msg or eml files as they are all converted to pdfs) 
                        if (FileToPDFHelper.mGlobal.objGlobalSettings.intZIPChoice != 0)
                            FileToPDFHelper.mMain.PDFParameters.PDFExportMode = (FileToPDFHelper.mGlobal.enPDFExportMode)(FileToPDFHelper.mGlobal.enPDFExportMode.PDFAllFileZip);

                        // The extraction target is the temp subfolder itself, and that same folder
                        // is recorded as the entry's attachments folder.
                        strExtractPath = mPDFMerger.fncClearEndSlash(FileToPDFHelper.mFileHandling.GetTempSubFolder());
                        FileToPDFHelper.mWordAutomation.ExtractZipFile(strPath, strExtractPath, FileToPDFHelper.mMain.PDFParameters.PDFExportMode, false);
                        fileinfo.AttachmentsFolder = strExtractPath;
                    }
                    // This is a separate if rather than an else of the ZIP test, so a path that
                    // passes both tests would go through both blocks.
                    if (FileToPDFHelper.mWordAutomation.IsMsgFile(strPath))
                    {
                        //Scenario: An email individual PDF with MSG extracted.. E.g 1234.pdf contains 1234.email.msg.pdf + 1234 attachment 1.pdf + 1234 attachment 2.doc (email and any attachment). 
                        //The email.msg and/or attachment.extension files do not get included e.g. email.msg and attachment 1.pdf etc !!

                        FileToPDFHelper.mMain.PDFParameters.dicFiles.Remove(strPath); //to stop the msg file appearing alongside it's emailx.msg.pdf counterpart
                        // The MSG entry was removed from the dictionary just above, but fileinfo
                        // still holds it and is re-added under its new source path at the end of
                        // this block.
                        strExtractPath = mPDFMerger.fncClearEndSlash(FileToPDFHelper.mFileHandling.GetTempSubFolder());
                        if (FileToPDFHelper.mGlobal.objGlobalSettings.intMSGChoice == 1)
                            FileToPDFHelper.mMain.PDFParameters.PDFExportMode = (FileToPDFHelper.mGlobal.enPDFExportMode)(FileToPDFHelper.mGlobal.enPDFExportMode.PDFAllFileZip);
                        // Both the extract path and count are passed by ref, so the helper can
                        // change the folder later stored as AttachmentsFolder; the returned path
                        // replaces strPath and becomes the entry's SourceFile.
                        strPath = FileToPDFHelper.mWordAutomation.ExtractMSGFile3(strPath, ref strExtractPath, FileToPDFHelper.mMain.PDFParameters.PDFExportMode, false, ref count);

                        fileinfo.SourceFile = strPath;
                        fileinfo.IsMsgEml = true;
                        fileinfo.IsMsg = true;

                        // The single & evaluates both sides. The attachments folder is set only
                        // when the extraction produced files.
                        if ((FileToPDFHelper.mGlobal.objGlobalSettings.intMSGChoice != (int)FileToPDFHelper.mGlobal.enMSGChoice.PDFEmailOnly) & (count > 0))
                            fileinfo.AttachmentsFolder = strExtractPath;

                        //Add the msg to the dictionary
                        if (!FileToPDFHelper.mMain.PDFParameters.dicFiles.ContainsKey(fileinfo.SourceFile))
                            FileToPDFHelper.mMain.PDFParameters.dicFiles.Add(fileinfo.SourceFile, fileinfo);
                    }
                    else if (FileToPDFHelper.mWordAutomation.IsEmlFile(strPath))
                    {
                        // Same removal and re-add as the MSG block, but here the extract path is
                        // passed by value, so the folder recorded below is always the temp
                        // subfolder.
                        FileToPDFHelper.mMain.PDFParameters.dicFiles.Remove(strPath);
                        strExtractPath = mPDFMerger.fncClearEndSlash(FileToPDFHelper.mFileHandling.GetTempSubFolder());
                        if (FileToPDFHelper.mGlobal.objGlobalSettings.intMSGChoice == 1)
                            FileToPDFHelper.mMain.PDFParameters.PDFExportMode = (FileToPDFHelper.mGlobal.enPDFExportMode)(FileToPDFHelper.mGlobal.enPDFExportMode.PDFAllFileZip);

                        strPath = FileToPDFHelper.mWordAutomation.ExtractEmlFile3(strPath, strExtractPath, FileToPDFHelper.mMain.PDFParameters.PDFExportMode, false, ref count);

                        // A count of 0 leaves AttachmentsFolder as it was, so an email without
                        // extracted attachments never points at an empty folder.
                        if ((FileToPDFHelper.mGlobal.objGlobalSettings.intMSGChoice != (int)FileToPDFHelper.mGlobal.enMSGChoice.PDFEmailOnly) & (count > 0))
                            fileinfo.AttachmentsFolder = strExtractPath;

                        fileinfo.SourceFile = strPath;
                        fileinfo.IsMsgEml = true;
                        fileinfo.IsEml = true;

                        //Add the eml to the dictionary
                        if (!FileToPDFHelper.mMain.PDFParameters.dicFiles.ContainsKey(fileinfo.SourceFile))
                            FileToPDFHelper.mMain.PDFParameters.dicFiles.Add(fileinfo.SourceFile, fileinfo);
                    }
                }
                else
                {
                    // Receives, through ref, the source path the extraction helper reports for an
                    // entry; it is cleared for every key so one entry's value cannot carry over to
                    // the next.
                    string strMsgEmlAttachmentsFolder = "";
                    if (FileToPDFHelper.mGlobal.objGlobalSettings.intEmailChoice == (int)FileToPDFHelper.mGlobal.enEmailChoice.PDFIntoIndividualPDFs)
                    {
                        //Scenario: An email individual PDFs e.g 1111.pdf contains 1111 files; 2222.pdf contains 2222 files, etc
                        FileToPDFHelper.mMain.PDFParameters.PDFExportMode = (FileToPDFHelper.mGlobal.enPDFExportMode)(FileToPDFHelper.mGlobal.enPDFExportMode.PDFEachFileZip);
                        FileToPDFHelper.mMain.PDFParameters.AttachToEmail = true;

                        // ParentPDFPath is a folder in this mode, not a file, because each entry
                        // gets its own output file below.
                        strTarget = FileToPDFHelper.mFileHandling.GetTempSubFolder();
                        FileToPDFHelper.mMain.PDFParameters.ParentPDFPath = strTarget;

                        // The loop changes only properties of the values, never the dictionary
                        // itself, so enumerating Keys stays valid.
                        foreach (var key in FileToPDFHelper.mMain.PDFParameters.dicFiles.Keys)
                        {
                            strMsgEmlAttachmentsFolder = "";
                            outputfile = mPDFMerger.fncClearEndSlash(strTarget) + "\\" + FileToPDFHelper.mFileHandling.GetFileNameWithoutExtension(key) + ".pdf.tmp";

                            var fileinfo = FileToPDFHelper.mMain.PDFParameters.dicFiles[key];

                            // The single | evaluates both tests; an entry gets IsMsgEml plus
                            // whichever of IsMsg and IsEml matches its own test.
                            if ((FileToPDFHelper.mWordAutomation.IsMsgFile(key) | FileToPDFHelper.mWordAutomation.IsEmlFile(key)))
                            {
                                fileinfo.IsMsgEml = true;
                            }

                            if (FileToPDFHelper.mWordAutomation.IsMsgFile(key))
                            {
                                fileinfo.IsMsg = true;
                            }

                            if (FileToPDFHelper.mWordAutomation.IsEmlFile(key))
                            {
                                fileinfo.IsEml = true;
                            }

                            fileinfo.OutputFile = outputfile;
                            // The helper's return value becomes the attachments folder, while
                            // strMsgEmlAttachmentsFolder is filled through the ref argument.
                            fileinfo.AttachmentsFolder = ExtractFilesFrom_ZIP_MSG_EML(key, ref strMsgEmlAttachmentsFolder, FileToPDFHelper.mMain.PDFParameters.PDFExportMode);
                            // SourceFile changes only when the helper reported a path; unlike
                            // single-file mode, the dictionary key stays the original path.
                            if (strMsgEmlAttachmentsFolder != "")
                            {
                                fileinfo.SourceFile = strMsgEmlAttachmentsFolder;
                            }
                        }

                    }
                    else if (FileToPDFHelper.mGlobal.objGlobalSettings.intEmailChoice == (int)FileToPDFHelper.mGlobal.enEmailChoice.PDFMergedIntoOnePDF)
                    {
                        //Scenario: An email One PDF. E.g onePDF.pdf contains 1111 files + 2222 files + etc
                        FileToPDFHelper.mMain.PDFParameters.PDFExportMode = (FileToPDFHelper.mGlobal.enPDFExportMode)(FileToPDFHelper.mGlobal.enPDFExportMode.PDFAllFileZip);
                        FileToPDFHelper.mMain.PDFParameters.AttachToEmail = true;

                        strTarget = FileToPDFHelper.mFileHandling.GetTempSubFolder();
                        // The merged parent is named from EmailOnePDFName, e.g. "Bundle" gives
                        // "Bundle.pdf.tmp"; outputfile is then reused inside the loop for each
                        // entry's own temp file.
                        outputfile = mPDFMerger.fncClearEndSlash(strTarget) + "\\" + FileToPDFHelper.mGlobal.objGlobalSettings.EmailOnePDFName + ".pdf.tmp";
                        FileToPDFHelper.mMain.PDFParameters.ParentPDFPath = outputfile;

                        foreach (var key in FileToPDFHelper.mMain.PDFParameters.dicFiles.Keys)
                        {
                            strMsgEmlAttachmentsFolder = "";

                            outputfile = mPDFMerger.fncClearEndSlash(strTarget) + "\\" + FileToPDFHelper.mFileHandling.GetFileNameWithoutExtension(key) + ".pdf.tmp";

                            var fileinfo = FileToPDFHelper.mMain.PDFParameters.dicFiles[key];
                            // Only this branch skips null entries; the per-file branch above reads
                            // fileinfo without checking it.
                            if (fileinfo != null)
                            {
                                if ((FileToPDFHelper.mWordAutomation.IsMsgFile(key) | FileToPDFHelper.mWordAutomation.IsEmlFile(key)))
                                {
                                    fileinfo.IsMsgEml = true;
                                }

                                if (FileToPDFHelper.mWordAutomation.IsMsgFile(key))
                                {
                                    fileinfo.IsMsg = true;
                                }

                                if (FileToPDFHelper.mWordAutomation.IsEmlFile(key))
                                {
                                    fileinfo.IsEml = true;
                                }

                                fileinfo.OutputFile = outputfile;
                                // Same extraction call and ref handling as the per-file branch;
                                // only the export mode passed in differs.
                                fileinfo.AttachmentsFolder = ExtractFilesFrom_ZIP_MSG_EML(key, ref strMsgEmlAttachmentsFolder, FileToPDFHelper.mMain.PDFParameters.PDFExportMode);

                                if (strMsgEmlAttachmentsFolder != "")
                                {
                                    fileinfo.SourceFile = strMsgEmlAttachmentsFolder;
                                }
                            } //fileinfo
                        } //foreach key
                    }
                    else
                    {
                        //Using default email portfolio name
                        FileToPDFHelper.mMain.PDFParameters.PDFExportMode = (FileToPDFHelper.mGlobal.enPDFExportMode)(FileToPDFHelper.mGlobal.enPDFExportMode.PDFCombine1stLevelZip);
                        // No per-entry setup happens in this mode; only the export mode, the
                        // attach flag and the portfolio output path are set.
                        FileToPDFHelper.mMain.PDFParameters.AttachToEmail = true;
                        // strExtractPath is reused here to build the output file, e.g. a portfolio
                        // name of "Pack" gives "Pack.pdf.tmp" in the temp subfolder.
                        strExtractPath = mPDFMerger.fncClearEndSlash(FileToPDFHelper.mFileHandling.GetTempSubFolder()) + "\\" + FileToPDFHelper.mGlobal.objGlobalSettings.EmailPortfolioName + ".pdf.tmp";
                        FileToPDFHelper.mMain.PDFParameters.ParentPDFPath = strExtractPath;
                    }
                }

                // Set last, after every parameter above, right before the progress form opens.
                FileToPDFHelper.mMain.PDFParameters.blnContinue = true;

                // ShowDialog blocks, so EmailPDF returns only after the progress form closes.
                fProgress = new frmProgress();
                fProgress.ShowDialog();


            }//try
            catch (Exception ex)
            {
                // Err().Number and Erl() come from the Visual Basic Information class and are
                // passed with the message and a label naming this method.
                FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(ex.Message, Information.Err().Number, Information.Erl(), "FileToPDFMain.EmailPDF");
            }
        }

        #endregion
    }
}
