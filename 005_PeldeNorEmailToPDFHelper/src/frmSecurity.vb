''' <summary>
''' Lets the user create or edit a named PDF security template stored as a ".sprofile" XML file in
''' the templates folder. The caller sets TemplateNameToEdit before showing the form. On load, an
''' existing file with that name is read through mTemplatesSecurity.LoadTemplateSecurity into the
''' controls and the name box is locked; otherwise every control is reset to off. Save validates the
''' inputs, backs up and deletes any existing file, writes fresh XML through SaveSecurityTemplate,
''' and restores the backup if no file appears. The two checkboxes keep their dependent controls
''' enabled or disabled, and runtime errors go to the global handler with the line label from Erl.
''' </summary>
Public Class frmSecurity
    ''' <summary>
    ''' Filled only when Load finds an existing template. SaveSecurityTemplate builds its own local
    ''' of the same name, so this field is never written back.
    ''' </summary>
    Private PDFSecurity As mSecurityWatermark.sPDFSecurity
    ''' <summary>
    ''' Load reads this to locate the file. cmdSave_Click overwrites it with the trimmed name, so
    ''' after DialogResult.OK the caller can read the name that was actually saved.
    ''' </summary>
    Public TemplateNameToEdit As String = ""

    ''' <summary>
    ''' Checks run in order, and the first one that fails shows its message and exits with the
    ''' dialog still open. The equality test trims both passwords, so an open password "abc" and a
    ''' permissions password " abc " are rejected as identical. This happens even when restriction
    ''' is unchecked.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
10:     On Error GoTo HandleError

20:     If Trim(tbTemplateName.Text) = "" Then
30:         Me.lblWarning.Text = "Enter a template name to continue!"
40:         Exit Sub
        End If

60:     If Trim(tbOpenPassword.Text) = "" And chkRequireOpenPassword.Checked = True Then
70:         Me.lblWarning.Text = "Document Open Password cannot be empty!"
80:         Exit Sub
        End If

100:    If Trim(tbPermissionsPassword.Text) = "" And chkRestrictPDF.Checked = True Then
110:        Me.lblWarning.Text = "Permissions Password cannot be empty!"
120:        Exit Sub
        End If

140:    If Trim(tbOpenPassword.Text) <> "" Then
150:        If Trim(tbOpenPassword.Text) = Trim(tbPermissionsPassword.Text) Then
160:            Me.lblWarning.Text = "The Document Open Password and Permissions Password cannot be the same!"
170:            Exit Sub
            End If
190:
        End If

200:    Dim TemplateFilename As String = ""
210:    Me.TemplateNameToEdit = Trim(tbTemplateName.Text)
220:    TemplateFilename = mFileHandling.fncClearEndSlash(mTemplates.GetTemplatesFolder) & "\" & Me.TemplateNameToEdit & ".sprofile"
        ' Stays Nothing when no earlier file exists, so a failed first save has nothing to
        ' restore.
        Dim OldTemplateBytes As Byte() = Nothing

230:    If My.Computer.FileSystem.FileExists(TemplateFilename) = True Then
            ' The old bytes are read before the delete because the file must be gone for the
            ' existence check after saving to mean anything.
            OldTemplateBytes = My.Computer.FileSystem.ReadAllBytes(TemplateFilename)
240:        My.Computer.FileSystem.DeleteFile(TemplateFilename)
250:
        End If

260:    Me.SaveSecurityTemplate(TemplateFilename)
        ' SaveSecurityTemplate reports its errors to the global handler instead of raising them,
        ' so a missing file is the only signal here that writing failed.
        If My.Computer.FileSystem.FileExists(TemplateFilename) = False Then
            ' The append argument False makes the restore replace the file completely with the
            ' previous contents.
            If OldTemplateBytes IsNot Nothing Then My.Computer.FileSystem.WriteAllBytes(TemplateFilename, OldTemplateBytes, False)
            Me.lblWarning.Text = "The template could not be saved!"
            ' DialogResult is left unset, so the form stays open and the user can correct the
            ' input and retry.
            Exit Sub
        End If

270:    DialogResult = DialogResult.OK
280:    Exit Sub

' Any runtime error in this handler lands here with DialogResult unset. For example, a failed
' delete is reported with Erl 240.
HandleError:
290:    mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmSecurity.cmdSave_Click")
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        ' Setting DialogResult closes the modal form without touching any file.
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    ''' <summary>
    ''' Also fires when Load or LoadSettingsFromParameters sets Checked in code, but only if the
    ''' value actually changes.
    ''' </summary>
    Private Sub chkRequireOpenPassword_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRequireOpenPassword.CheckedChanged
        OpenPasswordControls(chkRequireOpenPassword.Checked)
    End Sub
    ''' <summary>
    ''' Only toggles Enabled; any text left in tbOpenPassword is kept and is still written by
    ''' SaveSecurityTemplate while disabled.
    ''' </summary>
    Private Sub OpenPasswordControls(ByVal blnEnable As Boolean)
        Me.tbOpenPassword.Enabled = blnEnable
        Me.lblOpenPassword.Enabled = blnEnable
        Me.lblOpenPasswordInfo.Enabled = blnEnable
        Me.pb1.Enabled = blnEnable

    End Sub
    ''' <summary>
    ''' Keeps the permissions group in step with the restriction checkbox.
    ''' </summary>
    Private Sub chkRestrictPDF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRestrictPDF.CheckedChanged
        MasterPasswordControls(chkRestrictPDF.Checked)
    End Sub
    ''' <summary>
    ''' Disables the permissions password and every permission checkbox together. Their checked
    ''' states are kept and still saved.
    ''' </summary>
    Private Sub MasterPasswordControls(ByVal blnEnable As Boolean)
        Me.lblPermissionsPassword.Enabled = blnEnable
        Me.lblPermissionsPasswordInfo.Enabled = blnEnable
        Me.chkAllowPrinting.Enabled = blnEnable
        Me.chkAllowChanges.Enabled = blnEnable
        Me.chkAllowCopy.Enabled = blnEnable
        Me.tbPermissionsPassword.Enabled = blnEnable
        Me.chkAllowQualityPrint.Enabled = blnEnable
        Me.pb2.Enabled = blnEnable
        Me.chkAllowAnnotation.Enabled = blnEnable
        Me.chkAllowAssembly.Enabled = blnEnable
        Me.chkAllowAccessibility.Enabled = blnEnable
        Me.chkAllowFormFilling.Enabled = blnEnable

    End Sub
    ''' <summary>
    ''' Branches on whether the template file already exists. Existing templates become read-only by
    ''' name so that saving cannot rename them, while new ones start from defaults.
    ''' </summary>
    Private Sub frmSecurity_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
10:     On Error GoTo HandleError

20:     PanelCurrentTemplate.Visible = True
30:     tbTemplateName.Text = Me.TemplateNameToEdit

40:     Dim fTemplateFullPath As String = ""
50:     fTemplateFullPath = mFileHandling.fncClearEndSlash(mTemplates.GetTemplatesFolder) & "\" & Me.TemplateNameToEdit & ".sprofile"
60:     If My.Computer.FileSystem.FileExists(fTemplateFullPath) = True Then
70:         tbTemplateName.ReadOnly = True
80:         tbTemplateName.BackColor = SystemColors.Info
90:         lblSecurity.Text = "Edit Security"
100:        Me.PDFSecurity = mTemplatesSecurity.LoadTemplateSecurity(fTemplateFullPath)
110:        chkRequireOpenPassword.Checked = PDFSecurity.blnOpenPassword
120:        tbOpenPassword.Text = PDFSecurity.strOpenPassword
130:        chkRestrictPDF.Checked = PDFSecurity.blnPermissionsPassword
140:        tbPermissionsPassword.Text = PDFSecurity.strPermissionsPassword
150:        chkAllowPrinting.Checked = PDFSecurity.blnAllowPrinting
            ' Quality printing is read and saved next to plain printing, matching the QUALITYPRINT
            ' element that follows PRINTING in the XML.
            chkAllowQualityPrint.Checked = PDFSecurity.blnAllowQualityPrint
160:        chkAllowChanges.Checked = PDFSecurity.blnAllowChanges
170:        chkAllowCopy.Checked = PDFSecurity.blnAllowCopy
180:        chkAllowAnnotation.Checked = PDFSecurity.blnAllowAnnotation
190:        chkAllowAssembly.Checked = PDFSecurity.blnAllowAssembly
200:        chkAllowAccessibility.Checked = PDFSecurity.blnAllowAccessibility
210:        chkAllowFormFilling.Checked = PDFSecurity.blnAllowFormFilling

220:        OpenPasswordControls(chkRequireOpenPassword.Checked)
230:        MasterPasswordControls(chkRestrictPDF.Checked)
240:
        Else
250:        lblSecurity.Text = "New Security"
260:        LoadDefaultparametersToControls()
270:
        End If
280:    tbTemplateName.Focus()

290:    Exit Sub

' Errors during load are reported and the form still opens with whatever controls were filled
' before the failure.
HandleError:
300:    mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmSecurity.frmSecurity_Load")
    End Sub

    ''' <summary>
    ''' Clears both passwords and turns every flag off, so a new template grants no permissions
    ''' until the user ticks them.
    ''' </summary>
    Private Sub LoadDefaultparametersToControls()
10:     On Error GoTo HandleError

20:     Me.chkRequireOpenPassword.Checked = False
30:     Me.tbOpenPassword.Text = ""

40:     Me.chkRestrictPDF.Checked = False
50:     Me.tbPermissionsPassword.Text = ""

60:     Me.chkAllowPrinting.Checked = False
        ' Quality printing also defaults to off, the same as printing.
        Me.chkAllowQualityPrint.Checked = False
70:     Me.chkAllowChanges.Checked = False
80:     Me.chkAllowCopy.Checked = False
90:     Me.chkAllowAnnotation.Checked = False
100:    Me.chkAllowAssembly.Checked = False
110:    Me.chkAllowAccessibility.Checked = False
120:    Me.chkAllowFormFilling.Checked = False

        ' These are called directly because setting Checked to a value it already holds raises no
        ' CheckedChanged event, which would leave the controls in their designer state.
        OpenPasswordControls(chkRequireOpenPassword.Checked)
        MasterPasswordControls(chkRestrictPDF.Checked)

130:    Exit Sub

' Reports under the name "frmSecurity_LoadDefaultparametersToControls", with an underscore where
' the other handlers use a dot.
HandleError:
140:    mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmSecurity_LoadDefaultparametersToControls")
    End Sub

    ''' <summary>
    ''' Copies the controls into a struct, then writes an XML declaration and an F2PDF root with one
    ''' child element per setting in a fixed order. Each boolean is written as CStr(CInt(value)), so
    ''' True becomes "-1" and False becomes "0". Both passwords are stored untrimmed, exactly as
    ''' typed.
    ''' </summary>
    Private Sub SaveSecurityTemplate(strTemplateFile As String)
10:     On Error GoTo HandleError
20:     Dim xmlDoc As Xml.XmlDocument = New Xml.XmlDocument()
30:     Dim xmlDocumentElement As Xml.XmlElement
40:     Dim ParentNodeElement As Xml.XmlElement

50:     Dim PDFSecurity As mSecurityWatermark.sPDFSecurity
        ' This local hides the form's field of the same name, so the loaded template is not reused
        ' here.
        PDFSecurity = New mSecurityWatermark.sPDFSecurity

60:     PDFSecurity.blnOpenPassword = Me.chkRequireOpenPassword.Checked
70:     PDFSecurity.strOpenPassword = Me.tbOpenPassword.Text
80:     PDFSecurity.blnPermissionsPassword = Me.chkRestrictPDF.Checked
90:     PDFSecurity.strPermissionsPassword = Me.tbPermissionsPassword.Text
100:    PDFSecurity.blnAllowPrinting = Me.chkAllowPrinting.Checked
        ' QUALITYPRINT is written right after PRINTING, and its line labels 3101 to 3301 keep each
        ' Erl value distinct.
        PDFSecurity.blnAllowQualityPrint = Me.chkAllowQualityPrint.Checked
110:    PDFSecurity.blnAllowChanges = Me.chkAllowChanges.Checked
120:    PDFSecurity.blnAllowCopy = Me.chkAllowCopy.Checked
130:    PDFSecurity.blnAllowAnnotation = Me.chkAllowAnnotation.Checked
140:    PDFSecurity.blnAllowAssembly = Me.chkAllowAssembly.Checked
150:    PDFSecurity.blnAllowAccessibility = Me.chkAllowAccessibility.Checked
160:    PDFSecurity.blnAllowFormFilling = Me.chkAllowFormFilling.Checked

170:    xmlDoc.AppendChild(xmlDoc.CreateProcessingInstruction("xml", "version=""1.0"""))

180:    xmlDocumentElement = xmlDoc.CreateElement("F2PDF")

190:    ParentNodeElement = xmlDoc.CreateElement("ENABLEREADPASSWORD")
200:    ParentNodeElement.InnerText = CStr(CInt(PDFSecurity.blnOpenPassword))
210:    xmlDocumentElement.AppendChild(ParentNodeElement)
220:    ParentNodeElement = xmlDoc.CreateElement("READPASSWORD")
230:    ParentNodeElement.InnerText = PDFSecurity.strOpenPassword
240:    xmlDocumentElement.AppendChild(ParentNodeElement)

250:    ParentNodeElement = xmlDoc.CreateElement("ENABLERESTRICTION")
260:    ParentNodeElement.InnerText = CStr(CInt(PDFSecurity.blnPermissionsPassword))
270:    xmlDocumentElement.AppendChild(ParentNodeElement)
280:    ParentNodeElement = xmlDoc.CreateElement("EDITPASSWORD")
290:    ParentNodeElement.InnerText = PDFSecurity.strPermissionsPassword
300:    xmlDocumentElement.AppendChild(ParentNodeElement)

310:    ParentNodeElement = xmlDoc.CreateElement("PRINTING")
320:    ParentNodeElement.InnerText = CStr(CInt(PDFSecurity.blnAllowPrinting))
330:    xmlDocumentElement.AppendChild(ParentNodeElement)
3101:   ParentNodeElement = xmlDoc.CreateElement("QUALITYPRINT")
3201:   ParentNodeElement.InnerText = CStr(CInt(PDFSecurity.blnAllowQualityPrint))
3301:   xmlDocumentElement.AppendChild(ParentNodeElement)

340:    ParentNodeElement = xmlDoc.CreateElement("CHANGES")
350:    ParentNodeElement.InnerText = CStr(CInt(PDFSecurity.blnAllowChanges))
360:    xmlDocumentElement.AppendChild(ParentNodeElement)
370:    ParentNodeElement = xmlDoc.CreateElement("COPYING")
380:    ParentNodeElement.InnerText = CStr(CInt(PDFSecurity.blnAllowCopy))
390:    xmlDocumentElement.AppendChild(ParentNodeElement)
400:    ParentNodeElement = xmlDoc.CreateElement("ANNOTATIONS")
410:    ParentNodeElement.InnerText = CStr(CInt(PDFSecurity.blnAllowAnnotation))
420:    xmlDocumentElement.AppendChild(ParentNodeElement)
430:    ParentNodeElement = xmlDoc.CreateElement("ASSEMBLY")
440:    ParentNodeElement.InnerText = CStr(CInt(PDFSecurity.blnAllowAssembly))
450:    xmlDocumentElement.AppendChild(ParentNodeElement)
460:    ParentNodeElement = xmlDoc.CreateElement("ACCESSIBILITY")
470:    ParentNodeElement.InnerText = CStr(CInt(PDFSecurity.blnAllowAccessibility))
480:    xmlDocumentElement.AppendChild(ParentNodeElement)
490:    ParentNodeElement = xmlDoc.CreateElement("FORMS")
500:    ParentNodeElement.InnerText = CStr(CInt(PDFSecurity.blnAllowFormFilling))
510:    xmlDocumentElement.AppendChild(ParentNodeElement)

520:    xmlDoc.AppendChild(xmlDocumentElement)

530:    xmlDoc.Save(strTemplateFile)
540:    Exit Sub

' Errors are reported here but not raised again. cmdSave_Click detects the failure only by
' checking whether the target file exists afterwards.
HandleError:
550:    mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmSecurity.SaveTemplate")
    End Sub

    ''' <summary>
    ''' Applies a supplied struct to the controls with the same field-to-control mapping as Load,
    ''' then syncs both control groups.
    ''' </summary>
    Private Sub LoadSettingsFromParameters(PDFSecurity As mSecurityWatermark.sPDFSecurity)
        ' Any error while filling the controls jumps to the handler below, leaving the controls
        ' filled only up to the failing step.
        On Error GoTo HandleError
20:
30:     Me.chkRequireOpenPassword.Checked = PDFSecurity.blnOpenPassword
40:     Me.tbOpenPassword.Text = PDFSecurity.strOpenPassword
50:     Me.chkRestrictPDF.Checked = PDFSecurity.blnPermissionsPassword
60:     Me.tbPermissionsPassword.Text = PDFSecurity.strPermissionsPassword
70:     Me.chkAllowPrinting.Checked = PDFSecurity.blnAllowPrinting
        ' Quality printing is restored along with the other permission flags.
        Me.chkAllowQualityPrint.Checked = PDFSecurity.blnAllowQualityPrint
80:     Me.chkAllowChanges.Checked = PDFSecurity.blnAllowChanges
90:     Me.chkAllowCopy.Checked = PDFSecurity.blnAllowCopy
100:    Me.chkAllowAnnotation.Checked = PDFSecurity.blnAllowAnnotation
110:    Me.chkAllowAssembly.Checked = PDFSecurity.blnAllowAssembly
120:    Me.chkAllowAccessibility.Checked = PDFSecurity.blnAllowAccessibility
130:    Me.chkAllowFormFilling.Checked = PDFSecurity.blnAllowFormFilling
140:
150:    OpenPasswordControls(chkRequireOpenPassword.Checked)
160:    MasterPasswordControls(chkRestrictPDF.Checked)

600:    Exit Sub

' Failures are reported with label 610 under this method's name.
HandleError:
610:    mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmSecurity.LoadSettingsFromParameters")
    End Sub
End Class
