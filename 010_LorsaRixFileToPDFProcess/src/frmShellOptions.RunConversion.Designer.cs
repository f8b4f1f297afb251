using System;
using System.Linq;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using LorsaRix.FileToPDFHelper;
using HelperMain = LorsaRix.FileToPDFHelper.mMain;

namespace LorsaRix.FileToPDFProcess
{
    public partial class frmShellOptions : System.Windows.Forms.Form
    {
        private void cmdSave_Click(object sender, EventArgs e)
        {
            int CurrentLine = 0;

            try
            {
                CurrentLine = 10;
                ProjectData.ClearProjectError();

                CurrentLine = 20;
                string strInputFilePath = "";
                CurrentLine = 30;
                string strDestPath = "";
                CurrentLine = 40;
                string strTempOutputFolder = "";
                CurrentLine = 50;
                string strInputFileName = "";

                CurrentLine = 70;
                bool result = true;

                CurrentLine = 100;
                int lngFilesCount = 0;
                CurrentLine = 110;
                string strPdfOutputFolder = "";

                CurrentLine = 120;
                if (mMain.blnSingleFileMode)
                {
                    CurrentLine = 130;
                    var firstFile = HelperMain.PDFParameters.dicFiles.First();
                    strInputFilePath = firstFile.Key;
                    CurrentLine = 140;
                    strInputFileName = mFileHandling.GetFileNameWithoutExtension(strInputFilePath);

                    CurrentLine = 150;
                    var tmpFI = HelperMain.PDFParameters.dicFiles[strInputFilePath];
                    CurrentLine = 160;
                    if (mMain.blnZipFile)
                    {
                        // if this is a zip file, strZipOrTiffFileName may be passed to us populated
                        CurrentLine = 170;
                        if (Operators.CompareString(strZipOrTiffFileName, "", false) == 0)
                        {
                            CurrentLine = 180;
                            strZipOrTiffFileName = strInputFilePath;
                        }

                        CurrentLine = 200;
                        result = InitializeSingleZipConversionProcess(strZipOrTiffFileName, ref strPdfOutputFolder);
                    }
                    else if (mMain.blnMultiPagesTiffFile)
                    {
                        CurrentLine = 220;
                        if (Operators.CompareString(strZipOrTiffFileName, "", false) == 0)
                        {
                            CurrentLine = 230;
                            strZipOrTiffFileName = strInputFilePath;
                        }

                        CurrentLine = 250;
                        result = Conversions.ToBoolean(InitializeSingleTIFFConversionProcess(strZipOrTiffFileName, ref strPdfOutputFolder));
                    }
                    else
                    {
                        CurrentLine = 270;
                        HelperMain.PDFParameters.PDFExportMode = mGlobal.enPDFExportMode.ePDF_1File_from_1File;

                        CurrentLine = 280;
                        if (optSingleSameFolder.Checked)
                        {
                            CurrentLine = 290;
                            if (Operators.CompareString(Strings.Trim(tbSinglePDFName.Text), "", false) != 0)
                            {
                                CurrentLine = 300;
                                strDestPath = mPDFMerger.fncClearEndSlash(mFileHandling.fncGetFolderPath(strInputFilePath)) + @"\" + mSupportingFunctions.EnsurePDFExtensionInFileNameOrPath(tbSinglePDFName.Text);
                            }
                            else
                            {
                                CurrentLine = 320;
                                strDestPath = mFileHandling.GetFilePathWithoutExtension(strInputFilePath) + ".pdf.tmp";
                            }
                        }
                        else if (optSingleXSubFolder.Checked)
                        {
                            CurrentLine = 350;
                            string tmpFolder = mFileHandling.GetXSubFolder(strInputFilePath);

                            CurrentLine = 360;
                            if (Operators.CompareString(Strings.Trim(tbSinglePDFName.Text), "", false) != 0)
                            {
                                CurrentLine = 370;
                                strDestPath = mPDFMerger.fncClearEndSlash(tmpFolder) + @"\" + mSupportingFunctions.EnsurePDFExtensionInFileNameOrPath(tbSinglePDFName.Text);
                            }
                            else
                            {
                                CurrentLine = 390;
                                strDestPath = mPDFMerger.fncClearEndSlash(tmpFolder) + @"\" + strInputFileName + ".pdf.tmp";
                            }
                        }
                        else if (optSingleConvertedSubFolder.Checked)
                        {
                            CurrentLine = 420;
                            string tmpFolder = mFileHandling.GetConvertedSubFolder(strInputFilePath);

                            CurrentLine = 430;
                            if (Operators.CompareString(Strings.Trim(tbSinglePDFName.Text), "", false) != 0)
                            {
                                CurrentLine = 440;
                                strDestPath = mPDFMerger.fncClearEndSlash(tmpFolder) + @"\" + mSupportingFunctions.EnsurePDFExtensionInFileNameOrPath(tbSinglePDFName.Text);
                            }
                            else
                            {
                                CurrentLine = 460;
                                strDestPath = mPDFMerger.fncClearEndSlash(tmpFolder) + @"\" + strInputFileName + ".pdf.tmp";
                            }
                        }
                        else if (optSingleCustomFolder.Checked)
                        {
                            CurrentLine = 490;
                            SFD.FileName = mFileHandling.GetFileNameWithoutExtension(strInputFilePath) + ".pdf";
                            CurrentLine = 500;
                            SFD.Filter = "PDF files (*.pdf)|*.pdf";

                            CurrentLine = 510;
                            if (Operators.CompareString(mMain.objUISettings.SingleFile_CustomFolder, "", false) != 0)
                            {
                                CurrentLine = 520;
                                if (My.MyProject.Computer.FileSystem.DirectoryExists(mMain.objUISettings.SingleFile_CustomFolder))
                                {
                                    CurrentLine = 530;
                                    SFD.InitialDirectory = mMain.objUISettings.SingleFile_CustomFolder;
                                }
                            }

                            CurrentLine = 560;
                            if (SFD.ShowDialog() == DialogResult.OK)
                            {
                                CurrentLine = 570;
                                if (Operators.CompareString(SFD.FileName, "", false) != 0)
                                {
                                    CurrentLine = 580;
                                    strDestPath = mSupportingFunctions.EnsurePDFExtensionInFileNameOrPath(SFD.FileName);
                                }
                                else
                                {
                                    CurrentLine = 600;
                                    // canceled
                                    result = false;
                                }
                            }
                            else
                            {
                                CurrentLine = 630;
                                // canceled
                                result = false;
                            }
                        }
                        else if (optSingleAsEmailAttachment.Checked)
                        {
                            CurrentLine = 660;
                            string tEmpFolder = mFileHandling.GetTempSubFolder();

                            CurrentLine = 670;
                            if (Operators.CompareString(Strings.Trim(tbSinglePDFName.Text), "", false) != 0)
                            {
                                CurrentLine = 680;
                                strDestPath = mPDFMerger.fncClearEndSlash(tEmpFolder) + @"\" + mSupportingFunctions.EnsurePDFExtensionInFileNameOrPath(tbSinglePDFName.Text);
                            }
                            else
                            {
                                CurrentLine = 700;
                                strDestPath = mPDFMerger.fncClearEndSlash(tEmpFolder) + @"\" + strInputFileName + ".pdf.tmp";
                            }

                            CurrentLine = 720;
                            HelperMain.PDFParameters.AttachToEmail = true;
                            CurrentLine = 730;
                            HelperMain.PDFParameters.ParentPDFPath = strDestPath; // need this to make sure the files are not deleted prior to being attached
                        }

                        CurrentLine = 750;
                        if (!optSingleAsEmailAttachment.Checked)
                        {
                            CurrentLine = 760;
                            strPdfOutputFolder = mFileHandling.fncGetFolderPath(strDestPath);
                        }

                        CurrentLine = 780;
                        tmpFI.OutputFile = strDestPath;

                        CurrentLine = 790;
                        int lngTotalItemCount = 0;

                        CurrentLine = 800;
                        if (mWordAutomation.IsMsgFile(strInputFilePath))
                        {
                            CurrentLine = 810;
                            HelperMain.PDFParameters.dicFiles.Remove(strInputFilePath);

                            CurrentLine = 820;
                            strTempOutputFolder = mPDFMerger.fncClearEndSlash(mFileHandling.GetTempSubFolder());

                            var globalSettings = mGlobal.objGlobalSettings;
                            CurrentLine = 830;
                            if (globalSettings.intMSGChoice == 1)
                            {
                                // Email body only
                                CurrentLine = 840;
                                HelperMain.PDFParameters.PDFExportMode = mGlobal.enPDFExportMode.ePDF_1File_from_nFiles;
                            }

                            CurrentLine = 860;
                            strInputFilePath = mWordAutomation.ExtractMSGFile3(strInputFilePath, ref strTempOutputFolder, HelperMain.PDFParameters.PDFExportMode, false, ref lngTotalItemCount, mGlobal.enPDFExportMode.ePDF_None, true); // extract email body and attachments

                            CurrentLine = 870;
                            if (mGlobal.objGlobalSettings.intMSGChoice != 2)
                            {
                                if (lngTotalItemCount > 0)
                                {
                                    tmpFI.AttachmentsFolder = strTempOutputFolder;
                                }
                            }

                            CurrentLine = 880;
                            tmpFI.SourceFile = strInputFilePath;
                            CurrentLine = 890;
                            tmpFI.IsMsgEml = true;
                            CurrentLine = 900;
                            if (!HelperMain.PDFParameters.dicFiles.ContainsKey(tmpFI.SourceFile))
                            {
                                HelperMain.PDFParameters.dicFiles.Add(tmpFI.SourceFile, tmpFI);
                            }
                        }
                        else if (mWordAutomation.IsEmlFile(strInputFilePath))
                        {
                            CurrentLine = 920;
                            HelperMain.PDFParameters.dicFiles.Remove(strInputFilePath);

                            CurrentLine = 930;
                            strTempOutputFolder = mPDFMerger.fncClearEndSlash(mFileHandling.GetTempSubFolder());

                            var globalSettings = mGlobal.objGlobalSettings;
                            CurrentLine = 940;
                            if (globalSettings.intMSGChoice == 1)
                            {
                                // Email body only
                                CurrentLine = 950;
                                HelperMain.PDFParameters.PDFExportMode = mGlobal.enPDFExportMode.ePDF_1File_from_nFiles;
                            }

                            CurrentLine = 970;
                            strInputFilePath = mWordAutomation.ExtractEmlFile3(strInputFilePath, strTempOutputFolder, HelperMain.PDFParameters.PDFExportMode, false, ref lngTotalItemCount, mGlobal.enPDFExportMode.ePDF_None, true); // extract email body and attachments

                            CurrentLine = 980;
                            if (mGlobal.objGlobalSettings.intMSGChoice != 2)
                            {
                                if (lngTotalItemCount > 0)
                                {
                                    tmpFI.AttachmentsFolder = strTempOutputFolder;
                                }
                            }

                            CurrentLine = 990;
                            tmpFI.SourceFile = strInputFilePath;
                            CurrentLine = 1000;
                            tmpFI.IsMsgEml = true;

                            CurrentLine = 1010;
                            if (!HelperMain.PDFParameters.dicFiles.ContainsKey(tmpFI.SourceFile))
                            {
                                HelperMain.PDFParameters.dicFiles.Add(tmpFI.SourceFile, tmpFI);
                            }
                        }
                    }
                }
                else
                {
                    CurrentLine = 1050;
                    var attachmentsFolder = "";
                    CurrentLine = 1060;
                    UpdateFilesQueue();
                    CurrentLine = 1070;
                    lngFilesCount = HelperMain.PDFParameters.dicFiles.Count;

                    CurrentLine = 1080;
                    if (lngFilesCount == 0)
                    {
                        CurrentLine = 1090;
                        lblWarningMultiple.Text = "There are no files In the queue list To process!\r\nTry adding New files by clicking the '+' button or dragging from your windows folder";
                        CurrentLine = 1100;
                        return;
                    }

                    CurrentLine = 1120;
                    var outputFolder = "";

                    CurrentLine = 1130;
                    if (optMultipleSeparatePDFSameFolder.Checked)
                    {
                        mSettings.ActionType = mSettings.enActionType.actSaveMultiplePDFsOriginalFolder;
                        CurrentLine = 1140;
                        HelperMain.PDFParameters.PDFExportMode = mGlobal.enPDFExportMode.ePDF_1File_from_1File;

                        CurrentLine = 1150;
                        foreach (var inputFile in HelperMain.PDFParameters.dicFiles.Keys)
                        {
                            bool needToExtractFilesFirst = false;
                            CurrentLine = 1160;
                            attachmentsFolder = "";
                            CurrentLine = 1170;
                            strDestPath = mFileHandling.GetFilePathWithoutExtension(inputFile) + ".pdf.tmp";

                            CurrentLine = 1180;
                            if (Operators.CompareString(strPdfOutputFolder, "", false) == 0)
                            {
                                strPdfOutputFolder = mFileHandling.fncGetFolderPath(strDestPath);
                            }

                            CurrentLine = 1190;
                            var tmpFI = HelperMain.PDFParameters.dicFiles[inputFile];

                            CurrentLine = 1200;
                            if (mWordAutomation.IsMsgFile(inputFile) | mWordAutomation.IsEmlFile(inputFile))
                            {
                                CurrentLine = 1210;
                                tmpFI.IsMsgEml = true;
                                needToExtractFilesFirst = true;
                            }

                            if (mWordAutomation.IsZipFile(inputFile))
                            {
                                needToExtractFilesFirst = true;
                            }

                            CurrentLine = 1230;
                            tmpFI.OutputFile = strDestPath;
                            // INPUT FILES: extract files from MSG, EML or ZIP
                            if (needToExtractFilesFirst)
                            {
                                CurrentLine = 1240;
                                tmpFI.AttachmentsFolder = mMain.ExtractFilesFrom_ZIP_MSG_EML2(inputFile, ref attachmentsFolder, HelperMain.PDFParameters.PDFExportMode, mGlobal.enPDFExportMode.ePDF_None, false);
                                CurrentLine = 1250;
                                if (Operators.CompareString(attachmentsFolder, "", false) != 0)
                                {
                                    CurrentLine = 1260;
                                    tmpFI.SourceFile = attachmentsFolder;
                                }
                            }
                        }
                    }
                    else if (optMultipleSeparateConvertedSubFolder.Checked)
                    {
                        mSettings.ActionType = mSettings.enActionType.actSaveMultiplePDFsOriginalFolder;
                        CurrentLine = 1300;
                        HelperMain.PDFParameters.PDFExportMode = mGlobal.enPDFExportMode.ePDF_1File_from_1File;

                        CurrentLine = 1310;
                        foreach (var inputFile in HelperMain.PDFParameters.dicFiles.Keys)
                        {
                            bool needToExtractFilesFirst = false;
                            CurrentLine = 1320;
                            attachmentsFolder = "";
                            CurrentLine = 1330;
                            if (Operators.CompareString(outputFolder, "", false) == 0)
                            {
                                CurrentLine = 1340;
                                outputFolder = mFileHandling.GetConvertedSubFolder(inputFile);
                            }

                            CurrentLine = 1360;
                            strInputFileName = mFileHandling.GetFileNameWithoutExtension(inputFile);
                            CurrentLine = 1370;
                            strDestPath = mPDFMerger.fncClearEndSlash(outputFolder) + @"\" + strInputFileName + ".pdf.tmp";

                            CurrentLine = 1380;
                            var tmpFI = HelperMain.PDFParameters.dicFiles[inputFile];

                            CurrentLine = 1390;
                            if (mWordAutomation.IsMsgFile(inputFile) | mWordAutomation.IsEmlFile(inputFile))
                            {
                                CurrentLine = 1400;
                                tmpFI.IsMsgEml = true;
                                needToExtractFilesFirst = true;
                            }

                            if (mWordAutomation.IsZipFile(inputFile))
                            {
                                needToExtractFilesFirst = true;
                            }

                            CurrentLine = 1420;
                            tmpFI.OutputFile = strDestPath;
                            // INPUT FILES: extract files from MSG, EML or ZIP
                            if (needToExtractFilesFirst)
                            {
                                CurrentLine = 1430;
                                tmpFI.AttachmentsFolder = mMain.ExtractFilesFrom_ZIP_MSG_EML2(inputFile, ref attachmentsFolder, HelperMain.PDFParameters.PDFExportMode, mGlobal.enPDFExportMode.ePDF_None, false);
                                CurrentLine = 1440;
                                if (Operators.CompareString(attachmentsFolder, "", false) != 0)
                                {
                                    CurrentLine = 1450;
                                    tmpFI.SourceFile = attachmentsFolder;
                                }
                            }
                        }

                        CurrentLine = 1480;
                        strPdfOutputFolder = outputFolder;
                    }
                    else if (optMultipleSeparateCustomFolder.Checked)
                    {
                        mSettings.ActionType = mSettings.enActionType.actSaveMultiplePDFsOriginalFolder;
                        CurrentLine = 1500;
                        HelperMain.PDFParameters.PDFExportMode = mGlobal.enPDFExportMode.ePDF_1File_from_1File;

                        CurrentLine = 1520;
                        FBD.Description = "Choose a folder to which the PDF files will be saved to";
                        CurrentLine = 1530;
                        if (Operators.CompareString(mMain.objUISettings.MultipleFiles_CustomFolder, "", false) != 0)
                        {
                            CurrentLine = 1540;
                            if (My.MyProject.Computer.FileSystem.DirectoryExists(mMain.objUISettings.MultipleFiles_CustomFolder))
                            {
                                CurrentLine = 1550;
                                FBD.SelectedPath = mMain.objUISettings.MultipleFiles_CustomFolder;
                            }
                        }

                        CurrentLine = 1580;
                        FBD.ShowNewFolderButton = true;
                        CurrentLine = 1590;
                        var FBDResult = FBD.ShowDialog();
                        CurrentLine = 1600;
                        if (FBDResult == DialogResult.OK)
                        {
                            CurrentLine = 1610;
                            outputFolder = FBD.SelectedPath;
                            CurrentLine = 1620;
                            foreach (var inputFile in HelperMain.PDFParameters.dicFiles.Keys)
                            {
                                bool needToExtractFilesFirst = false;
                                CurrentLine = 1630;
                                attachmentsFolder = "";
                                CurrentLine = 1640;
                                strInputFileName = mFileHandling.GetFileNameWithoutExtension(inputFile);
                                CurrentLine = 1650;
                                strDestPath = mPDFMerger.fncClearEndSlash(outputFolder) + @"\" + strInputFileName + ".pdf.tmp";

                                CurrentLine = 1660;
                                var tmpFI = HelperMain.PDFParameters.dicFiles[inputFile];

                                CurrentLine = 1670;
                                if (mWordAutomation.IsMsgFile(inputFile) | mWordAutomation.IsEmlFile(inputFile))
                                {
                                    CurrentLine = 1680;
                                    tmpFI.IsMsgEml = true;
                                    needToExtractFilesFirst = true;
                                }

                                if (mWordAutomation.IsZipFile(inputFile))
                                {
                                    needToExtractFilesFirst = true;
                                }

                                CurrentLine = 1700;
                                tmpFI.OutputFile = strDestPath;
                                // INPUT FILES: extract files from MSG, EML or ZIP
                                if (needToExtractFilesFirst)
                                {
                                    CurrentLine = 1710;
                                    tmpFI.AttachmentsFolder = mMain.ExtractFilesFrom_ZIP_MSG_EML2(inputFile, ref attachmentsFolder, HelperMain.PDFParameters.PDFExportMode, mGlobal.enPDFExportMode.ePDF_None, false);
                                    CurrentLine = 1720;
                                    if (Operators.CompareString(attachmentsFolder, "", false) != 0)
                                    {
                                        CurrentLine = 1730;
                                        tmpFI.SourceFile = attachmentsFolder;
                                    }
                                }
                            }
                        }
                        else
                        {
                            CurrentLine = 1770;
                            // canceled
                            result = false;
                        }

                        CurrentLine = 1790;
                        strPdfOutputFolder = outputFolder;
                    }
                    else if (optMultipleSeparateEmailAttachment.Checked)
                    {
                        mSettings.ActionType = mSettings.enActionType.actSaveMultiplePDFsOriginalFolder;
                        CurrentLine = 1810;
                        HelperMain.PDFParameters.PDFExportMode = mGlobal.enPDFExportMode.ePDF_1File_from_1File;
                        CurrentLine = 1820;
                        HelperMain.PDFParameters.AttachToEmail = true;
                        CurrentLine = 1830;
                        outputFolder = mFileHandling.GetTempSubFolder();
                        CurrentLine = 1840;
                        HelperMain.PDFParameters.ParentPDFPath = outputFolder;

                        CurrentLine = 1850;
                        foreach (var inputFile in HelperMain.PDFParameters.dicFiles.Keys)
                        {
                            bool needToExtractFilesFirst = false;
                            CurrentLine = 1860;
                            attachmentsFolder = "";
                            CurrentLine = 1870;
                            strDestPath = mPDFMerger.fncClearEndSlash(outputFolder) + @"\" + mFileHandling.GetFileNameWithoutExtension(inputFile) + ".pdf.tmp";

                            CurrentLine = 1880;
                            var tmpFI = HelperMain.PDFParameters.dicFiles[inputFile];

                            CurrentLine = 1890;
                            if (mWordAutomation.IsMsgFile(inputFile) | mWordAutomation.IsEmlFile(inputFile))
                            {
                                CurrentLine = 1900;
                                tmpFI.IsMsgEml = true;
                                needToExtractFilesFirst = true;
                            }

                            if (mWordAutomation.IsZipFile(inputFile))
                            {
                                needToExtractFilesFirst = true;
                            }

                            CurrentLine = 1920;
                            tmpFI.OutputFile = strDestPath;
                            // INPUT FILES: extract files from MSG, EML or ZIP
                            if (needToExtractFilesFirst)
                            {
                                CurrentLine = 1930;
                                tmpFI.AttachmentsFolder = mMain.ExtractFilesFrom_ZIP_MSG_EML2(inputFile, ref attachmentsFolder, HelperMain.PDFParameters.PDFExportMode, mGlobal.enPDFExportMode.ePDF_None, false);
                                CurrentLine = 1940;
                                if (Operators.CompareString(attachmentsFolder, "", false) != 0)
                                {
                                    CurrentLine = 1950;
                                    tmpFI.SourceFile = attachmentsFolder;
                                }
                            }
                        }

                        CurrentLine = 1980;
                        strPdfOutputFolder = "";
                    }
                    else if (optMultipleOnePDFSameFolder.Checked)
                    {
                        CurrentLine = 2000;
                        HelperMain.PDFParameters.PDFExportMode = mGlobal.enPDFExportMode.ePDF_1File_from_nFiles;
                        mSettings.ActionType = mSettings.enActionType.actSaveOnePDFOriginalFolder;

                        CurrentLine = 2010;
                        var firstFile = HelperMain.PDFParameters.dicFiles.First();
                        strInputFilePath = firstFile.Key;
                        CurrentLine = 2020;
                        outputFolder = mFileHandling.fncGetFolderPath(strInputFilePath);
                        CurrentLine = 2030;
                        strDestPath = mPDFMerger.fncClearEndSlash(outputFolder) + @"\" + mFileHandling.EnsureOnePDFFileName(tbOnePDFName.Text, lngFilesCount);
                        CurrentLine = 2040;
                        HelperMain.PDFParameters.ParentPDFPath = strDestPath;

                        CurrentLine = 2050;
                        strTempOutputFolder = mFileHandling.GetTempSubFolder();

                        CurrentLine = 2060;
                        foreach (var tmpKey in HelperMain.PDFParameters.dicFiles.Keys)
                        {
                            bool needToExtractFilesFirst = false;
                            CurrentLine = 2070;
                            attachmentsFolder = "";

                            CurrentLine = 2080;
                            strDestPath = mPDFMerger.fncClearEndSlash(strTempOutputFolder) + @"\" + mFileHandling.GetFileNameWithoutExtension(tmpKey) + ".pdf.tmp";

                            CurrentLine = 2090;
                            var tmpFI = HelperMain.PDFParameters.dicFiles[tmpKey];
                            CurrentLine = 2100;
                            if (tmpFI is object)
                            {
                                CurrentLine = 2110;
                                if (mWordAutomation.IsMsgFile(tmpKey) | mWordAutomation.IsEmlFile(tmpKey))
                                {
                                    CurrentLine = 2120;
                                    tmpFI.IsMsgEml = true;
                                    needToExtractFilesFirst = true;
                                }

                                if (mWordAutomation.IsZipFile(tmpKey))
                                {
                                    needToExtractFilesFirst = true;
                                }

                                CurrentLine = 2140;
                                tmpFI.OutputFile = strDestPath;
                                // INPUT FILES: extract files from MSG, EML or ZIP
                                if (needToExtractFilesFirst)
                                {
                                    CurrentLine = 2150;
                                    tmpFI.AttachmentsFolder = mMain.ExtractFilesFrom_ZIP_MSG_EML2(tmpKey, ref attachmentsFolder, HelperMain.PDFParameters.PDFExportMode, mGlobal.enPDFExportMode.ePDF_None, false);
                                    CurrentLine = 2160;
                                    if (Operators.CompareString(attachmentsFolder, "", false) != 0)
                                    {
                                        CurrentLine = 2170;
                                        tmpFI.SourceFile = attachmentsFolder;
                                    }
                                }
                            }
                        }

                        CurrentLine = 2210;
                        strPdfOutputFolder = outputFolder;
                    }
                    else if (optMultipleOnePDFConvertedSubfolder.Checked)
                    {
                        mSettings.ActionType = mSettings.enActionType.actSaveOnePDFOriginalFolder;
                        CurrentLine = 2230;
                        HelperMain.PDFParameters.PDFExportMode = mGlobal.enPDFExportMode.ePDF_1File_from_nFiles;

                        CurrentLine = 2240;
                        var firstFile = HelperMain.PDFParameters.dicFiles.First();
                        strInputFilePath = firstFile.Key;
                        CurrentLine = 2250;
                        outputFolder = mFileHandling.GetConvertedSubFolder(strInputFilePath);
                        CurrentLine = 2260;
                        strDestPath = mPDFMerger.fncClearEndSlash(outputFolder) + @"\" + mFileHandling.EnsureOnePDFFileName(tbOnePDFName.Text, lngFilesCount);
                        CurrentLine = 2270;
                        HelperMain.PDFParameters.ParentPDFPath = strDestPath;

                        CurrentLine = 2280;
                        strTempOutputFolder = mFileHandling.GetTempSubFolder();

                        CurrentLine = 2290;
                        foreach (var tmpKey in HelperMain.PDFParameters.dicFiles.Keys)
                        {
                            bool needToExtractFilesFirst = false;
                            CurrentLine = 2300;
                            attachmentsFolder = "";

                            CurrentLine = 2310;
                            strDestPath = mPDFMerger.fncClearEndSlash(strTempOutputFolder) + @"\" + mFileHandling.GetFileNameWithoutExtension(tmpKey) + ".pdf.tmp";

                            CurrentLine = 2320;
                            var tmpFI = HelperMain.PDFParameters.dicFiles[tmpKey];
                            CurrentLine = 2330;
                            if (tmpFI is object)
                            {
                                CurrentLine = 2340;
                                if (mWordAutomation.IsMsgFile(tmpKey) | mWordAutomation.IsEmlFile(tmpKey))
                                {
                                    CurrentLine = 2350;
                                    tmpFI.IsMsgEml = true;
                                    needToExtractFilesFirst = true;
                                }

                                if (mWordAutomation.IsZipFile(tmpKey))
                                {
                                    needToExtractFilesFirst = true;
                                }

                                CurrentLine = 2370;
                                tmpFI.OutputFile = strDestPath;
                                // INPUT FILES: extract files from MSG, EML or ZIP
                                if (needToExtractFilesFirst)
                                {
                                    CurrentLine = 2380;
                                    tmpFI.AttachmentsFolder = mMain.ExtractFilesFrom_ZIP_MSG_EML2(tmpKey, ref attachmentsFolder, HelperMain.PDFParameters.PDFExportMode, mGlobal.enPDFExportMode.ePDF_None, false);
                                    CurrentLine = 2390;
                                    if (Operators.CompareString(attachmentsFolder, "", false) != 0)
                                    {
                                        CurrentLine = 2400;
                                        tmpFI.SourceFile = attachmentsFolder;
                                    }
                                }
                            }
                        }

                        CurrentLine = 2440;
                        strPdfOutputFolder = outputFolder;
                    }
                    else if (optMultipleOnePDFCustomFolder.Checked)
                    {
                        mSettings.ActionType = mSettings.enActionType.actSaveOnePDFOriginalFolder;
                        CurrentLine = 2460;
                        HelperMain.PDFParameters.PDFExportMode = mGlobal.enPDFExportMode.ePDF_1File_from_nFiles;

                        CurrentLine = 2470;
                        SFD.Filter = "PDF files (*.pdf)|*.pdf";
                        CurrentLine = 2480;
                        SFD.FileName = "MergedDocuments.pdf";

                        CurrentLine = 2490;
                        if (SFD.ShowDialog() == DialogResult.OK)
                        {
                            CurrentLine = 2500;
                            strDestPath = SFD.FileName;

                            CurrentLine = 2510;
                            outputFolder = mFileHandling.fncGetFolderPath(strDestPath);
                            CurrentLine = 2520;
                            strInputFileName = mFileHandling.GetFileNameWithoutExtension(strDestPath);
                            CurrentLine = 2530;
                            HelperMain.PDFParameters.ParentPDFPath = mPDFMerger.fncClearEndSlash(outputFolder) + @"\" + mFileHandling.EnsureOnePDFFileName(strInputFileName, 0);

                            CurrentLine = 2540;
                            strTempOutputFolder = mFileHandling.GetTempSubFolder();

                            CurrentLine = 2550;
                            foreach (var tmpKey in HelperMain.PDFParameters.dicFiles.Keys)
                            {
                                bool needToExtractFilesFirst = false;
                                CurrentLine = 2560;
                                attachmentsFolder = "";

                                CurrentLine = 2570;
                                strDestPath = mPDFMerger.fncClearEndSlash(strTempOutputFolder) + @"\" + mFileHandling.GetFileNameWithoutExtension(tmpKey) + ".pdf.tmp";

                                CurrentLine = 2580;
                                var tmpFI = HelperMain.PDFParameters.dicFiles[tmpKey];
                                CurrentLine = 2590;
                                if (tmpFI is object)
                                {
                                    CurrentLine = 2600;
                                    if (mWordAutomation.IsMsgFile(tmpKey) | mWordAutomation.IsEmlFile(tmpKey))
                                    {
                                        CurrentLine = 2610;
                                        tmpFI.IsMsgEml = true;
                                        needToExtractFilesFirst = true;
                                    }

                                    if (mWordAutomation.IsZipFile(tmpKey))
                                    {
                                        needToExtractFilesFirst = true;
                                    }

                                    CurrentLine = 2630;
                                    tmpFI.OutputFile = strDestPath;
                                    // INPUT FILES: extract files from MSG, EML or ZIP
                                    if (needToExtractFilesFirst)
                                    {
                                        CurrentLine = 2640;
                                        tmpFI.AttachmentsFolder = mMain.ExtractFilesFrom_ZIP_MSG_EML2(tmpKey, ref attachmentsFolder, HelperMain.PDFParameters.PDFExportMode, mGlobal.enPDFExportMode.ePDF_None, false);
                                        CurrentLine = 2650;
                                        if (Operators.CompareString(attachmentsFolder, "", false) != 0)
                                        {
                                            CurrentLine = 2660;
                                            tmpFI.SourceFile = attachmentsFolder;
                                        }
                                    }
                                }
                            }

                            CurrentLine = 2700;
                            strPdfOutputFolder = outputFolder;
                        }
                        else
                        {
                            CurrentLine = 2720;
                            // canceled
                            result = false;
                            CurrentLine = 2730;
                            strPdfOutputFolder = "";
                        }
                    }
                    else if (optMultipleOnePDFEmailAttachment.Checked)
                    {
                        mSettings.ActionType = mSettings.enActionType.actSaveOnePDFOriginalFolder;
                        CurrentLine = 2760;
                        HelperMain.PDFParameters.PDFExportMode = mGlobal.enPDFExportMode.ePDF_1File_from_nFiles;
                        CurrentLine = 2770;
                        HelperMain.PDFParameters.AttachToEmail = true;

                        CurrentLine = 2780;
                        outputFolder = mFileHandling.GetTempSubFolder();

                        CurrentLine = 2790;
                        strDestPath = mPDFMerger.fncClearEndSlash(outputFolder) + @"\" + mFileHandling.EnsureOnePDFFileName(tbOnePDFName.Text, lngFilesCount);
                        CurrentLine = 2800;
                        HelperMain.PDFParameters.ParentPDFPath = strDestPath; // need this to make sure the files are not deleted prior to being attached

                        CurrentLine = 2810;
                        foreach (var tmpKey in HelperMain.PDFParameters.dicFiles.Keys)
                        {
                            bool needToExtractFilesFirst = false;
                            CurrentLine = 2820;
                            attachmentsFolder = "";

                            CurrentLine = 2830;
                            strDestPath = mPDFMerger.fncClearEndSlash(outputFolder) + @"\" + mFileHandling.GetFileNameWithoutExtension(tmpKey) + ".pdf.tmp";

                            CurrentLine = 2840;
                            var tmpFI = HelperMain.PDFParameters.dicFiles[tmpKey];
                            CurrentLine = 2850;
                            if (tmpFI is object)
                            {
                                CurrentLine = 2860;
                                if (mWordAutomation.IsMsgFile(tmpKey) | mWordAutomation.IsEmlFile(tmpKey))
                                {
                                    CurrentLine = 2870;
                                    tmpFI.IsMsgEml = true;
                                    needToExtractFilesFirst = true;
                                }

                                if (mWordAutomation.IsZipFile(tmpKey))
                                {
                                    needToExtractFilesFirst = true;
                                }

                                CurrentLine = 2890;
                                tmpFI.OutputFile = strDestPath;
                                // INPUT FILES: extract files from MSG, EML or ZIP
                                if (needToExtractFilesFirst)
                                {
                                    CurrentLine = 2900;
                                    tmpFI.AttachmentsFolder = mMain.ExtractFilesFrom_ZIP_MSG_EML2(tmpKey, ref attachmentsFolder, HelperMain.PDFParameters.PDFExportMode, mGlobal.enPDFExportMode.ePDF_None, false);
                                    CurrentLine = 2910;
                                    if (Operators.CompareString(attachmentsFolder, "", false) != 0)
                                    {
                                        CurrentLine = 2920;
                                        tmpFI.SourceFile = attachmentsFolder;
                                    }
                                }
                            }
                        }

                        CurrentLine = 2960;
                        strPdfOutputFolder = "";
                    }
                }

                CurrentLine = 2990;
                SaveUISettings();

                CurrentLine = 3000;
                HelperMain.PDFParameters.blnContinue = true;

                CurrentLine = 3010;
                if (result)
                {
                    CurrentLine = 3020;
                    if (chkShowOutput.Checked)
                    {
                        CurrentLine = 3030;
                        if (Operators.CompareString(strPdfOutputFolder, "", false) != 0)
                        {
                            CurrentLine = 3040;
                            HelperMain.PDFParameters.OutputFolderPath = strPdfOutputFolder;
                        }
                    }

                    CurrentLine = 3070;
                    this.DialogResult = DialogResult.OK;
                    CurrentLine = 3110;
                    this.Hide();
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex, CurrentLine);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmShellOptions.cmdSave_Click");
                ProjectData.ClearProjectError();
            }
        }
    }
}
