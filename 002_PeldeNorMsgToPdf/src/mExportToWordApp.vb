' Converts an email's attachments into PDF files and, depending on the export mode held in the
' shared intAttachmentType, either keeps them as separate PDFs or merges them with or next to the
' email's own PDF. SaveEmailToHtml saves the attachments into a temporary folder. AttachmentsToPDF
' decides and creates the output folder and passes that temporary folder to
' ConvertAttachmentsToPDF. ConvertAttachmentsToPDF walks each file, calls toPDF per file, and then
' merges the results. toPDF sends each file to an Excel, PowerPoint, image, Word or plain-PDF
' route; images may go through fncConvertImageToPDF and SaveImageToHTMLFile. Shared state such as
' objGlobalSettings, strAttachmentPrefix and strEmailSubjectFromAddin is read throughout, and
' Option Compare Text makes plain string comparisons here case-insensitive.
Option Compare Text

Imports System.ComponentModel
Imports System.IO
Imports PeldeNor.EmailToPDFHelper
Imports PeldeNor.EmailToPDFHelper.mFileHandling
Imports PeldeNor.EmailToPDFHelper.mGlobal

''' <summary>
''' All six functions in this module use numbered lines with On Error GoTo, so Erl() gives
''' subGlobalErrorHandler the number of the last numbered line reached. New statements should keep a
''' line number, or errors are reported against the previous one. After the handler runs, each
''' function ends without assigning a result, so the caller gets Nothing.
''' </summary>
Public Module mExportToWordApp


#Region "ProcessMessageContent (MSOffice)"
    ''' <summary>
    ''' Only runs when a destination path is given. It first rewrites inline image references of the
    ''' item into a temporary HTML file, whose path is kept in the shared strHTMLTempPathForEmail,
    ''' and continues only if that file exists. Outside the SaveAsEML mode, it saves the attachments
    ''' into a new GUID-named folder under the temp folder. That folder is published both in the
    ''' shared strAttachmentsTempFolder and in the ByRef strAttachmentTempFolder. The caller's
    ''' blnDeleteAttachmentFolderIfExists value is always overridden with True before the save.
    ''' Apart from the "0" result, the function returns Nothing, so callers read the folder from the
    ''' ByRef argument.
    ''' </summary>
    Function SaveEmailToHtml(ByVal ouiItem As Object, ByVal strDestinationFilePath As String, Optional ByVal blnDeleteAttachmentFolderIfExists As Boolean = False, Optional ByVal blnMergeMode As Boolean = False, Optional ByRef strAttachmentTempFolder As String = "") As String

10:     On Error GoTo L0

40:     Dim strGUID As String
50:     Dim blnUseRelativePath As Boolean
60:     Dim blnSaveLargeImages As Boolean
70:     Dim strTempPath As String
100:    Dim strEmailNameForFile As String : strEmailNameForFile = ""

110:    If Not strDestinationFilePath = "" Then
120:        strHTMLTempPathForEmail = ReplaceinlineImageCIDToFilePath(ouiItem, "")

140:        strEmailNameForFile = GetDefaultNameForAttachment(ouiItem)


220:        strAttachmentsTempFolder = ""

230:        If My.Computer.FileSystem.FileExists(strHTMLTempPathForEmail) Then

310:            If Not intAttachmentType = enPDFExportMode.SaveAsEML Then

320:                strGUID = GenerateGUID()
330:                strTempPath = fncClearEndSlash(GetWindowsTempEpoFolder)
340:                blnUseRelativePath = True
350:                blnSaveLargeImages = False

360:                blnDeleteAttachmentFolderIfExists = True

370:                strAttachmentsTempFolder = subSaveAttachmentsToFolder(ouiItem, strTempPath, strGUID, False, blnDeleteAttachmentFolderIfExists, False, False, intAttachmentType)
380:                If strAttachmentsTempFolder = "0" Then
                        ' "0" from subSaveAttachmentsToFolder is passed straight back to the
                        ' caller. The shared strAttachmentsTempFolder then holds "0", while the
                        ' ByRef strAttachmentTempFolder keeps the value the caller passed in.
                        Return "0"
                    End If

390:                strAttachmentTempFolder = strAttachmentsTempFolder
400:            End If

710:        End If

720:    End If

730:    Exit Function
' Reached on any runtime error in SaveEmailToHtml. The ByRef folder argument may already be set or
' not, depending on how far execution got.
L0:
740:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "MSOffice.SaveEmailToHtml")
    End Function

#End Region
#Region "Attachments/Linked Files To PDF"
    ''' <summary>
    ''' Export attachments or linked files (converted to PDF format) into the specified folder
    ''' </summary>
    ''' <param name="strSourceFilesInFolder">Return the list of source files (in original message format) in the Attachments folder</param>
    ''' <param name="strDestinationAttachmentsFolder">New option in Outlook addin - to save attachments to the same level as PDF file (Jan 2017)</param>
    ''' <remarks>There are 4 scenarios of export process:
    ''' 1. intOutputMultipleFiles=1 and DestinationFile = File name of individual message (used by File > Save As > PDF)
    ''' 2. intOutputMultipleFiles=1 and strParentMergedPDFPath = PDF file of previously exported individual message (used in Outlook, CurrentEMail and MultipleEmails)
    ''' 3. blnOutputMergedMode=True and strParentMergedPDFPath is empty (used in Outlook, FolderOrSelectedEmails)
    ''' 4. blnOutputMergedMode=True and strParentMergedPDFPath is filled (used in Outlook, MultipleEmails)
    ''' </remarks>
    Public Function AttachmentsToPDF(ByVal DestinationFile As String, _
                                    ByVal strAttachmentsTempFolderPath As String, _
                                    ByRef BackgroundWorker1 As BackgroundWorker, _
                                    ByRef e As DoWorkEventArgs, _
                                    ByVal intEmailCounter As Integer, _
                                    Optional ByVal strParentMergedPDFPath As String = "", _
                                    Optional ByRef strSourceFilesInFolder As String = "", _
                                    Optional ByVal blnOutputRawPDFOnly As Boolean = False, _
                                    Optional ByRef intConvertedPdfs As Integer = 0, _
                                    Optional ByRef strDestinationAttachmentsFolder As String = "") As String

10:     On Error GoTo L2

20:     If objGlobalSettings Is Nothing Then Exit Function

30:     Dim strTempDoc As String : strTempDoc = ""

40:     strDestinationAttachmentsFolder = ""

50:     If Not strAttachmentsTempFolderPath = "" Then
60:         If My.Computer.FileSystem.DirectoryExists(strAttachmentsTempFolderPath) Then
70:             Dim strAttachmentsDestinationFolderPath As String : strAttachmentsDestinationFolderPath = ""
80:             Dim strEmailNameForFolder As String
90:             Dim strParentFolderOfPDFMerged As String

110:            If strParentMergedPDFPath = "" Then
120:                strParentFolderOfPDFMerged = fncClearEndSlash(GetParentFolderFromChildFolderPath(DestinationFile))
130:                strEmailNameForFolder = GetFileNameWithoutExtension(GetFolderNameFromPath(DestinationFile))
140:            Else
150:                strParentFolderOfPDFMerged = fncClearEndSlash(GetParentFolderFromChildFolderPath(strParentMergedPDFPath))
160:                strEmailNameForFolder = GetFileNameWithoutExtension(GetFolderNameFromPath(strParentMergedPDFPath))
170:            End If

180:            Select Case intAttachmentType
                    ' In both PDF modes, a nonzero intOutputToSubFolder moves the output into a
                    ' sibling folder named after the email PDF plus a suffix. The suffix is
                    ' "_PDFs" when intOutputEmailPDFToSubFolder is nonzero, otherwise
                    ' "_Attachments_PDFs". GetTruncatedFullFolderPath receives the suffix length
                    ' (5 or 17) so there is room for it. For example, C:\Out\Report.pdf with
                    ' intOutputEmailPDFToSubFolder = 0 leads to C:\Out\Report_Attachments_PDFs.
                    ' Only this subfolder case fills strDestinationAttachmentsFolder. In
                    ' SaveAsRawAttachments the folder is blanked, so no directory is created and
                    ' ConvertAttachmentsToPDF gets an empty destination.
                    Case enPDFExportMode.MergedAttachmentsToPDF, enPDFExportMode.SaveAsAttachmentsPDF

190:                    If Not objGlobalSettings.intOutputToSubFolder = 0 Then
200:                        Dim strTempDestionParentFolderPath As String : strTempDestionParentFolderPath = ""

210:                        strTempDestionParentFolderPath = fncClearEndSlash(strParentFolderOfPDFMerged) & "\" & strEmailNameForFolder

220:                        If Not objGlobalSettings.intOutputEmailPDFToSubFolder = 0 Then
230:                            strTempDestionParentFolderPath = GetTruncatedFullFolderPath(strTempDestionParentFolderPath, Len("_PDFs"))
240:                            strParentFolderOfPDFMerged = fncClearEndSlash(strTempDestionParentFolderPath) & "_PDFs"
250:                        Else
260:                            strTempDestionParentFolderPath = GetTruncatedFullFolderPath(strTempDestionParentFolderPath, Len("_Attachments_PDFs"))
270:                            strParentFolderOfPDFMerged = fncClearEndSlash(strTempDestionParentFolderPath) & "_Attachments_PDFs"
280:                        End If

290:                        strDestinationAttachmentsFolder = strParentFolderOfPDFMerged
300:                    Else
310:                        strParentFolderOfPDFMerged = fncClearEndSlash(strParentFolderOfPDFMerged)
320:                    End If

330:                Case enPDFExportMode.SaveAsRawAttachments
340:                    strParentFolderOfPDFMerged = ""

350:            End Select

360:            If Not strParentFolderOfPDFMerged = "" Then
370:                If Not My.Computer.FileSystem.DirectoryExists(strParentFolderOfPDFMerged) Then
380:                    On Error Resume Next

390:                    My.Computer.FileSystem.CreateDirectory(strParentFolderOfPDFMerged)

400:                    If Err.Number <> 0 Then
410:                        Err.Clear()

420:                        Exit Function

430:                    End If
440:                End If
450:            End If

460:            strTempDoc = ConvertAttachmentsToPDF(strAttachmentsTempFolderPath, strParentFolderOfPDFMerged, DestinationFile, BackgroundWorker1, e, intEmailCounter, strSourceFilesInFolder, blnOutputRawPDFOnly, intConvertedPdfs)

470:        End If

480:    End If

490:    Return strTempDoc

500:    Exit Function
' Reached on a runtime error. The function also returns Nothing, without reporting, when
' objGlobalSettings is Nothing or when creating the output folder fails. In those cases no
' attachment is converted, and strDestinationAttachmentsFolder keeps whatever value it had
' reached.
L2:
510:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "DocumentProcess.AttachmentsToPDF")
    End Function
    ''' <summary>
    ''' To convert the email attachments and links to PDF format.
    ''' </summary>
    ''' <param name="strAttachmentFolderPath">Path of the attachment to convert</param>
    ''' <param name="strDestinationFolderPath">Path of the destination folder to be exported into</param>
    ''' <param name="strEmailPDFFilePath">Path of the message pdf to be merged with the attachment pdfs</param>
    ''' <param name="strSourceFilesInFolder">Return the list of source files (in original message format) in the Attachments folder</param>
    Public Function ConvertAttachmentsToPDF(ByVal strAttachmentFolderPath As String, _
                                    ByVal strDestinationFolderPath As String, _
                                    ByVal strEmailPDFFilePath As String, _
                                    ByRef BackgroundWorker1 As BackgroundWorker, _
                                    ByRef e As DoWorkEventArgs, _
                                    ByVal intEmailCounter As Integer, _
                                    Optional ByRef strSourceFilesInFolder As String = "", _
                                    Optional ByVal blnOutputRawPDFOnly As Boolean = False, _
                                    Optional ByRef intConvertedPdfs As Integer = 0) As Object

10:     On Error GoTo L0

20:     Dim objFileInfo As System.IO.FileInfo : objFileInfo = Nothing
30:     Dim objFolderInfo As System.IO.DirectoryInfo : objFolderInfo = Nothing
40:     Dim strSourceFiles As String : strSourceFiles = ""
50:     Dim strPDFs As String : strPDFs = ""
60:     Dim strPDFFilesList As String = ""
70:     Dim strEncryptedPDFFile As String = ""

90:     Dim blnOutputMergedMode As Boolean : blnOutputMergedMode = False

100:    Dim strAttachmentFilename As String = ""

110:    Dim strMergedPDFPath As String : strMergedPDFPath = ""

120:    Dim strProgressBarText As String

130:    Dim intCurrentCount As Integer : intCurrentCount = 0
140:    Dim intAttachmentCount As Integer : intAttachmentCount = 0

150:    Dim strExtLstFilePath As String : strExtLstFilePath = ""
160:    Dim strExtLstContent As String : strExtLstContent = ""
170:    Dim dicExemptedList As New cSingleList

210:    Dim strtoPDF As String : strtoPDF = ""

220:    If My.Computer.FileSystem.DirectoryExists(strAttachmentFolderPath) Then
230:        strExtLstFilePath = fncClearEndSlash(strAttachmentFolderPath) & "\ExtLst.txt"

240:        If My.Computer.FileSystem.FileExists(strExtLstFilePath) Then
250:            strExtLstContent = My.Computer.FileSystem.ReadAllText(strExtLstFilePath)
260:            dicExemptedList.FromString(strExtLstContent, vbNewLine)
270:        End If

280:        objFolderInfo = My.Computer.FileSystem.GetDirectoryInfo(strAttachmentFolderPath)
290:        If Not objFolderInfo Is Nothing Then
300:            intConvertedPdfs = 0

310:            intAttachmentCount = objFolderInfo.GetFiles().Count

320:            For Each objFileInfo In objFolderInfo.GetFiles()
330:                intCurrentCount = intCurrentCount + 1

340:                If BackgroundWorker1.CancellationPending Then
350:                    e.Cancel = True
360:                    Exit For
370:                Else

380:                    If Not objFileInfo.Name = "ExtLst.txt" Then
400:                        strtoPDF = objFileInfo.Name
410:                        If IsMsgFile(strtoPDF) Then
420:                            strtoPDF = GetFileNameWithoutExtension(strtoPDF) & ".msg"
430:                        ElseIf IsEmlFile(strtoPDF) Then
440:                            strtoPDF = GetFileNameWithoutExtension(strtoPDF) & ".eml"
450:                        ElseIf IsOriginalMsgFile(strtoPDF) Then
460:                            strtoPDF = GetMSGFileNameFromHTM(strtoPDF)
470:                        ElseIf IsOriginalEmlFile(strtoPDF) Then
480:                            strtoPDF = GetEMLFileNameFromHTM(strtoPDF)
490:                        End If

500:                        strProgressBarText = intCurrentCount & "/" & intAttachmentCount & " attachments converted to PDF. Working on '" & GetFileName30characters(strtoPDF) & "'"
510:                        BackgroundWorker1.ReportProgress(intCurrentCount, New ControlWithText(strProgressBarText, intAttachmentCount, ControlWithText.eStatusBar.Entering, ""))

520:                        strSourceFiles = toPDF(objFileInfo, strDestinationFolderPath, dicExemptedList, blnOutputRawPDFOnly)

530:                        If Not strSourceFiles = "" Then
540:                            If intAttachmentType = enPDFExportMode.MergedAttachmentsToPDF Then

550:                                If Not objGlobalSettings.AddEmailBodyToIndividualPDFAttachment = 0 Then
560:                                    Dim strMessageHeader As String : strMessageHeader = "Email: " & strEmailSubjectFromAddin
                                        ' Runs per attachment in MergedAttachmentsToPDF mode when
                                        ' AddEmailBodyToIndividualPDFAttachment is set. The email
                                        ' PDF is merged into each attachment PDF with a two-line
                                        ' title whose order follows intEmailAtEnd. A nonzero value
                                        ' gives "Attachment: name" then "Email: subject"; zero
                                        ' gives the reverse. The name shown is the display name
                                        ' worked out above, where .msg/.eml-derived HTML files are
                                        ' mapped back to their message file names. The merge
                                        ' parameters are pipe-separated fields built with
                                        ' EncodeFriendlyCommandParameter; Math.Abs(-1) puts 1 in
                                        ' the sixth field.
                                        Dim strPDFFileTitle As String

570:                                    strPDFFileTitle = "Attachment: " & strtoPDF

580:                                    If Not objGlobalSettings.intEmailAtEnd = 0 Then
590:                                        strPDFFileTitle = strPDFFileTitle & vbCrLf & strMessageHeader
600:                                    Else
610:                                        strPDFFileTitle = strMessageHeader & vbCrLf & strPDFFileTitle
620:                                    End If

630:                                    Dim strPDFParams As String : strPDFParams = ""

640:                                    strPDFParams = EncodeFriendlyCommandParameter(strEmailPDFFilePath) & "|" & EncodeFriendlyCommandParameter(strPDFFileTitle) & "|" & EncodeFriendlyCommandParameter(strSourceFiles) & "|" & objGlobalSettings.intEmailAtEnd & "|0|" & Math.Abs(-1) & "|0|CORN|"

650:                                    PerformPDFMerger(strPDFParams)

660:                                End If

670:                            End If

680:                            If strPDFs = "" Then
690:                                strPDFs = strSourceFiles
700:                            Else
710:                                strPDFs = strPDFs & vbCrLf & strSourceFiles
720:                            End If

730:                            intConvertedPdfs = intConvertedPdfs + 1

740:                            If strPDFFilesList = "" Then
750:                                strPDFFilesList = "Attachment: " & strtoPDF
760:                            Else
770:                                strPDFFilesList = strPDFFilesList & vbCrLf & "Attachment: " & strtoPDF
780:                            End If
790:                        End If

800:                    End If
810:                End If

820:                ReleaseCOM(objFileInfo, True)
830:                objFileInfo = Nothing
840:            Next

850:        End If

860:        objFolderInfo = Nothing

870:    End If

880:    If intAttachmentType = enPDFExportMode.SaveAsAttachmentsPDF Then

890:        strEncryptedPDFFile = fncClearEndSlash(strDestinationFolderPath) & "\" & GetFileNameWithoutExtension(strEmailPDFFilePath) & "_AttachmentsMerged.pdf"

900:        SafeFileDelete(strEncryptedPDFFile)

910:        blnOutputMergedMode = False
920:        strAttachmentFilename = strEmailPDFFilePath

930:    ElseIf intAttachmentType = enPDFExportMode.SaveAsRawAttachments Then
940:        strEncryptedPDFFile = strEmailPDFFilePath

950:        blnOutputMergedMode = True
960:        strAttachmentFilename = ""

970:        Dim strIndividualSourceFilePath As String : strIndividualSourceFilePath = "Email: " & strEmailSubjectFromAddin
980:        If Not objGlobalSettings.intEmailAtEnd = 0 Then
990:            strPDFFilesList = strPDFFilesList & vbCrLf & strIndividualSourceFilePath
1000:       Else
1010:           strPDFFilesList = strIndividualSourceFilePath & vbCrLf & strPDFFilesList
1020:       End If

1030:   End If

1040:   If Not intAttachmentType = enPDFExportMode.MergedAttachmentsToPDF Then
1050:       If intConvertedPdfs = 1 Then

1060:           If intAttachmentType = enPDFExportMode.SaveAsAttachmentsPDF Then
1070:               strPDFs = Replace(strPDFs, ".PASSWORD", "", , -1, vbTextCompare)

1080:               strEncryptedPDFFile = GetTruncatedFullFilePath(strEncryptedPDFFile)
1090:               SafeFileCopy(strPDFs, strEncryptedPDFFile)

1100:               strPDFs = ""
1110:               strMergedPDFPath = strEncryptedPDFFile
1120:           End If

1130:       End If

1140:       If Not strPDFs = "" Then
1150:           Dim strMergeParams As String : strMergeParams = ""

1160:           strMergeParams = EncodeFriendlyCommandParameter(strPDFs) & "|" & EncodeFriendlyCommandParameter(strPDFFilesList) & "|" & EncodeFriendlyCommandParameter(strEncryptedPDFFile) & "|" & objGlobalSettings.intEmailAtEnd & "|0|" & Math.Abs(CInt(blnOutputMergedMode)) & "|0|" & EncodeFriendlyCommandParameter(strAttachmentFilename) & "|"

1170:           strMergedPDFPath = PerformPDFMerger(strMergeParams)
1180:       End If

1190:   Else
1200:       strMergedPDFPath = strPDFs
1210:   End If

1220:   strSourceFilesInFolder = strPDFFilesList

1230:   Return strMergedPDFPath

1240:   Exit Function
' After the loop, which also ends early on cancellation and keeps what was converted so far, the
' result depends on the mode. SaveAsAttachmentsPDF targets "<dest>\<email
' name>_AttachmentsMerged.pdf", deleting any old copy first. With exactly one converted PDF, that
' PDF is copied there, minus any ".PASSWORD" suffix, instead of being merged. SaveAsRawAttachments
' merges into the email PDF path with merged mode 1 (Abs(CInt(True)) = 1) and adds the email line
' to the list. MergedAttachmentsToPDF returns the CrLf-joined per-file PDF paths. The file list
' counts ExtLst.txt too, so three attachments show as "n/4".
L0:
1250:   subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "DocumentProcess.ConvertAttachmentsToPDF")

    End Function
    ''' <summary>
    ''' Converts one attachment file and returns the produced PDF path, or an empty value when the
    ''' format is unsupported or exempted. In MergedAttachmentsToPDF mode the target is the
    ''' destination folder with strAttachmentPrefix plus the base name and ".pdf"; for example,
    ''' Budget.xlsx with prefix "A1_" gives "&lt;dest&gt;\A1_Budget.pdf". In other modes it is
    ''' "&lt;temp&gt;\Budget_&lt;random 111111-999999&gt;" without an extension. Web images named in
    ''' the exemption list are not converted. When intIgnoreStylesInHTMLAttachment is set, HTML
    ''' attachments are rewritten in place with their style blocks commented out, matching only the
    ''' three exact casings, before Word converts them. PDF attachments are copied under a free name
    ''' in merged mode, used in place otherwise, and marked with ".PASSWORD". Merged, non-raw output
    ''' then gets page numbers, a footer and the watermark or password step, which may return
    ''' another path.
    ''' </summary>
    Private Function toPDF(ByVal objFile As System.IO.FileInfo, _
                             ByVal strDestinationFolderPath As String, _
                             ByVal dicExemptedList As cSingleList, _
                             ByVal blnOutputOnlyRawPDF As Boolean) As Object

10:     On Error GoTo L1

20:     Dim strtoPDF As String : strtoPDF = ""
30:     Dim strPDFFilePath As String : strPDFFilePath = ""

40:     If IsSupportedSourceFileFormat(objFile.Name) And Not IsExemptedFileFormat(objFile.Name) Then

50:         If Not IsWordUnfriendlyFileFormat(objFile.Name) Then
60:             If intAttachmentType = enPDFExportMode.MergedAttachmentsToPDF Then
70:                 strPDFFilePath = GetFileNameWithoutExtension(objFile.Name)

80:                 If Not strAttachmentPrefix = "" Then
90:                     strPDFFilePath = strAttachmentPrefix & strPDFFilePath
100:                End If

110:                strtoPDF = fncClearEndSlash(strDestinationFolderPath) & "\" & strPDFFilePath
120:                strtoPDF = strtoPDF & ".pdf"
130:            Else
140:                strtoPDF = fncClearEndSlash(GetWindowsTempEpoFolder()) & "\" & GetFileNameWithoutExtension(objFile.Name) & "_" & GetRandom(111111, 999999)
150:            End If

160:            If IsExcelDocs(objFile.Name) Then

170:                strtoPDF = ExcelAppToPdf(objFile.FullName, strtoPDF)

180:            ElseIf IsPowerPointDocs(objFile.Name) Then

190:                strtoPDF = fncConvertPowerPointDocumentsToPDF(objFile.FullName, strtoPDF, 17, True)

200:            ElseIf IsImageDocs(objFile.Name) Then
210:                Dim blnProcessAsImage As Boolean = True

220:                If IsWebImages(objFile.Name) = True Then
230:                    If dicExemptedList.dicList.ContainsKey(objFile.Name) Then
240:                        blnProcessAsImage = False
250:                    End If
260:                End If

270:                If blnProcessAsImage Then
280:                    strtoPDF = fncConvertImageToPDF(objFile.Name, objFile.FullName, strtoPDF)
290:                End If

300:            Else

310:                If Not objGlobalSettings.intIgnoreStylesInHTMLAttachment = 0 Then
320:                    If IsHTMLDocs(objFile.Name) Then
340:                        On Error Resume Next
350:                        Dim strRTFContent As String : strRTFContent = My.Computer.FileSystem.ReadAllText(objFile.FullName)

360:                        strRTFContent = Replace(strRTFContent, "<style>", "<!-- <style>", , -1, vbBinaryCompare)
370:                        strRTFContent = Replace(strRTFContent, "<STYLE>", "<!-- <STYLE>", , -1, vbBinaryCompare)
380:                        strRTFContent = Replace(strRTFContent, "<Style>", "<!-- <Style>", , -1, vbBinaryCompare)

390:                        strRTFContent = Replace(strRTFContent, "</style>", "</style> -->", , -1, vbBinaryCompare)
400:                        strRTFContent = Replace(strRTFContent, "</STYLE>", "</STYLE> -->", , -1, vbBinaryCompare)
410:                        strRTFContent = Replace(strRTFContent, "</Style>", "</Style> -->", , -1, vbBinaryCompare)

420:                        My.Computer.FileSystem.WriteAllText(objFile.FullName, strRTFContent, False)

430:                        Err.Clear()

440:                    End If
450:                End If

460:                strtoPDF = WordAppToPdf(objFile.FullName, strtoPDF)
470:            End If

480:        Else
490:            If LCase(GetExtensionNameWithoutDotFromFileName(objFile.Name)) = "pdf" Then

500:                If intAttachmentType = enPDFExportMode.MergedAttachmentsToPDF Then
510:                    strPDFFilePath = GetFileNameWithoutExtension(objFile.Name)

520:                    If Not strAttachmentPrefix = "" Then
530:                        strPDFFilePath = strAttachmentPrefix & strPDFFilePath
540:                    End If

550:                    strtoPDF = fncClearEndSlash(strDestinationFolderPath) & "\" & strPDFFilePath & ".pdf"

560:                    If My.Computer.FileSystem.FileExists(strtoPDF) Then
570:                        Dim strTempPath As String : strTempPath = GetWindowsTempEpoFolder()

580:                        If InStr(UCase(strtoPDF), UCase(strTempPath), CompareMethod.Text) > 0 Then
590:                            On Error Resume Next
600:                            FileIO.FileSystem.DeleteFile(strtoPDF,
                                                                    FileIO.UIOption.OnlyErrorDialogs,
                                                                    FileIO.RecycleOption.SendToRecycleBin)

610:                            If Not Err.Number = 0 Then
620:                                strtoPDF = fncClearEndSlash(strDestinationFolderPath) & "\" & strPDFFilePath & "_" & GetRandom(111, 999) & ".pdf"
630:                            End If

640:                            Err.Clear()
650:                        Else
660:                            strtoPDF = fncClearEndSlash(strDestinationFolderPath) & "\" & strPDFFilePath & "_" & GetRandom(111, 999) & ".pdf"
670:                        End If
680:                    End If

690:                    strtoPDF = GetTruncatedFullFilePath(strtoPDF)

700:                    If Not SafeFileCopy(objFile.FullName, strtoPDF) Then
710:                        strtoPDF = ""
720:                    End If

730:                    Err.Clear()
740:                Else

750:                    strtoPDF = objFile.FullName
760:                End If

770:                If Not strtoPDF = "" Then strtoPDF = strtoPDF & ".PASSWORD"
780:            End If
790:        End If
800:    End If

810:    If blnOutputOnlyRawPDF = False Then
820:        If intAttachmentType = enPDFExportMode.MergedAttachmentsToPDF Then
                ' Add page number and footer caption
830:            AddPageNumberAndFooterCaption(strtoPDF)

840:            strtoPDF = ProcessWatermarkPasswordAction(strtoPDF, False)
850:        End If
860:    End If

870:    Return strtoPDF

880:    Exit Function
' An error here makes toPDF return Nothing. Because Nothing = "" is True in Visual Basic,
' ConvertAttachmentsToPDF treats the file as not converted and neither counts nor lists it.
L1:
890:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "DocumentProcess.ConvertAttachmentsToPDF")

    End Function

    ''' <summary>
    ''' Converts one image to PDF at a path that GetFileNamePathWithoutOverwriting keeps from
    ''' overwriting an existing file. TIFF files go through the multipage converter, and its result
    ''' is returned as is. Other formats accepted by IsiTextSupportedImageFormat go through
    ''' ImageToPDF, with the image-size, paper-size and orientation settings. If neither route
    ''' applies, or ImageToPDF left no file, the image is turned into a PNG and rendered through an
    ''' HTML page by Word. Returns Nothing when objGlobalSettings is Nothing.
    ''' </summary>
    Function fncConvertImageToPDF(ByVal imageName As String,
                                  ByVal strImagePath As String,
                                  ByVal strOutputFile As String) As String

10:     On Error GoTo L1
20:     If objGlobalSettings Is Nothing Then Exit Function

30:     Dim strBestFitImagePath As String
40:     Dim intWidth As Integer
50:     Dim intHeight As Integer
70:     Dim strImagePNG As String : strImagePNG = ""
100:    Dim intPaperSize As Integer : intPaperSize = objGlobalSettings.intPaperSize
110:    Dim intPaperOrientation As Integer : intPaperOrientation = objGlobalSettings.intPaperOrientation

120:    strOutputFile = GetFileNamePathWithoutOverwriting(strOutputFile)

130:    If IsTiffFile(strImagePath) Then
140:        Dim objPdfManipulation2 As New PeldeNor.EmailToPDFHelper.PdfManipulation2
150:        strOutputFile = objPdfManipulation2.ConvertMultipageTifftoPdf(strImagePath, strOutputFile, objGlobalSettings.intUseImageOriginalSize, intPaperSize, intPaperOrientation)
160:        objPdfManipulation2 = Nothing
170:        Return strOutputFile
180:        Exit Function
        End If

        ' A result is accepted only if the output file really exists; otherwise control falls
        ' through to the PNG-and-HTML route. intWidth and intHeight start at 0 and are passed on
        ' by ProcessImageToPNG. If they stay 0, SaveImageToHTMLFile writes the image tag without
        ' size attributes.
        If IsiTextSupportedImageFormat(strImagePath) Then

190:        Dim objPdfManipulation2 As New PeldeNor.EmailToPDFHelper.PdfManipulation2
200:        strOutputFile = objPdfManipulation2.ImageToPDF(strImagePath, strOutputFile, imageName, objGlobalSettings.intUseImageOriginalSize, intPaperSize, intPaperOrientation)
210:        objPdfManipulation2 = Nothing

220:        If My.Computer.FileSystem.FileExists(strOutputFile) = False Then
230:        Else
250:            Return strOutputFile
260:            Exit Function
            End If
        End If

270:    strBestFitImagePath = ProcessImageToPNG(strImagePath, intWidth, intHeight, objGlobalSettings.intUseImageOriginalSize, intPaperSize)

280:    If Not strBestFitImagePath = "" Then
290:        strImagePNG = SaveImageToHTMLFile(imageName, strBestFitImagePath, intWidth, intHeight, strOutputFile)
300:    End If

310:    Return strImagePNG

320:    Exit Function
' Logs the error and clears it. The caller receives Nothing, which toPDF then returns as the
' attachment's result.
L1:
340:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "FileToPDFMain.fncConvertImageToPDF")
350:    Err.Clear()
        ' Err.Clear comes before leaving, so no error state stays set for the caller's own Err
        ' checks.
        Exit Function
    End Function

    ''' <summary>
    ''' Wraps one image in a minimal UTF-8 HTML page in the temp folder, converts that page with
    ''' WordAppToPdf and then deletes the page. Word also receives the best-fit size. A width of 0
    ''' leaves out both width and height attributes; a size of 800 by 600 writes width="800"
    ''' height="600". The image is referenced by its absolute path, so the image file must still
    ''' exist while Word converts. The result is the path returned by WordAppToPdf, or an empty
    ''' string if the temp page could not be found.
    ''' </summary>
    Function SaveImageToHTMLFile(ByVal imageName As String, _
                                    ByVal strImagePath As String, _
                                    ByVal bestFitWidth As Integer, _
                                    ByVal bestFitHeight As Integer, _
                                    ByVal strOutputFile As String) As String

10:     On Error GoTo L1

20:     Dim strDoc As String = ""
        ' A new GUID for each call keeps this page apart from other temporary pages in the same
        ' folder.
        Dim strTempFile As String

        ' The page holds a single paragraph with the image and no other content.
        Dim strHTMLContent As String

30:     strTempFile = fncClearEndSlash(GetWindowsTempEpoFolder()) & "\" & GenerateGUID() & ".htm"

50:     strHTMLContent = "<html>"
60:     strHTMLContent = strHTMLContent & vbCrLf & "<head>"
70:     strHTMLContent = strHTMLContent & vbCrLf & "<meta http-equiv=""Content-Type"" content=""text/html; charset=utf-8"">"
80:     strHTMLContent = strHTMLContent & vbCrLf & "<title>Image</title>"
90:     strHTMLContent = strHTMLContent & vbCrLf & "</head>"
100:    strHTMLContent = strHTMLContent & vbCrLf & "<body>"
110:    strHTMLContent = strHTMLContent & vbCrLf & "<p>"
120:    If bestFitWidth = 0 Then
130:        strHTMLContent = strHTMLContent & vbCrLf & "<img border=""0"" src=""" & strImagePath & """>"
140:    Else
150:        strHTMLContent = strHTMLContent & vbCrLf & "<img border=""0"" src=""" & strImagePath & """ width=""" & bestFitWidth & """ height=""" & bestFitHeight & """>"
160:    End If
170:    strHTMLContent = strHTMLContent & vbCrLf & "</p>"
180:    strHTMLContent = strHTMLContent & vbCrLf & "</body>"
190:    strHTMLContent = strHTMLContent & vbCrLf & "</html>"

200:    My.Computer.FileSystem.WriteAllText(strTempFile, strHTMLContent, False)

210:    If Not strTempFile = "" Then
220:        If My.Computer.FileSystem.FileExists(strTempFile) Then

280:            strDoc = WordAppToPdf(strTempFile, strOutputFile, False, bestFitWidth, bestFitHeight)
290:        End If
300:    End If

        ' clean-up
310:    On Error Resume Next
320:    My.Computer.FileSystem.DeleteFile(strTempFile)

330:    Err.Clear()

340:    Return strDoc

350:    Exit Function
' If an error occurs before the clean-up step, the temporary .htm file is left in the temp folder
' and the function returns Nothing.
L1:
360:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "FileToPDFMain.SaveImageToHTMLFile")
370:    Err.Clear()

        ' Err.Clear above makes the caller see no pending error from this function.
        Exit Function
    End Function

#End Region

End Module
