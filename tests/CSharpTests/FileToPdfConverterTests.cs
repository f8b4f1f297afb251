using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.IO.Compression;
using System.IO.Pipes;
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

        /// <summary>A value the converter wrote under its settings key (read through a key closed again, so not cached).</summary>
        internal static string Setting(string strName, string strKey = @"Software\LorsaRix\FPW")
        {
            using (RegistryKey objKey = Registry.CurrentUser.OpenSubKey(strKey)) return objKey?.GetValue(strName) as string;
        }

        /// <summary>The draft that the Outlook stand-in keeps for the new mail with this subject (or one that starts so, with an empty end).</summary>
        private static string Draft(string strSubject, string strEnd = "\r\n")
        {
            string strDrafts = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Outlook", "Personal Folders", "Drafts");
            return Directory.GetFiles(strDrafts, "*.eml").Select(File.ReadAllText).Single(t => t.Contains("Subject: " + strSubject + strEnd));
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
            Assert.False(File.Exists(strPdf + ".tmp"));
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

        [Fact]
        public void AppendAddsTheFilesToTheChosenPdfAndRefusesAPdfInUse()
        {
            string strFolder = NewFolder();
            string strExisting = Path.Combine(strFolder, "ledger.pdf");
            Convert(new string[0], TextFile(strFolder, "ledger.txt", "LEDGER FIRST PAGE"), "1");
            string[] arrPick = { "DialogForm|fileNameComboBox=" + strExisting + "|click=Open" };
            Convert(arrPick, TextFile(strFolder, "entry1.txt", "ENTRY ONE TEXT"), "3");
            Convert(arrPick, TextFile(strFolder, "entry2.txt", "ENTRY TWO TEXT"), TextFile(strFolder, "entry3.txt", "ENTRY THREE TEXT"), "3");
            Assert.Equal(4, Pdf.PageCount(strExisting));
            Assert.Matches("LEDGER FIRST PAGE[\\s\\S]*ENTRY ONE TEXT[\\s\\S]*ENTRY TWO TEXT[\\s\\S]*ENTRY THREE TEXT", Pdf.Text(strExisting));

            // A PDF that cannot be opened for writing (immutable, so even for root) is in use: the
            // automation service is told, and the PDF stays as it was.
            System.Diagnostics.Process.Start("chattr", "+i \"" + strExisting + "\"").WaitForExit();
            try
            {
                using (var objService = new PipeListener("LorsaRix.FPW"))
                {
                    Convert(arrPick, TextFile(strFolder, "late.txt", "LATE ENTRY TEXT"), "3");
                    Assert.Contains("The chosen PDF file '" + strExisting + "' is already in used by another process. Close the program using it and try again.|", objService.Messages);
                }
                Assert.Equal(4, Pdf.PageCount(strExisting));
            }
            finally
            {
                System.Diagnostics.Process.Start("chattr", "-i \"" + strExisting + "\"").WaitForExit();
            }
        }

        [Fact]
        public void EmailAsPdfOpensAMailWithAPdfEachOneMergedPdfOrAPortfolio()
        {
            string strFolder = NewFolder();
            string[] arrFiles = { TextFile(strFolder, "invoice7.txt", "INVOICE SEVEN"), TextFile(strFolder, "receipt7.txt", "RECEIPT SEVEN") };
            Convert(new string[0], arrFiles.Concat(new[] { "4" }).ToArray());
            string strMail = Draft("Emailing: invoice7.pdf, receipt7.pdf");
            Assert.Contains("filename=\"invoice7.pdf\"", strMail);
            Assert.Contains("filename=\"receipt7.pdf\"", strMail);

            new cSettings { intEmailChoice = 1, EmailOnePDFName = "Bundle7" }.WriteSettings();
            Convert(new string[0], arrFiles.Concat(new[] { "4" }).ToArray());
            Assert.Contains("filename=\"Bundle7.pdf\"", Draft("Emailing: Bundle7.pdf"));

            new cSettings { intEmailChoice = 2, EmailPortfolioName = "Folio7" }.WriteSettings();
            Convert(new string[0], arrFiles.Concat(new[] { "4" }).ToArray());
            Assert.Contains("filename=\"Folio7.pdf\"", Draft("Emailing: Folio7.pdf"));

            // A message alone is sent with the PDFs of its attachments.
            string strMsg = Path.Combine(strFolder, "quarterly.msg");
            File.Copy(Files.Data("quarterly.msg"), strMsg);
            Convert(new string[0], strMsg, "4");
            Assert.Contains("filename=\"notes.pdf\"", Draft("Emailing: quarterly.pdf, ", ""));
        }

        [Fact]
        public void AutomaticPdfOfAFileInAWatchedFolderGoesToItsOutputFolder()
        {
            string strFolder = NewFolder();
            string strWatched = Directory.CreateDirectory(Path.Combine(strFolder, "Inbox")).FullName;
            string strOutput = Directory.CreateDirectory(Path.Combine(strFolder, "Outbox")).FullName;
            var objSettings = new cSettings { intNamingScheme = 1 };
            objSettings.objAutomationList.dicList.Add(strWatched, new cAutomation { SourceFolder = strWatched, OutputFolder = strOutput, IsActive = true });
            objSettings.WriteSettings();
            Convert(new string[0], TextFile(strWatched, "order.txt", "AUTOMATIC ORDER TEXT"), "6");
            Assert.Contains("AUTOMATIC ORDER TEXT", Pdf.Text(Path.Combine(strOutput, "order.txt.pdf")));

            List<string> lstWindows = Convert(new string[0], TextFile(strFolder, "stray.txt", "STRAY TEXT"), "6");
            Assert.Empty(lstWindows);
            Assert.Equal(new[] { "order.txt.pdf" }, Directory.GetFiles(strOutput).Select(Path.GetFileName));
            Assert.False(File.Exists(Path.Combine(strFolder, "stray.pdf")));

            // An e-mail's attachments are converted beside it.
            File.Copy(Files.Data("statement.eml"), Path.Combine(strWatched, "statement.eml"));
            Convert(new string[0], Path.Combine(strWatched, "statement.eml"), "6");
            Assert.Contains("EML ATTACHMENT TEXT", Pdf.Text(Path.Combine(strOutput, "doc.pdf")));
        }

        [Fact]
        public void AFolderIsQueuedWithoutBannedFilesWithItsSubfoldersByTheSettingAndTitlePages()
        {
            string strFolder = NewFolder();
            string strSource = Directory.CreateDirectory(Path.Combine(strFolder, "Reports", "Annex")).Parent.FullName;
            TextFile(strSource, "summary.txt", "SUMMARY TEXT");
            TextFile(strSource, "notes.txt", "NOTES TEXT");
            TextFile(strSource, "setup.bat", "BATCH COMMANDS");
            TextFile(Path.Combine(strSource, "Annex"), "annex.txt", "ANNEX TEXT");
            string strCombined = Path.Combine(strFolder, "Reports.pdf");
            string[] arrSave = { "DialogForm|fileNameComboBox=" + strCombined + "|click=Save" };

            new cSettings { intIncludeSubFolders = -1, intInsertFolderTitlePage = -1 }.WriteSettings();
            Convert(arrSave, strSource, "2");
            string strText = Pdf.Text(strCombined);
            Assert.Matches("Folder: Reports[\\s\\S]*SUMMARY TEXT[\\s\\S]*Folder: Annex[\\s\\S]*ANNEX TEXT", strText);
            Assert.Contains("NOTES TEXT", strText);
            Assert.DoesNotContain("BATCH COMMANDS", strText);

            File.Delete(strCombined);
            new cSettings().WriteSettings();
            Convert(arrSave, strSource, "2");
            strText = Pdf.Text(strCombined);
            Assert.Contains("NOTES TEXT", strText);
            Assert.DoesNotContain("ANNEX TEXT", strText);
            Assert.DoesNotContain("Folder:", strText);
        }

        [Fact]
        public void SettingsLoadAndSaveEveryTabAndTheWatchedFoldersStartOrStopTheService()
        {
            string strFolder = NewFolder();
            string strRunKey = @"SOFTWARE\Microsoft\Windows\CurrentVersion\Run";
            // Windows always has the Run key; a fresh Mono registry does not.
            Registry.CurrentUser.CreateSubKey(strRunKey).Close();
            new cSettings { intMSGChoice = 2, intTiFFChoice = 1, intEmailChoice = 1, EmailOnePDFName = "Binder", intNamingScheme = 3, DateFormatToUse = "yyyy-MM-dd", intAddPageNumber = -1, intShowContextMenuEmailPDF = 0, intPaperOrientation = 1 }.WriteSettings();
            string strWatched = Directory.CreateDirectory(Path.Combine(strFolder, "In")).FullName;
            string strOutput = Directory.CreateDirectory(Path.Combine(strFolder, "Out")).FullName;
            string strOther = Directory.CreateDirectory(Path.Combine(strFolder, "Other")).FullName;
            try
            {
                Convert(new[]
                {
                    "frmSettings|TabControl1=Auto PDF|chkEnableAutomation=true|click=cmdAdd",
                    "frmNewFolder|tbSourceFolder=" + strWatched + "|tbOutputFolder=" + strWatched + "|click=cmdSave",
                    "frmNewFolder|wait=cannot be the same|tbOutputFolder=" + strOutput + "|txtNewExtension=txt|click=cmdAddNewExtension",
                    "frmNewFolder|click=cmdSave",
                    "frmSettings|lvFolders=" + strWatched + "|click=cmdEdit",
                    "frmNewFolder|tbOutputFolder=" + strOther + "|click=cmdSave",
                    "frmSettings|click=cmdSave",
                }, "5");
                Assert.Equal("2|1|1|Binder|3|yyyy-MM-dd|-1|0|1", string.Join("|", new[] { "intMSGChoice", "intTiFFChoice", "intEmailChoice", "EmailOnePDFName", "intNamingScheme", "DateFormatToUse", "intAddPageNumber", "intShowContextMenuEmailPDF", "intPaperOrientation" }.Select(n => Setting(n))));
                Assert.Equal(strWatched + "\ttxt\t" + strOther + "\t-1", Setting("AutomationsList"));
                Assert.Equal(Path.Combine(Programs.BinFolder, "LorsaRix.FileToPDFAutomation.exe"), Setting("LorsaRixPDFAutomationService", strRunKey));
            }
            finally
            {
                // The service that Save started answers on its pipe; it is told to end.
                using (var objPipe = new NamedPipeClientStream(".", "LorsaRix.FPW", PipeDirection.Out))
                {
                    objPipe.Connect(30000);
                    using (var objWriter = new StreamWriter(objPipe)) objWriter.WriteLine("SHUTDOWN|");
                }
            }

            System.Threading.Thread.Sleep(3000);
            using (var objService = new PipeListener("LorsaRix.FPW"))
            {
                Convert(new[] { "frmSettings|TabControl1=Auto PDF|chkEnableAutomation=false|lvFolders=" + strWatched + "|click=cmdRemove", "MessageBoxForm|click=Yes", "frmSettings|click=cmdSave" }, "5");
                Assert.Equal(new[] { "SHUTDOWN|", "UPDATE_SETTINGS|" }, objService.Messages);
            }
            Assert.Equal("", Setting("AutomationsList"));
            Assert.Null(Setting("LorsaRixPDFAutomationService", strRunKey));
        }

        [Fact]
        public void WatermarkAndSecurityProfilesAreMadeInSettingsUsedInTheDialogAndRemoved()
        {
            string strFolder = NewFolder();
            string strTemplates = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "LorsaRix PDF Converter", "Templates");
            Convert(new[]
            {
                "frmSettings|TabControl1=Watermark|click=cbNewWatermark",
                "frmWatermark|tbTemplateName=Stamp|optText=true|tbTexts=STAMPED COPY|cboSize=40|click=cmdSave",
                "frmSettings|TabControl1=Security|click=cbNewSecurity",
                "frmSecurity|tbTemplateName=Locked|chkRequireOpenPassword=true|tbOpenPassword=pw-locked|click=cmdSave",
                "frmSettings|click=cmdExit",
            }, "5");
            Assert.True(File.Exists(Path.Combine(strTemplates, "Stamp.wprofile")));
            Assert.True(File.Exists(Path.Combine(strTemplates, "Locked.sprofile")));

            // An edit saved with the size emptied is refused, and the profile stays as it was.
            Convert(new[]
            {
                "frmSettings|TabControl1=Watermark|lbTemplatesWatermark=Stamp|click=cbEditWatermark",
                "frmWatermark|cboSize=|click=cmdSave|click=cmdExit",
                "frmSettings|click=cmdExit",
            }, "5");
            Assert.Contains("<SIZE>40</SIZE>", File.ReadAllText(Path.Combine(strTemplates, "Stamp.wprofile")));

            Convert(new[]
            {
                "frmShellOptions|wait=memo.txt|optSingleSameFolder=true|click=cmdWatermark",
                "frmWatermark|cboTemplates=Stamp|click=cmdSave",
                "frmShellOptions|click=cmdSecurity",
                "frmSecurity|cboTemplates=Locked|click=cmdSave",
                "frmShellOptions|click=cmdSave",
            }, TextFile(strFolder, "memo.txt", "MEMO BODY TEXT"), "0");
            Assert.Contains("STAMPED COPY", Pdf.Text(Path.Combine(strFolder, "memo.pdf"), "pw-locked"));

            Convert(new[]
            {
                "frmSettings|TabControl1=Watermark|lbTemplatesWatermark=Stamp|click=cbRemoveWatermark",
                "frmSettings|TabControl1=Security|lbTemplatesSecurity=Locked|click=cbRemoveSecurity",
                "frmSettings|click=cmdExit",
            }, "5");
            Assert.Empty(Directory.GetFiles(strTemplates));
        }

        [Fact]
        public void CheckForANewVersionOffersANewerOneOrSaysThereIsNone()
        {
            NewFolder();
            using (new FeedServer("1001|2026-12-01|1.0.0.1|Faster merging"))
            {
                List<string> lstWindows = Convert(new[] { "frmSettings|click=chkNewUpdate", "frmUpdates|click=cmdNo", "frmSettings|click=cmdExit" }, "5");
                Assert.Contains("Build: 1.0.0.1 Date: 2026-12-01", lstWindows.Single(w => w.StartsWith("frmUpdates|")));
            }
            using (new FeedServer("1000|2026-12-01|1.0.0.0|"))
            {
                List<string> lstWindows = Convert(new[] { "frmSettings|click=chkNewUpdate", "frmSettings|click=cmdExit" }, "5");
                Assert.Contains(lstWindows, w => w.Contains("No version newer than (1.0.0.0) released yet!"));
                Assert.DoesNotContain(lstWindows, w => w.StartsWith("frmUpdates|"));
            }
        }
    }
}
