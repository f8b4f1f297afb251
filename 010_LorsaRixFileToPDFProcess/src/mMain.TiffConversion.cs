/*
 * Prepares a multi-page TIFF for PDF conversion by splitting it into page files in a temporary
 * folder, registering each page in the shared dicFiles table and giving each one a temporary
 * ".pdf.tmp" output path. The configured TIFF choice decides whether each page becomes its own PDF
 * beside the source or all pages are gathered under one parent PDF path. The preparation writes
 * only to static state in LorsaRix.FileToPDFHelper.mMain.PDFParameters and to the caller's
 * output-folder argument. A separate helper opens the bundled user manual from the application
 * folder. Both methods catch their own exceptions and report them through the global error
 * handler.
 */
using System;
using System.Linq;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using LorsaRix.FileToPDFHelper;
using System.Windows.Forms;
using LorsaRix.FileToPDFProcess.My;

namespace LorsaRix.FileToPDFProcess
{
    public partial class mMain
    {
        /// <summary>
        /// Static, so every caller in the process shares one value for each of these fields.
        /// </summary>
        static public bool blnCancelProcessing = false;
        static public LorsaRix.FileToPDFHelper.cUISettings objUISettings = new LorsaRix.FileToPDFHelper.cUISettings();
        static public bool blnEmptyCommand = false;

        public enum enWatermarkType
        {
            None,
            Image,
            Text
        }

        static public int intMultiPagesCount = 0;
        static public string ProcessedPDFFiles = "";

        /// <summary>
        /// Returns "True" after a full run, since Conversions.ToString turns the constant true into
        /// that text, and null if an exception was caught. strOutputFolder changes only when at
        /// least one page was found.
        /// </summary>
        static private string InitializeSingleTIFFConversionProcess(string strTiffFile, ref string strOutputFolder)
        {
            string InitializeSingleTIFFConversionProcess = null;
            string strTempTiffFolder = null;
            string strSource = null;
            string strDest = null;
            System.IO.DirectoryInfo objDir = null;
            string strFileName = null;

            string strMultiTiffFolderPath = null;

            string strCurrentOutputFolder = null;
            int intTotalFiles = default;
            const bool blnDebug = true;  // DEBUG HERE true
            
            try
            {
                // The page table is shared static state, so entries from an earlier file are
                // cleared before this file's pages are added.
                LorsaRix.FileToPDFHelper.mMain.PDFParameters.dicFiles.Clear();
                strFileName = LorsaRix.FileToPDFHelper.mFileHandling.GetFileNameWithoutExtension(strTiffFile);

                strCurrentOutputFolder = LorsaRix.FileToPDFHelper.mFileHandling.fncGetFolderPath(strTiffFile);

                strTempTiffFolder = mPDFMerger.fncClearEndSlash(LorsaRix.FileToPDFHelper.mFileHandling.GetTempSubFolder());

                // The page files are read back from this temporary folder by the directory scan
                // below.
                LorsaRix.FileToPDFHelper.mTIFF.SplitMultiTIFF(strTiffFile, strTempTiffFolder);

                if (LorsaRix.FileToPDFProcess.My.MyProject.Computer.FileSystem.DirectoryExists(strTempTiffFolder))
                {
                    objDir = LorsaRix.FileToPDFProcess.My.MyProject.Computer.FileSystem.GetDirectoryInfo(strTempTiffFolder);

                    if (objDir is object)
                    {
                        foreach (System.IO.FileInfo objFile in objDir.GetFiles())
                        {
                            strSource = objFile.FullName;
                            var objFileInfo = new LorsaRix.FileToPDFHelper.mMain.cFileInfo();
                            objFileInfo.SourceFile = strSource;
                            // The key check keeps Add from throwing if the same path is seen
                            // twice.
                            if (LorsaRix.FileToPDFHelper.mMain.PDFParameters.dicFiles.ContainsKey(objFileInfo.SourceFile) == false)
                            {
                                LorsaRix.FileToPDFHelper.mMain.PDFParameters.dicFiles.Add(objFileInfo.SourceFile, objFileInfo);
                            }
                        }
                    }

                    objDir = null;
                }

                intTotalFiles = LorsaRix.FileToPDFHelper.mMain.PDFParameters.dicFiles.Count;
                // With no page files, PDFExportMode, the output paths and strOutputFolder are all
                // left as they were.
                if (intTotalFiles > 0)
                {
                        // Single-page mode writes one PDF per page next to the source. For a
                        // source in C:\scan, a page file p1.tif gets C:\scan\p1.pdf.tmp.
                        if (LorsaRix.FileToPDFHelper.mGlobal.objGlobalSettings.intTiFFChoice == (int)LorsaRix.FileToPDFHelper.mGlobal.enTiFFChoice.SingleTIFFPage)
                    {
                        LorsaRix.FileToPDFHelper.mMain.PDFParameters.PDFExportMode = LorsaRix.FileToPDFHelper.mGlobal.enPDFExportMode.SingleTIFFSingleFolder;

                        foreach (var strPageFile in LorsaRix.FileToPDFHelper.mMain.PDFParameters.dicFiles.Keys)
                        {
                            strDest = mPDFMerger.fncClearEndSlash(strCurrentOutputFolder) + "\\" + LorsaRix.FileToPDFHelper.mFileHandling.GetFileNameWithoutExtension(strPageFile) + ".pdf.tmp";
                            LorsaRix.FileToPDFHelper.mMain.PDFParameters.dicFiles[strPageFile].OutputFile = strDest;
                        }

                        // The source folder is returned here without removing a trailing slash,
                        // unlike the other branch.
                        strOutputFolder = strCurrentOutputFolder;
                    }
                    else
                    {
                        // In the other mode the pages become one PDF: ParentPDFPath holds the
                        // final file in the source folder, and each page's temporary PDF goes into
                        // a PDF subfolder of the temp TIFF folder.
                        LorsaRix.FileToPDFHelper.mMain.PDFParameters.PDFExportMode = LorsaRix.FileToPDFHelper.mGlobal.enPDFExportMode.MultiTIFFSingleFiles;

                        var strFirstSource = LorsaRix.FileToPDFHelper.mMain.PDFParameters.dicFiles.Keys.First();
                        strSource = strFirstSource;
                        strCurrentOutputFolder = mPDFMerger.fncClearEndSlash(strCurrentOutputFolder);
                        strDest = mPDFMerger.fncClearEndSlash(strCurrentOutputFolder) + "\\" + LorsaRix.FileToPDFHelper.mFileHandling.EnsureOnePDFFileName(GetOutputFileNameOnlyForAutoPDF(strTiffFile));
                        LorsaRix.FileToPDFHelper.mMain.PDFParameters.ParentPDFPath = strDest;

                        strMultiTiffFolderPath = LorsaRix.FileToPDFHelper.mFileHandling.GetTempPDFSubFolder(strTempTiffFolder);

                        foreach (var strPageFile in LorsaRix.FileToPDFHelper.mMain.PDFParameters.dicFiles.Keys)
                        {
                            strDest = mPDFMerger.fncClearEndSlash(strMultiTiffFolderPath) + "\\" + LorsaRix.FileToPDFHelper.mFileHandling.GetFileNameWithoutExtension(strPageFile) + ".pdf.tmp";
                            var objPageInfo = LorsaRix.FileToPDFHelper.mMain.PDFParameters.dicFiles[strPageFile];
                            // A page whose entry is null is skipped, so it gets no OutputFile.
                            if (objPageInfo is object)
                            {
                                objPageInfo.OutputFile = strDest;
                            }
                        }

                        strOutputFolder = strCurrentOutputFolder;
                    }
                }

                // blnDebug is the constant true, so this deletion is skipped and the split page
                // files stay in the temp folder.
                if (blnDebug == false)
                {
                    if (LorsaRix.FileToPDFProcess.My.MyProject.Computer.FileSystem.DirectoryExists(strTempTiffFolder))
                    {
                        LorsaRix.FileToPDFProcess.My.MyProject.Computer.FileSystem.DeleteDirectory(strTempTiffFolder, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently);
                    }
                }

                InitializeSingleTIFFConversionProcess = Conversions.ToString(blnDebug);
            }
            catch (Exception ex)
            {
                // SetProjectError loads the exception into Err, so the handler can read its
                // description and number, and the label tells where the error came from.
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.InitializeSingleTIFFConversionProcess");
                ProjectData.ClearProjectError();
            }

            return InitializeSingleTIFFConversionProcess;
        }

        /// <summary>
        /// Opens PDFConverterManual.pdf from the application folder through the shell. If the file
        /// is missing, nothing happens and no message is shown.
        /// </summary>
        static public void OpenHelpPDFFile()
        {
            string strPDFFile = null;
            try
            {
                strPDFFile = mPDFMerger.fncClearEndSlash(LorsaRix.FileToPDFHelper.mFileHandling.GetAppFolderPath()) + "\\" + "PDFConverterManual.pdf";
                if (LorsaRix.FileToPDFProcess.My.MyProject.Computer.FileSystem.FileExists(strPDFFile))
                {
                    LorsaRix.FileToPDFHelper.mFileHandling.ExecuteShell(strPDFFile);
                }
            }
            catch (Exception ex)
            {
                // Errors are reported under the toolbar help command's label, not under this
                // method's name.
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "Toolbar.cmdHelpTopics.Click");
                ProjectData.ClearProjectError();
            }
        }
    }
}
