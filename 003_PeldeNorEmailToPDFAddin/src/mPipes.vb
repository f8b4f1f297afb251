' Handles the string messages passed to InterProcessMessagesAgent and turns them into Outlook
' actions: tray balloon popups, new mails carrying generated files, and files embedded into an
' existing mail. A message is a keyword plus fields separated by "|". For the attach actions, the
' second field names a text file whose contents hold further "|" fields, and path lists inside
' those fields are separated by CRLF. That text file is deleted once handled, and most attach
' helpers also delete each file or folder after attaching it. The routines share the module-level
' objGlobalSettings, objAddinInstance, oua, ounCurrNameSpace and fPopupMessage objects.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Reflection
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports PeldeNor.EmailToPDFHelper

Public Module mPipes

    ''' <summary>
    ''' Returns the path unchanged unless it ends in ".pdf.tmp" (matched case-insensitively), in
    ''' which case the path is passed through GetFilePathWithoutExtensionGeneric. If an error
    ''' reaches L0, the handler runs and the function returns Nothing.
    ''' </summary>
    Public Function FormatDisplayNamePDFTemp(strTempPath As String) As String
10:     On Error GoTo L0

20:     Dim strDisplayName As String

        ' Copying first means paths that don't match are returned exactly as received.
        strDisplayName = strTempPath

30:     If Right$(LCase(strDisplayName), 8) = ".pdf.tmp" Then
40:         strDisplayName = GetFilePathWithoutExtensionGeneric(strDisplayName)
50:
        End If

60:     FormatDisplayNamePDFTemp = strDisplayName

70:     Exit Function
L0:
80:     subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mPipes.FormatDisplayNamePDFTemp")
    End Function

    ''' <summary>
    ''' The settings are reread before the watermark, security and Bates combo boxes are updated, so
    ''' each box shows the stored values rather than stale in-memory ones.
    ''' </summary>
    Public Sub RefreshSettingsToUiRibbon()
10:     On Error GoTo L0

20:     objGlobalSettings.ReadSettings()

30:     objAddinInstance.UpdateWatermarkComboBox()
40:     objAddinInstance.UpdateSecurityComboBox()
50:     objAddinInstance.UpdateBatesComboBox()

60:     Exit Sub
L0:

70:     subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mPipes.RefreshSettingsToUiRibbon")
    End Sub

    ''' <summary>
    ''' Dispatches on the message text. A numeric message is checked first; after that, the first
    ''' keyword found anywhere in the text wins, so the order of the ElseIf tests matters. Any
    ''' message that contains the Windows temp folder returned by GetWindowsTempEpoFolder (compared
    ''' case-insensitively) gets no popup. For example, "PDF_GENERATED|D:\Out\a.pdf.tmp" pops up the
    ''' success text followed by the reformatted path. A keyword message with no "|" field makes
    ''' arrMsg(1) fail, and control jumps to L0.
    ''' </summary>
    Public Sub InterProcessMessagesAgent(iMsg As String)
10:     On Error GoTo L0

20:     Dim arrMsg
30:     Dim strArtifacts As String
40:     Dim strSelectedArray As String

        ' strSelectedArray holds the path of the text file that carries the serialized arguments
        ' for the attach actions; strArtifacts holds that file's contents.
        strSelectedArray = ""
50:     strArtifacts = ""
60:
70:     If IsNumeric(iMsg) Then
80:         Dim ipmValue As Integer

90:         ipmValue = CInt(iMsg)

100:        InterProcessMessagesNumeric(iMsg)

160:
        ElseIf InStr(iMsg, "PDF_GENERATED") > 0 Then
170:        arrMsg = Split(iMsg, "|")

180:        Dim pdf_generated_path As String = ""

190:        pdf_generated_path = arrMsg(1)

200:        If pdf_generated_path <> "" Then
210:            If InStr(UCase(iMsg), UCase(GetWindowsTempEpoFolder())) = 0 Then

220:                pdf_generated_path = FormatDisplayNamePDFTemp(pdf_generated_path)

230:                PopupMessage(LANG_PDF_GENERATED_SUCCESSFULLY_AT & vbCrLf & pdf_generated_path, "Email to PDF for Outlook")
240:
                End If
250:
            End If

260:
        ElseIf InStr(iMsg, "DOC_GENERATED") > 0 Then
270:        arrMsg = Split(iMsg, "|")

280:        Dim doc_Generated_name As String = ""
290:        Dim doc_generated_path As String = ""

300:        doc_Generated_name = arrMsg(1)
310:        doc_generated_path = arrMsg(2)

320:        If doc_Generated_name <> "" And doc_generated_path <> "" Then
330:            If InStr(UCase(iMsg), UCase(GetWindowsTempEpoFolder())) = 0 Then

340:                doc_generated_path = FormatDisplayNamePDFTemp(doc_generated_path)

350:                PopupMessage(Replace$(LANG_DOCUMENT_GENERATED_SUCCESS, "[X]", doc_Generated_name) & vbCrLf & doc_generated_path, "Email to PDF for Outlook")
360:
                End If
370:
            End If

380:
        ElseIf InStr(iMsg, "ATTACH_FILES_TO_NEW_MAIL") > 0 Then
390:        arrMsg = Split(iMsg, "|")

400:        strSelectedArray = arrMsg(1)

410:        If My.Computer.FileSystem.FileExists(strSelectedArray) Then
420:            strArtifacts = My.Computer.FileSystem.ReadAllText(strSelectedArray)

430:            AttachMultipleFilesToMail(strArtifacts)

440:            On Error Resume Next

450:            My.Computer.FileSystem.DeleteFile(strSelectedArray)

460:            Err.Clear()
470:
            End If

480:
        ElseIf InStr(iMsg, "ATTACH_FILES_TO_ORIGINAL_MAIL") > 0 Then
490:
            'PDF file path
            Dim strFile As String

            'the selected original entryID in the array used for embedding
500:        Dim EmailEntryId As String
510:        Dim EmailStoreId As String

            ' strRawAttachments is the fourth field: the original attachment file names, separated
            ' by CRLF, that may be removed after embedding.
            Dim strRawAttachments As String
            ' blnBatchMode comes from the fifth field and suppresses the removal prompt. Both of
            ' these fields are optional: a missing one leaves "" and False, because it is read
            ' under Resume Next.
            Dim blnBatchMode As Boolean

520:        strRawAttachments = ""

530:        blnBatchMode = False

540:        arrMsg = Split(iMsg, "|")

            'This mean that, both the converted temp PDFs and the original emails will be gathered in the arrays and passed here
            'Arays are serialized and saved to a text file and read from the add-in as the OF environment doesn't maintain arrays as global variables
550:        strSelectedArray = arrMsg(1)

560:        If My.Computer.FileSystem.FileExists(strSelectedArray) Then
                ' From here to the end of the branch, errors no longer reach L0. If the file holds
                ' fewer than three fields, the unset ids compare equal to "" and
                ' AttachPDFsToOriginalEmailItem returns False, so no popup appears.
                On Error Resume Next
570:            strArtifacts = My.Computer.FileSystem.ReadAllText(strSelectedArray)

580:            arrMsg = Split(strArtifacts, "|")

590:            strFile = arrMsg(0)

600:            EmailEntryId = arrMsg(1)

610:            EmailStoreId = arrMsg(2)

620:            On Error Resume Next

630:            strRawAttachments = arrMsg(3)

640:            blnBatchMode = CBool(arrMsg(4))

650:            Err.Clear()

660:            If AttachPDFsToOriginalEmailItem(strFile, EmailEntryId, EmailStoreId, strRawAttachments, blnBatchMode) Then
670:                PopupMessage(LANG_PDF_VERSION_EMBEDED_SUCCESS, "Email to PDF for Outlook")
680:
                End If

690:            On Error Resume Next

700:            My.Computer.FileSystem.DeleteFile(strSelectedArray)

710:            Err.Clear()
720:
            End If

730:
        ElseIf InStr(iMsg, "ATTACH_PDFS_TO_FORWARD_MAIL") > 0 Then
740:
750:        Dim strPrimaryFile As String
            ' The forward file is laid out as primary|additional|subject|entryID|storeID. The last
            ' three fields are optional and default to "", and error handling returns to L0 before
            ' AttachPDFsToMail runs.
            Dim strAdditionalFilesOrFolders As String

            'Subject line
760:        Dim strSubject As String = ""
770:        Dim strEntryID As String = ""
780:        Dim strStoreID As String = ""

790:        arrMsg = Split(iMsg, "|")
800:        strSelectedArray = arrMsg(1)

810:        If My.Computer.FileSystem.FileExists(strSelectedArray) Then
820:            strArtifacts = My.Computer.FileSystem.ReadAllText(strSelectedArray)
830:            arrMsg = Split(strArtifacts, "|")
840:            strPrimaryFile = arrMsg(0)
850:            strAdditionalFilesOrFolders = arrMsg(1)

860:            On Error Resume Next
870:            strSubject = arrMsg(2)

880:            strEntryID = arrMsg(3)
890:            strStoreID = arrMsg(4)
900:            Err.Clear()
910:            On Error GoTo L0

920:            AttachPDFsToMail(strPrimaryFile, strAdditionalFilesOrFolders, strSubject, strEntryID, strStoreID)

930:            On Error Resume Next

940:            My.Computer.FileSystem.DeleteFile(strSelectedArray)
950:            Err.Clear()
960:
            End If

970:
        ElseIf InStr(iMsg, "SHOW_EXCEPTION") > 0 Then
980:        arrMsg = Split(iMsg, "|")

990:        Dim strErrMsg As String = ""

1000:       strErrMsg = arrMsg(1)
1010:       subGlobalErrorHandler(strErrMsg)

1020:
        Else

1030:       If InStr(UCase(iMsg), UCase(GetWindowsTempEpoFolder())) = 0 Then

1040:           PopupMessage(iMsg, "Email to PDF for Outlook")

1050:
            End If

1060:
        End If

1070:   Exit Sub
L0:

1080:   subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mPipes.InterProcessMessages")
    End Sub

    ''' <summary>
    ''' Builds a new mail through oua, falling back to objAddinInstance.OutlookApp if that fails. It
    ''' fills Subject, To and CC from the settings, sets the sending account if one is configured,
    ''' attaches the additional list and then the primary path. The mail is displayed only if at
    ''' least one attachment landed; otherwise it is deleted. The original mail is tagged complete
    ''' only when the new mail was displayed and both ids are given.
    ''' </summary>
    Public Sub AttachPDFsToMail(strPrimaryFile As String, strAdditionalFilesOrFolders As String, strSubject As String, Optional strEntryID As String = "", Optional strStoreID As String = "")
10:     On Error GoTo L0

        Const strCall As String = "AttachPDFsToMail"

        ' Declared As Object so that property and method calls bind late, which Option Strict Off
        ' permits.
        Dim ouiAttachments As Object
        Dim ouiNewMail As Object

20:     ouiAttachments = Nothing
30:     ouiNewMail = Nothing

40:     On Error Resume Next
50:     ouiNewMail = oua.CreateItem(Outlook.OlItemType.olMailItem)
60:     Err.Clear()

70:     If ouiNewMail Is Nothing Then

80:         On Error Resume Next
90:         ouiNewMail = objAddinInstance.OutlookApp.CreateItem(Outlook.OlItemType.olMailItem)
100:        Err.Clear()
110:
        End If

120:    On Error GoTo L0

130:    If Not ouiNewMail Is Nothing Then
140:        ouiNewMail.Subject = strSubject

            'Setup any default recipients
150:        ouiNewMail.To = objGlobalSettings.strTo
160:        ouiNewMail.CC = objGlobalSettings.strCC

            'Check if any send account has been included to send this email from

170:        If objGlobalSettings.strFrom <> "" Then
180:            setupFromAccount(ouiNewMail, objGlobalSettings.strFrom)
190:
            End If

200:        If objGlobalSettings Is Nothing Then
210:            objGlobalSettings = New cSettings

220:            objGlobalSettings.ReadSettings()

230:
            End If

240:        If strAdditionalFilesOrFolders <> "" Then

250:            If objGlobalSettings.intExcludeAttachmentPDFs = 0 Or InStr(strAdditionalFilesOrFolders, ".pdf") = 0 Then
260:                AttachMultipleFilesToMail(ouiNewMail, strAdditionalFilesOrFolders)
270:
                End If

280:
            End If

290:        AttachFileToMail(ouiNewMail, strPrimaryFile)
300:        On Error GoTo L0
310:        ouiAttachments = ouiNewMail.Attachments
320:        If ouiAttachments.Count > 0 Then
330:            On Error Resume Next
340:            ouiNewMail.Display()

350:            If strEntryID <> "" And strStoreID <> "" Then
360:                subTagForwardedEmailAsComplete(strEntryID, strStoreID)
370:
                End If

380:
            Else
390:            On Error Resume Next
400:            ouiNewMail.Delete()

410:            Err.Clear()
420:
            End If

430:        ReleaseCOM(ouiAttachments, True)
440:        ouiAttachments = Nothing
450:
        End If

460:    Exit Sub
L0:

470:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mPipes.AttachPDFsToMail")
    End Sub

    ''' <summary>
    ''' Compares each account's DisplayName to strAccountName case-insensitively, so "sales" matches
    ''' "Sales", and assigns the first match to SendUsingAccount. When nothing matches, the name is
    ''' written to SentOnBehalfOfName instead. Resume Next covers the whole body, so any failure
    ''' leaves the mail's sender unchanged without reporting.
    ''' </summary>
    Private Sub setupFromAccount(ByRef ouiNewMail As Object, strAccountName As String)
10:     On Error GoTo L1

20:     If strAccountName <> "" Then

30:         Dim objMailToUpdate
            ' Holds a second, late-bound reference to the same mail, which is used for the
            ' SentOnBehalfOfName fallback.
            objMailToUpdate = ouiNewMail

40:         On Error Resume Next

50:         Dim blnFoundAccount As Boolean

            blnFoundAccount = False

60:         Dim objAccounts As Outlook.Accounts
            ' The Accounts collection comes from the shared namespace object, not from the mail
            ' itself.
            objAccounts = ounCurrNameSpace.Accounts

            ' Find the account to send the mail with
            Dim counter As Integer

70:         For counter = 1 To objAccounts.Count

80:             Dim objSpecificAccount As Outlook.Account

                ' Outlook collections are 1-based, which is why the loop runs from 1 to Count.
                objSpecificAccount = objAccounts(counter)

90:             If objSpecificAccount.DisplayName.ToLower = strAccountName.ToLower Then
100:                ouiNewMail.SendUsingAccount = objSpecificAccount

110:                blnFoundAccount = True

120:                Marshal.ReleaseComObject(objSpecificAccount)

130:                Exit For
140:
                End If

150:            Marshal.ReleaseComObject(objSpecificAccount)
160:
            Next

170:        Marshal.ReleaseComObject(objAccounts)

180:        If blnFoundAccount = False Then
190:            objMailToUpdate.SentOnBehalfOfName = strAccountName
200:
            End If

210:        objMailToUpdate = Nothing
220:
        End If

230:    Exit Sub
L1:
240:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mPipes.setupFromAccount")
    End Sub

    ''' <summary>
    ''' Appends a space and the configured tag to the subject of the item named by the ids, then
    ''' saves it. For example, with the tag "[Done]", "Invoice" becomes "Invoice [Done]". This
    ''' happens only when the tagging setting is nonzero and the tag is not empty. Calling it again
    ''' appends the tag again. If the item can't be found, the call does nothing because Resume Next
    ''' is in force.
    ''' </summary>
    Public Sub subTagForwardedEmailAsComplete(strEntryID As String, strStoreID As String)
10:     On Error GoTo L0

20:     Dim objMail As Object

        objMail = Nothing

30:     On Error Resume Next
40:     If objGlobalSettings.intTagForwardedEmailAsComplete <> 0 Then
50:         If objGlobalSettings.strForwardCompleteTag <> "" Then
60:             objMail = ounCurrNameSpace.GetItemFromID(strEntryID, strStoreID)
70:             If Not objMail Is Nothing Then
80:                 objMail.Subject = objMail.Subject & " " & objGlobalSettings.strForwardCompleteTag
90:                 objMail.Save()
100:
                End If
110:
            End If
120:
        End If

130:    objMail = Nothing

140:    Exit Sub
L0:
150:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mPipes.subTagForwardedEmailAsComplete")
    End Sub

    ''' <summary>
    ''' Returns True only when the balloon was handed to fPopupMessage. It returns False when
    ''' settings are not loaded, when HidePopupMessage is set, or when the popup form is Nothing.
    ''' </summary>
    Public Function PopupMessage(strMsg As String, Optional strTitle As String = "Email to PDF for Outlook") As Boolean
10:     On Error GoTo L0

20:     Dim blnPopupShown As Boolean

        blnPopupShown = False

30:     If objGlobalSettings Is Nothing Then
            ' When settings are not loaded, no popup is shown.
            Exit Function
        End If

40:     If objGlobalSettings.HidePopupMessage Then
            Exit Function
        End If

50:     If Not fPopupMessage Is Nothing Then

60:         fPopupMessage.PopupSystrayBalloonInteractive(strMsg, strTitle)
70:         blnPopupShown = True
80:
        End If

90:     PopupMessage = blnPopupShown

100:    Exit Function
L0:
110:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mPipes.PopupMessage")
    End Function

    ''' <summary>
    ''' Parses the message as a Long. The values 0, 1 and 2 are accepted and take no action; any
    ''' other number, such as "7", opens a message box showing the raw text.
    ''' </summary>
    Public Sub InterProcessMessagesNumeric(iMsg As String)
10:
20:
30:     On Error GoTo L1

40:     If IsNumeric(iMsg) = True Then

50:         Dim ipmValue As Long

            ' When called from InterProcessMessagesAgent, the text has already passed that
            ' routine's CInt conversion. A value outside the Integer range, such as "40000",
            ' overflows there and never reaches this point.
            ipmValue = CLng(iMsg)

            Select Case ipmValue
                Case 0
80:
                Case 1
110:
                Case 2
120:
130:
140:
150:
                Case Else
160:                MsgBox("Not Trapped!" & vbCrLf & vbCrLf & "The message was =" & iMsg)
170:
            End Select
210:
        End If

220:    Exit Sub
L1:

        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mPipes.InterProcessMessagesCommon")
    End Sub

    ''' <summary>
    ''' Attaches each CRLF-separated entry to the given mail. A file is attached and then deleted; a
    ''' folder has its top-level files attached and is then deleted recursively. Entries that are
    ''' neither a file nor a folder, such as an empty trailing line, are skipped. An entry
    ''' containing ".PASSWORD" has the marker removed from its path, and the cleaned file name
    ''' becomes the attachment's display name, passed as the fourth argument of Attachments.Add.
    ''' DoEvents keeps Outlook responsive between entries.
    ''' </summary>
    Public Sub AttachMultipleFilesToMail(ByRef ouiNewMail As Object, strFiles As String)
10:     On Error GoTo L0

20:     Dim arrFiles
30:     Dim arrIndex As Integer
40:     Dim strTransFile As String
50:     Dim objFolder As System.IO.DirectoryInfo
60:     Dim oFiles As System.IO.FileInfo
70:     Dim strSenstiveFile As String = ""

80:     Dim ouiAttachments As Object = Nothing

90:     ouiAttachments = ouiNewMail.Attachments
100:    arrFiles = Split(strFiles, vbCrLf)
110:    For arrIndex = 0 To UBound(arrFiles) Step 1
120:        Application.DoEvents()
130:        strTransFile = arrFiles(arrIndex)

140:        strSenstiveFile = ""
150:        If InStr(strTransFile, ".PASSWORD") > 0 Then

160:            strTransFile = Replace(strTransFile, ".PASSWORD", "")
170:            strSenstiveFile = GetFileNameWithoutRandonNumberSuffix(fncGetFileName(strTransFile))
180:
            End If
190:        If My.Computer.FileSystem.FileExists(strTransFile) Then
200:            On Error Resume Next
210:            If strSenstiveFile = "" Then
220:                ouiAttachments.Add(strTransFile)
230:
                Else
240:                ouiAttachments.Add(strTransFile, , , strSenstiveFile)
250:
                End If
260:            My.Computer.FileSystem.DeleteFile(strTransFile)
270:            Err.Clear()
280:
            ElseIf My.Computer.FileSystem.DirectoryExists(strTransFile) Then
290:            objFolder = My.Computer.FileSystem.GetDirectoryInfo(strTransFile)
300:            If Not objFolder Is Nothing Then

310:                If objFolder.GetFiles.Length > 0 Then
320:                    For Each oFiles In objFolder.GetFiles()
330:                        On Error Resume Next
340:                        ouiAttachments.Add(oFiles.FullName)
350:
                        Next
360:
                    End If
370:                On Error Resume Next
380:                objFolder.Delete(True)
390:                Err.Clear()
400:
                End If

410:            objFolder = Nothing
420:
            End If
430:
        Next
440:    ReleaseCOM(ouiAttachments, True)
450:    ouiAttachments = Nothing

460:    Exit Sub
L0:
470:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mPipes.AttachMultipleFilesToMail2")
    End Sub

    ''' <summary>
    ''' Takes the text after the last underscore of the extensionless name. If it is numeric and
    ''' exactly three characters long, "_" plus that text is removed and the extension is added
    ''' back: base "Report_123" with extension "pdf" gives "Report.pdf". Replace removes every
    ''' occurrence, so "A_123_x_123" becomes "A_x". Names that don't match are returned as given.
    ''' </summary>
    Private Function GetFileNameWithoutRandonNumberSuffix(strRawName As String) As String
10:     On Error GoTo L0

20:     Dim strName As String = strRawName
30:     Dim strFileNameOnly As String = ""

40:
50:     Dim intPos As Integer
60:     Dim strNumberSuffix As String
70:     Dim strEx As String = GetExtensionNameWithoutDotFromFileName(strRawName)

80:     strFileNameOnly = GetFileNameWithoutExtension(strRawName)

90:     intPos = InStrRev(strFileNameOnly, "_")
100:    strNumberSuffix = Right$(strFileNameOnly, Len(strFileNameOnly) - intPos)

110:    If IsNumeric(strNumberSuffix) And Len(strNumberSuffix) = 3 Then
120:        strName = Replace(strFileNameOnly, "_" & strNumberSuffix, "")
130:        strName = strName & "." & strEx
140:
        End If

150:    GetFileNameWithoutRandonNumberSuffix = strName

160:    Exit Function
L0:
170:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mPipes.GetFileNameWithoutRandonNumberSuffix")
    End Function

    ''' <summary>
    ''' Creates and owns its own mail, attaching files and top-level folder contents the same way as
    ''' the two-argument overload, including the ".PASSWORD" display-name rule. This overload does
    ''' not delete the attached files or folders. The mail is displayed only if something was
    ''' attached; otherwise Close(1) discards it without saving.
    ''' </summary>
    Public Sub AttachMultipleFilesToMail(strFiles As String)
10:     On Error GoTo L0

        'do nothing if there are no files to attach
20:     If strFiles = "" Then
            ' An empty list returns before any mail item is created.
            Exit Sub
        End If

30:     Dim arrFiles
40:     Dim strFile As String
50:     Dim blnHasAttachments As Boolean = False

60:     Dim arrIndex As Integer
70:     Dim objFolder As System.IO.DirectoryInfo
80:     Dim oFiles As System.IO.FileInfo
90:     Dim strSenstiveFile As String = ""

100:    Dim ouiAttachments As Object = Nothing
110:    arrFiles = Split(strFiles, vbCrLf)

120:    Dim ouiNewMail As Object

        ouiNewMail = Nothing

130:    On Error Resume Next
140:    ouiNewMail = oua.CreateItem(Outlook.OlItemType.olMailItem)
150:    Err.Clear()
160:    If ouiNewMail Is Nothing Then

170:        On Error Resume Next
180:        ouiNewMail = objAddinInstance.OutlookApp.CreateItem(Outlook.OlItemType.olMailItem)
190:        Err.Clear()
200:
        End If

210:    If Not ouiNewMail Is Nothing Then
220:        ouiAttachments = ouiNewMail.Attachments

230:        For arrIndex = 0 To UBound(arrFiles) Step 1
240:            Application.DoEvents()
250:            strFile = arrFiles(arrIndex)

260:            strSenstiveFile = ""
270:            If InStr(strFile, ".PASSWORD") > 0 Then

280:                strFile = Replace(strFile, ".PASSWORD", "")
290:                strSenstiveFile = GetFileNameWithoutRandonNumberSuffix(fncGetFileName(strFile))
300:
                End If

310:            If My.Computer.FileSystem.FileExists(strFile) Then
320:                On Error Resume Next
330:                If strSenstiveFile = "" Then
340:                    ouiAttachments.Add(strFile)
350:
                    Else
360:                    ouiAttachments.Add(strFile, , , strSenstiveFile)
370:
                    End If
380:                blnHasAttachments = True

390:
                ElseIf My.Computer.FileSystem.DirectoryExists(strFile) Then
400:                objFolder = My.Computer.FileSystem.GetDirectoryInfo(strFile)
410:                If Not objFolder Is Nothing Then

420:                    If objFolder.GetFiles.Length > 0 Then
430:                        For Each oFiles In objFolder.GetFiles()
440:                            On Error Resume Next
450:                            ouiAttachments.Add(oFiles.FullName)
460:                            blnHasAttachments = True
470:
                            Next
480:
                        End If

490:
                    End If

500:                objFolder = Nothing
510:
                End If
520:
            Next

530:        If blnHasAttachments Then
540:            ouiNewMail.Display()
550:
            End If

560:        On Error Resume Next

570:        If Not blnHasAttachments Then ouiNewMail.Close(1)
580:        ReleaseCOM(ouiNewMail, True)
590:        ouiNewMail = Nothing

600:        ReleaseCOM(ouiAttachments, True)
610:        ouiAttachments = Nothing

620:        Err.Clear()
630:
        End If

640:    Exit Sub
L0:

650:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mPipes.AttachMultipleFilesToMail")
    End Sub

    ''' <summary>
    ''' Attaches a single path: a file is attached and then deleted, and a folder has its top-level
    ''' files attached before being deleted recursively. A path that is neither adds nothing.
    ''' AttachPDFsToMail relies on that, checking Attachments.Count afterwards to decide between
    ''' showing and deleting the mail.
    ''' </summary>
    Public Sub AttachFileToMail(ByRef ouiNewMail As Object, strAttachmentPath As String)
10:     On Error GoTo L0

        Dim ouiAttachments As Object = Nothing

        ouiAttachments = ouiNewMail.Attachments

40:     If My.Computer.FileSystem.FileExists(strAttachmentPath) Then
50:         On Error Resume Next
60:         ouiAttachments.Add(strAttachmentPath)
70:         On Error Resume Next
80:         My.Computer.FileSystem.DeleteFile(strAttachmentPath)
90:         Err.Clear()
100:
        ElseIf My.Computer.FileSystem.DirectoryExists(strAttachmentPath) Then
110:
120:        Dim objFolder As System.IO.DirectoryInfo
130:        Dim oFiles As System.IO.FileInfo

140:        objFolder = My.Computer.FileSystem.GetDirectoryInfo(strAttachmentPath)

150:        If Not objFolder Is Nothing Then

160:            If objFolder.GetFiles.Length > 0 Then
170:                For Each oFiles In objFolder.GetFiles()
180:                    On Error Resume Next
190:                    ouiAttachments.Add(oFiles.FullName)
200:
                    Next
210:
                End If

220:            On Error Resume Next
230:            objFolder.Delete(True)
240:            Err.Clear()
250:
            End If

260:        objFolder = Nothing
270:
        End If
        ' The Attachments collection is released only after the add calls for both the file and
        ' folder cases have finished.
        ReleaseCOM(ouiAttachments, True)
        ouiAttachments = Nothing

290:    Exit Sub
L0:

300:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mPipes.AttachFileToMail2")
    End Sub

    ''' <summary>
    ''' Opens the item by entry and store id and attaches each CRLF-separated file, or each folder's
    ''' top-level files; these source files are not deleted. If intAdditionalActionPostEmbedPdf is
    ''' nonzero, original attachments are removed. The value 2 asks first unless in batch mode; any
    ''' other nonzero value removes without asking. The item then gets a flag status, a
    ''' BillingInformation marker and a Save. Returns True only when the save step raised no error.
    ''' </summary>
    Public Function AttachPDFsToOriginalEmailItem(ByVal strPDFFiles As String, ByVal EmailEntryID As String, ByVal EmailStoreID As String, ByVal strRawAttachments As String, ByVal blnBatchMode As Boolean) As Boolean
10:     On Error GoTo L2

20:     AttachPDFsToOriginalEmailItem = False

30:
40:     Dim objFolder As System.IO.DirectoryInfo = Nothing

50:     Dim strFolder As String = ""
        Dim ouiAttachments As Object = Nothing

60:     If EmailEntryID <> "" Then
70:         Dim EmailItemToProcess As Object = Nothing

80:         On Error Resume Next
90:         EmailItemToProcess = ounCurrNameSpace.GetItemFromID(EmailEntryID, EmailStoreID)
100:        Err.Clear()
110:        If Not EmailItemToProcess Is Nothing Then

120:            Dim blnAttached As Boolean

130:            Dim arrFiles
140:            Dim arrIndex As Integer
150:            Dim strTransFile As String

                ' A trailing CRLF yields an empty last entry, which fails both existence checks
                ' and is skipped.
                arrFiles = Split(strPDFFiles, vbCrLf)
                ouiAttachments = EmailItemToProcess.Attachments

160:            For arrIndex = 0 To UBound(arrFiles) Step 1
170:                Application.DoEvents()
180:                strTransFile = arrFiles(arrIndex)

190:                If My.Computer.FileSystem.FileExists(strTransFile) Then
200:                    If strFolder = "" Then
210:                        strFolder = fncGetFolderPath(strTransFile)
220:
                        End If
230:                    blnAttached = True

240:                    ouiAttachments.Add(strTransFile)
250:
260:
270:
280:
                    ElseIf My.Computer.FileSystem.DirectoryExists(strTransFile) Then
290:                    blnAttached = True
300:                    objFolder = My.Computer.FileSystem.GetDirectoryInfo(strTransFile)
310:                    If Not objFolder Is Nothing Then

320:                        If objFolder.GetFiles.Length > 0 Then
                                Dim oFiles As System.IO.FileInfo

330:                            For Each oFiles In objFolder.GetFiles()
340:                                On Error Resume Next
350:                                ouiAttachments.Add(oFiles.FullName)
360:
                                Next
370:
                            End If

380:
390:
400:
410:
                        End If

420:                    objFolder = Nothing
430:
                    End If
440:
                Next

450:            If objGlobalSettings.intAdditionalActionPostEmbedPdf <> 0 Then
460:                Dim blnRemove As Boolean = True
470:                If objGlobalSettings.intAdditionalActionPostEmbedPdf = 2 And blnBatchMode = False Then
480:                    Dim intAns As MsgBoxResult

                        ' MsgBox returns 7 when No is chosen, and only that answer keeps the
                        ' original attachments.
                        intAns = MsgBox("Do you want to remove the following original attachments from the selected email?" & vbCrLf & vbCrLf & strRawAttachments, vbQuestion + vbYesNo, "Email to PDF for Outlook")

490:                    If intAns = 7 Then
                            blnRemove = False
                        End If
500:
                    End If

510:                If blnRemove = True Then
520:                    Dim arrOriginalAttachments

530:                    arrOriginalAttachments = Split(strRawAttachments, vbCrLf)

540:                    For Each objOriginalAttachment In arrOriginalAttachments
550:                        For Each objSingleAttachment In ouiAttachments
560:                            If objSingleAttachment.FileName = objOriginalAttachment Then
570:                                On Error Resume Next
580:                                objSingleAttachment.Delete()
590:                                ReleaseCOM(objSingleAttachment, True)
600:                                objSingleAttachment = Nothing
610:                                Exit For
620:
                                End If
                                ' Each non-matching attachment is released as the loop moves on.
                                ' The Exit For above means only the first attachment whose
                                ' FileName matches a given name is deleted.
                                ReleaseCOM(objSingleAttachment, True)
                                objSingleAttachment = Nothing
630:
                            Next
640:
                        Next
650:
                    End If
660:
                End If

670:            If strFolder <> "" Then
680:                If My.Computer.FileSystem.DirectoryExists(strFolder) Then
690:
700:
710:
720:
                    End If
730:
                End If

740:            If blnAttached = True Then

750:                On Error Resume Next

760:                If TypeOf EmailItemToProcess Is Outlook.MailItem Then
770:                    On Error Resume Next
780:                    EmailItemToProcess.FlagStatus = objGlobalSettings.intStickyMailFlag
790:                    Err.Clear()
800:
                    End If

810:                EmailItemToProcess.BillingInformation = "DEO"

820:                EmailItemToProcess.Save()

830:                If Err.Number = 0 Then
840:                    AttachPDFsToOriginalEmailItem = True
850:
                    End If

860:                Err.Clear()

870:                AppActivate(oua.ActiveInspector.Caption)
880:
                End If

                ' Close(1) discards rather than saves, so any unsaved change made after the Save
                ' above is lost. Resume Next lets cleanup go ahead even when AppActivate failed
                ' because no inspector was open.
                On Error Resume Next
                EmailItemToProcess.Close(1)
                ReleaseCOM(EmailItemToProcess, True)

890:            EmailItemToProcess = Nothing
                ' The Attachments collection is released after the item it belongs to has been
                ' closed.
                ReleaseCOM(ouiAttachments, True)
                ouiAttachments = Nothing
900:
            End If
910:
        End If

920:    Exit Function
L2:

940:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mPipes.AttachPDFsToOriginalEmailItem")
    End Function

End Module
