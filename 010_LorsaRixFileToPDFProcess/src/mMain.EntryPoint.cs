using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Windows.Forms;
using LorsaRix.FileToPDFHelper;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.FileToPDFProcess
{
    public sealed partial class mMain
    {
        /// <summary>
        /// The command line holds quoted file or folder paths followed by a quoted mode code, for
        /// example ` "C:\In\a.docx"  "6" `: 0 Explorer mode (the options dialog, then the progress
        /// window; with no path the queue starts empty), 1 instant PDF beside each file, 2 combine
        /// into one PDF, 3 append to an existing PDF, 4 e-mail as PDF, 5 settings, 6 automatic PDF
        /// of a file in a watched folder, 7 licence, 8 about. No argument at all is Explorer mode.
        /// </summary>
        [STAThread]
        public static void Main(string[] args)
        {
            try
            {
                ProjectData.ClearProjectError();
                Application.EnableVisualStyles();
                string strMode = "0";
                string[] arrPaths = new string[0];
                if (args.Length > 0)
                {
                    strMode = Strings.Trim(args[args.Length - 1]);
                    arrPaths = new string[args.Length - 1];
                    Array.Copy(args, arrPaths, arrPaths.Length);
                }

                // The queue, the settings and the phrases are read before any form opens.
                FileToPDFHelper.mMain.PDFParameters.dicFiles = new Dictionary<string, FileToPDFHelper.mMain.cFileInfo>();
                mGlobal.objGlobalSettings = new cSettings();
                mGlobal.objGlobalSettings.ReadSettings();
                mGenericLang.InitializeLanguagePhrases();

                if (strMode == "5")
                {
                    new frmSettings().ShowDialog();
                    return;
                }
                if (strMode == "7")
                {
                    ShowLicenseForm();
                    return;
                }
                if (strMode == "8")
                {
                    ShowAboutForm();
                    return;
                }

                // The action type decides where InitDirectoryFile puts each file's PDF: beside the
                // file (instant PDF), in a temp folder (combine, append, e-mail), or nowhere yet
                // (Explorer mode, whose dialog chooses the output on Continue).
                switch (strMode)
                {
                    case "1":
                        mSettings.ActionType = mSettings.enActionType.FileExplorer;
                        break;
                    case "2":
                        mSettings.ActionType = mSettings.enActionType.FilesAndFolders;
                        FileToPDFHelper.mMain.PDFParameters.PDFExportMode = mGlobal.enPDFExportMode.OnePDFForAllFiles;
                        break;
                    case "3":
                        // No mode of its own: the files are appended one after the other, not
                        // embedded (enCombineMode).
                        mSettings.ActionType = mSettings.enActionType.FilesAndFolders;
                        FileToPDFHelper.mMain.PDFParameters.PDFExportMode = mGlobal.enPDFExportMode.None;
                        break;
                    case "4":
                        mSettings.ActionType = mSettings.enActionType.EmailAndFiles;
                        break;
                    case "6":
                        mSettings.ActionType = mSettings.enActionType.AutomatedPDFCreation;
                        break;
                    default:
                        mSettings.ActionType = mSettings.enActionType.FolderExplorer;
                        FileToPDFHelper.mMain.PDFParameters.PDFExportMode = mGlobal.enPDFExportMode.OnePDFPerFile;
                        break;
                }

                // One file is converted on its own: the job itself unpacks a ZIP, splits a
                // multipage TIFF or extracts an e-mail. Several paths or a folder are queued file by
                // file, as ScanFolderForFiles queues the files of a folder.
                blnSingleFileMode = arrPaths.Length == 1 && File.Exists(arrPaths[0]);
                blnFolderModeOnly = arrPaths.Length == 1 && Directory.Exists(arrPaths[0]);
                blnEmptyCommand = arrPaths.Length == 0;
                if (blnSingleFileMode)
                {
                    FileToPDFHelper.mMain.cFileInfo objFileInfo = new FileToPDFHelper.mMain.cFileInfo();
                    objFileInfo.SourceFile = arrPaths[0];
                    FileToPDFHelper.mMain.PDFParameters.dicFiles.Add(objFileInfo.SourceFile, objFileInfo);
                    blnZipFile = mWordAutomation.IsZipFile(arrPaths[0]);
                    if (mFileExtension.IsTiffFile(arrPaths[0]))
                    {
                        // Read through a stream: GDI+ does not see the paths MONO_IOMAP maps.
                        using (FileStream objStream = File.OpenRead(arrPaths[0]))
                        using (Image objImage = Image.FromStream(objStream))
                        {
                            intMultiPagesCount = objImage.GetFrameCount(FrameDimension.Page);
                        }
                        blnMultiPagesTiffFile = intMultiPagesCount > 1;
                    }
                }
                else if (arrPaths.Length > 0)
                {
                    string strTempFolder = mFileHandling.GetTempSubFolder();
                    for (int i = 0; i < arrPaths.Length; i++)
                    {
                        if (Directory.Exists(arrPaths[i]))
                        {
                            ScanFolderForFiles(new DirectoryInfo(arrPaths[i]), strTempFolder);
                        }
                        else if (File.Exists(arrPaths[i]) && !FileToPDFHelper.mMain.PDFParameters.dicFiles.ContainsKey(arrPaths[i]))
                        {
                            FileToPDFHelper.mMain.cFileInfo objFileInfo = new FileToPDFHelper.mMain.cFileInfo();
                            objFileInfo.SourceFile = arrPaths[i];
                            InitDirectoryFile(arrPaths[i], ref objFileInfo, strTempFolder);
                            FileToPDFHelper.mMain.PDFParameters.dicFiles.Add(arrPaths[i], objFileInfo);
                        }
                    }
                    if (blnFolderModeOnly)
                    {
                        strRootFolderName = new DirectoryInfo(arrPaths[0]).Name;
                    }
                }

                switch (strMode)
                {
                    case "1":
                        QuickPDF();
                        break;
                    case "2":
                        QuickCombinePDF();
                        break;
                    case "3":
                        // frmProgress appends through ToPDFAppend for this action.
                        mSettings.ActionType = mSettings.enActionType.enMerge;
                        AppendToExistingPDF();
                        break;
                    case "4":
                        EmailPDF();
                        break;
                    case "6":
                        AutoPDF();
                        break;
                    default:
                        // The dialog fills PDFParameters on Continue and hides itself with OK; the
                        // watermark or password chosen there is read before the conversion starts.
                        frmShellOptions frmOptions = new frmShellOptions();
                        try
                        {
                            frmOptions.ShowDialog();
                        }
                        catch (ObjectDisposedException)
                        {
                            // An expired trial ends the program in the dialog's Load
                            // (Application.Exit), which under Mono disposes the dialog that
                            // ShowDialog still holds; nothing is converted.
                        }
                        if (frmOptions.DialogResult == DialogResult.OK)
                        {
                            blnPasswordOrWatermarkAction = IsPasswordProtectOrWatermarkRequired();
                            fProgress = new frmProgress();
                            fProgress.ShowDialog();
                        }
                        break;
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.Main");
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Returns the full paths of the folder's files that cannot be converted, to be embedded in
        /// their original format. The extension list (ExtLst.txt) and Outlook's "Untitled
        /// Attachment" items are left out. Like GetAttachmentsInfo, nothing found gives a
        /// one-element array holding an empty string; an exception gives null.
        /// </summary>
        private static string[] GetUnsupportedAttachmentsInfo(string strAttachmentFolderPath)
        {
            try
            {
                string strAllFiles = "";
                if (My.MyProject.Computer.FileSystem.DirectoryExists(strAttachmentFolderPath))
                {
                    foreach (FileInfo objFile in My.MyProject.Computer.FileSystem.GetDirectoryInfo(strAttachmentFolderPath).GetFiles())
                    {
                        if (objFile.Name != "ExtLst.txt" && Strings.InStr(objFile.Name, "Untitled Attachment", CompareMethod.Binary) == 0 && !mFileExtension.IsSupportedSourceFileFormat(objFile.FullName))
                        {
                            if (Operators.CompareString(strAllFiles, "", false) == 0)
                            {
                                strAllFiles = objFile.FullName;
                            }
                            else
                            {
                                strAllFiles = strAllFiles + "\r\n" + objFile.FullName;
                            }
                        }
                    }
                }
                return Strings.Split(strAllFiles, "\r\n", -1, CompareMethod.Binary);
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.GetUnsupportedAttachmentsInfo");
                ProjectData.ClearProjectError();
            }
            return null;
        }
    }
}
