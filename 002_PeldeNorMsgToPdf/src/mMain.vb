Option Compare Text

Imports System.ComponentModel
Imports PeldeNor.EmailToPDFHelper
Imports PeldeNor.EmailToPDFHelper.mFileHandling
Imports PeldeNor.EmailToPDFHelper.mGlobal
Imports Converter = PeldeNor.EmailToPDFProcess

''' <summary>
''' The start of the batch program and its work. Sub Main takes the .msg and .eml files and folders
''' named on the command line (or asks for files), shows fSaveAsPdfEmails and, on Convert, opens
''' fProgress, whose worker runs ProcessEmailToPdf (a PDF of each e-mail) or ProcesEmailsToPdfs (one
''' PDF of all of them). The e-mails are read with Redemption and saved as HTML pages, which Word
''' turns into PDF (mExportToWordApp); merging and stamping are the converter's (001, mPDFMerger).
''' </summary>
Public Module mMain

    Public Enum eBatchMode
        Batch = 1
        [Single] = 2
    End Enum

    Public WorkMode As eBatchMode
    Public objUISettings As New cUISettings

    ''' <summary>
    ''' The attachment mode of the e-mails being converted, which mExportToWordApp reads, and the
    ''' e-mail's HTML page, attachments folder, attachment name prefix and subject.
    ''' </summary>
    Public intAttachmentType As enPDFExportMode = enPDFExportMode.None
    Public strHTMLTempPathForEmail As String = ""
    Public strAttachmentsTempFolder As String = ""
    Public strAttachmentPrefix As String = ""
    Public strEmailSubjectFromAddin As String = ""

    Private lstEmailFiles As New List(Of String)
    Private strDestinationFolder As String = ""
    Private strOnePdfName As String = ""

    ''' <summary>
    ''' The modes of the attachment options of fSaveAsPdfEmails, in the order of the numbers it
    ''' stores: for a PDF of each e-mail None, to own PDFs, Extract, Embed, Combine Attachments,
    ''' Combine Email and Attachments; for one PDF of all None, Append as pages, Extract, Embed.
    ''' </summary>
    Private ReadOnly arrEachModes() As enPDFExportMode = {enPDFExportMode.SaveAsEML, enPDFExportMode.MergedAttachmentsToPDF,
        enPDFExportMode.EmailToPdfWithOriginalAttachments, enPDFExportMode.EmailBodyToPdfPageAndEmbedAttachments,
        enPDFExportMode.SaveAsAttachmentsPDF, enPDFExportMode.SaveAsRawAttachments}
    Private ReadOnly arrCombineModes() As enPDFExportMode = {enPDFExportMode.SaveAsEML, enPDFExportMode.SaveAsRawAttachments,
        enPDFExportMode.EmailToPdfWithOriginalAttachments, enPDFExportMode.EmailBodyToPdfPageAndEmbedAttachments}

    ''' <summary>
    ''' The paper of each entry of the dialogs' paper list (Letter, Tabloid, Ledger, Legal, Executive,
    ''' A3, A4, A5, B4, B5, Note, 11x17, blank) as the settings store it (Page.PageSize). The sizes the
    ''' settings lack take the nearest: Executive and Note Letter, the blank entry A4.
    ''' </summary>
    Private ReadOnly arrPaperSizes() As Page.PageSize = {Page.PageSize.Letter, Page.PageSize.In_11x17, Page.PageSize.In_11x17,
        Page.PageSize.Legal, Page.PageSize.Letter, Page.PageSize.A3, Page.PageSize.A4, Page.PageSize.A5, Page.PageSize.B4,
        Page.PageSize.B5, Page.PageSize.Letter, Page.PageSize.In_11x17, Page.PageSize.A4}

    <STAThread>
    Sub Main(ByVal arrArguments() As String)
10:     On Error GoTo ErrorHandler
20:     Application.EnableVisualStyles()

30:     objGlobalSettings = New cSettings
40:     objGlobalSettings.ReadSettings()
50:     objUISettings.ReadUICommon()
60:     mLicense.subGetLicense()

70:     For Each strArgument As String In arrArguments
80:         AddEmailFiles(strArgument)
90:     Next

100:    If lstEmailFiles.Count = 0 Then
110:        Dim dlgOpen As New OpenFileDialog
120:        dlgOpen.Title = "Choose the emails to convert to PDF"
130:        dlgOpen.Filter = "Email files (*.msg;*.eml)|*.msg;*.eml"
140:        dlgOpen.Multiselect = True
150:        If dlgOpen.ShowDialog() <> DialogResult.OK Then Exit Sub
160:        For Each strFile As String In dlgOpen.FileNames
170:            AddEmailFiles(strFile)
180:        Next
190:        If lstEmailFiles.Count = 0 Then Exit Sub
200:    End If

210:    Dim frmOptions As New fSaveAsPdfEmails
220:    If frmOptions.ShowDialog() <> DialogResult.OK Then Exit Sub
230:    strDestinationFolder = objUISettings.FolderDestinationFolder
240:    strOnePdfName = Trim(frmOptions.tbOnePdfName.Text)

250:    If objUISettings.FolderPdfType = 1 Then
260:        WorkMode = eBatchMode.Batch
270:    Else
280:        WorkMode = eBatchMode.Single
290:    End If
300:    Dim frmProgressWindow As New fProgress
310:    frmProgressWindow.ShowDialog()

320:    ShutdownWord()
330:    ShutdownExcel()
340:    ShutdownPowerPoint()
350:    subShutdownRdoSession(True)
360:    Exit Sub
ErrorHandler:
370:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "MsgToPdf.Main")
    End Sub

    ''' <summary>A .msg or .eml file, or the .msg and .eml files of a folder (not its subfolders), in name order.</summary>
    Private Sub AddEmailFiles(strPath As String)
        If My.Computer.FileSystem.DirectoryExists(strPath) Then
            For Each strFile As String In My.Computer.FileSystem.GetFiles(strPath).OrderBy(Function(f) f, StringComparer.Ordinal)
                AddEmailFiles(strFile)
            Next
        ElseIf (IsMsgFile(strPath) Or IsEmlFile(strPath)) And My.Computer.FileSystem.FileExists(strPath) Then
            lstEmailFiles.Add(strPath)
        End If
    End Sub

    ''' <summary>Opens the settings on a tab of fSettings.tabMain: 3 watermark, 4 security, 5 Bates.</summary>
    Public Sub subShowSettings(intTab As Integer)
10:     On Error GoTo ErrorHandler
20:     Dim frmOutputSettings As New fSettings
30:     frmOutputSettings.intTab = intTab
40:     frmOutputSettings.ShowDialog()
50:     Exit Sub
ErrorHandler:
60:     subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "MsgToPdf.subShowSettings")
    End Sub

    ''' <summary>
    ''' Loads the watermark, security and Bates profiles chosen in the settings into the converter's
    ''' profiles, which its AddPageNumberAndFooterCaption stamps on the PDFs. After the trial none is
    ''' loaded.
    ''' </summary>
    Public Sub InitializeWatermarkSecurity()
10:     On Error GoTo ErrorHandler
20:     Converter.mMain.PDFWatermark = Nothing
30:     Converter.mMain.PDFSecurity = Nothing
40:     Converter.mMain.PDFBates = Nothing
50:     If mLicense.IsTrialOver() Then Exit Sub

60:     Dim strTemplatesFolder As String = fncClearEndSlash(GetTemplatesFolder())
70:     If Trim(objGlobalSettings.DefaultTemplateWatermark1) <> "" Then
80:         Converter.mMain.PDFWatermark = LoadTemplateWatermark(strTemplatesFolder & "\" & objGlobalSettings.DefaultTemplateWatermark1 & ".wprofile")
90:     End If
100:    If Trim(objGlobalSettings.DefaultTemplateSecurity1) <> "" Then
110:        Converter.mMain.PDFSecurity = LoadTemplateSecurity(strTemplatesFolder & "\" & objGlobalSettings.DefaultTemplateSecurity1 & ".sprofile")
120:    End If
130:    If Trim(objGlobalSettings.DefaultTemplateBates1) <> "" Then
140:        Converter.mMain.PDFBates = LoadTemplateBates(strTemplatesFolder & "\" & objGlobalSettings.DefaultTemplateBates1 & ".bprofile")
150:    End If
160:    Exit Sub
ErrorHandler:
170:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "DocumentProcess.InitializeWatermarkSecurity")
    End Sub

    ''' <summary>
    ''' Each e-mail to a PDF of its own in the destination folder, named as its file, with its
    ''' attachments as the export dialog chose: none, each to a PDF of its own, copied into the folder
    ''' "(name)_Attachments", embedded, merged into "(name)_AttachmentsMerged.pdf", or appended to the
    ''' e-mail's PDF. The attachments' PDFs go to the subfolder of the settings, with the e-mail's PDF
    ''' when its setting says so. Then each PDF gets its page numbers, caption and profiles.
    ''' </summary>
    Public Sub ProcessEmailToPdf(ByRef BackgroundWorker1 As BackgroundWorker, ByRef e As DoWorkEventArgs)
10:     On Error GoTo ErrorHandler
20:     intAttachmentType = arrEachModes(objUISettings.FolderAttachmentOptionsEach)
30:     Dim intCounter As Integer = 0

40:     For Each strEmailFile As String In lstEmailFiles
50:         If BackgroundWorker1.CancellationPending Then
60:             e.Cancel = True
70:             Exit For
80:         End If
90:         intCounter = intCounter + 1
100:        ReportEmailProgress(BackgroundWorker1, intCounter, strEmailFile)

110:        Dim strPdf As String = EmailToPdf(strEmailFile, fncClearEndSlash(strDestinationFolder) & "\" & GetFileNameWithoutExtension(fncGetFileName(strEmailFile)))
120:        If strPdf <> "" Then
130:            Select Case intAttachmentType
                    Case enPDFExportMode.MergedAttachmentsToPDF, enPDFExportMode.SaveAsAttachmentsPDF
140:                    Dim strAttachmentsFolder As String = ""
150:                    Dim strAttachmentsPdf As String = AttachmentsToPDF(strPdf, strAttachmentsTempFolder, BackgroundWorker1, e, intCounter, , , , , strAttachmentsFolder)
160:                    If intAttachmentType = enPDFExportMode.SaveAsAttachmentsPDF And strAttachmentsPdf <> "" Then Converter.mMain.ProcessPasswordAction(strAttachmentsPdf, False)
170:                    If strAttachmentsFolder <> "" And objGlobalSettings.intOutputEmailPDFToSubFolder <> 0 Then
180:                        My.Computer.FileSystem.MoveFile(strPdf, fncClearEndSlash(strAttachmentsFolder) & "\" & fncGetFileName(strPdf), True)
190:                        strPdf = fncClearEndSlash(strAttachmentsFolder) & "\" & fncGetFileName(strPdf)
200:                    End If
210:                Case enPDFExportMode.SaveAsRawAttachments
220:                    AttachmentsToPDF(strPdf, strAttachmentsTempFolder, BackgroundWorker1, e, intCounter)
230:                Case enPDFExportMode.EmailToPdfWithOriginalAttachments
240:                    CopyAttachments(GetFilePathWithoutExtensionGeneric(strPdf) & "_Attachments", GetOriginalAttachments(strAttachmentsTempFolder))
250:                Case enPDFExportMode.EmailBodyToPdfPageAndEmbedAttachments
260:                    EmbedAttachments(strPdf, GetOriginalAttachments(strAttachmentsTempFolder))
270:            End Select
280:            Converter.mMain.ProcessPasswordAction(strPdf, False)
290:        End If
300:        subDeleteEmailTempFiles(strAttachmentsTempFolder)
310:    Next
320:    Exit Sub
ErrorHandler:
330:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "MsgToPdf.ProcessEmailToPdf")
    End Sub

    ''' <summary>
    ''' All e-mails merged, in their order, into "(PDF file name).pdf" in the destination folder, each
    ''' with its bookmark "Email: (subject)", and their attachments as the export dialog chose: none,
    ''' appended as pages after their e-mail, copied into the folder "(PDF file name)_Attachments", or
    ''' embedded in the merged PDF. Then the PDF gets its page numbers, caption and profiles.
    ''' </summary>
    Public Sub ProcesEmailsToPdfs(ByRef BackgroundWorker1 As BackgroundWorker, ByRef e As DoWorkEventArgs)
10:     On Error GoTo ErrorHandler
20:     intAttachmentType = arrCombineModes(objUISettings.FolderAttachmentOptionsCombine)
30:     Dim strOnePdf As String = fncClearEndSlash(strDestinationFolder) & "\" & strOnePdfName & ".pdf"
40:     Dim lstPdfs As New List(Of String)
50:     Dim lstNames As New List(Of String)
60:     Dim lstAttachments As New List(Of String)
70:     Dim lstTempFolders As New List(Of String)
80:     Dim intCounter As Integer = 0

90:     For Each strEmailFile As String In lstEmailFiles
100:        If BackgroundWorker1.CancellationPending Then
110:            e.Cancel = True
120:            Exit For
130:        End If
140:        intCounter = intCounter + 1
150:        ReportEmailProgress(BackgroundWorker1, intCounter, strEmailFile)

160:        Dim strTempFolder As String = GetWindowsTempEpoSubFolder()
170:        lstTempFolders.Add(strTempFolder)
180:        Dim strPdf As String = EmailToPdf(strEmailFile, fncClearEndSlash(strTempFolder) & "\" & GetFileNameWithoutExtension(fncGetFileName(strEmailFile)))
190:        If strPdf <> "" Then
200:            If intAttachmentType = enPDFExportMode.SaveAsRawAttachments Then
210:                AttachmentsToPDF(strPdf, strAttachmentsTempFolder, BackgroundWorker1, e, intCounter)
220:            Else
230:                lstAttachments.AddRange(GetOriginalAttachments(strAttachmentsTempFolder))
240:            End If
250:            lstPdfs.Add(strPdf)
260:            lstNames.Add("Email: " & strEmailSubjectFromAddin)
270:        End If
            ' The original attachments stay until they are copied or embedded below.
280:        subDeleteEmailTempFiles("")
290:        lstTempFolders.Add(strAttachmentsTempFolder)
300:    Next

310:    If lstPdfs.Count > 0 And Not e.Cancel Then
320:        strOnePdf = PerformPDFMerger(EncodeFriendlyCommandParameter(String.Join(vbCrLf, lstPdfs)) & "|" & EncodeFriendlyCommandParameter(String.Join(vbCrLf, lstNames)) & "|" & EncodeFriendlyCommandParameter(strOnePdf) & "|0|0|0|0||")
330:        Select Case intAttachmentType
                Case enPDFExportMode.EmailToPdfWithOriginalAttachments
340:                CopyAttachments(GetFilePathWithoutExtensionGeneric(strOnePdf) & "_Attachments", lstAttachments)
350:            Case enPDFExportMode.EmailBodyToPdfPageAndEmbedAttachments
360:                EmbedAttachments(strOnePdf, lstAttachments)
370:        End Select
380:        Converter.mMain.ProcessPasswordAction(strOnePdf, False)
390:    End If

400:    For Each strTempFolder As String In lstTempFolders
410:        subDeleteEmailTempFiles(strTempFolder)
420:    Next
430:    Exit Sub
ErrorHandler:
440:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "MsgToPdf.ProcesEmailsToPdfs")
    End Sub

    ''' <summary>
    ''' Reads the e-mail (.msg or .eml) with Redemption, saves it as an HTML page with its
    ''' attachments in a temp folder (SaveEmailToHtml, which sets strHTMLTempPathForEmail and
    ''' strAttachmentsTempFolder) and converts the page with Word to strPdfFile (".pdf" added).
    ''' Returns the PDF written; "" when the e-mail cannot be read.
    ''' </summary>
    Private Function EmailToPdf(strEmailFile As String, strPdfFile As String) As String
10:     On Error GoTo ErrorHandler
20:     strHTMLTempPathForEmail = ""
30:     strAttachmentsTempFolder = ""
40:     If Not StartRdoSession() Then Return ""
50:     Dim objItem As Object = objRdoSession.GetMessageFromMsgFile(strEmailFile)
60:     strEmailSubjectFromAddin = objItem.Subject & ""
70:     strAttachmentPrefix = GetDefaultNameForAttachment(objItem)
80:     SaveEmailToHtml(objItem, strPdfFile)
90:     ReleaseCOM(objItem, False)
100:    If Not My.Computer.FileSystem.FileExists(strHTMLTempPathForEmail) Then Return ""
        ' The order list is for the converter (001); the batch program converts the files as they are.
110:    If strAttachmentsTempFolder <> "" Then SafeFileDelete(fncClearEndSlash(strAttachmentsTempFolder) & "\" & REORDER_FILE)
120:    Return WordAppToPdf(strHTMLTempPathForEmail, strPdfFile) & ""
ErrorHandler:
130:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "MsgToPdf.EmailToPdf")
140:    Return ""
    End Function

    Private Sub ReportEmailProgress(BackgroundWorker1 As BackgroundWorker, intCounter As Integer, strEmailFile As String)
        BackgroundWorker1.ReportProgress(intCounter, New ControlWithText("Email " & intCounter & " of " & lstEmailFiles.Count & ": '" & GetFileName30characters(fncGetFileName(strEmailFile)) & "'", lstEmailFiles.Count, ControlWithText.eStatusBar.outer, ""))
    End Sub

    ''' <summary>The attachments as the e-mail had them (the converter's GetAttachmentsInfo); none for no folder.</summary>
    Private Function GetOriginalAttachments(strAttachmentsFolder As String) As List(Of String)
        GetOriginalAttachments = New List(Of String)
        If strAttachmentsFolder = "" Then Exit Function
        GetOriginalAttachments.AddRange(CType(Converter.mMain.GetAttachmentsInfo(strAttachmentsFolder), String()).Where(Function(f) f <> ""))
    End Function

    Private Sub CopyAttachments(strFolder As String, lstAttachments As List(Of String))
        If lstAttachments.Count = 0 Then Exit Sub
        My.Computer.FileSystem.CreateDirectory(strFolder)
        CopyAttachmentsToDestinationFolder(strFolder, lstAttachments.ToArray())
    End Sub

    Private Sub EmbedAttachments(strPdf As String, lstAttachments As List(Of String))
        If lstAttachments.Count = 0 Then Exit Sub
        EmbedAttachmentToExistingPdfFile(strPdf, lstAttachments.ToArray())
    End Sub

    ''' <summary>Deletes the e-mail's HTML page with its pictures, and the folder given.</summary>
    Private Sub subDeleteEmailTempFiles(strFolder As String)
        On Error Resume Next
        If strHTMLTempPathForEmail <> "" Then
            SafeFileDelete(strHTMLTempPathForEmail)
            My.Computer.FileSystem.DeleteDirectory(GetFilePathWithoutExtensionGeneric(strHTMLTempPathForEmail) & "_files", FileIO.DeleteDirectoryOption.DeleteAllContents)
        End If
        If strFolder <> "" Then My.Computer.FileSystem.DeleteDirectory(strFolder, FileIO.DeleteDirectoryOption.DeleteAllContents)
        Err.Clear()
    End Sub

    ''' <summary>
    ''' The last step of an attachment's PDF. The converter's AddPageNumberAndFooterCaption, run just
    ''' before, stamps the watermark, Bates number and password with the page numbers, so what is left
    ''' is the path without its ".PASSWORD" mark, a ".pdf.tmp" renamed to ".pdf". Nothing when the
    ''' file is missing.
    ''' </summary>
    Public Function ProcessWatermarkPasswordAction(strOutputPDFFile As String, Optional blnDeleteTempFile As Boolean = True) As String
        On Error GoTo ErrorHandler
        strOutputPDFFile = Replace(strOutputPDFFile, ".PASSWORD", "")
        If Not My.Computer.FileSystem.FileExists(strOutputPDFFile) Then Return Nothing
        Return Converter.mMain.RenameOutputTmpToPdf(strOutputPDFFile)
ErrorHandler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "FileToPDFMain.ProcessWatermarkPasswordAction")
        Return Nothing
    End Function

    ''' <summary>
    ''' A picture as a PNG for the HTML route (the converter's ProcessImageToPNG), and the size in
    ''' pixels at which the page shows it: its own size when intOriginalSizeImage is set, so that
    ''' Word makes the page the picture's size; else 0 x 0, and Word places it on the paper of the
    ''' settings. "" when the picture cannot be read.
    ''' </summary>
    Public Function ProcessImageToPNG(strImagePath As String, ByRef bestFitWidth As Integer, ByRef bestFitHeight As Integer, Optional intOriginalSizeImage As Integer = 0, Optional intPaperSize As Integer = 0) As String
        On Error GoTo ErrorHandler
        bestFitWidth = 0
        bestFitHeight = 0
        Dim strPngPath As String = Converter.mBestFitImage.ProcessImageToPNG(strImagePath)
        If strPngPath <> "" And intOriginalSizeImage <> 0 Then
            Using objImage As Image = Image.FromFile(strPngPath)
                bestFitWidth = objImage.Width
                bestFitHeight = objImage.Height
            End Using
        End If
        Return strPngPath
ErrorHandler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "mBestFitImage.ProcessImageToPNG")
        Return ""
    End Function

    ''' <summary>The position of the stored paper size in the dialogs' paper list; the blank entry for a size not in it.</summary>
    Public Function GetSelectedIndexFromPaperSize(intPaperSize As Integer) As Integer
        Dim intIndex As Integer = Array.IndexOf(arrPaperSizes, CType(intPaperSize, Page.PageSize))
        If intIndex < 0 Then intIndex = UBound(arrPaperSizes)
        Return intIndex
    End Function

    ''' <summary>The paper size to store (Page.PageSize) for an entry of the dialogs' paper list; A4 when none is chosen.</summary>
    Public Function GetWordPaperSizeFromSelectedIndex(intIndex As Integer) As Integer
        If intIndex < 0 Or intIndex > UBound(arrPaperSizes) Then Return Page.PageSize.A4
        Return arrPaperSizes(intIndex)
    End Function
End Module
