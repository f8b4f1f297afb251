' Handles the settings form's events. It reorders and removes entries in the ListViews lbBOF and
' lbEOF, and fills the signature, image and CRT path boxes through one shared OpenFileDialog1.
' Each picker resets the dialog's Filter and FilterIndex before showing it, because the dialog
' keeps whatever the previous picker set. Check boxes and option buttons switch their dependent
' control groups on and off, and the counter reset records its confirmation in blnResetCounter.
' Handlers with numbered lines route runtime errors to subGlobalErrorHandler, and Erl passes the
' label of the failing statement.
Partial Public Class fSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes every selected lbEOF entry by deleting SelectedItems(0) until the selection is
    ''' empty. A removed item leaves SelectedItems, so the collection shrinks on each pass and no
    ''' index goes stale; for example, three selected items take three passes. An empty list or an
    ''' empty selection returns at once.
    ''' </summary>
    Private Sub cbRemoveEof_Click(sender As Object, e As EventArgs) Handles cbRemoveEof.Click
10:     On Error GoTo Err_Handler
20:     If lbEOF.Items.Count = 0 Then Exit Sub
30:     If lbEOF.SelectedItems Is Nothing Then Exit Sub
40:     If lbEOF.SelectedItems.Count > 0 Then
50:         While lbEOF.SelectedItems.Count > 0
60:             lbEOF.Items.Remove(lbEOF.SelectedItems(0))
70:
            End While
80:
        End If
90:     Exit Sub
' Erl gives the label of the failing statement, from 10 to 90 here, so the report shows where the
' removal stopped.
Err_Handler:
100:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fSettings.cbRemoveEof")
    End Sub

    ''' <summary>
    ''' Moves the one selected lbBOF item down by swapping it with its neighbour. The neighbour and
    ''' both names are captured first. Each slot then receives a clone of the other item, and the
    ''' names are reassigned crosswise so each item keeps its own. Selection and focus follow the
    ''' moved item, so with A,B,C,D and B selected at index 1, the list becomes A,C,B,D with B
    ''' selected at index 2. Nothing happens with no selection, with a multi-selection, or when the
    ''' last item is selected.
    ''' </summary>
    Private Sub cbDownBof_Click(sender As Object, e As EventArgs) Handles cbDownBof.Click
10:     On Error GoTo Err_Handler
20:     If lbBOF.SelectedIndices.Count = 0 Then
30:         Exit Sub
        ElseIf lbBOF.SelectedIndices.Count > 1 Then
50:         Exit Sub
        End If

70:     Dim index As Integer = lbBOF.SelectedIndices(0)
80:     If index = lbBOF.Items.Count - 1 Then
90:         Exit Sub
        End If

110:    Dim lvi As ListViewItem
120:    Dim lvin As String
130:    Dim lvin1 As String
140:    lvi = lbBOF.Items(index + 1)
150:    lvin = lvi.Name
160:    lvin1 = lbBOF.Items(index).Name
170:    lbBOF.Items(index + 1) = lbBOF.Items(index).Clone
180:    lbBOF.Items(index) = lvi.Clone
190:    lbBOF.Items(index + 1).Name = lvin1
200:    lbBOF.Items(index).Name = lvin
210:    lbBOF.Items(index + 1).Focused = True
220:    lbBOF.Items(index + 1).Selected = True
230:    lbBOF.Select()
240:    Exit Sub

' If a statement from 170 to 200 fails, the two slots may already be partly rewritten when control
' arrives here.
Err_Handler:
250:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmOrder.cbDownBof_Click")
    End Sub

    ''' <summary>
    ''' Works like cbDownBof toward the top: the item swaps with index - 1, so A,B,C with C selected
    ''' gives A,C,B with C still selected. Index 0 exits because no item lies above it.
    ''' </summary>
    Private Sub cbUpBof_Click(sender As Object, e As EventArgs) Handles cbUpBof.Click
10:     On Error GoTo Err_Handler
20:     If lbBOF.SelectedIndices.Count = 0 Then
30:         Exit Sub
        ElseIf lbBOF.SelectedIndices.Count > 1 Then
50:         Exit Sub
        End If

70:     Dim index As Integer = lbBOF.SelectedIndices(0)
80:     If index = 0 Then
90:         Exit Sub
        End If

110:    Dim lvi As ListViewItem
120:    Dim lvin As String
130:    Dim lvin1 As String
140:    lvi = lbBOF.Items(index - 1)
150:    lvin = lvi.Name
160:    lvin1 = lbBOF.Items(index).Name
170:    lbBOF.Items(index - 1) = lbBOF.Items(index).Clone
180:    lbBOF.Items(index) = lvi.Clone
190:    lbBOF.Items(index - 1).Name = lvin1
200:    lbBOF.Items(index).Name = lvin
210:    lbBOF.Items(index - 1).Focused = True
220:    lbBOF.Items(index - 1).Selected = True
230:    lbBOF.Select()
250:    Exit Sub

Err_Handler:
260:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmOrder.cbUpBof_Click")
    End Sub

    ''' <summary>
    ''' Uses the same swap-down steps as cbDownBof on lbEOF; the two lists are reordered
    ''' independently.
    ''' </summary>
    Private Sub cbDownEof_Click(sender As Object, e As EventArgs) Handles cbDownEof.Click
10:     On Error GoTo Err_Handler
20:     If lbEOF.SelectedIndices.Count = 0 Then
30:         Exit Sub
        ElseIf lbEOF.SelectedIndices.Count > 1 Then
50:         Exit Sub
        End If

70:     Dim index As Integer = lbEOF.SelectedIndices(0)
80:     If index = lbEOF.Items.Count - 1 Then
90:         Exit Sub
        End If

110:    Dim lvi As ListViewItem
120:    Dim lvin As String
130:    Dim lvin1 As String
140:    lvi = lbEOF.Items(index + 1)
150:    lvin = lvi.Name
160:    lvin1 = lbEOF.Items(index).Name
170:    lbEOF.Items(index + 1) = lbEOF.Items(index).Clone
180:    lbEOF.Items(index) = lvi.Clone
190:    lbEOF.Items(index + 1).Name = lvin1
200:    lbEOF.Items(index).Name = lvin
210:    lbEOF.Items(index + 1).Focused = True
220:    lbEOF.Items(index + 1).Selected = True
230:    lbEOF.Select()
240:    Exit Sub

Err_Handler:
250:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmOrder.cbDownEof_Click")
    End Sub

    ''' <summary>
    ''' Uses the same swap-up steps as cbUpBof on lbEOF; index 0 or a multi-selection leaves the
    ''' list unchanged.
    ''' </summary>
    Private Sub cbUpEof_Click(sender As Object, e As EventArgs) Handles cbUpEof.Click
10:     On Error GoTo Err_Handler
20:     If lbEOF.SelectedIndices.Count = 0 Then
30:         Exit Sub
        ElseIf lbEOF.SelectedIndices.Count > 1 Then
50:         Exit Sub
        End If

70:     Dim index As Integer = lbEOF.SelectedIndices(0)
80:     If index = 0 Then
90:         Exit Sub
        End If

110:    Dim lvi As ListViewItem
120:    Dim lvin As String
130:    Dim lvin1 As String
140:    lvi = lbEOF.Items(index - 1)
150:    lvin = lvi.Name
160:    lvin1 = lbEOF.Items(index).Name
170:    lbEOF.Items(index - 1) = lbEOF.Items(index).Clone
180:    lbEOF.Items(index) = lvi.Clone
190:    lbEOF.Items(index - 1).Name = lvin1
200:    lbEOF.Items(index).Name = lvin
210:    lbEOF.Items(index - 1).Focused = True
220:    lbEOF.Items(index - 1).Selected = True
230:    lbEOF.Select()
250:    Exit Sub

Err_Handler:
260:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fSettings.cbUpEof_Click")
    End Sub

    ''' <summary>
    ''' FilterIndex 1 opens on the PFX-only filter. tbSignaturePath changes only on OK with an
    ''' existing file, so cancelling keeps the previous path.
    ''' </summary>
    Private Sub cbChooseSignatureFile_Click(sender As Object, e As EventArgs) Handles cbChooseSignatureFile.Click
10:     On Error GoTo Err_Handler
20:     OpenFileDialog1.Filter = "PFX file (*.pfx)|*.pfx|PKCS 12 file (*.p12)|*.p12|Supported Types|*.pfx;*.p12"
30:     OpenFileDialog1.FilterIndex = 1
40:     If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
50:         If My.Computer.FileSystem.FileExists(OpenFileDialog1.FileName) Then
60:             tbSignaturePath.Text = OpenFileDialog1.FileName
70:
            End If
80:
        End If
90:     Exit Sub
Err_Handler:
100:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fSettings.cbChooseSignatureFile_Click")
    End Sub

    ''' <summary>
    ''' The algorithm options, their label and the four encryption-scope options all share the check
    ''' box's state; disabling them leaves their selection as it was.
    ''' </summary>
    Private Sub chkAdvancedEncryptionSettings_CheckedChanged(sender As Object, e As EventArgs) Handles chkAdvancedEncryptionSettings.CheckedChanged
10:     On Error GoTo Err_Handler
20:     optRC4_40.Enabled = chkAdvancedEncryptionSettings.Checked
        optRC4_128.Enabled = chkAdvancedEncryptionSettings.Checked
30:     optAES_128.Enabled = chkAdvancedEncryptionSettings.Checked
        optAES_256.Enabled = chkAdvancedEncryptionSettings.Checked
70:     lblEncryptionAlgorithm.Enabled = chkAdvancedEncryptionSettings.Checked
3490:   optEncryptAll.Enabled = chkAdvancedEncryptionSettings.Checked
3500:   optEncryptContent.Enabled = chkAdvancedEncryptionSettings.Checked
3510:   optEncryptMetadata.Enabled = chkAdvancedEncryptionSettings.Checked
3520:   optEncryptEmbeddedFiles.Enabled = chkAdvancedEncryptionSettings.Checked
110:    Exit Sub
Err_Handler:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fSettings.chkApplyPdfCompression_CheckedChanged")
    End Sub

    ''' <summary>
    ''' Shows frmBates modally, then closes and releases it under On Error Resume Next. Err.Clear
    ''' discards any error from that cleanup, so only failures in creating or showing the form reach
    ''' Err_Handler.
    ''' </summary>
    Private Sub cbUniqueIdentifier_Click(sender As Object, e As EventArgs)
0:      On Error GoTo Err_Handler
40:     Dim objForm As New frmBates
60:     If objForm.ShowDialog() = DialogResult.OK Then
80:
        End If
90:     On Error Resume Next
100:    objForm.Close()
110:    objForm = Nothing
120:    Err.Clear()
130:    Exit Sub
Err_Handler:
140:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fSettings.cbUniqueIdentifier_Click")
    End Sub

    ''' <summary>
    ''' Orientation and paper size are editable only while the page setup is overwritten; disabling
    ''' them keeps their values.
    ''' </summary>
    Private Sub chkOverwritePageSetup_CheckedChanged(sender As Object, e As EventArgs) Handles chkOverwritePageSetup.CheckedChanged
        On Error GoTo Err_Handler
1150:   optOrientationPortrait.Enabled = chkOverwritePageSetup.Checked
1160:   optOrientationLandscape.Enabled = chkOverwritePageSetup.Checked
1170:   cboPaperSize.Enabled = chkOverwritePageSetup.Checked
130:    Exit Sub
Err_Handler:
140:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fSettings.chkOverwritePageSetup_CheckedChanged")
    End Sub

    ''' <summary>
    ''' This handler has no error trap, unlike its neighbours.
    ''' </summary>
    Private Sub chkEnableImageDpi_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnableImageDpi.CheckedChanged
        cboImageDPI.Enabled = chkEnableImageDpi.Checked
    End Sub

    ''' <summary>
    ''' FilterIndex 3 opens on the PNG filter. On OK with an existing file, the image loads through
    ''' ImageLocation and the label shows logoSignature's Width and Height, for example "120 x 40".
    ''' </summary>
    Private Sub cbChooseImageFile_Click(sender As Object, e As EventArgs) Handles cbChooseImageFile.Click
10:     On Error GoTo Err_Handler
20:     OpenFileDialog1.Filter = "GIF Image (*.gif)|*.gif|JPEG Image (*.jpg)|*.jpg|PNG Image (*.png)|*.png|All Image Files|*.gif;*.jpg;*.png"
30:     OpenFileDialog1.FilterIndex = 3
40:     If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
50:         If My.Computer.FileSystem.FileExists(OpenFileDialog1.FileName) Then
60:             tbSignatureImagePath.Text = OpenFileDialog1.FileName
70:             logoSignature.ImageLocation = tbSignatureImagePath.Text
80:             lblSignatureLogoSize.Text = CStr(logoSignature.Width) & " x " & CStr(logoSignature.Height)
                ' The label becomes visible only after a successful pick.
                lblSignatureLogoSize.Visible = True
90:
            End If
100:
        End If
110:    Exit Sub
Err_Handler:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fSettings.cbChooseImageFile_Click")
    End Sub

    ''' <summary>
    ''' Uses the same pick-and-check steps for a .crt file, filling tbCRTFile.
    ''' </summary>
    Private Sub cmdChooseCRTfile_Click(sender As Object, e As EventArgs) Handles cmdChooseCRTfile.Click
10:     On Error GoTo Err_Handler
20:     OpenFileDialog1.Filter = "Certificate file (*.crt)|*.crt"
30:     OpenFileDialog1.FilterIndex = 1
40:     If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
50:         If My.Computer.FileSystem.FileExists(OpenFileDialog1.FileName) Then
60:             tbCRTFile.Text = OpenFileDialog1.FileName
70:
            End If
80:
        End If
90:     Exit Sub
Err_Handler:
100:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fSettings.cmdChooseCRTfile_Click")
    End Sub
    ''' <summary>
    ''' Only the path text is cleared; no file on disk is touched.
    ''' </summary>
    Private Sub cbDeleteSignatureFile_Click(sender As Object, e As EventArgs) Handles cbDeleteSignatureFile.Click
        tbSignaturePath.Text = ""
    End Sub
    ''' <summary>
    ''' Clears the path, the picture and the size text together, so all three match an empty
    ''' selection.
    ''' </summary>
    Private Sub cbDeleteImageFile_Click(sender As Object, e As EventArgs) Handles cbDeleteImageFile.Click
        tbSignatureImagePath.Text = ""
        logoSignature.ImageLocation = ""
        lblSignatureLogoSize.Text = ""
    End Sub
    Private Sub cmdDeleteCRTfile_Click(sender As Object, e As EventArgs) Handles cmdDeleteCRTfile.Click
        tbCRTFile.Text = ""
    End Sub

    ''' <summary>
    ''' One check box governs the whole signing group, including the five chkSignaturePdf options,
    ''' so any new signing control must be added here as well.
    ''' </summary>
    Private Sub chkAddSignature_CheckedChanged(sender As Object, e As EventArgs) Handles chkAddSignature.CheckedChanged
        Dim blnEnable As Boolean
        blnEnable = chkAddSignature.Checked
        tbSignaturePath.Enabled = blnEnable
        cbChooseSignatureFile.Enabled = blnEnable
        cbDeleteSignatureFile.Enabled = blnEnable
        tbSignaturePassword.Enabled = blnEnable
        tbSignatureImagePath.Enabled = blnEnable
        cbChooseImageFile.Enabled = blnEnable
        cbDeleteImageFile.Enabled = blnEnable
        tbReason.Enabled = blnEnable
        tbLocation.Enabled = blnEnable
        chkImprintDateToSignature.Enabled = blnEnable
        tbCRTFile.Enabled = blnEnable
        cmdChooseCRTfile.Enabled = blnEnable
        cmdDeleteCRTfile.Enabled = blnEnable
        chkSignaturePdfFileSystem.Enabled = blnEnable
        chkSignaturePdfForwarded.Enabled = blnEnable
        chkSignaturePdfAppended.Enabled = blnEnable
        chkSignaturePdfConverted.Enabled = blnEnable
        chkSignaturePdfEmbedded.Enabled = blnEnable
    End Sub

    ''' <summary>
    ''' Header and footer placement matter only when the attachment name is printed.
    ''' </summary>
    Private Sub chkPrintEmailAttachmentNameInHeader_CheckedChanged(sender As Object, e As EventArgs) Handles chkPrintEmailAttachmentNameInHeader.CheckedChanged
        optFileNameHeader.Enabled = chkPrintEmailAttachmentNameInHeader.Checked
        optFileNamefooter.Enabled = chkPrintEmailAttachmentNameInHeader.Checked
    End Sub

    ''' <summary>
    ''' The typed character goes to AllowOnlyNumericInTextBox, the same filter used by tbStart,
    ''' tbDigits, tbCounter and tbBatchNumber.
    ''' </summary>
    Private Sub cboSize_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboSize.KeyPress
        AllowOnlyNumericInTextBox(e.KeyChar)
    End Sub

    Private Sub tbStart_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbStart.KeyPress
        AllowOnlyNumericInTextBox(e.KeyChar)
    End Sub

    Private Sub tbDigits_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbDigits.KeyPress
        AllowOnlyNumericInTextBox(e.KeyChar)
    End Sub

    ''' <summary>
    ''' Prompts only while blnResetCounter is False. On Yes it sets the flag and writes Start At
    ''' minus one into tbCounter. fNZ returns "100" unchanged, so late binding computes 99, while a
    ''' non-numeric Start At becomes 0 and shows -1. Later clicks do nothing.
    ''' </summary>
    Private Sub cbResetCounter_Click(sender As Object, e As EventArgs) Handles cbResetCounter.Click
10:     On Error GoTo Err_Handler
20:     If blnResetCounter = False Then
30:         Dim ret As Microsoft.VisualBasic.MsgBoxResult = MsgBox("Are you sure you want to reset the current counter of file Identifier to the specified Start At value?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Email to PDF for Outlook")
40:         If ret = vbYes Then
50:             blnResetCounter = True
60:             tbCounter.Text = fNZ(tbStart.Text, vbInteger) - 1
70:
            End If
80:
        End If
90:     Exit Sub
Err_Handler:
100:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmSettings.cbResetCounter_Click")
    End Sub

    Private Sub tbCounter_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbCounter.KeyPress
        AllowOnlyNumericInTextBox(e.KeyChar)
    End Sub

    ''' <summary>
    ''' Every identifier format, placement, font and counter control follows this check box.
    ''' </summary>
    Private Sub chkUniqueIdentifier_CheckedChanged(sender As Object, e As EventArgs) Handles chkUniqueIdentifier.CheckedChanged
        optFirstPage.Enabled = chkUniqueIdentifier.Checked
        optAllPages.Enabled = chkUniqueIdentifier.Checked
        tbDigits.Enabled = chkUniqueIdentifier.Checked
        tbStart.Enabled = chkUniqueIdentifier.Checked
        tbPrefix.Enabled = chkUniqueIdentifier.Checked
        tbSuffix.Enabled = chkUniqueIdentifier.Checked
        cboFonts.Enabled = chkUniqueIdentifier.Checked
        cboSize.Enabled = chkUniqueIdentifier.Checked
        optIdentifierTopLeft.Enabled = chkUniqueIdentifier.Checked
        optIdentifierTopCenter.Enabled = chkUniqueIdentifier.Checked
        optIdentifierTopRight.Enabled = chkUniqueIdentifier.Checked
        optIdentifierBottomLeft.Enabled = chkUniqueIdentifier.Checked
        optIdentifierBottomCenter.Enabled = chkUniqueIdentifier.Checked
        optIdentifierBottomRight.Enabled = chkUniqueIdentifier.Checked
        tbCounter.Enabled = chkUniqueIdentifier.Checked
        cbResetCounter.Enabled = chkUniqueIdentifier.Checked
    End Sub

    Private Sub tbBatchNumber_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbBatchNumber.KeyPress
        AllowOnlyNumericInTextBox(e.KeyChar)
    End Sub

    ''' <summary>
    ''' Both batch options share panelBatchNumber. Checking either one moves the panel to that
    ''' option's Top minus 3, so an option at Top 60 puts it at 57. Unchecking a batch option
    ''' neither hides nor moves the panel.
    ''' </summary>
    Private Sub optProcessingInBatch_CheckedChanged(sender As Object, e As EventArgs) Handles optProcessingInBatchAsync.CheckedChanged
        tbBatchNumber.Enabled = optProcessingInBatchAsync.Checked
        If optProcessingInBatchAsync.Checked = True Then
            panelBatchNumber.Top = optProcessingInBatchAsync.Top - 3
            panelBatchNumber.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' This handler is the only one that hides the panel, and it does so on both checking and
    ''' unchecking.
    ''' </summary>
    Private Sub optProcessingAllAtOnce_CheckedChanged(sender As Object, e As EventArgs) Handles optProcessingAllAtOnce.CheckedChanged
        tbBatchNumber.Enabled = Not optProcessingAllAtOnce.Checked
        panelBatchNumber.Visible = False
    End Sub

    Private Sub optProcessingInBatchSync_CheckedChanged(sender As Object, e As EventArgs) Handles optProcessingInBatchSync.CheckedChanged
        tbBatchNumber.Enabled = optProcessingInBatchSync.Checked
        If optProcessingInBatchSync.Checked = True Then
            panelBatchNumber.Top = optProcessingInBatchSync.Top - 3
            panelBatchNumber.Visible = True
        End If
    End Sub
End Class
