' Finishes one document-to-PDF conversion and delivers its output files.
' ProcessSinglePdfConversion drives the run from module-level state: source and destination paths,
' export mode, forward flag, temp attachment folder and global settings. It converts the source,
' then converts, embeds or copies the attachments according to the mode, applies the password step
' and removes temp data. RenameOutputTmpToPdf then turns ".tmp" outputs into ".pdf" names, and the
' two embed helpers wrap EmbedAttachmentToExistingPdfFile for a folder of attachments. Results
' leave as pipe-delimited messages through subSendMessage: a DOC_GENERATED report, or, when
' forwarding, the path of an index text file listing the produced files.
Imports System.ComponentModel
Imports System.IO
Imports PeldeNor.EmailToPDFHelper
Partial Module mMain

    ''' <summary>
    ''' Gives a finished output file a .pdf name and returns the path to use afterwards. A path
    ''' ending in ".pdf.tmp" (checked case-insensitively) is renamed to the name
    ''' GetFilePathWithoutExtensionGeneric yields. Any other name not ending in ".pdf" gets ".pdf"
    ''' appended, so "C:\Out\doc.tmp" aims at "C:\Out\doc.tmp.pdf". A file already holding the
    ''' target name is deleted first so the rename can take that name. A path that does not exist,
    ''' or already ends in ".pdf", comes back unchanged.
    ''' </summary>
    Public Function RenameOutputTmpToPdf(strTempPath As String) As String
10:     On Error GoTo L1
20:     Dim strResult As String = strTempPath
30:     Dim strDestinationFolder As String = ""
40:     Dim strOutputPDFName As String = ""
50:     Dim strTempOutputPDFName As String = ""

60:     If My.Computer.FileSystem.FileExists(strTempPath) Then

70:         If Right(LCase(strTempPath), 8) = ".pdf.tmp" Then
80:             strTempOutputPDFName = GetFilePathWithoutExtensionGeneric(strTempPath)
90:             strOutputPDFName = fncGetFileName(strTempOutputPDFName)
100:            If My.Computer.FileSystem.FileExists(strTempOutputPDFName) Then
110:                On Error Resume Next
120:                SafeFileDelete(strTempOutputPDFName)
                    ' A failed delete is skipped. From here on, errors go to L1 again. A rename
                    ' that fails below (SafeFileRename then returns True) returns the temporary name.
                    Err.Clear()
                    On Error GoTo L1
130:            End If
140:            If My.Computer.FileSystem.FileExists(strTempPath) Then
150:                If SafeFileRename(strTempPath, strOutputPDFName) Then Return strResult
160:                strDestinationFolder = fncGetFolderPath(strTempPath)
170:                strResult = fncClearEndSlash(strDestinationFolder) & "\" & strOutputPDFName
180:            End If
190:        ElseIf Right(LCase(strTempPath), 4) <> ".pdf" Then
200:            strOutputPDFName = fncGetFileName(strTempPath) & ".pdf"
210:            strTempOutputPDFName = strTempPath & ".pdf"
220:            If My.Computer.FileSystem.FileExists(strTempOutputPDFName) Then
230:                On Error Resume Next
240:                SafeFileDelete(strTempOutputPDFName)
                    ' Same clean-up as in the .pdf.tmp branch, here applied to the input path with
                    ' ".pdf" appended.
                    Err.Clear()
                    On Error GoTo L1
250:            End If
260:            If My.Computer.FileSystem.FileExists(strTempPath) Then
270:                If SafeFileRename(strTempPath, strOutputPDFName) Then Return strResult
280:                strDestinationFolder = fncGetFolderPath(strTempPath)
290:                strResult = fncClearEndSlash(strDestinationFolder) & "\" & strOutputPDFName
300:            End If
310:        End If
320:    End If
330:    RenameOutputTmpToPdf = strResult
340:    Exit Function
' The log entry carries both the input path and the intended PDF name. No return value has been
' assigned when execution reaches this point, so the caller receives Nothing rather than the input
' path.
L1:
350:    subGlobalErrorHandler(Err.Description & vbCrLf & "Outputfile=" & strTempPath & vbCrLf & "strFinalPDFName=" & strOutputPDFName, Err.Number, Erl(), "FileToPDFMain.RenameOutputTmpToPdf")
End Function

''' <summary>
''' Embeds the files that GetUnsupportedAttachmentsInfo picks out of the temp attachment folder into
''' an existing PDF. correctPassword and the subject are handed straight to
''' EmbedAttachmentToExistingPdfFile. The path that call returns is discarded, so callers keep using
''' OriginDestinationFile exactly as they passed it.
''' </summary>
Public Sub EmbedUnsupportedAttachmentsToPdf(strAttachmentsTempFolderPath As String, OriginDestinationFile As String, Optional ByRef correctPassword As String = "", Optional ByVal EmailSubject As String = "")
        On Error GoTo L0
        ' An empty folder path ends the call before any attachment lookup or embedding runs.
        If strAttachmentsTempFolderPath = "" Then Exit Sub
30:     Dim UnsupportedAttachments As String() = GetUnsupportedAttachmentsInfo(strAttachmentsTempFolderPath)
40:     EmbedAttachmentToExistingPdfFile(OriginDestinationFile, UnsupportedAttachments, "", "", correctPassword, False, EmailSubject)


60:     Exit Sub
' The error is logged and swallowed, so the caller carries on with the PDF as it stands.
L0:
70:     subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "FileToPDFMain.EmbedUnsupportedAttachmentsToPdf")
End Sub

''' <summary>
''' Embeds every file found in strTempFolder into the PDF and returns the PDF path, taking the path
''' EmbedAttachmentToExistingPdfFile returns whenever that call ran. With an empty folder path or no
''' files found, the input path comes back unchanged. blnSourceNameFromFileName and the subject are
''' passed through untouched.
''' </summary>
Public Function EmbedAttachmentsFromFolderToPdf(strTempFolder As String, OriginDestinationFile As String, Optional ByRef SuccessPassword As String = "", Optional blnSourceNameFromFileName As Boolean = False, Optional ByVal EmailSubject As String = "") As String
10:     On Error GoTo L0
20:     If strTempFolder <> "" Then
40:         Dim SupportedAttachments As String() = GetAllFilesInArrayFromFolder(strTempFolder)
50:         If SupportedAttachments.Count > 0 Then
60:             OriginDestinationFile = EmbedAttachmentToExistingPdfFile(OriginDestinationFile, SupportedAttachments, "", "", SuccessPassword, blnSourceNameFromFileName, EmailSubject)
70:         End If
80:     End If
90:     Return OriginDestinationFile
        Exit Function
' The return value is never assigned on the error path, so the caller receives Nothing.
L0:
110:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "FileToPDFMain.EmbedAttachmentsFromFolderToPdf")
End Function


''' <summary>
''' Converts SourceFile into OriginDestinationFile, handles the attachments according to
''' intChosenPDFExportFile, then renames, moves and reports the outputs. Embedding and the password
''' step must run before subDeleteTempFilesFolder and before the temp attachment folder is removed,
''' since they read from it. RenameOutputTmpToPdf runs before the subfolder move, so the moved file
''' already carries its final name. BackgroundWorker1 and e are only handed on to AttachmentsToPDF.
''' </summary>
Public Sub ProcessSinglePdfConversion(ByRef BackgroundWorker1 As BackgroundWorker, ByRef e As System.ComponentModel.DoWorkEventArgs)

10:     Dim strEmbeddedstrTempSecondTempFolder As String = ""
20:     Dim strEmailAttachments As String = ""
30:     Dim AttachmentsDestinationFolder As String = ""
40:     Dim successPassword As String = ""
50:     Dim strFwdMsg As String = ""
60:     On Error GoTo L0

70:     If OriginDestinationFile <> "" Then

80:         Dim blnSaveAsPDF As Boolean

90:         If intChosenPDFExportFile = mGlobal.enPDFExportMode.PDFOnly Then
100:            blnSaveAsPDF = True
110:        End If

120:        OriginDestinationFile = GemBoxDocumentToPdf(SourceFile, OriginDestinationFile, blnSaveAsPDF, blnAdvancedMode, strEmailSubjectFromAddin)

130:        If Not My.Computer.FileSystem.FileExists(OriginDestinationFile) Then
140:            System.Threading.Thread.Sleep(1000)
150:        Else
160:            If blnDebugMode Then MsgBox("PDF saved: " & OriginDestinationFile & vbCrLf & My.Computer.FileSystem.FileExists(OriginDestinationFile) & vbCrLf & Erl())
170:        End If


180:        If objGlobalSettings.int2PagesPDF <> 0 Then
190:            Only2Pages(OriginDestinationFile, successPassword)
200:        End If

210:        If OriginDestinationFile = "" Then If blnDebugMode Then MsgBox("Error 103 - PDF file Failed to be generated from Word '" & OriginDestinationFile & "'")


220:        If intChosenPDFExportFile <> mGlobal.enPDFExportMode.UserChoice And intChosenPDFExportFile <> mGlobal.enPDFExportMode.MergeAttsSeparatedDontConvert And intChosenPDFExportFile <> mGlobal.enPDFExportMode.ConvertWithAutomaticNames Then
230:            strEmbeddedstrTempSecondTempFolder = AttachmentsToPDF(OriginDestinationFile, strAttachmentsTempFolderPath, intOriginFileFormat, BackgroundWorker1, e, 1, "", blnForward, blnAdvancedMode, "", False, 0, AttachmentsDestinationFolder)
240:        End If

250:        Dim strAttachOutputMessage As String = ""
260:        Dim wdExportFormat As String = getDocumentFormatName(intOriginFileFormat)

270:        Dim blnSuccessOutput As Boolean = False
            ' Marks that the success path came from the attachments output. The final report then
            ' uses that output after it has been renamed, instead of the temporary path stored at
            ' this point. It is set only when the returned string passes FileExists.
            Dim blnMessageFromSecondFile As Boolean = False
280:        If strEmbeddedstrTempSecondTempFolder <> "" Then
290:            If My.Computer.FileSystem.FileExists(strEmbeddedstrTempSecondTempFolder) Then
300:                blnSuccessOutput = True
310:                strAttachOutputMessage = strEmbeddedstrTempSecondTempFolder
                    blnMessageFromSecondFile = True
320:            End If

330:        Else
340:            If My.Computer.FileSystem.FileExists(OriginDestinationFile) Then
350:                blnSuccessOutput = True
360:                strAttachOutputMessage = OriginDestinationFile
370:            End If

380:        End If


390:        If blnSaveAsPDF Then
400:            If OriginDestinationFile <> "" Then
410:                If blnDebugMode Then
420:                    If My.Computer.FileSystem.FileExists(OriginDestinationFile) Then
430:                        MsgBox("Error 104 - OriginDestinationFile exists before sanitized action '" & OriginDestinationFile & "'")
440:                    End If
450:                End If
460:                If OriginDestinationFile <> "" Then
470:                    EmbedUnsupportedAttachmentsToPdf(strAttachmentsTempFolderPath, OriginDestinationFile, successPassword, strEmailSubjectFromAddin)
480:                    OriginDestinationFile = ProcessPasswordAction(OriginDestinationFile, True, successPassword)
490:                End If
500:                strAttachOutputMessage = fncGetFileName(OriginDestinationFile)
510:            End If

520:        Else
530:            If strAttachmentsTempFolderPath <> "" Then

540:                If intChosenPDFExportFile = mGlobal.enPDFExportMode.MergeAttsSeparatedDontConvert Then

560:                    Dim intAttachmentsCount As Integer = 0
570:                    Dim UnsupportedAttachments As String() = GetAttachmentsInfo(strAttachmentsTempFolderPath, intAttachmentsCount)
580:                    If intAttachmentsCount > 0 Then
590:                        EmbedAttachmentToExistingPdfFile(OriginDestinationFile, UnsupportedAttachments, "", "", successPassword, False, "")
600:                    End If

610:                ElseIf intChosenPDFExportFile = mGlobal.enPDFExportMode.ConvertWithAutomaticNames Then

630:                    Dim strNewAttSubfolderPath As String = ""
640:                    strNewAttSubfolderPath = fncGetFolderPath(OriginDestinationFile)
650:                    Dim UnsupportedAttachments As String() = GetAttachmentsInfo(strAttachmentsTempFolderPath, 0)

660:                    If Not blnForward Then

670:                        If objGlobalSettings.intOutputToSubFolder Then
680:                            Dim strNewProposedAttSubfolderPath As String = ""
690:                            Dim strOriginalEmailAttFolderName As String = ""
700:                            strOriginalEmailAttFolderName = GetFileNameWithoutExtension(GetFolderNameFromPath(OriginDestinationFile))
710:                            strNewProposedAttSubfolderPath = fncClearEndSlash(strNewAttSubfolderPath) & "\" & strOriginalEmailAttFolderName
720:                            If objGlobalSettings.intOutputEmailPDFToSubFolder <> 0 Then
730:                                strNewProposedAttSubfolderPath = mFileHandling.GetTruncatedFullFolderPath(strNewProposedAttSubfolderPath, Len("_PDFs"))
740:                                strNewAttSubfolderPath = fncClearEndSlash(strNewProposedAttSubfolderPath) & "_PDFs"
750:                            Else
760:                                strNewProposedAttSubfolderPath = mFileHandling.GetTruncatedFullFolderPath(strNewProposedAttSubfolderPath, Len("_Attachments"))
770:                                strNewAttSubfolderPath = fncClearEndSlash(strNewProposedAttSubfolderPath) & "_Attachments"
780:                            End If
790:                            AttachmentsDestinationFolder = strNewAttSubfolderPath
800:                        End If


810:                        CopyAttachmentsToDestinationFolder(strNewAttSubfolderPath, UnsupportedAttachments, strAttachmentPrefix, mGlobal.enPDFExportMode.UserChoice)
820:                    Else
830:                        For Each Attachment As String In UnsupportedAttachments
840:                            If strEmailAttachments = "" Then
850:                                strEmailAttachments = Attachment
860:                            Else
870:                                strEmailAttachments = strEmailAttachments & vbCrLf & Attachment
880:                            End If
890:                        Next

900:                    End If

910:                Else
920:                    If intChosenPDFExportFile = mGlobal.enPDFExportMode.ConvertWithoutAutomaticNames Then
930:                        If My.Computer.FileSystem.FileExists(strEmbeddedstrTempSecondTempFolder) Then
940:                            EmbedUnsupportedAttachmentsToPdf(strAttachmentsTempFolderPath, strEmbeddedstrTempSecondTempFolder, "", strEmailSubjectFromAddin)
950:                        Else
960:                            EmbedUnsupportedAttachmentsToPdf(strAttachmentsTempFolderPath, OriginDestinationFile, successPassword, strEmailSubjectFromAddin)
970:                        End If
980:                    Else
990:                        EmbedUnsupportedAttachmentsToPdf(strAttachmentsTempFolderPath, OriginDestinationFile, successPassword, strEmailSubjectFromAddin)
1000:                   End If

1010:               End If
1020:           End If

1030:           OriginDestinationFile = ProcessPasswordAction(OriginDestinationFile, False, successPassword)

1040:           If intChosenPDFExportFile = mGlobal.enPDFExportMode.ConvertWithoutAutomaticNames Then
1050:               strEmbeddedstrTempSecondTempFolder = ProcessPasswordAction(strEmbeddedstrTempSecondTempFolder, False, "")
1060:           End If
1070:       End If


1080:       subDeleteTempFilesFolder(SourceFile)


1090:       If intChosenPDFExportFile = mGlobal.enPDFExportMode.ConvertWithAutomaticNames And blnForward = True Then

1100:       Else
1110:           On Error Resume Next
1120:           If My.Computer.FileSystem.DirectoryExists(strAttachmentsTempFolderPath) Then
1130:               My.Computer.FileSystem.DeleteDirectory(strAttachmentsTempFolderPath, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)

1140:           End If
1150:           Err.Clear()
1160:       End If

1170:       OriginDestinationFile = RenameOutputTmpToPdf(OriginDestinationFile)

1180:       If blnForward = False Then
1190:           If objGlobalSettings.intOutputToSubFolder <> 0 And objGlobalSettings.intOutputEmailPDFToSubFolder <> 0 Then
1200:               If AttachmentsDestinationFolder <> "" Then
1210:                   If My.Computer.FileSystem.DirectoryExists(AttachmentsDestinationFolder) Then
1220:                       Dim strPDFTempName = ""
1230:                       strPDFTempName = fncClearEndSlash(AttachmentsDestinationFolder) & "\" & fncGetFileName(OriginDestinationFile)
1240:                       strPDFTempName = GetTruncatedFullFilePath(strPDFTempName)
1250:                       If LCase(OriginDestinationFile) <> LCase(strPDFTempName) Then
                                ' This block runs only when blnForward is False, which means the
                                ' On Error Resume Next set during the temp-folder clean-up is
                                ' still active. Clearing Err first lets the check below tell
                                ' whether MoveFile itself failed; if it did, OriginDestinationFile
                                ' keeps its old path. A file already present at the target is
                                ' overwritten.
                                Err.Clear()
1260:                           My.Computer.FileSystem.MoveFile(OriginDestinationFile, strPDFTempName, True)
1270:                           If Err.Number = 0 Then OriginDestinationFile = strPDFTempName
1280:                       End If
1290:                   End If
1300:               End If
1310:           End If
1320:       End If


1330:       If intChosenPDFExportFile <> mGlobal.enPDFExportMode.ConvertWithoutAutomaticNames Then

1340:           If InStr(strEmbeddedstrTempSecondTempFolder, vbCrLf) > 0 Then
1350:               Dim RenamedFile As String = ""
1360:               Dim objsplitTempFiles
1370:               objsplitTempFiles = Split(strEmbeddedstrTempSecondTempFolder, vbCrLf)
1380:               strEmbeddedstrTempSecondTempFolder = ""

1390:               For Each RenamedFile In objsplitTempFiles
1400:                   RenamedFile = RenameOutputTmpToPdf(RenamedFile)
1410:                   If strEmbeddedstrTempSecondTempFolder = "" Then
1420:                       strEmbeddedstrTempSecondTempFolder = RenamedFile
1430:                   Else
1440:                       strEmbeddedstrTempSecondTempFolder = strEmbeddedstrTempSecondTempFolder & vbCrLf & RenamedFile
1450:                   End If
1460:               Next
1470:           Else
1480:               If My.Computer.FileSystem.FileExists(strEmbeddedstrTempSecondTempFolder) Then
1490:                   strEmbeddedstrTempSecondTempFolder = RenameOutputTmpToPdf(strEmbeddedstrTempSecondTempFolder)
1500:               Else
1510:                   strEmbeddedstrTempSecondTempFolder = ""
1520:               End If
1530:           End If
1540:       Else
1550:           strEmbeddedstrTempSecondTempFolder = RenameOutputTmpToPdf(strEmbeddedstrTempSecondTempFolder)
1560:       End If

1570:       If blnSuccessOutput = True And blnForward = False Then
                ' The reported path is chosen here, after the renames and the optional move, so
                ' the message names the final files rather than the values captured at the success
                ' check. In PDF-only mode just the file name is sent.
                If blnSaveAsPDF Then
                    strAttachOutputMessage = fncGetFileName(OriginDestinationFile)
                ElseIf blnMessageFromSecondFile Then
                    ' This is the attachments output after RenameOutputTmpToPdf, so a value like
                    ' "C:\Out\doc.pdf.tmp" is now reported under its renamed path.
                    strAttachOutputMessage = strEmbeddedstrTempSecondTempFolder
                Else
                    ' This is the main PDF path, which may now lie inside
                    ' AttachmentsDestinationFolder after the move above.
                    strAttachOutputMessage = OriginDestinationFile
                End If
1580:           subSendMessage("DOC_GENERATED" & "|" & wdExportFormat & "|" & strAttachOutputMessage & "|")

1590:           If objGlobalSettings.intOpenOutputFolder <> 0 Then
1600:               Dim TargetFolder As String = ""
1610:               TargetFolder = fncGetFolderPath(OriginDestinationFile)
1620:               If My.Computer.FileSystem.DirectoryExists(TargetFolder) Then

1630:                   Process.Start(TargetFolder)
1640:               End If
1650:           End If
1660:           If objGlobalSettings.intOpenOutputFile <> 0 Then
1670:               Dim targetFile As String = ""
1680:               targetFile = OriginDestinationFile
1690:               If My.Computer.FileSystem.FileExists(targetFile) Then
1700:                   On Error Resume Next
1710:                   Process.Start(targetFile)
1720:                   Err.Clear()

1730:               End If
1740:           End If

1750:       End If
1760:       If blnForward = True Then
1770:           If strEmbeddedstrTempSecondTempFolder = "" Then
1780:               strEmbeddedstrTempSecondTempFolder = strEmailAttachments
1790:           Else
1800:               strEmbeddedstrTempSecondTempFolder = strEmbeddedstrTempSecondTempFolder & vbCrLf & strEmailAttachments
1810:           End If
1820:           strXMLIndexContent = OriginDestinationFile & "|" & strEmbeddedstrTempSecondTempFolder & "|"
1830:           If EmailEntryID <> "" Then
1840:               strXMLIndexContent = strXMLIndexContent & strEmailSubjectFromAddin & "|" & EmailEntryID & "|" & EmailStoreID & "|"
1850:           End If
1860:           strXMLIndexFile = fncClearEndSlash(mFileHandling.GetWindowsTempEpoFolder) & "\" & mFileHandling.GenerateRandomString(7) & ".txt"
                ' The index text holds pipe-separated fields: the main PDF, then the CRLF-joined
                ' output and attachment paths, then, when EmailEntryID is set, the subject, entry
                ' ID and store ID. For example, "C:\Out\mail.pdf|C:\Out\a.pdf|" is written when
                ' there are no IDs. A failed write is skipped, and the message below still names
                ' the file.
                On Error Resume Next
                'File creation
1870:           My.Computer.FileSystem.WriteAllText(strXMLIndexFile, strXMLIndexContent, False)
                Err.Clear()
1880:           strFwdMsg = "ATTACH_PDFS_TO_FORWARD_MAIL|" & strXMLIndexFile & "|"
1890:           subSendMessage(strFwdMsg)
1900:       End If
1910:   Else
1920:       If blnDebugMode Then MsgBox("Error 105 - OriginDestinationFile is empty '" & OriginDestinationFile & "'")
1930:   End If

1940:   Exit Sub
' The error is logged and not rethrown, so DoWork returns normally to the background worker. After
' any On Error Resume Next above has taken effect, later errors are skipped instead of arriving
' here.
L0:
1950:   subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "DocumentProcess.ProcessSinglePdfConversion")

End Sub

End Module
