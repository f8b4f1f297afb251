Imports System.IO
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports PeldeNor.EmailToPDFHelper
Imports TestHelpers
Imports Xunit

' Part 001: the converter process, started with its command line as the add-in's launcher starts
' it (fields encoded with EncodeFriendlyCommandParameter, paths as folder & "\" & name), inside the
' test harness that logs its windows. The e-mails are handed over as the add-in saves them: the
' message as .mht and its attachments in a folder. The test listens on the add-in's pipe.
Public Class ConverterTests
    Private Const CONVERTER As String = "PeldeNor.EmailToPDFProcess.exe"

    Public Class Run
        Public Windows As List(Of String)
        Public Messages As List(Of String)
    End Class

    ''' <summary>Fresh settings (the product's key emptied) and a new test folder with Mail and Out in it.</summary>
    Private Shared Function NewFolder() As String
        Registry.CurrentUser.DeleteSubKeyTree("Software\PeldeNor\DEO", False)
        SettingsDialogTests.ReadStoredSettings()
        Dim strFolder As String = Files.NewFolder()
        Directory.CreateDirectory(strFolder & "/Mail")
        Directory.CreateDirectory(strFolder & "/Out")
        Return strFolder
    End Function

    ''' <summary>Saves a test e-mail as the add-in does; returns its .mht and its attachments folder.</summary>
    Private Shared Function SaveEmail(strFolder As String, strData As String, strName As String, Optional blnSticky As Boolean = False) As String()
        StartRdoSession()
        Dim objItem As Object = objRdoSession.GetMessageFromMsgFile(Files.Data(strData))
        Dim strMht As String = strFolder & "\Mail\" & strName & ".mht"
        objItem.SaveAs(strMht, 10)
        Dim strAttachments As String
        If blnSticky Then
            strAttachments = subSaveAttachmentsToFolderStickyPDF(objItem, strFolder & "\Mail", strName & "_att")
        Else
            strAttachments = subSaveAttachmentsToFolder(objItem, strFolder & "\Mail", strName & "_att")
        End If
        Return {strMht, strAttachments}
    End Function

    Private Shared Function Convert(strCommand As String, Optional lstScript As IEnumerable(Of String) = Nothing) As Run
        Using objPipe As New PipeListener("PeldeNor.EPO")
            Dim intExit As Integer
            Dim objRun As New Run With {.Windows = Programs.Run(CONVERTER, lstScript, 180, intExit, If(strCommand = "", {}, {strCommand}))}
            Assert.Equal(0, intExit)
            Threading.Thread.Sleep(500)
            objRun.Messages = objPipe.Messages
            Assert.DoesNotContain(objRun.Messages, Function(m) m.StartsWith("SHOW_EXCEPTION"))
            Return objRun
        End Using
    End Function

    Private Shared Function Encode(strText As String) As String
        Return EncodeFriendlyCommandParameter(strText)
    End Function

    ''' <summary>The command of one e-mail: source|destination|format|forward|export mode|attachments|advanced|subject|auto|prefix|entry ID|store ID.</summary>
    Private Shared Function SingleCommand(strFolder As String, arrEmail() As String, intMode As Integer, Optional blnForward As Boolean = False) As String
        Return Encode(arrEmail(0)) & "|" & Encode(strFolder & "\Out\Quarterly report") & "|17|" & If(blnForward, 1, 0) & "|" & intMode & "|" &
               Encode(arrEmail(1)) & "|0|Quarterly[WS]report|0||ENTRY-1|STORE-1"
    End Function

    ''' <summary>The lines of the index file a pipe message names.</summary>
    Private Shared Function ReadIndex(strMessage As String, strKind As String) As String
        Assert.StartsWith(strKind & "|", strMessage)
        Return File.ReadAllText(strMessage.Split("|"c)(1).Replace("\", "/"))
    End Function

    <Fact>
    Public Sub OneEmailMergedWithItsAttachmentsIsSavedOrForwarded()
        Dim strFolder As String = NewFolder()
        Dim objRun As Run = Convert(SingleCommand(strFolder, SaveEmail(strFolder, "quarterly.msg", "Quarterly report"), enPDFExportMode.MergeAllAttachmentsAndEmail))
        Dim strPdf As String = strFolder & "/Out/Quarterly report.pdf"
        Assert.Equal(4, Pdf.PageCount(strPdf))
        Assert.Equal({"Email: Quarterly report", "Attachment: notes.txt", "Attachment: Inner mail subject.msg", "Attachment: figures.zip", "figures.txt"}, Pdf.Bookmarks(strPdf))
        Dim strText As String = Pdf.Text(strPdf)
        For Each strExpected As String In {"HTMLWORLD", "ATTACHMENT TEXT CONTENT", "INNERBODY", "ZIPPED FIGURES TEXT"}
            Assert.Contains(strExpected, strText)
        Next
        Assert.Equal("DOC_GENERATED|PDF|" & strFolder & "\Out\Quarterly report.pdf||", objRun.Messages.Single())
        Assert.Contains("fOutlookAlert|", objRun.Windows.Single())

        strFolder = NewFolder()
        objRun = Convert(SingleCommand(strFolder, SaveEmail(strFolder, "quarterly.msg", "Quarterly report"), enPDFExportMode.MergeAllAttachmentsAndEmail, True))
        Dim arrIndex() As String = ReadIndex(objRun.Messages.Single(), "ATTACH_PDFS_TO_FORWARD_MAIL").Split("|"c)
        Assert.Equal(strFolder & "\Out\Quarterly report.pdf", arrIndex(0))
        Assert.Equal({"Quarterly report", "ENTRY-1", "STORE-1"}, arrIndex.Skip(2).Take(3))
        Assert.Equal(4, Pdf.PageCount(strPdf))
    End Sub

    <Fact>
    Public Sub OneEmailsAttachmentsAsPdfsOfTheirOwnMergedApartEmbeddedOrCopied()
        Dim strFolder As String = NewFolder()
        Convert(SingleCommand(strFolder, SaveEmail(strFolder, "quarterly.msg", "Quarterly report"), enPDFExportMode.IndividualPDF))
        Assert.Equal({"Inner mail subject.msg.pdf", "Quarterly report.pdf", "figures.zip---figures.txt.pdf", "notes.txt.pdf"},
                     Directory.GetFiles(strFolder & "/Out/Quarterly report_PDFs").Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal))
        Assert.Contains("ATTACHMENT TEXT CONTENT", Pdf.Text(strFolder & "/Out/Quarterly report_PDFs/notes.txt.pdf"))

        strFolder = NewFolder()
        Convert(SingleCommand(strFolder, SaveEmail(strFolder, "quarterly.msg", "Quarterly report"), enPDFExportMode.MergeAllAttachments))
        Assert.Equal(1, Pdf.PageCount(strFolder & "/Out/Quarterly report_PDFs/Quarterly report.pdf"))
        Assert.Equal(3, Pdf.PageCount(strFolder & "/Out/Quarterly report_PDFs/Quarterly report_Attachments.pdf"))

        strFolder = NewFolder()
        Convert(SingleCommand(strFolder, SaveEmail(strFolder, "quarterly.msg", "Quarterly report"), enPDFExportMode.MergeAttsSeparatedDontConvert))
        Assert.Equal(1, Pdf.PageCount(strFolder & "/Out/Quarterly report.pdf"))
        Assert.Contains("notes.txt", Pdf.EmbeddedFiles(strFolder & "/Out/Quarterly report.pdf"))
        Assert.Contains("figures.zip", Pdf.EmbeddedFiles(strFolder & "/Out/Quarterly report.pdf"))

        strFolder = NewFolder()
        Convert(SingleCommand(strFolder, SaveEmail(strFolder, "quarterly.msg", "Quarterly report"), enPDFExportMode.EmailToPdfWithOriginalAttachments))
        Assert.Equal(1, Pdf.PageCount(strFolder & "/Out/Quarterly report_PDFs/Quarterly report.pdf"))
        Assert.Equal("ATTACHMENT TEXT CONTENT", File.ReadAllText(strFolder & "/Out/Quarterly report_PDFs/notes.txt"))
        Assert.True(File.Exists(strFolder & "/Out/Quarterly report_PDFs/figures.zip"))
    End Sub

    <Fact>
    Public Sub TheCommandIsReadFromTheParametersFileWhenTheCommandLineIsEmpty()
        Dim strFolder As String = NewFolder()
        File.WriteAllText(fncClearEndSlash(GetWindowsTempEpoFolder()).Replace("\", "/") & "/parameters.txt",
                          SingleCommand(strFolder, SaveEmail(strFolder, "statement.eml", "Statement"), enPDFExportMode.MergeAllAttachmentsAndEmail))
        Dim objRun As Run = Convert("")
        Assert.Contains("EMLHTMLBODY", Pdf.Text(strFolder & "/Out/Quarterly report.pdf"))
        Assert.Contains("EML ATTACHMENT TEXT", Pdf.Text(strFolder & "/Out/Quarterly report.pdf"))
        Assert.StartsWith("DOC_GENERATED|", objRun.Messages.Single())
        ' The command is read once: the file is gone.
        Assert.False(File.Exists(fncClearEndSlash(GetWindowsTempEpoFolder()).Replace("\", "/") & "/parameters.txt"))
    End Sub

    <Fact>
    Public Sub WithNoCommandAtAllTheConverterSaysTheCommandIsInvalid()
        NewFolder()
        File.Delete(fncClearEndSlash(GetWindowsTempEpoFolder()).Replace("\", "/") & "/parameters.txt")
        Dim objRun As Run = Convert("")
        Assert.Equal("MessageBoxForm|Email to PDF for Outlook (Process)|Invalid command! Parameter File Exist Not", objRun.Windows.Single())
    End Sub

    <Fact>
    Public Sub TheAttachmentsOnlyAsPdfsOfTheirOwnOrMergedIntoOne()
        Dim strFolder As String = NewFolder()
        Dim arrEmail() As String = SaveEmail(strFolder, "quarterly.msg", "Quarterly report")
        Convert("ATTACHMENTSONLY|" & Encode(strFolder & "\Out\Quarterly report") & "|17|0|" & CInt(enPDFExportMode.AttachmentToIndividualPdfOnly) & "|" & Encode(arrEmail(1)) & "|0|Quarterly[WS]report|0||ENTRY-1|STORE-1")
        Assert.Equal({"Inner mail subject.msg.pdf", "figures.zip---figures.txt.pdf", "notes.txt.pdf"},
                     Directory.GetFiles(strFolder & "/Out").Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal))

        strFolder = NewFolder()
        arrEmail = SaveEmail(strFolder, "quarterly.msg", "Quarterly report")
        Dim objRun As Run = Convert("ATTACHMENTSONLY|" & Encode(strFolder & "\Out\Quarterly report") & "|17|0|" & CInt(enPDFExportMode.MergeAllAttachmentsOnly) & "|" & Encode(arrEmail(1)) & "|0|Quarterly[WS]report|0||ENTRY-1|STORE-1")
        Assert.Equal({"Attachment: notes.txt", "Attachment: Inner mail subject.msg", "Attachment: figures.zip", "figures.txt"}, Pdf.Bookmarks(strFolder & "/Out/Quarterly report.pdf"))
        Assert.DoesNotContain("HTMLWORLD", Pdf.Text(strFolder & "/Out/Quarterly report.pdf"))
        Assert.StartsWith("DOC_GENERATED|", objRun.Messages.Single())
    End Sub

    ''' <summary>
    ''' Writes the batch XML that the add-in's batch export writes for the e-mails (PDFFilePath is
    ''' the merged or appended PDF without extension) and returns the batch command:
    ''' xml|forward|export mode|merge|append|auto|advanced|child mode|.
    ''' </summary>
    Private Shared Function BatchCommand(strFolder As String, lstEmails As IEnumerable(Of String()), strFlags As String) As String
        Dim strXml As String = "<DocumentProcess><PDFFilePath>" & strFolder & "\Out\Binder</PDFFilePath>"
        For Each arrEmail As String() In lstEmails
            strXml &= "<ConvertFile><Format>17</Format><SourceFile>" & arrEmail(0) & "</SourceFile><DestinationFile>" & strFolder & "\Out\" &
                      Path.GetFileNameWithoutExtension(arrEmail(0).Replace("\", "/")) & "</DestinationFile><AttachmentTempFolder>" & arrEmail(1) &
                      "</AttachmentTempFolder><AttachmentPrefix></AttachmentPrefix></ConvertFile>"
        Next
        File.WriteAllText(strFolder & "/Mail/job.xml", strXml & "</DocumentProcess>")
        Return Encode(strFolder & "\Mail\job.xml") & "|" & strFlags
    End Function

    Private Shared Function TwoEmails(strFolder As String) As List(Of String())
        Return New List(Of String()) From {SaveEmail(strFolder, "quarterly.msg", "Quarterly report"), SaveEmail(strFolder, "statement.eml", "Statement")}
    End Function

    <Fact>
    Public Sub ABatchMakesAPdfAnEmailOrMergesThemWithTheStartAndEndPdfs()
        Dim strFolder As String = NewFolder()
        Convert(BatchCommand(strFolder, TwoEmails(strFolder), "0|2|0|0|0|0|0|"))
        Assert.Equal(4, Pdf.PageCount(strFolder & "/Out/Quarterly report.pdf"))
        Assert.Contains("EML ATTACHMENT TEXT", Pdf.Text(strFolder & "/Out/Statement.pdf"))
        Assert.False(File.Exists(strFolder & "/Out/Binder.pdf"))

        strFolder = NewFolder()
        File.WriteAllText(strFolder & "/cover.txt", "COVER PAGE OF THE BINDER")
        Dim strCover As String = WordAppToPdf(strFolder & "\cover.txt", strFolder & "\Cover")
        objGlobalSettings.intEmbedPdfsBOF = enPDFToEmbed.epteEmbed
        objGlobalSettings.dicBofList.FromString(strCover, vbNewLine)
        objGlobalSettings.WriteSettings()
        Dim objRun As Run = Convert(BatchCommand(strFolder, TwoEmails(strFolder), "0|2|1|0|0|0|0|"))
        Dim strBinder As String = strFolder & "/Out/Binder.pdf"
        Assert.Equal(8, Pdf.PageCount(strBinder))
        Dim strText As String = Pdf.Text(strBinder)
        Assert.StartsWith("COVER PAGE OF THE BINDER", strText)
        Assert.Matches("HTMLWORLD[\s\S]*EMLHTMLBODY", strText)
        Assert.Contains("Attachment: doc.txt", Pdf.Bookmarks(strBinder))
        Assert.Equal("PDF_GENERATED|" & strFolder & "\Out\Binder.pdf||", objRun.Messages.Single())
        ' The start PDF is the user's own file: it stays where it is.
        Assert.True(File.Exists(strCover.Replace("\", "/")))
    End Sub

    <Fact>
    Public Sub ABatchMakesAPdfPortfolioOrIsAppendedToAnExistingPdf()
        Dim strFolder As String = NewFolder()
        Convert(BatchCommand(strFolder, TwoEmails(strFolder), "0|" & CInt(enPDFExportMode.Portfolio) & "|1|0|0|0|0|"))
        Assert.Equal({"Quarterly report.pdf", "Statement.pdf"}, Pdf.EmbeddedFiles(strFolder & "/Out/Binder.pdf"))

        strFolder = NewFolder()
        File.WriteAllText(strFolder & "/cover.txt", "EXISTING BINDER PAGE")
        WordAppToPdf(strFolder & "\cover.txt", strFolder & "\Out\Binder")
        Convert(BatchCommand(strFolder, TwoEmails(strFolder), "0|2|1|1|0|0|0|"))
        Dim strText As String = Pdf.Text(strFolder & "/Out/Binder.pdf")
        Assert.Equal(8, Pdf.PageCount(strFolder & "/Out/Binder.pdf"))
        Assert.Contains("EXISTING BINDER PAGE", strText)
        Assert.Contains("EMLHTMLBODY", strText)
    End Sub
    ''' <summary>The PDF files and the other fields of the index that an ATTACH_FILES_TO_ORIGINAL_MAIL message names.</summary>
    Private Shared Function StickyIndex(strMessage As String) As String()
        Dim arrIndex() As String = ReadIndex(strMessage, "ATTACH_FILES_TO_ORIGINAL_MAIL").Split("|"c)
        arrIndex(0) = arrIndex(0).Replace("\", "/")
        Return arrIndex
    End Function

    <Fact>
    Public Sub StickyPdfOfOneEmailSendsItsAttachmentsOrTheMergedPdfBackToTheEmail()
        Dim strFolder As String = NewFolder()
        Dim arrEmail() As String = SaveEmail(strFolder, "quarterly.msg", "Quarterly report", True)
        Dim arrIndex() As String = StickyIndex(Convert(Encode(arrEmail(0)) & "|StickyPDF|ENTRY-1|STORE-1|" & CInt(enPDFExportMode.TagBasedEmbeddedPDF1) & "|" & Encode(arrEmail(1)) & "|Quarterly[WS]report").Messages.Single())
        Assert.Equal("notes.pdf", Path.GetFileName(arrIndex(0)))
        Assert.Contains("ATTACHMENT TEXT CONTENT", Pdf.Text(arrIndex(0)))
        Assert.Equal({"ENTRY-1", "STORE-1"}, arrIndex.Skip(1).Take(2))
        Assert.Equal({"Inner mail subject.msg", "figures.zip", "notes.txt"}, arrIndex(3).Split({vbCrLf}, StringSplitOptions.None).OrderBy(Function(f) f, StringComparer.Ordinal))

        strFolder = NewFolder()
        arrEmail = SaveEmail(strFolder, "quarterly.msg", "Quarterly report", True)
        arrIndex = StickyIndex(Convert(Encode(arrEmail(0)) & "|StickyPDF|ENTRY-1|STORE-1|" & CInt(enPDFExportMode.TagBasedEmbeddedPDF2) & "|" & Encode(arrEmail(1)) & "|Quarterly[WS]report").Messages.Single())
        Assert.Equal("All_Attachments(1).pdf", Path.GetFileName(arrIndex(0)))
        Assert.Contains("ATTACHMENT TEXT CONTENT", Pdf.Text(arrIndex(0)))

        strFolder = NewFolder()
        arrEmail = SaveEmail(strFolder, "quarterly.msg", "Quarterly report", True)
        arrIndex = StickyIndex(Convert(Encode(arrEmail(0)) & "|StickyPDF|ENTRY-1|STORE-1|" & CInt(enPDFExportMode.TagBasedEmbeddedPDF3) & "|" & Encode(arrEmail(1)) & "|Quarterly[WS]report").Messages.Single())
        Assert.Equal("All_Attachments_and_Email(1).pdf", Path.GetFileName(arrIndex(0)))
        Assert.Equal({"ENTRY-1", "STORE-1"}, arrIndex.Skip(1).Take(2))
        Assert.Equal({"Email: Quarterly report", "Attachment: notes.txt"}, Pdf.Bookmarks(arrIndex(0)))
        Assert.Contains("HTMLWORLD", Pdf.Text(arrIndex(0)))
    End Sub

    ''' <summary>
    ''' Runs a sticky batch of the two e-mails (ConvertFile children by position: mode, e-mail,
    ''' To and Cc, which the add-in fills with the entry and store IDs, attachments folder, subject)
    ''' and returns the index of each message sent.
    ''' </summary>
    Private Shared Function StickyBatch(intMode As enPDFExportMode, Optional strSecondStoreID As String = "STORE-1") As List(Of String())
        Dim strFolder As String = NewFolder()
        Dim strXml As String = "<DocumentProcess>"
        Dim intEmail As Integer = 0
        For Each arrEmail As String() In {SaveEmail(strFolder, "quarterly.msg", "Quarterly report", True), SaveEmail(strFolder, "statement.eml", "Statement", True)}
            strXml &= "<ConvertFile><Mode>0</Mode><File>" & arrEmail(0) & "</File><To>ENTRY-" & intEmail & "</To><Cc>" & If(intEmail = 0, "STORE-1", strSecondStoreID) & "</Cc><Attachments>" &
                      arrEmail(1) & "</Attachments><Subject>Mail " & intEmail & "</Subject></ConvertFile>"
            intEmail += 1
        Next
        File.WriteAllText(strFolder & "/Mail/job.xml", strXml & "</DocumentProcess>")
        Return Convert(Encode(strFolder & "\Mail\job.xml") & "|StickyPDF|" & CInt(intMode)).Messages.Select(Function(m) StickyIndex(m)).ToList()
    End Function

    <Fact>
    Public Sub StickyPdfOfABatchSendsEachEmailsPdfsBack()
        ' The second e-mail has no store ID; it does not take the first one's.
        Dim lstIndexes As List(Of String()) = StickyBatch(enPDFExportMode.NeitherSaveNorAttach, "")
        Assert.Equal({"notes.pdf", "doc.pdf"}, lstIndexes.Select(Function(a) Path.GetFileName(a(0))))
        Assert.Equal({"ENTRY-1", ""}, lstIndexes(1).Skip(1).Take(2))
        Assert.Contains("EML ATTACHMENT TEXT", Pdf.Text(lstIndexes(1)(0)))

        lstIndexes = StickyBatch(enPDFExportMode.AppendToEmbeddedPDF)
        Assert.Equal(2, lstIndexes.Count)
        Assert.Contains("EMLHTMLBODY", Pdf.Text(lstIndexes(1)(0)))
        Assert.Contains("EML ATTACHMENT TEXT", Pdf.Text(lstIndexes(1)(0)))
    End Sub

    <Fact>
    Public Sub AnAttachmentFileOrFolderBecomesAPdfForTheOriginalEmail()
        Dim strFolder As String = NewFolder()
        File.WriteAllText(strFolder & "/Mail/notes.txt", "LOOSE NOTES TEXT")
        Dim arrIndex() As String = StickyIndex(Convert("StickyPDF|" & Encode(strFolder & "\Mail\notes.txt") & "|ENTRY-1|STORE-1|0|notes.txt").Messages.Single())
        Assert.Contains("LOOSE NOTES TEXT", Pdf.Text(arrIndex(0)))
        Assert.Equal({"ENTRY-1", "STORE-1"}, arrIndex.Skip(1).Take(2))
        Assert.False(Directory.Exists(strFolder & "/Mail"))

        strFolder = NewFolder()
        File.WriteAllText(strFolder & "/Mail/first.txt", "FIRST FILE TEXT")
        File.WriteAllText(strFolder & "/Mail/second.txt", "SECOND FILE TEXT")
        File.WriteAllText(strFolder & "/Mail/ReorderList.txt", strFolder & "\Mail\second.txt" & vbNewLine & strFolder & "\Mail\first.txt")
        ' The merger reports the merged PDF first; the index for the e-mail comes last.
        arrIndex = StickyIndex(Convert("StickyPDF|" & Encode(strFolder & "\Mail") & "|ENTRY-1|STORE-1|" & CInt(enPDFExportMode.SinglePDF) & "|Files").Messages.Last())
        Assert.Equal("Files.pdf", Path.GetFileName(arrIndex(0)))
        Dim strText As String = Pdf.Text(arrIndex(0))
        Assert.Matches("SECOND FILE TEXT[\s\S]*FIRST FILE TEXT", strText)
    End Sub

    <Fact>
    Public Sub TheSettingsAddPageNumbersCaptionProfilesIdentifierPasswordsAndSignature()
        Dim strFolder As String = NewFolder()
        ProfileEditorTests.ClickInSettings({"cbNewWatermark"}, "Confidential",
                                           Sub(frmEditor)
                                               Gui.Named(Of RadioButton)(frmEditor, "optText").Checked = True
                                               Gui.Named(Of TextBox)(frmEditor, "tbTexts").Text = "CONFIDENTIAL"
                                           End Sub)
        ProfileEditorTests.ClickInSettings({"cbNewSecurity"}, "Locked",
                                           Sub(frmEditor)
                                               Gui.Named(Of CheckBox)(frmEditor, "chkRequireOpenPassword").Checked = True
                                               Gui.Named(Of TextBox)(frmEditor, "tbOpenPassword").Text = "open-sesame"
                                               Gui.Named(Of CheckBox)(frmEditor, "chkRestrictPDF").Checked = True
                                               Gui.Named(Of TextBox)(frmEditor, "tbPermissionsPassword").Text = "owner-only"
                                           End Sub)
        ProfileEditorTests.ClickInSettings({"cbNewBates"}, "Exhibits",
                                           Sub(frmEditor)
                                               Gui.Named(Of TextBox)(frmEditor, "tbDigits").Text = "6"
                                               Gui.Named(Of TextBox)(frmEditor, "tbStart").Text = "100"
                                               Gui.Named(Of TextBox)(frmEditor, "tbPrefix").Text = "EX-"
                                           End Sub)
        With objGlobalSettings
            .intAddPageNumber = 1
            .intAddTitleCaption = 1
            .strTitleCaption = "CASE FILE 42"
            .DefaultTemplateWatermark1 = "Confidential"
            .DefaultTemplateSecurity1 = "Locked"
            .DefaultTemplateBates1 = "Exhibits"
            .intWatermarkPdfFileSystem = 1
            .intBatesPdfFileSystem = 1
            .intSecurityPdfFileSystem = 1
            .EmbedUniqueIdentifierToPdf = 1
            .IdentifierPrefix = "UID-"
            .IdentifierDigits = 4
            .IdentifierStartAt = 7
            .IdentifierFontName = "Arial"
            .IdentifierFontSize = 8
            .intAddSignature = 1
            .intSignaturePdfFileSystem = 1
            .strSignaturePath = Files.Data("signer.pfx")
            .strSignaturePassword = "signpass"
            .WriteSettings()
        End With
        Convert(SingleCommand(strFolder, SaveEmail(strFolder, "statement.eml", "Statement"), enPDFExportMode.MergeAllAttachmentsAndEmail))
        Dim strPdf As String = strFolder & "/Out/Quarterly report.pdf"
        Assert.True(Pdf.NeedsPassword(strPdf, "open-sesame"))
        Dim strText As String = Pdf.Text(strPdf, "owner-only")
        For Each strExpected As String In {"EMLHTMLBODY", "Page 1 of 3", "Page 3 of 3", "CASE FILE 42", "CONFIDENTIAL", "EX-000100", "EX-000102", "UID-0007"}
            Assert.Contains(strExpected, strText)
        Next
        Assert.Single(Pdf.ValidSignatures(strPdf, "owner-only"))
    End Sub

    <Fact>
    Public Sub APasswordProtectedPdfAmongTheAttachmentsIsOpenedWithThePasswordTheUserGives()
        Dim strFolder As String = NewFolder()
        Dim arrEmail() As String = SaveEmail(strFolder, "statement.eml", "Statement")
        File.WriteAllText(strFolder & "/contract.txt", "SIGNED CONTRACT TEXT")
        Pdf.Lock(WordAppToPdf(strFolder & "\contract.txt", strFolder & "\contract").Replace("\", "/"), arrEmail(1).Replace("\", "/") & "/contract.pdf", "letmein")
        File.AppendAllText(arrEmail(1).Replace("\", "/") & "/" & REORDER_FILE, vbCrLf & arrEmail(1) & "\contract.pdf")
        Dim objRun As Run = Convert(SingleCommand(strFolder, arrEmail, enPDFExportMode.MergeAllAttachmentsAndEmail),
                                    {"frmPassword|tbPassword=guess|click=cmdOK", "frmPassword|tbPassword=letmein|click=cmdOK"})
        Assert.Equal(2, objRun.Windows.Where(Function(w) w.StartsWith("frmPassword|")).Count())
        Assert.Contains(objRun.Windows, Function(w) w.Contains("The password is incorrect"))
        Dim strText As String = Pdf.Text(strFolder & "/Out/Quarterly report.pdf")
        Assert.Contains("SIGNED CONTRACT TEXT", strText)
        Assert.Contains("EMLHTMLBODY", strText)
    End Sub

    <Fact>
    Public Sub TheProgressWindowShowsBothBarsAndCancelStopsTheBatch()
        Dim strFolder As String = NewFolder()
        Dim lstEmails As List(Of String()) = TwoEmails(strFolder)
        lstEmails.Insert(1, SaveEmail(strFolder, "quarterly.msg", "Second report"))
        Dim objRun As Run = Convert(BatchCommand(strFolder, lstEmails, "0|2|0|0|0|0|0|"), {"fOutlookAlert|wait=Emails : 2 of 3|click=cmdCancel"})
        ' The outer bar at the second e-mail of three, the inner one at the attachments.
        Assert.Matches("^fOutlookAlert\|Progress Status \(67 %\)\|Emails : 2 of 3 / 2/3 / \d+/\d+ / \d+/\d+ attachments converted to PDF", objRun.Windows.Single())
        Assert.Equal({"Quarterly report.pdf", "Second report.pdf"}, Directory.GetFiles(strFolder & "/Out").Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal))
    End Sub
End Class
