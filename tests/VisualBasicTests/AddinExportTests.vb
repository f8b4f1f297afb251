Imports System.IO
Imports Microsoft.Win32
Imports PeldeNor.EmailToPDFHelper
Imports TestHelpers
Imports Xunit

' Part 003's commands that make PDFs, clicked in the example host: the add-in saves the selected (or the folder's)
' e-mails to the temp folder and starts the converter 001 (through the Explorer stand-in), which
' writes the PDFs or answers on the pipe with the files of a new mail. statement.eml holds doc.txt
' and fwd.eml; quarterly.msg holds notes.txt, a mail and a zip.
Public Class AddinExportTests

    Private Shared ReadOnly EML As String = Files.Data("statement.eml")
    Private Shared ReadOnly MSG As String = Files.Data("quarterly.msg")

    ''' <summary>Clicks the control with fresh settings; the Save As or Open dialog is answered with strPdf.</summary>
    Private Shared Function Click(strControl As String, strPdf As String, lstScript As IEnumerable(Of String), ParamArray arrFiles() As String) As AddinTests.HostRun
        Registry.CurrentUser.DeleteSubKeyTree("Software\PeldeNor\DEO", False)
        Dim lstLines As New List(Of String)
        If strPdf <> "" Then lstLines.Add("DialogForm|fileNameComboBox=" & strPdf & "|click=" & If(File.Exists(strPdf), "Open", "Save"))
        If lstScript IsNot Nothing Then lstLines.AddRange(lstScript)
        Return AddinTests.Start(lstLines, {"--click", strControl}.Concat(arrFiles).ToArray())
    End Function

    ''' <summary>The file names in the folder, sorted.</summary>
    Private Shared Function Names(strFolder As String) As String()
        Return Directory.GetFiles(strFolder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal).ToArray()
    End Function

    ''' <summary>The mail windows the run left, as "subject|to|cc|attachments".</summary>
    Private Shared Function Mails(objRun As AddinTests.HostRun) As List(Of String)
        Return objRun.Lines.Where(Function(l) l.StartsWith("inspector|")).Select(Function(l) l.Substring(10)).ToList()
    End Function

    <Fact>
    Public Sub QuickSaveAndQuickForwardUseTheModesOfTheSettings()
        Dim strFolder As String = Files.NewFolder()
        ' The default quick save: the e-mail as PDF with its attachments embedded.
        Click("cmdSaveAsPDF", strFolder & "/Quick.pdf", Nothing, EML)
        Assert.Equal({"doc.txt", "fwd.eml"}, Pdf.EmbeddedFiles(strFolder & "/Quick.pdf").Distinct().OrderBy(Function(n) n).ToArray())
        ' Quick save as set to "without attachments".
        WriteSettingToRegistry("", "intQuickSaveAsPdfDefault", "3")
        AddinTests.Start({"DialogForm|fileNameComboBox=" & strFolder & "/Bare.pdf|click=Save"}, "--click", "cmdSaveAsPDF", EML)
        Assert.Empty(Pdf.EmbeddedFiles(strFolder & "/Bare.pdf"))
        Assert.Contains("EMLHTMLBODY", Pdf.Text(strFolder & "/Bare.pdf"))
        ' Quick forward of two e-mails: the batch dialog (names from the subjects, numbered past the files already there), then one new mail with both PDFs.
        Dim objRun As AddinTests.HostRun = Click("cmdForwardAsPDF", "", {"fBatchExport|optNamingMetadata=true|click=cmdProcess"}, EML, MSG)
        Assert.Matches("^\|\|\|Eml subject line\d*\.pdf;Quarterly report\d*\.pdf$", Mails(objRun).Single())
    End Sub

    <Fact>
    Public Sub SaveAsPdfWritesThePdfsOfEachMode()
        Dim strSaved As String
        Dim Save = Function(strControl As String, lstScript As String()) As String
                       Dim strFolder As String = Files.NewFolder()
                       Click(strControl, strFolder & "/S.pdf", lstScript, EML)
                       Return strFolder
                   End Function

        strSaved = Save("cmdSaveAsSeparatePDFs", Nothing)
        Assert.Equal({"S.pdf", "doc.txt.pdf", "fwd.eml.pdf"}, Names(strSaved & "/S_PDFs"))
        Assert.Contains("EML ATTACHMENT TEXT", Pdf.Text(strSaved & "/S_PDFs/doc.txt.pdf"))

        strSaved = Save("cmdCombineAttachmentsIntoOnePDF", Nothing)
        Assert.Equal({"S.pdf", "S_Attachments.pdf"}, Names(strSaved & "/S_PDFs"))
        Assert.Equal(2, Pdf.PageCount(strSaved & "/S_PDFs/S_Attachments.pdf"))

        strSaved = Save("cmdCombineAllIntoOnePDF", Nothing)
        Assert.Equal(3, Pdf.PageCount(strSaved & "/S.pdf"))
        Assert.Matches("(?s)EMLHTMLBODY.*EML ATTACHMENT TEXT.*FWDINNERBODY", Pdf.Text(strSaved & "/S.pdf"))

        strSaved = Save("cmdSaveAsPDFPortfolio", Nothing)
        Assert.Contains("fwd.eml", Pdf.EmbeddedFiles(strSaved & "/S.pdf"))

        strSaved = Save("cmdSaveAsPdfOriginalAttachments", Nothing)
        Assert.Equal({"S.pdf", "doc.txt", "fwd.eml"}, Names(strSaved & "/S_PDFs"))

        strSaved = Save("cmdSaveAsPdfWithoutAttachments", Nothing)
        Assert.Equal({"S.pdf"}, Names(strSaved))
        Assert.Equal(1, Pdf.PageCount(strSaved & "/S.pdf"))

        ' Attachments only: each to its own PDF, or all in the PDF named, without the e-mail.
        strSaved = Save("cmdSaveAttachmentsToOwnPdfs", Nothing)
        Assert.Equal({"doc.txt.pdf", "fwd.eml.pdf"}, Names(strSaved))
        strSaved = Save("cmdCombineAttachmentsOnlyIntoOnePDF", Nothing)
        Assert.Equal(2, Pdf.PageCount(strSaved & "/S.pdf"))
        Assert.DoesNotContain("EMLHTMLBODY", Pdf.Text(strSaved & "/S.pdf"))

        ' Advanced: the order dialog moves doc.txt after fwd.eml.
        strSaved = Save("cmdCombineAllIntoOnePDFA", {"frmOrder|lvFiles=doc.txt|click=cbDown", "frmOrder|click=cmdSave"})
        Assert.Matches("(?s)EMLHTMLBODY.*FWDINNERBODY.*EML ATTACHMENT TEXT", Pdf.Text(strSaved & "/S.pdf"))
    End Sub

    <Fact>
    Public Sub TheSelectedEmailsAreCombinedIntoOnePdf()
        Dim strFolder As String = ""
        Dim Combine = Function(strControl As String, lstScript As String()) As String
                          strFolder = Files.NewFolder()
                          Click(strControl, strFolder & "/All.pdf", lstScript, EML, MSG)
                          Return Pdf.Text(strFolder & "/All.pdf")
                      End Function

        ' Attachments as pages: both e-mails, then their attachments.
        Assert.Matches("(?s)EMLHTMLBODY.*EML ATTACHMENT TEXT.*PLAINWORLD.*ZIPPED FIGURES TEXT", Combine("cmdCombineSelectedItemsIntoOnePDF", Nothing))
        ' Embedded, outside, none: one page an e-mail.
        Combine("cmdCombineSelectedItemsIntoOnePDF_Embedded", Nothing)
        Assert.Equal(2, Pdf.PageCount(strFolder & "/All.pdf"))
        Assert.Contains("notes.txt", Pdf.EmbeddedFiles(strFolder & "/All.pdf"))
        Combine("cmdCombineSelectedItemsIntoOnePDF_Outside", Nothing)
        Assert.Empty(Pdf.EmbeddedFiles(strFolder & "/All.pdf"))
        Assert.Contains(Names(strFolder & "/All_PDFs"), Function(n) n.EndsWith(" - doc.txt"))
        Combine("cmdCombineSelectedItemsIntoOnePDF_NoAttachments", Nothing)
        Assert.Equal({"All.pdf"}, Names(strFolder))
        Assert.Equal(2, Pdf.PageCount(strFolder & "/All.pdf"))
        ' Advanced: an order dialog for each e-mail; the first one's attachments swapped.
        Assert.Matches("(?s)EMLHTMLBODY.*FWDINNERBODY.*EML ATTACHMENT TEXT.*PLAINWORLD",
                       Combine("cmdCombineSelectedItemsIntoOnePDFA", {"frmOrder|lvFiles=doc.txt|click=cbDown", "frmOrder|click=cmdSave", "frmOrder|click=cmdSave"}))
        ' A PDF Portfolio with each e-mail as MSG file.
        Combine("cmdCombineEmailsIntoPdfPortfolio", {"fCombineAll|optMSG=true|click=cmdContinue"})
        Assert.Contains("Quarterly report.msg", Pdf.EmbeddedFiles(strFolder & "/All.pdf"))
        Assert.Contains("Eml subject line.msg", Pdf.EmbeddedFiles(strFolder & "/All.pdf"))
        ' A PDF Portfolio with each e-mail and its attachments as one continuous PDF.
        Combine("cmdCombineEmailsIntoPdfPortfolio", {"fCombineAll|optCombine=true|click=cmdContinue"})
        Pdf.SaveEmbedded(strFolder & "/All.pdf", "Eml subject line.pdf", strFolder & "/Item.pdf")
        Assert.Matches("(?s)EMLHTMLBODY.*EML ATTACHMENT TEXT", Pdf.Text(strFolder & "/Item.pdf"))
    End Sub

    <Fact>
    Public Sub ForwardAsPdfOpensANewMailWithThePdfs()
        For Each arrCase As String() In {({"cmdForwardAsSeparatePDFs", "Eml subject line|||doc.txt.pdf;fwd.eml.pdf;Eml subject line.pdf"}),
                                         ({"cmdForwardAsPDFWithOriginalAttachments", "Eml subject line|||fwd.eml;doc.txt;Eml subject line.pdf"}),
                                         ({"cmdForwardCombineAttachmentsIntoOnePDF", "Eml subject line|||Eml subject line_Attachments.pdf;Eml subject line.pdf"}),
                                         ({"cmdForwardAsPdfWithoutAttachments", "Eml subject line|||Eml subject line.pdf"})}
            Assert.Equal({arrCase(1)}, Mails(Click(arrCase(0), "", Nothing, EML)))
        Next
        ' Several e-mails combined into one PDF, their attachments beside it; a portfolio.
        Assert.Equal({"|||fwd.eml;doc.txt;Inner mail subject.msg;notes.txt;figures.zip;Eml subject line.pdf"},
                     Mails(Click("cmdForwardCombineSelectedItemsIntoOnePDF_Outside", "", Nothing, EML, MSG)))
        Assert.Equal({"|||Eml subject line.pdf"}, Mails(Click("cmdForwardCombineSelectedItemsIntoPdfPortfolio", "", {"fCombineAll|optCombine=true|click=cmdContinue"}, EML, MSG)))
        ' Several e-mails as separate PDFs: each one's attachment PDFs come with it.
        Dim strMail As String = Mails(Click("cmdForwardAsSeparatePDFs", "", {"fBatchExport|optNamingMetadata=true|click=cmdProcess"}, EML, MSG)).Single()
        Assert.Contains("Eml subject line.pdf # Attachment 1 - doc.txt.pdf;", strMail)
        Assert.Contains("Quarterly report.pdf # Attachment 1 - notes.txt.pdf;", strMail)
        ' The forwarded PDF is kept with the draft.
        Dim strDrafts As String = Environment.GetEnvironmentVariable("HOME") & "/.local/share/Outlook/Personal Folders/Drafts"
        Assert.Contains(Directory.GetFiles(strDrafts), Function(f) File.ReadAllText(f).Contains("filename=""Eml subject line_Attachments.pdf"""))
    End Sub

    <Fact>
    Public Sub AppendAddsTheEmailsToAnExistingPdf()
        Dim strFolder As String = ""
        Dim Append = Function(strControl As String, arrFiles As String()) As String
                         strFolder = Files.NewFolder()
                         Using objStream As New FileStream(strFolder & "/Case.pdf", FileMode.Create)
                             Dim objDocument As New iTextSharp.text.Document()
                             iTextSharp.text.pdf.PdfWriter.GetInstance(objDocument, objStream)
                             objDocument.Open()
                             objDocument.Add(New iTextSharp.text.Paragraph("EXISTING CASE FILE"))
                             objDocument.Close()
                         End Using
                         Click(strControl, strFolder & "/Case.pdf", Nothing, arrFiles)
                         Return strFolder & "/Case.pdf"
                     End Function

        Dim strPdf As String = Append("cmdAddAsPdfPages", {EML, MSG})
        Assert.Matches("(?s)EXISTING CASE FILE.*EMLHTMLBODY.*PLAINWORLD", Pdf.Text(strPdf))
        strPdf = Append("cmdAddAsPdfPagesAndAttachments", {EML})
        Assert.Equal(2, Pdf.PageCount(strPdf))
        Assert.Contains("doc.txt", Pdf.EmbeddedFiles(strPdf))
        strPdf = Append("cmdAddAsAttachmentPdfFile", {EML})
        Assert.Equal(1, Pdf.PageCount(strPdf))
        Assert.Contains("Eml subject line.pdf", Pdf.EmbeddedFiles(strPdf))
        strPdf = Append("cmdAddAsAttachmentMsgFile", {EML})
        Assert.Equal({"Eml subject line.msg"}, Pdf.EmbeddedFiles(strPdf).ToArray())
        strPdf = Append("cmdAddAsOriginalAttachments", {EML})
        Assert.Equal(1, Pdf.PageCount(strPdf))
        Assert.Equal({"doc.txt", "fwd.eml"}, Pdf.EmbeddedFiles(strPdf).OrderBy(Function(n) n).ToArray())
    End Sub

    <Fact>
    Public Sub TheBatchExportDialogNamesThePdfsInTheChosenFolder()
        Dim strFolder As String = Files.NewFolder()
        Click("cmdSaveAsPdfWithoutAttachments", "", {"fBatchExport|txtDestinationFolder=" & strFolder & "|optNamingGeneric=true|txtGenericName=Case|click=cmdProcess"}, EML, MSG)
        Assert.Equal({"Case1.pdf", "Case2.pdf"}, Names(strFolder))
        Assert.Contains("PLAINWORLD", Pdf.Text(strFolder & "/Case2.pdf"))
        ' Named by the e-mails' subjects; separate PDFs in a folder per e-mail.
        strFolder = Files.NewFolder()
        Click("cmdSaveAsSeparatePDFs", "", {"fBatchExport|txtDestinationFolder=" & strFolder & "|optNamingMetadata=true|click=cmdProcess"}, EML, MSG)
        Assert.Equal({"Eml subject line.pdf", "Eml subject line.pdf # Attachment 1 - doc.txt.pdf", "Eml subject line.pdf # Attachment 2 - fwd.eml.pdf"},
                     Names(strFolder & "/Eml subject line_PDFs"))
        Assert.Contains("Quarterly report.pdf", Names(strFolder & "/Quarterly report_PDFs"))
        ' Named by the sender, the subject and the sent date.
        strFolder = Files.NewFolder()
        Registry.CurrentUser.DeleteSubKeyTree("Software\PeldeNor\DEO", False)
        For Each strSetting As String In {"strDefaultNameMail1=Sender Name", "strDefaultNameSeparatorMail=_", "strDefaultNameMail2=Subject", "strDefaultNameSeparatorMail2=_", "strDefaultNameMail3=Sent Date"}
            WriteSettingToRegistry("", strSetting.Split("="c)(0), strSetting.Split("="c)(1))
        Next
        AddinTests.Start({"fBatchExport|txtDestinationFolder=" & strFolder & "|optNamingMetadata=true|click=cmdProcess"}, "--click", "cmdSaveAsPdfWithoutAttachments", EML, MSG)
        Assert.Equal({"Alice Sender_Quarterly report_2024-03-05.pdf", "Dave Eml_Eml subject line_2024-03-05.pdf"}, Names(strFolder))
    End Sub

    ''' <summary>The stored item in the Inbox as the store keeps it (a changed item is written back as MIME).</summary>
    Private Shared Function Stored(strFile As String) As String
        Return File.ReadAllText(Environment.GetEnvironmentVariable("HOME") & "/.local/share/Outlook/Personal Folders/Inbox/" & strFile)
    End Function

    <Fact>
    Public Sub StickyPdfPutsThePdfsOnTheItemAndResetTakesThemOff()
        ' Individual: the text attachment's own PDF (the converter leaves mails and archives as they are).
        Click("cmdStickyPDFRibbon_Individual", "", Nothing, EML)
        Dim strItem As String = Stored("statement.eml")
        Assert.Contains("filename=""doc.pdf""", strItem)
        Assert.Contains("X-Flag-Status: 1", strItem)
        Assert.Contains("X-Billing-Information: DEO", strItem)
        ' Reset on the item as it now is: the PDF, the flag and the mark go.
        Dim strCopy As String = Files.NewFolder() & "/statement.eml"
        File.WriteAllText(strCopy, strItem)
        Click("cmdResetMail", "", Nothing, strCopy)
        strItem = Stored("statement.eml")
        Assert.DoesNotContain("doc.pdf", strItem)
        Assert.DoesNotContain("X-Billing-Information: DEO", strItem)
        Assert.Contains("filename=""doc.txt""", strItem)
        ' The e-mail with its attachments in one PDF.
        Click("cmdStickyPDFRibbon_MergedEmailAttachments", "", Nothing, EML)
        Assert.Contains("filename=""All_Attachments_and_Email", Stored("statement.eml"))
        ' Several items: the batch window, then each item gets its merged attachments.
        Dim objRun As AddinTests.HostRun = Click("cmdStickyPDFRibbon_MergedAttachments", "", {"fBatchStickyPDF|click=cmdProcess"}, EML, MSG)
        Assert.Contains(objRun.Windows, Function(w) w.StartsWith("fBatchStickyPDF|") And w.Contains("You have selected 2 items"))
        Assert.Contains("filename=""All_Attachments(", Stored("statement.eml"))
        Assert.Contains("filename=""All_Attachments(", Stored("quarterly.msg"))
    End Sub

    <Fact>
    Public Sub TheFolderMenuSavesOrCombinesEveryItemOfTheFolder()
        Dim strFolder As String = Files.NewFolder()
        Click("cmdSaveAsPdfWithoutAttachments_F", "", {"fBatchExport|txtDestinationFolder=" & strFolder & "|optNamingMetadata=true|click=cmdProcess"}, "--folder", EML, MSG)
        Assert.Equal({"Eml subject line.pdf", "Quarterly report.pdf"}, Names(strFolder))
        ' The folder's items in one PDF, their attachments embedded.
        strFolder = Files.NewFolder()
        Click("cmdCombineSelectedItemsIntoOnePDF_F_Embedded", strFolder & "/Folder.pdf", Nothing, "--folder", EML, MSG)
        Assert.Equal(2, Pdf.PageCount(strFolder & "/Folder.pdf"))
        Assert.Contains("notes.txt", Pdf.EmbeddedFiles(strFolder & "/Folder.pdf"))
        Assert.Contains("doc.txt", Pdf.EmbeddedFiles(strFolder & "/Folder.pdf"))
        ' Separate PDFs: a mail without attachments after one with them keeps its PDF in the folder chosen.
        ' It is taken out of the Inbox again: the other folder commands take every item.
        Dim strMail As String = Files.NewFolder() & "/weekly.eml"
        File.WriteAllText(strMail, "From: Gina <gina@example.com>" & vbCrLf & "Subject: Weekly plain" & vbCrLf & "Content-Type: text/plain" & vbCrLf & vbCrLf & "WEEKLY BODY" & vbCrLf)
        strFolder = Files.NewFolder()
        Try
            Click("cmdSaveAsSeparatePDFs_F", "", {"fBatchExport|txtDestinationFolder=" & strFolder & "|optNamingMetadata=true|click=cmdProcess"}, "--folder", EML, strMail)
        Finally
            File.Delete(Environment.GetEnvironmentVariable("HOME") & "/.local/share/Outlook/Personal Folders/Inbox/weekly.eml")
        End Try
        Assert.Contains("Weekly plain.pdf", Names(strFolder))
        Assert.DoesNotContain("Weekly plain.pdf", Names(strFolder & "/Eml subject line_PDFs"))
    End Sub

    <Fact>
    Public Sub AutomaticExportConvertsAndMarksTheItemsOfANewMonitoredFolder()
        Dim strFolder As String = Files.NewFolder()
        Dim strInbox As String = Environment.GetEnvironmentVariable("HOME") & "/.local/share/Outlook/Personal Folders/Inbox"
        Click("cmdAutomaticExport", "", {"fAuto|click=cmdPickFolder", "Browse For Folder|selectedPath=" & strInbox & "|click=OK",
                                         "fAuto|txtDestinationFolder=" & strFolder & "|cboMail1=Subject|click=cmdSave",
                                         "fProcessAllItems|optNew1=true|click=cmdProceed"}, EML, MSG)
        ' Each item in the folder's format (an own PDF each, beside its attachments'), named by its subject, and marked.
        Assert.Contains("EMLHTMLBODY", Pdf.Text(strFolder & "/Eml subject line_PDFs/Eml subject line.pdf"))
        Assert.True(Directory.Exists(strFolder & "/Quarterly report_PDFs"))
        Assert.Contains("X-Billing-Information: SavedAsPDF", Stored("statement.eml"))
        Assert.Contains("X-Billing-Information: SavedAsPDF", Stored("quarterly.msg"))
    End Sub

    <Fact>
    Public Sub AutomaticExportConvertsAMailArrivingInTheMonitoredFolderOnce()
        Dim strFolder As String = Files.NewFolder()
        Dim strMail As String = Files.NewFolder()
        Dim strInbox As String = Environment.GetEnvironmentVariable("HOME") & "/.local/share/Outlook/Personal Folders/Inbox"
        File.WriteAllText(strMail & "/arrived.eml", "From: Gina <gina@example.com>" & vbCrLf & "Subject: Arrived later" & vbCrLf & "Content-Type: text/plain" & vbCrLf & vbCrLf & "ARRIVED BODY" & vbCrLf)
        File.WriteAllText(strMail & "/marked.eml", "From: Gina <gina@example.com>" & vbCrLf & "Subject: Marked before" & vbCrLf & "X-Billing-Information: SavedAsPDF" & vbCrLf & "Content-Type: text/plain" & vbCrLf & vbCrLf & "MARKED BODY" & vbCrLf)
        ' The items already there are left ("Do Nothing"); two mails arrive while the add-in watches the folder.
        ' They are taken out of the Inbox again afterwards: the folder commands of the other tests take every item.
        Try
            AutomaticExportOfArrivingMails(strFolder, strMail, strInbox)
        Finally
            File.Delete(strInbox & "/arrived.eml")
            File.Delete(strInbox & "/marked.eml")
        End Try
    End Sub

    Private Shared Sub AutomaticExportOfArrivingMails(strFolder As String, strMail As String, strInbox As String)
        Click("cmdAutomaticExport", "", {"fAuto|click=cmdPickFolder", "Browse For Folder|selectedPath=" & strInbox & "|click=OK",
                                         "fAuto|txtDestinationFolder=" & strFolder & "|cboMail1=Subject|click=cmdSave",
                                         "fProcessAllItems|copy=" & strMail & "/arrived.eml;" & strInbox & "|copy=" & strMail & "/marked.eml;" & strInbox & "|optNew2=true|click=cmdProceed"}, EML)
        Assert.Contains("ARRIVED BODY", Pdf.Text(strFolder & "/Arrived later.pdf"))
        Assert.Contains("X-Billing-Information: SavedAsPDF", Stored("arrived.eml"))
        ' Neither the mail marked as converted before nor the item left is converted.
        Assert.Equal({"Arrived later.pdf"}, Names(strFolder))
        Assert.Empty(Directory.GetDirectories(strFolder))
    End Sub

    <Fact>
    Public Sub TheUnprocessedItemsCheckConvertsARecentMailLeftUnconverted()
        Dim strFolder As String = Files.NewFolder()
        Dim strMail As String = Files.NewFolder()
        Dim strInbox As String = Environment.GetEnvironmentVariable("HOME") & "/.local/share/Outlook/Personal Folders/Inbox"
        Dim strDate As String = "Date: " & DateTime.UtcNow.ToString("r") & vbCrLf
        File.WriteAllText(strMail & "/missed.eml", "From: Gina <gina@example.com>" & vbCrLf & "Subject: Missed mail" & vbCrLf & strDate & "Content-Type: text/plain" & vbCrLf & vbCrLf & "MISSED BODY" & vbCrLf)
        File.WriteAllText(strMail & "/done.eml", "From: Gina <gina@example.com>" & vbCrLf & "Subject: Done before" & vbCrLf & strDate & "X-Billing-Information: SavedAsPDF" & vbCrLf & "Content-Type: text/plain" & vbCrLf & vbCrLf & "DONE BODY" & vbCrLf)
        ' The items of the new monitored folder are left ("Do Nothing") until the check, a minute after the start, has run.
        Try
            Click("cmdAutomaticExport", "", {"fAuto|click=cmdPickFolder", "Browse For Folder|selectedPath=" & strInbox & "|click=OK",
                                             "fAuto|txtDestinationFolder=" & strFolder & "|cboMail1=Subject|click=cmdSave",
                                             "fProcessAllItems|optNew2=true|sleep=62000|click=cmdProceed"}, "--timeout", "200", strMail & "/missed.eml", strMail & "/done.eml", EML)
            ' Only the recent item not marked yet: neither the one marked before nor the one older than a week.
            Assert.Equal({"Missed mail.pdf"}, Names(strFolder))
            Assert.Contains("X-Billing-Information: SavedAsPDF", Stored("missed.eml"))
        Finally
            File.Delete(strInbox & "/missed.eml")
            File.Delete(strInbox & "/done.eml")
        End Try
    End Sub

    ''' <summary>
    ''' Attaches the file to a new mail with the settings given as "name=value"; returns the mail as Drafts keeps
    ''' it (the add-in saves it for the converter's answer), or "" when nothing saved it.
    ''' </summary>
    Private Shared Function Attach(arrSettings As String(), lstScript As IEnumerable(Of String), strFile As String) As String
        Registry.CurrentUser.DeleteSubKeyTree("Software\PeldeNor\DEO", False)
        For Each strSetting As String In arrSettings
            WriteSettingToRegistry("", strSetting.Split("="c)(0), strSetting.Split("="c)(1))
        Next
        Dim strDrafts As String = Environment.GetEnvironmentVariable("HOME") & "/.local/share/Outlook/Personal Folders/Drafts"
        Dim datStart As DateTime = DateTime.UtcNow.AddSeconds(-1)
        ' The stand-in's attachment is not a COM object, so the add-in's release of it at the end reports an error (README).
        Dim objRun As AddinTests.HostRun = AddinTests.Start({"frmErrorReport|click=Close"}.Concat(lstScript), "--attach", strFile)
        Assert.All(objRun.Windows.Where(Function(w) w.StartsWith("frmErrorReport|")), Sub(w) Assert.Contains("At Line: 1210 In Function: OutlookItemEventsClass.ProcessBeforeAttachmentAdd", w))
        Dim objDraft As FileInfo = New DirectoryInfo(strDrafts).GetFiles().Where(Function(f) f.LastWriteTimeUtc >= datStart).OrderBy(Function(f) f.LastWriteTimeUtc).LastOrDefault()
        Return If(objDraft Is Nothing, "", File.ReadAllText(objDraft.FullName))
    End Function

    <Fact>
    Public Sub AnAttachmentAddedToAMailIsConvertedAsTheSettingsSay()
        Dim strFolder As String = Files.NewFolder()
        Dim strZip As String = Files.NewFolder() & "/pack.zip"
        File.WriteAllText(strFolder & "/notes.txt", "ADDED NOTES")
        File.WriteAllText(strFolder & "/second.txt", "SECOND NOTES")
        System.IO.Compression.ZipFile.CreateFromDirectory(strFolder, strZip)
        ' Converted at once: its PDF is attached instead.
        Dim strMail As String = Attach({"intConvertNewAttachmentToPdf=0"}, {}, strFolder & "/notes.txt")
        Assert.Contains("filename=""notes.pdf""", strMail)
        Assert.DoesNotContain("notes.txt", strMail)
        ' Asked first; the zip's files combined into one PDF, as chosen in fChooseZip.
        strMail = Attach({"intConvertNewAttachmentToPdf=1", "intConvertZipToPdf=-1", "intZipSaveAsPdfChoice=2"},
                         {"Convert to PDF confirmation|click=Yes", "fChooseZip|optZipOnePDF=true|click=cmdContinue"}, strZip)
        Assert.Contains("filename=""pack.pdf""", strMail)
        Assert.DoesNotContain("pack.zip", strMail)
        ' A mail's attachments each to its own PDF, as chosen in fChooseMsg.
        strMail = Attach({"intConvertNewAttachmentToPdf=0", "intConvertMsgToPdf=-1", "intMsgSaveAsPdfChoice=4"},
                         {"fChooseMsg|optMsgOwnPDFs=true|click=cmdContinue"}, MSG)
        Assert.Contains("filename=""notes.pdf""", strMail)
        Assert.DoesNotContain("filename=""quarterly.msg""", strMail)
    End Sub
End Class
