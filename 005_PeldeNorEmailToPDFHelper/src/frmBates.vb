''' <summary>
''' Lets the user create or edit a Bates stamp profile: the text, numbering, font and placement
''' settings stored as an XML ".bprofile" file in the templates folder. The caller sets
''' TemplateNameToEdit before showing the form. Load then opens that profile in edit mode if its
''' file exists, or fills in defaults for a new one. Save checks the input and has SaveTemplateBates
''' write a temporary file, which signals failure through blnSaveFailed. It then replaces the
''' profile file and, if the user confirmed a counter reset, stores the new counter under the
''' registry entry "BATES_" plus the profile name.
''' </summary>
Public Class frmBates
    ''' <summary>
    ''' Profile read from disk in Load, assigned only when the profile file exists; its
    ''' BatesTemplateName forms the registry entry name read in Load and written in cmdSave_Click.
    ''' </summary>
    Private PDFBates As sPDFBates
    ''' <summary>
    ''' Load builds the profile path from this name, so it must be set before the form loads;
    ''' cmdSave_Click then overwrites it with the trimmed name from the text box.
    ''' </summary>
    Public TemplateNameToEdit As String = ""
    ''' <summary>
    ''' Set only by cbResetCounter_Click after the user confirms, and read by cmdSave_Click to
    ''' decide whether the registry counter is written.
    ''' </summary>
    Public blnResetCounter As Boolean = False
    ''' <summary>
    ''' Set when the last call to SaveTemplateBates could not write its file.
    ''' </summary>
    Private blnSaveFailed As Boolean = False
    ''' <summary>
    ''' Set by the settings dialogs that open the editor. The editor always saves the profile to
    ''' its file, so the flag changes nothing here.
    ''' </summary>
    Public blnSettingsMode As Boolean = False
    ''' <summary>
    ''' Saving under an existing profile name replaces its file, because the old file is deleted
    ''' before the newly written one is moved into place. Only an exact "0" start number is
    ''' rejected here. A pending counter reset is written at this point, so Cancel discards it.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
10:     On Error GoTo PROC_ERR

30:     lblProfileName.ForeColor = System.Drawing.Color.Black
40:     lblStart.ForeColor = System.Drawing.Color.Black

50:     If Trim(tbTemplateName.Text) = "" Then
60:         lblWarning.Text = "Enter a profile name to continue!"
70:         lblProfileName.ForeColor = System.Drawing.Color.Red
80:         Exit Sub
        End If

100:    If Trim(tbStart.Text) = "0" Then
110:        lblWarning.Text = "Start number should be greater than zero (0)"
120:        lblStart.ForeColor = System.Drawing.Color.Red
130:        Exit Sub
        End If

150:    Dim strTemplateFile As String = ""

160:    TemplateNameToEdit = Trim(tbTemplateName.Text)
170:    strTemplateFile = fncClearEndSlash(GetTemplatesFolder) & "\" & TemplateNameToEdit & ".bprofile"

175:    SaveTemplateBates(strTemplateFile & ".tmp")
176:    If blnSaveFailed Then Exit Sub

180:    If My.Computer.FileSystem.FileExists(strTemplateFile) Then
190:        My.Computer.FileSystem.DeleteFile(strTemplateFile)
200:    End If

210:    My.Computer.FileSystem.MoveFile(strTemplateFile & ".tmp", strTemplateFile, True)

220:    If blnResetCounter Then
230:        WriteSettingToRegistry("", "BATES_" & PDFBates.BatesTemplateName, CInt(tbStart.Text) - 1)
240:    End If

250:    DialogResult = Windows.Forms.DialogResult.OK
260:    Exit Sub

' A failure while deleting, moving or writing the registry lands here before DialogResult is set,
' so the dialog does not close with OK.
PROC_ERR:

270:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "frmBates.cmdSave_Click")
    End Sub

    ''' <summary>
    ''' Copies the control values into a new sPDFBates record, then writes them under a BATES root
    ''' as DIGITS, START, PREFIX, SUFFIX, FONT, SIZE and PLACEMENT elements, in that order.
    ''' Placement is chosen from the first checked of the six option buttons; if none is checked,
    ''' the record's default value is written. The flag is cleared first, so a failure from an
    ''' earlier call does not block this save.
    ''' </summary>
    Public Sub SaveTemplateBates(ByVal strTemplateFile As String)
10:     On Error GoTo PROC_ERR

15:     blnSaveFailed = False
20:     Dim dBates As New System.Xml.XmlDocument
30:     Dim rootNode, newNode As System.Xml.XmlElement
        'Header walking through all Bates settings

40:     Dim TemplateRecord As sPDFBates

50:     TemplateRecord = New sPDFBates

80:     TemplateRecord.batesDigits = tbDigits.Text
90:     TemplateRecord.batesStartAt = tbStart.Text
100:    TemplateRecord.batesPrefix = tbPrefix.Text
110:    TemplateRecord.batesSuffix = tbSuffix.Text
130:    TemplateRecord.FontName = cboFonts.Text
140:    TemplateRecord.batesFontSize = cboSize.Text
160:    If optTopLeft.Checked Then
170:        TemplateRecord.batesPlacement = enBatesPlacement.TopLeft
180:    ElseIf optTopMiddle.Checked Then
190:        TemplateRecord.batesPlacement = enBatesPlacement.TopCenter
200:    ElseIf optTopRight.Checked Then
210:        TemplateRecord.batesPlacement = enBatesPlacement.TopRight
220:    ElseIf optBottomLeft.Checked Then
230:        TemplateRecord.batesPlacement = enBatesPlacement.BottomLeft
240:    ElseIf optBottomMiddle.Checked Then
250:        TemplateRecord.batesPlacement = enBatesPlacement.BottomCenter
260:    ElseIf optBottomRight.Checked Then
270:        TemplateRecord.batesPlacement = enBatesPlacement.BottomRight
320:    End If

        'Put Starting Processing Instruction   
340:    dBates.AppendChild(dBates.CreateProcessingInstruction("xml", "version=""1.0"""))

        'Begin Preparing Document for Writing 
350:    rootNode = dBates.CreateElement("BATES")

360:    newNode = dBates.CreateElement("DIGITS")
370:    newNode.InnerText = TemplateRecord.batesDigits
380:    rootNode.AppendChild(newNode)

390:    newNode = dBates.CreateElement("START")
400:    newNode.InnerText = TemplateRecord.batesStartAt
410:    rootNode.AppendChild(newNode)

420:    newNode = dBates.CreateElement("PREFIX")
430:    newNode.InnerText = TemplateRecord.batesPrefix
440:    rootNode.AppendChild(newNode)

450:    newNode = dBates.CreateElement("SUFFIX")
460:    newNode.InnerText = TemplateRecord.batesSuffix
470:    rootNode.AppendChild(newNode)

480:    newNode = dBates.CreateElement("FONT")
490:    newNode.InnerText = TemplateRecord.FontName
500:    rootNode.AppendChild(newNode)

510:    newNode = dBates.CreateElement("SIZE")
520:    newNode.InnerText = TemplateRecord.batesFontSize
530:    rootNode.AppendChild(newNode)


570:    newNode = dBates.CreateElement("PLACEMENT")
580:    newNode.InnerText = TemplateRecord.batesPlacement
590:    rootNode.AppendChild(newNode)


        'Final Step - Add Root Node To Document 
600:    dBates.AppendChild(rootNode)
        'Finally, write document 
610:    dBates.Save(strTemplateFile)
620:    Exit Sub

' Any error while building or saving the XML sets the flag, so cmdSave_Click stops before it
' deletes the existing profile file.
PROC_ERR:

625:    blnSaveFailed = True
630:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "frmBates.SaveTemplate")

    End Sub


    ''' <summary>
    ''' Fills the font list with three names and the size list with 8 through 18 (eleven entries).
    ''' The presence of the profile file decides the mode. In edit mode the name box is made
    ''' read-only, so a save writes back to the same file. The counter group is shown with the
    ''' registry value passed through fNZ as an integer.
    ''' </summary>
    Private Sub frmBates_Load(sender As Object, e As EventArgs) Handles MyBase.Load
10:     On Error GoTo PROC_ERR

        ' Full path of the profile file; whether it exists is the only test between edit and new
        ' mode.
        Dim strFullPath As String


20:     With cboFonts.Items
30:         .Add("Courier")
40:         .Add("Helvetica")
50:         .Add("Times Roman")
60:     End With

70:     With cboSize.Items
80:         For i As Integer = 8 To 18
90:             .Add(i)
100:        Next
110:    End With

120:    PanelCurrentTemplate.Visible = True
130:    strFullPath = ""

140:    strFullPath = fncClearEndSlash(GetTemplatesFolder) & "\" & TemplateNameToEdit & ".bprofile"

150:    tbTemplateName.Text = TemplateNameToEdit


160:    If My.Computer.FileSystem.FileExists(strFullPath) Then

170:        tbTemplateName.ReadOnly = True
180:        tbTemplateName.BackColor = Drawing.SystemColors.Info

190:        lblBates.Text = "Edit Bates"

200:        PDFBates = LoadTemplateBates(strFullPath)

210:        gpCounter.Visible = True
220:        tbCounter.Text = fNZ(ReadSettingFromRegistry("", "BATES_" & PDFBates.BatesTemplateName, ""), vbInteger)

230:        tbDigits.Text = PDFBates.batesDigits
240:        tbStart.Text = PDFBates.batesStartAt

250:        tbPrefix.Text = PDFBates.batesPrefix
260:        tbSuffix.Text = PDFBates.batesSuffix
270:        cboFonts.Text = PDFBates.FontName
280:        cboSize.Text = PDFBates.batesFontSize

300:        Select Case PDFBates.batesPlacement
                ' A stored placement that matches none of these six cases leaves every option
                ' button as the designer set it, because this code checks none of them.
                Case enBatesPlacement.TopLeft
310:                optTopLeft.Checked = True

320:            Case enBatesPlacement.TopCenter
330:                optTopMiddle.Checked = True
340:            Case enBatesPlacement.TopRight
350:                optTopRight.Checked = True
360:            Case enBatesPlacement.BottomLeft
370:                optBottomLeft.Checked = True

380:            Case enBatesPlacement.BottomCenter
390:                optBottomMiddle.Checked = True
400:            Case enBatesPlacement.BottomRight
410:                optBottomRight.Checked = True
460:        End Select
470:    Else
480:        lblBates.Text = "New Bates"
490:        LoadDefaultparametersToControls()
500:    End If


520:    tbTemplateName.Focus()


530:    Exit Sub

' An error skips the remaining steps, so controls filled before the failing step keep their loaded
' values and later ones keep their previous values.
PROC_ERR:
540:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "frmBates_Load")

    End Sub

    ''' <summary>
    ''' Defaults for a new profile: Helvetica at size 10, top middle, 4 digits, starting at 1. The
    ''' counter group is hidden because a profile with no file yet has no stored counter to show.
    ''' </summary>
    Private Sub LoadDefaultparametersToControls()
10:     On Error GoTo PROC_ERR

20:     cboFonts.Text = "Helvetica"
30:     tbPrefix.Text = "COMPANY_"
40:     tbSuffix.Text = "_FILE"
50:     cboSize.Text = "10"
60:     optTopMiddle.Checked = True
70:     tbDigits.Text = "4"
80:     tbStart.Text = "1"
90:     gpCounter.Visible = False
100:    tbCounter.Text = ""

110:    Exit Sub

PROC_ERR:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "frmBates_LoadDefaultparametersToControls")
    End Sub

    ''' <summary>
    ''' Closes the dialog without writing the profile file or the registry counter.
    ''' </summary>
    Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub


    ''' <summary>
    ''' The size combo accepts typed keys only through AllowOnlyNumericInTextBox; the font combo has
    ''' no such filter.
    ''' </summary>
    Private Sub cboSize_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboSize.KeyPress
        AllowOnlyNumericInTextBox(e.KeyChar)
    End Sub

    ''' <summary>
    ''' Start At uses the same key filter as the size, digits and counter boxes.
    ''' </summary>
    Private Sub tbStart_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbStart.KeyPress
        AllowOnlyNumericInTextBox(e.KeyChar)
    End Sub

    ''' <summary>
    ''' Number of digits uses the same key filter.
    ''' </summary>
    Private Sub tbDigits_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbDigits.KeyPress
        AllowOnlyNumericInTextBox(e.KeyChar)
    End Sub

    ''' <summary>
    ''' Asks for confirmation only while no reset is pending; once confirmed, later clicks do
    ''' nothing. On Yes the counter box shows Start At minus one; for example, Start At 100 shows
    ''' 99. cmdSave_Click recomputes that value from tbStart at save time, so changing Start At
    ''' after confirming changes the value written but not the number shown.
    ''' </summary>
    Private Sub cbResetCounter_Click(sender As Object, e As EventArgs) Handles cbResetCounter.Click

10:     On Error GoTo PROC_ERR

20:     If Not blnResetCounter Then
30:         Dim msg As MsgBoxResult = MsgBox("Are you sure you want to reset the current counter of this profile to the specified Start At value?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Email to PDF for Outlook")

40:         If msg = vbYes Then
50:             blnResetCounter = True
60:             tbCounter.Text = fNZ(tbStart.Text, vbInteger) - 1
70:         End If
80:     End If
90:     Exit Sub

' A failure here leaves blnResetCounter as it was before the failing step.
PROC_ERR:

100:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "frmBates.cbResetCounter_Click")

    End Sub

    ''' <summary>
    ''' The counter box uses the same key filter as the other numeric fields.
    ''' </summary>
    Private Sub tbCounter_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbCounter.KeyPress
        AllowOnlyNumericInTextBox(e.KeyChar)
    End Sub
End Class
