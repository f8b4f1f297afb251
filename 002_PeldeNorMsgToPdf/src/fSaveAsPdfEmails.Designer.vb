<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fSaveAsPdfEmails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fSaveAsPdfEmails))
        Me.optExtractAttachment = New System.Windows.Forms.RadioButton()
        Me.optEmbedAttachment = New System.Windows.Forms.RadioButton()
        Me.optAttachmentToPdf = New System.Windows.Forms.RadioButton()
        Me.optCombineEmailAndAttachmentsToOnePdf = New System.Windows.Forms.RadioButton()
        Me.optCombineAttachmentsToOnePdf = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tbDestinationFolder = New System.Windows.Forms.TextBox()
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.cmdConvert = New System.Windows.Forms.Button()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.optNone = New System.Windows.Forms.RadioButton()
        Me.FBD = New System.Windows.Forms.FolderBrowserDialog()
        Me.gbEach = New System.Windows.Forms.GroupBox()
        Me.premium5 = New System.Windows.Forms.PictureBox()
        Me.premium4 = New System.Windows.Forms.PictureBox()
        Me.premium3 = New System.Windows.Forms.PictureBox()
        Me.premium2 = New System.Windows.Forms.PictureBox()
        Me.premium1 = New System.Windows.Forms.PictureBox()
        Me.gbCombine = New System.Windows.Forms.GroupBox()
        Me.optCombineNone = New System.Windows.Forms.RadioButton()
        Me.premium8 = New System.Windows.Forms.PictureBox()
        Me.optCombineEmbedAttachment = New System.Windows.Forms.RadioButton()
        Me.optCombineExtractAttachment = New System.Windows.Forms.RadioButton()
        Me.premium7 = New System.Windows.Forms.PictureBox()
        Me.optCombineAttachmentToPdf = New System.Windows.Forms.RadioButton()
        Me.premium6 = New System.Windows.Forms.PictureBox()
        Me.gbCombinePanel = New System.Windows.Forms.Panel()
        Me.lblOnePdfName = New System.Windows.Forms.Label()
        Me.tbOnePdfName = New System.Windows.Forms.TextBox()
        Me.lblPdf = New System.Windows.Forms.Label()
        Me.cboTemplatesWatermark1 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboTemplatesSecurity1 = New System.Windows.Forms.ComboBox()
        Me.cboPaperSize = New System.Windows.Forms.ComboBox()
        Me.lblPaperSize = New System.Windows.Forms.Label()
        Me.optOrientationLandscape = New System.Windows.Forms.RadioButton()
        Me.optOrientationPortrait = New System.Windows.Forms.RadioButton()
        Me.gbWatermark = New System.Windows.Forms.GroupBox()
        Me.premium9 = New System.Windows.Forms.PictureBox()
        Me.gbWatermarkPanel = New System.Windows.Forms.Panel()
        Me.cbBatesCustomize = New System.Windows.Forms.Button()
        Me.cboTemplatesBates1 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbSecurityCustomize = New System.Windows.Forms.Button()
        Me.cbWatermarkCustomize = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblPremium1 = New System.Windows.Forms.Label()
        Me.lblPurchase = New System.Windows.Forms.LinkLabel()
        Me.premium10 = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmbPDF = New System.Windows.Forms.ComboBox()
        Me.gbEach.SuspendLayout()
        CType(Me.premium5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.premium4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.premium3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.premium2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.premium1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbCombine.SuspendLayout()
        CType(Me.premium8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.premium7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.premium6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbCombinePanel.SuspendLayout()
        Me.gbWatermark.SuspendLayout()
        CType(Me.premium9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbWatermarkPanel.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.premium10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'optExtractAttachment
        '
        Me.optExtractAttachment.AutoSize = True
        Me.optExtractAttachment.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optExtractAttachment.Location = New System.Drawing.Point(24, 75)
        Me.optExtractAttachment.Name = "optExtractAttachment"
        Me.optExtractAttachment.Size = New System.Drawing.Size(178, 17)
        Me.optExtractAttachment.TabIndex = 2
        Me.optExtractAttachment.Text = "Extract Attachments separately"
        Me.optExtractAttachment.UseVisualStyleBackColor = True
        '
        'optEmbedAttachment
        '
        Me.optEmbedAttachment.AutoSize = True
        Me.optEmbedAttachment.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optEmbedAttachment.Location = New System.Drawing.Point(24, 103)
        Me.optEmbedAttachment.Name = "optEmbedAttachment"
        Me.optEmbedAttachment.Size = New System.Drawing.Size(156, 17)
        Me.optEmbedAttachment.TabIndex = 3
        Me.optEmbedAttachment.Text = "Embed Attachments to PDF"
        Me.optEmbedAttachment.UseVisualStyleBackColor = True
        '
        'optAttachmentToPdf
        '
        Me.optAttachmentToPdf.AutoSize = True
        Me.optAttachmentToPdf.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAttachmentToPdf.Location = New System.Drawing.Point(24, 47)
        Me.optAttachmentToPdf.Name = "optAttachmentToPdf"
        Me.optAttachmentToPdf.Size = New System.Drawing.Size(208, 17)
        Me.optAttachmentToPdf.TabIndex = 1
        Me.optAttachmentToPdf.Text = "Convert Attachments to own PDF files"
        Me.optAttachmentToPdf.UseVisualStyleBackColor = True
        '
        'optCombineEmailAndAttachmentsToOnePdf
        '
        Me.optCombineEmailAndAttachmentsToOnePdf.AutoSize = True
        Me.optCombineEmailAndAttachmentsToOnePdf.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCombineEmailAndAttachmentsToOnePdf.Location = New System.Drawing.Point(24, 159)
        Me.optCombineEmailAndAttachmentsToOnePdf.Name = "optCombineEmailAndAttachmentsToOnePdf"
        Me.optCombineEmailAndAttachmentsToOnePdf.Size = New System.Drawing.Size(225, 17)
        Me.optCombineEmailAndAttachmentsToOnePdf.TabIndex = 5
        Me.optCombineEmailAndAttachmentsToOnePdf.Text = "Combine Email && Attachments to One PDF"
        Me.optCombineEmailAndAttachmentsToOnePdf.UseVisualStyleBackColor = True
        '
        'optCombineAttachmentsToOnePdf
        '
        Me.optCombineAttachmentsToOnePdf.AutoSize = True
        Me.optCombineAttachmentsToOnePdf.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCombineAttachmentsToOnePdf.Location = New System.Drawing.Point(24, 131)
        Me.optCombineAttachmentsToOnePdf.Name = "optCombineAttachmentsToOnePdf"
        Me.optCombineAttachmentsToOnePdf.Size = New System.Drawing.Size(188, 17)
        Me.optCombineAttachmentsToOnePdf.TabIndex = 4
        Me.optCombineAttachmentsToOnePdf.Text = "Combine Attachments to One PDF"
        Me.optCombineAttachmentsToOnePdf.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(67, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(238, 24)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Choose PDF export option:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(68, 288)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(180, 18)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Save in Destination Folder"
        '
        'tbDestinationFolder
        '
        Me.tbDestinationFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbDestinationFolder.Location = New System.Drawing.Point(71, 313)
        Me.tbDestinationFolder.Name = "tbDestinationFolder"
        Me.tbDestinationFolder.Size = New System.Drawing.Size(553, 23)
        Me.tbDestinationFolder.TabIndex = 4
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Image = CType(resources.GetObject("cmdBrowse.Image"), System.Drawing.Image)
        Me.cmdBrowse.Location = New System.Drawing.Point(630, 309)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(128, 30)
        Me.cmdBrowse.TabIndex = 5
        Me.cmdBrowse.Text = "Browse..."
        Me.cmdBrowse.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBrowse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdBrowse.UseVisualStyleBackColor = True
        '
        'cmdConvert
        '
        Me.cmdConvert.Image = CType(resources.GetObject("cmdConvert.Image"), System.Drawing.Image)
        Me.cmdConvert.Location = New System.Drawing.Point(468, 381)
        Me.cmdConvert.Name = "cmdConvert"
        Me.cmdConvert.Size = New System.Drawing.Size(142, 35)
        Me.cmdConvert.TabIndex = 9
        Me.cmdConvert.Text = "Convert"
        Me.cmdConvert.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdConvert.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdConvert.UseVisualStyleBackColor = True
        '
        'lblWarning
        '
        Me.lblWarning.ForeColor = System.Drawing.Color.Red
        Me.lblWarning.Location = New System.Drawing.Point(12, 372)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(402, 44)
        Me.lblWarning.TabIndex = 8
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'optNone
        '
        Me.optNone.AutoSize = True
        Me.optNone.Checked = True
        Me.optNone.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNone.Location = New System.Drawing.Point(24, 19)
        Me.optNone.Name = "optNone"
        Me.optNone.Size = New System.Drawing.Size(50, 17)
        Me.optNone.TabIndex = 0
        Me.optNone.TabStop = True
        Me.optNone.Text = "None"
        Me.optNone.UseVisualStyleBackColor = True
        '
        'gbEach
        '
        Me.gbEach.Controls.Add(Me.premium5)
        Me.gbEach.Controls.Add(Me.optNone)
        Me.gbEach.Controls.Add(Me.optAttachmentToPdf)
        Me.gbEach.Controls.Add(Me.premium4)
        Me.gbEach.Controls.Add(Me.optEmbedAttachment)
        Me.gbEach.Controls.Add(Me.optCombineEmailAndAttachmentsToOnePdf)
        Me.gbEach.Controls.Add(Me.premium3)
        Me.gbEach.Controls.Add(Me.optExtractAttachment)
        Me.gbEach.Controls.Add(Me.optCombineAttachmentsToOnePdf)
        Me.gbEach.Controls.Add(Me.premium2)
        Me.gbEach.Controls.Add(Me.premium1)
        Me.gbEach.Location = New System.Drawing.Point(71, 72)
        Me.gbEach.Name = "gbEach"
        Me.gbEach.Size = New System.Drawing.Size(343, 211)
        Me.gbEach.TabIndex = 2
        Me.gbEach.TabStop = False
        Me.gbEach.Text = "Attachment Options"
        '
        'premium5
        '
        Me.premium5.Image = CType(resources.GetObject("premium5.Image"), System.Drawing.Image)
        Me.premium5.Location = New System.Drawing.Point(282, 162)
        Me.premium5.Name = "premium5"
        Me.premium5.Size = New System.Drawing.Size(50, 11)
        Me.premium5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.premium5.TabIndex = 47
        Me.premium5.TabStop = False
        '
        'premium4
        '
        Me.premium4.Image = CType(resources.GetObject("premium4.Image"), System.Drawing.Image)
        Me.premium4.Location = New System.Drawing.Point(282, 137)
        Me.premium4.Name = "premium4"
        Me.premium4.Size = New System.Drawing.Size(50, 11)
        Me.premium4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.premium4.TabIndex = 46
        Me.premium4.TabStop = False
        '
        'premium3
        '
        Me.premium3.Image = CType(resources.GetObject("premium3.Image"), System.Drawing.Image)
        Me.premium3.Location = New System.Drawing.Point(282, 109)
        Me.premium3.Name = "premium3"
        Me.premium3.Size = New System.Drawing.Size(50, 11)
        Me.premium3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.premium3.TabIndex = 45
        Me.premium3.TabStop = False
        '
        'premium2
        '
        Me.premium2.Image = CType(resources.GetObject("premium2.Image"), System.Drawing.Image)
        Me.premium2.Location = New System.Drawing.Point(282, 81)
        Me.premium2.Name = "premium2"
        Me.premium2.Size = New System.Drawing.Size(50, 11)
        Me.premium2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.premium2.TabIndex = 44
        Me.premium2.TabStop = False
        '
        'premium1
        '
        Me.premium1.Image = CType(resources.GetObject("premium1.Image"), System.Drawing.Image)
        Me.premium1.Location = New System.Drawing.Point(282, 53)
        Me.premium1.Name = "premium1"
        Me.premium1.Size = New System.Drawing.Size(50, 11)
        Me.premium1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.premium1.TabIndex = 43
        Me.premium1.TabStop = False
        '
        'gbCombine
        '
        Me.gbCombine.Controls.Add(Me.optCombineNone)
        Me.gbCombine.Controls.Add(Me.premium8)
        Me.gbCombine.Controls.Add(Me.optCombineEmbedAttachment)
        Me.gbCombine.Controls.Add(Me.optCombineExtractAttachment)
        Me.gbCombine.Controls.Add(Me.premium7)
        Me.gbCombine.Controls.Add(Me.optCombineAttachmentToPdf)
        Me.gbCombine.Controls.Add(Me.premium6)
        Me.gbCombine.Location = New System.Drawing.Point(3, 44)
        Me.gbCombine.Name = "gbCombine"
        Me.gbCombine.Size = New System.Drawing.Size(340, 147)
        Me.gbCombine.TabIndex = 3
        Me.gbCombine.TabStop = False
        Me.gbCombine.Text = "Attachment Options"
        '
        'optCombineNone
        '
        Me.optCombineNone.AutoSize = True
        Me.optCombineNone.Checked = True
        Me.optCombineNone.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCombineNone.Location = New System.Drawing.Point(24, 25)
        Me.optCombineNone.Name = "optCombineNone"
        Me.optCombineNone.Size = New System.Drawing.Size(50, 17)
        Me.optCombineNone.TabIndex = 0
        Me.optCombineNone.TabStop = True
        Me.optCombineNone.Text = "None"
        Me.optCombineNone.UseVisualStyleBackColor = True
        '
        'premium8
        '
        Me.premium8.Image = CType(resources.GetObject("premium8.Image"), System.Drawing.Image)
        Me.premium8.Location = New System.Drawing.Point(276, 115)
        Me.premium8.Name = "premium8"
        Me.premium8.Size = New System.Drawing.Size(50, 11)
        Me.premium8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.premium8.TabIndex = 46
        Me.premium8.TabStop = False
        '
        'optCombineEmbedAttachment
        '
        Me.optCombineEmbedAttachment.AutoSize = True
        Me.optCombineEmbedAttachment.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCombineEmbedAttachment.Location = New System.Drawing.Point(24, 109)
        Me.optCombineEmbedAttachment.Name = "optCombineEmbedAttachment"
        Me.optCombineEmbedAttachment.Size = New System.Drawing.Size(156, 17)
        Me.optCombineEmbedAttachment.TabIndex = 3
        Me.optCombineEmbedAttachment.Text = "Embed Attachments to PDF"
        Me.optCombineEmbedAttachment.UseVisualStyleBackColor = True
        '
        'optCombineExtractAttachment
        '
        Me.optCombineExtractAttachment.AutoSize = True
        Me.optCombineExtractAttachment.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCombineExtractAttachment.Location = New System.Drawing.Point(24, 81)
        Me.optCombineExtractAttachment.Name = "optCombineExtractAttachment"
        Me.optCombineExtractAttachment.Size = New System.Drawing.Size(178, 17)
        Me.optCombineExtractAttachment.TabIndex = 2
        Me.optCombineExtractAttachment.Text = "Extract Attachments separately"
        Me.optCombineExtractAttachment.UseVisualStyleBackColor = True
        '
        'premium7
        '
        Me.premium7.Image = CType(resources.GetObject("premium7.Image"), System.Drawing.Image)
        Me.premium7.Location = New System.Drawing.Point(276, 87)
        Me.premium7.Name = "premium7"
        Me.premium7.Size = New System.Drawing.Size(50, 11)
        Me.premium7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.premium7.TabIndex = 45
        Me.premium7.TabStop = False
        '
        'optCombineAttachmentToPdf
        '
        Me.optCombineAttachmentToPdf.AutoSize = True
        Me.optCombineAttachmentToPdf.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCombineAttachmentToPdf.Location = New System.Drawing.Point(24, 53)
        Me.optCombineAttachmentToPdf.Name = "optCombineAttachmentToPdf"
        Me.optCombineAttachmentToPdf.Size = New System.Drawing.Size(194, 17)
        Me.optCombineAttachmentToPdf.TabIndex = 1
        Me.optCombineAttachmentToPdf.Text = "Append Attachments as PDF Pages"
        Me.optCombineAttachmentToPdf.UseVisualStyleBackColor = True
        '
        'premium6
        '
        Me.premium6.Image = CType(resources.GetObject("premium6.Image"), System.Drawing.Image)
        Me.premium6.Location = New System.Drawing.Point(277, 59)
        Me.premium6.Name = "premium6"
        Me.premium6.Size = New System.Drawing.Size(50, 11)
        Me.premium6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.premium6.TabIndex = 44
        Me.premium6.TabStop = False
        '
        'gbCombinePanel
        '
        Me.gbCombinePanel.Controls.Add(Me.lblOnePdfName)
        Me.gbCombinePanel.Controls.Add(Me.gbCombine)
        Me.gbCombinePanel.Controls.Add(Me.tbOnePdfName)
        Me.gbCombinePanel.Controls.Add(Me.lblPdf)
        Me.gbCombinePanel.Location = New System.Drawing.Point(60, 509)
        Me.gbCombinePanel.Name = "gbCombinePanel"
        Me.gbCombinePanel.Size = New System.Drawing.Size(343, 211)
        Me.gbCombinePanel.TabIndex = 13
        '
        'lblOnePdfName
        '
        Me.lblOnePdfName.AutoSize = True
        Me.lblOnePdfName.Location = New System.Drawing.Point(8, 15)
        Me.lblOnePdfName.Name = "lblOnePdfName"
        Me.lblOnePdfName.Size = New System.Drawing.Size(73, 13)
        Me.lblOnePdfName.TabIndex = 0
        Me.lblOnePdfName.Text = "PDF file name"
        '
        'tbOnePdfName
        '
        Me.tbOnePdfName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbOnePdfName.Location = New System.Drawing.Point(87, 12)
        Me.tbOnePdfName.Name = "tbOnePdfName"
        Me.tbOnePdfName.Size = New System.Drawing.Size(184, 20)
        Me.tbOnePdfName.TabIndex = 1
        Me.tbOnePdfName.Text = "Sample"
        '
        'lblPdf
        '
        Me.lblPdf.AutoSize = True
        Me.lblPdf.Location = New System.Drawing.Point(277, 15)
        Me.lblPdf.Name = "lblPdf"
        Me.lblPdf.Size = New System.Drawing.Size(25, 13)
        Me.lblPdf.TabIndex = 2
        Me.lblPdf.Text = ".pdf"
        '
        'cboTemplatesWatermark1
        '
        Me.cboTemplatesWatermark1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTemplatesWatermark1.FormattingEnabled = True
        Me.cboTemplatesWatermark1.Location = New System.Drawing.Point(113, 3)
        Me.cboTemplatesWatermark1.Name = "cboTemplatesWatermark1"
        Me.cboTemplatesWatermark1.Size = New System.Drawing.Size(183, 21)
        Me.cboTemplatesWatermark1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Apply Watermark"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 33)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Apply Password"
        '
        'cboTemplatesSecurity1
        '
        Me.cboTemplatesSecurity1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTemplatesSecurity1.FormattingEnabled = True
        Me.cboTemplatesSecurity1.Location = New System.Drawing.Point(113, 30)
        Me.cboTemplatesSecurity1.Name = "cboTemplatesSecurity1"
        Me.cboTemplatesSecurity1.Size = New System.Drawing.Size(182, 21)
        Me.cboTemplatesSecurity1.TabIndex = 4
        '
        'cboPaperSize
        '
        Me.cboPaperSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPaperSize.FormattingEnabled = True
        Me.cboPaperSize.Location = New System.Drawing.Point(69, 13)
        Me.cboPaperSize.Name = "cboPaperSize"
        Me.cboPaperSize.Size = New System.Drawing.Size(226, 21)
        Me.cboPaperSize.TabIndex = 1
        '
        'lblPaperSize
        '
        Me.lblPaperSize.AutoSize = True
        Me.lblPaperSize.Location = New System.Drawing.Point(5, 16)
        Me.lblPaperSize.Name = "lblPaperSize"
        Me.lblPaperSize.Size = New System.Drawing.Size(58, 13)
        Me.lblPaperSize.TabIndex = 0
        Me.lblPaperSize.Text = "Paper Size"
        '
        'optOrientationLandscape
        '
        Me.optOrientationLandscape.AutoSize = True
        Me.optOrientationLandscape.Location = New System.Drawing.Point(199, 40)
        Me.optOrientationLandscape.Name = "optOrientationLandscape"
        Me.optOrientationLandscape.Size = New System.Drawing.Size(78, 17)
        Me.optOrientationLandscape.TabIndex = 3
        Me.optOrientationLandscape.TabStop = True
        Me.optOrientationLandscape.Text = "Landscape"
        Me.optOrientationLandscape.UseVisualStyleBackColor = True
        '
        'optOrientationPortrait
        '
        Me.optOrientationPortrait.AutoSize = True
        Me.optOrientationPortrait.Location = New System.Drawing.Point(108, 40)
        Me.optOrientationPortrait.Name = "optOrientationPortrait"
        Me.optOrientationPortrait.Size = New System.Drawing.Size(58, 17)
        Me.optOrientationPortrait.TabIndex = 2
        Me.optOrientationPortrait.TabStop = True
        Me.optOrientationPortrait.Text = "Portrait"
        Me.optOrientationPortrait.UseVisualStyleBackColor = True
        '
        'gbWatermark
        '
        Me.gbWatermark.Controls.Add(Me.premium9)
        Me.gbWatermark.Controls.Add(Me.gbWatermarkPanel)
        Me.gbWatermark.Location = New System.Drawing.Point(427, 78)
        Me.gbWatermark.Name = "gbWatermark"
        Me.gbWatermark.Size = New System.Drawing.Size(341, 114)
        Me.gbWatermark.TabIndex = 7
        Me.gbWatermark.TabStop = False
        Me.gbWatermark.Text = "PDF Security"
        '
        'premium9
        '
        Me.premium9.Image = CType(resources.GetObject("premium9.Image"), System.Drawing.Image)
        Me.premium9.Location = New System.Drawing.Point(90, 0)
        Me.premium9.Name = "premium9"
        Me.premium9.Size = New System.Drawing.Size(50, 11)
        Me.premium9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.premium9.TabIndex = 43
        Me.premium9.TabStop = False
        '
        'gbWatermarkPanel
        '
        Me.gbWatermarkPanel.Controls.Add(Me.cbBatesCustomize)
        Me.gbWatermarkPanel.Controls.Add(Me.cboTemplatesBates1)
        Me.gbWatermarkPanel.Controls.Add(Me.Label5)
        Me.gbWatermarkPanel.Controls.Add(Me.cboTemplatesWatermark1)
        Me.gbWatermarkPanel.Controls.Add(Me.cbSecurityCustomize)
        Me.gbWatermarkPanel.Controls.Add(Me.cboTemplatesSecurity1)
        Me.gbWatermarkPanel.Controls.Add(Me.cbWatermarkCustomize)
        Me.gbWatermarkPanel.Controls.Add(Me.Label4)
        Me.gbWatermarkPanel.Controls.Add(Me.Label1)
        Me.gbWatermarkPanel.Location = New System.Drawing.Point(6, 19)
        Me.gbWatermarkPanel.Name = "gbWatermarkPanel"
        Me.gbWatermarkPanel.Size = New System.Drawing.Size(329, 89)
        Me.gbWatermarkPanel.TabIndex = 0
        '
        'cbBatesCustomize
        '
        Me.cbBatesCustomize.Image = CType(resources.GetObject("cbBatesCustomize.Image"), System.Drawing.Image)
        Me.cbBatesCustomize.Location = New System.Drawing.Point(301, 56)
        Me.cbBatesCustomize.Name = "cbBatesCustomize"
        Me.cbBatesCustomize.Size = New System.Drawing.Size(24, 24)
        Me.cbBatesCustomize.TabIndex = 11
        Me.cbBatesCustomize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbBatesCustomize.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbBatesCustomize.UseVisualStyleBackColor = True
        '
        'cboTemplatesBates1
        '
        Me.cboTemplatesBates1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTemplatesBates1.FormattingEnabled = True
        Me.cboTemplatesBates1.Location = New System.Drawing.Point(113, 57)
        Me.cboTemplatesBates1.Name = "cboTemplatesBates1"
        Me.cboTemplatesBates1.Size = New System.Drawing.Size(182, 21)
        Me.cboTemplatesBates1.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 60)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(103, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Apply Bates Number"
        '
        'cbSecurityCustomize
        '
        Me.cbSecurityCustomize.Image = CType(resources.GetObject("cbSecurityCustomize.Image"), System.Drawing.Image)
        Me.cbSecurityCustomize.Location = New System.Drawing.Point(302, 29)
        Me.cbSecurityCustomize.Name = "cbSecurityCustomize"
        Me.cbSecurityCustomize.Size = New System.Drawing.Size(24, 24)
        Me.cbSecurityCustomize.TabIndex = 5
        Me.cbSecurityCustomize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbSecurityCustomize.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbSecurityCustomize.UseVisualStyleBackColor = True
        '
        'cbWatermarkCustomize
        '
        Me.cbWatermarkCustomize.Image = CType(resources.GetObject("cbWatermarkCustomize.Image"), System.Drawing.Image)
        Me.cbWatermarkCustomize.Location = New System.Drawing.Point(302, 3)
        Me.cbWatermarkCustomize.Name = "cbWatermarkCustomize"
        Me.cbWatermarkCustomize.Size = New System.Drawing.Size(24, 24)
        Me.cbWatermarkCustomize.TabIndex = 2
        Me.cbWatermarkCustomize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbWatermarkCustomize.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbWatermarkCustomize.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(616, 381)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(142, 35)
        Me.cmdCancel.TabIndex = 10
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Silver
        Me.PictureBox1.Location = New System.Drawing.Point(2, 358)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(770, 1)
        Me.PictureBox1.TabIndex = 41
        Me.PictureBox1.TabStop = False
        '
        'lblPremium1
        '
        Me.lblPremium1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPremium1.Location = New System.Drawing.Point(68, 420)
        Me.lblPremium1.Name = "lblPremium1"
        Me.lblPremium1.Size = New System.Drawing.Size(237, 20)
        Me.lblPremium1.TabIndex = 11
        Me.lblPremium1.Text = "Premium feature"
        Me.lblPremium1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPurchase
        '
        Me.lblPurchase.Location = New System.Drawing.Point(9, 438)
        Me.lblPurchase.Name = "lblPurchase"
        Me.lblPurchase.Size = New System.Drawing.Size(296, 20)
        Me.lblPurchase.TabIndex = 12
        Me.lblPurchase.TabStop = True
        Me.lblPurchase.Text = "Enable Premium features today! Buy a License"
        Me.lblPurchase.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'premium10
        '
        Me.premium10.Image = CType(resources.GetObject("premium10.Image"), System.Drawing.Image)
        Me.premium10.Location = New System.Drawing.Point(12, 424)
        Me.premium10.Name = "premium10"
        Me.premium10.Size = New System.Drawing.Size(50, 11)
        Me.premium10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.premium10.TabIndex = 44
        Me.premium10.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optOrientationPortrait)
        Me.Panel1.Controls.Add(Me.lblPaperSize)
        Me.Panel1.Controls.Add(Me.cboPaperSize)
        Me.Panel1.Controls.Add(Me.optOrientationLandscape)
        Me.Panel1.Location = New System.Drawing.Point(433, 203)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(335, 80)
        Me.Panel1.TabIndex = 6
        '
        'cmbPDF
        '
        Me.cmbPDF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPDF.FormattingEnabled = True
        Me.cmbPDF.Location = New System.Drawing.Point(71, 45)
        Me.cmbPDF.Name = "cmbPDF"
        Me.cmbPDF.Size = New System.Drawing.Size(343, 21)
        Me.cmbPDF.TabIndex = 1
        '
        'fSaveAsPdfEmails
        '
        Me.AcceptButton = Me.cmdConvert
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(775, 474)
        Me.Controls.Add(Me.gbCombinePanel)
        Me.Controls.Add(Me.cmbPDF)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.premium10)
        Me.Controls.Add(Me.lblPremium1)
        Me.Controls.Add(Me.lblPurchase)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblWarning)
        Me.Controls.Add(Me.cmdConvert)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.gbWatermark)
        Me.Controls.Add(Me.gbEach)
        Me.Controls.Add(Me.cmdBrowse)
        Me.Controls.Add(Me.tbDestinationFolder)
        Me.Controls.Add(Me.Label3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fSaveAsPdfEmails"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Emails to PDF Batch Export Options"
        Me.gbEach.ResumeLayout(False)
        Me.gbEach.PerformLayout()
        CType(Me.premium5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.premium4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.premium3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.premium2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.premium1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbCombine.ResumeLayout(False)
        Me.gbCombine.PerformLayout()
        CType(Me.premium8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.premium7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.premium6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbCombinePanel.ResumeLayout(False)
        Me.gbCombinePanel.PerformLayout()
        Me.gbWatermark.ResumeLayout(False)
        Me.gbWatermark.PerformLayout()
        CType(Me.premium9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbWatermarkPanel.ResumeLayout(False)
        Me.gbWatermarkPanel.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.premium10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents optExtractAttachment As System.Windows.Forms.RadioButton
    Friend WithEvents optEmbedAttachment As System.Windows.Forms.RadioButton
    Friend WithEvents optAttachmentToPdf As System.Windows.Forms.RadioButton
    Friend WithEvents optCombineEmailAndAttachmentsToOnePdf As System.Windows.Forms.RadioButton
    Friend WithEvents optCombineAttachmentsToOnePdf As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tbDestinationFolder As System.Windows.Forms.TextBox
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents cmdConvert As System.Windows.Forms.Button
    Friend WithEvents optNone As System.Windows.Forms.RadioButton
    Friend WithEvents FBD As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lblWarning As System.Windows.Forms.Label
    Friend WithEvents gbEach As System.Windows.Forms.GroupBox
    Friend WithEvents gbCombine As System.Windows.Forms.GroupBox
    Friend WithEvents optCombineNone As System.Windows.Forms.RadioButton
    Friend WithEvents optCombineAttachmentToPdf As System.Windows.Forms.RadioButton
    Friend WithEvents optCombineEmbedAttachment As System.Windows.Forms.RadioButton
    Friend WithEvents optCombineExtractAttachment As System.Windows.Forms.RadioButton
    Friend WithEvents tbOnePdfName As System.Windows.Forms.TextBox
    Friend WithEvents lblPdf As System.Windows.Forms.Label
    Friend WithEvents cboTemplatesWatermark1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboTemplatesSecurity1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboPaperSize As System.Windows.Forms.ComboBox
    Friend WithEvents lblPaperSize As System.Windows.Forms.Label
    Friend WithEvents optOrientationLandscape As System.Windows.Forms.RadioButton
    Friend WithEvents optOrientationPortrait As System.Windows.Forms.RadioButton
    Friend WithEvents gbWatermark As System.Windows.Forms.GroupBox
    Friend WithEvents lblOnePdfName As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cbSecurityCustomize As System.Windows.Forms.Button
    Friend WithEvents cbWatermarkCustomize As System.Windows.Forms.Button
    Friend WithEvents gbCombinePanel As System.Windows.Forms.Panel
    Friend WithEvents lblPremium1 As System.Windows.Forms.Label
    Friend WithEvents lblPurchase As System.Windows.Forms.LinkLabel
    Friend WithEvents gbWatermarkPanel As System.Windows.Forms.Panel
    Friend WithEvents premium5 As System.Windows.Forms.PictureBox
    Friend WithEvents premium4 As System.Windows.Forms.PictureBox
    Friend WithEvents premium3 As System.Windows.Forms.PictureBox
    Friend WithEvents premium2 As System.Windows.Forms.PictureBox
    Friend WithEvents premium1 As System.Windows.Forms.PictureBox
    Friend WithEvents premium9 As System.Windows.Forms.PictureBox
    Friend WithEvents premium10 As System.Windows.Forms.PictureBox
    Friend WithEvents premium8 As System.Windows.Forms.PictureBox
    Friend WithEvents premium7 As System.Windows.Forms.PictureBox
    Friend WithEvents premium6 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmbPDF As System.Windows.Forms.ComboBox
    Friend WithEvents cbBatesCustomize As System.Windows.Forms.Button
    Friend WithEvents cboTemplatesBates1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
