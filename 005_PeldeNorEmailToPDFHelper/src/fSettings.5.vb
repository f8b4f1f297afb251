' Handles the settings dialog's control events. Check boxes and option buttons enable or disable
' the controls that depend on them. Two extension list boxes gain comma-separated entries and lose
' selected ones. Watermark, security and bates profiles are files in the templates folder: they
' are listed, created or edited through their own dialogs, and deleted from disk. The lbBOF and
' lbEOF list views collect chosen PDF files. LoadTemplatesToComboBox shares the chosen default
' profile names with RememberChosenTemplateComboBoxesValues through objGlobalSettings. Most
' handlers use numbered line labels so that Erl can report the failing step to
' subGlobalErrorHandler.
Partial Public Class fSettings
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The four attachment sub-options are usable only while attachment output is checked;
    ''' unchecking greys them out but leaves their own Checked values as they are.
    ''' </summary>
    Private Sub chkOutputAttachments_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkOutputAttachments.CheckedChanged


        If chkOutputAttachments.Checked = True Then
            chkExcludeInlineImages.Enabled = True
            chkExcludeHiddenAttachments.Enabled = True
            chkOverwriteFiles.Enabled = True
            chkExcludeAutoDocuments.Enabled = True
        Else
            chkExcludeInlineImages.Enabled = False
            chkExcludeHiddenAttachments.Enabled = False
            chkOverwriteFiles.Enabled = False
            chkExcludeAutoDocuments.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' With the form shown modally, setting DialogResult to Cancel closes it, and the caller sees
    ''' Cancel.
    ''' </summary>
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub
    ''' <summary>
    ''' Lowercases and trims the whole input, then splits it on commas. For example, ".DOC,.docx"
    ''' becomes ".doc" and ".docx", and each is added unless the list already holds it. Empty input
    ''' exits without change. The text box is cleared only when at least one piece was added, so
    ''' input made up entirely of duplicates stays visible.
    ''' </summary>
    Private Sub cmdAddNewExtension_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddNewExtension.Click
10:     On Error GoTo Err_Handler
20:     'PURPOSE:           ' Adding new file extension to converter, e.g. .doc(x)
        '
        Dim vExtensions As Object
        ' Holds the raw input first and is then reused as the loop variable over the pieces
        ' returned by Split.
        Dim sExtension As String

30:     sExtension = LCase(Trim(txtNewExtension.Text))
40:     If sExtension = "" Then Exit Sub
50:     vExtensions = Split(sExtension, ",")
60:     For Each sExtension In vExtensions
70:         If Not lbExtensions.Items.Contains(sExtension) Then
80:             lbExtensions.Items.Add(sExtension)
90:             txtNewExtension.Text = ""
100:
            End If
110:
        Next
120:
130:    Exit Sub

' Erl returns the last numeric label passed before the error, for example 80 if the Add call
' failed, and it is passed on with the location text.
Err_Handler:
140:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.cmdAddNewExtension_Click")


    End Sub

    ''' <summary>
    ''' Removes every selected extension by always taking SelectedItems(0). Each removal shrinks the
    ''' selection, so the loop ends when nothing is selected; looping with For Each over the
    ''' selection while removing would fail, because the collection changes under it.
    ''' </summary>
    Private Sub cmdRemoveExtensions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveExtensions.Click
10:     On Error GoTo Err_Handler
        'PURPOSE:           ' Removing selected file extensions from converter
        '
20:     If lbExtensions.Items.Count = 0 Then Exit Sub
30:     If lbExtensions.SelectedItems Is Nothing Then Exit Sub

40:     If lbExtensions.SelectedItems.Count > 0 Then
50:         While lbExtensions.SelectedItems.Count > 0
60:             lbExtensions.Items.Remove(lbExtensions.SelectedItems(0))
70:
            End While
80:
        End If

90:     Exit Sub

' Reached from any numbered step above; the location text names this handler.
Err_Handler:
100:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.cmdRemoveExtensions_Click")

    End Sub

    ''' <summary>
    ''' Works like the first add handler, but uses txtNewExtension2 and lbExtensions2. The two lists
    ''' are kept separately and are never checked against each other.
    ''' </summary>
    Private Sub cmdAddNewExtension2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddNewExtension2.Click
10:     On Error GoTo Err_Handler
20:     'PURPOSE:           ' Adding new file extension to converter, e.g. .doc(x)
        '
        Dim vExtensions As Object
        ' Reused as both the input string and the loop variable, as in the first add handler.
        Dim sExtension As String

30:     sExtension = LCase(Trim(txtNewExtension2.Text))
40:     If sExtension = "" Then Exit Sub
50:     vExtensions = Split(sExtension, ",")
60:     For Each sExtension In vExtensions
70:         If Not lbExtensions2.Items.Contains(sExtension) Then
80:             lbExtensions2.Items.Add(sExtension)
90:             txtNewExtension2.Text = ""
100:
            End If
110:
        Next
120:
130:    Exit Sub

' Erl gives the numeric label of the failing step, for example 30 if reading the text box failed.
Err_Handler:
140:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.cmdAddNewExtension2_Click")


    End Sub
    ''' <summary>
    ''' Works like the first remove handler, but on lbExtensions2: the first selected item is
    ''' removed repeatedly until the selection is empty.
    ''' </summary>
    Private Sub cmdRemoveExtensions2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveExtensions2.Click
10:     On Error GoTo Err_Handler
        'PURPOSE:           ' Removing selected file extensions from converter
        '
20:     If lbExtensions2.Items.Count = 0 Then Exit Sub
30:     If lbExtensions2.SelectedItems Is Nothing Then Exit Sub

40:     If lbExtensions2.SelectedItems.Count > 0 Then
50:         While lbExtensions2.SelectedItems.Count > 0
60:             lbExtensions2.Items.Remove(lbExtensions2.SelectedItems(0))
70:
            End While
80:
        End If

90:     Exit Sub

' Reports any failure in the removal loop with its step label.
Err_Handler:
100:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.cmdRemoveExtensions2_Click")

    End Sub


    ''' <summary>
    ''' Rebuilds all three profile list boxes and their matching combo boxes from the files in the
    ''' templates folder. With blnReload True, the current combo texts are saved to
    ''' objGlobalSettings first, because clearing the Items would lose them; the saved names are
    ''' then written back as Text once the lists are filled. Passing False skips the save and
    ''' restores whatever objGlobalSettings already held.
    ''' </summary>
    Private Sub LoadTemplatesToComboBox(Optional ByVal blnReload As Boolean = False)
10:     On Error GoTo Err_Handler
        ' watermarks
        Dim strWatermarkTemplatesFolder As String 'stores the watermark templates folder path to watch
        ' Profile name without its extension, shared by the list box and the combo box entries.
        Dim strProfileName As String
        ' Full path of each file in the folder; files whose extension matches none of the three
        ' profile types are skipped.
        Dim strFile As String


20:     If blnReload = True Then
30:         Call RememberChosenTemplateComboBoxesValues()
40:
        End If

50:     lbTemplatesWatermark.Items.Clear()

60:     lbTemplatesSecurity.Items.Clear()

        ' The bates lists are cleared along with the others, so a reload never leaves stale names
        ' in any of them.
        lbTemplatesBates.Items.Clear()


80:     cboTemplatesWatermark1.Items.Clear()

90:     cboTemplatesSecurity1.Items.Clear()

        ' Every combo box is emptied before the folder is read. If the folder turns out empty, the
        ' controls stay blank.
        cboTemplatesBates1.Items.Clear()


170:    strWatermarkTemplatesFolder = fNZ(GetTemplatesFolder, vbChar)
        ' With no templates folder, the method exits before adding the blank entries and before
        ' restoring defaults, so all six controls stay empty.
        If strWatermarkTemplatesFolder = "" Then Exit Sub
180:


190:    cboTemplatesWatermark1.Items.Add(" ")

200:    cboTemplatesSecurity1.Items.Add(" ")

        ' Each combo box gets a single-space first entry as a "no profile" choice. Choosing it
        ' makes RememberChosenTemplateComboBoxesValues store " ", and the Trim test below then
        ' treats it as no default and leaves the combo at its cleared state.
        cboTemplatesBates1.Items.Add(" ")

280:

290:    For Each strFile In My.Computer.FileSystem.GetFiles(strWatermarkTemplatesFolder)
300:        strProfileName = GetFileNameWithoutExtension(strFile)
310:        If LCase(Strings.Right(strFile, Len(".wprofile"))) = ".wprofile" Then
370:            cboTemplatesWatermark1.Items.Add(strProfileName)
400:            lbTemplatesWatermark.Items.Add(strProfileName)
410:
            ElseIf LCase(Strings.Right(strFile, Len(".sprofile"))) = ".sprofile" Then
420:            cboTemplatesSecurity1.Items.Add(strProfileName)
450:            lbTemplatesSecurity.Items.Add(strProfileName)
4101:
            ElseIf LCase(Strings.Right(strFile, Len(".bprofile"))) = ".bprofile" Then
4201:           cboTemplatesBates1.Items.Add(strProfileName)
4501:           lbTemplatesBates.Items.Add(strProfileName)
460:
            End If
470:

        Next strFile

480:    On Error Resume Next


520:    If Trim(objGlobalSettings.DefaultTemplateWatermark1) <> "" Then
530:        cboTemplatesWatermark1.Text = objGlobalSettings.DefaultTemplateWatermark1
540:
        End If

550:    If Trim(objGlobalSettings.DefaultTemplateSecurity1) <> "" Then
560:        cboTemplatesSecurity1.Text = objGlobalSettings.DefaultTemplateSecurity1
570:
        End If

5501:   If Trim(objGlobalSettings.DefaultTemplateBates1) <> "" Then
5601:       cboTemplatesBates1.Text = objGlobalSettings.DefaultTemplateBates1
5701:
        End If

760:    Err.Clear()

770:    Exit Sub

' Errors reach this handler only before line label 480. After that point, On Error Resume Next
' skips failures while the saved defaults are applied.
Err_Handler:
780:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "frmSettings.LoadTemplatesToComboBox")


    End Sub

    ''' <summary>
    ''' Copies the text of the three template combo boxes into the default-template fields of
    ''' objGlobalSettings. LoadTemplatesToComboBox calls it before clearing the lists, so the
    ''' current choices survive the rebuild.
    ''' </summary>
    Private Sub RememberChosenTemplateComboBoxesValues()
10:     On Error GoTo Err_Handler

30:     objGlobalSettings.DefaultTemplateWatermark1 = cboTemplatesWatermark1.Text
40:     objGlobalSettings.DefaultTemplateSecurity1 = cboTemplatesSecurity1.Text
        ' The bates choice is saved the same way as the other two; a blank selection is stored as
        ' a single space.
        objGlobalSettings.DefaultTemplateBates1 = cboTemplatesBates1.Text


140:    Exit Sub

' A failure here is reported and ends the method; the reload that called it still goes ahead.
Err_Handler:
150:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.RememberChosenTemplateComboBoxesValues")
    End Sub
    ''' <summary>
    ''' Asks for a profile name and suggests "Profile1". A blank answer ends the handler, and so
    ''' does cancelling, because InputBox then returns an empty string. The name is passed to a new
    ''' frmWatermark shown modally, and the lists are rebuilt only if that dialog returns OK.
    ''' </summary>
    Private Sub cbNewWatermark_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbNewWatermark.Click
10:     On Error GoTo Err_Handler

        ' Declared without New, so no dialog exists until a name has been accepted.
        Dim frmWatermark As frmWatermark
20:     Dim strTemplateName As String = ""


30:     strTemplateName = InputBox("Enter a name for the Profile", "New Profile", "Profile1")
35:     If Trim(strTemplateName) = "" Then Exit Sub
40:     frmWatermark = New frmWatermark
50:     frmWatermark.TemplateNameToEdit = strTemplateName
60:     If frmWatermark.ShowDialog() = Windows.Forms.DialogResult.OK Then
70:         Call LoadTemplatesToComboBox(True)
80:
        End If

90:     On Error Resume Next

100:    frmWatermark.Close()
110:    frmWatermark = Nothing


120:    Err.Clear()

130:    Exit Sub

' Failures before line label 90 land here. The cleanup after label 90 runs under Resume Next and
' cannot raise errors.
Err_Handler:
140:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.cbNewWatermark_Click")

    End Sub

    ''' <summary>
    ''' Opens the selected watermark profile in frmWatermark. With nothing selected, SelectedItem is
    ''' Nothing, which VB compares equal to "", so nothing happens. The dialog result is ignored and
    ''' the lists are not rebuilt afterwards.
    ''' </summary>
    Private Sub cbEditWatermark_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbEditWatermark.Click

10:     On Error GoTo Err_Handler


        ' Only created when a profile is selected; the Close and release below sit inside the same
        ' If.
        Dim frmWatermark As frmWatermark
20:     Dim strTemplateName As String = ""


30:     strTemplateName = lbTemplatesWatermark.SelectedItem

50:     If strTemplateName <> "" Then

60:         frmWatermark = New frmWatermark
70:         frmWatermark.TemplateNameToEdit = strTemplateName
90:         If frmWatermark.ShowDialog() = Windows.Forms.DialogResult.OK Then
100:
            End If

110:        On Error Resume Next

120:        frmWatermark.Close()
130:        frmWatermark = Nothing


140:        Err.Clear()

150:
        End If

160:    Exit Sub

' The label in the location text identifies which step failed, for example 60 if creating the
' dialog failed.
Err_Handler:
170:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.cbEditWatermark_Click")

    End Sub
    ''' <summary>
    ''' Deletes the selected watermark profile file without asking for confirmation. The path is
    ''' built from GetTemplatesFolder passed through fncClearEndSlash, then a backslash, the list
    ''' name and ".wprofile". A file that no longer exists is skipped, and the lists are rebuilt
    ''' either way.
    ''' </summary>
    Private Sub cbRemoveWatermark_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbRemoveWatermark.Click
10:     On Error GoTo Err_Handler

20:     Dim strTemplateName As String = ""
30:     Dim strTemplatePath As String = ""


40:     strTemplateName = lbTemplatesWatermark.SelectedItem

50:     If strTemplateName <> "" Then

60:         strTemplatePath = fncClearEndSlash(GetTemplatesFolder) & "\" & strTemplateName & ".wprofile"
70:         If My.Computer.FileSystem.FileExists(strTemplatePath) Then
80:             My.Computer.FileSystem.DeleteFile(strTemplatePath)
90:
            End If

100:        Call LoadTemplatesToComboBox(True)

110:
        End If

120:    Exit Sub

' A failure in DeleteFile, for example a locked file, comes here, and the lists are not reloaded.
Err_Handler:
130:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.cbRemoveWatermark_Click")
    End Sub
    ''' <summary>
    ''' Same pattern as the watermark edit, using frmSecurity. No selection is a no-op, and the
    ''' lists stay as they are after the dialog closes.
    ''' </summary>
    Private Sub cbEditSecurity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbEditSecurity.Click

10:     On Error GoTo Err_Handler


        ' Created only when a security profile is selected.
        Dim frmSecurity As frmSecurity
20:     Dim strTemplateName As String = ""


30:     strTemplateName = lbTemplatesSecurity.SelectedItem

50:     If strTemplateName <> "" Then

60:         frmSecurity = New frmSecurity

70:         frmSecurity.TemplateNameToEdit = strTemplateName
90:         If frmSecurity.ShowDialog() = Windows.Forms.DialogResult.OK Then
100:
            End If

110:        On Error Resume Next

120:        frmSecurity.Close()
130:        frmSecurity = Nothing


140:        Err.Clear()

150:
        End If

160:    Exit Sub

' Reports failures before the Resume Next cleanup step.
Err_Handler:
170:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.cbEditSecurity_Click")

    End Sub
    ''' <summary>
    ''' Same flow as creating a watermark profile, using frmSecurity. A blank or cancelled name
    ''' exits early, and only an OK result triggers a reload.
    ''' </summary>
    Private Sub cbNewSecurity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbNewSecurity.Click
10:     On Error GoTo Err_Handler


        ' Stays Nothing when the name prompt is left blank or cancelled.
        Dim frmSecurity As frmSecurity
20:     Dim strTemplateName As String = ""


30:     strTemplateName = InputBox("Enter a name for the Profile", "New Profile", "Profile1")
35:     If Trim(strTemplateName) = "" Then Exit Sub
40:     frmSecurity = New frmSecurity
50:     frmSecurity.TemplateNameToEdit = strTemplateName
60:     If frmSecurity.ShowDialog() = Windows.Forms.DialogResult.OK Then
70:         Call LoadTemplatesToComboBox(True)
80:
        End If

90:     On Error Resume Next

100:    frmSecurity.Close()
110:    frmSecurity = Nothing


120:    Err.Clear()

130:    Exit Sub

' Reached only for failures before line label 90; the cleanup after it cannot raise errors.
Err_Handler:
140:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.cbNewSecurity_Click")

    End Sub

    ''' <summary>
    ''' Deletes "&lt;name&gt;.sprofile" in the templates folder for the selected security profile,
    ''' then rebuilds all the profile lists whether or not the file existed.
    ''' </summary>
    Private Sub cbRemoveSecurity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbRemoveSecurity.Click
10:     On Error GoTo Err_Handler

20:     Dim strTemplateName As String = ""
30:     Dim strTemplatePath As String = ""


40:     strTemplateName = lbTemplatesSecurity.SelectedItem

50:     If strTemplateName <> "" Then

60:         strTemplatePath = fncClearEndSlash(GetTemplatesFolder) & "\" & strTemplateName & ".sprofile"
70:         If My.Computer.FileSystem.FileExists(strTemplatePath) Then
80:             My.Computer.FileSystem.DeleteFile(strTemplatePath)
90:
            End If

100:        Call LoadTemplatesToComboBox(True)

110:
        End If

120:    Exit Sub

' Deletion failures come here and skip the reload.
Err_Handler:
130:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.cbRemoveSecurity_Click")
    End Sub


    ''' <summary>
    ''' The page-number group and the appended-PDF option follow the check box directly, in both
    ''' directions.
    ''' </summary>
    Private Sub chkAddPageNumber_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAddPageNumber.CheckedChanged
        gbPageNumber.Enabled = chkAddPageNumber.Checked
        chkPageNumberToAppendedPDF.Enabled = chkAddPageNumber.Checked
    End Sub


    ''' <summary>
    ''' Despite the footer in its name, this handles chkAddTitleCaption: the caption text box and
    ''' the header or footer choice are usable only while it is checked.
    ''' </summary>
    Private Sub chkAddFooterCaption_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAddTitleCaption.CheckedChanged
        tbTitleCaption.Enabled = chkAddTitleCaption.Checked
        optTitleCaptionHeader.Enabled = chkAddTitleCaption.Checked
        optTitleCaptionFooter.Enabled = chkAddTitleCaption.Checked
    End Sub


    ''' <summary>
    ''' Opens a knowledge-base web page through ExecuteShell.
    ''' </summary>
    Private Sub lblLearnPDFPortfolio_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblLearnPDFPortfolio.LinkClicked
10:     On Error GoTo Err_Handler

        ' Holds the fixed page address that is passed to ExecuteShell.
        Dim strKnowledgeBaseLink As String

20:     strKnowledgeBaseLink = "https://www.vendor.example/kb/what-is-a-pdf-portfolio/"

140:    ExecuteShell(strKnowledgeBaseLink)

150:    Exit Sub

' Reports a failure to open the page, with its step label.
Err_Handler:
160:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.lblLearnPDFPortfolio_LinkClicked")
    End Sub

    ''' <summary>
    ''' The five ways of handling message attachments are usable only while message conversion is
    ''' checked.
    ''' </summary>
    Private Sub chkConvertMsgToPdf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkConvertMsgToPdf.CheckedChanged
10:     On Error GoTo Err_Handler

20:     optMsgSaveAsPdfPortfolio.Enabled = chkConvertMsgToPdf.Checked
30:     optMsgOwnPDFs.Enabled = chkConvertMsgToPdf.Checked
40:     optMsgOnePDF.Enabled = chkConvertMsgToPdf.Checked
50:     optMsgIgnoreAttachments.Enabled = chkConvertMsgToPdf.Checked
60:     optMsgPrompt.Enabled = chkConvertMsgToPdf.Checked

70:     Exit Sub

' Reports failures using the step labels 20 to 60.
Err_Handler:
80:     subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.chkConvertMsgToPdf_CheckedChanged")
    End Sub

    ''' <summary>
    ''' The three zip handling options follow the zip conversion check box.
    ''' </summary>
    Private Sub chkConvertZipToPdf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkConvertZipToPdf.CheckedChanged
10:     On Error GoTo Err_Handler

20:     optZipOwnPDFs.Enabled = chkConvertZipToPdf.Checked
30:     optZipOnePDF.Enabled = chkConvertZipToPdf.Checked
40:     optZipPrompt.Enabled = chkConvertZipToPdf.Checked

50:     Exit Sub

' Reports any failure with its step label.
Err_Handler:
60:     subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.chkConvertZipToPdf_CheckedChanged")
    End Sub


    ''' <summary>
    ''' An option button raises CheckedChanged both when it is selected and when it is deselected.
    ''' Selecting "nothing" disables both conversion check boxes and all eight of their sub-options.
    ''' Deselecting it enables every one of them directly, without looking at the message and zip
    ''' check boxes.
    ''' </summary>
    Private Sub optConvertNewAttachmentToPdfNothing_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optConvertNewAttachmentToPdfNothing.CheckedChanged
10:     On Error GoTo Err_Handler

20:     chkConvertZipToPdf.Enabled = Not (optConvertNewAttachmentToPdfNothing.Checked)
30:     chkConvertMsgToPdf.Enabled = Not (optConvertNewAttachmentToPdfNothing.Checked)

40:     optMsgSaveAsPdfPortfolio.Enabled = Not (optConvertNewAttachmentToPdfNothing.Checked)
50:     optMsgOwnPDFs.Enabled = Not (optConvertNewAttachmentToPdfNothing.Checked)
60:     optMsgOnePDF.Enabled = Not (optConvertNewAttachmentToPdfNothing.Checked)
70:     optMsgIgnoreAttachments.Enabled = Not (optConvertNewAttachmentToPdfNothing.Checked)
80:     optMsgPrompt.Enabled = Not (optConvertNewAttachmentToPdfNothing.Checked)

90:     optZipOwnPDFs.Enabled = Not (optConvertNewAttachmentToPdfNothing.Checked)
100:    optZipOnePDF.Enabled = Not (optConvertNewAttachmentToPdfNothing.Checked)
110:    optZipPrompt.Enabled = Not (optConvertNewAttachmentToPdfNothing.Checked)


120:    Exit Sub

' Reports failures in this handler using labels 20 to 110.
Err_Handler:
130:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.optConvertNewAttachmentToPdfNothing_CheckedChanged")
    End Sub

    ''' <summary>
    ''' Works like the portfolio link, but opens a different knowledge-base page. The first step is
    ''' labelled 0.
    ''' </summary>
    Private Sub lblLearnAttachmentTypes_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblLearnAttachmentTypes.LinkClicked
0:      On Error GoTo Err_Handler

        ' Fixed page address that is handed to ExecuteShell.
        Dim strKnowledgeBaseLink As String

20:     strKnowledgeBaseLink = "https://www.vendor.example/kb/what-are-the-types-of-attachment-i-can-produce-pdf-documents-from/"

140:    Call ExecuteShell(strKnowledgeBaseLink)

150:    Exit Sub

' Reports a failure to open the page.
Err_Handler:
160:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.lblLearnAttachmentTypes_LinkClicked")

    End Sub

    ''' <summary>
    ''' The suffix text box is editable only while flagging the original email is checked.
    ''' </summary>
    Private Sub chkFlagOriginalEmailAsCompleted_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFlagOriginalEmailAsCompleted.CheckedChanged
        tbFowardedSuffix.Enabled = chkFlagOriginalEmailAsCompleted.Checked
    End Sub


    ''' <summary>
    ''' The page-count combo box follows chk2PagesPDF.
    ''' </summary>
    Private Sub chk2PagesPDF_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chk2PagesPDF.CheckedChanged
        cmbPages.Enabled = chk2PagesPDF.Checked

    End Sub


    ''' <summary>
    ''' Shows the tab whose index matches the list-view item. This relies on the lvMains items being
    ''' in the same order as the tabMains pages. The event also fires on deselection and then
    ''' selects that same index again.
    ''' </summary>
    Private Sub lvMains_ItemSelectionChanged(sender As Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvMains.ItemSelectionChanged
        tabMains.SelectedIndex = e.ItemIndex
    End Sub


    ''' <summary>
    ''' Opens the selected bates profile in frmBates. With no selection it does nothing, and the
    ''' lists are not rebuilt afterwards.
    ''' </summary>
    Private Sub cbEditBates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbEditBates.Click
10:     On Error GoTo Err_Handler


        ' Only instantiated when a bates profile is selected.
        Dim frmBates As frmBates
20:     Dim strTemplateName As String = ""


30:     strTemplateName = lbTemplatesBates.SelectedItem

50:     If strTemplateName <> "" Then

60:         frmBates = New frmBates
70:         frmBates.TemplateNameToEdit = strTemplateName
90:         If frmBates.ShowDialog() = Windows.Forms.DialogResult.OK Then
100:
            End If

110:        On Error Resume Next

120:        frmBates.Close()
130:        frmBates = Nothing


140:        Err.Clear()

150:
        End If

160:    Exit Sub

' Reports failures from before the Resume Next cleanup.
Err_Handler:
170:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.cbEditBates_Click")
    End Sub

    ''' <summary>
    ''' Prompts for a profile name, defaulting to "Profile1", and opens frmBates for it. Only an OK
    ''' result reloads the lists.
    ''' </summary>
    Private Sub cbNewBates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbNewBates.Click
10:     On Error GoTo Err_Handler
        ' Stays Nothing if the prompt is left blank or cancelled.
        Dim frmBates As frmBates


20:     Dim strTemplateName As String = ""


30:     strTemplateName = InputBox("Enter a name for the Profile", "New Profile", "Profile1")
35:     If Trim(strTemplateName) = "" Then Exit Sub
40:     frmBates = New frmBates
50:     frmBates.TemplateNameToEdit = strTemplateName
60:     If frmBates.ShowDialog() = Windows.Forms.DialogResult.OK Then
70:         Call LoadTemplatesToComboBox(True)
80:
        End If

90:     On Error Resume Next

100:    frmBates.Close()
110:    frmBates = Nothing


120:    Err.Clear()

130:    Exit Sub

' Reached only for failures before line label 90.
Err_Handler:
140:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.cbNewBates_Click")

    End Sub
    ''' <summary>
    ''' Removes "&lt;name&gt;.bprofile" from the templates folder for the selected bates profile. A
    ''' missing file is skipped, and the lists are rebuilt afterwards either way.
    ''' </summary>
    Private Sub cbDeleteBates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbDeleteBates.Click
10:     On Error GoTo Err_Handler

20:     Dim strTemplateName As String = ""
30:     Dim strTemplatePath As String = ""


40:     strTemplateName = lbTemplatesBates.SelectedItem

50:     If strTemplateName <> "" Then

60:         strTemplatePath = fncClearEndSlash(GetTemplatesFolder) & "\" & strTemplateName & ".bprofile"
70:         If My.Computer.FileSystem.FileExists(strTemplatePath) Then
80:             My.Computer.FileSystem.DeleteFile(strTemplatePath)
90:
            End If

100:        Call LoadTemplatesToComboBox(True)

110:
        End If

120:    Exit Sub

' Deletion failures are reported here and skip the reload.
Err_Handler:
130:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.cbDeleteBates_Click")
    End Sub


    ''' <summary>
    ''' Adds the chosen PDF files to lbBOF. Each item uses the full path as its key, the value from
    ''' fncGetFileName as its text, and "pdf" as its image key, with the fncGetFolderPath value as a
    ''' sub-item. ListView key lookups ignore case, so "C:\A.pdf" and "c:\a.pdf" count as the same
    ''' file and the second is skipped.
    ''' </summary>
    Private Sub cmdAddBof_Click(sender As System.Object, e As System.EventArgs) Handles cmdAddBof.Click
10:     On Error GoTo Err_Handler

20:     'Prompt user to select documents

        ' Iterates over FileNames, which holds a single path unless the dialog allows more than
        ' one selection.
        Dim strFile As String

60:     OpenFileDialog1.Filter = "PDF Files (*.pdf)|*.pdf"
70:     OpenFileDialog1.FileName = ""

80:     If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then ' browse dialog result
110:        If OpenFileDialog1.FileNames.Length > 0 Then
120:            For Each strFile In OpenFileDialog1.FileNames
121:                If lbBOF.Items.ContainsKey(strFile) Then
                        ' already exists
                    Else
122:                    lbBOF.Items.Add(strFile, fncGetFileName(strFile), "pdf").SubItems.Add(fncGetFolderPath(strFile))

                    End If
170:
                Next strFile

1701:
            End If
180:
        End If

130:    Exit Sub

' Reports failures with the step label and its own location text.
Err_Handler:
140:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "FileOI.cmdAddBof_Click")

    End Sub


    ''' <summary>
    ''' Same steps as the lbBOF add handler, but fills lbEOF. OpenFileDialog1 is shared by both
    ''' handlers, so its filter and file name are reset before each use.
    ''' </summary>
    Private Sub cmdAddEof_Click(sender As System.Object, e As System.EventArgs) Handles cmdAddEof.Click
10:     On Error GoTo Err_Handler

20:     'Prompt user to select documents

        ' Loop variable over the selected paths, each checked against the existing item keys.
        Dim strFile As String

60:     OpenFileDialog1.Filter = "PDF Files (*.pdf)|*.pdf"
70:     OpenFileDialog1.FileName = ""

80:     If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then ' browse dialog result
110:        If OpenFileDialog1.FileNames.Length > 0 Then
120:            For Each strFile In OpenFileDialog1.FileNames
121:                If lbEOF.Items.ContainsKey(strFile) Then
                        ' already exists
                    Else
122:                    lbEOF.Items.Add(strFile, fncGetFileName(strFile), "pdf").SubItems.Add(fncGetFolderPath(strFile))

                    End If
170:
                Next strFile

1701:
            End If
180:
        End If

130:    Exit Sub

' Any failure while adding an item is reported with its step label.
Err_Handler:
140:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "FileOI.cmdAddEof_Click")

    End Sub

    ''' <summary>
    ''' Removes every selected lbBOF item by repeatedly taking the first selected one until none are
    ''' left. An empty list exits early.
    ''' </summary>
    Private Sub cbRemoveBof_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbRemoveBof.Click
10:     On Error GoTo Err_Handler
20:     If lbBOF.Items.Count = 0 Then Exit Sub
30:     If lbBOF.SelectedItems Is Nothing Then Exit Sub

40:     If lbBOF.SelectedItems.Count > 0 Then
50:         While lbBOF.SelectedItems.Count > 0
60:             lbBOF.Items.Remove(lbBOF.SelectedItems(0))
70:
            End While
80:
        End If

90:     Exit Sub

' Reports failures in the removal loop.
Err_Handler:
100:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.cbRemoveBof")

    End Sub

End Class
