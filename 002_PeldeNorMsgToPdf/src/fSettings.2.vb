' Backs a settings dialog: cmdSave copies the state of every control into the shared
' objGlobalSettings object, calls WriteSettings and closes, while cmdExit closes without copying.
' The extension list and the template selections are edited in the form's own controls and reach
' objGlobalSettings only when saved, except that a template reload writes the current template
' combo texts into objGlobalSettings in memory. Template profiles are files in the templates
' folder whose extension marks them as watermark, security or Bates profiles.
' LoadTemplatesToComboBox rebuilds the matching list boxes and combo boxes from those files, and
' the new, edit and remove handlers open frmWatermark or frmSecurity modally and reload after a
' change. Option Compare Text makes the module's VB string comparisons, such as strName <> "",
' ignore case.
Option Compare Text
Imports PeldeNor.EmailToPDFHelper

Partial Public Class fSettings
    Inherits Form

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
10:
        ' The numeric labels before statements exist so that Erl() in the handler can report the
        ' last label reached before a failure.
        On Error GoTo Err_Handler
20:
        ' The stored value is converted from the combo's position by
        ' GetWordPaperSizeFromSelectedIndex, so reordering cboPaperSize's items changes what is
        ' saved.
        objGlobalSettings.intPaperSize = GetWordPaperSizeFromSelectedIndex(cboPaperSize.SelectedIndex)
30:
        If optOrientationPortrait.Checked Then
40:
            ' Portrait is saved as 0, and any other state of the option pair is saved as 1.
            objGlobalSettings.intPaperOrientation = 0
50:
        Else
60:
            objGlobalSettings.intPaperOrientation = 1
70:
        End If
80:
        If optionPDFOptimizationQuality.Checked Then
90:
            ' Quality is saved as 0, and anything else is saved as 1.
            objGlobalSettings.intPDFOptimizedFor = 0
100:
        Else
110:
            objGlobalSettings.intPDFOptimizedFor = 1
120:
        End If
130:
        ' Checked is a Boolean, so if these int-named fields are Integer, VB stores True as -1 and
        ' False as 0.
        objGlobalSettings.intOutputToSubFolder = chkOutputSubFolder.Checked
140:
        objGlobalSettings.intOutputEmailPDFToSubFolder = chkOutputSubFolderEmailToo.Checked
150:
        objGlobalSettings.intUseImageOriginalSize = chkUseOriginalImageSize.Checked
160:
        objGlobalSettings.intIgnorePassword = chkIgnorePassword.Checked
170:
        objGlobalSettings.intAddBookmark = chkAddBookmark.Checked
180:
        objGlobalSettings.intEmailAtEnd = chkEmailAtEnd.Checked
190:
        objGlobalSettings.DateFormatToUse = cboDateFormat.SelectedItem
200:
        objGlobalSettings.intIgnoreStylesInHTMLAttachment = chkIgnoreStylesInAttachment.Checked
210:
        ' SelectedItem is an Object and is Nothing when no entry is selected, so an unselected
        ' combo stores whatever Nothing converts to rather than an item.
        objGlobalSettings.strDefaultNameMail1 = cboMail1.SelectedItem
220:
        objGlobalSettings.strDefaultNameMail2 = cboMail2.SelectedItem
230:
        objGlobalSettings.strDefaultNameMail3 = cboMail3.SelectedItem
240:
        objGlobalSettings.strDefaultNameMail4 = cboMail4.SelectedItem
250:
        objGlobalSettings.strDefaultNameMail5 = cboMail5.SelectedItem
260:
        objGlobalSettings.strDefaultNameAttachment1 = cboAttachment1.SelectedItem
270:
        objGlobalSettings.strDefaultNameAttachment2 = cboAttachment2.SelectedItem
280:
        objGlobalSettings.strDefaultNameSeparatorAttachment = cboSeparatorAttachment.SelectedItem
290:
        objGlobalSettings.strDefaultNameSeparatorAttachment2 = cboSeparatorAttachment2.SelectedItem
300:
        objGlobalSettings.strDefaultNameSeparatorMail = cboSeparatorMail.SelectedItem
310:
        objGlobalSettings.strDefaultNameSeparatorMail2 = cboSeparatorMail2.SelectedItem
320:
        objGlobalSettings.strDefaultNameSeparatorMail3 = cboSeparatorMail3.SelectedItem
330:
        objGlobalSettings.strDefaultNameSeparatorMail4 = cboSeparatorMail4.SelectedItem
340:
        objGlobalSettings.strDefaultNameAppointment1 = cboAppointment1.SelectedItem
350:
        objGlobalSettings.strDefaultNameAppointment2 = cboAppointment2.SelectedItem
360:
        objGlobalSettings.strDefaultNameAppointment3 = cboAppointment3.SelectedItem
370:
        objGlobalSettings.strDefaultNameAppointment4 = cboAppointment4.SelectedItem
380:
        objGlobalSettings.strDefaultNameAppointment5 = cboAppointment5.SelectedItem
390:
        objGlobalSettings.strDefaultNameSeparatorAppointment = cboSeparatorAppointment.SelectedItem
400:
        objGlobalSettings.strDefaultNameSeparatorAppointment2 = cboSeparatorAppointment2.SelectedItem
410:
        objGlobalSettings.strDefaultNameSeparatorAppointment3 = cboSeparatorAppointment3.SelectedItem
420:
        objGlobalSettings.strDefaultNameSeparatorAppointment4 = cboSeparatorAppointment4.SelectedItem
430:
        objGlobalSettings.strDefaultNameTask1 = cboTask1.SelectedItem
440:
        objGlobalSettings.strDefaultNameTask2 = cboTask2.SelectedItem
450:
        objGlobalSettings.strDefaultNameTask3 = cboTask3.SelectedItem
460:
        objGlobalSettings.strDefaultNameTask4 = cboTask4.SelectedItem
470:
        objGlobalSettings.strDefaultNameTask5 = cboTask5.SelectedItem
480:
        objGlobalSettings.strDefaultNameSeparatorTask = cboSeparatorTask.SelectedItem
490:
        objGlobalSettings.strDefaultNameSeparatorTask2 = cboSeparatorTask2.SelectedItem
500:
        objGlobalSettings.strDefaultNameSeparatorTask3 = cboSeparatorTask3.SelectedItem
510:
        objGlobalSettings.strDefaultNameSeparatorTask4 = cboSeparatorTask4.SelectedItem
520:
        objGlobalSettings.intExcludeZIP = chkExcludeZIP.Checked
530:
        objGlobalSettings.intExcludeMSG = chkExcludeMSG.Checked
540:
        objGlobalSettings.intExcludeEML = chkExcludeEML.Checked
550:
        objGlobalSettings.AddEmailBodyToIndividualPDFAttachment = chkAddEmailBodyToIndividualPDFAttachment.Checked
570:
        objGlobalSettings.intEmbedExemptedAttachmentsToPdf = chkEmbedExemptedAttachmentsToPdf.Checked
580:
        objGlobalSettings.intIncludeMarkup = chkIncludeMarkup.Checked
590:
        ' The add and remove extension buttons change only lbExtensions, so their edits are
        ' dropped unless this line runs on save.
        objGlobalSettings.Extensions.FromListBox(lbExtensions)
600:
        ' Text is used instead of SelectedItem so the value matches what LoadTemplatesToComboBox
        ' writes back into Text when the form reloads.
        objGlobalSettings.DefaultTemplateWatermark1 = cboTemplatesWatermark1.Text
610:
        objGlobalSettings.DefaultTemplateSecurity1 = cboTemplatesSecurity1.Text
        objGlobalSettings.DefaultTemplateBates1 = cboTemplatesBates.Text
620:
        objGlobalSettings.intAddPageNumber = chkAddPageNumber.Checked
630:
        ' Starts at 0, so if none of the four options is checked, the top location (0) is saved;
        ' bottom, left and right give 1, 2 and 3.
        Dim intLocation As Integer = 0
640:
        If optTop.Checked Then
650:
            intLocation = 0
660:
        Else
            If optBottom.Checked Then
670:
                intLocation = 1
680:
            Else
                If optLeft.Checked Then
690:
                    intLocation = 2
700:
                Else
                    If optRight.Checked Then
710:
                        intLocation = 3
720:
                    End If
                End If
            End If
        End If
730:
        objGlobalSettings.intPageNumberLocation = intLocation
740:
        objGlobalSettings.intAddTitleCaption = chkAddFooterCaption.Checked
750:
        objGlobalSettings.strTitleCaption = tbFooterCaption.Text
760:
        objGlobalSettings.intPDFACompliant = chkPDFACompliant.Checked
770:
        objGlobalSettings.intPDFGrayscale = chkPDFGrayscale.Checked
780:
        objGlobalSettings.intDiscardMessageHeaders = chkDiscardMessageHeaders.Checked
790:
        objGlobalSettings.intDiscardEmailAddresses = chkDiscardEmailAddresses.Checked
800:
        objGlobalSettings.intEmbedUnsupportedAttachmentsInOriginalFormat = chkEmbedAttachmentsInOriginalFormat.Checked
810:
        objGlobalSettings.intEmbedPasswordProtectedPdfs = chkEmbedPasswordProtectedPdfs.Checked
820:
        ' Must follow every assignment above, because only the values already in objGlobalSettings
        ' are persisted.
        objGlobalSettings.WriteSettings()
830:
        Me.Close()
840:
        Exit Sub
Err_Handler:
850:
        ' Any failure jumps here before Me.Close, so the dialog stays open; the statement on 129
        ' has no label of its own, so an error there reports 610.
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.cmdSave_Click")
    End Sub

    Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click
        ' Nothing is written, but a template reload during this session may already have changed
        ' the DefaultTemplate values in objGlobalSettings in memory.
        Me.Close()
    End Sub

    Private Sub cmdAddNewExtension_Click(sender As Object, e As EventArgs) Handles cmdAddNewExtension.Click
10:
        On Error GoTo Err_Handler
20:
30:
        Dim tmpArray As Object
        ' Input is trimmed and lowercased before splitting on commas, so "PDF,Docx" yields "pdf"
        ' and "docx".
        Dim tmpVariable As String = LCase(Trim(txtNewExtension.Text))
40:
        If tmpVariable <> "" Then
50:
            tmpArray = Split(tmpVariable, ",")
60:
            ' tmpVariable is reused as the loop variable, and Contains skips entries already
            ' listed; the text box is cleared only when at least one new entry was added.
            For Each tmpVariable In tmpArray
70:
                If Not lbExtensions.Items.Contains(tmpVariable) Then
80:
                    lbExtensions.Items.Add(tmpVariable)
90:
                    txtNewExtension.Text = ""
100:
                End If
110:
            Next
120:
        End If
130:
        Exit Sub

Err_Handler:
140:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.cmdAddNewExtension_Click")
    End Sub

    Private Sub cmdRemoveExtensions_Click(sender As Object, e As EventArgs) Handles cmdRemoveExtensions.Click
10:
        On Error GoTo Err_Handler
20:
        If lbExtensions.Items.Count = 0 Then
            Exit Sub
        End If
30:
        If lbExtensions.SelectedItems Is Nothing Then
            Exit Sub
        End If
40:
        If lbExtensions.SelectedItems.Count > 0 Then
50:
            ' Each Remove also drops the item from SelectedItems, so index 0 is always the next
            ' selected item and the loop ends when none remain.
            Do While lbExtensions.SelectedItems.Count > 0
60:
                lbExtensions.Items.Remove(lbExtensions.SelectedItems(0))
70:
            Loop
80:
        End If
90:
        Exit Sub

Err_Handler:
100:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.cmdRemoveExtensions_Click")
    End Sub

    Private Sub LoadTemplatesToComboBox(Optional blnReload As Boolean = False)
10:
        On Error GoTo Err_Handler

        Dim strTempFolder As String
        Dim intCounter As Integer

20:
        ' Must run before the combos are cleared, because clearing resets their Text and the
        ' chosen values would be lost.
        If blnReload Then
30:
            Call RememberChosenTemplateComboBoxesValues()
40:
        End If
50:
        lbTemplatesWatermark.Items.Clear()
60:
        lbTemplatesSecurity.Items.Clear()
        lbTemplatesBates.Items.Clear()

        'Clear all existing
80:
        cboTemplatesWatermark1.Items.Clear()
90:
        cboTemplatesSecurity1.Items.Clear()
        cboTemplatesBates.Items.Clear()
        'Load profiles from disk
        'the files themselves have a file extension of "*.wprofile", "*.sprofile" or "*.bprofile"
170:
        ' With no templates folder the method exits after the clears, leaving every template list
        ' and combo empty, without even the blank entry.
        strTempFolder = fNZ(GetTemplatesFolder(), VariantType.Char)
        If strTempFolder = "" Then
            Exit Sub
        End If
180:
        intCounter = 0
        'Add the Default item first
190:
        ' The single-space entry comes first in each combo so there is an item that stands for no
        ' template.
        cboTemplatesWatermark1.Items.Add(" ")
200:
        cboTemplatesSecurity1.Items.Add(" ")
        cboTemplatesBates.Items.Add(" ")
280:
290:
        ' GetFiles with only a folder returns files in that folder alone, not in subfolders.
        For Each strFilename As String In My.Computer.FileSystem.GetFiles(strTempFolder)
300:
            Dim strName As String = GetFileNameWithoutExtension(strFilename)
310:
            ' The last characters are compared after lowercasing, so "Logo.WPROFILE" counts as a
            ' watermark profile; files with any other extension are ignored.
            If LCase(Strings.Right(strFilename, Len(".wprofile"))) = ".wprofile" Then
                'Add to Watermark Set
370:
                cboTemplatesWatermark1.Items.Add(strName)
400:
                lbTemplatesWatermark.Items.Add(strName)
410:
            ElseIf LCase(Strings.Right(strFilename, Len(".sprofile"))) = ".sprofile" Then
420:
                cboTemplatesSecurity1.Items.Add(strName)
450:
                lbTemplatesSecurity.Items.Add(strName)
4101:
            ElseIf LCase(Strings.Right(strFilename, Len(".bprofile"))) = ".bprofile" Then
4201:
                cboTemplatesBates.Items.Add(strName)
4501:
                lbTemplatesBates.Items.Add(strName)
460:
            End If
470:
        Next
480:
        ' From here errors are ignored so that a saved default that cannot be shown does not abort
        ' loading; Err.Clear below discards any such error.
        On Error Resume Next
        '==========================================================
        'Select Default Object
520:
        ' Blank or whitespace-only defaults leave the combo showing nothing, not the single-space
        ' entry.
        If Trim(objGlobalSettings.DefaultTemplateWatermark1) <> "" Then
530:
            cboTemplatesWatermark1.Text = objGlobalSettings.DefaultTemplateWatermark1
540:
        End If
550:
        If Trim(objGlobalSettings.DefaultTemplateSecurity1) <> "" Then
560:
            cboTemplatesSecurity1.Text = objGlobalSettings.DefaultTemplateSecurity1
570:
        End If
5501:
        If Trim(objGlobalSettings.DefaultTemplateBates1) <> "" Then
5601:
            cboTemplatesBates.Text = objGlobalSettings.DefaultTemplateBates1
5701:
        End If
760:
        Err.Clear()
770:
        Exit Sub

Err_Handler:
780:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "frmSettings.LoadTemplatesToComboBox")
    End Sub

    Private Sub RememberChosenTemplateComboBoxesValues()
10:
        On Error GoTo Err_Handler
30:
        ' Only the in-memory settings change here; they reach storage when cmdSave calls
        ' WriteSettings.
        objGlobalSettings.DefaultTemplateWatermark1 = cboTemplatesWatermark1.Text
40:
        objGlobalSettings.DefaultTemplateSecurity1 = cboTemplatesSecurity1.Text
        objGlobalSettings.DefaultTemplateBates1 = cboTemplatesBates.Text
140:
        Exit Sub

Err_Handler:
150:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.RememberChosenTemplateComboBoxesValues")
    End Sub

    Private Sub cbNewWatermark_Click(sender As Object, e As EventArgs) Handles cbNewWatermark.Click
10:
        On Error GoTo Err_Handler
20:
        Dim strName As String = ""
30:
        ' InputBox returns an empty string on Cancel, so cancelling and entering only spaces both
        ' exit before any form opens.
        strName = InputBox("Enter a name for the Profile", "New Profile", "Profile1")
        If Trim(strName) = "" Then Exit Sub
40:
        Dim objWatermarkForm As New frmWatermark
50:
        objWatermarkForm.TemplateNameToEdit = strName
60:
        Dim dlgReturnValue As DialogResult = objWatermarkForm.ShowDialog
        If dlgReturnValue = DialogResult.OK Then
70:
            ' Reloading with True keeps the current combo choices while adding the newly saved
            ' profile to the lists.
            LoadTemplatesToComboBox(True)
80:
        End If
90:
        ' Cleanup ignores errors so a failure closing the dialog cannot reach the handler.
        On Error Resume Next
100:
        objWatermarkForm.Close()
110:
        objWatermarkForm = Nothing
120:
        Err.Clear()
130:
        Exit Sub

Err_Handler:
140:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.cbNewWatermark_Click")
    End Sub

    Private Sub cbEditWatermark_Click(sender As Object, e As EventArgs) Handles cbEditWatermark.Click
10:
        On Error GoTo Err_Handler
20:
        Dim strName As String = ""
30:
        ' With no selection SelectedItem is Nothing, and VB string comparison treats Nothing as
        ' equal to "", so the block is skipped.
        strName = lbTemplatesWatermark.SelectedItem
50:
        If strName <> "" Then
60:
            Dim objWatermarkForm As New frmWatermark
70:
            objWatermarkForm.TemplateNameToEdit = strName
90:
            Dim dlgReturnValue As DialogResult = objWatermarkForm.ShowDialog
            ' No reload follows OK here, so the lists keep their current entries.
            If dlgReturnValue = DialogResult.OK Then
100:
                'No need to reload because updated Profile already loaded into memory by frmWatermark
                'we just have to apply the loaded settings again back into GUI
            End If
110:
            On Error Resume Next
120:
            objWatermarkForm.Close()
130:
            objWatermarkForm = Nothing
140:
            Err.Clear()
150:
        End If
160:
        Exit Sub

Err_Handler:
170:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.cbEditWatermark_Click")
    End Sub

    Private Sub cbRemoveWatermark_Click(sender As Object, e As EventArgs) Handles cbRemoveWatermark.Click
10:
        On Error GoTo Err_Handler
20:
        Dim strName As String = ""
30:
        Dim strTemplateFullPath As String = ""
40:
        strName = lbTemplatesWatermark.SelectedItem
50:
        If strName <> "" Then
            'Check if Files Exists
            'the files themselves have a file extension of "*.wprofile" or "*.sprofile"
60:
            ' fncClearEndSlash is applied before "\" is appended, so a folder path with or without
            ' a trailing slash gives one separator, e.g. name Logo becomes the folder plus
            ' "\Logo.wprofile".
            strTemplateFullPath = fncClearEndSlash(GetTemplatesFolder()) & "\" & strName & ".wprofile"
70:
            If My.Computer.FileSystem.FileExists(strTemplateFullPath) Then
80:
                ' The file is deleted without confirmation; when it does not exist, the lists are
                ' still reloaded.
                My.Computer.FileSystem.DeleteFile(strTemplateFullPath)
90:
            End If
100:
            ' Rebuilds the lists from disk so the removed profile disappears from both the list
            ' box and the combo.
            LoadTemplatesToComboBox(True)
110:
        End If
120:
        Exit Sub

Err_Handler:
130:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.cbRemoveWatermark_Click")
    End Sub

    Private Sub cbEditSecurity_Click(sender As Object, e As EventArgs) Handles cbEditSecurity.Click
10:
        On Error GoTo Err_Handler
20:
        Dim strName As String = ""
30:
        ' As with watermarks, no selection gives Nothing, which compares equal to "" and skips the
        ' editor.
        strName = lbTemplatesSecurity.SelectedItem
50:
        If strName <> "" Then
60:
            Dim objSecurityForm As New frmSecurity
70:
            objSecurityForm.TemplateNameToEdit = strName
90:
            Dim dlgReturnValue As DialogResult = objSecurityForm.ShowDialog
            ' No reload follows OK here, so the security lists keep their current entries.
            If dlgReturnValue = DialogResult.OK Then
100:
                'No need to reload because updated Profile already loaded into memory by frmSecurity
                'We just have to apply the loaded settings again back into GUI
            End If
110:
            On Error Resume Next
120:
            objSecurityForm.Close()
130:
            objSecurityForm = Nothing
140:
            Err.Clear()
150:
        End If
160:
        Exit Sub

Err_Handler:
170:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.cbEditSecurity_Click")
    End Sub

    Private Sub cbNewSecurity_Click(sender As Object, e As EventArgs) Handles cbNewSecurity.Click
10:
        On Error GoTo Err_Handler
20:
        Dim strName As String = ""
30:
        ' Cancel or a blank name exits before frmSecurity is created.
        strName = InputBox("Enter a name for the Profile", "New Profile", "Profile1")
        If Trim(strName) = "" Then Exit Sub
40:
        Dim objSecurityForm As New frmSecurity
50:
        objSecurityForm.TemplateNameToEdit = strName
60:
        Dim dlgReturnValue As DialogResult = objSecurityForm.ShowDialog
        If dlgReturnValue = DialogResult.OK Then
70:
            ' Reloads only when the dialog returns OK, keeping the current combo choices through
            ' the reload.
            LoadTemplatesToComboBox(True)
80:
        End If
90:
        On Error Resume Next
100:
        objSecurityForm.Close()
110:
        objSecurityForm = Nothing
120:
        Err.Clear()
130:
        Exit Sub

Err_Handler:
140:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.cbNewSecurity_Click")
    End Sub
End Class
