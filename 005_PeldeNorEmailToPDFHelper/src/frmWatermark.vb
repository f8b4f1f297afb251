' Edits one watermark profile and stores it as an XML file named after the profile in the
' templates folder. On load the form fills its pickers, then either restores a saved profile
' through LoadTemplateWatermark with the name locked, or applies defaults, and finally selects the
' matching color and rotation options. Radio buttons, sliders and combo boxes keep each other in
' step through their change handlers, and intFontColor carries the color index between the color
' buttons and the saved file. Saving validates the inputs and has SaveTemplateWatermark write a
' .tmp file; only then is any old profile deleted and the temp file moved into its place.
Imports System.Windows.Forms.ComboBox
Imports System.IO
Imports PeldeNor.EmailToPDFHelper.mSecurityWatermark

''' <summary>
''' Dialog for one watermark profile. The caller sets TemplateNameToEdit before showing it.
''' DialogResult becomes OK after SaveTemplateWatermark completes without error.
''' </summary>
Public Class frmWatermark

    ''' <summary>
    ''' Color index from 0 to 12, one per color button in the order BLACK, BLUE, CYAN, DARK_GRAY,
    ''' GRAY, GREEN, LIGHT_GRAY, MAGENTA, ORANGE, PINK, RED, WHITE, YELLOW. GetColorIndex writes it,
    ''' SetChosenColor reads it, and it is saved as the COLOR element.
    ''' </summary>
    Public intFontColor As Integer = 0
    ''' <summary>
    ''' Profile name without folder or extension. Load uses it to find an existing file, and cmdSave
    ''' replaces it with the trimmed typed name, so after OK the caller can read back the name
    ''' actually saved.
    ''' </summary>
    Public TemplateNameToEdit As String = ""
    ''' <summary>
    ''' Profile read from disk during Load; it is set only when the named file exists.
    ''' </summary>
    Private PDFWatermark As sPDFWatermark
    ''' <summary>
    ''' SaveTemplateWatermark handles its own errors, so cmdSave learns of a failed write only
    ''' through this flag. It is cleared before each save and set only in that method's error
    ''' handler.
    ''' </summary>
    Private blnSaveFailed As Boolean = False

    ' <summary>
    ' Selects the color button that matches the stored font color
    ' </summary>
    Private Sub SetChosenColor()
        ' Only a text watermark has a color; for an image profile no color button is touched, so
        ' the buttons keep whatever state they had before.
        If optText.Checked Then
            If intFontColor = 0 Then
                ' Each branch checks a single button, and that button's CheckedChanged handler
                ' then repaints the tlpColor swatch; for example a stored 10 checks optRED.
                optBLACK.Checked = True
            ElseIf intFontColor = 1 Then
                optBLUE.Checked = True
            ElseIf intFontColor = 2 Then
                optCYAN.Checked = True
            ElseIf intFontColor = 3 Then
                optDARK_GRAY.Checked = True
            ElseIf intFontColor = 4 Then
                optGRAY.Checked = True
            ElseIf intFontColor = 5 Then
                optGREEN.Checked = True
            ElseIf intFontColor = 6 Then
                optLIGHT_GRAY.Checked = True
            ElseIf intFontColor = 7 Then
                optMAGENTA.Checked = True
            ElseIf intFontColor = 8 Then
                optORANGE.Checked = True
            ElseIf intFontColor = 9 Then
                optPINK.Checked = True
            ElseIf intFontColor = 10 Then
                optRED.Checked = True
            ElseIf intFontColor = 11 Then
                optWHITE.Checked = True
            ElseIf intFontColor = 12 Then
                optYELLOW.Checked = True
            Else
                ' Out-of-range values fall back to black; for example a stored 13 or -1 lands
                ' here.
                optBLACK.Checked = True
            End If
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Does the reverse of SetChosenColor, turning the checked color button into intFontColor, so
    ''' optRED gives 10. For an image watermark the field keeps its previous value, so an image
    ''' profile saves the index it was loaded or created with.
    ''' </summary>
    Private Sub GetColorIndex()
        ' Errors are passed to subGlobalErrorHandler with Err.Description, Err.Number, Erl and the
        ' routine name, the pattern the longer routines in this form follow.
        On Error GoTo L0
20:     If optText.Checked Then
30:         If optBLACK.Checked Then
50:             intFontColor = 0
60:         ElseIf optBLUE.Checked Then
80:             intFontColor = 1
90:         ElseIf optCYAN.Checked Then
110:            intFontColor = 2
120:        ElseIf optDARK_GRAY.Checked Then
140:            intFontColor = 3
150:        ElseIf optGRAY.Checked Then
170:            intFontColor = 4
180:        ElseIf optGREEN.Checked Then
200:            intFontColor = 5
210:        ElseIf optLIGHT_GRAY.Checked Then
230:            intFontColor = 6
240:        ElseIf optMAGENTA.Checked Then
260:            intFontColor = 7
270:        ElseIf optORANGE.Checked Then
290:            intFontColor = 8
300:        ElseIf optPINK.Checked Then
320:            intFontColor = 9
330:        ElseIf optRED.Checked Then
350:            intFontColor = 10
360:        ElseIf optWHITE.Checked Then
380:            intFontColor = 11
390:        ElseIf optYELLOW.Checked Then
410:            intFontColor = 12
420:        Else
430:            intFontColor = 0
450:        End If
460:    End If
480:    Exit Sub
L0:
490:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmWatermark.GetColorIndex")
    End Sub

    ''' <summary>
    ''' The checks run in order: profile name, then text for a text watermark, then image path for
    ''' an image watermark. The first failure shows in lblWarning and the dialog stays open. The
    ''' trimmed name plus ".wprofile" becomes the file in the templates folder and is kept in
    ''' TemplateNameToEdit. Any file of that name is replaced once the new one is written, so a new
    ''' profile with an existing name replaces it.
    ''' </summary>
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
10:     On Error GoTo L0

20:     GetColorIndex()
30:     If Trim(tbTemplateName.Text) = "" Then
40:         lblWarning.Text = ("Enter a profile name to continue!")
50:         Exit Sub
60:     End If
70:     If optText.Checked And Trim(tbTexts.Text) = "" Then
80:         lblWarning.Text = ("Watermark Text cannot be empty!")
90:         Exit Sub
100:    End If
110:    If optImage.Checked And Trim(tbImagePath.Text) = "" Then
120:        lblWarning.Text = ("Watermark image file cannot be empty!")
130:        Exit Sub
140:    End If
150:    Dim TemplateFile As String = ""
160:    TemplateNameToEdit = Trim(tbTemplateName.Text)
170:    TemplateFile = mFileHandling.fncClearEndSlash(mTemplates.GetTemplatesFolder()) & "\" + TemplateNameToEdit + ".wprofile"
172:    Dim TempFile As String = TemplateFile & ".tmp"
174:    blnSaveFailed = False
176:    SaveTemplateWatermark(TempFile)
177:    If blnSaveFailed Then
178:        If My.Computer.FileSystem.FileExists(TempFile) Then My.Computer.FileSystem.DeleteFile(TempFile)
179:        Exit Sub
        End If
180:    If My.Computer.FileSystem.FileExists(TemplateFile) Then
190:        My.Computer.FileSystem.DeleteFile(TemplateFile)
200:    End If
210:    My.Computer.FileSystem.MoveFile(TempFile, TemplateFile)
220:    Me.DialogResult = System.Windows.Forms.DialogResult.OK
230:    Exit Sub
' Errors from GetColorIndex, from building the path, or from the delete and move end up here.
' DialogResult is not set, so the dialog stays open. A failure inside SaveTemplateWatermark does
' not come here: it sets blnSaveFailed and returns normally, and the check after the call removes
' the .tmp file.
L0:
240:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmWatermark.cmdSave_Click")
    End Sub
    ''' <summary>
    ''' Gathers the control values into a new sPDFWatermark and writes them to strTemplateFile under
    ''' an F2PDF root, as TYPE, IMAGE, CONTENT, FONT, BOLD, ITALIC, SIZE, COLOR, ROTATION and
    ''' OPACITY elements in that order. Opacity comes from cboOpacity for text and from
    ''' cboOpacityImage for an image. All other fields are written whatever the type. The text is
    ''' split on CRLF and joined again, so multi-line text saves unchanged. BOLD and ITALIC go
    ''' through CInt, which gives -1 for checked and 0 for unchecked. The color object is set on the
    ''' structure, but the file keeps only the index.
    ''' </summary>
    Public Sub SaveTemplateWatermark(strTemplateFile As String)
10:     On Error GoTo L0
20:     Dim xmlDoc As System.Xml.XmlDocument = New Xml.XmlDocument
30:     Dim xmlProcessingInstruction As System.Xml.XmlProcessingInstruction
40:     Dim xmlRoot As System.Xml.XmlElement
50:     Dim xmlNode As System.Xml.XmlElement
60:     Dim PDFWaterMark As New sPDFWatermark
70:     GetColorIndex()
80:     PDFWaterMark.intFontColor = intFontColor
90:     PDFWaterMark.FontName = cboFonts.Text
100:    PDFWaterMark.blnBold = chkBold.Checked
110:    PDFWaterMark.blnItalics = chkItalics.Checked
120:    If optText.Checked = True Then
130:        PDFWaterMark.WatermarkType = mSecurityWatermark.enWatermarkType.Text
140:        PDFWaterMark.watermarkFontOpacity = cboOpacity.Text
150:    ElseIf optImage.Checked = True Then
160:        PDFWaterMark.WatermarkType = mSecurityWatermark.enWatermarkType.Image
170:        PDFWaterMark.watermarkFontOpacity = cboOpacityImage.Text
180:    End If

190:    PDFWaterMark.watermarkText = Split(tbTexts.Text, vbCrLf)
210:    PDFWaterMark.watermarkFontSize = cboSize.Text
220:    PDFWaterMark.watermarkFontColor = mTemplatesWatermark.GetFontColorObjectFromIndexGembox(intFontColor)
230:    PDFWaterMark.watermarkRotation = cboAngle.Text
240:    PDFWaterMark.WatermarkImagePath = tbImagePath.Text

260:    xmlDoc.AppendChild(xmlDoc.CreateProcessingInstruction("xml", "version=""1.0"""))
270:    xmlRoot = xmlDoc.CreateElement("F2PDF")
280:    xmlNode = xmlDoc.CreateElement("TYPE")
290:    xmlNode.InnerText = PDFWaterMark.WatermarkType
300:    xmlRoot.AppendChild(xmlNode)

310:    xmlNode = xmlDoc.CreateElement("IMAGE")
320:    xmlNode.InnerText = PDFWaterMark.WatermarkImagePath
330:    xmlRoot.AppendChild(xmlNode)

340:    xmlNode = xmlDoc.CreateElement("CONTENT")
350:    xmlNode.InnerText = String.Join(vbCrLf, PDFWaterMark.watermarkText)
360:    xmlRoot.AppendChild(xmlNode)

370:    xmlNode = xmlDoc.CreateElement("FONT")
380:    xmlNode.InnerText = PDFWaterMark.FontName
390:    xmlRoot.AppendChild(xmlNode)


400:    xmlNode = xmlDoc.CreateElement("BOLD")
410:    xmlNode.InnerText = CInt(PDFWaterMark.blnBold)
420:    xmlRoot.AppendChild(xmlNode)

430:    xmlNode = xmlDoc.CreateElement("ITALIC")
440:    xmlNode.InnerText = CInt(PDFWaterMark.blnItalics)
450:    xmlRoot.AppendChild(xmlNode)

460:    xmlNode = xmlDoc.CreateElement("SIZE")
470:    xmlNode.InnerText = PDFWaterMark.watermarkFontSize
480:    xmlRoot.AppendChild(xmlNode)
490:    xmlNode = xmlDoc.CreateElement("COLOR")
500:    xmlNode.InnerText = PDFWaterMark.intFontColor
510:    xmlRoot.AppendChild(xmlNode)
520:    xmlNode = xmlDoc.CreateElement("ROTATION")
530:    xmlNode.InnerText = PDFWaterMark.watermarkRotation
540:    xmlRoot.AppendChild(xmlNode)

550:    xmlNode = xmlDoc.CreateElement("OPACITY")
560:    xmlNode.InnerText = PDFWaterMark.watermarkFontOpacity
570:    xmlRoot.AppendChild(xmlNode)
580:    xmlDoc.AppendChild(xmlRoot)
590:    xmlDoc.Save(strTemplateFile)
600:    Exit Sub
' Sets blnSaveFailed before reporting, so cmdSave deletes the partly written .tmp file and leaves
' any existing profile alone. A failure at any step, including xmlDoc.Save, ends up here.
L0:
605:    blnSaveFailed = True
610:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmWatermark.SaveTemplate")
    End Sub

    ''' <summary>
    ''' Fills the pickers first: three font names, sizes 8 to 100, angles 0 to 180 followed by the
    ''' strings "-1" to "-180", and opacities 1 to 99 in both opacity lists. TemplateNameToEdit must
    ''' be set before the form loads. SetChosenColor runs after the type is restored because it acts
    ''' only when optText is checked. The angle text then picks the rotation option. Checking a
    ''' preset fires its handler, which hides cboAngle, while an unmatched angle such as 30 checks
    ''' optCustom and leaves the combo showing.
    ''' </summary>
    Private Sub frmWatermark_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
10:     On Error GoTo L0
20:     Dim Fonts As System.Windows.Forms.ComboBox.ObjectCollection = cboFonts.Items
30:     Fonts.Add("Courier")
40:     Fonts.Add("Helvetica")
50:     Fonts.Add("Times Roman")
60:     Fonts = Nothing
70:     Dim Sizes As ObjectCollection = cboSize.Items
80:     For i As Integer = 8 To 100
90:         Sizes.Add(i)
100:    Next
110:    Sizes = Nothing
120:    Dim Angles As ObjectCollection = cboAngle.Items
130:    For i As Integer = 0 To 180
140:        Angles.Add(i)
150:    Next
160:    For i As Integer = 1 To 180
170:        Angles.Add("-" & i)
180:    Next
190:    Angles = Nothing
200:    Dim Opacities As ObjectCollection = cboOpacity.Items
210:    For i As Integer = 1 To 99
220:        Opacities.Add(i)
230:    Next
240:    Opacities = Nothing
250:    Dim OpacitiesImage As ObjectCollection = cboOpacityImage.Items
260:    For i As Integer = 1 To 99
270:        OpacitiesImage.Add(i)
280:    Next
290:    OpacitiesImage = Nothing
300:    PanelCurrentTemplate.Visible = True
310:    Dim TemplateFile As String = ""
320:    TemplateFile = mFileHandling.fncClearEndSlash(mTemplates.GetTemplatesFolder()) & "\" + TemplateNameToEdit + ".wprofile"
330:    tbTemplateName.Text = TemplateNameToEdit
370:    If My.Computer.FileSystem.FileExists(TemplateFile) Then
340:        tbTemplateName.ReadOnly = True
350:        tbTemplateName.BackColor = SystemColors.Info
360:        lblSecurity.Text = "Edit Watermark"
380:        PDFWatermark = LoadTemplateWatermark(TemplateFile)
390:        cboFonts.Text = PDFWatermark.FontName
400:        chkBold.Checked = PDFWatermark.blnBold
410:        chkItalics.Checked = PDFWatermark.blnItalics
420:        If PDFWatermark.watermarkText IsNot Nothing Then
430:            tbTexts.Text = String.Join(vbCrLf, PDFWatermark.watermarkText)
440:        End If
450:        cboSize.Text = PDFWatermark.watermarkFontSize
460:        cboAngle.Text = PDFWatermark.watermarkRotation
470:        tbImagePath.Text = PDFWatermark.WatermarkImagePath
480:        If tbImagePath.Text <> "" Then
490:            logo.ImageLocation = tbImagePath.Text
500:        End If

510:        intFontColor = PDFWatermark.intFontColor
520:        If PDFWatermark.WatermarkType = mSecurityWatermark.enWatermarkType.Text Then
530:            optText.Checked = True
540:            panelText.Enabled = True
550:            panelImage.Enabled = False
560:            cboOpacity.Text = PDFWatermark.watermarkFontOpacity
570:        ElseIf PDFWatermark.WatermarkType = mSecurityWatermark.enWatermarkType.Image Then
580:            optImage.Checked = True
590:            panelText.Enabled = False
600:            panelImage.Enabled = True
610:            cboOpacityImage.Text = PDFWatermark.watermarkFontOpacity
620:        End If


630:    Else
        ' No file of that name exists, so the name box stays editable. A name typed here that
        ' matches an existing profile will replace that file on save.
        lblSecurity.Text = "New Watermark"
640:    LoadDefaultparametersToControls()
650:    End If

660:    SetChosenColor()
670:    If cboAngle.Text = "45" Then
680:        opt45.Checked = True
690:    ElseIf cboAngle.Text = "-45" Then
700:        opt45Minus.Checked = True
710:    ElseIf cboAngle.Text = "" Or cboAngle.Text = "0" Then
720:        optNoRotation.Checked = True
730:    Else
740:        optCustom.Checked = True
750:    End If
760:    tbTemplateName.Focus()
770:    Exit Sub
' An error during filling or restoring, such as a stored value a control rejects, is reported
' here, and the remaining setup steps are skipped.
L0:
780:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmWatermark_Load")
    End Sub

    ''' <summary>
    ''' Starting values for a new profile. Checking opt45Minus fires its handler, which also writes
    ''' -45 and hides cboAngle. panelImage is set directly so it ends up disabled even when optImage
    ''' was already unchecked and its handler did not fire.
    ''' </summary>
    Private Sub LoadDefaultparametersToControls()
10:     On Error GoTo L0
20:     cboFonts.Text = "Helvetica"
30:     chkBold.Checked = True
40:     chkItalics.Checked = False
50:     tbTexts.Text = "COMPANY NAME"
60:     cboSize.Text = "80"
70:     cboOpacity.Text = "20"
80:     cboOpacityImage.Text = "20"
90:     cboAngle.Text = "-45"
100:    tbImagePath.Text = ""
110:    logo.ImageLocation = ""

120:    opt45.Checked = False
130:    opt45Minus.Checked = True
140:    optNoRotation.Checked = False
150:    optCustom.Checked = False
160:    optText.Checked = True
170:    optImage.Checked = False
180:    panelImage.Enabled = optImage.Checked
190:    Exit Sub
L0:
200:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmWatermark_LoadDefaultparametersToControls")
    End Sub

    ''' <summary>
    ''' Applies an in-memory profile to the controls in the same way Load does for a file. Every
    ''' control is first reset to neutral values so that fields the profile leaves empty do not keep
    ''' earlier input. Rotation handlers also run when an option is unchecked and write their own
    ''' preset angle, so the profile's rotation is assigned once more at the end to keep its exact
    ''' text.
    ''' </summary>
    Private Sub LoadSettingsFromParameters(PDFWatermark As sPDFWatermark)
10:     On Error GoTo L0
20:     cboFonts.Text = ""
30:     chkBold.Checked = False
40:     chkItalics.Checked = False
50:     tbTexts.Text = ""
60:     cboSize.Text = "20"
70:     cboOpacity.Text = "100"
80:     cboOpacityImage.Text = "100"
90:     cboAngle.Text = "0"
100:    tbImagePath.Text = ""

110:    opt45.Checked = False
120:    opt45Minus.Checked = False
130:    optNoRotation.Checked = True
140:    optCustom.Checked = False

150:    cboFonts.Text = PDFWatermark.FontName
160:    chkBold.Checked = PDFWatermark.blnBold
170:    chkItalics.Checked = PDFWatermark.blnItalics
180:    If PDFWatermark.watermarkText IsNot Nothing Then
190:        tbTexts.Text = String.Join(vbCrLf, PDFWatermark.watermarkText)
200:    End If
210:    cboSize.Text = PDFWatermark.watermarkFontSize
220:    cboAngle.Text = PDFWatermark.watermarkRotation
230:    tbImagePath.Text = PDFWatermark.WatermarkImagePath
2030:   If tbImagePath.Text <> "" Then
2040:       logo.ImageLocation = tbImagePath.Text
2050:   End If

240:    intFontColor = PDFWatermark.intFontColor
250:    If PDFWatermark.WatermarkType = mSecurityWatermark.enWatermarkType.Text Then
260:        optText.Checked = True
270:        panelText.Enabled = True
280:        panelImage.Enabled = False
290:        cboOpacity.Text = PDFWatermark.watermarkFontOpacity
300:    ElseIf PDFWatermark.WatermarkType = mSecurityWatermark.enWatermarkType.Image Then
310:        optImage.Checked = True
320:        panelText.Enabled = False
330:        panelImage.Enabled = True
340:        cboOpacityImage.Text = PDFWatermark.watermarkFontOpacity
350:    End If
360:    SetChosenColor()
370:    If cboAngle.Text = "45" Then
380:        opt45.Checked = True
390:    ElseIf cboAngle.Text = "-45" Then
400:        opt45Minus.Checked = True
410:    ElseIf cboAngle.Text = "" Or cboAngle.Text = "0" Then
420:        optNoRotation.Checked = True
430:    Else
440:        optCustom.Checked = True
450:    End If
460:    cboAngle.Text = PDFWatermark.watermarkRotation
470:    Exit Sub
L0:
480:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmWatermark.LoadSettingsFromParameters")
    End Sub

    ''' <summary>
    ''' Moving the opacity slider writes its value into cboOpacity, which is the value
    ''' SaveTemplateWatermark saves.
    ''' </summary>
    Private Sub tbOpacity_ValueChanged(sender As System.Object, e As System.EventArgs) Handles tbOpacity.ValueChanged
        cboOpacity.Text = tbOpacity.Value
    End Sub

    ''' <summary>
    ''' Does the same for the image opacity pair.
    ''' </summary>
    Private Sub tbOpacityImage_ValueChanged(sender As System.Object, e As System.EventArgs) Handles tbOpacityImage.ValueChanged
        cboOpacityImage.Text = tbOpacityImage.Value
    End Sub

    ''' <summary>
    ''' Only the panel of the chosen watermark type is enabled. The other panel keeps its values,
    ''' and they are still saved.
    ''' </summary>
    Private Sub optImage_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optImage.CheckedChanged
        panelImage.Enabled = optImage.Checked
    End Sub

    Private Sub optText_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optText.CheckedChanged
        panelText.Enabled = optText.Checked
    End Sub

    ''' <summary>
    ''' FilterIndex counts from 1, so 3 preselects the PNG filter.
    ''' </summary>
    Private Sub cbChooseImageFile_Click(sender As System.Object, e As System.EventArgs) Handles cbChooseImageFile.Click
10:     On Error GoTo L0
20:     OFD.Filter = "GIF Image (*.gif)|*.gif|JPEG Image (*.jpg)|*.jpg|PNG Image (*.png)|*.png|All Image Files|*.gif;*.jpg;*.png"
30:     OFD.FilterIndex = 3
40:     If OFD.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The path is taken only when the file exists; cancelling or a missing file leaves the
            ' previous image.
            If My.Computer.FileSystem.FileExists(OFD.FileName) Then
50:             tbImagePath.Text = OFD.FileName
                ' logo previews the chosen image by loading it from the path.
                logo.ImageLocation = tbImagePath.Text
60:         End If
        End If
70:     Exit Sub
L0:
80:     subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmWatermark.cbChooseImageFile_Click")
    End Sub

    Private Sub cmdExit_Click(sender As System.Object, e As System.EventArgs) Handles cmdExit.Click
        ' Setting DialogResult closes the modal dialog; the caller sees Cancel and nothing is
        ' written.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Exit Sub
    End Sub

    ''' <summary>
    ''' Fires on uncheck as well as on check, so -45 is also written when the user leaves this
    ''' option. Visibility follows the state, hiding cboAngle while the preset is active.
    ''' </summary>
    Private Sub opt45Minus_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles opt45Minus.CheckedChanged
        cboAngle.Text = "-45"
        cboAngle.Visible = Not opt45Minus.Checked
    End Sub

    ''' <summary>
    ''' Follows the same pattern for no rotation, with an angle of 0.
    ''' </summary>
    Private Sub optNoRotation_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optNoRotation.CheckedChanged
        cboAngle.Text = "0"
        cboAngle.Visible = Not optNoRotation.Checked
    End Sub

    Private Sub opt45_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles opt45.CheckedChanged
        cboAngle.Text = "45"
        cboAngle.Visible = Not opt45.Checked
    End Sub

    ''' <summary>
    ''' Custom does not change the angle text. cboAngle shows whatever angle the preset handlers
    ''' wrote last, ready for the user to edit.
    ''' </summary>
    Private Sub optCustom_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optCustom.CheckedChanged
        cboAngle.Visible = optCustom.Checked
    End Sub

    ''' <summary>
    ''' Size and opacity lists hold only positive numbers, so they use the numeric key filter.
    ''' </summary>
    Private Sub cboSize_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles cboSize.KeyPress
        AllowOnlyNumericInTextBox(e.KeyChar)
    End Sub

    ''' <summary>
    ''' The angle list runs from -180 to 180, so this box uses the filter routine that also admits a
    ''' minus sign.
    ''' </summary>
    Private Sub cboAngle_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles cboAngle.KeyPress
        AllowOnlyNumericAndMinusInTextBox(e.KeyChar)
    End Sub

    Private Sub cboOpacity_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles cboOpacity.KeyPress
        AllowOnlyNumericInTextBox(e.KeyChar)
    End Sub

    Private Sub cboOpacityImage_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles cboOpacityImage.KeyPress
        AllowOnlyNumericInTextBox(e.KeyChar)
    End Sub

    ''' <summary>
    ''' Each color button repaints tlpColor with its own BackColor when it becomes checked, so the
    ''' swatch shows the current choice. Unchecking does nothing, and the newly checked button's
    ''' handler does the repaint.
    ''' </summary>
    Private Sub optBLACK_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optBLACK.CheckedChanged
        If optBLACK.Checked Then tlpColor.BackColor = optBLACK.BackColor
    End Sub

    Private Sub optBLUE_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optBLUE.CheckedChanged
        If optBLUE.Checked Then tlpColor.BackColor = optBLUE.BackColor
    End Sub

    Private Sub optCYAN_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optCYAN.CheckedChanged
        If optCYAN.Checked Then tlpColor.BackColor = optCYAN.BackColor
    End Sub

    Private Sub optDARK_GRAY_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optDARK_GRAY.CheckedChanged
        If optDARK_GRAY.Checked Then tlpColor.BackColor = optDARK_GRAY.BackColor
    End Sub

    Private Sub optGRAY_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optGRAY.CheckedChanged
        If optGRAY.Checked Then tlpColor.BackColor = optGRAY.BackColor
    End Sub

    Private Sub optGREEN_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optGREEN.CheckedChanged
        If optGREEN.Checked Then tlpColor.BackColor = optGREEN.BackColor
    End Sub

    Private Sub optLIGHT_GRAY_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optLIGHT_GRAY.CheckedChanged
        If optLIGHT_GRAY.Checked Then tlpColor.BackColor = optLIGHT_GRAY.BackColor
    End Sub

    Private Sub optMAGENTA_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optMAGENTA.CheckedChanged
        If optMAGENTA.Checked Then tlpColor.BackColor = optMAGENTA.BackColor
    End Sub

    Private Sub optORANGE_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optORANGE.CheckedChanged
        If optORANGE.Checked Then tlpColor.BackColor = optORANGE.BackColor
    End Sub

    Private Sub optPINK_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optPINK.CheckedChanged
        If optPINK.Checked Then tlpColor.BackColor = optPINK.BackColor
    End Sub

    Private Sub optRED_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optRED.CheckedChanged
        If optRED.Checked Then tlpColor.BackColor = optRED.BackColor
    End Sub

    Private Sub optWHITE_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optWHITE.CheckedChanged
        If optWHITE.Checked Then tlpColor.BackColor = optWHITE.BackColor
    End Sub

    Private Sub optYELLOW_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optYELLOW.CheckedChanged
        If optYELLOW.Checked Then tlpColor.BackColor = optYELLOW.BackColor
    End Sub

    ''' <summary>
    ''' Typed or picked opacity moves the slider. Text that CInt cannot convert, or a value the
    ''' slider rejects, raises an error that On Error Resume Next skips and Err.Clear discards,
    ''' leaving the slider where it was.
    ''' </summary>
    Private Sub cboOpacity_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboOpacity.SelectedIndexChanged
        On Error Resume Next
        tbOpacity.Value = CInt(cboOpacity.Text)
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Does the same for the image opacity pair.
    ''' </summary>
    Private Sub cboOpacityImage_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboOpacityImage.SelectedIndexChanged
        On Error Resume Next
        tbOpacityImage.Value = CInt(cboOpacityImage.Text)
        Err.Clear()
    End Sub
End Class
