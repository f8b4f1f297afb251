<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fAuto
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fAuto))
        Me.FrameNewFolder = New System.Windows.Forms.GroupBox()
        Me.FrameNewFolder2 = New System.Windows.Forms.Label()
        Me.cmdPickFolder = New System.Windows.Forms.Button()
        Me.frameNew = New System.Windows.Forms.GroupBox()
        Me.frameNew2 = New System.Windows.Forms.Label()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.optRenameExistingFileAsBak = New System.Windows.Forms.RadioButton()
        Me.optKeepExistingPdf = New System.Windows.Forms.RadioButton()
        Me.optOverwritePdf = New System.Windows.Forms.RadioButton()
        Me.gbDocumentNaming = New System.Windows.Forms.GroupBox()
        Me.lblSeparator4 = New System.Windows.Forms.Label()
        Me.lblSeparator3 = New System.Windows.Forms.Label()
        Me.lbl5thPart = New System.Windows.Forms.Label()
        Me.lbl4thPart = New System.Windows.Forms.Label()
        Me.cboSeparatorMail4 = New System.Windows.Forms.ComboBox()
        Me.cboMail5 = New System.Windows.Forms.ComboBox()
        Me.cboSeparatorMail3 = New System.Windows.Forms.ComboBox()
        Me.cboMail4 = New System.Windows.Forms.ComboBox()
        Me.lbl1stPart = New System.Windows.Forms.Label()
        Me.lblSeparator = New System.Windows.Forms.Label()
        Me.cboMail1 = New System.Windows.Forms.ComboBox()
        Me.cboSeparatorMail = New System.Windows.Forms.ComboBox()
        Me.cboMail2 = New System.Windows.Forms.ComboBox()
        Me.cboSeparatorMail2 = New System.Windows.Forms.ComboBox()
        Me.cboMail3 = New System.Windows.Forms.ComboBox()
        Me.lbl2ndPart = New System.Windows.Forms.Label()
        Me.lblSeparator2 = New System.Windows.Forms.Label()
        Me.lbl3rdPart = New System.Windows.Forms.Label()
        Me.cmdBrowseFolder = New System.Windows.Forms.Button()
        Me.txtDestinationFolder = New System.Windows.Forms.TextBox()
        Me.lblDestinationFolder = New System.Windows.Forms.Label()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.cmbFormat = New System.Windows.Forms.ComboBox()
        Me.lblDocumentFormat = New System.Windows.Forms.Label()
        Me.txtSelectedFolder = New System.Windows.Forms.TextBox()
        Me.lblSelectedFolderMailbox = New System.Windows.Forms.Label()
        Me.frameFolders = New System.Windows.Forms.GroupBox()
        Me.frameFolders2 = New System.Windows.Forms.Label()
        Me.cmdRemoveFolder = New System.Windows.Forms.Button()
        Me.lvFolders = New System.Windows.Forms.ListBox()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.FBD = New System.Windows.Forms.FolderBrowserDialog()
        Me.FrameNewFolder.SuspendLayout
        Me.frameNew.SuspendLayout
        Me.GroupBox17.SuspendLayout
        Me.gbDocumentNaming.SuspendLayout
        Me.frameFolders.SuspendLayout
        Me.SuspendLayout
        '
        'FrameNewFolder
        '
        Me.FrameNewFolder.Controls.Add(Me.FrameNewFolder2)
        Me.FrameNewFolder.Controls.Add(Me.cmdPickFolder)
        Me.FrameNewFolder.Location = New System.Drawing.Point(9, 6)
        Me.FrameNewFolder.Name = "FrameNewFolder"
        Me.FrameNewFolder.Size = New System.Drawing.Size(386, 65)
        Me.FrameNewFolder.TabIndex = 1
        Me.FrameNewFolder.TabStop = false
        Me.FrameNewFolder.Text = "Specify a new Mailbox/Folder to monitor for Automatic Export"
        '
        'FrameNewFolder2
        '
        Me.FrameNewFolder2.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.FrameNewFolder2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.FrameNewFolder2.Location = New System.Drawing.Point(0, 0)
        Me.FrameNewFolder2.Name = "FrameNewFolder2"
        Me.FrameNewFolder2.Size = New System.Drawing.Size(386, 20)
        Me.FrameNewFolder2.TabIndex = 22
        Me.FrameNewFolder2.Text = "Specify a new Mailbox/Folder to monitor for Automatic Export"
        Me.FrameNewFolder2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdPickFolder
        '
        Me.cmdPickFolder.Image = My.Resources.Resources.ExchangeFolder
        Me.cmdPickFolder.Location = New System.Drawing.Point(9, 26)
        Me.cmdPickFolder.Name = "cmdPickFolder"
        Me.cmdPickFolder.Size = New System.Drawing.Size(182, 32)
        Me.cmdPickFolder.TabIndex = 0
        Me.cmdPickFolder.Text = "Select Folder ..."
        Me.cmdPickFolder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdPickFolder.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdPickFolder.UseVisualStyleBackColor = true
        '
        'frameNew
        '
        Me.frameNew.Controls.Add(Me.frameNew2)
        Me.frameNew.Controls.Add(Me.GroupBox17)
        Me.frameNew.Controls.Add(Me.gbDocumentNaming)
        Me.frameNew.Controls.Add(Me.cmdBrowseFolder)
        Me.frameNew.Controls.Add(Me.txtDestinationFolder)
        Me.frameNew.Controls.Add(Me.lblDestinationFolder)
        Me.frameNew.Controls.Add(Me.lblWarning)
        Me.frameNew.Controls.Add(Me.cmbFormat)
        Me.frameNew.Controls.Add(Me.lblDocumentFormat)
        Me.frameNew.Controls.Add(Me.txtSelectedFolder)
        Me.frameNew.Controls.Add(Me.lblSelectedFolderMailbox)
        Me.frameNew.Location = New System.Drawing.Point(405, 6)
        Me.frameNew.Name = "frameNew"
        Me.frameNew.Size = New System.Drawing.Size(675, 484)
        Me.frameNew.TabIndex = 2
        Me.frameNew.TabStop = false
        Me.frameNew.Text = "Export Settings"
        '
        'frameNew2
        '
        Me.frameNew2.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.frameNew2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.frameNew2.Location = New System.Drawing.Point(0, 0)
        Me.frameNew2.Name = "frameNew2"
        Me.frameNew2.Size = New System.Drawing.Size(669, 20)
        Me.frameNew2.TabIndex = 24
        Me.frameNew2.Text = "Export Settings"
        Me.frameNew2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.optRenameExistingFileAsBak)
        Me.GroupBox17.Controls.Add(Me.optKeepExistingPdf)
        Me.GroupBox17.Controls.Add(Me.optOverwritePdf)
        Me.GroupBox17.Location = New System.Drawing.Point(329, 135)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(332, 327)
        Me.GroupBox17.TabIndex = 8
        Me.GroupBox17.TabStop = false
        Me.GroupBox17.Text = "Overwrite Policy"
        '
        'optRenameExistingFileAsBak
        '
        Me.optRenameExistingFileAsBak.AutoSize = true
        Me.optRenameExistingFileAsBak.Location = New System.Drawing.Point(17, 55)
        Me.optRenameExistingFileAsBak.Name = "optRenameExistingFileAsBak"
        Me.optRenameExistingFileAsBak.Size = New System.Drawing.Size(280, 25)
        Me.optRenameExistingFileAsBak.TabIndex = 1
        Me.optRenameExistingFileAsBak.TabStop = true
        Me.optRenameExistingFileAsBak.Text = "Rename existing file as _BAK.pdf"
        Me.optRenameExistingFileAsBak.UseVisualStyleBackColor = true
        '
        'optKeepExistingPdf
        '
        Me.optKeepExistingPdf.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.optKeepExistingPdf.Location = New System.Drawing.Point(17, 81)
        Me.optKeepExistingPdf.Name = "optKeepExistingPdf"
        Me.optKeepExistingPdf.Size = New System.Drawing.Size(206, 44)
        Me.optKeepExistingPdf.TabIndex = 2
        Me.optKeepExistingPdf.TabStop = true
        Me.optKeepExistingPdf.Text = "Keep existing file and use iterative numbering"
        Me.optKeepExistingPdf.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.optKeepExistingPdf.UseVisualStyleBackColor = true
        '
        'optOverwritePdf
        '
        Me.optOverwritePdf.AutoSize = true
        Me.optOverwritePdf.Location = New System.Drawing.Point(17, 29)
        Me.optOverwritePdf.Name = "optOverwritePdf"
        Me.optOverwritePdf.Size = New System.Drawing.Size(197, 25)
        Me.optOverwritePdf.TabIndex = 0
        Me.optOverwritePdf.TabStop = true
        Me.optOverwritePdf.Text = "Overwrite existing file"
        Me.optOverwritePdf.UseVisualStyleBackColor = true
        '
        'gbDocumentNaming
        '
        Me.gbDocumentNaming.Controls.Add(Me.lblSeparator4)
        Me.gbDocumentNaming.Controls.Add(Me.lblSeparator3)
        Me.gbDocumentNaming.Controls.Add(Me.lbl5thPart)
        Me.gbDocumentNaming.Controls.Add(Me.lbl4thPart)
        Me.gbDocumentNaming.Controls.Add(Me.cboSeparatorMail4)
        Me.gbDocumentNaming.Controls.Add(Me.cboMail5)
        Me.gbDocumentNaming.Controls.Add(Me.cboSeparatorMail3)
        Me.gbDocumentNaming.Controls.Add(Me.cboMail4)
        Me.gbDocumentNaming.Controls.Add(Me.lbl1stPart)
        Me.gbDocumentNaming.Controls.Add(Me.lblSeparator)
        Me.gbDocumentNaming.Controls.Add(Me.cboMail1)
        Me.gbDocumentNaming.Controls.Add(Me.cboSeparatorMail)
        Me.gbDocumentNaming.Controls.Add(Me.cboMail2)
        Me.gbDocumentNaming.Controls.Add(Me.cboSeparatorMail2)
        Me.gbDocumentNaming.Controls.Add(Me.cboMail3)
        Me.gbDocumentNaming.Controls.Add(Me.lbl2ndPart)
        Me.gbDocumentNaming.Controls.Add(Me.lblSeparator2)
        Me.gbDocumentNaming.Controls.Add(Me.lbl3rdPart)
        Me.gbDocumentNaming.Location = New System.Drawing.Point(14, 135)
        Me.gbDocumentNaming.Name = "gbDocumentNaming"
        Me.gbDocumentNaming.Size = New System.Drawing.Size(296, 330)
        Me.gbDocumentNaming.TabIndex = 7
        Me.gbDocumentNaming.TabStop = false
        Me.gbDocumentNaming.Text = "Document Naming Scheme"
        '
        'lblSeparator4
        '
        Me.lblSeparator4.AutoSize = true
        Me.lblSeparator4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblSeparator4.Location = New System.Drawing.Point(13, 253)
        Me.lblSeparator4.Name = "lblSeparator4"
        Me.lblSeparator4.Size = New System.Drawing.Size(82, 21)
        Me.lblSeparator4.TabIndex = 14
        Me.lblSeparator4.Text = "Separator"
        '
        'lblSeparator3
        '
        Me.lblSeparator3.AutoSize = true
        Me.lblSeparator3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblSeparator3.Location = New System.Drawing.Point(13, 189)
        Me.lblSeparator3.Name = "lblSeparator3"
        Me.lblSeparator3.Size = New System.Drawing.Size(82, 21)
        Me.lblSeparator3.TabIndex = 10
        Me.lblSeparator3.Text = "Separator"
        '
        'lbl5thPart
        '
        Me.lbl5thPart.AutoSize = true
        Me.lbl5thPart.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lbl5thPart.Location = New System.Drawing.Point(19, 285)
        Me.lbl5thPart.Name = "lbl5thPart"
        Me.lbl5thPart.Size = New System.Drawing.Size(69, 21)
        Me.lbl5thPart.TabIndex = 16
        Me.lbl5thPart.Text = "5th part"
        '
        'lbl4thPart
        '
        Me.lbl4thPart.AutoSize = true
        Me.lbl4thPart.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lbl4thPart.Location = New System.Drawing.Point(16, 220)
        Me.lbl4thPart.Name = "lbl4thPart"
        Me.lbl4thPart.Size = New System.Drawing.Size(69, 21)
        Me.lbl4thPart.TabIndex = 12
        Me.lbl4thPart.Text = "4th part"
        '
        'cboSeparatorMail4
        '
        Me.cboSeparatorMail4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeparatorMail4.FormattingEnabled = true
        Me.cboSeparatorMail4.Location = New System.Drawing.Point(107, 250)
        Me.cboSeparatorMail4.Name = "cboSeparatorMail4"
        Me.cboSeparatorMail4.Size = New System.Drawing.Size(110, 29)
        Me.cboSeparatorMail4.TabIndex = 15
        '
        'cboMail5
        '
        Me.cboMail5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMail5.FormattingEnabled = true
        Me.cboMail5.Location = New System.Drawing.Point(107, 282)
        Me.cboMail5.Name = "cboMail5"
        Me.cboMail5.Size = New System.Drawing.Size(172, 29)
        Me.cboMail5.TabIndex = 17
        '
        'cboSeparatorMail3
        '
        Me.cboSeparatorMail3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeparatorMail3.FormattingEnabled = true
        Me.cboSeparatorMail3.Location = New System.Drawing.Point(107, 186)
        Me.cboSeparatorMail3.Name = "cboSeparatorMail3"
        Me.cboSeparatorMail3.Size = New System.Drawing.Size(110, 29)
        Me.cboSeparatorMail3.TabIndex = 11
        '
        'cboMail4
        '
        Me.cboMail4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMail4.FormattingEnabled = true
        Me.cboMail4.Location = New System.Drawing.Point(107, 217)
        Me.cboMail4.Name = "cboMail4"
        Me.cboMail4.Size = New System.Drawing.Size(172, 29)
        Me.cboMail4.TabIndex = 13
        '
        'lbl1stPart
        '
        Me.lbl1stPart.AutoSize = true
        Me.lbl1stPart.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lbl1stPart.Location = New System.Drawing.Point(10, 28)
        Me.lbl1stPart.Name = "lbl1stPart"
        Me.lbl1stPart.Size = New System.Drawing.Size(68, 21)
        Me.lbl1stPart.TabIndex = 0
        Me.lbl1stPart.Text = "1st part"
        '
        'lblSeparator
        '
        Me.lblSeparator.AutoSize = true
        Me.lblSeparator.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblSeparator.Location = New System.Drawing.Point(13, 61)
        Me.lblSeparator.Name = "lblSeparator"
        Me.lblSeparator.Size = New System.Drawing.Size(82, 21)
        Me.lblSeparator.TabIndex = 2
        Me.lblSeparator.Text = "Separator"
        '
        'cboMail1
        '
        Me.cboMail1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMail1.FormattingEnabled = true
        Me.cboMail1.Location = New System.Drawing.Point(107, 25)
        Me.cboMail1.Name = "cboMail1"
        Me.cboMail1.Size = New System.Drawing.Size(172, 29)
        Me.cboMail1.TabIndex = 1
        '
        'cboSeparatorMail
        '
        Me.cboSeparatorMail.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeparatorMail.FormattingEnabled = true
        Me.cboSeparatorMail.Location = New System.Drawing.Point(107, 58)
        Me.cboSeparatorMail.Name = "cboSeparatorMail"
        Me.cboSeparatorMail.Size = New System.Drawing.Size(110, 29)
        Me.cboSeparatorMail.TabIndex = 3
        '
        'cboMail2
        '
        Me.cboMail2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMail2.FormattingEnabled = true
        Me.cboMail2.Location = New System.Drawing.Point(107, 90)
        Me.cboMail2.Name = "cboMail2"
        Me.cboMail2.Size = New System.Drawing.Size(172, 29)
        Me.cboMail2.TabIndex = 5
        '
        'cboSeparatorMail2
        '
        Me.cboSeparatorMail2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeparatorMail2.FormattingEnabled = true
        Me.cboSeparatorMail2.Location = New System.Drawing.Point(107, 122)
        Me.cboSeparatorMail2.Name = "cboSeparatorMail2"
        Me.cboSeparatorMail2.Size = New System.Drawing.Size(110, 29)
        Me.cboSeparatorMail2.TabIndex = 7
        '
        'cboMail3
        '
        Me.cboMail3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMail3.FormattingEnabled = true
        Me.cboMail3.Location = New System.Drawing.Point(107, 154)
        Me.cboMail3.Name = "cboMail3"
        Me.cboMail3.Size = New System.Drawing.Size(172, 29)
        Me.cboMail3.TabIndex = 9
        '
        'lbl2ndPart
        '
        Me.lbl2ndPart.AutoSize = true
        Me.lbl2ndPart.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lbl2ndPart.Location = New System.Drawing.Point(13, 93)
        Me.lbl2ndPart.Name = "lbl2ndPart"
        Me.lbl2ndPart.Size = New System.Drawing.Size(72, 21)
        Me.lbl2ndPart.TabIndex = 4
        Me.lbl2ndPart.Text = "2nd part"
        '
        'lblSeparator2
        '
        Me.lblSeparator2.AutoSize = true
        Me.lblSeparator2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblSeparator2.Location = New System.Drawing.Point(13, 125)
        Me.lblSeparator2.Name = "lblSeparator2"
        Me.lblSeparator2.Size = New System.Drawing.Size(82, 21)
        Me.lblSeparator2.TabIndex = 6
        Me.lblSeparator2.Text = "Separator"
        '
        'lbl3rdPart
        '
        Me.lbl3rdPart.AutoSize = true
        Me.lbl3rdPart.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lbl3rdPart.Location = New System.Drawing.Point(16, 157)
        Me.lbl3rdPart.Name = "lbl3rdPart"
        Me.lbl3rdPart.Size = New System.Drawing.Size(69, 21)
        Me.lbl3rdPart.TabIndex = 8
        Me.lbl3rdPart.Text = "3rd part"
        '
        'cmdBrowseFolder
        '
        Me.cmdBrowseFolder.Image = My.Resources.Resources.OpenFolder
        Me.cmdBrowseFolder.Location = New System.Drawing.Point(627, 90)
        Me.cmdBrowseFolder.Name = "cmdBrowseFolder"
        Me.cmdBrowseFolder.Size = New System.Drawing.Size(34, 25)
        Me.cmdBrowseFolder.TabIndex = 6
        Me.cmdBrowseFolder.UseVisualStyleBackColor = true
        '
        'txtDestinationFolder
        '
        Me.txtDestinationFolder.Location = New System.Drawing.Point(145, 88)
        Me.txtDestinationFolder.Name = "txtDestinationFolder"
        Me.txtDestinationFolder.Size = New System.Drawing.Size(476, 27)
        Me.txtDestinationFolder.TabIndex = 5
        '
        'lblDestinationFolder
        '
        Me.lblDestinationFolder.Location = New System.Drawing.Point(2, 94)
        Me.lblDestinationFolder.Name = "lblDestinationFolder"
        Me.lblDestinationFolder.Size = New System.Drawing.Size(137, 18)
        Me.lblDestinationFolder.TabIndex = 4
        Me.lblDestinationFolder.Text = "Output Folder"
        Me.lblDestinationFolder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblWarning
        '
        Me.lblWarning.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.lblWarning.Location = New System.Drawing.Point(147, 373)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(448, 38)
        Me.lblWarning.TabIndex = 3
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbFormat
        '
        Me.cmbFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormat.FormattingEnabled = true
        Me.cmbFormat.Location = New System.Drawing.Point(145, 55)
        Me.cmbFormat.Name = "cmbFormat"
        Me.cmbFormat.Size = New System.Drawing.Size(516, 29)
        Me.cmbFormat.TabIndex = 3
        '
        'lblDocumentFormat
        '
        Me.lblDocumentFormat.Location = New System.Drawing.Point(10, 59)
        Me.lblDocumentFormat.Name = "lblDocumentFormat"
        Me.lblDocumentFormat.Size = New System.Drawing.Size(129, 18)
        Me.lblDocumentFormat.TabIndex = 2
        Me.lblDocumentFormat.Text = "PDF Type"
        Me.lblDocumentFormat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSelectedFolder
        '
        Me.txtSelectedFolder.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.txtSelectedFolder.Location = New System.Drawing.Point(145, 24)
        Me.txtSelectedFolder.Name = "txtSelectedFolder"
        Me.txtSelectedFolder.Size = New System.Drawing.Size(516, 27)
        Me.txtSelectedFolder.TabIndex = 1
        '
        'lblSelectedFolderMailbox
        '
        Me.lblSelectedFolderMailbox.Location = New System.Drawing.Point(7, 27)
        Me.lblSelectedFolderMailbox.Name = "lblSelectedFolderMailbox"
        Me.lblSelectedFolderMailbox.Size = New System.Drawing.Size(132, 18)
        Me.lblSelectedFolderMailbox.TabIndex = 0
        Me.lblSelectedFolderMailbox.Text = "Outlook folder"
        Me.lblSelectedFolderMailbox.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frameFolders
        '
        Me.frameFolders.Controls.Add(Me.frameFolders2)
        Me.frameFolders.Controls.Add(Me.cmdRemoveFolder)
        Me.frameFolders.Controls.Add(Me.lvFolders)
        Me.frameFolders.Location = New System.Drawing.Point(9, 77)
        Me.frameFolders.Name = "frameFolders"
        Me.frameFolders.Size = New System.Drawing.Size(386, 413)
        Me.frameFolders.TabIndex = 1
        Me.frameFolders.TabStop = false
        '
        'frameFolders2
        '
        Me.frameFolders2.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.frameFolders2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.frameFolders2.Location = New System.Drawing.Point(0, 0)
        Me.frameFolders2.Name = "frameFolders2"
        Me.frameFolders2.Size = New System.Drawing.Size(386, 20)
        Me.frameFolders2.TabIndex = 23
        Me.frameFolders2.Text = "Monitored folders (Click to display the corresponding settings)"
        Me.frameFolders2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdRemoveFolder
        '
        Me.cmdRemoveFolder.Image = My.Resources.Resources.folder_delete
        Me.cmdRemoveFolder.Location = New System.Drawing.Point(345, 30)
        Me.cmdRemoveFolder.Name = "cmdRemoveFolder"
        Me.cmdRemoveFolder.Size = New System.Drawing.Size(34, 28)
        Me.cmdRemoveFolder.TabIndex = 1
        Me.cmdRemoveFolder.UseVisualStyleBackColor = true
        '
        'lvFolders
        '
        Me.lvFolders.FormattingEnabled = true
        Me.lvFolders.HorizontalScrollbar = true
        Me.lvFolders.ItemHeight = 21
        Me.lvFolders.Location = New System.Drawing.Point(9, 30)
        Me.lvFolders.Name = "lvFolders"
        Me.lvFolders.ScrollAlwaysVisible = true
        Me.lvFolders.Size = New System.Drawing.Size(330, 361)
        Me.lvFolders.TabIndex = 0
        '
        'cmdSave
        '
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"),System.Drawing.Image)
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSave.Location = New System.Drawing.Point(800, 518)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(134, 36)
        Me.cmdSave.TabIndex = 5
        Me.cmdSave.Text = "&Save"
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = true
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(940, 518)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(134, 36)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "E&xit"
        Me.cmdCancel.UseVisualStyleBackColor = true
        '
        'fAuto
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9!, 21!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = true
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(1090, 584)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.frameFolders)
        Me.Controls.Add(Me.frameNew)
        Me.Controls.Add(Me.FrameNewFolder)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "fAuto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Automatic Export"
        Me.FrameNewFolder.ResumeLayout(false)
        Me.frameNew.ResumeLayout(false)
        Me.frameNew.PerformLayout
        Me.GroupBox17.ResumeLayout(false)
        Me.GroupBox17.PerformLayout
        Me.gbDocumentNaming.ResumeLayout(false)
        Me.gbDocumentNaming.PerformLayout
        Me.frameFolders.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents FrameNewFolder As System.Windows.Forms.GroupBox
    Friend WithEvents cmdPickFolder As System.Windows.Forms.Button
    Friend WithEvents frameNew As System.Windows.Forms.GroupBox
    Friend WithEvents cmdBrowseFolder As System.Windows.Forms.Button
    Friend WithEvents txtDestinationFolder As System.Windows.Forms.TextBox
    Friend WithEvents lblDestinationFolder As System.Windows.Forms.Label
    Friend WithEvents cmbFormat As System.Windows.Forms.ComboBox
    Friend WithEvents lblDocumentFormat As System.Windows.Forms.Label
    Friend WithEvents txtSelectedFolder As System.Windows.Forms.TextBox
    Friend WithEvents lblSelectedFolderMailbox As System.Windows.Forms.Label
    Friend WithEvents frameFolders As System.Windows.Forms.GroupBox
    Friend WithEvents cboMail1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboSeparatorMail As System.Windows.Forms.ComboBox
    Friend WithEvents cboMail2 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl1stPart As System.Windows.Forms.Label
    Friend WithEvents lblSeparator As System.Windows.Forms.Label
    Friend WithEvents lbl2ndPart As System.Windows.Forms.Label
    Friend WithEvents cmdRemoveFolder As System.Windows.Forms.Button
    Friend WithEvents lvFolders As System.Windows.Forms.ListBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents FBD As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents cboSeparatorMail2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblSeparator2 As System.Windows.Forms.Label
    Friend WithEvents cboMail3 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl3rdPart As System.Windows.Forms.Label
    Friend WithEvents gbDocumentNaming As System.Windows.Forms.GroupBox
    Friend WithEvents lblSeparator4 As System.Windows.Forms.Label
    Friend WithEvents lblSeparator3 As System.Windows.Forms.Label
    Friend WithEvents lbl5thPart As System.Windows.Forms.Label
    Friend WithEvents lbl4thPart As System.Windows.Forms.Label
    Friend WithEvents cboSeparatorMail4 As System.Windows.Forms.ComboBox
    Friend WithEvents cboMail5 As System.Windows.Forms.ComboBox
    Friend WithEvents cboSeparatorMail3 As System.Windows.Forms.ComboBox
    Friend WithEvents cboMail4 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents optRenameExistingFileAsBak As System.Windows.Forms.RadioButton
    Friend WithEvents optKeepExistingPdf As System.Windows.Forms.RadioButton
    Friend WithEvents optOverwritePdf As System.Windows.Forms.RadioButton
    Friend WithEvents FrameNewFolder2 As System.Windows.Forms.Label
    Friend WithEvents frameNew2 As System.Windows.Forms.Label
    Friend WithEvents frameFolders2 As System.Windows.Forms.Label
End Class
