using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.IO.Compression;
using System.Linq;
using Microsoft.Win32;
using TestHelpers;
using Xunit;

namespace CSharpTests
{
    /// <summary>
    /// Part 007, Any File to PDF, started as the user starts it (no arguments) inside the test harness: it checks
    /// that Office is 64-bit as the process is (the test records a 64-bit Office in a machine registry of the program's own), shows the trial's nag, then its
    /// window, where the script adds files through the file dialog and clicks the toolbar.
    /// </summary>
    public class AnyFileToPdfTests
    {
        private const string PROGRAM = "LorsaRix.AnyFileToPdf.exe";
        private const string OFFICE = @"SOFTWARE\Microsoft\Office\16.0\Outlook";
        private const string TRIAL = @"Software\LorsaRix\Licensing\AnyFileToPdf-V1";

        /// <summary>Writes a registry value through a key closed again, so that Mono writes it out for the program.</summary>
        private static void SetValue(RegistryKey objHive, string strKey, string strName, string strValue)
        {
            using (RegistryKey objKey = objHive.CreateSubKey(strKey))
                objKey.SetValue(strName, strValue);
        }

        /// <summary>
        /// A machine registry of the program's own in which Office records its bitness, as the README's step writes
        /// it (the tests of the other parts, run beside these, change the shared one's Office record).
        /// </summary>
        private static string OfficeRegistry(string strBitness)
        {
            string strFolder = Files.NewFolder();
            string strScript = Path.Combine(strFolder, "office.cs");
            File.WriteAllText(strScript, "Microsoft.Win32.Registry.LocalMachine.CreateSubKey(@\"" + OFFICE + "\").SetValue(\"Bitness\", \"" + strBitness + "\");");
            var objInfo = new System.Diagnostics.ProcessStartInfo("csharp", "\"" + strScript + "\"") { UseShellExecute = false };
            objInfo.EnvironmentVariables["MONO_REGISTRY_PATH"] = strFolder;
            using (var objProcess = System.Diagnostics.Process.Start(objInfo))
                objProcess.WaitForExit();
            return strFolder;
        }

        private static readonly string strOffice64 = OfficeRegistry("x64");

        /// <summary>Runs the program with a 64-bit Office, or the Office of the machine registry given.</summary>
        private static List<string> RunProgram(IEnumerable<string> lstScript, out int intExit, string strMachineRegistry = null)
        {
            Programs.MachineRegistry = strMachineRegistry ?? strOffice64;
            try
            {
                return Programs.Run(PROGRAM, lstScript, 180, out intExit);
            }
            finally
            {
                Programs.MachineRegistry = null;
            }
        }

        /// <summary>Fresh settings and a trial started today; a folder with the files named, each holding its name in capitals.</summary>
        private static string NewFolder(params string[] arrFiles)
        {
            Registry.CurrentUser.DeleteSubKeyTree(@"Software\LorsaRix\FPW", false);
            SetValue(Registry.CurrentUser, TRIAL, "TrialStart", DateTime.Today.ToString("yyyy-MM-dd"));
            string strFolder = Files.NewFolder();
            foreach (string strFile in arrFiles)
                File.WriteAllText(Path.Combine(strFolder, strFile), Path.GetFileNameWithoutExtension(strFile).ToUpper() + " CONTENT");
            return strFolder;
        }

        /// <summary>Runs the program: the nag is continued, the files are added, then the script; the window closes at the end.</summary>
        private static List<string> Run(string strFolder, string[] arrFiles, params string[] arrScript)
        {
            int intExit;
            var lstScript = new List<string> { "frmNag|click=Continue", "fMain|click=cmdAddFiles", "DialogForm|fileNameComboBox=" + string.Join(" ", arrFiles.Select(f => "\"" + Path.Combine(strFolder, f) + "\"")) + "|click=Open" };
            lstScript.AddRange(arrScript);
            lstScript.Add("fMain|close=");
            List<string> lstWindows = RunProgram(lstScript, out intExit);
            Assert.Equal(0, intExit);
            Assert.DoesNotContain(lstWindows, w => w.StartsWith("frmErrorReport"));
            return lstWindows;
        }

        private static string[] Names(string strFolder)
        {
            return Directory.GetFiles(strFolder).Select(Path.GetFileName).OrderBy(n => n, StringComparer.Ordinal).ToArray();
        }

        [Fact]
        public void StartChecksOfficeAndTheTrial()
        {
            // Inside the trial: the nag, then the window of the free edition.
            string strFolder = NewFolder();
            int intExit;
            List<string> lstWindows = RunProgram(new[] { "frmNag|click=Continue", "fMain|close=" }, out intExit);
            Assert.Contains(lstWindows, w => w.StartsWith("frmNag|") && w.Contains("The trial ends in 14 days."));
            Assert.Contains(lstWindows, w => w.StartsWith("fMain|") && w.Contains("FREE EDITION"));

            // The trial over: the nag offers Exit, and the program ends, with no error report.
            SetValue(Registry.CurrentUser, TRIAL, "TrialStart", DateTime.Today.AddDays(-14).ToString("yyyy-MM-dd"));
            lstWindows = RunProgram(new[] { "frmNag|click=Exit", "frmErrorReport|click=Close" }, out intExit);
            Assert.Equal(0, intExit);
            Assert.Contains(lstWindows, w => w.StartsWith("frmNag|") && w.Contains("is over"));
            Assert.DoesNotContain(lstWindows, w => w.StartsWith("frmErrorReport|"));

            // A 32-bit Office beside this 64-bit process: the setup message, and no window.
            lstWindows = RunProgram(null, out intExit, OfficeRegistry("x86"));
            Assert.Contains(lstWindows, w => w.Contains("installed the wrong setup"));
            Assert.DoesNotContain(lstWindows, w => w.StartsWith("frmNag|"));
        }

        [Fact]
        public void EachListedFileBecomesItsOwnPdf()
        {
            string strFolder = NewFolder("plain.txt");
            File.WriteAllText(Path.Combine(strFolder, "page.html"), "<html><body><p>HTML PAGE BODY</p></body></html>");
            using (var objImage = new Bitmap(40, 30))
                objImage.Save(Path.Combine(strFolder, "red.png"));
            File.Copy(Files.Data("scan.tif"), Path.Combine(strFolder, "scan.tif"));
            File.Copy(Files.Data("statement.eml"), Path.Combine(strFolder, "statement.eml"));
            File.Copy(Files.Data("quarterly.msg"), Path.Combine(strFolder, "quarterly.msg"));
            using (ZipArchive objZip = ZipFile.Open(Path.Combine(strFolder, "pack.zip"), ZipArchiveMode.Create))
            using (var objWriter = new StreamWriter(objZip.CreateEntry("zipped.txt").Open()))
                objWriter.Write("ZIPPED TEXT INSIDE");
            string strOut = Files.NewFolder();
            Run(strFolder, new[] { "plain.txt", "page.html", "red.png", "scan.tif", "pack.zip", "statement.eml", "quarterly.msg" },
                "fMain|click=cmdSaveAsPdf", "fSaveFilesAsPdf|tbDestinationFolder=" + strOut + "|click=cmdConvert");
            Assert.Contains("PLAIN CONTENT", Pdf.Text(Path.Combine(strOut, "plain.pdf")));
            Assert.Contains("HTML PAGE BODY", Pdf.Text(Path.Combine(strOut, "page.pdf")));
            Assert.Equal(1, Pdf.PageCount(Path.Combine(strOut, "red.pdf")));
            Assert.Equal(2, Pdf.PageCount(Path.Combine(strOut, "scan.pdf")));
            // A zip's and an e-mail's files each to their own PDF, the e-mail's body too.
            Assert.Contains("ZIPPED TEXT INSIDE", Pdf.Text(Path.Combine(strOut, "zipped.pdf")));
            Assert.Contains("EMLHTMLBODY", Pdf.Text(Path.Combine(strOut, "statement.pdf")));
            Assert.Contains("EML ATTACHMENT TEXT", Pdf.Text(Path.Combine(strOut, "doc.pdf")));
            Assert.Contains("ATTACHMENT TEXT CONTENT", Pdf.Text(Path.Combine(strOut, "notes.pdf")));

            // A PDF is copied; the next conversion finds the folder remembered in the dialog, where paper and orientation are chosen.
            string strPdfFolder = NewFolder();
            File.Copy(Path.Combine(strOut, "plain.pdf"), Path.Combine(strPdfFolder, "existing.pdf"));
            File.WriteAllText(Path.Combine(strPdfFolder, "plain.txt"), "PAPER CONTENT");
            Directory.Delete(strOut, true);
            Directory.CreateDirectory(strOut);
            SetValue(Registry.CurrentUser, @"Software\LorsaRix\FPW\UI", "FolderDestinationFolder", strOut);
            Run(strPdfFolder, new[] { "existing.pdf", "plain.txt" }, "fMain|click=cmdSaveAsPdf", "fSaveFilesAsPdf|cboPaperSize=A5|optOrientationLandscape=true|click=cmdConvert");
            Assert.Equal(new[] { "existing.pdf", "plain.pdf" }, Names(strOut));
            Assert.Contains("PLAIN CONTENT", Pdf.Text(Path.Combine(strOut, "existing.pdf")));
            // The paper and orientation chosen there: A5 landscape.
            var objReader = new iTextSharp.text.pdf.PdfReader(Path.Combine(strOut, "plain.pdf"));
            Assert.Equal(new[] { 595f, 420f }, new[] { objReader.GetPageSize(1).Width, objReader.GetPageSize(1).Height });
            objReader.Close();
        }

        [Fact]
        public void CombineWritesTheNamedPdfOfOneFileOrOfSeveral()
        {
            string strFolder = NewFolder("first.txt", "second.txt", "third.txt");
            string strOut = Files.NewFolder();
            Run(strFolder, new[] { "first.txt" }, "fMain|click=cmdCombineToOnePdf", "fSaveFilesAsPdf|tbDestinationFolder=" + Path.Combine(strOut, "One.pdf") + "|click=cmdConvert");
            Assert.Contains("FIRST CONTENT", Pdf.Text(Path.Combine(strOut, "One.pdf")));

            // The queue: third moved up, first moved down, second deleted, then combined in that order.
            Run(strFolder, new[] { "first.txt", "second.txt", "third.txt" },
                "fMain|lvFiles=third.txt|click=cmdUp", "fMain|lvFiles=first.txt|click=cmdDown", "fMain|lvFiles=second.txt|click=cmdDelete",
                "fMain|click=cmdCombineToOnePdf", "fSaveFilesAsPdf|tbDestinationFolder=" + Path.Combine(strOut, "All.pdf") + "|click=cmdConvert");
            string strText = Pdf.Text(Path.Combine(strOut, "All.pdf"));
            Assert.Matches("(?s)THIRD CONTENT.*FIRST CONTENT", strText);
            Assert.DoesNotContain("SECOND CONTENT", strText);

            // Nothing to combine with every row unchecked (the header's check box), or the list cleared; with all
            // checked again, the export dialog opens.
            List<string> lstWindows = Run(strFolder, new[] { "first.txt" }, "fMain|lblFolderName=true|lblFolderName=false|click=cmdCombineToOnePdf",
                "fMain|lblFolderName=true|click=cmdCombineToOnePdf", "fSaveFilesAsPdf|click=cmdCancel", "fMain|click=cmdClearList", "fMain|click=cmdCombineToOnePdf");
            Assert.Single(lstWindows, w => w.StartsWith("fSaveFilesAsPdf|"));
            // Only the checked row of two is combined.
            Run(strFolder, new[] { "first.txt", "second.txt" }, "fMain|checked.lvFiles=first.txt|click=cmdCombineToOnePdf",
                "fSaveFilesAsPdf|tbDestinationFolder=" + Path.Combine(strOut, "Checked.pdf") + "|click=cmdConvert");
            Assert.DoesNotContain("SECOND CONTENT", Pdf.Text(Path.Combine(strOut, "Checked.pdf")));

            // A click on the name column's header sorts the list by name: third (added first) comes last.
            Run(strFolder, new[] { "third.txt", "first.txt", "second.txt" }, "fMain|column.lvFiles=0",
                "fMain|click=cmdCombineToOnePdf", "fSaveFilesAsPdf|tbDestinationFolder=" + Path.Combine(strOut, "Sorted.pdf") + "|click=cmdConvert");
            Assert.Matches("(?s)FIRST CONTENT.*SECOND CONTENT.*THIRD CONTENT", Pdf.Text(Path.Combine(strOut, "Sorted.pdf")));
        }

        [Fact]
        public void TheContextMenuConvertsTheSelectedRow()
        {
            string strFolder = NewFolder("first.txt", "second.txt");
            string strPdf = Path.Combine(Files.NewFolder(), "Row.pdf");
            Run(strFolder, new[] { "first.txt", "second.txt" }, "fMain|lvFiles=second.txt|click=ConvertToPDFToolStripMenuItem", "DialogForm|fileNameComboBox=" + strPdf + "|click=Save");
            Assert.Equal("SECOND CONTENT", Pdf.Text(strPdf).Trim());
        }

        [Fact]
        public void SettingsKeepExemptionsAndProfilesThatTheConversionApplies()
        {
            string strFolder = NewFolder("secret.txt");
            string strTemplates = LorsaRix.FileToPDFHelper.mGlobal.GetTemplatesFolder().Replace('\\', '/');
            string strProfile = "Stamp" + Guid.NewGuid().ToString("N").Substring(0, 8);
            int intExit;
            // New profiles (their name asked first), an exempted extension, page numbers and one PDF an e-mail, saved.
            RunProgram(new[] { "frmNag|click=Continue", "fMain|click=cmdSettings",
                "fSettings|tabMain=Exemptions|txtNewExtension=.log|click=cmdAddNewExtension",
                "fSettings|tabMain=Watermark|click=cbNewWatermark", "New Profile|Profile1=" + strProfile + "|click=OK", "frmWatermark|tbTexts=SECRET STAMP|click=cmdSave",
                "fSettings|tabMain=Security|click=cbNewSecurity", "New Profile|Profile1=" + strProfile + "|click=OK", "frmSecurity|chkRequireOpenPassword=true|tbOpenPassword=open123|click=cmdSave",
                "fSettings|tabMain=PDF Options|chkAddPageNumber=true", "fSettings|tabMain=Others|optMsgOnePDF=true|optZipOnePDF=true|click=cmdSave", "fMain|close=" }, out intExit);
            Assert.Contains(".log", FileToPdfConverterTests.Setting("Extensions"));
            Assert.Equal("-1", FileToPdfConverterTests.Setting("intAddPageNumber"));
            Assert.Equal("1", FileToPdfConverterTests.Setting("intMSGChoice"));
            Assert.True(File.Exists(strTemplates + strProfile + ".sprofile"));

            // Both profiles chosen in the export dialog: the PDF opens with the password and shows the watermark.
            string strOut = Files.NewFolder();
            Run(strFolder, new[] { "secret.txt" }, "fMain|click=cmdSaveAsPdf",
                "fSaveFilesAsPdf|tbDestinationFolder=" + strOut + "|cboTemplatesWatermark1=" + strProfile + "|cboTemplatesSecurity1=" + strProfile + "|click=cmdConvert");
            Assert.True(Pdf.NeedsPassword(Path.Combine(strOut, "secret.pdf"), "open123"));
            Assert.Contains("SECRET STAMP", Pdf.Text(Path.Combine(strOut, "secret.pdf"), "open123"));
            // A zip of two files, alone and listed with another file, becomes one PDF named after it.
            using (ZipArchive objZip = ZipFile.Open(Path.Combine(strFolder, "pack.zip"), ZipArchiveMode.Create))
            {
                objZip.CreateEntryFromFile(Path.Combine(strFolder, "secret.txt"), "one.txt");
                using (var objWriter = new StreamWriter(objZip.CreateEntry("two.txt").Open()))
                    objWriter.Write("SECOND ZIPPED TEXT");
            }
            foreach (string[] arrFiles in new[] { new[] { "pack.zip" }, new[] { "secret.txt", "pack.zip" } })
            {
                strOut = Files.NewFolder();
                Run(strFolder, arrFiles, "fMain|click=cmdSaveAsPdf", "fSaveFilesAsPdf|tbDestinationFolder=" + strOut + "|click=cmdConvert");
                string strZipped = Pdf.Text(Path.Combine(strOut, "pack.pdf"), "open123");
                Assert.Contains("SECRET CONTENT", strZipped);
                Assert.Contains("SECOND ZIPPED TEXT", strZipped);
            }

            // The watermark profile edited, then both profiles deleted with the exemption.
            RunProgram(new[] { "frmNag|click=Continue", "fMain|click=cmdSettings",
                "fSettings|tabMain=Watermark|lbTemplatesWatermark=" + strProfile + "|click=cbEditWatermark", "frmWatermark|tbTexts=EDITED STAMP|click=cmdSave",
                "fSettings|tabMain=Others|optZipPortfolio=true|click=cmdSave", "fMain|close=" }, out intExit);
            Assert.Contains("EDITED STAMP", File.ReadAllText(strTemplates + strProfile + ".wprofile"));
            // With zips as a portfolio, the zip alone and beside another file becomes a cover note holding its files, finished as the others.
            foreach (string[] arrFiles in new[] { new[] { "pack.zip" }, new[] { "secret.txt", "pack.zip" } })
            {
                strOut = Files.NewFolder();
                Run(strFolder, arrFiles, "fMain|click=cmdSaveAsPdf", "fSaveFilesAsPdf|tbDestinationFolder=" + strOut + "|click=cmdConvert");
                Assert.Equal(arrFiles.Select(f => Path.ChangeExtension(f, ".pdf")).OrderBy(n => n, StringComparer.Ordinal), Names(strOut));
                Assert.Equal(new[] { "one.txt", "two.txt" }, Pdf.EmbeddedFiles(Path.Combine(strOut, "pack.pdf"), "open123").OrderBy(n => n, StringComparer.Ordinal));
                string strPortfolio = Pdf.Text(Path.Combine(strOut, "pack.pdf"), "open123");
                Assert.Contains("Page 1 of", strPortfolio);
                Assert.Contains("EDITED STAMP", strPortfolio);
            }
            RunProgram(new[] { "frmNag|click=Continue", "fMain|click=cmdSettings",
                "fSettings|tabMain=Watermark|lbTemplatesWatermark=" + strProfile + "|click=cbRemoveWatermark",
                "fSettings|tabMain=Security|lbTemplatesSecurity=" + strProfile + "|click=cbRemoveSecurity",
                "fSettings|tabMain=Exemptions|lbExtensions=.log|click=cmdRemoveExtensions", "fSettings|click=cmdSave", "fMain|close=" }, out intExit);
            Assert.False(File.Exists(strTemplates + strProfile + ".wprofile"));
            Assert.False(File.Exists(strTemplates + strProfile + ".sprofile"));
            Assert.DoesNotContain(".log", FileToPdfConverterTests.Setting("Extensions"));
        }

        [Fact]
        public void TheHelpMenuOpensAboutAndLicenceAndTheLayoutIsKept()
        {
            string strFolder = NewFolder("aa.txt", "bbbbbb.txt");
            Directory.CreateDirectory(Path.Combine(strFolder, "more"));
            File.WriteAllText(Path.Combine(strFolder, "more", "cccccccccccc.txt"), "CCCCCCCCCCCC CONTENT");
            string strUI = @"Software\LorsaRix\FPW\UI";
            foreach (string[] arrValue in new[] { new[] { "Form_Width", "900" }, new[] { "Form_Height", "600" }, new[] { "Col_Type", "123" }, new[] { "SortingColumnName", "Col_Size" }, new[] { "SortingColumnOrder", "< " } })
                SetValue(Registry.CurrentUser, strUI, arrValue[0], arrValue[1]);
            int intExit;
            List<string> lstWindows = RunProgram(new[] { "frmNag|click=Continue", "fMain|click=AboutToolStripMenuItem", "frmAbout|close=",
                "fMain|click=LicenseInformationToolStripMenuItem", "frmRegistration|close=",
                "fMain|click=cmdAddFiles", "DialogForm|fileNameComboBox=\"" + Path.Combine(strFolder, "aa.txt") + "\" \"" + Path.Combine(strFolder, "bbbbbb.txt") + "\"|click=Open",
                "fMain|log=|click=cmdAddFolders", "Browse For Folder|selectedPath=" + Path.Combine(strFolder, "more") + "|click=OK", "fMain|log=", "fMain|close=" }, out intExit);
            Assert.Contains(lstWindows, w => w.StartsWith("frmAbout|") && w.Contains("Trial version: 14 days left"));
            Assert.Contains(lstWindows, w => w.StartsWith("frmRegistration|Register lorsaRix AnyFileToPdf|"));
            // Files added by name or by folder fall into the kept order, largest first.
            string[] arrLists = lstWindows.Where(w => w.StartsWith("fMain|") && w.Contains("; ")).ToArray();
            Assert.Matches("bbbbbb\\.txt; .* / aa\\.txt; ", arrLists[0]);
            Assert.Matches("cccccccccccc\\.txt; .* / bbbbbb\\.txt; .* / aa\\.txt; ", arrLists[1]);
            // The window's size, columns and sort, restored at the start, are saved again as they were.
            foreach (string[] arrValue in new[] { new[] { "Form_Width", "900" }, new[] { "Form_Height", "600" }, new[] { "Col_Type", "123" }, new[] { "SortingColumnName", "Col_Size" }, new[] { "SortingColumnOrder", "< " } })
                Assert.Equal(arrValue[1], FileToPdfConverterTests.Setting(arrValue[0], strUI));
        }

        [Fact]
        public void AfterItsTrialTheFreeEditionListsTenFilesABatch()
        {
            string[] arrFiles = Enumerable.Range(1, 12).Select(i => "file" + i.ToString("00") + ".txt").ToArray();
            string strFolder = NewFolder(arrFiles);
            // The program's own record of its first start, 15 days ago.
            SetValue(Registry.CurrentUser, @"Software\LorsaRix\FPW", "strLicenseXML", "<tblReg><Data><license>" + DateTime.Today.AddDays(-15).ToString("yyyy-MM-dd") + "</license><key /></Data></tblReg>");
            string strOut = Files.NewFolder();
            List<string> lstWindows = Run(strFolder, arrFiles, "MessageBoxForm|click=No", "fMain|click=cmdSaveAsPdf", "fSaveFilesAsPdf|tbDestinationFolder=" + strOut + "|click=cmdConvert");
            Assert.Contains(lstWindows, w => w.Contains("the free edition converts 10 files at a time"));
            Assert.Equal(arrFiles.Take(10).Select(f => Path.ChangeExtension(f, ".pdf")), Names(strOut));
        }

        [Fact]
        public void FilesAddedByFolderOrDroppedAreListedWithTheirDetails()
        {
            string strFolder = NewFolder("one.txt", "skip.xyz");
            Directory.CreateDirectory(Path.Combine(strFolder, "sub"));
            File.WriteAllText(Path.Combine(strFolder, "sub", "deep.txt"), "DEEP");
            int intExit;
            List<string> lstWindows = RunProgram(new[] { "frmNag|click=Continue", "fMain|click=cmdAddFolders",
                "Browse For Folder|selectedPath=" + strFolder + "|click=OK", "fMain|log=|click=cmdClearList",
                "fMain|drop.lvFiles=" + string.Join(";", Path.Combine(strFolder, "one.txt"), Path.Combine(strFolder, "skip.xyz"), Path.Combine(strFolder, "sub")) + "|log=",
                "fMain|close=" }, out intExit);
            string[] arrLists = lstWindows.Where(w => w.StartsWith("fMain|") && w.Contains("; ")).ToArray();
            // The folder's own supported files: name, size, type, created, modified, folder.
            Assert.Matches("^fMain\\|[^|]*\\|one\\.txt; \\d+\\.\\d\\d bytes; TXT File; [^;]+; [^;]+; " + strFolder + "/$", arrLists[0]);
            // Dropped: the supported file, and the files of a dropped folder.
            Assert.Contains("one.txt; ", arrLists[1]);
            Assert.Contains("deep.txt; ", arrLists[1]);
            Assert.DoesNotContain("skip.xyz", arrLists[1]);
        }
    }
}
