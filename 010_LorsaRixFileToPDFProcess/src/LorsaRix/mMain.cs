/*
 * Prepares the shared FileToPDFHelper.mMain.PDFParameters for a conversion run, opens the progress
 * form modally, and afterwards passes each path listed in ProcessedPDFFiles to
 * RenameOutputTmpToPdf. QuickPDF first loads any default watermark and security templates. In
 * single-file mode it then resolves output naming, ZIP, multi-page TIFF or MSG/EML handling for
 * the first dictionary entry; in multi-file mode it only checks that the dictionary holds entries.
 * Output names end in ".pdf.tmp" and follow mGlobal.objGlobalSettings.intNamingScheme (0 to 5),
 * which the three GetOutputFileName helpers also apply. Every method reports exceptions through
 * mErrorHandling.subGlobalErrorHandler instead of rethrowing, so callers of the helpers receive
 * null on failure.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.Linq;
using LorsaRix.FileToPDFHelper;

namespace LorsaRix
{
    namespace FileToPDFProcess
    {
        public sealed partial class mMain
        {
            /// <summary>
            /// Entry point for a conversion run. It reads the static flags blnSingleFileMode,
            /// blnZipFile and blnMultiPagesTiffFile and writes blnPasswordOrWatermarkAction and
            /// fProgress. All per-run data travels through PDFParameters, so every field this
            /// method sets must be in place before fProgress.ShowDialog is called.
            /// </summary>
            public static void QuickPDF()
            {
                try
                {
                    // CleanedUp records whether the ZIP or TIFF initialisation call returned true
                    // (1) or not (0); the early return for an empty file list also sets it to 0.
                    int CleanedUp = 0;
                    string strDestinationPath = "";
                    string strEmailFilePath = "";
                    string strDefaultOutputFolder = "";
                    // Starts at enModeNone and only becomes enModeFolder when intMSGChoice is 2;
                    // it is passed to the MSG/EML extractors as a separate argument from
                    // PDFParameters.PDFExportMode.
                    mGlobal.enPDFExportMode emailExportMode = mGlobal.enPDFExportMode.enModeNone;

                    // A blank or whitespace-only template name means no watermark template is
                    // loaded. The profile path is the templates folder plus the name plus
                    // ".wprofile".
                    if( Strings.Trim(mGlobal.objGlobalSettings.DefaultTemplateWatermark) != "" )
                    {
                        var strTemplateFilePath = mPDFMerger.fncClearEndSlash(mGlobal.GetTemplatesFolder()) + @"\" + mGlobal.objGlobalSettings.DefaultTemplateWatermark + ".wprofile";
                        FileToPDFHelper.mMain.PDFParameters.PDFWatermark = mTemplatesWatermark.LoadTemplateWatermark(strTemplateFilePath);
                    }

                    // Security templates follow the same rule, using the ".sprofile" extension.
                    if( Strings.Trim(mGlobal.objGlobalSettings.DefaultTemplateSecurity) != "" )
                    {
                        var strTemplateFilePath = mPDFMerger.fncClearEndSlash(mGlobal.GetTemplatesFolder()) + @"\" + mGlobal.objGlobalSettings.DefaultTemplateSecurity + ".sprofile";
                        FileToPDFHelper.mMain.PDFParameters.PDFSecurity = mTemplatesSecurity.LoadTemplateSecurity(strTemplateFilePath);
                    }

                    // Evaluated only after both template loads, so it runs with whatever watermark
                    // and security settings those loads stored in PDFParameters.
                    blnPasswordOrWatermarkAction = IsPasswordProtectOrWatermarkRequired();

                    if( blnSingleFileMode)
                    {
                        string strDestinationFile = "";
                        string strFileName;
                        // Single-file mode uses the first dictionary entry, and its key is the
                        // source path. First() throws on an empty dictionary, which the outer
                        // catch then reports.
                        System.Collections.Generic.KeyValuePair<string, FileToPDFHelper.mMain.cFileInfo> kvp = FileToPDFHelper.mMain.PDFParameters.dicFiles.First();
                        strDestinationFile = kvp.Key;
                        strFileName = mFileHandling.GetFileNameWithoutExtension(strDestinationFile);
                        string strExtension = mFileHandling.GetExtensionNameWithoutDotFromFileName(strDestinationFile);
                        // The creation time is only used by naming schemes 2 and 4, but it is read
                        // here for every single file.
                        var dtDateCreated = My.MyProject.Computer.FileSystem.GetFileInfo(strDestinationFile).CreationTime;
                        // The entry is fetched by its original key. The MSG and EML branches below
                        // may re-key it under the extracted file's path.
                        var objExportInfo = FileToPDFHelper.mMain.PDFParameters.dicFiles[strDestinationFile];

                        if( blnZipFile)
                        {
                            // strDefaultOutputFolder starts empty in this method, so at this point
                            // it always takes the source file's path.
                            if( string.IsNullOrEmpty(strDefaultOutputFolder) )
                            {
                                strDefaultOutputFolder = strDestinationFile;
                            }

                            mGlobal.enPDFExportMode enPDFExportMode;
                            // Maps intZIPChoice to an export mode: 1 gives enModeFile, 2 gives
                            // enModeFolder, and any other value gives enModeNone.
                            if( mGlobal.objGlobalSettings.intZIPChoice == 1 )
                            {
                                enPDFExportMode = mGlobal.enPDFExportMode.enModeFile;
                            }

                            else if( mGlobal.objGlobalSettings.intZIPChoice == 2 )
                            {
                                enPDFExportMode = mGlobal.enPDFExportMode.enModeFolder;
                            }

                            else
                            {
                                enPDFExportMode = mGlobal.enPDFExportMode.enModeNone;
                            }

                            // strDestinationPath is passed by ref, so the initialiser can fill it.
                            // That value later decides whether OutputFolderPath is set for ZIP
                            // runs.
                            CleanedUp = InitializeSingleZipConversionProcess(strDefaultOutputFolder, ref strDestinationPath, enPDFExportMode) ? 1 : 0;
                            // Keeps the original ZIP source path in PDFParameters after
                            // initialisation.
                            FileToPDFHelper.mMain.PDFParameters.ZipFileName = strDestinationFile;
                        }

                        else if( blnMultiPagesTiffFile)
                        {
                            if( string.IsNullOrEmpty(strDefaultOutputFolder) )
                            {
                                strDefaultOutputFolder = strDestinationFile;
                            }

                            // The initialiser's result is converted with Conversions.ToBoolean
                            // before it is mapped to 1 or 0.
                            CleanedUp = Conversions.ToBoolean(InitializeSingleTIFFConversionProcess(strDefaultOutputFolder, ref strDestinationPath)) ? 1 : 0;
                        }

                        else
                        {
                            // Plain files start with no export mode. The MSG/EML branches below
                            // may switch it to enModeFile when intMSGChoice is 1.
                            FileToPDFHelper.mMain.PDFParameters.PDFExportMode = mGlobal.enPDFExportMode.enModeNone;
                            int intPageCounter;
                            // get Source File Full Path Folder - direction the pdf to the same folder location as the source file
                            strDestinationPath = mPDFMerger.fncClearEndSlash(mFileHandling.fncGetFolderPath(strDestinationFile));

                            // Builds the base name from the naming scheme; any value outside 0 to
                            // 5 leaves the name as it is. For example, source Report.docx gives
                            // "Report" (0), "Report.docx" (1), "Report_" plus the creation date in
                            // DateFormatToUse (2), "Report_" plus the current time (3), or the
                            // date first followed by "_Report" (4, 5).
                            switch( mGlobal.objGlobalSettings.intNamingScheme )
                            {
                                case 0:
                                    {
                                        strFileName = strFileName;
                                        break;
                                    }

                                case 1:
                                    {
                                        strFileName = strFileName + "." + strExtension;
                                        break;
                                    }

                                case 2:
                                    {
                                        strFileName = strFileName + "_" + dtDateCreated.ToString(mGlobal.objGlobalSettings.DateFormatToUse);
                                        break;
                                    }

                                case 3:
                                    {
                                        strFileName = strFileName + "_" + DateAndTime.Now.ToString(mGlobal.objGlobalSettings.DateFormatToUse);
                                        break;
                                    }

                                case 4:
                                    {
                                        strFileName = dtDateCreated.ToString(mGlobal.objGlobalSettings.DateFormatToUse) + "_" + strFileName;
                                        break;
                                    }

                                case 5:
                                    {
                                        strFileName = DateAndTime.Now.ToString(mGlobal.objGlobalSettings.DateFormatToUse) + "_" + strFileName;
                                        break;
                                    }
                            }

                            // The ".pdf.tmp" suffix marks an output as unfinished;
                            // RenameOutputTmpToPdf is called on these paths after the progress
                            // form closes.
                            string outputFile = strDestinationPath + @"\" + strFileName + ".pdf.tmp";
                            objExportInfo.OutputFile = outputFile;
                            intPageCounter = 0;
                            // MSG handling removes the entry under its original key first, because
                            // the extractor returns a new source path. The entry is then re-added
                            // under that new path.
                            if( mWordAutomation.IsMsgFile(strDestinationFile) )
                            {
                                FileToPDFHelper.mMain.PDFParameters.dicFiles.Remove(strDestinationFile);
                                // The email's extracted content goes to a temp subfolder.
                                // intPageCounter is reset to 0 just above so the extractor's
                                // by-ref count starts from zero.
                                strEmailFilePath = mPDFMerger.fncClearEndSlash(mFileHandling.GetTempSubFolder());
                                if( mGlobal.objGlobalSettings.intMSGChoice == 1 )
                                {
                                    FileToPDFHelper.mMain.PDFParameters.PDFExportMode = mGlobal.enPDFExportMode.enModeFile;
                                }

                                else if( mGlobal.objGlobalSettings.intMSGChoice == 2 )
                                {
                                    emailExportMode = mGlobal.enPDFExportMode.enModeFolder;
                                }

                                // Returns the path that becomes the new source file. It also
                                // updates strEmailFilePath and intPageCounter by ref.
                                strDestinationFile = mWordAutomation.ExtractMSGFile3(strDestinationFile, ref strEmailFilePath, FileToPDFHelper.mMain.PDFParameters.PDFExportMode, false, ref intPageCounter, emailExportMode, true);

                                // The attachments folder is recorded only when intMSGChoice is not
                                // 3 and the extraction reported at least one page.
                                if( mGlobal.objGlobalSettings.intMSGChoice != 3 & intPageCounter > 0 )
                                    objExportInfo.AttachmentsFolder = strEmailFilePath;
                                objExportInfo.SourceFile = strDestinationFile;
                                objExportInfo.IsMsgEml = true;
                                objExportInfo.IsMsg = true;
                                // The guard keeps the same key from being added twice if the
                                // extracted path is already in the dictionary.
                                if( FileToPDFHelper.mMain.PDFParameters.dicFiles.ContainsKey(objExportInfo.SourceFile) == false )
                                    FileToPDFHelper.mMain.PDFParameters.dicFiles.Add(objExportInfo.SourceFile, objExportInfo);
                            }

                            else if( mWordAutomation.IsEmlFile(strDestinationFile) )
                            {
                                // EML follows the same remove, extract and re-add sequence as MSG,
                                // except that strEmailFilePath is passed by value here.
                                FileToPDFHelper.mMain.PDFParameters.dicFiles.Remove(strDestinationFile);
                                strEmailFilePath = mPDFMerger.fncClearEndSlash(mFileHandling.GetTempSubFolder());
                                if( mGlobal.objGlobalSettings.intMSGChoice == 1 )
                                {
                                    FileToPDFHelper.mMain.PDFParameters.PDFExportMode = mGlobal.enPDFExportMode.enModeFile;
                                    // for EML, first save the content into the (main) PDF flle path and then attach them to the PDF later
                                    FileToPDFHelper.mMain.PDFParameters.ParentPDFPath = outputFile;
                                }

                                else if( mGlobal.objGlobalSettings.intMSGChoice == 2 )
                                {
                                    emailExportMode = mGlobal.enPDFExportMode.enModeFolder;
                                }

                                // The returned path replaces the source file. intPageCounter comes
                                // back by ref, just as in the MSG branch.
                                strDestinationFile = mWordAutomation.ExtractEmlFile3(strDestinationFile, strEmailFilePath, FileToPDFHelper.mMain.PDFParameters.PDFExportMode, false, ref intPageCounter, emailExportMode, true);


                                // As in the MSG branch, attachments are linked only when
                                // intMSGChoice is not 3 and pages were produced.
                                if( mGlobal.objGlobalSettings.intMSGChoice != 3 & intPageCounter > 0 )
                                    objExportInfo.AttachmentsFolder = strEmailFilePath;
                                objExportInfo.SourceFile = strDestinationFile;
                                objExportInfo.IsMsgEml = true;
                                objExportInfo.IsEml = true;
                                if( FileToPDFHelper.mMain.PDFParameters.dicFiles.ContainsKey(objExportInfo.SourceFile) == false )
                                    FileToPDFHelper.mMain.PDFParameters.dicFiles.Add(objExportInfo.SourceFile, objExportInfo);
                            }

                            // Resets the destination to outputFile's folder, which is the source
                            // file's folder.
                            strDestinationPath = mFileHandling.fncGetFolderPath(outputFile);
                        }

                    }

                    else
                    {

                        // In multi-file mode the entries are used as already prepared. An empty
                        // dictionary ends the run here, so the progress form never opens.
                        int intCounter = FileToPDFHelper.mMain.PDFParameters.dicFiles.Count;
                        if( intCounter == 0 )
                        {
                            CleanedUp = 0;
                            return;
                        }
                    }

                    // blnContinue is set to true before the form opens, so each run starts in the
                    // continuing state.
                    FileToPDFHelper.mMain.PDFParameters.blnContinue = true;
                    // OutputFolderPath is set only for ZIP runs that produced a destination path
                    // and have intZipFileToPDFOpenFolder set to a non-zero value.
                    if( string.IsNullOrEmpty(strDestinationPath) == false && blnZipFile == true && mGlobal.objGlobalSettings.intZipFileToPDFOpenFolder != 0 )
                    {
                        FileToPDFHelper.mMain.PDFParameters.OutputFolderPath = strDestinationPath;
                    }

                    // Open Form
                    fProgress = new frmProgress();
                    // ShowDialog blocks until the progress form closes, so the check below sees
                    // ProcessedPDFFiles as that form left it.
                    fProgress.ShowDialog();

                    // The rename runs only when at least one processed path was recorded.
                    if( string.IsNullOrEmpty(ProcessedPDFFiles) == false )
                    {

                        // If the user cancel or an error happened, then we should rename all the .pdf.tmp to .pdf so that the Actions and Logging can work
                        RenameToPDFAfterCancellation();
                    }
                }

                catch( Exception ex )
                {
                    // The exception is registered with the VB runtime so Information.Err()
                    // reflects it. Its message, error number, Erl value and a method label go to
                    // the global handler, and the project error is then cleared.
                    ProjectData.SetProjectError(ex);
                    mErrorHandling.subGlobalErrorHandler(ex.Message, Information.Err().Number, Information.Erl(), "FileToPDFMain.QuickPDF");
                    ProjectData.ClearProjectError();
                }
            }

            /// <summary>
            /// Splits ProcessedPDFFiles on CRLF and passes every piece to RenameOutputTmpToPdf in
            /// order. A trailing CRLF produces an empty final piece that is passed on as well. Any
            /// exception stops the loop and is reported like the others.
            /// </summary>
            private static void RenameToPDFAfterCancellation()
            {
                try
                {
                    string[] sourceFiles = Strings.Split(mMain.ProcessedPDFFiles, "\r\n");
                    foreach( var f in sourceFiles )
                        RenameOutputTmpToPdf(f);
                }

                catch( Exception ex )
                {
                    ProjectData.SetProjectError(ex);
                    mErrorHandling.subGlobalErrorHandler(ex.Message, Information.Err().Number, Information.Erl(), "FileToPDFMain.RenameToPDFAfterCancellation");
                    ProjectData.ClearProjectError();
                }
            }

            /// <summary>
            /// Returns a full output path ending in ".pdf.tmp". A null or empty
            /// strDestinationFolder falls back to the source file's own folder. For example,
            /// Report.docx in folder D with scheme 1 gives D plus "\Report.docx.pdf.tmp".
            /// </summary>
            private static string GetOutputFileName(string strSourceFile, string strDestinationFolder = "")
            {
                try
                {
                    string strDestinationFile = "";
                    string strDestinationFileTmp = mFileHandling.GetFileNameWithoutExtension(strSourceFile);
                    string strExtension = mFileHandling.GetExtensionNameWithoutDotFromFileName(strSourceFile);
                    // The creation time is read for every scheme, although only schemes 2 and 4
                    // use it.
                    var dtDateCreated = My.MyProject.Computer.FileSystem.GetFileInfo(strSourceFile).CreationTime;
                    string strOutputFolderPath;
                    if( string.IsNullOrEmpty(strDestinationFolder) )
                    {
                        strOutputFolderPath = mFileHandling.fncGetFolderPath(strSourceFile);
                    }

                    else
                    {
                        strOutputFolderPath = strDestinationFolder;
                    }

                    // Uses the same scheme table as QuickPDF, prefixed with the folder. A
                    // backslash is appended after fncClearEndSlash, so the folder should not
                    // already end in one.
                    switch( mGlobal.objGlobalSettings.intNamingScheme )
                    {
                        case 0:
                            {
                                strDestinationFile = mPDFMerger.fncClearEndSlash(strOutputFolderPath) + @"\" + strDestinationFileTmp + ".pdf.tmp";
                                break;
                            }

                        case 1:
                            {
                                strDestinationFile = mPDFMerger.fncClearEndSlash(strOutputFolderPath) + @"\" + strDestinationFileTmp + "." + strExtension + ".pdf.tmp";
                                break;
                            }

                        case 2:
                            {
                                strDestinationFile = mPDFMerger.fncClearEndSlash(strOutputFolderPath) + @"\" + strDestinationFileTmp + "_" + dtDateCreated.ToString(mGlobal.objGlobalSettings.DateFormatToUse) + ".pdf.tmp";
                                break;
                            }

                        case 3:
                            {
                                strDestinationFile = mPDFMerger.fncClearEndSlash(strOutputFolderPath) + @"\" + strDestinationFileTmp + "_" + DateAndTime.Now.ToString(mGlobal.objGlobalSettings.DateFormatToUse) + ".pdf.tmp";
                                break;
                            }

                        case 4:
                            {
                                strDestinationFile = mPDFMerger.fncClearEndSlash(strOutputFolderPath) + @"\" + dtDateCreated.ToString(mGlobal.objGlobalSettings.DateFormatToUse) + "_" + strDestinationFileTmp + ".pdf.tmp";
                                break;
                            }

                        case 5:
                            {
                                strDestinationFile = mPDFMerger.fncClearEndSlash(strOutputFolderPath) + @"\" + DateAndTime.Now.ToString(mGlobal.objGlobalSettings.DateFormatToUse) + "_" + strDestinationFileTmp + ".pdf.tmp";
                                break;
                            }
                    }

                    // A scheme outside 0 to 5 matches no case, and the empty string is returned.
                    return strDestinationFile;
                }

                catch( Exception ex )
                {
                    ProjectData.SetProjectError(ex);
                    mErrorHandling.subGlobalErrorHandler(ex.Message, Information.Err().Number, Information.Erl(), "FileToPDFMain.GetOutputFileName");
                    ProjectData.ClearProjectError();
                }

                // This line is reached only after an exception, so callers get null rather than an
                // empty string.
                return default(string);
            }

            /// <summary>
            /// AutoPDF variant with the reverse fallback: a non-empty strDestinationFolder wins,
            /// and otherwise objAutomationFolder.OutputFolder is used. The automation object is
            /// read only in that fallback case; a null one there raises an exception that is
            /// reported and turns into a null result.
            /// </summary>
            private static string GetOutputFileNameForAutoPDF(string strSourceFile, FileToPDFHelper.cAutomation objAutomationFolder, string strDestinationFolder = "")
            {
                try
                {
                    string strDestinationFile = "";
                    string strDestinationFileTmp = mFileHandling.GetFileNameWithoutExtension(strSourceFile);
                    string strExtension = mFileHandling.GetExtensionNameWithoutDotFromFileName(strSourceFile);
                    var dtDateCreated = My.MyProject.Computer.FileSystem.GetFileInfo(strSourceFile).CreationTime;
                    string strOutputFolderPath;
                    if( string.IsNullOrEmpty(strDestinationFolder) == false )
                    {
                        strOutputFolderPath = strDestinationFolder;
                    }

                    else
                    {
                        strOutputFolderPath = objAutomationFolder.OutputFolder;
                    }


                    // The cases mirror GetOutputFileName exactly, so a change to one scheme must
                    // be made in both methods and in QuickPDF.
                    switch( mGlobal.objGlobalSettings.intNamingScheme )
                    {
                        case 0:
                            {
                                strDestinationFile = mPDFMerger.fncClearEndSlash(strOutputFolderPath) + @"\" + strDestinationFileTmp + ".pdf.tmp";
                                break;
                            }

                        case 1:
                            {
                                strDestinationFile = mPDFMerger.fncClearEndSlash(strOutputFolderPath) + @"\" + strDestinationFileTmp + "." + strExtension + ".pdf.tmp";
                                break;
                            }

                        case 2:
                            {
                                strDestinationFile = mPDFMerger.fncClearEndSlash(strOutputFolderPath) + @"\" + strDestinationFileTmp + "_" + dtDateCreated.ToString(mGlobal.objGlobalSettings.DateFormatToUse) + ".pdf.tmp";
                                break;
                            }

                        case 3:
                            {
                                strDestinationFile = mPDFMerger.fncClearEndSlash(strOutputFolderPath) + @"\" + strDestinationFileTmp + "_" + DateAndTime.Now.ToString(mGlobal.objGlobalSettings.DateFormatToUse) + ".pdf.tmp";
                                break;
                            }

                        case 4:
                            {
                                strDestinationFile = mPDFMerger.fncClearEndSlash(strOutputFolderPath) + @"\" + dtDateCreated.ToString(mGlobal.objGlobalSettings.DateFormatToUse) + "_" + strDestinationFileTmp + ".pdf.tmp";
                                break;
                            }

                        case 5:
                            {
                                strDestinationFile = mPDFMerger.fncClearEndSlash(strOutputFolderPath) + @"\" + DateAndTime.Now.ToString(mGlobal.objGlobalSettings.DateFormatToUse) + "_" + strDestinationFileTmp + ".pdf.tmp";
                                break;
                            }
                    }

                    // As before, an unmatched scheme returns an empty string.
                    return strDestinationFile;
                }

                catch( Exception ex )
                {
                    ProjectData.SetProjectError(ex);
                    mErrorHandling.subGlobalErrorHandler(ex.Message, Information.Err().Number, Information.Erl(), "FileToPDFMain.GetOutputFileNameForAutoPDF");
                    ProjectData.ClearProjectError();
                }

                // Reached only on exception; returns null.
                return default(string);
            }

            /// <summary>
            /// Returns only the base name, with no folder and no ".pdf.tmp" suffix. It matches the
            /// name that QuickPDF builds inline for single files. Scheme 0 returns the name
            /// unchanged, and an unmatched scheme returns an empty string.
            /// </summary>
            private static string GetOutputFileNameOnlyForAutoPDF(string strSourceFile)
            {
                try
                {
                    string strDestinationFile = "";
                    string strDestinationFileTmp = mFileHandling.GetFileNameWithoutExtension(strSourceFile);
                    string strExtension = mFileHandling.GetExtensionNameWithoutDotFromFileName(strSourceFile);
                    // The creation time is read here even for schemes 0, 1, 3 and 5, which do not
                    // use it.
                    var dtDateCreated = My.MyProject.Computer.FileSystem.GetFileInfo(strSourceFile).CreationTime;

                    switch( mGlobal.objGlobalSettings.intNamingScheme )
                    {
                        case 0:
                            {
                                strDestinationFile = strDestinationFileTmp;
                                break;
                            }

                        case 1:
                            {
                                strDestinationFile = strDestinationFileTmp + "." + strExtension;
                                break;
                            }

                        case 2:
                            {
                                strDestinationFile = strDestinationFileTmp + "_" + dtDateCreated.ToString(mGlobal.objGlobalSettings.DateFormatToUse);
                                break;
                            }

                        case 3:
                            {
                                strDestinationFile = strDestinationFileTmp + "_" + DateAndTime.Now.ToString(mGlobal.objGlobalSettings.DateFormatToUse);
                                break;
                            }

                        case 4:
                            {
                                strDestinationFile = dtDateCreated.ToString(mGlobal.objGlobalSettings.DateFormatToUse) + "_" + strDestinationFileTmp;
                                break;
                            }

                        case 5:
                            {
                                strDestinationFile = DateAndTime.Now.ToString(mGlobal.objGlobalSettings.DateFormatToUse) + "_" + strDestinationFileTmp;
                                break;
                            }
                    }

                    // For example, Report.docx with scheme 4 returns the creation date in
                    // DateFormatToUse followed by "_Report".
                    return strDestinationFile;
                }

                catch( Exception ex )
                {
                    ProjectData.SetProjectError(ex);
                    mErrorHandling.subGlobalErrorHandler(ex.Message, Information.Err().Number, Information.Erl(), "FileToPDFMain.GetOutputFileNameOnlyForAutoPDF");
                    ProjectData.ClearProjectError();
                }

                // Reached only after the exception has been reported; returns null.
                return default(string);
            }
        }

    }
}
