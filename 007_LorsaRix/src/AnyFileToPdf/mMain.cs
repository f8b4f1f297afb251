/*
 * Prepares and runs the conversion of queued files to PDF. Main loads the global settings and
 * shows the main form. One of the three Process... methods then fills each cFileInfo in
 * mGlobal.PDFParameters.dicFiles with type flags, an output path and, for ZIP, MSG and EML inputs,
 * an extracted attachments folder. ToPDF walks those entries with a BackgroundWorker, sending
 * single files through FileToPDF and attachment folders through FolderToPDF, and hands the results
 * to mPdfMerger for footers, embedding, merging, page numbers and watermark or password steps. The
 * state is shared through statics (dicFiles, PDFExportMode, ParentPDFPath, objGlobalSettings), so
 * a Process... call must run before ToPDF, and every method reports its own exceptions to
 * subGlobalErrorHandler and returns its default value.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using LorsaRix.AnyFileToPdfHelper;
using iTextSharp.text.pdf;
namespace LorsaRix.AnyFileToPdf
{
    /// <summary>
    /// StandardModule marks the class as a VB module, so all its members are static and act as
    /// process-wide state shared by the forms and the conversion worker.
    /// </summary>
    [StandardModule]
    public sealed class mMain
    {
        /// <summary>
        /// The -1 cast is the default for the optional export-mode parameters of
        /// ExtractFilesFrom_ZIP_MSG_EML2. It is also the per-entry reset value of intZipUserChoice
        /// in ToPDF, which is only ever compared against enPDFPortfolio.
        /// </summary>
        private const LorsaRix.AnyFileToPdfHelper.mGlobal.enPDFExportMode UnsetExportMode = (LorsaRix.AnyFileToPdfHelper.mGlobal.enPDFExportMode)(-1);

        /// <summary>
        /// Holds an fProgress form instance; subEnd sets it back to null on shutdown.
        /// </summary>
        public static LorsaRix.AnyFileToPdf.fProgress frmOutlookAlert = null;
        /// <summary>
        /// Newline-separated list of PDFs produced in the multi-file path of ToPDF. It is
        /// overwritten with the running total whenever an entry's attachment conversion returns
        /// names.
        /// </summary>
        public static string ProcessedPDFFiles = "";
        /// <summary>
        /// Set only while Main's ShowDialog call is running, so the open main form can be reached
        /// through it. It is null before and after that call.
        /// </summary>
        public static LorsaRix.AnyFileToPdf.fMain frmMain = null;
        /// <summary>
        /// Created when the type is initialised and set to null by subEnd, so code that runs after
        /// shutdown sees null.
        /// </summary>
        public static LorsaRix.AnyFileToPdfHelper.cUISettings objUISettings = new LorsaRix.AnyFileToPdfHelper.cUISettings();
        /// <summary>
        /// Releases global objects and shuts down the automation sessions; Main calls it once after
        /// the main form closes or after the bitness prompt.
        /// </summary>
        public static void subEnd()
        {
            try
            {
                LorsaRix.AnyFileToPdf.mMain.frmMain = null;
                LorsaRix.AnyFileToPdf.mMain.frmOutlookAlert = null;
                LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings = null;
                LorsaRix.AnyFileToPdf.mMain.objUISettings = null;
                LorsaRix.AnyFileToPdfHelper.mRedemption.RedemptionLoaded = null;
                // The RDO session is shut down through mRedemption first, and only then is its
                // reference cleared, so the shutdown still has the session object to work on.
                LorsaRix.AnyFileToPdfHelper.mRedemption.subShutdownRdoSession();
                LorsaRix.AnyFileToPdfHelper.mRedemption.objRdoSession = null;
                // The Excel, PowerPoint and Word automation modules are shut down last. An
                // exception in any earlier step skips them, because the whole sequence shares one
                // try block.
                LorsaRix.AnyFileToPdfHelper.mExcelAutomation.ShutdownExcel();
                LorsaRix.AnyFileToPdfHelper.mPowerPointAutomation.ShutdownPowerPoint();
                LorsaRix.AnyFileToPdfHelper.mWordAutomation.ShutdownWord();
            }
            catch (Exception ex)
            {
                // SetProjectError loads ex into the VB Err object so that Err().Description and
                // Number describe it for the global handler. ClearProjectError then resets Err,
                // and the method returns normally as if nothing had failed.
                ProjectData.SetProjectError(ex);
                LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "DocumentProcess.subEnd");
                ProjectData.ClearProjectError();
            }
        }
        /// <summary>
        /// Windows Forms dialogs and COM automation need a single-threaded apartment on the UI
        /// thread.
        /// </summary>
        [STAThread()]
        public static void Main()
        {
            try
            {
                Application.EnableVisualStyles();
                // Bit64App records the bitness reported by IsOutlook64Bit and is stored on
                // mRedemption for later use.
                LorsaRix.AnyFileToPdfHelper.mRedemption.Bit64App = LorsaRix.AnyFileToPdfHelper.mFileHandling.IsOutlook64Bit();
                // The prompt appears only when this process is 64-bit and the checked component is
                // not. The opposite mismatch, a 32-bit process with a 64-bit component, falls
                // through to normal start-up.
                if (LorsaRix.AnyFileToPdfHelper.mFileHandling.IsCurrentAppRunningIn64Bit() && !LorsaRix.AnyFileToPdfHelper.mRedemption.Bit64App)
                {
                    // On Ok the vendor page is opened through ExecuteShell. Either answer ends
                    // without showing the main form, and subEnd still runs below.
                    MsgBoxResult answer = Interaction.MsgBox("It seems like you have installed the wrong setup. As you have 32-bit Office installed, you should also install the 32-bit setup of Any File to PDF Converter.\r\nDo you want to download the 32-bit setup instead?", MsgBoxStyle.OkCancel | MsgBoxStyle.Critical, "AnyFile to PDF Converter");
                    if (answer == MsgBoxResult.Ok)
                    {
                        string vendorLandingPage = "http://www.vendor.example/";
                        LorsaRix.AnyFileToPdfHelper.mFileHandling.ExecuteShell(vendorLandingPage);
                    }
                }
                else
                {
                    // This iTextSharp switch lets PdfReader open PDFs that are restricted only by
                    // an owner password instead of throwing, which the later PDF steps rely on
                    // when they read input PDFs.
                    PdfReader.AllowOpenWithFullPermissions = true;
                    // A fresh, empty dictionary is created on each start. The Process... methods
                    // treat its keys as source file paths and its values as the per-file state
                    // that ToPDF reads.
                    LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.dicFiles = new Dictionary<string, LorsaRix.AnyFileToPdfHelper.mGlobal.cFileInfo>();
                    // Both structs are reset to their default values. The watermark and security
                    // actually applied are filled into separate mGlobal fields by
                    // InitializeWatermarkSecurity.
                    LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.PDFWatermark = default(LorsaRix.AnyFileToPdfHelper.mSecurityWatermark.sPDFWatermark);
                    LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.PDFSecurity = default(LorsaRix.AnyFileToPdfHelper.mSecurityWatermark.sPDFSecurity);
                    LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings = new LorsaRix.AnyFileToPdfHelper.cSettings();
                    // Settings must be read before the license step, because strLicenseXML comes
                    // from them.
                    LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.ReadSettings();
                    if (Operators.CompareString(LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.strLicenseXML, "", false) == 0)
                    {
                        // When no license XML is stored, subMarkItem(false) runs before
                        // subGetLicense.
                        LorsaRix.AnyFileToPdfHelper.mLicense.subMarkItem(false);
                    } // End If
                    LorsaRix.AnyFileToPdfHelper.mLicense.subGetLicense();
                    frmMain = new fMain();
                    // ShowDialog blocks until the main form closes, so the rest of the session
                    // runs inside this call. frmMain is cleared right after it returns.
                    frmMain.ShowDialog();
                    frmMain = null;
                }

                // subEnd runs after both branches. If an exception escapes earlier in the try
                // block, control jumps to the handler and subEnd is skipped.
                subEnd();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "DocumentProcess.Main");
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Returns a string[] (typed as object) of the full paths of the files in the folder,
        /// leaving out the one whose path matches strSourceFile. Through the ref parameter it
        /// reports how many files the folder holds.
        /// </summary>
        public static object GetAttachmentsInfo(string strAttachmentFolderPath, ref int intTotalAttachments, string strSourceFile = "")
        {
            object fncRet = null;
            try
            {
                string AttachmentsPath = "";
                int TotalAttachments = 0;
                if (My.MyProject.Computer.FileSystem.DirectoryExists(strAttachmentFolderPath))
                {
                    var oFolder = My.MyProject.Computer.FileSystem.GetDirectoryInfo(strAttachmentFolderPath);
                    if (oFolder != null)
                    {
                        // The count includes every file, including the excluded source, so it can
                        // be one more than the number of returned paths.
                        TotalAttachments = oFolder.GetFiles().Count();
                        foreach (FileInfo f in oFolder.GetFiles())
                        {
                            // LCase on both sides makes the exclusion case-insensitive. With the
                            // default strSourceFile of "", no full path matches, so every file is
                            // listed.
                            if (Operators.CompareString(Strings.LCase(f.FullName), Strings.LCase(strSourceFile), false) != 0)
                            {
                                if (Operators.CompareString(AttachmentsPath, "", false) == 0)
                                    AttachmentsPath = f.FullName;
                                else
                                    AttachmentsPath = AttachmentsPath + "\r\n" + f.FullName;
                            } // End If
                        } // Next
                    }
                } // End If

                // The count is written only after the loop succeeds. On an exception the caller's
                // value stays as it was and the method returns null.
                intTotalAttachments = TotalAttachments;
                // Splitting "C:\T\a.pdf\r\nC:\T\b.txt" gives two paths. Splitting an empty string
                // gives one element holding an empty string, so a missing or empty folder returns
                // {""} rather than an empty array, and the callers' Count() > 0 checks still pass.
                fncRet = Strings.Split(AttachmentsPath, "\r\n", -1, CompareMethod.Binary);
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "DocumentProcess.GetAttachmentsInfo");
                ProjectData.ClearProjectError();
            }

            return fncRet;
        } // End Function

        /// <summary>
        /// Joins the folder's file paths with "\r\n" and returns them as one string, skipping
        /// ExtLst.txt and any name that contains "Untitled Attachment". The ref count still covers
        /// all files, including the skipped ones.
        /// </summary>
        public static string GetAttachmentsInfoString(string strAttachmentFolderPath, ref int intTotalAttachments)
        {
            string fncRet = null;
            try
            {
                string AttachmentsPath = "";
                int TotalAttachments = 0;
                if (My.MyProject.Computer.FileSystem.DirectoryExists(strAttachmentFolderPath))
                {
                    var oFolder = My.MyProject.Computer.FileSystem.GetDirectoryInfo(strAttachmentFolderPath);
                    if (oFolder != null)
                    {
                        TotalAttachments = oFolder.GetFiles().Count();
                        foreach (FileInfo f in oFolder.GetFiles())
                        {
                            // Both filters use binary, case-sensitive matching. ExtLst.txt is
                            // skipped only when its name matches exactly, and "Untitled
                            // Attachment" is recognised anywhere in the name, but only in that
                            // exact case.
                            if (Operators.CompareString(f.Name, "ExtLst.txt", false) != 0)
                            {
                                // REFER => [https://support.microsoft.com/en-us/kb/923932]
                                // This happens when your SendAs identity is the same as the delegate’s email address. 
                                // Outlook does not allow it and that is why you see that subject line.
                                if (Strings.InStr(f.Name, "Untitled Attachment", Microsoft.VisualBasic.CompareMethod.Binary) == 0)
                                {
                                    if (Operators.CompareString(AttachmentsPath, "", false) == 0)
                                        AttachmentsPath = f.FullName;
                                    else
                                        AttachmentsPath = AttachmentsPath + "\r\n" + f.FullName;
                                } // End If
                            } // End If
                        } // Next
                    }
                } // End If

                intTotalAttachments = TotalAttachments;
                // Returns "" when the folder is missing or nothing qualifies, and null only when
                // an exception was handled.
                fncRet = AttachmentsPath;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "DocumentProcess.GetAttachmentsInfoString");
                ProjectData.ClearProjectError();
            }

            return fncRet;
        }

        /// <summary>
        /// Prepares every queued entry for the mode where each source gets its own PDF. It sets the
        /// entry's flags and output path, and extracts MSG, EML and ZIP containers so that ToPDF
        /// finds an attachments folder and a replacement source file.
        /// </summary>
        public static void ProcessFileForConversion(string strOutputFile)
        {
            string strOutputPath = "";
            string strOutputFilename = "";
            try
            {
                string FileName = "";
                string TempPath = "";
                // The output folder is taken once from the original argument. strOutputFile itself
                // is reassigned on every pass of the loop below.
                strOutputPath = LorsaRix.AnyFileToPdfHelper.mFileHandling.fncGetFolderPath(strOutputFile);
                // To avoid Portfolio creation for file -> to -> pdf conversion
                LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.PDFExportMode = mGlobal.enPDFExportMode.enIndividualPDFs;
                // Only the values are changed while the keys are enumerated, which a Dictionary
                // allows. cFileInfo is a reference type (it is compared with null later in this
                // file), so the changes persist without being written back.
                foreach (string Sourcefile in LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.dicFiles.Keys)
                {
                    bool blnUsePortfolio = false;
                    FileName = "";
                    strOutputFilename = LorsaRix.AnyFileToPdfHelper.mFileHandling.GetFileNameWithoutExtension(strOutputFile);
                    // The ".pdf.tmp" ending is later turned into ".pdf" by the Replace in ToPDF
                    // when the results are reported.
                    strOutputFile = LorsaRix.AnyFileToPdfHelper.mFileHandling.fncClearEndSlash(strOutputPath) + "\\" + strOutputFilename + ".pdf.tmp";
                    LorsaRix.AnyFileToPdfHelper.mGlobal.cFileInfo FileInfoObj = LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.dicFiles[Sourcefile];
                    // The non-short-circuit | evaluates both checks. IsMsgEml triggers extraction,
                    // while IsMsg and IsEml let ToPDF rebuild the display name with the right
                    // extension.
                    if (LorsaRix.AnyFileToPdfHelper.mWordAutomation.IsMsgFile(Sourcefile) | LorsaRix.AnyFileToPdfHelper.mWordAutomation.IsEmlFile(Sourcefile))
                    {
                        FileInfoObj.IsMsgEml = true;
                        blnUsePortfolio = true;
                    } // End If

                    if (LorsaRix.AnyFileToPdfHelper.mWordAutomation.IsMsgFile(Sourcefile))
                    {
                        FileInfoObj.IsMsg = true;
                    } // End If

                    if (LorsaRix.AnyFileToPdfHelper.mWordAutomation.IsEmlFile(Sourcefile))
                    {
                        FileInfoObj.IsEml = true;
                    } // End If

                    // A ZIP entry is extracted like a mail container but keeps IsMsgEml false, so
                    // ToPDF never deletes its source file.
                    if (LorsaRix.AnyFileToPdfHelper.mWordAutomation.IsZipFile(Sourcefile))
                    {
                        // For Zip Files, it should always be a Portfolio 
                        blnUsePortfolio = true;
                    } // End If

                    // OutputFile is set for every entry, including those that need no extraction.
                    FileInfoObj.OutputFile = strOutputFile;
                    if (blnUsePortfolio)
                    {
                        // The current PDFExportMode is passed as intPDFType. FileName receives the
                        // extracted body file, and AttachmentsFolder may come back "" when the MSG
                        // choice setting makes extraction return no folder.
                        FileInfoObj.AttachmentsFolder = ExtractFilesFrom_ZIP_MSG_EML2(Sourcefile, ref FileName, LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.PDFExportMode);
                        if (Operators.CompareString(FileName, "", false) != 0)
                        {
                            // The mail's extracted body replaces the container as the entry's
                            // SourceFile, so ToPDF converts that body. ZIPs return "" here and
                            // keep their archive path.
                            FileInfoObj.SourceFile = FileName;
                        } // End If
                    } // End If
                } // Next
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "DocumentProcess.ProcessFileForConversion");
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Prepares the entries for the mode where everything is combined into one PDF. It records
        /// the combined target in ParentPDFPath, switches PDFExportMode to enSinglePDFFile, and
        /// points each entry's OutputFile at an intermediate file in a temporary folder.
        /// </summary>
        public static void ProcessFilesForOnePdfConversion(string strOutputFile)
        {
            try
            {
                string FileName = "";
                string strOutputPath = "";
                string strOutputFilename = "";
                string FileToPDFConversion = "";
                string TempPath = "";
                string OutlookEmailHTMLFile = "";
                strOutputPath = LorsaRix.AnyFileToPdfHelper.mFileHandling.fncGetFolderPath(strOutputFile);
                strOutputFilename = LorsaRix.AnyFileToPdfHelper.mFileHandling.GetFileNameWithoutExtension(strOutputFile);
                // ParentPDFPath is the file that ToPDF's merge step and the portfolio step write
                // into; EnsureOnePDFFileName shapes the name before it is joined to the folder.
                LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.ParentPDFPath = LorsaRix.AnyFileToPdfHelper.mFileHandling.fncClearEndSlash(strOutputPath) + "\\" + LorsaRix.AnyFileToPdfHelper.mFileHandling.EnsureOnePDFFileName(strOutputFilename);
                LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.PDFExportMode = mGlobal.enPDFExportMode.enSinglePDFFile;
                // One temporary subfolder is shared by all entries of this run for their
                // intermediate PDFs.
                TempPath = LorsaRix.AnyFileToPdfHelper.mFileHandling.GetTempSubFolder();
                foreach (string Sourcefile in LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.dicFiles.Keys)
                {
                    // The key serves both as the dictionary lookup and as the path handed to the
                    // type checks and to extraction.
                    FileName = Sourcefile;
                    bool blnUsePortfolio = false;
                    // Cleared on each pass so that the body file of the previous entry is never
                    // assigned to this one.
                    OutlookEmailHTMLFile = "";
                    strOutputFile = LorsaRix.AnyFileToPdfHelper.mFileHandling.fncClearEndSlash(TempPath) + "\\" + LorsaRix.AnyFileToPdfHelper.mFileHandling.GetFileNameWithoutExtension(FileName) + ".pdf.tmp";
                    // ToPDF converts a single entry straight to its OutputFile: one file combined is the named PDF.
                    if (LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.dicFiles.Count == 1) strOutputFile = LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.ParentPDFPath;
                    mGlobal.cFileInfo FileInfoObj = LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.dicFiles[FileName];
                    // An entry with a null value is skipped and gets no output path.
                    if (FileInfoObj != null)
                    {
                        if (LorsaRix.AnyFileToPdfHelper.mWordAutomation.IsMsgFile(Sourcefile) | LorsaRix.AnyFileToPdfHelper.mWordAutomation.IsEmlFile(Sourcefile))
                        {
                            FileInfoObj.IsMsgEml = true;
                            blnUsePortfolio = true;
                        } // End If

                        if (LorsaRix.AnyFileToPdfHelper.mWordAutomation.IsMsgFile(Sourcefile))
                        {
                            FileInfoObj.IsMsg = true;
                        } // End If

                        if (LorsaRix.AnyFileToPdfHelper.mWordAutomation.IsEmlFile(Sourcefile))
                        {
                            FileInfoObj.IsEml = true;
                        } // End If

                        if (LorsaRix.AnyFileToPdfHelper.mWordAutomation.IsZipFile(FileName))
                        {
                            // For Zip Files, it should always be a Portfolio
                            blnUsePortfolio = true;
                        } // End If

                        FileInfoObj.OutputFile = strOutputFile;
                        if (blnUsePortfolio)
                        {
                            // Extraction runs with PDFExportMode already set to enSinglePDFFile
                            // above.
                            FileInfoObj.AttachmentsFolder = ExtractFilesFrom_ZIP_MSG_EML2(FileName, ref OutlookEmailHTMLFile, LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.PDFExportMode);
                            if (Operators.CompareString(OutlookEmailHTMLFile, "", false) != 0)
                            {
                                FileInfoObj.SourceFile = OutlookEmailHTMLFile;
                            } // End If
                        } // End If
                    } // End If
                }// Next    
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "DocumentProcess.ProcessFilesForOnePdfConversion");
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Prepares the entries for the mode where each source gets its own PDF in a chosen
        /// destination folder. Each output is named after its own source file rather than after a
        /// single output name.
        /// </summary>
        public static void ProcessFilesToForOwnPdfsConversion(string strDestinationFolder)
        {
            try
            {
                string FileName = "";
                string FilePath = "";
                string FileToPDFConversion = "";
                // To avoid Portfolio creation for file -> to -> pdf conversion
                LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.PDFExportMode = mGlobal.enPDFExportMode.enIndividualPDFs;
                foreach (string Sourcefile in LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.dicFiles.Keys)
                {
                    bool blnUsePortfolio = false;
                    FileName = "";
                    // FilePath holds the source's file name without its extension, not a folder
                    // path.
                    FilePath = LorsaRix.AnyFileToPdfHelper.mFileHandling.GetFileNameWithoutExtension(Sourcefile);
                    // The destination folder and that base name are joined with a backslash, and
                    // ".pdf.tmp" is appended to give this entry's target.
                    string DestinationPath = LorsaRix.AnyFileToPdfHelper.mFileHandling.fncClearEndSlash(strDestinationFolder) + "\\" + FilePath + ".pdf.tmp";
                    mGlobal.cFileInfo FileInfoObj = LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.dicFiles[Sourcefile];
                    if (LorsaRix.AnyFileToPdfHelper.mWordAutomation.IsMsgFile(Sourcefile) | LorsaRix.AnyFileToPdfHelper.mWordAutomation.IsEmlFile(Sourcefile))
                    {
                        FileInfoObj.IsMsgEml = true;
                        blnUsePortfolio = true;
                    } // End If

                    if (LorsaRix.AnyFileToPdfHelper.mWordAutomation.IsMsgFile(Sourcefile))
                    {
                        FileInfoObj.IsMsg = true;
                    } // End If

                    if (LorsaRix.AnyFileToPdfHelper.mWordAutomation.IsEmlFile(Sourcefile))
                    {
                        FileInfoObj.IsEml = true;
                    } // End If

                    if (LorsaRix.AnyFileToPdfHelper.mWordAutomation.IsZipFile(Sourcefile))
                    {
                        // For Zip Files, it should always be a Portfolio 
                        blnUsePortfolio = true;
                    } // End If

                    // As in the other preparation methods, OutputFile is set before any
                    // extraction, so each entry has a target even when no extraction happens.
                    FileInfoObj.OutputFile = DestinationPath;
                    if (blnUsePortfolio)
                    {
                        FileInfoObj.AttachmentsFolder = ExtractFilesFrom_ZIP_MSG_EML2(Sourcefile, ref FileName, LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.PDFExportMode);
                        if (Operators.CompareString(FileName, "", false) != 0)
                        {
                            FileInfoObj.SourceFile = FileName;
                        } // End If
                    } // End If
                } // Next
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "DocumentProcess.ProcessFilesToForOwnPdfsConversion");
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Converts one source file to PDF and returns the path actually written. The returned path
        /// can differ from PDFFile, because a suffix is added when the target exists and because
        /// each converter returns its own path.
        /// </summary>
        public static string FileToPDF(string strSourceFile, string PDFFile, bool blnSingleMode = true)
        {
            string fncRet = null;
            try
            {
                string OutputFile = PDFFile;
                // The format checks below look only at the file name, so the extension decides
                // which converter is used.
                string SourceFileName = LorsaRix.AnyFileToPdfHelper.mFileHandling.fncGetFileName(strSourceFile);

                if (My.MyProject.Computer.FileSystem.FileExists(strSourceFile))
                {
                    if (LorsaRix.AnyFileToPdfHelper.mFileFormats.IsSupportedSourceFileFormat(SourceFileName))
                    {
                        // Convertible formats go to an automation module, and among the
                        // word-unfriendly formats only PDFs are handled, by copying. When the
                        // target already exists, its extension is replaced by "_" plus a
                        // five-digit GetRandom(11111, 99999) value and ".pdf", so the existing
                        // file is not overwritten.
                        if (!LorsaRix.AnyFileToPdfHelper.mFileFormats.IsWordUnfriendlyFileFormat(SourceFileName))
                        {
                            // Word Unfriendly File Formats are not affected
                            if (My.MyProject.Computer.FileSystem.FileExists(OutputFile))
                                OutputFile = LorsaRix.AnyFileToPdfHelper.mFileHandling.GetFilePathWithoutExtension(OutputFile) + "_" + LorsaRix.AnyFileToPdfHelper.mFunctions.GetRandom(11111, 99999) + ".pdf";

                            // Checks run in this order: spreadsheet formats go to
                            // mExcelAutomation, presentation formats to mPowerPointAutomation,
                            // images to mExportToWordApp, and every other supported format to
                            // mWordAutomation. Each converter's return value replaces OutputFile.
                            if (LorsaRix.AnyFileToPdfHelper.mFileFormats.IsExcelDocs(SourceFileName))
                            {
                                // Paper size, orientation and optimisation come from the global
                                // settings. blnSingleMode is passed through unchanged from the
                                // caller.
                                OutputFile = LorsaRix.AnyFileToPdfHelper.mExcelAutomation.fncConvertExcelDocumentsToPDF(strSourceFile, OutputFile, blnSingleMode, LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intPaperSize, intPaperOrientation: LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intPaperOrientation, intPDFOptimizedFor: LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intPDFOptimizedFor);
                            }
                            else if (LorsaRix.AnyFileToPdfHelper.mFileFormats.IsPowerPointDocs(SourceFileName))
                            {
                                OutputFile = LorsaRix.AnyFileToPdfHelper.mPowerPointAutomation.fncConvertPowerPointDocumentsToPDF(strSourceFile, OutputFile, blnSingleMode);
                            }
                            else if (LorsaRix.AnyFileToPdfHelper.mFileFormats.IsImageDocs(SourceFileName))
                            {
                                // The image converter receives the bare file name as well as the
                                // full source path.
                                OutputFile = mExportToWordApp.fncConvertImageToPDF(SourceFileName, strSourceFile, OutputFile);
                            }
                            else
                            {
                                OutputFile = LorsaRix.AnyFileToPdfHelper.mWordAutomation.fncConvertRTF2WordDocuments(strSourceFile, OutputFile, blnSingleMode, LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intPaperSize, LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intPaperOrientation, 0, 0, LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intPDFOptimizedFor);
                            }
                        }
                        else if (Operators.CompareString(Strings.LCase(LorsaRix.AnyFileToPdfHelper.mFileHandling.GetExtensionNameWithoutDotFromFileName(SourceFileName)), "pdf", false) == 0)
                        {
                            // If it's already a PDF file then write it as-is
                            if (My.MyProject.Computer.FileSystem.FileExists(OutputFile))
                                OutputFile = LorsaRix.AnyFileToPdfHelper.mFileHandling.GetFilePathWithoutExtension(OutputFile) + "_" + LorsaRix.AnyFileToPdfHelper.mFunctions.GetRandom(111111, 999999) + ".pdf";
                            // The inner try keeps a failed copy from reaching the outer handler;
                            // the failure only blanks OutputFile.
                            try
                            {
                                My.MyProject.Computer.FileSystem.CopyFile(strSourceFile, OutputFile);
                            }
                            catch (Exception ex)
                            {
                                OutputFile = "";
                            }
                            // Err is cleared so that no error state from the copy attempt lingers.
                            Information.Err().Clear();
                            // The ".PASSWORD" marker is appended on every pass through this
                            // branch, even after a failed copy, which leaves just ".PASSWORD".
                            // ToPDF strips the marker with Replace before it checks whether the
                            // file exists.
                            OutputFile = OutputFile + ".PASSWORD";
                        }
                    }
                }
                // When the source is missing, unsupported, or a word-unfriendly format other than
                // PDF, PDFFile is returned unchanged and no file is written; null comes back only
                // after a handled exception.
                fncRet = OutputFile;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.AttachmentsToPDF");
                ProjectData.ClearProjectError();
            }

            return fncRet;
        }

        /// <summary>
        /// Converts every queued entry. It takes the worker and its DoWorkEventArgs so it can
        /// report progress and honour cancellation. A lone entry gets its own flow, while several
        /// entries are converted one by one and then either left separate, merged into
        /// ParentPDFPath, or embedded into a portfolio.
        /// </summary>
        public static void ToPDF(ref System.ComponentModel.BackgroundWorker BackgroundWorker1, ref System.ComponentModel.DoWorkEventArgs e, Label lbl)
        {
            try
            {
                string SourceFileName = "";
                string OutputFileName = "";
                string AttachmentNames = "";
                string TotalDestinationFolders = "";
                string DestinationFolderPath = "";
                string TotalConvertedPdfFiles = "";
                string TotalAttachmentFileNames = "";
                string ParentPDFFile = "";
                string strControlText = "";
                bool blnZipVUserChoiceForPDFMerge = false;
                string DisplayFileName = "";
                bool blnZipFile = false;
                bool blnTiff = false;
                // In the single-entry path this starts as enIndividualPDFs. In the multi-entry
                // loop it is reset to UnsetExportMode for each entry, and only becomes
                // enPDFPortfolio through the ZIP or MSG choice settings.
                LorsaRix.AnyFileToPdfHelper.mGlobal.enPDFExportMode intZipUserChoice = mGlobal.enPDFExportMode.enIndividualPDFs;
                string[] arrFileNames;

                // This is the single-entry path: the choices for that entry come only from the
                // per-type settings and the export mode.
                if (LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.dicFiles.Count == 1)
                {
                    var pair = LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.dicFiles.First();
                    var FileInfoObj = pair.Value;
                    // For mail entries SourceFile may already be the extracted body file, so
                    // DisplayFileName restores the container's extension. For example, a body
                    // named Invoice.html with IsMsg set is shown as Invoice.msg.
                    SourceFileName = FileInfoObj.SourceFile;
                    OutputFileName = FileInfoObj.OutputFile;
                    blnZipFile = LorsaRix.AnyFileToPdfHelper.mWordAutomation.IsZipFile(SourceFileName);
                    blnTiff = LorsaRix.AnyFileToPdfHelper.mFileFormats.IsTiffFile(SourceFileName);
                    DisplayFileName = LorsaRix.AnyFileToPdfHelper.mFileHandling.fncGetFileName(SourceFileName);
                    if (FileInfoObj.IsMsg)
                    {
                        DisplayFileName = LorsaRix.AnyFileToPdfHelper.mFileHandling.GetFileNameWithoutExtension(DisplayFileName) + ".msg";
                    }
                    else if (FileInfoObj.IsEml)
                    {
                        DisplayFileName = LorsaRix.AnyFileToPdfHelper.mFileHandling.GetFileNameWithoutExtension(DisplayFileName) + ".eml";
                    }

                    strControlText = "Converting to Pdf : (" + LorsaRix.AnyFileToPdfHelper.mFileHandling.DecodeWindowFileName(DisplayFileName) + ")";
                    // The total passed to ControlWithText is 1, so the progress display treats
                    // this as a one-item job.
                    BackgroundWorker1.ReportProgress(1, new LorsaRix.AnyFileToPdfHelper.mFileHandling.ControlWithText(strControlText, 1, false, DisplayFileName));
                    // Output File is set to the DestinationFolderPath
                    DestinationFolderPath = LorsaRix.AnyFileToPdfHelper.mFileHandling.fncGetFolderPath(OutputFileName);
                    // A ZIP is merged into one file when the run is in single-PDF mode or
                    // intZIPChoice is 1, and becomes a portfolio when intZIPChoice is 2. Any other
                    // value leaves individual PDFs in DestinationFolderPath.
                    if (blnZipFile)
                    {
                        // If Zip File is the only attachment
                        if (LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.PDFExportMode == mGlobal.enPDFExportMode.enSinglePDFFile || LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intZIPChoice == 1)
                        {
                            blnZipVUserChoiceForPDFMerge = true;
                        }
                        else if (LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intZIPChoice == 2)   // portfolio
                        {
                            intZipUserChoice = mGlobal.enPDFExportMode.enPDFPortfolio;
                        }
                        if (blnZipVUserChoiceForPDFMerge)
                        {
                            DestinationFolderPath = "";
                        }
                    }
                    else if (blnTiff)
                    {
                        // For TIFF sources, any non-zero intTiFFChoice selects merging.
                        blnZipVUserChoiceForPDFMerge = LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intTiFFChoice != 0;
                        if (blnZipVUserChoiceForPDFMerge)
                        {
                            DestinationFolderPath = "";
                        }
                    }
                    else if (FileInfoObj.IsMsgEml)
                    {
                        // Mail containers follow intMSGChoice in the same way ZIPs follow
                        // intZIPChoice, but without the single-PDF-mode shortcut.
                        if (LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intMSGChoice == 1)   // Individual PDFs
                        {
                            blnZipVUserChoiceForPDFMerge = true;
                        }
                        else if (LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intMSGChoice == 2)   // Portfolio
                        {
                            intZipUserChoice = mGlobal.enPDFExportMode.enPDFPortfolio;
                        }
                        if (blnZipVUserChoiceForPDFMerge)
                        {
                            DestinationFolderPath = "";
                        }
                    }

                    // A ZIP has no content of its own to convert, and an entry without an output
                    // path is skipped; in both cases only the attachment steps below apply.
                    if (!blnZipFile & Operators.CompareString(OutputFileName, "", false) != 0)
                    {
                        // A supported source is converted in single mode and stamped with its
                        // display name in the footer. An unsupported one, unless
                        // blnMergeAllFilesToOnePdf is set, becomes a cover-note PDF with the
                        // original file embedded in it.
                        if (LorsaRix.AnyFileToPdfHelper.mFileFormats.IsSupportedSourceFileFormat(SourceFileName))
                        {
                            // Main conversion is taking here
                            OutputFileName = FileToPDF(SourceFileName, OutputFileName, true);
                            // Append File Name at the footer before merging all the files with portfolio option
                            LorsaRix.AnyFileToPdfHelper.mPdfMerger.PrintFileNameinFooter(OutputFileName, DisplayFileName);
                        }
                        else
                        {
                            if (!LorsaRix.AnyFileToPdfHelper.mGlobal.blnMergeAllFilesToOnePdf)
                            {
                                // A single path without "\r\n" splits into a one-element array
                                // holding that path.
                                arrFileNames = Strings.Split(SourceFileName, "\r\n", -1, CompareMethod.Binary);
                                LorsaRix.AnyFileToPdfHelper.mPdfMerger.WriteCoverNotePdfPortfolio(OutputFileName, SourceFileName, arrFileNames);
                                if (arrFileNames.Count() > 0)
                                {
                                    LorsaRix.AnyFileToPdfHelper.mPdfMerger.EmbedAttachmentToExistingPdfFile(OutputFileName, arrFileNames, "", 1, "");
                                }
                            }
                        }
                        // The display name becomes the caption list used for this entry's footer.
                        TotalAttachmentFileNames = DisplayFileName;
                    }

                    // Every ".pdf.tmp" is replaced, matching case exactly; for example
                    // "C:\Out\Report.pdf.tmp" becomes "C:\Out\Report.pdf", while ".PDF.TMP" is
                    // left as it is.
                    TotalConvertedPdfFiles = Strings.Replace(OutputFileName, ".pdf.tmp", ".pdf", 1, -1, CompareMethod.Binary);
                    // A non-empty AttachmentsFolder means extraction produced files that still
                    // need converting or embedding.
                    if (Operators.CompareString(FileInfoObj.AttachmentsFolder, "", false) != 0)
                    {
                        // To refresh the Outlook temp folder for converting each message file
                        if (FileInfoObj.IsMsgEml)
                        {
                            try
                            {
                                // For mail entries this deletes the file named by SourceFile, the
                                // extracted body when extraction returned one, and any failure is
                                // ignored.
                                My.MyProject.Computer.FileSystem.DeleteFile(SourceFileName);
                                Information.Err().Clear();
                            }
                            catch (Exception ex)
                            {
                            }
                        }

                        // In the non-portfolio case, attachments are converted through
                        // FolderToPDF, either merged onto the main output or kept as separate
                        // PDFs.
                        if (intZipUserChoice != mGlobal.enPDFExportMode.enPDFPortfolio)
                        {
                            TotalAttachmentFileNames = "";
                            // OutputFileName is passed as the parent PDF. When merging,
                            // FolderToPDF puts a copy of it first and writes the merged result
                            // back to that path; otherwise it returns the newline list of separate
                            // attachment PDFs.
                            TotalConvertedPdfFiles = FolderToPDF(ref BackgroundWorker1, ref e, lbl, FileInfoObj.AttachmentsFolder, blnZipVUserChoiceForPDFMerge, ref DestinationFolderPath, OutputFileName, blnZipFile, false, false, TotalAttachmentFileNames, "");
                            // Attachments that could not be converted are embedded into the main
                            // output in both sub-cases.
                            LorsaRix.AnyFileToPdfHelper.mPdfMerger.EmbedUnsupportedAttachmentsToPdf(FileInfoObj.AttachmentsFolder, OutputFileName);
                            if (blnZipVUserChoiceForPDFMerge)
                            {
                                // A merged result is a single file, so page numbers and the
                                // watermark or password step are applied to it once.
                                LorsaRix.AnyFileToPdfHelper.mPdfMerger.AddPageNumberAndFooterCaption(OutputFileName);
                                LorsaRix.AnyFileToPdfHelper.mPdfMerger.ProcessWatermarkPasswordAction(OutputFileName, true);
                            }
                            else
                            {
                                // The main output is put at the front of the list, so it is
                                // post-processed together with each attachment PDF.
                                TotalConvertedPdfFiles = OutputFileName + "\r\n" + TotalConvertedPdfFiles;
                                if (Operators.CompareString(TotalConvertedPdfFiles, "", false) != 0)
                                {
                                    arrFileNames = Strings.Split(TotalConvertedPdfFiles, "\r\n", -1, CompareMethod.Binary);
                                    foreach (string PdfFile in arrFileNames)
                                    {
                                        LorsaRix.AnyFileToPdfHelper.mPdfMerger.AddPageNumberAndFooterCaption(PdfFile);
                                        LorsaRix.AnyFileToPdfHelper.mPdfMerger.ProcessWatermarkPasswordAction(PdfFile, true);
                                    }
                                }
                            }
                        }
                        else
                        {
                            int intAttachmentCount = 0;
                            // In the portfolio case, the folder's files, excluding any path equal
                            // to SourceFileName, are embedded as attachments rather than
                            // converted.
                            arrFileNames = (string[])GetAttachmentsInfo(FileInfoObj.AttachmentsFolder, ref intAttachmentCount, SourceFileName);
                            // A ZIP has no page of its own, so it gets a cover note to embed into.
                            if (blnZipFile)
                            {
                                LorsaRix.AnyFileToPdfHelper.mPdfMerger.WriteCoverNotePdfPortfolio(OutputFileName, SourceFileName, arrFileNames);
                            }
                            // As GetAttachmentsInfo returns {""} for an empty folder, this check
                            // also passes when there is nothing to embed.
                            if (arrFileNames.Count() > 0)
                            {
                                LorsaRix.AnyFileToPdfHelper.mPdfMerger.EmbedAttachmentToExistingPdfFile(OutputFileName, arrFileNames, "", 1, "");
                            }
                            LorsaRix.AnyFileToPdfHelper.mPdfMerger.AddPageNumberAndFooterCaption(OutputFileName);
                            // Only here is OutputFileName replaced by the path that
                            // ProcessWatermarkPasswordAction returns; the other calls ignore its
                            // return value.
                            OutputFileName = LorsaRix.AnyFileToPdfHelper.mPdfMerger.ProcessWatermarkPasswordAction(OutputFileName, true);
                        }
                    }
                    else
                    {
                        // When there is no attachments folder, only the main output needs page
                        // numbers and the watermark or password step.
                        LorsaRix.AnyFileToPdfHelper.mPdfMerger.AddPageNumberAndFooterCaption(OutputFileName);
                        LorsaRix.AnyFileToPdfHelper.mPdfMerger.ProcessWatermarkPasswordAction(OutputFileName, true);
                    }

                    // Remove the mail temp folder used in MSG
                    if (Operators.CompareString(FileInfoObj.AttachmentsFolder, "", false) != 0)
                    {
                        string TempPath = "";
                        TempPath = FileInfoObj.AttachmentsFolder;
                        // The folder is removed permanently only when IsTempFolder accepts it.
                        // Deletion errors are swallowed so that cleanup never aborts the
                        // conversion.
                        if (LorsaRix.AnyFileToPdfHelper.mFileHandling.IsTempFolder(TempPath))
                        {
                            if (My.MyProject.Computer.FileSystem.DirectoryExists(TempPath))
                            {
                                try
                                {
                                    My.MyProject.Computer.FileSystem.DeleteDirectory(TempPath, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently);
                                    Information.Err().Clear();
                                }
                                catch (Exception ex)
                                {
                                }
                            }
                        }
                    }
                }
                else
                {
                    // Multiple files or Portfolio of the files
                    SourceFileName = "";
                    // This is the multi-entry path. Single-PDF mode turns on merging for the whole
                    // run, which makes the lists below accumulate across entries instead of being
                    // cleared per entry.
                    if (LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.PDFExportMode == mGlobal.enPDFExportMode.enSinglePDFFile)
                    {
                        blnZipVUserChoiceForPDFMerge = true;
                    }
                    else if (LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.PDFExportMode == mGlobal.enPDFExportMode.enPDFPortfolio)
                    {
                        // Portfolio mode converts nothing. It writes a cover note listing every
                        // source, labelled with ZipFileName when that is set, embeds all sources
                        // into ParentPDFPath, and applies the watermark or password step only if
                        // that file exists.
                        ParentPDFFile = LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.ParentPDFPath;
                        string PortfolioSourceFiles = "";
                        foreach (mGlobal.cFileInfo PortfolioFileInfo in LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.dicFiles.Values)
                        {
                            if (Operators.CompareString(PortfolioSourceFiles, "", false) == 0) PortfolioSourceFiles = PortfolioFileInfo.SourceFile; else PortfolioSourceFiles = PortfolioSourceFiles + "\r\n" + PortfolioFileInfo.SourceFile;
                        } // Next
                        string[] arrSourceFiles = Strings.Split(PortfolioSourceFiles, "\r\n", -1, CompareMethod.Binary);
                        if (Operators.CompareString(LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.ZipFileName, "", false) != 0)
                        {
                            SourceFileName = LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.ZipFileName;
                        } // End If

                        // Add the creation of a cover page PDF Before adding the attachments
                        LorsaRix.AnyFileToPdfHelper.mPdfMerger.WriteCoverNotePdfPortfolio(ParentPDFFile, SourceFileName, arrSourceFiles);
                        string ProcessedPDFFile = "";
                        ProcessedPDFFile = LorsaRix.AnyFileToPdfHelper.mPdfMerger.EmbedAttachmentToExistingPdfFile(ParentPDFFile, arrSourceFiles, "", 1, "");
                        if (My.MyProject.Computer.FileSystem.FileExists(ProcessedPDFFile))
                        {
                            LorsaRix.AnyFileToPdfHelper.mPdfMerger.ProcessWatermarkPasswordAction(ProcessedPDFFile, true);
                        }
                        // Returning here skips the per-entry loop and also the step that opens the
                        // output folder at the end.
                        return;
                    }

                    string OutputFolderPath = "";
                    int intFileCount = 0;
                    string UnprotectedFileName = "";
                    string TotalAttachmentFolders = "";
                    string UnsupportedSourceFiles = "";
                    foreach (mGlobal.cFileInfo FileInfoObj in LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.dicFiles.Values)
                    {
                        // The reset means a portfolio choice made for one entry never carries over
                        // to the next.
                        intZipUserChoice = UnsetExportMode;
                        intFileCount = intFileCount + 1;
                        bool blnFileMergeChoice = false;
                        AttachmentNames = "";
                        OutputFileName = "";
                        // In merge mode both lists keep growing across entries so that the final
                        // merge sees every file; otherwise each entry starts with empty lists.
                        if (!blnZipVUserChoiceForPDFMerge)
                        {
                            TotalConvertedPdfFiles = "";
                        }
                        if (!blnZipVUserChoiceForPDFMerge)
                        {
                            TotalAttachmentFileNames = "";
                        }
                        // On cancellation the loop stops, but the merge step below still runs on
                        // whatever was collected. Only the opening of the output folder at the end
                        // is skipped, because e.Cancel is set.
                        if (BackgroundWorker1.CancellationPending)
                        {
                            e.Cancel = true;
                            break;
                        }

                        SourceFileName = FileInfoObj.SourceFile;
                        OutputFileName = FileInfoObj.OutputFile;
                        DisplayFileName = LorsaRix.AnyFileToPdfHelper.mFileHandling.fncGetFileName(SourceFileName);
                        if (FileInfoObj.IsMsg)
                        {
                            DisplayFileName = LorsaRix.AnyFileToPdfHelper.mFileHandling.GetFileNameWithoutExtension(DisplayFileName) + ".msg";
                        }
                        else if (FileInfoObj.IsEml)
                        {
                            DisplayFileName = LorsaRix.AnyFileToPdfHelper.mFileHandling.GetFileNameWithoutExtension(DisplayFileName) + ".eml";
                        }

                        // The text reads like "2 of 5 (name)", with the name first decoded and
                        // then shortened by GetFileName30characters.
                        strControlText = Conversions.ToString(intFileCount) + " of " + Conversions.ToString(LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.dicFiles.Count) + " (" + LorsaRix.AnyFileToPdfHelper.mFileHandling.GetFileName30characters(LorsaRix.AnyFileToPdfHelper.mFileHandling.DecodeWindowFileName(DisplayFileName)) + ")";
                        BackgroundWorker1.ReportProgress(intFileCount, new LorsaRix.AnyFileToPdfHelper.mFileHandling.ControlWithText(strControlText, LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.dicFiles.Count, false, DisplayFileName));
                        OutputFolderPath = LorsaRix.AnyFileToPdfHelper.mFileHandling.fncGetFolderPath(OutputFileName);
                        blnZipFile = LorsaRix.AnyFileToPdfHelper.mWordAutomation.IsZipFile(SourceFileName);
                        blnTiff = LorsaRix.AnyFileToPdfHelper.mFileFormats.IsTiffFile(SourceFileName);
                        if (!blnZipVUserChoiceForPDFMerge)
                        {
                            // Outside merge mode, attachment PDFs of this entry go next to its
                            // output file.
                            DestinationFolderPath = LorsaRix.AnyFileToPdfHelper.mFileHandling.fncGetFolderPath(OutputFileName);
                            if (blnZipFile)
                            {
                                if (LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intZipFileToPDFSubfolder != 0)
                                {
                                    // Create separate subfolder
                                    DestinationFolderPath = LorsaRix.AnyFileToPdfHelper.mFileHandling.fncGetFolderPath(OutputFileName);
                                }
                            }
                        }
                        else
                        {
                            // In merge mode an empty destination makes FolderToPDF create a PDF
                            // subfolder inside each attachments folder for the intermediate files.
                            DestinationFolderPath = "";
                        }

                        // The per-type choices apply only when the run is not already merging
                        // everything; in merge mode blnFileMergeChoice stays false.
                        if (!blnZipVUserChoiceForPDFMerge)
                        {
                            if (blnZipFile)
                            {
                                if (LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intZIPChoice == 1)
                                {
                                    // Merge Individual PDF files
                                    blnFileMergeChoice = true;
                                }
                                else if (LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intZIPChoice == 2)
                                {
                                    // Portfolio
                                    intZipUserChoice = mGlobal.enPDFExportMode.enPDFPortfolio;
                                }
                            }
                            else if (blnTiff)
                            {
                                blnFileMergeChoice = LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intTiFFChoice != 0;
                            }
                            else if (FileInfoObj.IsMsgEml)
                            {
                                if (LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intMSGChoice == 1)  // Individual PDF files
                                {
                                    blnFileMergeChoice = true;
                                }
                                else if (LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intMSGChoice == 2)   // Portfolio
                                {
                                    intZipUserChoice = mGlobal.enPDFExportMode.enPDFPortfolio;
                                }
                            }
                        }

                        // A supported source is converted in non-single mode. Its display name is
                        // stamped in the footer and added to the caption list used by the final
                        // merge.
                        if (!blnZipFile & Operators.CompareString(OutputFileName, "", false) != 0)
                        {
                            if (LorsaRix.AnyFileToPdfHelper.mFileFormats.IsSupportedSourceFileFormat(SourceFileName))
                            {
                                OutputFileName = FileToPDF(SourceFileName, OutputFileName, false);
                                if (Operators.CompareString(OutputFileName, "", false) != 0)
                                {
                                    // Append File Name at the footer before merging all the files with portfolio option
                                    if (Operators.CompareString(DisplayFileName, "", false) != 0)
                                    {
                                        LorsaRix.AnyFileToPdfHelper.mPdfMerger.PrintFileNameinFooter(OutputFileName, DisplayFileName);
                                        if (Operators.CompareString(TotalAttachmentFileNames, "", false) == 0)
                                        {
                                            TotalAttachmentFileNames = DisplayFileName;
                                        }
                                        else
                                        {
                                            TotalAttachmentFileNames = TotalAttachmentFileNames + "\r\n" + DisplayFileName;
                                        }
                                    }
                                }
                            }
                            else
                            {
                                // An unsupported source gets its own cover note with the file
                                // embedded only when neither global merging nor merge mode
                                // applies. In every case its path is remembered for the merge
                                // step.
                                if (!LorsaRix.AnyFileToPdfHelper.mGlobal.blnMergeAllFilesToOnePdf)
                                {
                                    string[] arrUnsupportedFiles = Strings.Split(SourceFileName, "\r\n", -1, CompareMethod.Binary);
                                    if (!blnZipVUserChoiceForPDFMerge)
                                    {
                                        LorsaRix.AnyFileToPdfHelper.mPdfMerger.WriteCoverNotePdfPortfolio(OutputFileName, SourceFileName, arrUnsupportedFiles);
                                        if (arrUnsupportedFiles.Count() > 0)
                                        {
                                            LorsaRix.AnyFileToPdfHelper.mPdfMerger.EmbedAttachmentToExistingPdfFile(OutputFileName, arrUnsupportedFiles, "", 1, "");
                                        }
                                    }
                                }
                                // UnsupportedSourceFiles is read only by the merge step at the
                                // end, where these files are embedded into the merged parent.
                                if (Operators.CompareString(UnsupportedSourceFiles, "", false) == 0)
                                {
                                    UnsupportedSourceFiles = SourceFileName;
                                }
                                else
                                {
                                    UnsupportedSourceFiles = UnsupportedSourceFiles + "\r\n" + SourceFileName;
                                }
                            }
                        }
                        else
                        {
                            // ZIP entries and entries without an output path contribute no
                            // converted file of their own, so nothing is added for them below.
                            OutputFileName = "";
                        }

                        // Attachment handling for this entry depends on whether it was given a
                        // portfolio choice.
                        if (Operators.CompareString(FileInfoObj.AttachmentsFolder, "", false) != 0)
                        {
                            if (intZipUserChoice != mGlobal.enPDFExportMode.enPDFPortfolio)
                            {
                                if (FileInfoObj.IsMsgEml)
                                {
                                    // To refresh the Outlook temp folder for converting each message file
                                    try
                                    {
                                        // Failures deleting the extracted body file are ignored,
                                        // as in the single-entry path.
                                        My.MyProject.Computer.FileSystem.DeleteFile(SourceFileName);
                                        Information.Err().Clear();
                                    }
                                    catch (Exception ex)
                                    {
                                    }
                                }
                                // The collected folders are used by the merge step to embed
                                // attachments that could not be converted into the merged parent.
                                if (Operators.CompareString(TotalAttachmentFolders, "", false) == 0)
                                {
                                    TotalAttachmentFolders = FileInfoObj.AttachmentsFolder;
                                }
                                else
                                {
                                    TotalAttachmentFolders = TotalAttachmentFolders + "\r\n" + FileInfoObj.AttachmentsFolder;
                                }

                                // With global merging this is false, so attachments come back as
                                // separate PDFs that join the final merge. Without global merging,
                                // the entry's own merge choice makes FolderToPDF merge the
                                // attachments onto the entry's output.
                                bool blnOnePdfForAttachments = !blnZipVUserChoiceForPDFMerge & blnFileMergeChoice;
                                if (blnOnePdfForAttachments)
                                {
                                    DestinationFolderPath = "";
                                }

                                TotalAttachmentFileNames = "";
                                // For a ZIP, OutputFileName was cleared above, so the original
                                // OutputFile is passed as the parent. FolderToPDF prepends a
                                // parent only if that file already exists, and returns either the
                                // merged parent path or the newline list.
                                AttachmentNames = FolderToPDF(ref BackgroundWorker1, ref e, lbl, FileInfoObj.AttachmentsFolder, blnOnePdfForAttachments, ref DestinationFolderPath, blnZipFile ? FileInfoObj.OutputFile : OutputFileName, blnZipFile, false, false, TotalAttachmentFileNames, "");
                                // Separate attachment PDFs were written to DestinationFolderPath,
                                // which may have been filled in by FolderToPDF through the ref
                                // parameter, so that folder is recorded.
                                if (!blnOnePdfForAttachments)
                                {
                                    if (Operators.CompareString(TotalDestinationFolders, "", false) == 0)
                                    {
                                        TotalDestinationFolders = DestinationFolderPath;
                                    }
                                    else
                                    {
                                        TotalDestinationFolders = TotalDestinationFolders + "\r\n" + DestinationFolderPath;
                                    }
                                }
                            }
                            else
                            {
                                // For a portfolio entry, attachments are embedded into the entry's
                                // output rather than converted. Page numbers and the watermark or
                                // password step come from the post-processing loop below, through
                                // the list built next.
                                int intAttachmentCount = 0;
                                arrFileNames = (string[])GetAttachmentsInfo(FileInfoObj.AttachmentsFolder, ref intAttachmentCount, SourceFileName);
                                if (blnZipFile)
                                {
                                    // OutputFileName was cleared for the ZIP above; its cover note is its own output.
                                    OutputFileName = FileInfoObj.OutputFile;
                                    LorsaRix.AnyFileToPdfHelper.mPdfMerger.WriteCoverNotePdfPortfolio(OutputFileName, SourceFileName, arrFileNames);
                                }
                                if (arrFileNames.Count() > 0)
                                {
                                    LorsaRix.AnyFileToPdfHelper.mPdfMerger.EmbedAttachmentToExistingPdfFile(OutputFileName, arrFileNames, "", 1, "");
                                }
                            }
                        }

                        // When FolderToPDF merged the attachments onto OutputFileName, it returned
                        // that same path as AttachmentNames, so the comparison keeps the path from
                        // being listed twice.
                        if (Operators.CompareString(OutputFileName, "", false) != 0)
                        {
                            if (Operators.CompareString(OutputFileName, AttachmentNames, false) != 0)
                            {
                                // The existence check uses the path with ".PASSWORD" removed, e.g.
                                // "C:\T\a.pdf.PASSWORD" is checked as "C:\T\a.pdf", but the list
                                // keeps the marked name.
                                UnprotectedFileName = Strings.Replace(OutputFileName, ".PASSWORD", "", 1, -1, CompareMethod.Binary);
                                if (My.MyProject.Computer.FileSystem.FileExists(UnprotectedFileName))
                                {
                                    if (Operators.CompareString(TotalConvertedPdfFiles, "", false) == 0)
                                    {
                                        TotalConvertedPdfFiles = OutputFileName;
                                    }
                                    else
                                    {
                                        TotalConvertedPdfFiles = TotalConvertedPdfFiles + "\r\n" + OutputFileName;
                                    }
                                }
                            }
                        }

                        // Names returned by FolderToPDF, whether one merged path or several, join
                        // the running list, and ProcessedPDFFiles is updated to the whole list.
                        if (Operators.CompareString(AttachmentNames, "", false) != 0)
                        {
                            if (Operators.CompareString(TotalConvertedPdfFiles, "", false) == 0)
                            {
                                TotalConvertedPdfFiles = AttachmentNames;
                            }
                            else
                            {
                                TotalConvertedPdfFiles = TotalConvertedPdfFiles + "\r\n" + AttachmentNames;
                            }
                            ProcessedPDFFiles = TotalConvertedPdfFiles;
                        }

                        // Outside merge mode, each file of this entry is post-processed now.
                        // Embedding unsupported attachments is skipped for portfolio entries,
                        // whose attachments were embedded already.
                        if (!blnZipVUserChoiceForPDFMerge)
                        {
                            string[] arrConvertedFiles = Strings.Split(TotalConvertedPdfFiles, "\r\n", -1, CompareMethod.Binary);
                            foreach (string ConvertedPdfFile in arrConvertedFiles)
                            {
                                if (Operators.CompareString(FileInfoObj.AttachmentsFolder, "", false) != 0)
                                {
                                    if (intZipUserChoice != mGlobal.enPDFExportMode.enPDFPortfolio)
                                    {
                                        LorsaRix.AnyFileToPdfHelper.mPdfMerger.EmbedUnsupportedAttachmentsToPdf(FileInfoObj.AttachmentsFolder, ConvertedPdfFile);
                                    }
                                }
                                LorsaRix.AnyFileToPdfHelper.mPdfMerger.AddPageNumberAndFooterCaption(ConvertedPdfFile);
                                LorsaRix.AnyFileToPdfHelper.mPdfMerger.ProcessWatermarkPasswordAction(ConvertedPdfFile, true);
                            }
                        }
                    }

                    // The output folder of the last processed entry is placed in front of the
                    // folders collected from attachment conversions.
                    if (Operators.CompareString(TotalDestinationFolders, "", false) == 0)
                    {
                        TotalDestinationFolders = OutputFolderPath;
                    }
                    else
                    {
                        TotalDestinationFolders = OutputFolderPath + "\r\n" + TotalDestinationFolders;
                    }

                    // In merge mode, every collected PDF is merged into ParentPDFPath, with
                    // TotalAttachmentFileNames as the captions, and the extra steps run only when
                    // PerformPDFMerger reports success.
                    if (blnZipVUserChoiceForPDFMerge)
                    {
                        string[] arrPdfFiles = Strings.Split(TotalConvertedPdfFiles, "\r\n", -1, CompareMethod.Binary);
                        bool blnAppendToParent = false;
                        ParentPDFFile = LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.ParentPDFPath;
                        if (Operators.CompareString(ParentPDFFile, "", false) != 0)
                        {
                            if (LorsaRix.AnyFileToPdfHelper.mPdfMerger.PerformPDFMerger(arrPdfFiles, TotalAttachmentFileNames, ParentPDFFile, blnAppendToParent, false))
                            {
                                if (Operators.CompareString(TotalAttachmentFolders, "", false) != 0)
                                {
                                    string[] arrAttachmentFolders = Strings.Split(TotalAttachmentFolders, "\r\n", -1, CompareMethod.Binary);
                                    foreach (string AttachmentFolder in arrAttachmentFolders)
                                    {
                                        LorsaRix.AnyFileToPdfHelper.mPdfMerger.EmbedUnsupportedAttachmentsToPdf(AttachmentFolder, ParentPDFFile);
                                    }
                                }
                                if (Operators.CompareString(UnsupportedSourceFiles, "", false) != 0)
                                {
                                    string[] arrUnsupportedSourceFiles = Strings.Split(UnsupportedSourceFiles, "\r\n", -1, CompareMethod.Binary);
                                    // If no merged file exists, for instance because every source
                                    // was unsupported, a cover note is created first so that the
                                    // embedding has a PDF to write into.
                                    if (!My.MyProject.Computer.FileSystem.FileExists(ParentPDFFile))
                                    {
                                        LorsaRix.AnyFileToPdfHelper.mPdfMerger.WriteCoverNotePdfPortfolio(ParentPDFFile, "", arrUnsupportedSourceFiles);
                                    }
                                    LorsaRix.AnyFileToPdfHelper.mPdfMerger.EmbedAttachmentToExistingPdfFile(ParentPDFFile, arrUnsupportedSourceFiles, "", 1, "");
                                }
                                // Page numbers and the watermark or password step come last, after
                                // all embedding, so they apply to the finished document.
                                LorsaRix.AnyFileToPdfHelper.mPdfMerger.AddPageNumberAndFooterCaption(ParentPDFFile);
                                LorsaRix.AnyFileToPdfHelper.mPdfMerger.ProcessWatermarkPasswordAction(ParentPDFFile, true);
                            }
                        }
                    }
                }

                // The output folder is opened only when the run was not cancelled and the folder
                // exists; the portfolio branch has already returned before reaching this.
                if (!e.Cancel)
                {
                    if (Operators.CompareString(LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.OutputFolderPath, "", false) != 0)
                    {
                        if (My.MyProject.Computer.FileSystem.DirectoryExists(LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.OutputFolderPath))
                        {
                            LorsaRix.AnyFileToPdfHelper.mFileHandling.ExecuteShell(LorsaRix.AnyFileToPdfHelper.mGlobal.PDFParameters.OutputFolderPath);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.ToPDF");
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Converts every supported file of a folder to PDF. Intermediate PDFs go to
        /// strDestinationFolder, or to a PDF subfolder of the source folder when that is empty.
        /// With blnOnePDF it merges them, after an existing parent PDF, into strParentPDFfile and
        /// returns that path; otherwise it returns the newline list of converted files.
        /// </summary>
        public static string FolderToPDF(ref System.ComponentModel.BackgroundWorker BackgroundWorker1, ref System.ComponentModel.DoWorkEventArgs e, Label lbl, string strSourceFolder, bool blnOnePDF, ref string strDestinationFolder, string strParentPDFfile = "", bool blnZipFile = false, bool blnAttachToEmail = false, bool blnAppendToExistingPDFFile = false, string strSourceFiles = "", string strParentFileName = "")
        {
            string fncRet = null;
            try
            {
                string OutputPDFFile = "";
                string PDFFile = "";
                string TotalFiles = "";
                bool IsParentPDFSet;
                long TotalConverted = 0;
                string SourceFileName = "";
                string PDFFileName = "";
                string OutputFileName = "";
                // strTemp is the folder that actually receives the intermediate PDFs; the caller's
                // ref variable is updated only when a PDF subfolder is created below.
                string strTemp = strDestinationFolder;
                string message;
                string strControlText;
                int intFileCnt;
                int intFileIndex = 0;
                string AttachmentDestinationString = "";
                string mailConverPDFFileName;
                string CurrentProcess;
                bool blnCustomPath = false;
                // CurrentProcess prefixes each caption. Attachments get "Attachment: ", a ZIP
                // inside a mail gets the parent's name, and a standalone ZIP gets no prefix.
                if (blnZipFile == false)
                {
                    CurrentProcess = "Attachment: ";
                    message = "Attachments to Pdf: ";
                }
                else
                {
                    // For zip files - if it's attachment email attachment or standalone zip file
                    if (Operators.CompareString(strParentFileName, "", false) != 0)  // Attachment of email
                    {
                        CurrentProcess = strParentFileName + ": ";
                    }
                    else  // Standalone Zip conversion in this scenario  strDestinationFolder should be equal to OutputFolder
                    {
                        CurrentProcess = "";
                    }

                    message = "Zip to Pdf: ";
                }

                if (My.MyProject.Computer.FileSystem.DirectoryExists(strSourceFolder))
                {
                    var oFolder = My.MyProject.Computer.FileSystem.GetDirectoryInfo(strSourceFolder);
                    if (oFolder != null)
                    {
                        // When no destination is given, the PDF subfolder is used. The ref
                        // argument is set only when that subfolder is newly created, so an already
                        // existing one leaves the caller's value empty.
                        if (Operators.CompareString(strTemp, "", false) == 0)
                        {
                            strTemp = LorsaRix.AnyFileToPdfHelper.mFileHandling.fncClearEndSlash(strSourceFolder) + "\\PDF";
                            if (!My.MyProject.Computer.FileSystem.DirectoryExists(strTemp))
                            {
                                My.MyProject.Computer.FileSystem.CreateDirectory(strTemp);
                                strDestinationFolder = strTemp;
                            }
                            blnCustomPath = true;
                        } // End If

                        TotalConverted = 0L;
                        // GetFiles lists files only, so the PDF subfolder and the outputs written
                        // into it are never picked up as inputs.
                        var AttachmentNames = oFolder.GetFiles();
                        intFileCnt = AttachmentNames.Count();
                        foreach (FileInfo oTempAFile in AttachmentNames)
                        {
                            bool isParentFile = false;
                            // checked makes an overflow throw, and the exception lands in this
                            // method's handler.
                            intFileIndex = checked(intFileIndex + 1);
                            if (BackgroundWorker1.CancellationPending)
                            {
                                e.Cancel = true;
                                break;
                            }
                            OutputFileName = oTempAFile.FullName;
                            SourceFileName = LorsaRix.AnyFileToPdfHelper.mFileHandling.fncGetFileName(OutputFileName);
                            // Embedded mail files keep the .msg or .eml extension in their
                            // captions even when the converter works from another file.
                            if (LorsaRix.AnyFileToPdfHelper.mWordAutomation.IsMsgFile(oTempAFile.Name))
                            {
                                SourceFileName = LorsaRix.AnyFileToPdfHelper.mFileHandling.GetFileNameWithoutExtension(SourceFileName) + ".msg";
                            }
                            // 'For outlook -> email body file path should be changed
                            else if (LorsaRix.AnyFileToPdfHelper.mWordAutomation.IsEmlFile(oTempAFile.Name))
                            {
                                SourceFileName = LorsaRix.AnyFileToPdfHelper.mFileHandling.GetFileNameWithoutExtension(SourceFileName) + ".eml";
                            }

                            strControlText = message + Conversions.ToString(intFileIndex) + " of " + Conversions.ToString(intFileCnt) + " (" + LorsaRix.AnyFileToPdfHelper.mFileHandling.GetFileName30characters(LorsaRix.AnyFileToPdfHelper.mFileHandling.DecodeWindowFileName(SourceFileName)) + ")";
                            // The true flag and the per-folder count mark this as folder-level
                            // progress, distinct from the entry-level calls in ToPDF.
                            BackgroundWorker1.ReportProgress(intFileIndex, new LorsaRix.AnyFileToPdfHelper.mFileHandling.ControlWithText(strControlText, intFileCnt, true, SourceFileName));
                            // Each file's PDF is named after it inside strTemp, e.g. a.docx
                            // becomes a.pdf.tmp in that folder.
                            PDFFileName = LorsaRix.AnyFileToPdfHelper.mFileHandling.fncClearEndSlash(strTemp) + "\\" + LorsaRix.AnyFileToPdfHelper.mFileHandling.GetFileNameWithoutExtension(OutputFileName) + ".pdf.tmp";
                            // Unsupported files are skipped here; callers embed them separately
                            // with EmbedUnsupportedAttachmentsToPdf.
                            if (LorsaRix.AnyFileToPdfHelper.mFileFormats.IsSupportedSourceFileFormat(OutputFileName))
                            {
                                // The parent's own body file can sit in the same folder, and a
                                // case-insensitive name match keeps it from being converted again
                                // as an attachment.
                                if (Operators.CompareString(strParentFileName, "", false) != 0)   // For attachment email body we need to skip that file here
                                {
                                    if (Operators.CompareString(Strings.LCase(oTempAFile.Name), Strings.LCase(strParentFileName), false) == 0)
                                    {
                                        isParentFile = true;
                                    } // End If
                                } // End If

                                if (!isParentFile)
                                {
                                    // Conversion runs in non-single mode, and any non-empty return
                                    // value is counted as a converted file.
                                    PDFFile = FileToPDF(OutputFileName, PDFFileName, false);  // For zip folder 
                                    if (Operators.CompareString(PDFFile, "", false) != 0)
                                    {
                                        if (Operators.CompareString(TotalFiles, "", false) == 0)
                                        {
                                            TotalFiles = PDFFile;
                                        }
                                        else
                                        {
                                            TotalFiles = TotalFiles + "\r\n" + PDFFile;
                                        }
                                        // Append File Name at the footer before merging all the files with portfolio option
                                        if (Operators.CompareString(SourceFileName, "", false) != 0)
                                        {

                                            LorsaRix.AnyFileToPdfHelper.mPdfMerger.PrintFileNameinFooter(PDFFile, SourceFileName);
                                            if (Operators.CompareString(AttachmentDestinationString, "", false) == 0)
                                            {
                                                // Example captions are "Attachment: a.docx" for mail
                                                // attachments, "mail.msg: a.docx" for a ZIP attached
                                                // to mail.msg, and "a.docx" for a standalone ZIP.
                                                AttachmentDestinationString = CurrentProcess + SourceFileName;
                                            }
                                            else
                                            {
                                                AttachmentDestinationString = AttachmentDestinationString + "\r\n" + CurrentProcess + SourceFileName;
                                            }
                                        } // End If
                                        TotalConverted = checked(TotalConverted + 1L);
                                    } // End If
                                }
                            }
                        } // Next
                    } // End If
                    oFolder = null;
                } // End If
                // strSourceFiles is a value parameter, so the appended captions reach only the
                // merge call below and are not returned to the caller.
                if (Operators.CompareString(AttachmentDestinationString, "", false) != 0)
                {
                    if (Operators.CompareString(strSourceFiles, "", false) == 0)
                    {
                        strSourceFiles = AttachmentDestinationString;
                    }
                    else
                    {
                        strSourceFiles = strSourceFiles + "\r\n" + AttachmentDestinationString;
                    } // End If
                } // End If

                mailConverPDFFileName = "";
                if (blnOnePDF)
                {
                    // Add a page at beginning about the info about source files / folder if it's for the cover note creation
                    // And We are not creating a cover note within a cover note for exceptions
                    if (Operators.CompareString(strParentPDFfile, "", false) != 0)
                    {
                        // An existing parent is copied into strTemp and placed first in the list,
                        // so the merged output starts with it. The merge then reads that copy
                        // while it writes to strParentPDFfile itself.
                        if (My.MyProject.Computer.FileSystem.FileExists(strParentPDFfile))
                        {
                            mailConverPDFFileName = LorsaRix.AnyFileToPdfHelper.mFileHandling.fncGetFileName(strParentPDFfile);
                            string overRideParentPdfFile = "";
                            overRideParentPdfFile = LorsaRix.AnyFileToPdfHelper.mFileHandling.fncClearEndSlash(strTemp) + "\\" + mailConverPDFFileName;
                            if (LorsaRix.AnyFileToPdfHelper.mFileHandling.SafeFileCopy(strParentPDFfile, overRideParentPdfFile))
                            {
                                if (Operators.CompareString(TotalFiles, "", false) == 0)
                                {
                                    TotalFiles = overRideParentPdfFile;
                                }
                                else
                                {
                                    TotalFiles = overRideParentPdfFile + "\r\n" + TotalFiles;
                                } // End If
                            }
                        } // End If
                    }

                    // Split always returns at least one element, so the count check below passes
                    // even when nothing was converted.
                    var arrSourceFiles = Strings.Split(TotalFiles, "\r\n", -1, CompareMethod.Binary);
                    if (Conversions.ToDouble(arrSourceFiles.Count()) > 0)
                    {
                        // Merge all the files used while converting selected source files
                        IsParentPDFSet = blnAppendToExistingPDFFile;
                        // Without a parent path nothing is merged, and the method returns the last
                        // computed PDFFileName.
                        OutputPDFFile = strParentPDFfile;
                        if (Operators.CompareString(OutputPDFFile, "", false) != 0)
                        {
                            LorsaRix.AnyFileToPdfHelper.mPdfMerger.PerformPDFMerger(arrSourceFiles, strSourceFiles, OutputPDFFile, IsParentPDFSet, false);
                            PDFFileName = OutputPDFFile;
                        }
                    }
                }
                else
                {
                    // Without merging, the result is the newline list of converted files, or ""
                    // when none succeeded.
                    PDFFileName = TotalFiles;
                }

                fncRet = PDFFileName;

            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.FolderToPDF");
                ProjectData.ClearProjectError();
            }

            return fncRet;
        }

        /// <summary>
        /// Unpacks a ZIP, MSG or EML file into a new temporary subfolder and returns that folder's
        /// path. Through strEmailHTMLFile it returns the extracted mail body. Any other file type
        /// yields "" for both.
        /// </summary>
        public static string ExtractFilesFrom_ZIP_MSG_EML2(string strSourceFile, ref string strEmailHTMLFile, LorsaRix.AnyFileToPdfHelper.mGlobal.enPDFExportMode intPDFType = UnsetExportMode, LorsaRix.AnyFileToPdfHelper.mGlobal.enPDFExportMode intLocalPDFExportMode = UnsetExportMode)
        {
            string fncRet = null;
            try
            {
                string AttachmentFilePath = "";
                int i;
                // The body-file output is cleared first, so ZIPs and unrecognised types always
                // leave it empty.
                strEmailHTMLFile = "";
                if (LorsaRix.AnyFileToPdfHelper.mWordAutomation.IsZipFile(strSourceFile))
                {
                    // Each call gets its own temporary subfolder, so extractions from different
                    // entries never share files.
                    AttachmentFilePath = LorsaRix.AnyFileToPdfHelper.mFileHandling.fncClearEndSlash(LorsaRix.AnyFileToPdfHelper.mFileHandling.GetTempSubFolder());
                    LorsaRix.AnyFileToPdfHelper.mWordAutomation.ExtractZipFile3(strSourceFile, AttachmentFilePath, intPDFType, useDefaultExportSettings: false, intLocalPDFExportMode: intLocalPDFExportMode);
                }
                else if (LorsaRix.AnyFileToPdfHelper.mWordAutomation.IsMsgFile(strSourceFile))
                {
                    AttachmentFilePath = LorsaRix.AnyFileToPdfHelper.mFileHandling.fncClearEndSlash(LorsaRix.AnyFileToPdfHelper.mFileHandling.GetTempSubFolder());
                    int i1 = 0;
                    // The folder path is passed by ref, so ExtractMSGFile3 can change it, and the
                    // changed value is the one returned.
                    strEmailHTMLFile = LorsaRix.AnyFileToPdfHelper.mWordAutomation.ExtractMSGFile3(strSourceFile, ref AttachmentFilePath, intPDFType, useDefaultExportSettings: false, intPDFOutputDepth: i1, intLocalPDFExportMode: intLocalPDFExportMode);
                    // When intMSGChoice is 3, the folder path is dropped, and the callers'
                    // non-empty checks on AttachmentsFolder then skip all attachment handling for
                    // this entry.
                    if (LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intMSGChoice == 3)
                    {
                        AttachmentFilePath = "";
                    } // End If
                }
                else if (LorsaRix.AnyFileToPdfHelper.mWordAutomation.IsEmlFile(strSourceFile))
                {
                    AttachmentFilePath = LorsaRix.AnyFileToPdfHelper.mFileHandling.fncClearEndSlash(LorsaRix.AnyFileToPdfHelper.mFileHandling.GetTempSubFolder());
                    // The EML extractor receives a copy of the path by value, so the returned
                    // folder is always the one created here.
                    var strEMLAttachmentPath = AttachmentFilePath;
                    int i1 = 0;
                    strEmailHTMLFile = LorsaRix.AnyFileToPdfHelper.mWordAutomation.ExtractEmlFile3(strSourceFile, strEMLAttachmentPath, intPDFType, useDefaultExportSettings: false, intEMLOutputDepth: i1, intLocalPDFExportMode: intLocalPDFExportMode);
                    if (LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intMSGChoice == 3)
                    {
                        AttachmentFilePath = "";
                    } // End If
                } // End if

                fncRet = (AttachmentFilePath);
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.ExtractFilesFrom_ZIP_MSG_EML2");
                ProjectData.ClearProjectError();
            }
            return fncRet;
        }

        /// <summary>
        /// Loads the default watermark and security templates named in the settings into
        /// mGlobal.PDFWatermark and mGlobal.PDFSecurity, then records whether any watermark or
        /// password step is needed.
        /// </summary>
        public static void InitializeWatermarkSecurity()
        {
            try
            {
                string strTemplateFilename = "";
                // Once the trial is over, nothing is changed, so whatever values these globals
                // already hold stay in place.
                if (!LorsaRix.AnyFileToPdfHelper.mLicense.IsTrialOver())
                {
                    // Update watermark settings
                    if (Operators.CompareString(Strings.Trim(LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.DefaultTemplateWatermark1), "", false) != 0)
                    {
                        // The template name from the settings is joined to the templates folder
                        // with a ".wprofile" extension; the security template below uses
                        // ".sprofile".
                        strTemplateFilename = LorsaRix.AnyFileToPdfHelper.mFileHandling.fncClearEndSlash(LorsaRix.AnyFileToPdfHelper.mSecurityWatermark.GetTemplatesFolder()) + "\\" + LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.DefaultTemplateWatermark1 + ".wprofile";
                        LorsaRix.AnyFileToPdfHelper.mGlobal.PDFWatermark = LorsaRix.AnyFileToPdfHelper.mTemplatesWatermark.LoadTemplateWatermark(strTemplateFilename);
                    }
                    else
                    {
                        LorsaRix.AnyFileToPdfHelper.mGlobal.PDFWatermark = default(LorsaRix.AnyFileToPdfHelper.mSecurityWatermark.sPDFWatermark);
                    }
                    // Update Security Settings
                    if (Operators.CompareString(Strings.Trim(LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.DefaultTemplateSecurity1), "", false) != 0)
                    {
                        strTemplateFilename = LorsaRix.AnyFileToPdfHelper.mFileHandling.fncClearEndSlash(LorsaRix.AnyFileToPdfHelper.mSecurityWatermark.GetTemplatesFolder()) + "\\" + LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.DefaultTemplateSecurity1 + ".sprofile";
                        LorsaRix.AnyFileToPdfHelper.mGlobal.PDFSecurity = LorsaRix.AnyFileToPdfHelper.mTemplatesSecurity.LoadTemplateSecurity(strTemplateFilename);
                    }
                    else
                    {
                        LorsaRix.AnyFileToPdfHelper.mGlobal.PDFSecurity = default(LorsaRix.AnyFileToPdfHelper.mSecurityWatermark.sPDFSecurity);
                    }

                    // Determines whether any watermarking or password protection action should occur, 
                    // to avoid unnecessary file copying
                    LorsaRix.AnyFileToPdfHelper.mGlobal.blnPasswordOrWatermarkAction = IsPasswordProtectOrWatermarkRequired();
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "DocumentProcess.InitializeWatermarkSecurity");
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Returns true when a watermark or a password is configured. The password check runs only
        /// when no watermark applies.
        /// </summary>
        private static bool IsPasswordProtectOrWatermarkRequired()
        {
            bool fncRet = false;
            try
            {
                bool isWatermarkApplied = IsWatermarkApplied();
                if (!isWatermarkApplied)
                {
                    isWatermarkApplied = IsPasswordApplied();
                }
                fncRet = isWatermarkApplied;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.IsPasswordProtectOrWatermarkRequired");
                ProjectData.ClearProjectError();
            }
            return fncRet;
        }

        /// <summary>
        /// An image watermark counts only when it has an image path, and a text watermark only when
        /// its joined, trimmed text is non-empty.
        /// </summary>
        public static bool IsWatermarkApplied()
        {
            bool blnRet = false;
            try
            {
                // Checks if watermark  was applied
                if (LorsaRix.AnyFileToPdfHelper.mGlobal.PDFWatermark.WatermarkType == LorsaRix.AnyFileToPdfHelper.mSecurityWatermark.enWatermarkType.enImageWatermark)
                {
                    if (Operators.CompareString(LorsaRix.AnyFileToPdfHelper.mGlobal.PDFWatermark.WatermarkImagePath, "", false) != 0)
                    {
                        blnRet = true;
                        return blnRet;
                    } // End If
                } // End If

                if (LorsaRix.AnyFileToPdfHelper.mGlobal.PDFWatermark.WatermarkType == LorsaRix.AnyFileToPdfHelper.mSecurityWatermark.enWatermarkType.enTextWatermark)
                {
                    if (LorsaRix.AnyFileToPdfHelper.mGlobal.PDFWatermark.watermarkText != null)
                    {
                        // The lines are joined with "\r\n" before trimming; for example a single
                        // line of only spaces trims to "" and does not count as a watermark.
                        var strWtrMarkText = Strings.Trim(string.Join("\r\n", LorsaRix.AnyFileToPdfHelper.mGlobal.PDFWatermark.watermarkText));
                        if (Operators.CompareString(strWtrMarkText, "", false) != 0)
                        {
                            blnRet = true;
                            return blnRet;
                        } // End If
                    } // End If
                } // End If
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.IsWatermarkApplied");
                ProjectData.ClearProjectError();
            }

            return blnRet;
        }

        /// <summary>
        /// A password counts only when its enabling flag is set and its text is non-empty; the open
        /// password is checked before the permissions password.
        /// </summary>
        public static bool IsPasswordApplied()
        {
            bool blnRet = false;
            try
            {
                // Begin verification here
                // Open Password Test case
                if (LorsaRix.AnyFileToPdfHelper.mGlobal.PDFSecurity.blnOpenPassword)
                {
                    if (Operators.CompareString(LorsaRix.AnyFileToPdfHelper.mGlobal.PDFSecurity.strOpenPassword, "", false) != 0)
                    {
                        blnRet = true;
                        return blnRet;
                    }
                } // End If

                // Permission Password Test case
                if (LorsaRix.AnyFileToPdfHelper.mGlobal.PDFSecurity.blnPermissionsPassword)
                {
                    if (Operators.CompareString(LorsaRix.AnyFileToPdfHelper.mGlobal.PDFSecurity.strPermissionsPassword, "", false) != 0)
                    {
                        blnRet = true;
                        return blnRet;
                    } // End If
                } // End If
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.IsPasswordApplied");
                ProjectData.ClearProjectError();
            }

            return blnRet;
        }

        /// <summary>
        /// Returns the fourth "|"-separated field of the tag; for example "a.pst|Inbox|7|S1" yields
        /// "S1". A tag with three or fewer fields yields null.
        /// </summary>
        public static string GetPstFolderStoreIDFromTag(string strTag)
        {
            string fncRet = null;
            try
            {
                // PST File|Folder Path in PST|Node ID|Store ID
                string[] Tag = Strings.Split(strTag, "|", -1, CompareMethod.Binary);

                if (Conversions.ToDouble(Tag.Count()) > 3)
                {
                    fncRet = (Tag[3]);
                } // End If
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.GetPstFolderStoreIDFromTag");
                ProjectData.ClearProjectError();
            }

            return fncRet;
        }

        /// <summary>
        /// Needs at least three fields and returns the second one; for example "a.pst|Inbox|7"
        /// yields "Inbox".
        /// </summary>
        public static string GetPstFolderPathFromTag(string strTag)
        {
            string fncRet = null;
            try
            {
                // PST File|Folder Path in PST|Node ID|Store ID
                string[] Tag = Strings.Split(strTag, "|", -1, CompareMethod.Binary);

                if (Conversions.ToDouble(Tag.Count()) > 2)
                {
                    fncRet = (Tag[1]);
                } // End If
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.GetFolderPathFromTag");
                ProjectData.ClearProjectError();
            }
            return fncRet;
        }

        /// <summary>
        /// Needs at least two fields and returns the second one, the same field as
        /// GetPstFolderPathFromTag but with a looser length check.
        /// </summary>
        public static string GetPstFolderNameFromTag(string strTag)
        {
            string fncRet = null;
            try
            {
                // PST File|Folder Path in PST|Node ID|Store ID
                string[] Tag = Strings.Split(strTag, "|", -1, CompareMethod.Binary);

                if (Conversions.ToDouble(Tag.Count()) > 1)
                {
                    fncRet = (Tag[1]);
                } // End If
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.GetPstFolderNameFromTag");
                ProjectData.ClearProjectError();
            }
            return fncRet;
        }

        /// <summary>
        /// Returns the first field, but only when the tag contains at least one "|"; a tag with no
        /// separator yields null.
        /// </summary>
        public static string GetPstFilePathFromTag(string strTag)
        {
            string fncRet = null;
            try
            {
                // PST File|Folder Path in PST|Node ID|Store ID
                string[] Tag = Strings.Split(strTag, "|", -1, CompareMethod.Binary);

                if (Conversions.ToDouble(Tag.Count()) > 1)
                {
                    fncRet = (Tag[0]);
                } // End If
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.GetPstFilePathFromTag");
                ProjectData.ClearProjectError();
            }
            return fncRet;
        }

        /// <summary>
        /// Passes intTab to a new settings form before showing it modally, so the caller chooses
        /// which tab opens; this call blocks until the form closes.
        /// </summary>
        public static void subShowSettings(int intTab)
        {
            try
            {
                fSettings frmSetting = new fSettings();
                frmSetting.intTab = intTab;
                frmSetting.ShowDialog();
                frmSetting = null;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileOI.subShowSettings");
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Opens the help PDF with the fixed name from the application folder through ExecuteShell;
        /// if that file is missing, nothing happens and no message is shown.
        /// </summary>
        public static void OpenHelpPDFFile()
        {
            try
            {
                String pdfFile = LorsaRix.AnyFileToPdfHelper.mFileHandling.fncClearEndSlash(LorsaRix.AnyFileToPdfHelper.mFileHandling.GetAppFolderPath()) + "\\" + "AnyFileToPdfConverter.pdf";
                if (My.MyProject.Computer.FileSystem.FileExists(pdfFile))
                {
                    LorsaRix.AnyFileToPdfHelper.mFileHandling.ExecuteShell(pdfFile);
                } // End If
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "Toolbar.cmdHelpTopics.Click");
                ProjectData.ClearProjectError();
            }
        }
    }
}
