/*
 * Moves settings between the shared PDF parameters (FileToPDFHelper.mMain.PDFParameters), the
 * form's controls and the persisted UI settings in mMain.objUISettings.
 * ApplyDefaultTemplatesToPDFParameters loads the default watermark and security profiles into the
 * PDF parameters and updates the status strip. SaveUISettings turns the checked radio button of
 * the active mode into an integer choice code and saves that mode's section. ShowFiles appends
 * list rows for queued files, and GetFilesDisplay reads the resulting lvFiles count for the queue
 * labels, so it reflects whatever ShowFiles has added by the time it runs. Every method catches
 * its own exceptions and reports them to mErrorHandling.subGlobalErrorHandler under its own name,
 * so callers never see a failure.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using LorsaRix.FileToPDFHelper;

namespace LorsaRix.FileToPDFProcess
{
    public partial class frmShellOptions : Form
    {

        /// <summary>
        /// Only a default template name that is non-blank after trimming is loaded. Each profile
        /// path is the templates folder (passed through fncClearEndSlash), a backslash, the name,
        /// and ".wprofile" or ".sprofile"; for example, a folder "C:\T" and the watermark name
        /// "Draft" give "C:\T\Draft.wprofile".
        /// </summary>
        private void ApplyDefaultTemplatesToPDFParameters()
        {
            try
            {
                string strProfileRoute = "";
                if (Strings.Trim(mGlobal.objGlobalSettings.DefaultTemplateWatermark) != "")
                {
                    strProfileRoute = mPDFMerger.fncClearEndSlash(mGlobal.GetTemplatesFolder()) + @"\" + mGlobal.objGlobalSettings.DefaultTemplateWatermark + ".wprofile";
                    FileToPDFHelper.mMain.PDFParameters.PDFWatermark = mTemplatesWatermark.LoadTemplateWatermark(strProfileRoute);
                    // The status text, image key and remove link follow mMain.IsWatermarkApplied
                    // after the profile is loaded, not merely the fact that a template name was
                    // configured.
                    if (mMain.IsWatermarkApplied())
                    {
                        tsWatermarkApplied.ImageKey = "WatermarkApplied";
                        tsWatermarkApplied.Text = "Watermark Applied";
                        llRemoveWatermark.Visible = true;
                    }
                    else
                    {
                        tsWatermarkApplied.ImageKey = "NoWatermark";
                        tsWatermarkApplied.Text = "No Watermark";
                        llRemoveWatermark.Visible = false;
                    }
                }
                else
                {
                    // With no default watermark, only the remove link is hidden;
                    // tsWatermarkApplied keeps the text and image it had before.
                    llRemoveWatermark.Visible = false;
                }
                // Same pattern as the watermark: ".sprofile" extension, mMain.IsPasswordApplied
                // decides the status, and a blank name only hides llRemoveSecurity.
                if (Strings.Trim(mGlobal.objGlobalSettings.DefaultTemplateSecurity) != "")
                {
                    strProfileRoute = mPDFMerger.fncClearEndSlash(mGlobal.GetTemplatesFolder()) + @"\" + mGlobal.objGlobalSettings.DefaultTemplateSecurity + ".sprofile";
                    FileToPDFHelper.mMain.PDFParameters.PDFSecurity = mTemplatesSecurity.LoadTemplateSecurity(strProfileRoute);
                    if (mMain.IsPasswordApplied())
                    {
                        tsPasswordApplied.Text = "Password Applied";
                        tsPasswordApplied.ImageKey = "PasswordApplied";
                        llRemoveSecurity.Visible = true;
                    }
                    else
                    {
                        tsPasswordApplied.Text = "No Password Set";
                        tsPasswordApplied.ImageKey = "NoPassword";
                        llRemoveSecurity.Visible = false;
                    }
                }
                else
                {
                    llRemoveSecurity.Visible = false;
                }
                // The page label is set whether or not templates are configured, but it is skipped
                // if a profile load above throws. Orientation 0 means Portrait and any other value
                // Landscape; if the index maps to "A4" and the orientation is 1, the label reads
                // "A4 Landscape".
                string strPaperSize = mTemplatesPageSetup.GetPaperSizeNameFromIndex(mGlobal.objGlobalSettings.intPaperSize);
                if (mGlobal.objGlobalSettings.intPaperOrientation == 0)
                {
                    strPaperSize += " Portrait";
                }
                else
                {
                    strPaperSize += " Landscape";
                }
                tsPage.Text = strPaperSize;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                // The VB Err description, number and Erl line are passed along with the method
                // name. The exception is then cleared, so any parameters already loaded stay in
                // place.
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmShellOptions.ApplyDefaultTemplatesToPDFParameters");
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Exactly one settings section is saved per call, chosen by the mode flags. In single-file
        /// mode a multi-page TIFF is tested before a ZIP, so TIFF wins if both flags are set, and
        /// any other single file uses the single-file section. When not in single-file mode, the
        /// multiple-files section is used.
        /// </summary>
        private void SaveUISettings()
        {

            try
            {
                // If no radio button in the active group is checked, the code stays 0 and is saved
                // as though the first option were selected.
                int intSendFile = 0;
                // The watermark and security parameters are copied into the UI settings only once
                // their initialized flags are set.
                if (mMain.blnInitializedPDFWatermark)
                {
                    mMain.objUISettings.PDFWatermark = FileToPDFHelper.mMain.PDFParameters.PDFWatermark;
                }
                else
                {
                    mMain.objUISettings.PDFWatermark = mMain.objUISettings.PDFWatermark;
                }
                if (mMain.blnInitializePDFSecurity)
                {
                    mMain.objUISettings.PDFSecurity = FileToPDFHelper.mMain.PDFParameters.PDFSecurity;
                }
                else
                {
                    mMain.objUISettings.PDFSecurity = mMain.objUISettings.PDFSecurity;
                }
                if (mMain.blnSingleFileMode)
                {
                    if (mMain.blnMultiPagesTiffFile)
                    {
                        // Codes 0 to 3 follow the "Separate" buttons (same folder, X subfolder,
                        // email attachment, custom folder), and 4 to 7 follow the "OnePDF" buttons
                        // in the same order; for example, optMultipleOnePDFXSubfolderTIFF stores
                        // 5.
                        if (optMultipleSeparatePDFSameFolderTIFF.Checked == true)
                        {
                            intSendFile = 0;
                        }
                        else if (optMultipleSeparateXSubFolderTIFF.Checked == true)
                        {
                            intSendFile = 1;
                        }
                        else if (optMultipleSeparateEmailAttachmentTIFF.Checked == true)
                        {
                            intSendFile = 2;
                        }
                        else if (optMultipleSeparateCustomFolderTIFF.Checked == true)
                        {
                            intSendFile = 3;
                            // Only option 3 records a folder, taken from FBD.SelectedPath at the
                            // moment of saving.
                            mMain.objUISettings.TiffFile_CustomFolder = FBD.SelectedPath;
                        }
                        else if (optMultipleOnePDFSameFolderTIFF.Checked == true)
                        {
                            intSendFile = 4;
                        }
                        else if (optMultipleOnePDFXSubfolderTIFF.Checked == true)
                        {
                            intSendFile = 5;
                        }
                        else if (optMultipleOnePDFEmailAttachmentTIFF.Checked == true)
                        {
                            intSendFile = 6;
                        }
                        else if (optMultipleOnePDFCustomFolderTIFF.Checked == true)
                        {
                            intSendFile = 7;
                        }
                        // Only the TIFF fields change here, and SaveUITiffFile persists that
                        // section alone.
                        mMain.objUISettings.TiffFile_Choice = intSendFile;
                        mMain.objUISettings.SaveUITiffFile();
                    }
                    else if (mMain.blnZipFile)
                    {
                        // Same 0 to 7 mapping as the TIFF group, using the ZIP buttons,
                        // ZipFile_CustomFolder and SaveUIZipFile.
                        if (optMultipleSeparatePDFSameFolderZIP.Checked == true)
                        {
                            intSendFile = 0;
                        }
                        else if (optMultipleSeparateXSubFolderZIP.Checked == true)
                        {
                            intSendFile = 1;
                        }
                        else if (optMultipleSeparateEmailAttachmentZIP.Checked == true)
                        {
                            intSendFile = 2;
                        }
                        else if (optMultipleSeparateCustomFolderZIP.Checked == true)
                        {
                            intSendFile = 3;
                            mMain.objUISettings.ZipFile_CustomFolder = FBD.SelectedPath;
                        }
                        else if (optMultipleOnePDFSameFolderZIP.Checked == true)
                        {
                            intSendFile = 4;
                        }
                        else if (optMultipleOnePDFXSubfolderZIP.Checked == true)
                        {
                            intSendFile = 5;
                        }
                        else if (optMultipleOnePDFEmailAttachmentZIP.Checked == true)
                        {
                            intSendFile = 6;
                        }
                        else if (optMultipleOnePDFCustomFolderZIP.Checked == true)
                        {
                            intSendFile = 7;
                        }
                        mMain.objUISettings.ZipFile_Choice = intSendFile;
                        mMain.objUISettings.SaveUIZipFile();
                    }
                    else
                    {
                        // Single-file codes use a different layout: 0 same folder, 1 converted
                        // subfolder, 2 X subfolder, 3 custom folder, 4 email attachment. An email
                        // attachment is therefore 4 here but 2 in the other groups, so codes
                        // cannot be shared between sections.
                        if (optSingleSameFolder.Checked == true)
                        {
                            intSendFile = 0;
                        }
                        else if (optSingleConvertedSubFolder.Checked == true)
                        {
                            intSendFile = 1;
                        }
                        else if (optSingleXSubFolder.Checked == true)
                        {
                            intSendFile = 2;
                        }
                        else if (optSingleCustomFolder.Checked == true)
                        {
                            intSendFile = 3;
                            // Unlike the other groups, the custom folder is the folder part of
                            // SFD.FileName, extracted by fncGetFolderPath.
                            mMain.objUISettings.SingleFile_CustomFolder = mFileHandling.fncGetFolderPath(SFD.FileName);
                        }
                        else if (optSingleAsEmailAttachment.Checked == true)
                        {
                            intSendFile = 4;
                        }
                        mMain.objUISettings.SingleFile_Choice = intSendFile;
                        mMain.objUISettings.SaveUISingleFile();
                    }
                }
                else
                {
                    // The merged document name is saved whichever output option is checked.
                    mMain.objUISettings.MultipleFiles_MergedDocName = tbOnePDFName.Text;
                    // Codes 1 and 5 here come from the "ConvertedSubFolder" buttons, where the
                    // TIFF and ZIP groups use "XSubFolder" buttons.
                    if (optMultipleSeparatePDFSameFolder.Checked == true)
                    {
                        intSendFile = 0;
                    }
                    else if (optMultipleSeparateConvertedSubFolder.Checked == true)
                    {
                        intSendFile = 1;
                    }
                    else if (optMultipleSeparateEmailAttachment.Checked == true)
                    {
                        intSendFile = 2;
                    }
                    else if (optMultipleSeparateCustomFolder.Checked == true)
                    {
                        intSendFile = 3;
                        mMain.objUISettings.MultipleFiles_CustomFolder = FBD.SelectedPath;
                    }
                    else if (optMultipleOnePDFSameFolder.Checked == true)
                    {
                        intSendFile = 4;
                    }
                    else if (optMultipleOnePDFConvertedSubfolder.Checked == true)
                    {
                        intSendFile = 5;
                    }
                    else if (optMultipleOnePDFEmailAttachment.Checked == true)
                    {
                        intSendFile = 6;
                    }
                    else if (optMultipleOnePDFCustomFolder.Checked == true)
                    {
                        intSendFile = 7;
                    }
                    mMain.objUISettings.MultipleFiles_Choice = intSendFile;
                    // Columns are looked up by key, and the ListView string indexer returns null
                    // for an unknown key. The resulting exception would jump to the catch and skip
                    // the remaining assignments and SaveUIMultipleFiles.
                    mMain.objUISettings.MultipleFiles_Col_Name = lvFiles.Columns["colFileName"].Width;
                    mMain.objUISettings.MultipleFiles_Col_Folder = lvFiles.Columns["colFolder"].Width;
                    mMain.objUISettings.MultipleFiles_Col_Size = lvFiles.Columns["colSize"].Width;
                    mMain.objUISettings.MultipleFiles_Col_Modified = lvFiles.Columns["colModified"].Width;
                    // The form size and the show-output flag are stored only in multiple-files
                    // mode.
                    mMain.objUISettings.Form_Width = Width;
                    mMain.objUISettings.Form_Height = Height;
                    // Checked is stored as -1 and unchecked as 0, matching the VB convention that
                    // True is -1.
                    mMain.objUISettings.intShow_Output_Folder = chkShowOutput.Checked == true ? -1 : 0;
                    mMain.objUISettings.SaveUIMultipleFiles();
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmShellOptions.SaveUISettings");
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Returns a phrase for the queue count: 0 gives "No Files In the queue", 1 gives "1 File
        /// In the queue", and 3 gives "3 Files In the queue". If an exception is caught, the result
        /// stays null.
        /// </summary>
        private string GetFilesDisplay()
        {
            string fncRet = default;
            try
            {
                string strPlural = "";
                int intTemp = lvFiles.Items.Count;
                switch (intTemp)
                {
                    case 0:
                        {
                            strPlural = "No Files In the queue";
                            break;
                        }

                    case 1:
                        {
                            strPlural = Conversions.ToString(intTemp) + " File In the queue";
                            break;
                        }

                    default:
                        {
                            strPlural = Conversions.ToString(intTemp) + " Files In the queue";
                            break;
                        }
                }
                // For example, three items give "Multiple Files To PDF (3)". lblFiles always uses
                // "Files", so one item shows "1 Files In the Queue".
                lblMultiple.Text = "Multiple Files To PDF (" + Conversions.ToString(intTemp) + ")";
                lblFiles.Text = Conversions.ToString(intTemp) + " Files In the Queue";
                fncRet = strPlural;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmShellOptions.GetFilesDisplay");
                ProjectData.ClearProjectError();
            }

            return fncRet;
        }

        /// <summary>
        /// Each file path in the dicFiles keys becomes a ListView item keyed by that path, which
        /// lets repeated calls append only the paths not yet listed. Items are never removed here,
        /// so rows stay even after their keys leave the dictionary.
        /// </summary>
        private void ShowFiles()
        {
            try
            {
                ListViewItem thislvFilesItem;
                string strFileKey, strShellExtName, strShellExtNameNoDot;
                FileInfo objFileInfo;
                // Keys are enumerated directly, so a change to dicFiles during the loop throws,
                // and the outer catch ends the listing.
                var enumerator = FileToPDFHelper.mMain.PDFParameters.dicFiles.Keys.GetEnumerator();
                while (enumerator.MoveNext())
                {
                    strFileKey = enumerator.Current;
                    if (!lvFiles.Items.ContainsKey(strFileKey))
                    {
                        strShellExtName = mFileHandling.GetExtensionNameFromFileName(strFileKey);
                        strShellExtNameNoDot = mFileHandling.GetExtensionNameWithoutDotFromFileName(strFileKey);
                        // Icons are cached in ilFiles under the extension without its dot, so each
                        // extension is looked up only once.
                        if (!ilFiles.Images.ContainsKey(strShellExtNameNoDot))
                        {
                            try
                            {
                                Icon icon = FileToPDFHelper.FileAssociatedIcon.GetIconForExtension(strShellExtName, FileToPDFHelper.ShellIconSize.SmallIcon);
                                ilFiles.Images.Add(strShellExtNameNoDot, icon);
                            }
                            catch (Exception ex)
                            {
                                // If the shell icon lookup throws, the blank resource is cached
                                // under the same key, so later files with that extension reuse it
                                // instead of retrying.
                                ilFiles.Images.Add(strShellExtNameNoDot, My.Resources.Resources.blank);
                            }
                        }
                        // The item's key and Tag hold the full path, its text is the file name,
                        // and its image key is the dotless extension added to ilFiles above.
                        thislvFilesItem = lvFiles.Items.Add(strFileKey, mFileHandling.fncGetFileName(strFileKey), strShellExtNameNoDot);
                        thislvFilesItem.Tag = strFileKey;
                        // If the file no longer exists, reading Length throws. The item already
                        // added stays without subitems, and the outer catch stops the loop before
                        // the remaining keys are listed.
                        objFileInfo = My.MyProject.Computer.FileSystem.GetFileInfo(strFileKey);
                        // Length is never negative, so the cast to ulong keeps its value; subitems
                        // follow in the order size, last write time, folder.
                        thislvFilesItem.SubItems.Add(mFileHandling.GetFileSizeFromBytes((ulong)objFileInfo.Length));
                        thislvFilesItem.SubItems.Add(Conversions.ToString(objFileInfo.LastWriteTime));
                        thislvFilesItem.SubItems.Add(mFileHandling.fncGetFolderPath(strFileKey));
                    }
                }
            }
            catch (Exception ex)
            {
                // Reports the error and clears it, so ShowFiles returns with whatever rows were
                // added before the failure.
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmShellOptions.ShowFiles");
                ProjectData.ClearProjectError();
            }
        }
    }
}
