/*
 * Splits one multi-page TIFF into page files in a fresh temp folder, registers each page in the
 * shared PDFParameters.dicFiles, and then uses whichever TIFF output option is checked to set the
 * export mode, each page's .pdf.tmp target, the merged PDF path and the email flag. The chosen
 * output folder goes back through the ref parameter, and the method returns "True" or "False" as
 * text; a cancelled folder or save dialog gives "False" and deletes the temp folder. The
 * CheckedChanged handlers keep the form in step with the options: each name box is moved to the
 * row of the option that uses it and shown only while that option is checked. The email-attachment
 * options hide chkShowOutput while they are checked.
 */
using System;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;
using LorsaRix.FileToPDFHelper;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.FileToPDFProcess
{
    public partial class frmShellOptions : Form
    {
        /// <summary>
        /// Returns Conversions.ToString(blnStart), so "True" or "False", and null if an exception
        /// is caught. If the split yields no files, or no TIFF option is checked, nothing is
        /// configured, strOutputFolder keeps the caller's value and the result is "True". A
        /// cancelled dialog sets strOutputFolder to "" and returns "False". The email options also
        /// set it to "", because their output stays inside the temp folder.
        /// </summary>
        private string InitializeSingleTIFFConversionProcess(string strTiffFile, ref string strOutputFolder)
        {
            // This value is returned only when the catch block runs. It is null because it is
            // never reassigned.
            string InitializeSingleTIFFConversionProcessRet = default;
            try
            {
                string strFile;
                strFile = "";
                string strOutputFile;
                strOutputFile = "";
                string strTempFolder;
                strTempFolder = "";
                string strFilePath;
                strFilePath = "";
                bool blnStart;
                blnStart = true;
                string strFileName;
                strFileName = "";
                string strPDFFile;
                strPDFFile = "";
                int iFilesCnt;
                iFilesCnt = 0;
                string strSubFolder;
                strSubFolder = "";
                string strDestinationFolder;
                strDestinationFolder = "";
                string strPDFsubfolder;
                strPDFsubfolder = "";
                var oDI = default(System.IO.DirectoryInfo);
                var oFileInfo = default(System.IO.FileInfo);
                string strPDFFileDestination;
                strPDFFileDestination = "";
                string strFileNameOnly;
                strFileNameOnly = "";
                string strFolderOnly;
                strFolderOnly = "";
                // Clearing first means dicFiles holds only this TIFF's pages. Entries from an
                // earlier run would otherwise be given output paths again below.
                FileToPDFHelper.mMain.PDFParameters.dicFiles.Clear();
                strFileNameOnly = mFileHandling.GetFileNameWithoutExtension(strTiffFile);
                strFolderOnly = mFileHandling.fncGetFolderPath(strTiffFile);
                // The trailing slash is removed so the later concatenations with a backslash
                // produce a single separator.
                strTempFolder = mPDFMerger.fncClearEndSlash(mFileHandling.GetTempSubFolder());
                // The loop below picks up every file in the temp folder, not just the files this
                // call wrote. This works because the folder comes from GetTempSubFolder just
                // above.
                mTIFF.SplitMultiTIFF(strTiffFile, strTempFolder);
                if (My.MyProject.Computer.FileSystem.DirectoryExists(strTempFolder))
                {
                    oDI = My.MyProject.Computer.FileSystem.GetDirectoryInfo(strTempFolder);
                    if (oDI is object)
                    {
                        // Each page file is keyed by its full path. The ContainsKey check skips a
                        // path that is already present instead of letting Add throw on the
                        // duplicate. Only SourceFile is set here; OutputFile is filled in by the
                        // branch for the checked option.
                        foreach (var currentOFileInfo in oDI.GetFiles())
                        {
                            oFileInfo = currentOFileInfo;
                            strFile = oFileInfo.FullName;
                            var cFileInfo = new FileToPDFHelper.mMain.cFileInfo();
                            cFileInfo.SourceFile = strFile;
                            if (!FileToPDFHelper.mMain.PDFParameters.dicFiles.ContainsKey(cFileInfo.SourceFile))
                                FileToPDFHelper.mMain.PDFParameters.dicFiles.Add(cFileInfo.SourceFile, cFileInfo);
                        }
                    }

                    oDI = null;
                }

                // When the split produced nothing, every option branch is skipped and the method
                // still reports "True".
                iFilesCnt = FileToPDFHelper.mMain.PDFParameters.dicFiles.Count;
                if (iFilesCnt > 0)
                {
                    // The options are tested in this order and only the first checked one is
                    // applied. Every page keeps its own PDF in all modes; the OnePDF modes also
                    // set ParentPDFPath as the merge target.
                    if (optMultipleSeparatePDFSameFolderTIFF.Checked)
                    {
                        FileToPDFHelper.mMain.PDFParameters.PDFExportMode = FileToPDFHelper.mGlobal.enPDFExportMode.OnePDFPerFile;
                        foreach (var currentStrFile in FileToPDFHelper.mMain.PDFParameters.dicFiles.Keys)
                        {
                            strFile = currentStrFile;
                            // For example, a page C:\Temp\x\p1.tif from a TIFF in C:\Scans gives
                            // C:\Scans\p1.pdf.tmp. The page PDFs go next to the source TIFF, not
                            // next to the page files.
                            strOutputFile = mPDFMerger.fncClearEndSlash(strFolderOnly) + @"\" + mFileHandling.GetFileNameWithoutExtension(strFile) + ".pdf.tmp";
                            var argcFile = FileToPDFHelper.mMain.PDFParameters.dicFiles[strFile];
                            argcFile.OutputFile = strOutputFile;
                        }

                        strOutputFolder = strFolderOnly;
                    }
                    else if (optMultipleSeparateXSubFolderTIFF.Checked)
                    {
                        FileToPDFHelper.mMain.PDFParameters.PDFExportMode = FileToPDFHelper.mGlobal.enPDFExportMode.OnePDFPerFile;
                        // The subfolder is derived from the source TIFF path, not from the temp
                        // page paths, so every page of this TIFF lands in the same folder.
                        strSubFolder = mFileHandling.GetXSubFolder(strTiffFile);
                        foreach (var currentStrFile1 in FileToPDFHelper.mMain.PDFParameters.dicFiles.Keys)
                        {
                            strFile = currentStrFile1;
                            strFileName = mFileHandling.GetFileNameWithoutExtension(strFile);
                            strOutputFile = mPDFMerger.fncClearEndSlash(strSubFolder) + @"\" + strFileName + ".pdf.tmp";
                            var argcFile1 = FileToPDFHelper.mMain.PDFParameters.dicFiles[strFile];
                            argcFile1.OutputFile = strOutputFile;
                        }

                        strOutputFolder = strSubFolder;
                    }
                    else if (optMultipleSeparateCustomFolderTIFF.Checked)
                    {
                        FileToPDFHelper.mMain.PDFParameters.PDFExportMode = FileToPDFHelper.mGlobal.enPDFExportMode.OnePDFPerFile;
                        // The folder dialog opens at the last custom folder only when that setting
                        // is non-empty and the folder still exists; otherwise its default start
                        // path is used.
                        FBD.Description = "Choose a folder to which the PDF files will be saved to";
                        if (mMain.objUISettings.TiffFile_CustomFolder != "")
                        {
                            if (My.MyProject.Computer.FileSystem.DirectoryExists(mMain.objUISettings.TiffFile_CustomFolder))
                                FBD.SelectedPath = mMain.objUISettings.TiffFile_CustomFolder;
                        }

                        FBD.ShowNewFolderButton = true;
                        var dialogResult = FBD.ShowDialog();
                        // Any result other than OK counts as a cancel. It clears strOutputFolder
                        // and sets blnStart to false, which makes the cleanup below delete the
                        // split pages.
                        if (dialogResult == DialogResult.OK)
                        {
                            strSubFolder = FBD.SelectedPath;
                            foreach (var currentStrFile2 in FileToPDFHelper.mMain.PDFParameters.dicFiles.Keys)
                            {
                                strFile = currentStrFile2;
                                strFileName = mFileHandling.GetFileNameWithoutExtension(strFile);
                                strOutputFile = mPDFMerger.fncClearEndSlash(strSubFolder) + @"\" + strFileName + ".pdf.tmp";
                                var argcFile2 = FileToPDFHelper.mMain.PDFParameters.dicFiles[strFile];
                                argcFile2.OutputFile = strOutputFile;
                            }

                            strOutputFolder = strSubFolder;
                        }
                        else
                        {
                            strOutputFolder = "";
                            blnStart = false;
                        }
                    }
                    else if (optMultipleSeparateEmailAttachmentTIFF.Checked)
                    {
                        FileToPDFHelper.mMain.PDFParameters.PDFExportMode = FileToPDFHelper.mGlobal.enPDFExportMode.OnePDFPerFile;
                        // In this branch ParentPDFPath is a folder, the temp PDF subfolder inside
                        // strTempFolder, rather than a merged file path. The page PDFs are written
                        // there for attaching.
                        FileToPDFHelper.mMain.PDFParameters.AttachToEmail = true;
                        strSubFolder = mFileHandling.GetTempPDFSubFolder(strTempFolder);
                        FileToPDFHelper.mMain.PDFParameters.ParentPDFPath = strSubFolder;
                        foreach (var currentStrFile3 in FileToPDFHelper.mMain.PDFParameters.dicFiles.Keys)
                        {
                            strFile = currentStrFile3;
                            strOutputFile = mPDFMerger.fncClearEndSlash(strSubFolder) + @"\" + mFileHandling.GetFileNameWithoutExtension(strFile) + ".pdf.tmp";
                            var argcFile3 = FileToPDFHelper.mMain.PDFParameters.dicFiles[strFile];
                            argcFile3.OutputFile = strOutputFile;
                        }

                        strOutputFolder = "";
                    }
                    else if (optMultipleOnePDFSameFolderTIFF.Checked)
                    {
                        // In the OnePDF modes ParentPDFPath holds the full path of the merged PDF.
                        // Each page's .pdf.tmp goes into a temp PDF subfolder, so only the merged
                        // file reaches the destination folder.
                        FileToPDFHelper.mMain.PDFParameters.PDFExportMode = FileToPDFHelper.mGlobal.enPDFExportMode.OnePDF;
                        strFile = FileToPDFHelper.mMain.PDFParameters.dicFiles.First().Key;
                        strSubFolder = mPDFMerger.fncClearEndSlash(strFolderOnly);
                        // The merged file name comes from tbOnePDFNameTIFF, passed through
                        // EnsureOnePDFFileName with 0.
                        strOutputFile = mPDFMerger.fncClearEndSlash(strSubFolder) + @"\" + mFileHandling.EnsureOnePDFFileName(tbOnePDFNameTIFF.Text, 0);
                        FileToPDFHelper.mMain.PDFParameters.ParentPDFPath = strOutputFile;
                        // The per-page files go under the temp folder, not under strSubFolder, so
                        // they can be discarded once merged.
                        strPDFsubfolder = mFileHandling.GetTempPDFSubFolder(strTempFolder);
                        foreach (var currentStrFile4 in FileToPDFHelper.mMain.PDFParameters.dicFiles.Keys)
                        {
                            strFile = currentStrFile4;
                            strOutputFile = mPDFMerger.fncClearEndSlash(strPDFsubfolder) + @"\" + mFileHandling.GetFileNameWithoutExtension(strFile) + ".pdf.tmp";
                            var argcFile4 = FileToPDFHelper.mMain.PDFParameters.dicFiles[strFile];
                            // An entry whose value is null is skipped and keeps no output path.
                            if (argcFile4 is object)
                                argcFile4.OutputFile = strOutputFile;
                        }

                        strOutputFolder = strSubFolder;
                    }
                    else if (optMultipleOnePDFXSubfolderTIFF.Checked)
                    {
                        FileToPDFHelper.mMain.PDFParameters.PDFExportMode = FileToPDFHelper.mGlobal.enPDFExportMode.OnePDF;
                        // Unlike the same-folder case, the merged file goes into the folder
                        // GetXSubFolder derives from the TIFF path.
                        strFile = FileToPDFHelper.mMain.PDFParameters.dicFiles.First().Key;
                        strSubFolder = mFileHandling.GetXSubFolder(strTiffFile);
                        strOutputFile = mPDFMerger.fncClearEndSlash(strSubFolder) + @"\" + mFileHandling.EnsureOnePDFFileName(tbOnePDFNameTIFF.Text, 0);
                        FileToPDFHelper.mMain.PDFParameters.ParentPDFPath = strOutputFile;
                        strPDFsubfolder = mFileHandling.GetTempPDFSubFolder(strTempFolder);
                        foreach (var currentStrFile5 in FileToPDFHelper.mMain.PDFParameters.dicFiles.Keys)
                        {
                            strFile = currentStrFile5;
                            strOutputFile = mPDFMerger.fncClearEndSlash(strPDFsubfolder) + @"\" + mFileHandling.GetFileNameWithoutExtension(strFile) + ".pdf.tmp";
                            var argcFile5 = FileToPDFHelper.mMain.PDFParameters.dicFiles[strFile];
                            if (argcFile5 is object)
                                argcFile5.OutputFile = strOutputFile;
                        }

                        strOutputFolder = strSubFolder;
                    }
                    else if (optMultipleOnePDFCustomFolderTIFF.Checked)
                    {
                        FileToPDFHelper.mMain.PDFParameters.PDFExportMode = FileToPDFHelper.mGlobal.enPDFExportMode.OnePDF;
                        // The save dialog offers the source TIFF's base name as the default file
                        // name and lists only .pdf files.
                        SFD.Filter = "PDF files (*.pdf)|*.pdf";
                        SFD.FileName = strFileNameOnly;
                        string strPagePDFDestination;
                        strPagePDFDestination = "";
                        if (SFD.ShowDialog() == DialogResult.OK)
                        {
                            strOutputFile = SFD.FileName;
                            // The merged path is rebuilt from the chosen folder and the chosen
                            // file name passed through EnsureOnePDFFileName. It is not taken
                            // verbatim from SFD.FileName.
                            FileToPDFHelper.mMain.PDFParameters.ParentPDFPath = mPDFMerger.fncClearEndSlash(mFileHandling.fncGetFolderPath(strOutputFile)) + @"\" + mFileHandling.EnsureOnePDFFileName(mFileHandling.fncGetFileName(strOutputFile), 0);
                            strPDFsubfolder = mFileHandling.GetTempPDFSubFolder(strTempFolder);
                            foreach (var currentStrFile6 in FileToPDFHelper.mMain.PDFParameters.dicFiles.Keys)
                            {
                                strFile = currentStrFile6;
                                // strPagePDFDestination holds the page targets so that
                                // strOutputFile keeps the path the user picked. That path is still
                                // needed for strOutputFolder below.
                                strPagePDFDestination = mPDFMerger.fncClearEndSlash(strPDFsubfolder) + @"\" + mFileHandling.GetFileNameWithoutExtension(strFile) + ".pdf.tmp";
                                var argcFile6 = FileToPDFHelper.mMain.PDFParameters.dicFiles[strFile];
                                if (argcFile6 is object)
                                    argcFile6.OutputFile = strPagePDFDestination;
                            }

                            // The output folder reported back is the folder of the file chosen in
                            // the dialog.
                            strOutputFolder = mFileHandling.fncGetFolderPath(strOutputFile);
                        }
                        else
                        {
                            strOutputFolder = "";
                            blnStart = false;
                        }
                    }
                    else if (optMultipleOnePDFEmailAttachmentTIFF.Checked)
                    {
                        // The merged PDF and the page PDFs share one temp PDF subfolder.
                        // strOutputFile is first the merged path, then reused for each page path.
                        FileToPDFHelper.mMain.PDFParameters.PDFExportMode = FileToPDFHelper.mGlobal.enPDFExportMode.OnePDF;
                        FileToPDFHelper.mMain.PDFParameters.AttachToEmail = true;
                        strSubFolder = mFileHandling.GetTempPDFSubFolder(strTempFolder);
                        strOutputFile = mPDFMerger.fncClearEndSlash(strSubFolder) + @"\" + mFileHandling.EnsureOnePDFFileName(tbOnePDFNameTIFF.Text, 0);
                        FileToPDFHelper.mMain.PDFParameters.ParentPDFPath = strOutputFile;
                        foreach (var currentStrFile7 in FileToPDFHelper.mMain.PDFParameters.dicFiles.Keys)
                        {
                            strFile = currentStrFile7;
                            strOutputFile = mPDFMerger.fncClearEndSlash(strSubFolder) + @"\" + mFileHandling.GetFileNameWithoutExtension(strFile) + ".pdf.tmp";
                            var argcFile7 = FileToPDFHelper.mMain.PDFParameters.dicFiles[strFile];
                            if (argcFile7 is object)
                                argcFile7.OutputFile = strOutputFile;
                        }

                        strOutputFolder = "";
                    }
                }

                // The temp folder is deleted only when the user cancelled. On success the split
                // pages and temp PDF subfolders stay, because dicFiles and ParentPDFPath point
                // into them.
                if (!blnStart)
                {
                    if (My.MyProject.Computer.FileSystem.DirectoryExists(strTempFolder))
                    {
                        // OnlyErrorDialogs shows UI only if the delete fails. DeletePermanently
                        // skips the Recycle Bin.
                        My.MyProject.Computer.FileSystem.DeleteDirectory(strTempFolder, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently);
                    }
                }

                return Conversions.ToString(blnStart);
            }
            catch (Exception ex)
            {
                // Errors are passed to the global handler with this method's name. Execution then
                // falls through to return the null result instead of rethrowing.
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmShellOptions.InitializeSingleTIFFConversionProcess");
                ProjectData.ClearProjectError();
            }

            return InitializeSingleTIFFConversionProcessRet;
        }

        /// <summary>
        /// tbOnePDFName is shared by three options. Each handler moves it to its own option's Top
        /// so it sits on that row, and its Visible follows that option's Checked state.
        /// </summary>
        private void optMultipleOnePDFSameFolder_CheckedChanged(object sender, EventArgs e)
        {
            tbOnePDFName.Top = optMultipleOnePDFSameFolder.Top;
            tbOnePDFName.Visible = optMultipleOnePDFSameFolder.Checked;
        }

        private void optMultipleOnePDFConvertedSubfolder_CheckedChanged(object sender, EventArgs e)
        {
            tbOnePDFName.Top = optMultipleOnePDFConvertedSubfolder.Top;
            tbOnePDFName.Visible = optMultipleOnePDFConvertedSubfolder.Checked;
        }

        private void optMultipleOnePDFEmailAttachment_CheckedChanged(object sender, EventArgs e)
        {
            tbOnePDFName.Top = optMultipleOnePDFEmailAttachment.Top;
            tbOnePDFName.Visible = optMultipleOnePDFEmailAttachment.Checked;
            // chkShowOutput is hidden while an email-attachment option is checked and shown again
            // when that option is unchecked.
            chkShowOutput.Visible = !optMultipleOnePDFEmailAttachment.Checked;
        }

        private void optSingleSameFolder_CheckedChanged(object sender, EventArgs e)
        {
            // tbSinglePDFName is shared by four options in the same way: it follows the checked
            // option's row and is hidden by whichever handler sees its option unchecked.
            tbSinglePDFName.Top = optSingleSameFolder.Top;
            tbSinglePDFName.Visible = optSingleSameFolder.Checked;
        }

        private void optSingleXSubFolder_CheckedChanged(object sender, EventArgs e)
        {
            tbSinglePDFName.Top = optSingleXSubFolder.Top;
            tbSinglePDFName.Visible = optSingleXSubFolder.Checked;
        }

        private void optSingleConvertedSubFolder_CheckedChanged(object sender, EventArgs e)
        {
            tbSinglePDFName.Top = optSingleConvertedSubFolder.Top;
            tbSinglePDFName.Visible = optSingleConvertedSubFolder.Checked;
        }

        private void optSingleAsEmailAttachment_CheckedChanged(object sender, EventArgs e)
        {
            tbSinglePDFName.Top = optSingleAsEmailAttachment.Top;
            tbSinglePDFName.Visible = optSingleAsEmailAttachment.Checked;
            // This email option also hides chkShowOutput while checked, as well as moving the name
            // box.
            chkShowOutput.Visible = !optSingleAsEmailAttachment.Checked;
        }

        private void optMultipleSeparateEmailAttachmentZIP_CheckedChanged(object sender, EventArgs e)
        {
            // The separate-PDF email options have no name box, so their handlers only toggle
            // chkShowOutput.
            chkShowOutput.Visible = !optMultipleSeparateEmailAttachmentZIP.Checked;
        }

        private void optMultipleSeparateEmailAttachmentTIFF_CheckedChanged(object sender, EventArgs e)
        {
            chkShowOutput.Visible = !optMultipleSeparateEmailAttachmentTIFF.Checked;
        }

        private void optMultipleOnePDFSameFolderZIP_CheckedChanged(object sender, EventArgs e)
        {
            // The ZIP group has its own name box, tbOnePDFNameZIP, positioned and shown like the
            // other groups' boxes.
            tbOnePDFNameZIP.Top = optMultipleOnePDFSameFolderZIP.Top;
            tbOnePDFNameZIP.Visible = optMultipleOnePDFSameFolderZIP.Checked;
        }

        private void optMultipleOnePDFXSubfolderZIP_CheckedChanged(object sender, EventArgs e)
        {
            tbOnePDFNameZIP.Top = optMultipleOnePDFXSubfolderZIP.Top;
            tbOnePDFNameZIP.Visible = optMultipleOnePDFXSubfolderZIP.Checked;
        }

        private void optMultipleOnePDFEmailAttachmentZIP_CheckedChanged(object sender, EventArgs e)
        {
            tbOnePDFNameZIP.Top = optMultipleOnePDFEmailAttachmentZIP.Top;
            tbOnePDFNameZIP.Visible = optMultipleOnePDFEmailAttachmentZIP.Checked;
            chkShowOutput.Visible = !optMultipleOnePDFEmailAttachmentZIP.Checked;
        }

        private void optMultipleOnePDFSameFolderTIFF_CheckedChanged(object sender, EventArgs e)
        {
            // tbOnePDFNameTIFF is the text that InitializeSingleTIFFConversionProcess reads for
            // the merged name in the same-folder, X-subfolder and email one-PDF modes. The
            // custom-folder mode has no handler here and takes its name from the save dialog.
            tbOnePDFNameTIFF.Top = optMultipleOnePDFSameFolderTIFF.Top;
            tbOnePDFNameTIFF.Visible = optMultipleOnePDFSameFolderTIFF.Checked;
        }

        private void optMultipleOnePDFXSubfolderTIFF_CheckedChanged(object sender, EventArgs e)
        {
            tbOnePDFNameTIFF.Top = optMultipleOnePDFXSubfolderTIFF.Top;
            tbOnePDFNameTIFF.Visible = optMultipleOnePDFXSubfolderTIFF.Checked;
        }

        private void optMultipleOnePDFEmailAttachmentTIFF_CheckedChanged(object sender, EventArgs e)
        {
            tbOnePDFNameTIFF.Top = optMultipleOnePDFEmailAttachmentTIFF.Top;
            tbOnePDFNameTIFF.Visible = optMultipleOnePDFEmailAttachmentTIFF.Checked;
            // As with the other email options, the merged-PDF email option for TIFF shows its name
            // box and hides chkShowOutput in one step.
            chkShowOutput.Visible = !optMultipleOnePDFEmailAttachmentTIFF.Checked;
        }
    }
}
