<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fAddPdf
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fAddPdf))
        Me.lblDigits = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdAddBof = New System.Windows.Forms.Button()
        Me.il16 = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdAddEof = New System.Windows.Forms.Button()
        Me.cbUpBof = New System.Windows.Forms.Button()
        Me.cbRemoveBof = New System.Windows.Forms.Button()
        Me.cbDownBof = New System.Windows.Forms.Button()
        Me.cbUpEof = New System.Windows.Forms.Button()
        Me.cbRemoveEof = New System.Windows.Forms.Button()
        Me.cbDownEof = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.lbBOF = New System.Windows.Forms.ListView()
        Me.colFileName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colFolder = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lbEOF = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDigits
        '
        Me.lblDigits.AutoSize = True
        Me.lblDigits.Location = New System.Drawing.Point(9, 9)
        Me.lblDigits.Name = "lblDigits"
        Me.lblDigits.Size = New System.Drawing.Size(357, 13)
        Me.lblDigits.TabIndex = 26
        Me.lblDigits.Text = "Embed the following PDFs at begining of file (BOF) of the merged one PDF"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 224)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(353, 13)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "Embed the following PDFs at the end of file (EOF) of the merged one PDF"
        '
        'cmdAddBof
        '
        Me.cmdAddBof.ImageKey = "add"
        Me.cmdAddBof.ImageList = Me.il16
        Me.cmdAddBof.Location = New System.Drawing.Point(642, 28)
        Me.cmdAddBof.Name = "cmdAddBof"
        Me.cmdAddBof.Size = New System.Drawing.Size(95, 30)
        Me.cmdAddBof.TabIndex = 28
        Me.cmdAddBof.Text = "Add..."
        Me.cmdAddBof.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAddBof.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAddBof.UseVisualStyleBackColor = True
        '
        'il16
        '
        Me.il16.ImageStream = CType(resources.GetObject("il16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.il16.TransparentColor = System.Drawing.Color.Transparent
        Me.il16.Images.SetKeyName(0, "folder")
        Me.il16.Images.SetKeyName(1, "down")
        Me.il16.Images.SetKeyName(2, "up")
        Me.il16.Images.SetKeyName(3, "add")
        Me.il16.Images.SetKeyName(4, "delete")
        Me.il16.Images.SetKeyName(5, "pdf")
        '
        'cmdAddEof
        '
        Me.cmdAddEof.ImageKey = "add"
        Me.cmdAddEof.ImageList = Me.il16
        Me.cmdAddEof.Location = New System.Drawing.Point(642, 250)
        Me.cmdAddEof.Name = "cmdAddEof"
        Me.cmdAddEof.Size = New System.Drawing.Size(95, 30)
        Me.cmdAddEof.TabIndex = 29
        Me.cmdAddEof.Text = "Add..."
        Me.cmdAddEof.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAddEof.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAddEof.UseVisualStyleBackColor = True
        '
        'cbUpBof
        '
        Me.cbUpBof.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbUpBof.ImageKey = "up"
        Me.cbUpBof.ImageList = Me.il16
        Me.cbUpBof.Location = New System.Drawing.Point(12, 69)
        Me.cbUpBof.Name = "cbUpBof"
        Me.cbUpBof.Size = New System.Drawing.Size(28, 28)
        Me.cbUpBof.TabIndex = 2
        Me.cbUpBof.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbUpBof.UseVisualStyleBackColor = True
        '
        'cbRemoveBof
        '
        Me.cbRemoveBof.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbRemoveBof.ImageKey = "delete"
        Me.cbRemoveBof.ImageList = Me.il16
        Me.cbRemoveBof.Location = New System.Drawing.Point(12, 28)
        Me.cbRemoveBof.Name = "cbRemoveBof"
        Me.cbRemoveBof.Size = New System.Drawing.Size(28, 28)
        Me.cbRemoveBof.TabIndex = 1
        Me.cbRemoveBof.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbRemoveBof.UseVisualStyleBackColor = True
        '
        'cbDownBof
        '
        Me.cbDownBof.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbDownBof.ImageKey = "down"
        Me.cbDownBof.ImageList = Me.il16
        Me.cbDownBof.Location = New System.Drawing.Point(12, 102)
        Me.cbDownBof.Name = "cbDownBof"
        Me.cbDownBof.Size = New System.Drawing.Size(28, 28)
        Me.cbDownBof.TabIndex = 3
        Me.cbDownBof.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbDownBof.UseVisualStyleBackColor = True
        '
        'cbUpEof
        '
        Me.cbUpEof.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbUpEof.ImageKey = "up"
        Me.cbUpEof.ImageList = Me.il16
        Me.cbUpEof.Location = New System.Drawing.Point(12, 293)
        Me.cbUpEof.Name = "cbUpEof"
        Me.cbUpEof.Size = New System.Drawing.Size(28, 28)
        Me.cbUpEof.TabIndex = 31
        Me.cbUpEof.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbUpEof.UseVisualStyleBackColor = True
        '
        'cbRemoveEof
        '
        Me.cbRemoveEof.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbRemoveEof.ImageKey = "delete"
        Me.cbRemoveEof.ImageList = Me.il16
        Me.cbRemoveEof.Location = New System.Drawing.Point(12, 252)
        Me.cbRemoveEof.Name = "cbRemoveEof"
        Me.cbRemoveEof.Size = New System.Drawing.Size(28, 28)
        Me.cbRemoveEof.TabIndex = 30
        Me.cbRemoveEof.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbRemoveEof.UseVisualStyleBackColor = True
        '
        'cbDownEof
        '
        Me.cbDownEof.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbDownEof.ImageKey = "down"
        Me.cbDownEof.ImageList = Me.il16
        Me.cbDownEof.Location = New System.Drawing.Point(12, 326)
        Me.cbDownEof.Name = "cbDownEof"
        Me.cbDownEof.Size = New System.Drawing.Size(28, 28)
        Me.cbDownEof.TabIndex = 32
        Me.cbDownEof.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbDownEof.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(624, 456)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(142, 35)
        Me.cmdCancel.TabIndex = 47
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Silver
        Me.PictureBox1.Location = New System.Drawing.Point(3, 433)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(770, 1)
        Me.PictureBox1.TabIndex = 50
        Me.PictureBox1.TabStop = False
        '
        'lblWarning
        '
        Me.lblWarning.ForeColor = System.Drawing.Color.Red
        Me.lblWarning.Location = New System.Drawing.Point(13, 447)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(402, 44)
        Me.lblWarning.TabIndex = 45
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdSave
        '
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.Location = New System.Drawing.Point(476, 456)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(142, 35)
        Me.cmdSave.TabIndex = 46
        Me.cmdSave.Text = "Save"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.Multiselect = True
        '
        'lbBOF
        '
        Me.lbBOF.AllowColumnReorder = True
        Me.lbBOF.AllowDrop = True
        Me.lbBOF.AutoArrange = False
        Me.lbBOF.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colFileName, Me.colFolder})
        Me.lbBOF.FullRowSelect = True
        Me.lbBOF.Location = New System.Drawing.Point(46, 28)
        Me.lbBOF.Name = "lbBOF"
        Me.lbBOF.Size = New System.Drawing.Size(590, 163)
        Me.lbBOF.SmallImageList = Me.il16
        Me.lbBOF.TabIndex = 51
        Me.lbBOF.UseCompatibleStateImageBehavior = False
        Me.lbBOF.View = System.Windows.Forms.View.Details
        '
        'colFileName
        '
        Me.colFileName.Text = "File Name"
        Me.colFileName.Width = 237
        '
        'colFolder
        '
        Me.colFolder.Text = "Location"
        Me.colFolder.Width = 340
        '
        'lbEOF
        '
        Me.lbEOF.AllowColumnReorder = True
        Me.lbEOF.AllowDrop = True
        Me.lbEOF.AutoArrange = False
        Me.lbEOF.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lbEOF.FullRowSelect = True
        Me.lbEOF.Location = New System.Drawing.Point(46, 252)
        Me.lbEOF.Name = "lbEOF"
        Me.lbEOF.Size = New System.Drawing.Size(590, 163)
        Me.lbEOF.SmallImageList = Me.il16
        Me.lbEOF.TabIndex = 52
        Me.lbEOF.UseCompatibleStateImageBehavior = False
        Me.lbEOF.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "File Name"
        Me.ColumnHeader1.Width = 237
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Location"
        Me.ColumnHeader2.Width = 340
        '
        'fAddPdf
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(778, 515)
        Me.Controls.Add(Me.lbEOF)
        Me.Controls.Add(Me.lbBOF)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblWarning)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cbUpEof)
        Me.Controls.Add(Me.cbRemoveEof)
        Me.Controls.Add(Me.cbDownEof)
        Me.Controls.Add(Me.cbUpBof)
        Me.Controls.Add(Me.cbRemoveBof)
        Me.Controls.Add(Me.cmdAddEof)
        Me.Controls.Add(Me.cbDownBof)
        Me.Controls.Add(Me.cmdAddBof)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblDigits)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fAddPdf"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add additional PDF files when merging into one PDF"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblDigits As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents cmdAddBof As Button
    Friend WithEvents il16 As ImageList
    Friend WithEvents cmdAddEof As Button
    Friend WithEvents cbUpBof As Button
    Friend WithEvents cbRemoveBof As Button
    Friend WithEvents cbDownBof As Button
    Friend WithEvents cbUpEof As Button
    Friend WithEvents cbRemoveEof As Button
    Friend WithEvents cbDownEof As Button
    Friend WithEvents cmdCancel As Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents lblWarning As Label
    Friend WithEvents cmdSave As Button
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Public WithEvents lbBOF As ListView
    Public WithEvents colFileName As ColumnHeader
    Public WithEvents colFolder As ColumnHeader
    Public WithEvents lbEOF As ListView
    Public WithEvents ColumnHeader1 As ColumnHeader
    Public WithEvents ColumnHeader2 As ColumnHeader
End Class
