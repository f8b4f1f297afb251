' Collects the options for saving emails as PDF files: the destination folder, paper size and
' orientation, the watermark, security and Bates templates, and how attachments are handled. On
' load, controls are filled from mGlobal.objGlobalSettings and mMain.objUISettings, and attachment
' options are locked or unlocked by the mLicense state. Convert checks the folder, writes the
' choices back to both settings objects, saves them, then sets DialogResult to OK and hides the
' form. Option Compare Text makes the string comparisons in this file case-insensitive.
Option Compare Text

Imports PeldeNor.EmailToPDFHelper

''' <summary>
''' On success the form is hidden rather than closed, so the instance and its control values stay
''' alive after DialogResult is set.
''' </summary>
Public Class fSaveAsPdfEmails

    ''' <summary>
    ''' Opens the folder dialog on the current folder when it exists. The text box changes only when
    ''' the dialog returns OK; vbOK and DialogResult.OK share the value 1.
    ''' </summary>
    Private Sub cmdBrowse_Click(sender As Object, e As EventArgs) Handles cmdBrowse.Click
10:     On Error GoTo ErrorHandler

20:     If My.Computer.FileSystem.DirectoryExists(Me.tbDestinationFolder.Text) Then
30:         Me.FBD.SelectedPath = Me.tbDestinationFolder.Text
40:     End If

50:     Me.FBD.ShowNewFolderButton = True
        Me.FBD.Description = "Choose a destination folder from your disk where the PDF files would be saved."

60:     If Me.FBD.ShowDialog() = vbOK Then
70:         Me.tbDestinationFolder.Text = Me.FBD.SelectedPath
80:     End If

90:     Exit Sub
' Erl reports the last numbered label executed, so an error on an unnumbered line is reported
' under the label before it.
ErrorHandler:
100:    mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DocumentProcess.cmdBrowse_Click")
    End Sub

    ''' <summary>
    ''' Stores attachment choices as integers. Each-email radios map to 0 to 5 in order (None
    ''' through CombineEmailAndAttachmentsToOnePdf), combine radios map to 0 to 3, and cmbPDF's
    ''' index becomes FolderPdfType. The load code reads these same numbers back.
    ''' </summary>
    Private Sub cmdConvert_Click(sender As Object, e As EventArgs) Handles cmdConvert.Click
10:     On Error GoTo ErrorHandler

20:     If Me.tbDestinationFolder.Text = "" Then
            ' The empty check comes first, so a blank box shows its own message instead of the
            ' does-not-exist message.
            Me.lblWarning.Text = "Destination folder is required"
            ' Leaving here changes no settings and leaves DialogResult unset, so the form stays
            ' open.
            Exit Sub
        End If

30:     If Not My.Computer.FileSystem.DirectoryExists(Me.tbDestinationFolder.Text) Then
40:         Me.lblWarning.Text = "Destination folder does not exists!"
50:         Exit Sub
60:     End If

70:     mGlobal.objGlobalSettings.intPaperSize = GetWordPaperSizeFromSelectedIndex(Me.cboPaperSize.SelectedIndex)

80:     If Me.optOrientationPortrait.Checked Then
90:         mGlobal.objGlobalSettings.intPaperOrientation = 0
100:    Else
110:        mGlobal.objGlobalSettings.intPaperOrientation = 1
120:    End If
130:    mGlobal.objGlobalSettings.DefaultTemplateWatermark1 = Me.cboTemplatesWatermark1.Text
140:    mGlobal.objGlobalSettings.DefaultTemplateSecurity1 = Me.cboTemplatesSecurity1.Text
        ' The Bates template is assigned before WriteSettings, so it is saved together with the
        ' paper, orientation, watermark and security values.
        mGlobal.objGlobalSettings.DefaultTemplateBates1 = Me.cboTemplatesBates1.Text
150:    mGlobal.objGlobalSettings.WriteSettings()

160:    Dim intOption As Integer = 0

220:    mMain.objUISettings.FolderPdfType = Me.cmbPDF.SelectedIndex

230:    If Me.optNone.Checked Then
240:        intOption = 0
250:    ElseIf Me.optAttachmentToPdf.Checked Then
260:        intOption = 1
270:    ElseIf Me.optExtractAttachment.Checked Then
280:        intOption = 2
290:    ElseIf Me.optEmbedAttachment.Checked Then
300:        intOption = 3
310:    ElseIf Me.optCombineAttachmentsToOnePdf.Checked Then
320:        intOption = 4
330:    ElseIf Me.optCombineEmailAndAttachmentsToOnePdf.Checked Then
340:        intOption = 5
350:    End If

360:    mMain.objUISettings.FolderAttachmentOptionsEach = intOption

370:    If Me.optCombineNone.Checked Then
380:        intOption = 0
390:    ElseIf Me.optCombineAttachmentToPdf.Checked Then
400:        intOption = 1
410:    ElseIf Me.optCombineExtractAttachment.Checked Then
420:        intOption = 2
430:    ElseIf Me.optCombineEmbedAttachment.Checked Then
440:        intOption = 3
450:    End If

460:    mMain.objUISettings.FolderAttachmentOptionsCombine = intOption

470:    mMain.objUISettings.FolderDestinationFolder = Me.tbDestinationFolder.Text

480:    mMain.objUISettings.SaveUICommon()

490:    Me.DialogResult = Windows.Forms.DialogResult.OK
500:    Me.Hide()
510:    Exit Sub
' Global settings are written at label 150, before the UI settings at 480. A failure between those
' points leaves the global values saved while the UI values are not.
ErrorHandler:
520:    mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DocumentProcess.cmdBrowse_Click")
    End Sub

    ''' <summary>
    ''' All loading is delegated, so the combo boxes are filled once per form load.
    ''' </summary>
    Private Sub fSaveAsPdf_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call LoadTemplatesToComboBox()
    End Sub

    ''' <summary>
    ''' Paper, orientation and template controls are filled first, then the folder and PDF mode.
    ''' Setting cmbPDF.SelectedIndex raises cmbPDF_SelectedIndexChanged, which shows the matching
    ''' panel. A stored FolderPdfType outside 0 to 1 makes that assignment fail, and the handler
    ''' then skips the license and radio setup. When the trial is over, only the None radios are
    ''' checked and the rest are disabled. Otherwise saved choices are restored, and registered
    ''' users also have the premium markers hidden.
    ''' </summary>
    Private Sub LoadTemplatesToComboBox()
10:     On Error GoTo ErrorHandler

20:     Call subloadOtherOptions()

30:     Me.tbDestinationFolder.Text = mMain.objUISettings.FolderDestinationFolder
40:     With Me.cmbPDF
50:         .Items.Add("Convert each email to own PDF file")
60:         .Items.Add("Combine all emails into one PDF file")
70:         .SelectedIndex = mMain.objUISettings.FolderPdfType
80:     End With

90:     If mLicense.IsTrialOver Then
100:        Me.lblPremium1.Text = mLicense.RequireLicenseCaption
110:        Me.gbWatermarkPanel.Enabled = False
120:        Me.lblPurchase.Visible = True
130:        Me.optNone.Checked = True
140:        Me.optAttachmentToPdf.Enabled = False
150:        Me.optExtractAttachment.Enabled = False
160:        Me.optEmbedAttachment.Enabled = False
170:        Me.optCombineAttachmentsToOnePdf.Enabled = False
180:        Me.optCombineEmailAndAttachmentsToOnePdf.Enabled = False
190:        Me.optCombineNone.Checked = True
200:        Me.optCombineAttachmentToPdf.Enabled = False
210:        Me.optCombineExtractAttachment.Enabled = False
220:        Me.optCombineEmbedAttachment.Enabled = False
230:    Else
240:        Me.lblPurchase.Visible = False
250:        Me.gbWatermarkPanel.Enabled = True

260:        If Not mLicense.blnRegistered Then
270:            Me.lblPremium1.Text = mLicense.PremiumCaption
280:        Else
290:            Me.premium1.Visible = False
300:            Me.premium2.Visible = False
310:            Me.premium3.Visible = False
320:            Me.premium4.Visible = False
330:            Me.premium5.Visible = False
340:            Me.premium6.Visible = False
350:            Me.premium7.Visible = False
360:            Me.premium8.Visible = False
370:            Me.premium9.Visible = False
380:            Me.premium10.Visible = False
390:            Me.lblPurchase.Visible = False
400:            Me.lblPremium1.Visible = False
410:        End If

420:        Select Case mMain.objUISettings.FolderAttachmentOptionsEach
                ' Values 0 to 5 are the codes written by cmdConvert_Click. Any other value leaves
                ' the radios as the designer set them.
                Case 0
430:                Me.optNone.Checked = True
440:            Case 1
450:                Me.optAttachmentToPdf.Checked = True
460:            Case 2
470:                Me.optExtractAttachment.Checked = True
480:            Case 3
490:                Me.optEmbedAttachment.Checked = True
500:            Case 4
510:                Me.optCombineAttachmentsToOnePdf.Checked = True
520:            Case 5
530:                Me.optCombineEmailAndAttachmentsToOnePdf.Checked = True
540:        End Select

550:        Select Case mMain.objUISettings.FolderAttachmentOptionsCombine
                ' Values 0 to 3 match the combine codes saved by cmdConvert_Click.
                Case 0
560:                Me.optCombineNone.Checked = True
570:            Case 1
580:                Me.optCombineAttachmentToPdf.Checked = True
590:            Case 2
600:                Me.optCombineExtractAttachment.Checked = True
610:            Case 3
620:                Me.optCombineEmbedAttachment.Checked = True
630:        End Select

        End If

640:    Exit Sub
' Errors are reported with the tag string given here and the Erl label.
ErrorHandler:
650:    mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmSettings.LoadTemplatesToComboBox")
    End Sub


    ''' <summary>
    ''' Can be called again after a customize dialog because each combo box is cleared before it is
    ''' refilled. Stored paper size maps to one of 13 list entries through
    ''' GetSelectedIndexFromPaperSize, and the last entry is blank.
    ''' </summary>
    Private Sub subloadOtherOptions()

        ' Covers the code only up to label 670, where Resume Next takes over.
        On Error GoTo ErrorHandler

300:    With Me.cboPaperSize
            ' Without clearing, each call from a customize handler would add the paper list again.
            .Items.Clear()

310:        .Items.Add("Letter")
320:        .Items.Add("Tabloid")
330:        .Items.Add("Ledger")
340:        .Items.Add("Legal")
350:        .Items.Add("Executive")
360:        .Items.Add("A3")
370:        .Items.Add("A4")
380:        .Items.Add("A5")
390:        .Items.Add("B4")
400:        .Items.Add("B5")
410:        .Items.Add("Note")
420:        .Items.Add("11x17")
430:        .Items.Add("")
440:    End With

450:    cboPaperSize.SelectedIndex = GetSelectedIndexFromPaperSize(mGlobal.objGlobalSettings.intPaperSize)

460:    If mGlobal.objGlobalSettings.intPaperOrientation = 0 Then
470:        Me.optOrientationPortrait.Checked = True
480:    Else
490:        Me.optOrientationLandscape.Checked = True
500:    End If

510:    Me.cboTemplatesWatermark1.Items.Clear()
520:    Me.cboTemplatesSecurity1.Items.Clear()
        ' The template lists are emptied before the folder check, so when no template folder
        ' exists they stay completely empty, without even the blank entry.
        Me.cboTemplatesBates1.Items.Clear()

530:    Dim tWatermarkFolder As String = fNZ(GetTemplatesFolder(), VariantType.Char)
540:    If tWatermarkFolder = "" Then
            ' Exits with empty template lists and no restored default templates.
            Exit Sub
        End If

550:    Dim nIndex As Integer = 0
        ' Holds the file name without its extension, which is the text shown in the matching combo
        ' box.
        Dim strTemplateName As String

560:    Me.cboTemplatesWatermark1.Items.Add(" ")
570:    Me.cboTemplatesSecurity1.Items.Add(" ")
        ' A single space gives a "no template" choice. The Trim checks below treat a saved " " as
        ' empty, so it is never restored as text.
        Me.cboTemplatesBates1.Items.Add(" ")

590:    For Each filePath In My.Computer.FileSystem.GetFiles(tWatermarkFolder)
600:        strTemplateName = GetFileNameWithoutExtension(filePath)
610:        If LCase(Strings.Right(filePath, Len(".wprofile"))) = ".wprofile" Then
620:            Me.cboTemplatesWatermark1.Items.Add(strTemplateName)
630:        ElseIf LCase(Strings.Right(filePath, Len(".sprofile"))) = ".sprofile" Then
640:            Me.cboTemplatesSecurity1.Items.Add(strTemplateName)
6301:       ElseIf LCase(Strings.Right(filePath, Len(".bprofile"))) = ".bprofile" Then
6401:           Me.cboTemplatesBates1.Items.Add(strTemplateName)
650:        End If
660:    Next

670:    On Error Resume Next

680:    If Trim(mGlobal.objGlobalSettings.DefaultTemplateWatermark1) <> "" Then
690:        Me.cboTemplatesWatermark1.Text = mGlobal.objGlobalSettings.DefaultTemplateWatermark1
700:    End If

710:    If Trim(mGlobal.objGlobalSettings.DefaultTemplateSecurity1) <> "" Then
720:        Me.cboTemplatesSecurity1.Text = mGlobal.objGlobalSettings.DefaultTemplateSecurity1
730:    End If

7101:   If Trim(mGlobal.objGlobalSettings.DefaultTemplateBates1) <> "" Then
7201:       Me.cboTemplatesBates1.Text = mGlobal.objGlobalSettings.DefaultTemplateBates1
7301:   End If


750:    Exit Sub
' After label 670, Resume Next ignores errors from restoring the default template names, so only
' earlier failures reach this handler.
ErrorHandler:
760:    mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmSettings.subloadOtherOptions")
    End Sub

    ''' <summary>
    ''' Opens settings page 3, then rebuilds the lists so new or renamed watermark templates appear.
    ''' </summary>
    Private Sub cbWatermarkCustomize_Click(sender As Object, e As EventArgs) Handles cbWatermarkCustomize.Click
        subShowSettings(3)
        ' The reload also resets paper size and orientation to the saved global values, so unsaved
        ' picks on this form are lost.
        subloadOtherOptions()
    End Sub

    ''' <summary>
    ''' Same pattern as the watermark button, using settings page 4.
    ''' </summary>
    Private Sub cbSecurityCustomize_Click(sender As Object, e As EventArgs) Handles cbSecurityCustomize.Click
        subShowSettings(4)
        subloadOtherOptions()
    End Sub

    Private Sub lblPurchase_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblPurchase.LinkClicked
        ' Runs when the purchase link, shown only to trial or unregistered users, is clicked.
        mUrl.PurchaseUrl()
    End Sub

    ''' <summary>
    ''' Places gbCombinePanel over gbEach and shows only the panel for the chosen mode: index 0 is
    ''' each email, index 1 is combined. Any other index, such as -1, leaves both panels hidden.
    ''' </summary>
    Private Sub cmbPDF_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPDF.SelectedIndexChanged
10:     On Error GoTo ErrorHandler

20:     Me.gbEach.Visible = False
30:     Me.gbCombinePanel.Visible = False

50:     Me.gbCombinePanel.Left = Me.gbEach.Left
60:     Me.gbCombinePanel.Top = Me.gbEach.Top

90:     Select Case Me.cmbPDF.SelectedIndex
            'case 0 = Convert each email to own PDF file
            'case 1 = Combine all emails into one PDF file
            Case 0
100:            Me.gbEach.Visible = True
110:        Case 1
120:            Me.gbCombinePanel.Visible = True
150:    End Select


160:    Exit Sub
' Reports failures from the panel switch with the Erl label.
ErrorHandler:
170:    mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmSettings.cmbPDF_SelectedIndexChanged")
    End Sub

    ''' <summary>
    ''' Same pattern as the watermark button, using settings page 5 for Bates templates.
    ''' </summary>
    Private Sub cbBatesCustomize_Click(sender As Object, e As EventArgs) Handles cbBatesCustomize.Click
        subShowSettings(5)
        subloadOtherOptions()
    End Sub
End Class
