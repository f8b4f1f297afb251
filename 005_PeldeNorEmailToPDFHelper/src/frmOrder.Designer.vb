<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOrder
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOrder))
        Me.lvFiles = New System.Windows.Forms.ListView()
        Me.colFile = New System.Windows.Forms.ColumnHeader()
        Me.colReceived = New System.Windows.Forms.ColumnHeader()
        Me.ilFiles = New System.Windows.Forms.ImageList(Me.components)
        Me.il16 = New System.Windows.Forms.ImageList(Me.components)
        Me.cbUp = New System.Windows.Forms.Button()
        Me.cbDown = New System.Windows.Forms.Button()
        Me.lblFiles = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.cboTemplatesWatermark1 = New System.Windows.Forms.ComboBox()
        Me.cboTemplatesSecurity1 = New System.Windows.Forms.ComboBox()
        Me.lblPaperSize = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.cboPaperSize = New System.Windows.Forms.ComboBox()
        Me.optOrientationPortrait = New System.Windows.Forms.RadioButton()
        Me.optOrientationLandscape = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtOnePDFName = New System.Windows.Forms.TextBox()
        Me.lblOnePDFName = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboTemplatesBates1 = New System.Windows.Forms.ComboBox()
        Me.chkOverwritePageSetup = New System.Windows.Forms.CheckBox()
        Me.lblAttachmentOutput = New System.Windows.Forms.Label()
        Me.cboAttachmentsOuput = New System.Windows.Forms.ComboBox()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvFiles
        '
        Me.lvFiles.AllowColumnReorder = True
        Me.lvFiles.AllowDrop = True
        Me.lvFiles.AutoArrange = False
        Me.lvFiles.CheckBoxes = True
        Me.lvFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colFile, Me.colReceived})
        Me.lvFiles.FullRowSelect = True
        Me.lvFiles.Location = New System.Drawing.Point(12, 30)
        Me.lvFiles.Name = "lvFiles"
        Me.lvFiles.Size = New System.Drawing.Size(523, 291)
        Me.lvFiles.SmallImageList = Me.ilFiles
        Me.lvFiles.TabIndex = 4
        Me.lvFiles.UseCompatibleStateImageBehavior = False
        Me.lvFiles.View = System.Windows.Forms.View.Details
        '
        'colFile
        '
        Me.colFile.Text = "Files"
        Me.colFile.Width = 323
        '
        'colReceived
        '
        Me.colReceived.Text = "Received"
        Me.colReceived.Width = 183
        '
        'ilFiles
        '
        Me.ilFiles.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilFiles.ImageSize = New System.Drawing.Size(16, 16)
        Me.ilFiles.TransparentColor = System.Drawing.Color.Transparent
        '
        'il16
        '
        Me.il16.ImageStream = CType(resources.GetObject("il16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.il16.TransparentColor = System.Drawing.Color.Transparent
        Me.il16.Images.SetKeyName(0, "down")
        Me.il16.Images.SetKeyName(1, "up")
        Me.il16.Images.SetKeyName(2, "Continue")
        Me.il16.Images.SetKeyName(3, "email")
        Me.il16.Images.SetKeyName(4, "appointment")
        Me.il16.Images.SetKeyName(5, "task")
        '
        'cbUp
        '
        Me.cbUp.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbUp.ImageKey = "up"
        Me.cbUp.ImageList = Me.il16
        Me.cbUp.Location = New System.Drawing.Point(541, 30)
        Me.cbUp.Name = "cbUp"
        Me.cbUp.Size = New System.Drawing.Size(28, 28)
        Me.cbUp.TabIndex = 5
        Me.cbUp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbUp.UseVisualStyleBackColor = True
        '
        'cbDown
        '
        Me.cbDown.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbDown.ImageKey = "down"
        Me.cbDown.ImageList = Me.il16
        Me.cbDown.Location = New System.Drawing.Point(541, 64)
        Me.cbDown.Name = "cbDown"
        Me.cbDown.Size = New System.Drawing.Size(28, 28)
        Me.cbDown.TabIndex = 7
        Me.cbDown.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbDown.UseVisualStyleBackColor = True
        '
        'lblFiles
        '
        Me.lblFiles.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFiles.ForeColor = System.Drawing.Color.DimGray
        Me.lblFiles.Location = New System.Drawing.Point(9, 3)
        Me.lblFiles.Margin = New System.Windows.Forms.Padding(0)
        Me.lblFiles.Name = "lblFiles"
        Me.lblFiles.Size = New System.Drawing.Size(137, 24)
        Me.lblFiles.TabIndex = 0
        Me.lblFiles.Text = "Order List"
        Me.lblFiles.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdSave
        '
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSave.ImageKey = "Continue"
        Me.cmdSave.ImageList = Me.il16
        Me.cmdSave.Location = New System.Drawing.Point(579, 30)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(112, 28)
        Me.cmdSave.TabIndex = 6
        Me.cmdSave.Text = "Continue"
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Location = New System.Drawing.Point(579, 64)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(112, 28)
        Me.cmdExit.TabIndex = 8
        Me.cmdExit.Text = "Cancel"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'lblWarning
        '
        Me.lblWarning.ForeColor = System.Drawing.Color.Red
        Me.lblWarning.Location = New System.Drawing.Point(146, 6)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(323, 19)
        Me.lblWarning.TabIndex = 1
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboTemplatesWatermark1
        '
        Me.cboTemplatesWatermark1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTemplatesWatermark1.FormattingEnabled = True
        Me.cboTemplatesWatermark1.Location = New System.Drawing.Point(199, 354)
        Me.cboTemplatesWatermark1.Name = "cboTemplatesWatermark1"
        Me.cboTemplatesWatermark1.Size = New System.Drawing.Size(336, 21)
        Me.cboTemplatesWatermark1.TabIndex = 10
        '
        'cboTemplatesSecurity1
        '
        Me.cboTemplatesSecurity1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTemplatesSecurity1.FormattingEnabled = True
        Me.cboTemplatesSecurity1.Location = New System.Drawing.Point(199, 381)
        Me.cboTemplatesSecurity1.Name = "cboTemplatesSecurity1"
        Me.cboTemplatesSecurity1.Size = New System.Drawing.Size(336, 21)
        Me.cboTemplatesSecurity1.TabIndex = 12
        '
        'lblPaperSize
        '
        Me.lblPaperSize.Location = New System.Drawing.Point(31, 470)
        Me.lblPaperSize.Name = "lblPaperSize"
        Me.lblPaperSize.Size = New System.Drawing.Size(162, 13)
        Me.lblPaperSize.TabIndex = 15
        Me.lblPaperSize.Text = "Page Size"
        Me.lblPaperSize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(541, 467)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 130
        Me.PictureBox3.TabStop = False
        '
        'cboPaperSize
        '
        Me.cboPaperSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPaperSize.FormattingEnabled = True
        Me.cboPaperSize.Location = New System.Drawing.Point(199, 467)
        Me.cboPaperSize.Name = "cboPaperSize"
        Me.cboPaperSize.Size = New System.Drawing.Size(336, 21)
        Me.cboPaperSize.TabIndex = 16
        '
        'optOrientationPortrait
        '
        Me.optOrientationPortrait.AutoSize = True
        Me.optOrientationPortrait.Location = New System.Drawing.Point(6, 13)
        Me.optOrientationPortrait.Name = "optOrientationPortrait"
        Me.optOrientationPortrait.Size = New System.Drawing.Size(58, 17)
        Me.optOrientationPortrait.TabIndex = 0
        Me.optOrientationPortrait.TabStop = True
        Me.optOrientationPortrait.Text = "Portrait"
        Me.optOrientationPortrait.UseVisualStyleBackColor = True
        '
        'optOrientationLandscape
        '
        Me.optOrientationLandscape.AutoSize = True
        Me.optOrientationLandscape.Location = New System.Drawing.Point(136, 13)
        Me.optOrientationLandscape.Name = "optOrientationLandscape"
        Me.optOrientationLandscape.Size = New System.Drawing.Size(78, 17)
        Me.optOrientationLandscape.TabIndex = 1
        Me.optOrientationLandscape.TabStop = True
        Me.optOrientationLandscape.Text = "Landscape"
        Me.optOrientationLandscape.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(32, 357)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(161, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Choose Watermark profile"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(31, 384)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(162, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Choose Security profile"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(31, 507)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(161, 13)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Orientation"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optOrientationPortrait)
        Me.GroupBox1.Controls.Add(Me.optOrientationLandscape)
        Me.GroupBox1.Location = New System.Drawing.Point(198, 490)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(337, 42)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        '
        'txtOnePDFName
        '
        Me.txtOnePDFName.Location = New System.Drawing.Point(254, 7)
        Me.txtOnePDFName.Name = "txtOnePDFName"
        Me.txtOnePDFName.Size = New System.Drawing.Size(281, 20)
        Me.txtOnePDFName.TabIndex = 3
        Me.txtOnePDFName.Visible = False
        '
        'lblOnePDFName
        '
        Me.lblOnePDFName.Location = New System.Drawing.Point(149, 10)
        Me.lblOnePDFName.Name = "lblOnePDFName"
        Me.lblOnePDFName.Size = New System.Drawing.Size(99, 13)
        Me.lblOnePDFName.TabIndex = 2
        Me.lblOnePDFName.Text = "One PDF Name"
        Me.lblOnePDFName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblOnePDFName.Visible = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(31, 411)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(162, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Choose Bates Number profile"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboTemplatesBates1
        '
        Me.cboTemplatesBates1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTemplatesBates1.FormattingEnabled = True
        Me.cboTemplatesBates1.Location = New System.Drawing.Point(199, 408)
        Me.cboTemplatesBates1.Name = "cboTemplatesBates1"
        Me.cboTemplatesBates1.Size = New System.Drawing.Size(336, 21)
        Me.cboTemplatesBates1.TabIndex = 14
        '
        'chkOverwritePageSetup
        '
        Me.chkOverwritePageSetup.AutoSize = True
        Me.chkOverwritePageSetup.Location = New System.Drawing.Point(199, 444)
        Me.chkOverwritePageSetup.Name = "chkOverwritePageSetup"
        Me.chkOverwritePageSetup.Size = New System.Drawing.Size(203, 17)
        Me.chkOverwritePageSetup.TabIndex = 131
        Me.chkOverwritePageSetup.Text = "Overwrite Page Setup in PDF Output "
        Me.chkOverwritePageSetup.UseVisualStyleBackColor = True
        '
        'lblAttachmentOutput
        '
        Me.lblAttachmentOutput.Location = New System.Drawing.Point(32, 330)
        Me.lblAttachmentOutput.Name = "lblAttachmentOutput"
        Me.lblAttachmentOutput.Size = New System.Drawing.Size(161, 13)
        Me.lblAttachmentOutput.TabIndex = 132
        Me.lblAttachmentOutput.Text = "Attachments Output type"
        Me.lblAttachmentOutput.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboAttachmentsOuput
        '
        Me.cboAttachmentsOuput.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAttachmentsOuput.FormattingEnabled = True
        Me.cboAttachmentsOuput.Location = New System.Drawing.Point(199, 327)
        Me.cboAttachmentsOuput.Name = "cboAttachmentsOuput"
        Me.cboAttachmentsOuput.Size = New System.Drawing.Size(336, 21)
        Me.cboAttachmentsOuput.TabIndex = 133
        '
        'frmOrder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(704, 559)
        Me.Controls.Add(Me.lblAttachmentOutput)
        Me.Controls.Add(Me.cboAttachmentsOuput)
        Me.Controls.Add(Me.chkOverwritePageSetup)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboTemplatesBates1)
        Me.Controls.Add(Me.lblOnePDFName)
        Me.Controls.Add(Me.txtOnePDFName)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblPaperSize)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.cboPaperSize)
        Me.Controls.Add(Me.cboTemplatesSecurity1)
        Me.Controls.Add(Me.cboTemplatesWatermark1)
        Me.Controls.Add(Me.lblWarning)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.lblFiles)
        Me.Controls.Add(Me.cbUp)
        Me.Controls.Add(Me.cbDown)
        Me.Controls.Add(Me.lvFiles)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOrder"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Customize Sequence and Order"
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents lvFiles As System.Windows.Forms.ListView
    Public WithEvents il16 As System.Windows.Forms.ImageList
    Friend WithEvents cbUp As System.Windows.Forms.Button
    Friend WithEvents cbDown As System.Windows.Forms.Button
    Public WithEvents lblFiles As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Public WithEvents ilFiles As System.Windows.Forms.ImageList
    Public WithEvents colFile As ColumnHeader
    Friend WithEvents lblWarning As Label
    Friend WithEvents cboTemplatesWatermark1 As ComboBox
    Friend WithEvents cboTemplatesSecurity1 As ComboBox
    Friend WithEvents lblPaperSize As Label
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents cboPaperSize As ComboBox
    Friend WithEvents optOrientationPortrait As RadioButton
    Friend WithEvents optOrientationLandscape As RadioButton
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Public WithEvents txtOnePDFName As TextBox
    Public WithEvents lblOnePDFName As Label
    Public WithEvents colReceived As ColumnHeader
    Friend WithEvents Label2 As Label
    Friend WithEvents cboTemplatesBates1 As ComboBox
    Friend WithEvents chkOverwritePageSetup As CheckBox
    Friend WithEvents lblAttachmentOutput As Label
    Friend WithEvents cboAttachmentsOuput As ComboBox
End Class
