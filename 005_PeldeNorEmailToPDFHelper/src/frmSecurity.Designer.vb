<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSecurity
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSecurity))
        Me.lblOpenPassword = New System.Windows.Forms.Label()
        Me.lblSecurity = New System.Windows.Forms.Label()
        Me.chkRequireOpenPassword = New System.Windows.Forms.CheckBox()
        Me.tbOpenPassword = New System.Windows.Forms.TextBox()
        Me.gbOpen = New System.Windows.Forms.GroupBox()
        Me.pb1 = New System.Windows.Forms.PictureBox()
        Me.lblOpenPasswordInfo = New System.Windows.Forms.Label()
        Me.gbPermissions = New System.Windows.Forms.GroupBox()
        Me.chkAllowQualityPrint = New System.Windows.Forms.CheckBox()
        Me.chkAllowFormFilling = New System.Windows.Forms.CheckBox()
        Me.chkAllowAccessibility = New System.Windows.Forms.CheckBox()
        Me.chkAllowAssembly = New System.Windows.Forms.CheckBox()
        Me.chkAllowAnnotation = New System.Windows.Forms.CheckBox()
        Me.pb2 = New System.Windows.Forms.PictureBox()
        Me.chkAllowCopy = New System.Windows.Forms.CheckBox()
        Me.chkAllowChanges = New System.Windows.Forms.CheckBox()
        Me.chkAllowPrinting = New System.Windows.Forms.CheckBox()
        Me.lblPermissionsPasswordInfo = New System.Windows.Forms.Label()
        Me.chkRestrictPDF = New System.Windows.Forms.CheckBox()
        Me.tbPermissionsPassword = New System.Windows.Forms.TextBox()
        Me.lblPermissionsPassword = New System.Windows.Forms.Label()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.il16 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PanelCurrentTemplate = New System.Windows.Forms.Panel()
        Me.tbTemplateName = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.gbOpen.SuspendLayout()
        CType(Me.pb1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbPermissions.SuspendLayout()
        CType(Me.pb2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCurrentTemplate.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblOpenPassword
        '
        Me.lblOpenPassword.Location = New System.Drawing.Point(6, 48)
        Me.lblOpenPassword.Name = "lblOpenPassword"
        Me.lblOpenPassword.Size = New System.Drawing.Size(166, 13)
        Me.lblOpenPassword.TabIndex = 1
        Me.lblOpenPassword.Text = "Document Open Password:"
        Me.lblOpenPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSecurity
        '
        Me.lblSecurity.AutoEllipsis = True
        Me.lblSecurity.Font = New System.Drawing.Font("Tahoma", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSecurity.ForeColor = System.Drawing.Color.Gray
        Me.lblSecurity.Location = New System.Drawing.Point(8, 9)
        Me.lblSecurity.Name = "lblSecurity"
        Me.lblSecurity.Size = New System.Drawing.Size(476, 22)
        Me.lblSecurity.TabIndex = 0
        Me.lblSecurity.Text = "PDF Security Settings"
        '
        'chkRequireOpenPassword
        '
        Me.chkRequireOpenPassword.Location = New System.Drawing.Point(9, 19)
        Me.chkRequireOpenPassword.Name = "chkRequireOpenPassword"
        Me.chkRequireOpenPassword.Size = New System.Drawing.Size(457, 17)
        Me.chkRequireOpenPassword.TabIndex = 0
        Me.chkRequireOpenPassword.Text = "Require a password to open the document"
        Me.chkRequireOpenPassword.UseVisualStyleBackColor = True
        '
        'tbOpenPassword
        '
        Me.tbOpenPassword.Location = New System.Drawing.Point(178, 45)
        Me.tbOpenPassword.Name = "tbOpenPassword"
        Me.tbOpenPassword.Size = New System.Drawing.Size(204, 20)
        Me.tbOpenPassword.TabIndex = 2
        '
        'gbOpen
        '
        Me.gbOpen.Controls.Add(Me.pb1)
        Me.gbOpen.Controls.Add(Me.lblOpenPasswordInfo)
        Me.gbOpen.Controls.Add(Me.chkRequireOpenPassword)
        Me.gbOpen.Controls.Add(Me.tbOpenPassword)
        Me.gbOpen.Controls.Add(Me.lblOpenPassword)
        Me.gbOpen.Location = New System.Drawing.Point(11, 116)
        Me.gbOpen.Name = "gbOpen"
        Me.gbOpen.Size = New System.Drawing.Size(472, 102)
        Me.gbOpen.TabIndex = 3
        Me.gbOpen.TabStop = False
        Me.gbOpen.Text = "Document Open"
        '
        'pb1
        '
        Me.pb1.Image = CType(resources.GetObject("pb1.Image"), System.Drawing.Image)
        Me.pb1.Location = New System.Drawing.Point(79, 77)
        Me.pb1.Name = "pb1"
        Me.pb1.Size = New System.Drawing.Size(16, 16)
        Me.pb1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pb1.TabIndex = 37
        Me.pb1.TabStop = False
        '
        'lblOpenPasswordInfo
        '
        Me.lblOpenPasswordInfo.Location = New System.Drawing.Point(94, 80)
        Me.lblOpenPasswordInfo.Name = "lblOpenPasswordInfo"
        Me.lblOpenPasswordInfo.Size = New System.Drawing.Size(365, 13)
        Me.lblOpenPasswordInfo.TabIndex = 3
        Me.lblOpenPasswordInfo.Text = "This password will be required to open the PDF"
        Me.lblOpenPasswordInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbPermissions
        '
        Me.gbPermissions.Controls.Add(Me.chkAllowQualityPrint)
        Me.gbPermissions.Controls.Add(Me.chkAllowFormFilling)
        Me.gbPermissions.Controls.Add(Me.chkAllowAccessibility)
        Me.gbPermissions.Controls.Add(Me.chkAllowAssembly)
        Me.gbPermissions.Controls.Add(Me.chkAllowAnnotation)
        Me.gbPermissions.Controls.Add(Me.pb2)
        Me.gbPermissions.Controls.Add(Me.chkAllowCopy)
        Me.gbPermissions.Controls.Add(Me.chkAllowChanges)
        Me.gbPermissions.Controls.Add(Me.chkAllowPrinting)
        Me.gbPermissions.Controls.Add(Me.lblPermissionsPasswordInfo)
        Me.gbPermissions.Controls.Add(Me.chkRestrictPDF)
        Me.gbPermissions.Controls.Add(Me.tbPermissionsPassword)
        Me.gbPermissions.Controls.Add(Me.lblPermissionsPassword)
        Me.gbPermissions.Location = New System.Drawing.Point(11, 224)
        Me.gbPermissions.Name = "gbPermissions"
        Me.gbPermissions.Size = New System.Drawing.Size(472, 293)
        Me.gbPermissions.TabIndex = 4
        Me.gbPermissions.TabStop = False
        Me.gbPermissions.Text = "Permissions"
        '
        'chkAllowQualityPrint
        '
        Me.chkAllowQualityPrint.Location = New System.Drawing.Point(47, 206)
        Me.chkAllowQualityPrint.Name = "chkAllowQualityPrint"
        Me.chkAllowQualityPrint.Size = New System.Drawing.Size(410, 17)
        Me.chkAllowQualityPrint.TabIndex = 8
        Me.chkAllowQualityPrint.Text = "Allow Quality Print"
        Me.chkAllowQualityPrint.UseVisualStyleBackColor = True
        '
        'chkAllowFormFilling
        '
        Me.chkAllowFormFilling.Location = New System.Drawing.Point(47, 183)
        Me.chkAllowFormFilling.Name = "chkAllowFormFilling"
        Me.chkAllowFormFilling.Size = New System.Drawing.Size(410, 17)
        Me.chkAllowFormFilling.TabIndex = 7
        Me.chkAllowFormFilling.Text = "Allow Filling of form fields"
        Me.chkAllowFormFilling.UseVisualStyleBackColor = True
        '
        'chkAllowAccessibility
        '
        Me.chkAllowAccessibility.Location = New System.Drawing.Point(47, 160)
        Me.chkAllowAccessibility.Name = "chkAllowAccessibility"
        Me.chkAllowAccessibility.Size = New System.Drawing.Size(410, 17)
        Me.chkAllowAccessibility.TabIndex = 6
        Me.chkAllowAccessibility.Text = "Allow Content Copying for Accessbility"
        Me.chkAllowAccessibility.UseVisualStyleBackColor = True
        '
        'chkAllowAssembly
        '
        Me.chkAllowAssembly.Location = New System.Drawing.Point(47, 137)
        Me.chkAllowAssembly.Name = "chkAllowAssembly"
        Me.chkAllowAssembly.Size = New System.Drawing.Size(410, 17)
        Me.chkAllowAssembly.TabIndex = 5
        Me.chkAllowAssembly.Text = "Allow Assembly"
        Me.chkAllowAssembly.UseVisualStyleBackColor = True
        '
        'chkAllowAnnotation
        '
        Me.chkAllowAnnotation.Location = New System.Drawing.Point(47, 114)
        Me.chkAllowAnnotation.Name = "chkAllowAnnotation"
        Me.chkAllowAnnotation.Size = New System.Drawing.Size(410, 17)
        Me.chkAllowAnnotation.TabIndex = 4
        Me.chkAllowAnnotation.Text = "Allow Annotations"
        Me.chkAllowAnnotation.UseVisualStyleBackColor = True
        '
        'pb2
        '
        Me.pb2.Image = CType(resources.GetObject("pb2.Image"), System.Drawing.Image)
        Me.pb2.Location = New System.Drawing.Point(76, 264)
        Me.pb2.Name = "pb2"
        Me.pb2.Size = New System.Drawing.Size(16, 16)
        Me.pb2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pb2.TabIndex = 38
        Me.pb2.TabStop = False
        '
        'chkAllowCopy
        '
        Me.chkAllowCopy.Location = New System.Drawing.Point(47, 91)
        Me.chkAllowCopy.Name = "chkAllowCopy"
        Me.chkAllowCopy.Size = New System.Drawing.Size(410, 17)
        Me.chkAllowCopy.TabIndex = 3
        Me.chkAllowCopy.Text = "Allow Copying of Text, Images and other Contents"
        Me.chkAllowCopy.UseVisualStyleBackColor = True
        '
        'chkAllowChanges
        '
        Me.chkAllowChanges.Location = New System.Drawing.Point(47, 68)
        Me.chkAllowChanges.Name = "chkAllowChanges"
        Me.chkAllowChanges.Size = New System.Drawing.Size(410, 17)
        Me.chkAllowChanges.TabIndex = 2
        Me.chkAllowChanges.Text = "Allow Changes"
        Me.chkAllowChanges.UseVisualStyleBackColor = True
        '
        'chkAllowPrinting
        '
        Me.chkAllowPrinting.Location = New System.Drawing.Point(47, 45)
        Me.chkAllowPrinting.Name = "chkAllowPrinting"
        Me.chkAllowPrinting.Size = New System.Drawing.Size(410, 17)
        Me.chkAllowPrinting.TabIndex = 1
        Me.chkAllowPrinting.Text = "Allow Printing"
        Me.chkAllowPrinting.UseVisualStyleBackColor = True
        '
        'lblPermissionsPasswordInfo
        '
        Me.lblPermissionsPasswordInfo.Location = New System.Drawing.Point(94, 264)
        Me.lblPermissionsPasswordInfo.Name = "lblPermissionsPasswordInfo"
        Me.lblPermissionsPasswordInfo.Size = New System.Drawing.Size(369, 16)
        Me.lblPermissionsPasswordInfo.TabIndex = 11
        Me.lblPermissionsPasswordInfo.Text = "This password will be required to change Permission Settings"
        Me.lblPermissionsPasswordInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkRestrictPDF
        '
        Me.chkRestrictPDF.Location = New System.Drawing.Point(9, 19)
        Me.chkRestrictPDF.Name = "chkRestrictPDF"
        Me.chkRestrictPDF.Size = New System.Drawing.Size(457, 20)
        Me.chkRestrictPDF.TabIndex = 0
        Me.chkRestrictPDF.Text = "Restrict Editing and Printing of the PDF"
        Me.chkRestrictPDF.UseVisualStyleBackColor = True
        '
        'tbPermissionsPassword
        '
        Me.tbPermissionsPassword.Location = New System.Drawing.Point(178, 229)
        Me.tbPermissionsPassword.Name = "tbPermissionsPassword"
        Me.tbPermissionsPassword.Size = New System.Drawing.Size(204, 20)
        Me.tbPermissionsPassword.TabIndex = 10
        '
        'lblPermissionsPassword
        '
        Me.lblPermissionsPassword.Location = New System.Drawing.Point(6, 229)
        Me.lblPermissionsPassword.Name = "lblPermissionsPassword"
        Me.lblPermissionsPassword.Size = New System.Drawing.Size(166, 16)
        Me.lblPermissionsPassword.TabIndex = 9
        Me.lblPermissionsPassword.Text = "Change Permissions Password:"
        Me.lblPermissionsPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdExit
        '
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Location = New System.Drawing.Point(373, 544)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(110, 28)
        Me.cmdExit.TabIndex = 7
        Me.cmdExit.Text = "Cancel"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSave.ImageKey = "PDFsavePDF"
        Me.cmdSave.Location = New System.Drawing.Point(257, 544)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(110, 28)
        Me.cmdSave.TabIndex = 6
        Me.cmdSave.Text = "Continue"
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'il16
        '
        Me.il16.ImageStream = CType(resources.GetObject("il16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.il16.TransparentColor = System.Drawing.Color.Transparent
        Me.il16.Images.SetKeyName(0, "save")
        Me.il16.Images.SetKeyName(1, "new")
        Me.il16.Images.SetKeyName(2, "delete")
        Me.il16.Images.SetKeyName(3, "image")
        '
        'lblWarning
        '
        Me.lblWarning.ForeColor = System.Drawing.Color.Red
        Me.lblWarning.Location = New System.Drawing.Point(12, 74)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(471, 39)
        Me.lblWarning.TabIndex = 2
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(-85, 529)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(666, 1)
        Me.Label4.TabIndex = 5
        '
        'PanelCurrentTemplate
        '
        Me.PanelCurrentTemplate.Controls.Add(Me.tbTemplateName)
        Me.PanelCurrentTemplate.Controls.Add(Me.Label8)
        Me.PanelCurrentTemplate.Location = New System.Drawing.Point(12, 42)
        Me.PanelCurrentTemplate.Name = "PanelCurrentTemplate"
        Me.PanelCurrentTemplate.Size = New System.Drawing.Size(433, 29)
        Me.PanelCurrentTemplate.TabIndex = 1
        Me.PanelCurrentTemplate.TabStop = True
        '
        'tbTemplateName
        '
        Me.tbTemplateName.BackColor = System.Drawing.SystemColors.Window
        Me.tbTemplateName.Location = New System.Drawing.Point(129, 0)
        Me.tbTemplateName.Name = "tbTemplateName"
        Me.tbTemplateName.Size = New System.Drawing.Size(287, 20)
        Me.tbTemplateName.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(3, 2)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(120, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Profile Name"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmSecurity
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdExit
        Me.ClientSize = New System.Drawing.Size(491, 597)
        Me.Controls.Add(Me.PanelCurrentTemplate)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblWarning)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.gbPermissions)
        Me.Controls.Add(Me.gbOpen)
        Me.Controls.Add(Me.lblSecurity)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSecurity"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Password Security"
        Me.gbOpen.ResumeLayout(False)
        Me.gbOpen.PerformLayout()
        CType(Me.pb1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbPermissions.ResumeLayout(False)
        Me.gbPermissions.PerformLayout()
        CType(Me.pb2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCurrentTemplate.ResumeLayout(False)
        Me.PanelCurrentTemplate.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblOpenPassword As System.Windows.Forms.Label
    Friend WithEvents lblSecurity As System.Windows.Forms.Label
    Friend WithEvents chkRequireOpenPassword As System.Windows.Forms.CheckBox
    Friend WithEvents tbOpenPassword As System.Windows.Forms.TextBox
    Friend WithEvents gbOpen As System.Windows.Forms.GroupBox
    Friend WithEvents lblOpenPasswordInfo As System.Windows.Forms.Label
    Friend WithEvents gbPermissions As System.Windows.Forms.GroupBox
    Friend WithEvents chkAllowCopy As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllowChanges As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllowPrinting As System.Windows.Forms.CheckBox
    Friend WithEvents lblPermissionsPasswordInfo As System.Windows.Forms.Label
    Friend WithEvents chkRestrictPDF As System.Windows.Forms.CheckBox
    Friend WithEvents tbPermissionsPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblPermissionsPassword As System.Windows.Forms.Label
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents pb1 As System.Windows.Forms.PictureBox
    Friend WithEvents pb2 As System.Windows.Forms.PictureBox
    Friend WithEvents chkAllowAssembly As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllowAnnotation As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllowFormFilling As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllowAccessibility As System.Windows.Forms.CheckBox
    Friend WithEvents il16 As System.Windows.Forms.ImageList
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PanelCurrentTemplate As System.Windows.Forms.Panel
    Friend WithEvents tbTemplateName As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkAllowQualityPrint As System.Windows.Forms.CheckBox
End Class
