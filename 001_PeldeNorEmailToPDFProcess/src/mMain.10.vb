' Runs a batch conversion of emails, described in an XML job file, to PDF on a background worker,
' then deletes the job file. ProcessMultipleConversionToPdfEmbedXml handles each ConvertFile
' element in order and reads its fields by child position. It can convert the email document to a
' PDF in a temp subfolder, then passes the attachments to ConvertAttachmentsToStickyPDF. In
' NeitherSaveNorAttach mode it writes each result as a pipe-delimited index file in the temp
' folder and announces it through subSendMessage. The mode flag intChosenPDFStickyFile is read
' from outside the method, and errors go to subGlobalErrorHandler with the label of the failing
' line.
Imports System.IO
Imports PeldeNor.EmailToPDFHelper.mFileHandling
Imports PeldeNor.EmailToPDFHelper.mGlobal
Imports PeldeNor.EmailToPDFHelper.mErrorHandling
Imports System.Windows.Forms
Imports PeldeNor.EmailToPDFHelper
Imports System.Xml



Partial Module mMain


    ''' <summary>
    ''' Child nodes of each ConvertFile are read by position: 0 is an integer, 1 the source document
    ''' path, 2 To, 3 Cc, 4 the captured attachments and 5 the subject. Progress is reported as i +
    ''' 1 with a label, so the third of 10 entries shows "Emails (3 of 10)". Cancellation is checked
    ''' before each entry; it sets e.Cancel and ends the loop, but the XML file is still deleted. If
    ''' the temp output folder cannot be created, the method returns at once and leaves the job file
    ''' in place.
    ''' </summary>
    Public Sub ProcessMultipleConversionToPdfEmbedXml(strXMLPath As String,
                                              ByRef BackgroundWorker1 As System.ComponentModel.BackgroundWorker,
                                              ByRef e As System.ComponentModel.DoWorkEventArgs)
10:     Dim intCaptureAttachments As Integer = 0
20:     Dim i As Integer = 0
30:     Dim strExportedMessage As String = ""
60:     Dim oXmlDoc As XmlDocument = Nothing
70:     Dim oXmlNodeList As XmlNodeList = Nothing
110:    Dim strCapturedAttachments As String = ""
130:    Dim strDestinationOutputFile As String = ""
140:    Dim strAttachmentsAppended As String = ""
150:    Dim strRecipientsTo As String = ""
160:    Dim strMsgRecipientsCc As String = ""
        ' A non-numeric value here jumps to Err_Sub for every email, as the handler is set again
        ' at the start of each email.
        Dim intPDFConversion As Integer
        ' Path of the document given to GemBoxDocumentToPdf. It is read under Resume Next, so if
        ' the node is missing the previous entry's path stays in place.
        Dim strDestinationFolderFiles As String
190:    Dim strDisplayMessage, strLabel As String, iProgress As Integer = 0, strConvertAttachmentsFileSuffix As String = ""
200:    On Error GoTo Err_Sub

210:    oXmlDoc = New XmlDocument
220:    oXmlDoc.Load(strXMLPath)
230:    oXmlNodeList = oXmlDoc.GetElementsByTagName("ConvertFile")
240:    If Not oXmlNodeList Is Nothing Then
250:        intCaptureAttachments = oXmlNodeList.Count
260:        If oXmlNodeList.Count > 0 Then

270:            iProgress = intCaptureAttachments
280:            For i = 0 To intCaptureAttachments - 1
                    ' Set again for each entry because the previous entry may end with Resume Next
                    ' still active from the index-file write.
                    On Error GoTo Err_Sub
290:                strEmailSubjectFromAddin = ""
                    ' These values are cleared for each entry so that a field skipped by Resume
                    ' Next below does not carry over from the previous email.
                    strConvertAttachmentsFileSuffix = ""
                    strAttachmentsAppended = ""
                    strRecipientsTo = ""
                    strMsgRecipientsCc = ""

300:                If BackgroundWorker1.CancellationPending Then
310:                    e.Cancel = True
320:                    Exit For
                    End If
340:                strLabel = "Emails (" & i + 1 & " of " & iProgress & ")"

350:                BackgroundWorker1.ReportProgress(i + 1, New PeldeNor.EmailToPDFHelper.mFileHandling.ControlWithText(strLabel, iProgress))
360:                strCapturedAttachments = ""

380:                intPDFConversion = CInt(oXmlNodeList.Item(i).ChildNodes.Item(0).ChildNodes(0).InnerText)
390:                On Error Resume Next
400:                strDestinationFolderFiles = oXmlNodeList.Item(i).ChildNodes.Item(1).ChildNodes(0).InnerText
410:                strDestinationOutputFile = mPDFMerger.fncClearEndSlash(PeldeNor.EmailToPDFHelper.mFileHandling.GetWindowsTempEpoSubFolder) & "\"

420:                strDestinationOutputFile = PeldeNor.EmailToPDFHelper.mFileHandling.GetTruncatedFullFolderPath(strDestinationOutputFile, 0)

430:                If Not My.Computer.FileSystem.DirectoryExists(strDestinationOutputFile) Then
440:                    On Error Resume Next
450:                    My.Computer.FileSystem.CreateDirectory(strDestinationOutputFile)
460:                    If Err.Number <> 0 Then
470:                        Err.Clear()
480:                        Exit Sub
                        End If
                    End If
510:                On Error Resume Next
520:                strCapturedAttachments = oXmlNodeList.Item(i).ChildNodes.Item(4).ChildNodes(0).InnerText
530:                strEmailSubjectFromAddin = oXmlNodeList.Item(i).ChildNodes.Item(5).ChildNodes(0).InnerText
540:                strRecipientsTo = oXmlNodeList.Item(i).ChildNodes.Item(2).ChildNodes(0).InnerText
550:                strMsgRecipientsCc = oXmlNodeList.Item(i).ChildNodes.Item(3).ChildNodes(0).InnerText
                    ' From here on, errors jump to Err_Sub again, which abandons the remaining
                    ' entries and leaves the XML file undeleted.
                    On Error GoTo Err_Sub

560:                If intChosenPDFStickyFile = mGlobal.enPDFExportMode.AppendToEmbeddedPDF Then
570:                    strExportedMessage = mPDFMerger.fncClearEndSlash(strDestinationOutputFile) & "\" & GetValidNameEmbeddedPDF(mGlobal.enPDFExportMode.AppendToEmbeddedPDF, "")
580:                    strExportedMessage = mPdfConversion.GemBoxDocumentToPdf(strDestinationFolderFiles, strExportedMessage, False, False, strEmailSubjectFromAddin)
                    End If
600:                strAttachmentsAppended = ConvertAttachmentsToStickyPDF(strCapturedAttachments, strDestinationOutputFile, strExportedMessage, strRecipientsTo, strMsgRecipientsCc,
                                                                   BackgroundWorker1, e, i + 1, strConvertAttachmentsFileSuffix)

610:                If intChosenPDFStickyFile = mGlobal.enPDFExportMode.NeitherSaveNorAttach Then
620:                    strXMLIndexContent = strAttachmentsAppended & "|" & strRecipientsTo & "|" & strMsgRecipientsCc & "|" & strConvertAttachmentsFileSuffix & "|" & "1" & "|"
630:                    strXMLIndexFile = mPDFMerger.fncClearEndSlash(PeldeNor.EmailToPDFHelper.mFileHandling.GetWindowsTempEpoFolder) & "\" & PeldeNor.EmailToPDFHelper.mFileHandling.GenerateRandomString(7) & ".txt"
                        ' A failed index write is ignored and the message is still sent. For
                        ' attachments "a.pdf", To "x", an empty Cc and suffix "_s", the content is
                        ' "a.pdf|x||_s|1|".
                        On Error Resume Next
640:                    My.Computer.FileSystem.WriteAllText(strXMLIndexFile, strXMLIndexContent, False)
650:                    strDisplayMessage = "ATTACH_FILES_TO_ORIGINAL_MAIL" & "|" & strXMLIndexFile & "|"
660:                    PeldeNor.EmailToPDFHelper.mInterProcess.subSendMessage(strDisplayMessage)
                    End If

                Next
            End If

        End If

720:    oXmlDoc = Nothing
730:    oXmlNodeList = Nothing
740:    On Error Resume Next

750:    My.Computer.FileSystem.DeleteFile(strXMLPath)
760:    Err.Clear()
770:    Exit Sub

' Reports the error with Erl, the numeric label of the failing line, and ends the method without
' deleting the XML file.
Err_Sub:
780:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DocumentProcess.ProcessMultipleConversionToPdfEmbedXml")
    End Sub

    ''' <summary>
    ''' Names the file from the current short date and long time, with slashes and colons replaced
    ''' by hyphens and a trailing underscore. The name has no folder, so it resolves against the
    ''' current working directory.
    ''' </summary>
    Private Sub WriteLogs(strLogs As String)
10:     On Error GoTo Err_Sub
20:     Dim strLogMessagesFile As String = ""

30:     strLogMessagesFile = Replace(FormatDateTime(Now, DateFormat.ShortDate), "/", "-") & "_" & Replace(FormatDateTime(Now, DateFormat.LongTime), ":", "-") & "_" & ".txt"
        ' Write errors are ignored. A second call within the same second overwrites the earlier
        ' file because append is False.
        On Error Resume Next
40:     My.Computer.FileSystem.WriteAllText(strLogMessagesFile, strLogs, False)
50:     Exit Sub

Err_Sub:
60:     subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DocumentProcess.WriteLogs")
    End Sub

    ''' <summary>
    ''' Members are numbered explicitly from 1 to 7, so no member equals the default value zero.
    ''' </summary>
    Enum eBatchMode
        eBatchPDF = 1
        eSinglePDF = 2
        eConvertAttachmentToPdf = 3
        eBatchPDFEmbed = 4
        eSinglePDFEmbed = 5
        eSingleMergeAttachmentsOnlyToOnePdf = 6
        eBatchMergeAttachmentsOnlyToOnePdf = 7
    End Enum

    ''' <summary>
    ''' Numbered from 0, so eSave is the value of an ePdfMode variable that was never assigned.
    ''' </summary>
    Public Enum ePdfMode
        eSave = 0
        eForward = 1
        eAppend = 2
        eConverted = 3
        eEmbed = 4
    End Enum
End Module
