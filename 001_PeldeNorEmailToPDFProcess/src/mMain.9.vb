' Converts the files in an email's attachment temp folder to PDF and, according to the
' module-level mode intChosenPDFStickyFile, either returns them for attaching one by one
' (TagBasedEmbeddedPDF1), merges them into one attachments PDF (TagBasedEmbeddedPDF2), or merges
' them with a PDF of the message itself (TagBasedEmbeddedPDF3). ProcessSinglePdfEmbedding prepares
' the folder, converts SourceFile first in mode 3, then calls ConvertAttachmentsToStickyPDF, which
' names outputs through GetValidNameEmbeddedPDF and passes lists to PerformPDFMerger. Mode 1 and
' single-file mode 2 results are announced by writing a pipe-delimited index file and sending its
' path in an ATTACH_FILES_TO_ORIGINAL_MAIL message. Errors go to subGlobalErrorHandler with the
' numbered line from Erl().
Imports PeldeNor.EmailToPDFHelper
Imports System.IO
Imports PeldeNor.EmailToPDFHelper.mProcessing
Imports PeldeNor.EmailToPDFHelper.mGlobal
Imports PeldeNor.EmailToPDFHelper.mLanguageHandler
Imports PeldeNor.EmailToPDFHelper.mFileHandling
Imports PeldeNor.EmailToPDFHelper.mWordAutomation
Imports PeldeNor.EmailToPDFHelper.mInterProcess
Imports PeldeNor.EmailToPDFHelper.mErrorHandling
Imports PeldeNor.EmailToPDFHelper.mRegistry
Imports PeldeNor.EmailToPDFHelper.mFileFormats
Imports PeldeNor.EmailToPDFHelper.mFileMaintenance
Imports PeldeNor.EmailToPDFHelper.mSafeFilePaths
Imports PeldeNor.EmailToPDFHelper.mEmailManipulation
Imports PeldeNor.EmailToPDFHelper.mByPass
Imports PeldeNor.EmailToPDFHelper.mRichTextBox
Imports PeldeNor.EmailToPDFHelper.mStatistic
Imports PeldeNor.EmailToPDFHelper.mExcelAutomation
Imports PeldeNor.EmailToPDFHelper.mPowerPointAutomation
Imports PeldeNor.EmailToPDFHelper.mPasswordStorage
Imports System.Resources
Imports System.Reflection
Imports System.ComponentModel
Imports System.Media
Imports System.Security
Imports GemBox.Email

Partial Module mMain

    ''' <summary>
    ''' Uses the truncated temp sub folder plus a backslash as the destination; if that folder is
    ''' missing and cannot be created, the sub returns without calling the error handler. In mode 3
    ''' the message PDF must exist before ConvertAttachmentsToStickyPDF runs, because that function
    ''' renames OriginDestinationFile to a path derived from it with "(N).pdf" appended, where N is
    ''' the converted count. It also lists an "Email: " subject line first or last depending on
    ''' intEmailAtEnd. Only mode 1 uses the returned list here.
    ''' </summary>
    Public Sub ProcessSinglePdfEmbedding(ByRef BackgroundWorker1 As BackgroundWorker, ByRef e As DoWorkEventArgs)
10:     On Error GoTo PROC_ERR

20:     Dim strMsg1 As String = ""
30:     Dim strMsg As String = ""
40:     Dim strAttachmentsFolder As String

50:     strAttachmentsFolder = fncClearEndSlash(GetWindowsTempEpoSubFolder()) + "\"
60:     strAttachmentsFolder = GetTruncatedFullFolderPath(strAttachmentsFolder, 0)

70:     If Not My.Computer.FileSystem.DirectoryExists(strAttachmentsFolder) Then
80:         On Error Resume Next
90:         My.Computer.FileSystem.CreateDirectory(strAttachmentsFolder)
100:        If Err.Number <> 0 Then
110:            Err.Clear()
120:            Exit Sub
130:        End If
140:    End If

150:    If intChosenPDFStickyFile = enPDFExportMode.TagBasedEmbeddedPDF3 Then
160:        OriginDestinationFile = fncClearEndSlash(strAttachmentsFolder) & "\" & GetValidNameEmbeddedPDF(enPDFExportMode.TagBasedEmbeddedPDF3)
            ' Transfer original message to PDF and attach it
170:        OriginDestinationFile = CStr(GemBoxDocumentToPdf(SourceFile, OriginDestinationFile, False, False, ""))
180:    End If

        ' Filled ByRef with newline-separated original attachment names, including ZIP, MSG and
        ' EML files flagged for embedding; mode 1 sends it as the fourth field of the index line,
        ' after the converted list, entry ID and store ID.
        Dim strRawAttachments As String = ""
190:    strMsg = ConvertAttachmentsToStickyPDF(strAttachmentsTempFolderPath,
                                                                     strAttachmentsFolder, OriginDestinationFile,
                                                                     EmailEntryID, EmailStoreID, BackgroundWorker1, e, 1, strRawAttachments)

200:    If intChosenPDFStickyFile = enPDFExportMode.TagBasedEmbeddedPDF1 Then
210:        strXMLIndexContent = CStr(strMsg) & "|" & CStr(EmailEntryID) & "|" & CStr(EmailStoreID) & "|" & strRawAttachments & "|0|"
220:        strXMLIndexFile = CStr(fncClearEndSlash(GetWindowsTempEpoFolder()) + "\" + GenerateRandomString(7) + ".txt")

            ' With Resume Next a failed write does not stop the message below from being sent with
            ' the index path, and this setting stays in force until Exit Sub, so PROC_ERR no
            ' longer receives errors from here on.
            On Error Resume Next
230:        My.Computer.FileSystem.WriteAllText(strXMLIndexFile, strXMLIndexContent, False)

240:        strMsg1 = "ATTACH_FILES_TO_ORIGINAL_MAIL|" & strXMLIndexFile & "|"
250:        subSendMessage(CStr(strMsg1))
260:    End If

270:    Exit Sub
' Erl() returns the last numbered label reached, so an error on an unlabelled line is reported
' under the label before it.
PROC_ERR:
280:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "DocumentProcess.ProcessSinglePdfEmbedding")
    End Sub

    ''' <summary>
    ''' Builds the base file name, without extension, for a generated PDF from the tag configured
    ''' for the given mode; strFileName, when not empty, is combined with that tag. An enum value
    ''' outside the three cases returns an empty string, and after an error the handler runs and the
    ''' function returns Nothing.
    ''' </summary>
    Private Function GetValidNameEmbeddedPDF(ByVal intEmbedType As enPDFExportMode, Optional ByVal strFileName As String = "") As String
10:     On Error GoTo PROC_ERR

20:     Dim strNameEmbeddedPDF As String = ""

30:     Select Case intEmbedType
            ' Mode 1 has no default tag, so an empty tag leaves just the attachment name.
            ' intTagToEmbedPDFMode1 chooses the position: with tag "_pdf" and name "Report", 0
            ' gives "_pdfReport" and any other value gives "Report_pdf".
            Case enPDFExportMode.TagBasedEmbeddedPDF1
40:             strNameEmbeddedPDF = Trim(objGlobalSettings.strTagToEmbeddedPDF1)
50:
                'If there is a name file attached to the pdf filename base, then attach it
60:             If strFileName <> "" Then
70:                 If objGlobalSettings.intTagToEmbedPDFMode1 = 0 Then
80:                     strNameEmbeddedPDF += strFileName
90:                 Else
100:                    strNameEmbeddedPDF = strFileName & strNameEmbeddedPDF
110:                End If
120:            End If
130:
            ' Mode 2 names the merged attachments file; the caller in this module passes the
            ' converted-file count as strFileName, implicitly turned into text.
            Case enPDFExportMode.TagBasedEmbeddedPDF2
140:            strNameEmbeddedPDF = Trim(objGlobalSettings.strTagToEmbeddedPDF2)
150:            If strNameEmbeddedPDF = "" Then
                    ' Fallback used when no mode-2 tag is configured.
                    strNameEmbeddedPDF = "All_Attachments"
                End If
                ' With no tag and a count of 3 the result is "All_Attachments(3)"; a count of 0
                ' still gives "(0)" because "0" is not an empty string.
                If strFileName <> "" Then strNameEmbeddedPDF = strNameEmbeddedPDF & "(" & strFileName & ")"
160:
            ' Mode 3 names the PDF made from the message itself before the attachments are merged
            ' into it; the caller here passes no strFileName.
            Case enPDFExportMode.TagBasedEmbeddedPDF3
170:            strNameEmbeddedPDF = Trim(objGlobalSettings.strTagToEmbeddedPDF3)
180:            If strNameEmbeddedPDF = "" Then
                    ' Fallback used when no mode-3 tag is configured.
                    strNameEmbeddedPDF = "All_Attachments_and_Email"
                End If
                ' Same parenthesised suffix as mode 2 when a name is passed.
                If strFileName <> "" Then strNameEmbeddedPDF = strNameEmbeddedPDF & "(" & strFileName & ")"
190:
        End Select

200:    Return strNameEmbeddedPDF

210:    Exit Function
PROC_ERR:
220:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "DocumentProcess.GetValidNameEmbeddedPDF")
    End Function

    ''' <summary>
    ''' Walks every file in strAttachmentFolderPath, reporting progress and leaving the loop on
    ''' cancellation; e.Cancel is set, yet the post-loop steps still run. Convertible files are
    ''' named with mode-1 naming whatever the mode, get a GetRandom(111, 999) suffix if that name
    ''' exists, and go to the first matching converter: GemBox document, Word, GemBox spreadsheet,
    ''' Excel, GemBox presentation, PowerPoint, image. An empty returned path means failure. PDFs
    ''' are reused and ZIP, MSG and EML files only flagged. Names of successes and flagged files are
    ''' appended to strRawAttachments, never reset, unless they contain "---" or ".msg.mhtml".
    ''' </summary>
    Public Function ConvertAttachmentsToStickyPDF(ByVal strAttachmentFolderPath As String,
                                                       ByVal strDestinationFolderPath As String,
                                                       ByVal strEmailPDFFilePath As String,
                                                       ByVal EmailEntryID As String,
                                                       ByVal EmailStoreID As String,
                                                       ByRef BackgroundWorker1 As BackgroundWorker,
                                                       ByRef e As DoWorkEventArgs,
                                                       ByVal intEmailCounter As Integer,
                                                       ByRef strRawAttachments As String)
10:     On Error GoTo PROC_ERR

20:     Dim objFolder As IO.DirectoryInfo
30:     Dim objFile As FileInfo
40:     Dim strTempAttachmentFilePath As String = ""
50:     Dim strConvertedFilesStringList As String = ""
60:     Dim strMergerFilePath As String = ""
70:
80:     Dim boolFileGenerated As Boolean = False
90:     Dim intConvertedFiles As Integer = 0
100:    Dim strReturnLocalFilePath As String = ""
110:    Dim strListOfAttachments As String = ""
120:    Dim intIterationCounter As Integer = 0
130:    Dim strProgress As String = ""
140:    Dim boolIsZIPAttachment As Boolean = False
150:    Dim intTotalAttachments As Integer = 0

160:    If My.Computer.FileSystem.DirectoryExists(strAttachmentFolderPath) Then

170:        objFolder = My.Computer.FileSystem.GetDirectoryInfo(strAttachmentFolderPath)

180:        If Not objFolder Is Nothing Then

190:            intConvertedFiles = 0

200:            intTotalAttachments = objFolder.GetFiles.Count
210:            For Each objFile In objFolder.GetFiles()

220:                boolIsZIPAttachment = False
230:                strTempAttachmentFilePath = ""
240:                intIterationCounter += 1

250:                If BackgroundWorker1.CancellationPending Then
260:                    e.Cancel = True
270:                    Exit For
280:                Else
290:                    strProgress = "Processing attachment to Email " & intEmailCounter & " : " & intIterationCounter & " of " & intTotalAttachments
300:                    BackgroundWorker1.ReportProgress(intIterationCounter, New ControlWithText(strProgress, intTotalAttachments, True, ""))
310:                    If IsSupportedSourceFileFormat(objFile.Name) And (Not IsExemptedFileFormat(objFile.Name)) Then

320:                        If Not IsWordUnfriendlyFileFormat(objFile.Name) Then

330:                            strTempAttachmentFilePath = fncClearEndSlash(strDestinationFolderPath) & "\" & GetValidNameEmbeddedPDF(enPDFExportMode.TagBasedEmbeddedPDF1, GetFileNameWithoutExtension(objFile.Name))
340:                            strTempAttachmentFilePath = strTempAttachmentFilePath + ".pdf"

350:                            If My.Computer.FileSystem.FileExists(strTempAttachmentFilePath) Then
360:                                strTempAttachmentFilePath = fncClearEndSlash(strDestinationFolderPath) & "\" & GetFileNameWithoutExtension(objFile.Name) & "_" & GetRandom(111, 999)
370:                            End If

380:                            If IsGemBoxDocumentDocs(objFile.Name) Then
390:                                strTempAttachmentFilePath = GemBoxDocumentToPdf(objFile.FullName, strTempAttachmentFilePath, False, False, objFile.Name)
400:                            ElseIf IsWordDocs(objFile.Name) Then
410:                                strTempAttachmentFilePath = WordAppToPdf(objFile.FullName, strTempAttachmentFilePath, False, 0.0F, 0.0F, False)
420:                            ElseIf IsGemBoxSpreadSheetDocs(objFile.Name) Then
430:                                strTempAttachmentFilePath = GemBoxSpreadSheetToPdf(objFile.FullName, strTempAttachmentFilePath, False, False, objFile.Name)
440:                            ElseIf IsExcelDocs(objFile.Name) Then
450:                                strTempAttachmentFilePath = ExcelAppToPdf(objFile.FullName, strTempAttachmentFilePath, False)
460:                            ElseIf IsGemBoxPresentationDocs(objFile.Name) Then
470:                                strTempAttachmentFilePath = GemBoxPresentationToPdf(objFile.FullName, strTempAttachmentFilePath, False, objFile.Name)
480:                            ElseIf IsPowerPointDocs(objFile.Name) Then
490:                                strTempAttachmentFilePath = PowerPointAppToPdf(objFile.FullName, strTempAttachmentFilePath)
500:                            ElseIf IsImageDocs(objFile.Name) Then
510:                                strTempAttachmentFilePath = ConvertImageToPDF(objFile.Name, objFile.FullName, strTempAttachmentFilePath, False)
520:                            Else
                                    'We should never get here because of ListOfSupportedFileFormats. Just a safeguard
530:                                strTempAttachmentFilePath = WordAppToPdf(objFile.FullName, strTempAttachmentFilePath, False, 0.0F, 0.0F, False)
540:                            End If
550:                        Else
560:                            If LCase(GetExtensionNameWithoutDotFromFileName(objFile.Name)) = "pdf" Then
580:                                    If intChosenPDFStickyFile = enPDFExportMode.TagBasedEmbeddedPDF1 Then
590:                                        strTempAttachmentFilePath = fncClearEndSlash(strDestinationFolderPath) & "\" & objFile.Name
600:                                        If My.Computer.FileSystem.FileExists(strTempAttachmentFilePath) Then
610:                                            strTempAttachmentFilePath = fncClearEndSlash(strDestinationFolderPath) & "\" & GetFileNameWithoutExtension(objFile.Name) & "_" & GetRandom(111, 999) & ".pdf"
620:                                        End If
630:                                        On Error Resume Next
640:                                        strTempAttachmentFilePath = GetTruncatedFullFilePath(strTempAttachmentFilePath)
650:                                        My.Computer.FileSystem.CopyFile(objFile.FullName, strTempAttachmentFilePath)
660:                                        If Err.Number <> 0 Then
670:                                            strTempAttachmentFilePath = ""
680:                                        End If
690:                                        Err.Clear()
700:                                    Else
710:                                        strTempAttachmentFilePath = objFile.FullName
720:                                    End If

730:                                    strTempAttachmentFilePath = strTempAttachmentFilePath & ".PASSWORD"
750:                            ElseIf LCase(GetExtensionNameWithoutDotFromFileName(objFile.Name)) = "zip" Then
760:                                If objGlobalSettings.intExcludeZIPEmbed = 0 Then
770:                                    boolIsZIPAttachment = True
780:                                End If
790:                            ElseIf LCase(GetExtensionNameWithoutDotFromFileName(objFile.Name)) = "msg" Then
800:                                If objGlobalSettings.intExcludeMSGEmbed = 0 Then
810:                                    boolIsZIPAttachment = True
820:                                End If
830:                            ElseIf LCase(GetExtensionNameWithoutDotFromFileName(objFile.Name)) = "eml" Then
840:                                If objGlobalSettings.intExcludeEMLEmbed = 0 Then
850:                                    boolIsZIPAttachment = True
860:                                End If
870:                            End If
880:                        End If

                            'If conversion to PDF has succeeded, then strTempAttachmentFilePath contains value
890:                        If strTempAttachmentFilePath <> "" Or boolIsZIPAttachment Then

900:                            If InStr(objFile.Name, "---") = 0 And InStr(objFile.Name, ".msg.mhtml") = 0 Then
                                    'Fill the list of pdf attachments for the band for each EDRM TXT file.
910:                                If strRawAttachments = "" Then
920:                                    strRawAttachments = objFile.Name
930:                                Else
940:                                    strRawAttachments = strRawAttachments & vbNewLine & objFile.Name
950:                                End If
960:                            End If
970:                        End If

980:                        If strTempAttachmentFilePath <> "" Then

990:                            If intChosenPDFStickyFile = enPDFExportMode.TagBasedEmbeddedPDF1 And LCase(GetExtensionNameWithoutDotFromFileName(objFile.Name)) <> "pdf" Then
1000:                               'Only unprotect the documents that are not already PDF.
1010:                               strTempAttachmentFilePath = ProcessPasswordAction(strTempAttachmentFilePath, False, "")
1020:                           End If

1030:                           If strConvertedFilesStringList = "" Then
1040:                               strConvertedFilesStringList = strTempAttachmentFilePath
1050:                           Else
1060:                               strConvertedFilesStringList = strConvertedFilesStringList & vbNewLine & strTempAttachmentFilePath
1070:                           End If

1080:                           intConvertedFiles = intConvertedFiles + 1

1090:                           If strListOfAttachments = "" Then
1100:                               strListOfAttachments = "Attachment: " & objFile.Name
1110:                           Else
1120:                               strListOfAttachments = strListOfAttachments & vbNewLine & "Attachment: " & objFile.Name
1130:                           End If
1140:                       End If
1150:                   End If
1160:               End If
1170:           Next
1180:       End If

1190:       objFolder = Nothing
1200:   End If

1210:   If intChosenPDFStickyFile = enPDFExportMode.TagBasedEmbeddedPDF2 Then
1220:       strMergerFilePath = fncClearEndSlash(strDestinationFolderPath) & "\" & GetValidNameEmbeddedPDF(enPDFExportMode.TagBasedEmbeddedPDF2, intConvertedFiles) & ".pdf"

1230:       On Error Resume Next
1240:       If My.Computer.FileSystem.FileExists(strMergerFilePath) Then
                ' Mode 2 merges into "<tag or All_Attachments>(N).pdf" in the destination folder,
                ' for example "All_Attachments(2).pdf" after two conversions. Any file of that
                ' name is deleted first so the copy or merge writes a fresh one. The Resume Next
                ' set just above stays in force for the rest of the function, so later errors are
                ' skipped rather than sent to PROC_ERR.
                My.Computer.FileSystem.DeleteFile(strMergerFilePath)
            End If
1250:       Err.Clear()

1260:       boolFileGenerated = False

1270:   ElseIf intChosenPDFStickyFile = enPDFExportMode.TagBasedEmbeddedPDF3 Then
1280:       strMergerFilePath = mWordAutomation.GetFilePathWithoutExtension(strEmailPDFFilePath, 17) & "(" & intConvertedFiles & ").pdf"
1290:       strMergerFilePath = GetTruncatedFullFilePath(strMergerFilePath)

1300:       mFileHandling.SafeFileRename(strEmailPDFFilePath, fncGetFileName(strMergerFilePath))

1310:       boolFileGenerated = True

1320:       Dim strSubjectToAttach As String = "Email: " & strEmailSubjectFromAddin
1330:       If objGlobalSettings.intEmailAtEnd <> 0 Then
1340:           strListOfAttachments = strListOfAttachments & vbNewLine & strSubjectToAttach
1350:       Else
1360:           strListOfAttachments = strSubjectToAttach & vbNewLine & strListOfAttachments
1370:       End If
1380:   Else
            'For strTagToEmbeddedPDF1 conversion, no copy of the merger file will be generated
        End If

1390:   If intChosenPDFStickyFile <> enPDFExportMode.TagBasedEmbeddedPDF1 Then

1400:       If intConvertedFiles <= 1 Then
                'Message gives feedback of the exporting to PDF the original message in PDF, at the same time making possible to create only one exportfile.
1410:           If intChosenPDFStickyFile = enPDFExportMode.TagBasedEmbeddedPDF2 Then
1420:               On Error Resume Next
1430:               strMergerFilePath = GetTruncatedFullFilePath(strMergerFilePath)
1440:               My.Computer.FileSystem.CopyFile(strConvertedFilesStringList, strMergerFilePath, True)
1450:               Err.Clear()

1460:               strConvertedFilesStringList = ""
1470:               strReturnLocalFilePath = strMergerFilePath

1480:               Dim strMsg1 As String = ""

1490:               strXMLIndexContent = CStr(strMergerFilePath) & "|" & CStr(EmailEntryID) & "|" & CStr(EmailStoreID) & "|"
1500:               strXMLIndexFile = CStr(fncClearEndSlash(GetWindowsTempEpoFolder()) + "\" + GenerateRandomString(7) + ".txt")

                    ' With at most one conversion, mode 2 skips merging: the single converted path
                    ' is copied over the merger path, and the list is cleared so PerformPDFMerger
                    ' is not called. An index line of merger path, entry ID and store ID is then
                    ' written and announced as in mode 1. Otherwise, and in mode 3, the list goes
                    ' to PerformPDFMerger as a pipe-delimited argument string. Its lists and paths
                    ' pass through EncodeFriendlyCommandParameter, and its generated-file flag is
                    ' 1 for mode 3 and 0 for mode 2, because Math.Abs turns CInt(True), which is
                    ' -1, into 1.
                    On Error Resume Next
1510:               My.Computer.FileSystem.WriteAllText(strXMLIndexFile, strXMLIndexContent, False)

1520:               strMsg1 = "ATTACH_FILES_TO_ORIGINAL_MAIL|" & strXMLIndexFile & "|"

1530:               subSendMessage(CStr(strMsg1))
1540:           End If

1550:       End If

1560:       If strConvertedFilesStringList <> "" Then
1570:           Dim strArgsList As String = ""

1580:           strArgsList = EncodeFriendlyCommandParameter(strConvertedFilesStringList) & "|" & EncodeFriendlyCommandParameter(strListOfAttachments) & "|" &
                    EncodeFriendlyCommandParameter(strMergerFilePath) & "|" & objGlobalSettings.intEmailAtEnd & "|0|" & Math.Abs(CInt(boolFileGenerated)) & "|0||" & EmailEntryID & "|" & EmailStoreID & "|" & "1|" &
                    EncodeFriendlyCommandParameter(strAttachmentFolderPath) & "|" & EncodeFriendlyCommandParameter(strRawAttachments) & "|"

1590:           strReturnLocalFilePath = PerformPDFMerger(strArgsList, "")

1600:       End If
1610:   Else
1620:       strReturnLocalFilePath = strConvertedFilesStringList
1630:   End If

1640:   Return strReturnLocalFilePath

1650:   Exit Function
' The result depends on the mode. Mode 1 returns the newline-separated converted paths, where
' non-PDF outputs have been through ProcessPasswordAction and reused PDFs carry a ".PASSWORD"
' suffix. Mode 2 with at most one conversion returns the merger path. Otherwise the result is
' PerformPDFMerger's return value, or an empty string when nothing was converted. After an error
' the handler runs and the function returns Nothing.
PROC_ERR:
1660:   subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "DocumentProcess.ConvertAttachmentsToStickyPDF")
        Exit Function
    End Function

    ''' <summary>
    ''' Handles the multiple-message case by passing SourceFile, the worker and its event args
    ''' straight to ProcessMultipleConversionToPdfEmbedXml; errors raised there reach this sub's
    ''' PROC_ERR only if that procedure does not handle them itself.
    ''' </summary>
    Public Sub ProcessMultipleConversionToPdfEmbed(ByRef BackgroundWorker1 As BackgroundWorker, ByRef e As DoWorkEventArgs)
10:     On Error GoTo PROC_ERR

        ProcessMultipleConversionToPdfEmbedXml(SourceFile, BackgroundWorker1, e)

270:    Exit Sub
PROC_ERR:
280:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "DocumentProcess.ProcessMultipleConversionToPdfEmbed")
    End Sub

End Module
