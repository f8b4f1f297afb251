' Hooks Outlook item events through the Add-in Express base class and does real work for only one
' of them: before an attachment is added to an item. A file or embedded message that passes the
' settings checks is copied under its own name into a temp subfolder and handed to ConvertToPdf
' together with ItemObj, and then the original add is cancelled. Every other override leaves its
' event unchanged. Settings come from objGlobalSettings. The attachment COM object is released on
' both the normal exit and the error exit.
Imports Microsoft.Office.Interop
Imports PeldeNor.EmailToPDFHelper.mGlobal
Imports System.IO
Imports PeldeNor.EmailToPDFHelper
Imports PeldeNor.EmailToPDFAddin.CustomOutlookInspector

''' <summary>
''' Derives from ADXOutlookItemEvents, so each Process override runs when the connected item raises
''' the matching Outlook event; only ProcessBeforeAttachmentAdd has a body that acts.
''' </summary>
Public Class OutlookItemEventsClass
    Inherits AddinExpress.MSO.ADXOutlookItemEvents

    ''' <summary>
    ''' Passes the add-in module to the base class; the class keeps no fields of its own, so nothing
    ''' else is set up.
    ''' </summary>
    Public Sub New(ByVal ADXModule As AddinExpress.MSO.ADXAddinModule)
        MyBase.New(ADXModule)

    End Sub

    ''' <summary>
    ''' Left empty, like every override below except ProcessBeforeAttachmentAdd, so these events
    ''' pass through with no add-in action.
    ''' </summary>
    Public Overrides Sub ProcessAttachmentAdd(ByVal Attachment As Object)
        'nop
    End Sub

    Public Overrides Sub ProcessAttachmentRead(ByVal Attachment As Object)
        'nop
    End Sub

    ''' <summary>
    ''' Leaving E.Cancel unset lets Outlook carry on; the same holds for the other empty handlers
    ''' that take a cancel argument.
    ''' </summary>
    Public Overrides Sub ProcessBeforeAttachmentSave(ByVal Attachment As Object, ByVal E As AddinExpress.MSO.ADXCancelEventArgs)
        'nop
    End Sub

    Public Overrides Sub ProcessBeforeCheckNames(ByVal E As AddinExpress.MSO.ADXCancelEventArgs)
        'nop
    End Sub

    Public Overrides Sub ProcessClose(ByVal E As AddinExpress.MSO.ADXCancelEventArgs)
        'nop
    End Sub

    Public Overrides Sub ProcessCustomAction(ByVal Action As Object, ByVal Response As Object, ByVal E As AddinExpress.MSO.ADXCancelEventArgs)
        'nop
    End Sub

    Public Overrides Sub ProcessCustomPropertyChange(ByVal Name As String)
        'nop
    End Sub

    Public Overrides Sub ProcessForward(ByVal Forward As Object, ByVal E As AddinExpress.MSO.ADXCancelEventArgs)
        'nop
    End Sub

    Public Overrides Sub ProcessOpen(ByVal E As AddinExpress.MSO.ADXCancelEventArgs)
        'nop
    End Sub

    Public Overrides Sub ProcessPropertyChange(ByVal Name As String)
        'nop
    End Sub

    Public Overrides Sub ProcessRead()
        'nop
    End Sub

    Public Overrides Sub ProcessReply(ByVal Response As Object, ByVal E As AddinExpress.MSO.ADXCancelEventArgs)
        'nop
    End Sub

    Public Overrides Sub ProcessReplyAll(ByVal Response As Object, ByVal E As AddinExpress.MSO.ADXCancelEventArgs)
        'nop
    End Sub

    ''' <summary>
    ''' Sending is not intercepted; conversion happens only when an attachment is being added.
    ''' </summary>
    Public Overrides Sub ProcessSend(ByVal E As AddinExpress.MSO.ADXCancelEventArgs)
        'nop
    End Sub

    Public Overrides Sub ProcessWrite(ByVal E As AddinExpress.MSO.ADXCancelEventArgs)
        'nop
    End Sub

    Public Overrides Sub ProcessBeforeDelete(ByVal Item As Object, ByVal E As AddinExpress.MSO.ADXCancelEventArgs)
        'nop
    End Sub

    Public Overrides Sub ProcessAttachmentRemove(ByVal ByValAttachment As Object)
        'nop
    End Sub

    ''' <summary>
    ''' Decides whether a new attachment is converted by passing a chain of gates in order. The
    ''' new-attachment setting must not be 2 (marked No), and the attachment must be a by-value file
    ''' or an embedded item. The name must not be a Word temp file, and the lowercased extension
    ''' must not be pdf. The msg/eml and zip types must not be switched off by their own settings,
    ''' the format must be supported by mFileFormats, and the extension must be absent from
    ''' Extensions2.dicList. Failing any gate leaves E.Cancel unchanged, so Outlook adds the
    ''' attachment as is.
    ''' </summary>
    Public Overrides Sub ProcessBeforeAttachmentAdd(ByVal Attachment As Object, ByVal E As AddinExpress.MSO.ADXCancelEventArgs)

        '=============================
10:     On Error GoTo ErrorHandling
        '=============================

20:     Dim objMsgAttachment As Outlook.Attachment = Attachment
30:     Dim strExtension As String = ""
40:     Dim strAttachmentFileName As String = ""
50:     Dim strAttachmentFilePath As String = ""
60:     Dim strCopyAttachmentFilePath As String = ""
70:     Dim strCopyAttachmentTempDirectory As String = ""
80:     Dim blnSuccess As Boolean = True
90:     Dim blnAllowConversion As Boolean = True
100:    Dim enPDFExportMode As enPDFExportMode

        '============================
109:    If objMsgAttachment Is Nothing Then Exit Sub
        '============================

110:    If objGlobalSettings.intConvertNewAttachmentToPdf <> 2 Then 'No

111:        If objMsgAttachment.Type = Outlook.OlAttachmentType.olByValue Or objMsgAttachment.Type = Outlook.OlAttachmentType.olEmbeddeditem Then 'attached file or a message

120:            strAttachmentFileName = objMsgAttachment.FileName
                'This is a temporary file which is created by Word in Outlook mode, so this should not be converted into PDF.
121:            If InStr(strAttachmentFileName, "~WRD000") > 0 Then GoTo lExitProcedure

130:            strExtension = LCase(GetExtensionNameWithoutDotFromFileName(strAttachmentFileName))

140:            If strExtension <> "pdf" Then

                    'if file already PDF then nothing to do:
150:                If strExtension = "msg" Or strExtension = "eml" Then
160:                    If objGlobalSettings.intConvertMsgToPdf = modDeclarations.enAttachmentPDFExport.DoNotCreatePDF Then
170:                        blnAllowConversion = False
180:                    End If
190:                ElseIf strExtension = "zip" Then
200:                    If objGlobalSettings.intConvertZipToPdf = modDeclarations.enAttachmentPDFExport.DoNotCreatePDF Then
210:                        blnAllowConversion = False
220:                    End If
230:                End If

240:                If blnAllowConversion Then

250:                    If mFileFormats.IsSupportedSourceFileFormat(strAttachmentFileName) Then

                            'Preparing the copy of attachment file as Add-in cannot access the original --
260:                        If Not objGlobalSettings.Extensions2.dicList.ContainsKey(strExtension) Then 'Extension is not existing in authorized file format list

270:                            If objMsgAttachment.Type = Outlook.OlAttachmentType.olByValue Then
280:                                strCopyAttachmentFilePath = objMsgAttachment.GetTemporaryFilePath
290:                            ElseIf objMsgAttachment.Type = Outlook.OlAttachmentType.olEmbeddeditem Then
                                    'For embedded message uses a different technique
300:                                strCopyAttachmentFilePath = My.Computer.FileSystem.GetTempFileName & ".msg"
310:                                objMsgAttachment.SaveAsFile(strCopyAttachmentFilePath)
320:                            Else
                                    'Type must be checked before
330:                                GoTo lExitProcedure
340:                            End If

350:                            If My.Computer.FileSystem.FileExists(strCopyAttachmentFilePath) Then

360:                                Dim resFileConfirm As MsgBoxResult = MsgBoxResult.Yes
370:                                If objGlobalSettings.intConvertNewAttachmentToPdf = modDeclarations.enNewAttachmentToPdf.Ask Then

                                        '============================
380:                                    resFileConfirm = MsgBox("Do you want to convert '" & strAttachmentFileName & "' to PDF file and Embed?", MsgBoxStyle.Question Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.OkCancel, "Convert to PDF confirmation")
                                        '============================

390:                                End If

400:                                If resFileConfirm = MsgBoxResult.Yes Then

410:                                    If My.Computer.FileSystem.FileExists(strCopyAttachmentFilePath) Then

                                            'Process ZIPs
420:                                        If strExtension = "zip" Then

430:                                            Select Case objGlobalSettings.intZipSaveAsPdfChoice
                                                    ' Reached only when the confirmation answer is Yes.
                                                    ' In the MsgBox style, the button values
                                                    ' AbortRetryIgnore (2) and OkCancel (1) combine by
                                                    ' Or into 3, the YesNoCancel value. So Yes converts,
                                                    ' Cancel blocks the attachment, and No adds it
                                                    ' unconverted. Without the Ask setting, the answer
                                                    ' defaults to Yes. For zips, settings 0 and 1 fix
                                                    ' the mode and 2 lets fChooseZip pick it. Closing
                                                    ' that form, or checking neither option, sets
                                                    ' blnAllowConversion False, which cancels the add.
                                                    ' With any other setting value, the mode keeps its
                                                    ' default.
                                                    Case 0
440:                                                    enPDFExportMode = enPDFExportMode.fileOwnPDF
450:                                                Case 1
460:                                                    enPDFExportMode = enPDFExportMode.fileSinglePDF
470:                                                Case 2
480:                                                    Dim frmZip As New fChooseZip
490:                                                    If frmZip.ShowDialog = Windows.Forms.DialogResult.OK Then
500:                                                        If frmZip.optZipOwnPDFs.Checked Then
510:                                                            enPDFExportMode = enPDFExportMode.fileOwnPDF
520:                                                        ElseIf frmZip.optZipOnePDF.Checked Then
530:                                                            enPDFExportMode = enPDFExportMode.fileSinglePDF
540:                                                        Else
550:                                                            blnAllowConversion = False
560:                                                        End If
570:                                                    Else
580:                                                        blnAllowConversion = False
590:                                                    End If

600:                                            End Select

                                                'Process MSGs
610:                                        ElseIf strExtension = "msg" Or strExtension = "eml" Then

620:                                            Select Case objGlobalSettings.intMsgSaveAsPdfChoice
                                                    ' Each fixed setting maps to one export mode:
                                                    ' ASK_CONFIRMATION to the portfolio, the
                                                    ' SKIP_MERGED_PDF choice to one PDF per file, the
                                                    ' ATTACHMENTS_PAGES choice to msgOnePDF, and
                                                    ' IGNORE_ATTACHMENTS to pdfOnly. ASK_WHAT_TO_DO
                                                    ' shows fChooseMsg with the same four options, and a
                                                    ' dismissed form or no checked option disables
                                                    ' conversion and cancels the add. After this block
                                                    ' the copy is placed under its original file name in
                                                    ' the temp subfolder, so ConvertToPdf gets the real
                                                    ' name rather than the temporary path. The folder is
                                                    ' created on demand, and if creating it fails the
                                                    ' code exits with the add allowed.
                                                    Case modDeclarations.enAttachmentPDFSaveAsPDFChoice.ASK_CONFIRMATION
630:                                                    enPDFExportMode = enPDFExportMode.msgSaveAsPDFPortfolio
640:                                                Case modDeclarations.enAttachmentPDFSaveAsPDFChoice.ASK_CONFIRMATION_SKIP_MERGED_PDF
650:                                                    enPDFExportMode = enPDFExportMode.fileOwnPDF
660:                                                Case modDeclarations.enAttachmentPDFSaveAsPDFChoice.ASK_CONFIRMATION_SKIP_MERGED_PDF_ATTACHMENTS_PAGES
670:                                                    enPDFExportMode = enPDFExportMode.msgOnePDF
680:                                                Case modDeclarations.enAttachmentPDFSaveAsPDFChoice.ASK_CONFIRMATION_IGNORE_ATTACHMENTS
690:                                                    enPDFExportMode = enPDFExportMode.pdfOnly
700:                                                Case modDeclarations.enAttachmentPDFSaveAsPDFChoice.ASK_WHAT_TO_DO
710:                                                    Dim frmMsg As New fChooseMsg
720:                                                    If frmMsg.ShowDialog = Windows.Forms.DialogResult.OK Then
730:                                                        If frmMsg.optMsgSaveAsPdfPortfolio.Checked Then
740:                                                            enPDFExportMode = enPDFExportMode.msgSaveAsPDFPortfolio
750:                                                        ElseIf frmMsg.optMsgOwnPDFs.Checked Then
760:                                                            enPDFExportMode = enPDFExportMode.fileOwnPDF
770:                                                        ElseIf frmMsg.optMsgOnePDF.Checked Then
780:                                                            enPDFExportMode = enPDFExportMode.msgOnePDF
790:                                                        ElseIf frmMsg.optMsgIgnoreAttachments.Checked Then
800:                                                            enPDFExportMode = enPDFExportMode.pdfOnly
810:                                                        Else
820:                                                            blnAllowConversion = False
830:                                                        End If
840:                                                    Else
850:                                                        blnAllowConversion = False
860:                                                    End If

870:                                            End Select

                                            End If

880:                                        If Not blnAllowConversion Then
890:                                            E.Cancel = True
900:                                            GoTo lExitProcedure
910:                                        End If

920:                                        strCopyAttachmentTempDirectory = fncClearEndSlash(GetWindowsTempEpoSubFolder()) & "\"
                                            'Create this dir if not existing
930:                                        If Not My.Computer.FileSystem.DirectoryExists(strCopyAttachmentTempDirectory) Then
940:                                            On Error Resume Next
950:                                            My.Computer.FileSystem.CreateDirectory(strCopyAttachmentTempDirectory)
960:                                            If Err.Number <> 0 Then
                                                    'No access to the TEMP directory: aborting....
970:                                                Err.Clear()
980:                                                GoTo lExitProcedure
990:                                            End If
1000:                                       End If

1010:                                       strAttachmentFilePath = strCopyAttachmentTempDirectory & strAttachmentFileName

                                            'Do a copy with the original file name in the temp dir
1020:                                       FileCopy(strCopyAttachmentFilePath, strAttachmentFilePath)

1030:                                       If My.Computer.FileSystem.FileExists(strAttachmentFilePath) Then
1040:                                           ConvertToPdf(strAttachmentFilePath, strAttachmentFileName, ItemObj, enPDFExportMode, strCopyAttachmentTempDirectory)
1050:                                       Else
1060:                                           blnSuccess = False
1070:                                       End If

1080:                                   Else
1090:                                       blnSuccess = False
1100:                                   End If

1110:                                   E.Cancel = blnSuccess

1120:                               ElseIf resFileConfirm = MsgBoxResult.Cancel Then
1130:                                   E.Cancel = True
1140:                               End If 'resFileConfirm = MsgBoxResult.Yes
1150:                           End If 'My.Computer.FileSystem.FileExists(strCopyAttachmentFilePath)
1160:                       End If 'Not objGlobalSettings.Extensions2.dicList.ContainsKey(strExtension) Then

1170:                   End If

1180:               End If 'If blnAllowConversion

1190:           End If 'strExtension <> "pdf" 

1200:       End If 'objMsgAttachment.Type = Outlook.OlAttachmentType.olByValue Or objMsgAttachment.Type = Outlook.OlAttachmentType.olEmbeddeditem

        End If

' Shared exit for the early jumps and for normal completion. After a confirmed conversion,
' E.Cancel equals blnSuccess: if the renamed copy exists and ConvertToPdf has returned, the
' original add is cancelled, and if either copy is missing the add goes ahead. The release here
' frees the reference taken from the Attachment argument.
lExitProcedure:


        '======================================================
1210:   System.Runtime.InteropServices.Marshal.ReleaseComObject(objMsgAttachment)
        '=====================================================

1220:   Exit Sub

' Any runtime error jumps here. Erl returns the most recent numeric line label, so the report
' names the failing statement. E.Cancel keeps whatever value it had when the error occurred.
ErrorHandling:
1230:   subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookItemEventsClass.ProcessBeforeAttachmentAdd")
        ' Releases the attachment on the error path, because the jump here bypasses the release
        ' under lExitProcedure.
        ReleaseCOM(objMsgAttachment, True)

    End Sub

    Public Overrides Sub ProcessBeforeAttachmentPreview(ByVal Attachment As Object, ByVal E As AddinExpress.MSO.ADXCancelEventArgs)
        'nop
    End Sub

    Public Overrides Sub ProcessBeforeAttachmentRead(ByVal Attachment As Object, ByVal E As AddinExpress.MSO.ADXCancelEventArgs)
        'nop
    End Sub

    Public Overrides Sub ProcessBeforeAttachmentWriteToTempFile(ByVal Attachment As Object, ByVal E As AddinExpress.MSO.ADXCancelEventArgs)
        'nop
    End Sub

    ''' <summary>
    ''' Nothing to clean up, since the handler holds no per-item state.
    ''' </summary>
    Public Overrides Sub ProcessUnload()
        'nop
    End Sub

    Public Overrides Sub ProcessBeforeAutoSave(ByVal E As AddinExpress.MSO.ADXCancelEventArgs)
        'nop
    End Sub

    Public Overrides Sub ProcessBeforeRead()
        'nop
    End Sub

    Public Overrides Sub ProcessAfterWrite()
        'nop
    End Sub

End Class
