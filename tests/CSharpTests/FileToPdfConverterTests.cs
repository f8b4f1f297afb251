using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.IO.Compression;
using System.Linq;
using LorsaRix.FileToPDFHelper;
using Microsoft.Win32;
using TestHelpers;
using Xunit;

namespace CSharpTests
{
    /// <summary>
    /// Part 010, the file-to-PDF converter, started with its command line as the automation service
    /// and the Explorer menu start it (quoted paths, then the mode), inside the test harness that logs
    /// its windows and answers them: the trial's nag first, then the Explorer-mode dialog.
    /// </summary>
    public class FileToPdfConverterTests
    {
        private const string CONVERTER = "LorsaRix.FileToPDFProcess.exe";

        /// <summary>Fresh settings (the converter's key emptied) and a new test folder.</summary>
        private static string NewFolder()
        {
            Registry.CurrentUser.DeleteSubKeyTree(@"Software\LorsaRix\FPW", false);
            return Files.NewFolder();
        }

        private static string TextFile(string strFolder, string strName, string strText)
        {
            File.WriteAllText(Path.Combine(strFolder, strName), strText);
            return Path.Combine(strFolder, strName);
        }

        /// <summary>Runs the converter, answering the trial's nag with Continue and then the script.</summary>
        private static List<string> Convert(IEnumerable<string> lstScript, params string[] arrArguments)
        {
            int intExit;
            List<string> lstWindows = Programs.Run(CONVERTER, new[] { "frmNag|click=Continue" }.Concat(lstScript), 120, out intExit, arrArguments);
            Assert.Equal(0, intExit);
            Assert.DoesNotContain(lstWindows, w => w.StartsWith("frmErrorReport"));
            return lstWindows;
        }

        /// <summary>Explorer mode for one file: the dialog, the output choice, Continue.</summary>
        private static List<string> ExplorerMode(string strFile, string strChoice, params string[] arrMoreScript)
        {
            return Convert(new[] { "frmShellOptions|wait=" + Path.GetFileName(strFile) + "|" + strChoice + "=true|click=cmdSave" }.Concat(arrMoreScript), strFile, "0");
        }

        [Fact]
        public void ExplorerModeSavesOneFileWhereTheDialogSendsIt()
        {
            string strFolder = NewFolder();
            string strEml = Path.Combine(strFolder, "statement.eml");
            File.Copy(Files.Data("statement.eml"), strEml);
            ExplorerMode(strEml, "optSingleSameFolder");
            Assert.Contains("EMLHTMLBODY", Pdf.Text(Path.Combine(strFolder, "statement.pdf")));
            // With the default e-mail choice each attachment gets a PDF of its own beside it.
            Assert.Contains("EML ATTACHMENT TEXT", Pdf.Text(Path.Combine(strFolder, "doc.pdf")));
            Assert.Contains("FWDINNERBODY", Pdf.Text(Path.Combine(strFolder, "fwd.eml.pdf")));

            ExplorerMode(TextFile(strFolder, "page.html", "<html><body><p>HTML PAGE BODY</p></body></html>"), "optSingleConvertedSubFolder");
            Assert.Contains("HTML PAGE BODY", Pdf.Text(Path.Combine(strFolder, "Converted", "page.pdf")));

            using (var objBitmap = new Bitmap(40, 30)) objBitmap.Save(Path.Combine(strFolder, "picture.png"), ImageFormat.Png);
            ExplorerMode(Path.Combine(strFolder, "picture.png"), "optSingleXSubFolder");
            Assert.Equal(1, Pdf.PageCount(Path.Combine(strFolder, "picture", "picture.pdf")));

            ExplorerMode(TextFile(strFolder, "notes.txt", "PLAIN TEXT NOTES"), "optSingleCustomFolder", "DialogForm|fileNameComboBox=" + Path.Combine(strFolder, "Chosen.pdf") + "|click=Save");
            Assert.Contains("PLAIN TEXT NOTES", Pdf.Text(Path.Combine(strFolder, "Chosen.pdf")));
        }

        [Fact]
        public void ExplorerModeSplitsAZipAMultipageTiffAndAMessage()
        {
            string strFolder = NewFolder();
            string strZip = Path.Combine(strFolder, "bundle.zip");
            using (ZipArchive objZip = ZipFile.Open(strZip, ZipArchiveMode.Create))
            {
                foreach (string strName in new[] { "first", "second" })
                    using (var objWriter = new StreamWriter(objZip.CreateEntry(strName + ".txt").Open())) objWriter.Write("ZIPPED " + strName.ToUpper() + " TEXT");
            }
            Convert(new[] { "frmShellOptions|wait=bundle.zip|optMultipleSeparatePDFSameFolderZIP=true|click=cmdSave" }, strZip, "0");
            Assert.Contains("ZIPPED FIRST TEXT", Pdf.Text(Path.Combine(strFolder, "first.pdf")));
            Assert.Contains("ZIPPED SECOND TEXT", Pdf.Text(Path.Combine(strFolder, "second.pdf")));

            string strTiff = Path.Combine(strFolder, "scan.tif");
            File.Copy(Files.Data("scan.tif"), strTiff);
            Convert(new[] { "frmShellOptions|wait=scan.tif|optMultipleSeparatePDFSameFolderTIFF=true|click=cmdSave" }, strTiff, "0");
            Assert.Equal(1, Pdf.PageCount(Path.Combine(strFolder, "scan_001.pdf")));
            Assert.Equal(1, Pdf.PageCount(Path.Combine(strFolder, "scan_002.pdf")));

            string strMsg = Path.Combine(strFolder, "quarterly.msg");
            File.Copy(Files.Data("quarterly.msg"), strMsg);
            Convert(new[] { "frmShellOptions|wait=quarterly.msg|optSingleConvertedSubFolder=true|click=cmdSave" }, strMsg, "0");
            Assert.Contains("HTMLWORLD", Pdf.Text(Path.Combine(strFolder, "Converted", "quarterly.pdf")));
            Assert.Contains("ATTACHMENT TEXT CONTENT", Pdf.Text(Path.Combine(strFolder, "Converted", "notes.pdf")));
            Assert.Contains("ZIPPED FIGURES TEXT", Pdf.Text(Path.Combine(strFolder, "Converted", "figures.pdf")));
        }

        [Fact]
        public void ExplorerModeWithSeveralFilesMakesAPdfEachOrOneInTheOrderOfTheList()
        {
            string strFolder = NewFolder();
            string[] arrFiles = new[] { "alpha", "bravo", "charlie" }.Select(n => TextFile(strFolder, n + ".txt", n.ToUpper() + " FILE TEXT")).ToArray();
            Convert(new[] { "frmShellOptions|wait=3 Files In the Queue|optMultipleSeparateConvertedSubFolder=true|click=cmdSave" }, arrFiles.Concat(new[] { "0" }).ToArray());
            Assert.Equal(new[] { "alpha.pdf", "bravo.pdf", "charlie.pdf" }, Directory.GetFiles(Path.Combine(strFolder, "Converted")).Select(Path.GetFileName).OrderBy(n => n));

            // The list is changed before Continue: charlie moved to the top, bravo removed, delta added.
            string strAdded = TextFile(strFolder, "delta.txt", "DELTA FILE TEXT");
            Convert(new[]
            {
                "frmShellOptions|wait=3 Files In the Queue|lvFiles=charlie.txt|click=cbUp",
                "frmShellOptions|click=cbUp",
                "frmShellOptions|lvFiles=bravo.txt|click=cbRemove",
                "frmShellOptions|click=cbAdd",
                "DialogForm|fileNameComboBox=" + strAdded + "|click=Open",
                "frmShellOptions|optMultipleOnePDFSameFolder=true|tbOnePDFName=Binder|click=cmdSave",
            }, arrFiles.Concat(new[] { "0" }).ToArray());
            string strText = Pdf.Text(Path.Combine(strFolder, "Binder.pdf"));
            Assert.Matches("CHARLIE FILE TEXT[\\s\\S]*ALPHA FILE TEXT[\\s\\S]*DELTA FILE TEXT", strText);
            Assert.DoesNotContain("BRAVO", strText);
        }

        [Fact]
        public void AWatermarkAndAPasswordChosenInTheDialogAreInThePdf()
        {
            string strFolder = NewFolder();
            Convert(new[]
            {
                "frmShellOptions|wait=memo.txt|optSingleSameFolder=true|click=cmdWatermark",
                "frmWatermark|optText=true|tbTexts=DRAFT COPY|cboSize=40|cboOpacity=50|click=cmdSave",
                "frmShellOptions|click=cmdSecurity",
                "frmSecurity|chkRequireOpenPassword=true|tbOpenPassword=open-memo|click=cmdSave",
                "frmShellOptions|click=cmdSave",
            }, TextFile(strFolder, "memo.txt", "MEMO BODY TEXT"), "0");
            string strPdf = Path.Combine(strFolder, "memo.pdf");
            Assert.True(Pdf.NeedsPassword(strPdf, "open-memo"));
            string strText = Pdf.Text(strPdf, "open-memo");
            Assert.Contains("MEMO BODY TEXT", strText);
            Assert.Contains("DRAFT COPY", strText);
        }

        [Fact]
        public void InstantPdfIsNamedByTheSchemeAndCombineMakesOnePdf()
        {
            string strFolder = NewFolder();
            new cSettings { intNamingScheme = 1 }.WriteSettings();
            Convert(new string[0], TextFile(strFolder, "report.txt", "QUARTERLY REPORT TEXT"), "1");
            Assert.Contains("QUARTERLY REPORT TEXT", Pdf.Text(Path.Combine(strFolder, "report.txt.pdf")));

            string strCombined = Path.Combine(strFolder, "Combined.pdf");
            Convert(new[] { "DialogForm|fileNameComboBox=" + strCombined + "|click=Save" },
                    TextFile(strFolder, "part1.txt", "FIRST PART TEXT"), TextFile(strFolder, "part2.txt", "SECOND PART TEXT"), "2");
            Assert.Equal(2, Pdf.PageCount(strCombined));
            Assert.Matches("FIRST PART TEXT[\\s\\S]*SECOND PART TEXT", Pdf.Text(strCombined));
        }

        [Fact]
        public void AnExpiredTrialShowsTheNagAndExitsWithoutConverting()
        {
            string strFolder = NewFolder();
            string strTrialKey = @"Software\LorsaRix\Licensing\FileToPDFProcess64-V1";
            // Closing the key writes it to the registry that the converter reads.
            using (RegistryKey objKey = Registry.CurrentUser.CreateSubKey(strTrialKey)) objKey.SetValue("TrialStart", DateTime.Today.AddDays(-20).ToString("yyyy-MM-dd"));
            try
            {
                int intExit;
                List<string> lstWindows = Programs.Run(CONVERTER, new[] { "frmNag|click=Exit" }, 120, out intExit, TextFile(strFolder, "late.txt", "LATE TEXT"), "0");
                Assert.Contains("The trial period of lorsaRix FileToPDFProcess64 is over.", lstWindows.Single(w => w.StartsWith("frmNag|")));
                Assert.DoesNotContain(lstWindows, w => w.StartsWith("frmProgress|"));
                Assert.False(File.Exists(Path.Combine(strFolder, "late.pdf")));
            }
            finally
            {
                Registry.CurrentUser.DeleteSubKeyTree(strTrialKey, false);
            }
        }
    }
}
