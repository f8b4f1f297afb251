<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBates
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
        Me.lblPlacement = New System.Windows.Forms.Label()
        Me.tbStart = New System.Windows.Forms.TextBox()
        Me.lblStart = New System.Windows.Forms.Label()
        Me.tbPrefix = New System.Windows.Forms.TextBox()
        Me.lblPrefix = New System.Windows.Forms.Label()
        Me.tbSuffix = New System.Windows.Forms.TextBox()
        Me.lblSuffix = New System.Windows.Forms.Label()
        Me.cboFonts = New System.Windows.Forms.ComboBox()
        Me.lblFont = New System.Windows.Forms.Label()
        Me.cboSize = New System.Windows.Forms.ComboBox()
        Me.lblBates = New System.Windows.Forms.Label()
        Me.gbPageNumber = New System.Windows.Forms.GroupBox()
        Me.optBottomRight = New System.Windows.Forms.RadioButton()
        Me.optBottomMiddle = New System.Windows.Forms.RadioButton()
        Me.optTopLeft = New System.Windows.Forms.RadioButton()
        Me.optTopRight = New System.Windows.Forms.RadioButton()
        Me.optBottomLeft = New System.Windows.Forms.RadioButton()
        Me.optTopMiddle = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.PanelCurrentTemplate = New System.Windows.Forms.Panel()
        Me.tbTemplateName = New System.Windows.Forms.TextBox()
        Me.lblProfileName = New System.Windows.Forms.Label()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.tbDigits = New System.Windows.Forms.TextBox()
        Me.lblDigits = New System.Windows.Forms.Label()
        Me.tbCounter = New System.Windows.Forms.TextBox()
        Me.cbResetCounter = New System.Windows.Forms.Button()
        Me.gpCounter = New System.Windows.Forms.GroupBox()
        Me.CheckBoxResetCounterOnEachPDFFile = New System.Windows.Forms.CheckBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gbPageNumber.SuspendLayout()
        Me.PanelCurrentTemplate.SuspendLayout()
        Me.gpCounter.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblPlacement
        '
        Me.lblPlacement.AutoSize = True
        Me.lblPlacement.Location = New System.Drawing.Point(14, 311)
        Me.lblPlacement.Name = "lblPlacement"
        Me.lblPlacement.Size = New System.Drawing.Size(57, 13)
        Me.lblPlacement.TabIndex = 16
        Me.lblPlacement.Text = "Placement"
        '
        'tbStart
        '
        Me.tbStart.Location = New System.Drawing.Point(108, 131)
        Me.tbStart.Name = "tbStart"
        Me.tbStart.Size = New System.Drawing.Size(205, 20)
        Me.tbStart.TabIndex = 6
        '
        'lblStart
        '
        Me.lblStart.AutoSize = True
        Me.lblStart.Location = New System.Drawing.Point(14, 131)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(41, 13)
        Me.lblStart.TabIndex = 5
        Me.lblStart.Text = "Start at"
        '
        'tbPrefix
        '
        Me.tbPrefix.Location = New System.Drawing.Point(108, 219)
        Me.tbPrefix.Name = "tbPrefix"
        Me.tbPrefix.Size = New System.Drawing.Size(205, 20)
        Me.tbPrefix.TabIndex = 9
        '
        'lblPrefix
        '
        Me.lblPrefix.AutoSize = True
        Me.lblPrefix.Location = New System.Drawing.Point(12, 222)
        Me.lblPrefix.Name = "lblPrefix"
        Me.lblPrefix.Size = New System.Drawing.Size(33, 13)
        Me.lblPrefix.TabIndex = 8
        Me.lblPrefix.Text = "Prefix"
        '
        'tbSuffix
        '
        Me.tbSuffix.Location = New System.Drawing.Point(108, 245)
        Me.tbSuffix.Name = "tbSuffix"
        Me.tbSuffix.Size = New System.Drawing.Size(205, 20)
        Me.tbSuffix.TabIndex = 11
        '
        'lblSuffix
        '
        Me.lblSuffix.AutoSize = True
        Me.lblSuffix.Location = New System.Drawing.Point(14, 248)
        Me.lblSuffix.Name = "lblSuffix"
        Me.lblSuffix.Size = New System.Drawing.Size(33, 13)
        Me.lblSuffix.TabIndex = 10
        Me.lblSuffix.Text = "Suffix"
        '
        'cboFonts
        '
        Me.cboFonts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFonts.FormattingEnabled = True
        Me.cboFonts.Location = New System.Drawing.Point(108, 272)
        Me.cboFonts.Name = "cboFonts"
        Me.cboFonts.Size = New System.Drawing.Size(205, 21)
        Me.cboFonts.TabIndex = 13
        '
        'lblFont
        '
        Me.lblFont.Location = New System.Drawing.Point(16, 275)
        Me.lblFont.Name = "lblFont"
        Me.lblFont.Size = New System.Drawing.Size(85, 13)
        Me.lblFont.TabIndex = 12
        Me.lblFont.Text = "Font"
        Me.lblFont.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboSize
        '
        Me.cboSize.BackColor = System.Drawing.SystemColors.Window
        Me.cboSize.FormattingEnabled = True
        Me.cboSize.Location = New System.Drawing.Point(319, 272)
        Me.cboSize.MaxLength = 3
        Me.cboSize.Name = "cboSize"
        Me.cboSize.Size = New System.Drawing.Size(68, 21)
        Me.cboSize.TabIndex = 14
        '
        'lblBates
        '
        Me.lblBates.AutoEllipsis = True
        Me.lblBates.Font = New System.Drawing.Font("Tahoma", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBates.ForeColor = System.Drawing.Color.Gray
        Me.lblBates.Location = New System.Drawing.Point(12, 18)
        Me.lblBates.Name = "lblBates"
        Me.lblBates.Size = New System.Drawing.Size(278, 22)
        Me.lblBates.TabIndex = 0
        Me.lblBates.Text = "Bates Number Template"
        '
        'gbPageNumber
        '
        Me.gbPageNumber.Controls.Add(Me.optBottomRight)
        Me.gbPageNumber.Controls.Add(Me.optBottomMiddle)
        Me.gbPageNumber.Controls.Add(Me.optTopLeft)
        Me.gbPageNumber.Controls.Add(Me.optTopRight)
        Me.gbPageNumber.Controls.Add(Me.optBottomLeft)
        Me.gbPageNumber.Controls.Add(Me.optTopMiddle)
        Me.gbPageNumber.Location = New System.Drawing.Point(108, 299)
        Me.gbPageNumber.Name = "gbPageNumber"
        Me.gbPageNumber.Size = New System.Drawing.Size(441, 85)
        Me.gbPageNumber.TabIndex = 17
        Me.gbPageNumber.TabStop = False
        '
        'optBottomRight
        '
        Me.optBottomRight.AutoSize = True
        Me.optBottomRight.Location = New System.Drawing.Point(307, 51)
        Me.optBottomRight.Name = "optBottomRight"
        Me.optBottomRight.Size = New System.Drawing.Size(86, 17)
        Me.optBottomRight.TabIndex = 7
        Me.optBottomRight.TabStop = True
        Me.optBottomRight.Text = "Bottom Right"
        Me.optBottomRight.UseVisualStyleBackColor = True
        '
        'optBottomMiddle
        '
        Me.optBottomMiddle.AutoSize = True
        Me.optBottomMiddle.Location = New System.Drawing.Point(153, 51)
        Me.optBottomMiddle.Name = "optBottomMiddle"
        Me.optBottomMiddle.Size = New System.Drawing.Size(92, 17)
        Me.optBottomMiddle.TabIndex = 6
        Me.optBottomMiddle.TabStop = True
        Me.optBottomMiddle.Text = "Bottom Center"
        Me.optBottomMiddle.UseVisualStyleBackColor = True
        '
        'optTopLeft
        '
        Me.optTopLeft.AutoSize = True
        Me.optTopLeft.Location = New System.Drawing.Point(20, 19)
        Me.optTopLeft.Name = "optTopLeft"
        Me.optTopLeft.Size = New System.Drawing.Size(65, 17)
        Me.optTopLeft.TabIndex = 0
        Me.optTopLeft.TabStop = True
        Me.optTopLeft.Text = "Top Left"
        Me.optTopLeft.UseVisualStyleBackColor = True
        '
        'optTopRight
        '
        Me.optTopRight.AutoSize = True
        Me.optTopRight.Location = New System.Drawing.Point(308, 19)
        Me.optTopRight.Name = "optTopRight"
        Me.optTopRight.Size = New System.Drawing.Size(72, 17)
        Me.optTopRight.TabIndex = 2
        Me.optTopRight.TabStop = True
        Me.optTopRight.Text = "Top Right"
        Me.optTopRight.UseVisualStyleBackColor = True
        '
        'optBottomLeft
        '
        Me.optBottomLeft.AutoSize = True
        Me.optBottomLeft.Location = New System.Drawing.Point(19, 51)
        Me.optBottomLeft.Name = "optBottomLeft"
        Me.optBottomLeft.Size = New System.Drawing.Size(79, 17)
        Me.optBottomLeft.TabIndex = 5
        Me.optBottomLeft.TabStop = True
        Me.optBottomLeft.Text = "Bottom Left"
        Me.optBottomLeft.UseVisualStyleBackColor = True
        '
        'optTopMiddle
        '
        Me.optTopMiddle.AutoSize = True
        Me.optTopMiddle.Location = New System.Drawing.Point(154, 19)
        Me.optTopMiddle.Name = "optTopMiddle"
        Me.optTopMiddle.Size = New System.Drawing.Size(78, 17)
        Me.optTopMiddle.TabIndex = 1
        Me.optTopMiddle.TabStop = True
        Me.optTopMiddle.Text = "Top Center"
        Me.optTopMiddle.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(2, 420)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(558, 1)
        Me.Label4.TabIndex = 18
        '
        'cmdExit
        '
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Location = New System.Drawing.Point(378, 439)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(110, 28)
        Me.cmdExit.TabIndex = 21
        Me.cmdExit.Text = "Cancel"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSave.ImageKey = "PDFsavePDF"
        Me.cmdSave.Location = New System.Drawing.Point(262, 439)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(110, 28)
        Me.cmdSave.TabIndex = 20
        Me.cmdSave.Text = "Continue"
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'PanelCurrentTemplate
        '
        Me.PanelCurrentTemplate.Controls.Add(Me.tbTemplateName)
        Me.PanelCurrentTemplate.Controls.Add(Me.lblProfileName)
        Me.PanelCurrentTemplate.Location = New System.Drawing.Point(12, 54)
        Me.PanelCurrentTemplate.Name = "PanelCurrentTemplate"
        Me.PanelCurrentTemplate.Size = New System.Drawing.Size(308, 29)
        Me.PanelCurrentTemplate.TabIndex = 1
        Me.PanelCurrentTemplate.TabStop = True
        '
        'tbTemplateName
        '
        Me.tbTemplateName.BackColor = System.Drawing.SystemColors.Window
        Me.tbTemplateName.Location = New System.Drawing.Point(96, 3)
        Me.tbTemplateName.Name = "tbTemplateName"
        Me.tbTemplateName.Size = New System.Drawing.Size(205, 20)
        Me.tbTemplateName.TabIndex = 1
        '
        'lblProfileName
        '
        Me.lblProfileName.Location = New System.Drawing.Point(3, 2)
        Me.lblProfileName.Name = "lblProfileName"
        Me.lblProfileName.Size = New System.Drawing.Size(87, 13)
        Me.lblProfileName.TabIndex = 0
        Me.lblProfileName.Text = "Profile Name"
        Me.lblProfileName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblWarning
        '
        Me.lblWarning.ForeColor = System.Drawing.Color.Green
        Me.lblWarning.Location = New System.Drawing.Point(108, 89)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(391, 13)
        Me.lblWarning.TabIndex = 2
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbDigits
        '
        Me.tbDigits.Location = New System.Drawing.Point(108, 105)
        Me.tbDigits.Name = "tbDigits"
        Me.tbDigits.Size = New System.Drawing.Size(205, 20)
        Me.tbDigits.TabIndex = 4
        '
        'lblDigits
        '
        Me.lblDigits.AutoSize = True
        Me.lblDigits.Location = New System.Drawing.Point(14, 105)
        Me.lblDigits.Name = "lblDigits"
        Me.lblDigits.Size = New System.Drawing.Size(85, 13)
        Me.lblDigits.TabIndex = 3
        Me.lblDigits.Text = "Number of Digits"
        '
        'tbCounter
        '
        Me.tbCounter.BackColor = System.Drawing.SystemColors.Info
        Me.tbCounter.Location = New System.Drawing.Point(10, 19)
        Me.tbCounter.Name = "tbCounter"
        Me.tbCounter.ReadOnly = True
        Me.tbCounter.Size = New System.Drawing.Size(132, 20)
        Me.tbCounter.TabIndex = 0
        '
        'cbResetCounter
        '
        Me.cbResetCounter.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbResetCounter.ImageKey = "PDFsavePDF"
        Me.cbResetCounter.Location = New System.Drawing.Point(148, 16)
        Me.cbResetCounter.Name = "cbResetCounter"
        Me.cbResetCounter.Size = New System.Drawing.Size(74, 28)
        Me.cbResetCounter.TabIndex = 1
        Me.cbResetCounter.Text = "Reset"
        Me.cbResetCounter.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbResetCounter.UseVisualStyleBackColor = True
        '
        'gpCounter
        '
        Me.gpCounter.Controls.Add(Me.tbCounter)
        Me.gpCounter.Controls.Add(Me.cbResetCounter)
        Me.gpCounter.Location = New System.Drawing.Point(321, 105)
        Me.gpCounter.Name = "gpCounter"
        Me.gpCounter.Size = New System.Drawing.Size(228, 50)
        Me.gpCounter.TabIndex = 7
        Me.gpCounter.TabStop = False
        Me.gpCounter.Text = "Current Counter"
        '
        'CheckBoxResetCounterOnEachPDFFile
        '
        Me.CheckBoxResetCounterOnEachPDFFile.AutoSize = True
        Me.CheckBoxResetCounterOnEachPDFFile.Location = New System.Drawing.Point(19, 439)
        Me.CheckBoxResetCounterOnEachPDFFile.Name = "CheckBoxResetCounterOnEachPDFFile"
        Me.CheckBoxResetCounterOnEachPDFFile.Size = New System.Drawing.Size(175, 17)
        Me.CheckBoxResetCounterOnEachPDFFile.TabIndex = 19
        Me.CheckBoxResetCounterOnEachPDFFile.Text = "Reset counter on each PDF file"
        Me.CheckBoxResetCounterOnEachPDFFile.UseVisualStyleBackColor = True
        Me.CheckBoxResetCounterOnEachPDFFile.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(321, 161)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(228, 104)
        Me.TextBox1.TabIndex = 38
        Me.TextBox1.Text = "%NOW% for Current date and time" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "%USER% fo" & _
            "r User Name of the System" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "%CO" & _
            "MPUTER% for Computer Name" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "%IP% fo" & _
            "r IP Address of the System"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Green
        Me.Label1.Location = New System.Drawing.Point(108, 154)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(207, 57)
        Me.Label1.TabIndex = 37
        Me.Label1.Text = "Add PlaceHolder variables (one between %) in Prefix and Suffix to stamp it on the" & _
            " Identifier string"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmBates
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(561, 495)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CheckBoxResetCounterOnEachPDFFile)
        Me.Controls.Add(Me.gpCounter)
        Me.Controls.Add(Me.tbDigits)
        Me.Controls.Add(Me.lblDigits)
        Me.Controls.Add(Me.lblWarning)
        Me.Controls.Add(Me.PanelCurrentTemplate)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.gbPageNumber)
        Me.Controls.Add(Me.lblBates)
        Me.Controls.Add(Me.cboFonts)
        Me.Controls.Add(Me.lblFont)
        Me.Controls.Add(Me.cboSize)
        Me.Controls.Add(Me.tbSuffix)
        Me.Controls.Add(Me.lblSuffix)
        Me.Controls.Add(Me.tbPrefix)
        Me.Controls.Add(Me.lblPrefix)
        Me.Controls.Add(Me.lblPlacement)
        Me.Controls.Add(Me.tbStart)
        Me.Controls.Add(Me.lblStart)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBates"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bates Numbering"
        Me.gbPageNumber.ResumeLayout(False)
        Me.gbPageNumber.PerformLayout()
        Me.PanelCurrentTemplate.ResumeLayout(False)
        Me.PanelCurrentTemplate.PerformLayout()
        Me.gpCounter.ResumeLayout(False)
        Me.gpCounter.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPlacement As System.Windows.Forms.Label
    Friend WithEvents tbStart As System.Windows.Forms.TextBox
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents tbPrefix As System.Windows.Forms.TextBox
    Friend WithEvents lblPrefix As System.Windows.Forms.Label
    Friend WithEvents tbSuffix As System.Windows.Forms.TextBox
    Friend WithEvents lblSuffix As System.Windows.Forms.Label
    Friend WithEvents cboFonts As System.Windows.Forms.ComboBox
    Friend WithEvents lblFont As System.Windows.Forms.Label
    Friend WithEvents cboSize As System.Windows.Forms.ComboBox
    Friend WithEvents lblBates As System.Windows.Forms.Label
    Friend WithEvents gbPageNumber As System.Windows.Forms.GroupBox
    Friend WithEvents optTopLeft As System.Windows.Forms.RadioButton
    Friend WithEvents optTopRight As System.Windows.Forms.RadioButton
    Friend WithEvents optBottomLeft As System.Windows.Forms.RadioButton
    Friend WithEvents optTopMiddle As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents optBottomRight As System.Windows.Forms.RadioButton
    Friend WithEvents optBottomMiddle As System.Windows.Forms.RadioButton
    Friend WithEvents PanelCurrentTemplate As System.Windows.Forms.Panel
    Friend WithEvents tbTemplateName As System.Windows.Forms.TextBox
    Friend WithEvents lblProfileName As System.Windows.Forms.Label
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents tbDigits As System.Windows.Forms.TextBox
    Friend WithEvents lblDigits As System.Windows.Forms.Label
    Friend WithEvents tbCounter As System.Windows.Forms.TextBox
    Friend WithEvents cbResetCounter As System.Windows.Forms.Button
    Friend WithEvents gpCounter As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxResetCounterOnEachPDFFile As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
