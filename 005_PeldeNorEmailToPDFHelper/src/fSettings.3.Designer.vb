Partial Class fSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fSettings))
        Me.optFlagNone.Text = "None"
        Me.optFlagNone.UseVisualStyleBackColor = True
        '
        'optFlagCompleted
        '
        Me.optFlagCompleted.AutoSize = True
        Me.optFlagCompleted.Location = New System.Drawing.Point(18, 52)
        Me.optFlagCompleted.Name = "optFlagCompleted"
        Me.optFlagCompleted.Size = New System.Drawing.Size(76, 17)
        Me.optFlagCompleted.TabIndex = 2
        Me.optFlagCompleted.TabStop = True
        Me.optFlagCompleted.Text = "Completed"
        Me.optFlagCompleted.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label24)
        Me.Panel2.Controls.Add(Me.Label22)
        Me.Panel2.Controls.Add(Me.Label26)
        Me.Panel2.Controls.Add(Me.Panel10)
        Me.Panel2.Controls.Add(Me.Panel9)
        Me.Panel2.Controls.Add(Me.Panel8)
        Me.Panel2.Location = New System.Drawing.Point(6, 6)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(648, 211)
        Me.Panel2.TabIndex = 0
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(0, 154)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(648, 17)
        Me.Label24.TabIndex = 4
        Me.Label24.Text = "Name of the One PDF file obtained by combining Attachments and Email"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(0, 94)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(648, 17)
        Me.Label22.TabIndex = 2
        Me.Label22.Text = "Name of the One PDF file obtained by combining all Attachments"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(0, 5)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(648, 17)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "Prefix or Suffix Tag for attachments converted to individual PDFs"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.tbTagMergedEmailAttachments)
        Me.Panel10.Location = New System.Drawing.Point(6, 174)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(594, 30)
        Me.Panel10.TabIndex = 5
        '
        'tbTagMergedEmailAttachments
        '
        Me.tbTagMergedEmailAttachments.Location = New System.Drawing.Point(0, 6)
        Me.tbTagMergedEmailAttachments.Name = "tbTagMergedEmailAttachments"
        Me.tbTagMergedEmailAttachments.Size = New System.Drawing.Size(248, 21)
        Me.tbTagMergedEmailAttachments.TabIndex = 0
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.tbTagMergeAttachments)
        Me.Panel9.Location = New System.Drawing.Point(6, 114)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(594, 30)
        Me.Panel9.TabIndex = 3
        '
        'tbTagMergeAttachments
        '
        Me.tbTagMergeAttachments.Location = New System.Drawing.Point(0, 6)
        Me.tbTagMergeAttachments.Name = "tbTagMergeAttachments"
        Me.tbTagMergeAttachments.Size = New System.Drawing.Size(248, 21)
        Me.tbTagMergeAttachments.TabIndex = 0
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.optSuffixIndividual)
        Me.Panel8.Controls.Add(Me.optPrefixIndividual)
        Me.Panel8.Controls.Add(Me.tbTagIndividual)
        Me.Panel8.Location = New System.Drawing.Point(6, 25)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(594, 60)
        Me.Panel8.TabIndex = 1
        '
        'optSuffixIndividual
        '
        Me.optSuffixIndividual.AutoSize = True
        Me.optSuffixIndividual.Location = New System.Drawing.Point(101, 37)
        Me.optSuffixIndividual.Name = "optSuffixIndividual"
        Me.optSuffixIndividual.Size = New System.Drawing.Size(53, 17)
        Me.optSuffixIndividual.TabIndex = 2
        Me.optSuffixIndividual.TabStop = True
        Me.optSuffixIndividual.Text = "Suffix"
        Me.optSuffixIndividual.UseVisualStyleBackColor = True
        '
        'optPrefixIndividual
        '
        Me.optPrefixIndividual.AutoSize = True
        Me.optPrefixIndividual.Location = New System.Drawing.Point(4, 37)
        Me.optPrefixIndividual.Name = "optPrefixIndividual"
        Me.optPrefixIndividual.Size = New System.Drawing.Size(53, 17)
        Me.optPrefixIndividual.TabIndex = 1
        Me.optPrefixIndividual.TabStop = True
        Me.optPrefixIndividual.Text = "Prefix"
        Me.optPrefixIndividual.UseVisualStyleBackColor = True
        '
        'tbTagIndividual
        '
        Me.tbTagIndividual.Location = New System.Drawing.Point(0, 6)
        Me.tbTagIndividual.Name = "tbTagIndividual"
        Me.tbTagIndividual.Size = New System.Drawing.Size(248, 21)
        Me.tbTagIndividual.TabIndex = 0
        '
        'tpWatermark
        '
        Me.tpWatermark.BackColor = System.Drawing.Color.Transparent
        Me.tpWatermark.Controls.Add(Me.GroupBox28)
        Me.tpWatermark.Controls.Add(Me.Label47)
        Me.tpWatermark.Controls.Add(Me.chkWatermarkPdfEmbedded)
        Me.tpWatermark.Controls.Add(Me.chkWatermarkPdfConverted)
        Me.tpWatermark.Controls.Add(Me.chkWatermarkPdfAppended)
        Me.tpWatermark.Controls.Add(Me.chkWatermarkPdfForwarded)
        Me.tpWatermark.Controls.Add(Me.chkWatermarkPdfFileSystem)
        Me.tpWatermark.ImageKey = "watermark"
        Me.tpWatermark.Location = New System.Drawing.Point(8, 4)
        Me.tpWatermark.Name = "tpWatermark"
        Me.tpWatermark.Padding = New System.Windows.Forms.Padding(3)
        Me.tpWatermark.Size = New System.Drawing.Size(708, 478)
        Me.tpWatermark.TabIndex = 8
        Me.tpWatermark.Text = "Watermark"
        Me.tpWatermark.UseVisualStyleBackColor = True
        '
        'GroupBox28
        '
        Me.GroupBox28.Controls.Add(Me.Label55)
        Me.GroupBox28.Controls.Add(Me.Label56)
        Me.GroupBox28.Controls.Add(Me.lbTemplatesWatermark)
        Me.GroupBox28.Controls.Add(Me.cboTemplatesWatermark1)
        Me.GroupBox28.Controls.Add(Me.cbEditWatermark)
        Me.GroupBox28.Controls.Add(Me.cbNewWatermark)
        Me.GroupBox28.Controls.Add(Me.cbRemoveWatermark)
        Me.GroupBox28.Location = New System.Drawing.Point(9, 9)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New System.Drawing.Size(600, 274)
        Me.GroupBox28.TabIndex = 80
        Me.GroupBox28.TabStop = False
        Me.GroupBox28.Text = "GroupBox28"
        '
        'Label55
        '
        Me.Label55.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label55.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(0, 0)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(600, 17)
        Me.Label55.TabIndex = 0
        Me.Label55.Text = "Available Profiles"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label56
        '
        Me.Label56.BackColor = System.Drawing.Color.Transparent
        Me.Label56.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(8, 242)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(207, 17)
        Me.Label56.TabIndex = 5
        Me.Label56.Text = "Default Watermark Profile"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbTemplatesWatermark
        '
        Me.lbTemplatesWatermark.FormattingEnabled = True
        Me.lbTemplatesWatermark.Location = New System.Drawing.Point(7, 24)
        Me.lbTemplatesWatermark.Name = "lbTemplatesWatermark"
        Me.lbTemplatesWatermark.Size = New System.Drawing.Size(468, 212)
        Me.lbTemplatesWatermark.TabIndex = 1
        '
        'cboTemplatesWatermark1
        '
        Me.cboTemplatesWatermark1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTemplatesWatermark1.FormattingEnabled = True
        Me.cboTemplatesWatermark1.Location = New System.Drawing.Point(221, 242)
        Me.cboTemplatesWatermark1.Name = "cboTemplatesWatermark1"
        Me.cboTemplatesWatermark1.Size = New System.Drawing.Size(254, 21)
        Me.cboTemplatesWatermark1.TabIndex = 6
        '
        'cbEditWatermark
        '
        Me.cbEditWatermark.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbEditWatermark.ImageKey = "edit"
        Me.cbEditWatermark.ImageList = Me.il17
        Me.cbEditWatermark.Location = New System.Drawing.Point(490, 24)
        Me.cbEditWatermark.Name = "cbEditWatermark"
        Me.cbEditWatermark.Size = New System.Drawing.Size(96, 24)
        Me.cbEditWatermark.TabIndex = 2
        Me.cbEditWatermark.Text = "View or Edit"
        Me.cbEditWatermark.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbEditWatermark.UseVisualStyleBackColor = True
        '
        'il17
        '
        Me.il17.ImageStream = CType(resources.GetObject("il17.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.il17.TransparentColor = System.Drawing.Color.Transparent
        Me.il17.Images.SetKeyName(0, "save")
        Me.il17.Images.SetKeyName(1, "new")
        Me.il17.Images.SetKeyName(2, "delete")
        Me.il17.Images.SetKeyName(3, "image")
        Me.il17.Images.SetKeyName(4, "edit")
        '
        'cbNewWatermark
        '
        Me.cbNewWatermark.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbNewWatermark.ImageKey = "new"
        Me.cbNewWatermark.ImageList = Me.il17
        Me.cbNewWatermark.Location = New System.Drawing.Point(490, 54)
        Me.cbNewWatermark.Name = "cbNewWatermark"
        Me.cbNewWatermark.Size = New System.Drawing.Size(96, 24)
        Me.cbNewWatermark.TabIndex = 3
        Me.cbNewWatermark.Text = "New"
        Me.cbNewWatermark.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbNewWatermark.UseVisualStyleBackColor = True
        '
        'cbRemoveWatermark
        '
        Me.cbRemoveWatermark.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbRemoveWatermark.ImageKey = "delete"
        Me.cbRemoveWatermark.ImageList = Me.il17
        Me.cbRemoveWatermark.Location = New System.Drawing.Point(490, 95)
        Me.cbRemoveWatermark.Name = "cbRemoveWatermark"
        Me.cbRemoveWatermark.Size = New System.Drawing.Size(96, 24)
        Me.cbRemoveWatermark.TabIndex = 4
        Me.cbRemoveWatermark.Text = "Delete"
        Me.cbRemoveWatermark.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbRemoveWatermark.UseVisualStyleBackColor = True
        '
        'Label47
        '
        Me.Label47.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label47.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(13, 301)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(596, 17)
        Me.Label47.TabIndex = 77
        Me.Label47.Text = "Check the PDF output types that will have this feature"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkWatermarkPdfEmbedded
        '
        Me.chkWatermarkPdfEmbedded.AutoSize = True
        Me.chkWatermarkPdfEmbedded.Location = New System.Drawing.Point(243, 352)
        Me.chkWatermarkPdfEmbedded.Name = "chkWatermarkPdfEmbedded"
        Me.chkWatermarkPdfEmbedded.Size = New System.Drawing.Size(141, 17)
        Me.chkWatermarkPdfEmbedded.TabIndex = 11
        Me.chkWatermarkPdfEmbedded.Text = "Apply to Embedded PDF"
        Me.chkWatermarkPdfEmbedded.UseVisualStyleBackColor = True
        '
        'chkWatermarkPdfConverted
        '
        Me.chkWatermarkPdfConverted.AutoSize = True
        Me.chkWatermarkPdfConverted.Location = New System.Drawing.Point(243, 329)
        Me.chkWatermarkPdfConverted.Name = "chkWatermarkPdfConverted"
        Me.chkWatermarkPdfConverted.Size = New System.Drawing.Size(200, 17)
        Me.chkWatermarkPdfConverted.TabIndex = 10
        Me.chkWatermarkPdfConverted.Text = "Apply to Converted PDF attachment"
        Me.chkWatermarkPdfConverted.UseVisualStyleBackColor = True
        '
        'chkWatermarkPdfAppended
        '
        Me.chkWatermarkPdfAppended.AutoSize = True
        Me.chkWatermarkPdfAppended.Location = New System.Drawing.Point(25, 375)
        Me.chkWatermarkPdfAppended.Name = "chkWatermarkPdfAppended"
        Me.chkWatermarkPdfAppended.Size = New System.Drawing.Size(140, 17)
        Me.chkWatermarkPdfAppended.TabIndex = 9
        Me.chkWatermarkPdfAppended.Text = "Apply to Appended PDF"
        Me.chkWatermarkPdfAppended.UseVisualStyleBackColor = True
        '
        'chkWatermarkPdfForwarded
        '
        Me.chkWatermarkPdfForwarded.AutoSize = True
        Me.chkWatermarkPdfForwarded.Location = New System.Drawing.Point(25, 352)
        Me.chkWatermarkPdfForwarded.Name = "chkWatermarkPdfForwarded"
        Me.chkWatermarkPdfForwarded.Size = New System.Drawing.Size(143, 17)
        Me.chkWatermarkPdfForwarded.TabIndex = 8
        Me.chkWatermarkPdfForwarded.Text = "Apply to Forwarded PDF"
        Me.chkWatermarkPdfForwarded.UseVisualStyleBackColor = True
        '
        'chkWatermarkPdfFileSystem
        '
        Me.chkWatermarkPdfFileSystem.AutoSize = True
        Me.chkWatermarkPdfFileSystem.Location = New System.Drawing.Point(25, 329)
        Me.chkWatermarkPdfFileSystem.Name = "chkWatermarkPdfFileSystem"
        Me.chkWatermarkPdfFileSystem.Size = New System.Drawing.Size(121, 17)
        Me.chkWatermarkPdfFileSystem.TabIndex = 7
        Me.chkWatermarkPdfFileSystem.Text = "Apply to Saved PDF"
        Me.chkWatermarkPdfFileSystem.UseVisualStyleBackColor = True
        '
        'tpSecurity
        '
        Me.tpSecurity.BackColor = System.Drawing.Color.Transparent
        Me.tpSecurity.Controls.Add(Me.GroupBox26)
        Me.tpSecurity.Controls.Add(Me.Label52)
        Me.tpSecurity.Controls.Add(Me.GroupBox25)
        Me.tpSecurity.Controls.Add(Me.chkSecurityPdfEmbedded)
        Me.tpSecurity.Controls.Add(Me.chkSecurityPdfConverted)
        Me.tpSecurity.Controls.Add(Me.chkSecurityPdfAppended)
        Me.tpSecurity.Controls.Add(Me.chkSecurityPdfForwarded)
        Me.tpSecurity.Controls.Add(Me.chkSecurityPdfFileSystem)
        Me.tpSecurity.ImageKey = "security"
        Me.tpSecurity.Location = New System.Drawing.Point(8, 4)
        Me.tpSecurity.Name = "tpSecurity"
        Me.tpSecurity.Size = New System.Drawing.Size(708, 478)
        Me.tpSecurity.TabIndex = 9
        Me.tpSecurity.Text = "Security"
        Me.tpSecurity.UseVisualStyleBackColor = True
        '
        'GroupBox26
        '
        Me.GroupBox26.Controls.Add(Me.Label14)
        Me.GroupBox26.Controls.Add(Me.lbTemplatesSecurity)
        Me.GroupBox26.Controls.Add(Me.cbNewSecurity)
        Me.GroupBox26.Controls.Add(Me.cbRemoveSecurity)
        Me.GroupBox26.Controls.Add(Me.Label17)
        Me.GroupBox26.Controls.Add(Me.cbEditSecurity)
        Me.GroupBox26.Controls.Add(Me.cboTemplatesSecurity1)
        Me.GroupBox26.Location = New System.Drawing.Point(9, 9)
        Me.GroupBox26.Name = "GroupBox26"
        Me.GroupBox26.Size = New System.Drawing.Size(600, 185)
        Me.GroupBox26.TabIndex = 78
        Me.GroupBox26.TabStop = False
        Me.GroupBox26.Text = "GroupBox26"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(0, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(600, 17)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Available Profiles"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbTemplatesSecurity
        '
        Me.lbTemplatesSecurity.FormattingEnabled = True
        Me.lbTemplatesSecurity.Location = New System.Drawing.Point(7, 24)
        Me.lbTemplatesSecurity.Name = "lbTemplatesSecurity"
        Me.lbTemplatesSecurity.Size = New System.Drawing.Size(467, 121)
        Me.lbTemplatesSecurity.TabIndex = 1
        '
        'cbNewSecurity
        '
        Me.cbNewSecurity.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbNewSecurity.ImageKey = "new"
        Me.cbNewSecurity.ImageList = Me.il17
        Me.cbNewSecurity.Location = New System.Drawing.Point(490, 54)
        Me.cbNewSecurity.Name = "cbNewSecurity"
        Me.cbNewSecurity.Size = New System.Drawing.Size(96, 24)
        Me.cbNewSecurity.TabIndex = 3
        Me.cbNewSecurity.Text = "New"
        Me.cbNewSecurity.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbNewSecurity.UseVisualStyleBackColor = True
        '
        'cbRemoveSecurity
        '
        Me.cbRemoveSecurity.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbRemoveSecurity.ImageKey = "delete"
        Me.cbRemoveSecurity.ImageList = Me.il17
        Me.cbRemoveSecurity.Location = New System.Drawing.Point(490, 92)
        Me.cbRemoveSecurity.Name = "cbRemoveSecurity"
        Me.cbRemoveSecurity.Size = New System.Drawing.Size(96, 24)
        Me.cbRemoveSecurity.TabIndex = 4
        Me.cbRemoveSecurity.Text = "Delete"
        Me.cbRemoveSecurity.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbRemoveSecurity.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(8, 152)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(196, 17)
        Me.Label17.TabIndex = 5
        Me.Label17.Text = "Default Security Profile"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbEditSecurity
        '
        Me.cbEditSecurity.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbEditSecurity.ImageKey = "edit"
        Me.cbEditSecurity.ImageList = Me.il17
        Me.cbEditSecurity.Location = New System.Drawing.Point(490, 24)
        Me.cbEditSecurity.Name = "cbEditSecurity"
        Me.cbEditSecurity.Size = New System.Drawing.Size(96, 24)
        Me.cbEditSecurity.TabIndex = 2
        Me.cbEditSecurity.Text = "View or Edit"
        Me.cbEditSecurity.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbEditSecurity.UseVisualStyleBackColor = True
        '
        'cboTemplatesSecurity1
        '
        Me.cboTemplatesSecurity1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTemplatesSecurity1.FormattingEnabled = True
        Me.cboTemplatesSecurity1.Location = New System.Drawing.Point(210, 151)
        Me.cboTemplatesSecurity1.Name = "cboTemplatesSecurity1"
        Me.cboTemplatesSecurity1.Size = New System.Drawing.Size(264, 21)
        Me.cboTemplatesSecurity1.TabIndex = 6
        '
        'Label52
        '
        Me.Label52.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label52.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(9, 354)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(597, 17)
        Me.Label52.TabIndex = 77
        Me.Label52.Text = "Check the PDF output types that will have this feature"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox25
        '
        Me.GroupBox25.Controls.Add(Me.optEncryptAll)
        Me.GroupBox25.Controls.Add(Me.optEncryptContent)
        Me.GroupBox25.Controls.Add(Me.optEncryptMetadata)
        Me.GroupBox25.Controls.Add(Me.optEncryptEmbeddedFiles)
        Me.GroupBox25.Controls.Add(Me.lblEncryptionAlgorithm)
        Me.GroupBox25.Controls.Add(Me.GroupBox24)
        Me.GroupBox25.Controls.Add(Me.chkAdvancedEncryptionSettings)
        Me.GroupBox25.Location = New System.Drawing.Point(9, 210)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Size = New System.Drawing.Size(600, 124)
        Me.GroupBox25.TabIndex = 12
        Me.GroupBox25.TabStop = False
        '
        'optEncryptAll
        '
        Me.optEncryptAll.AutoSize = True
        Me.optEncryptAll.Location = New System.Drawing.Point(319, 94)
        Me.optEncryptAll.Name = "optEncryptAll"
        Me.optEncryptAll.Size = New System.Drawing.Size(77, 17)
        Me.optEncryptAll.TabIndex = 14
        Me.optEncryptAll.Text = "Encrypt All"
        Me.optEncryptAll.UseVisualStyleBackColor = True
        '
        'optEncryptContent
        '
        Me.optEncryptContent.AutoSize = True
        Me.optEncryptContent.Location = New System.Drawing.Point(84, 71)
        Me.optEncryptContent.Name = "optEncryptContent"
        Me.optEncryptContent.Size = New System.Drawing.Size(105, 17)
        Me.optEncryptContent.TabIndex = 11
        Me.optEncryptContent.Text = "Encrypt Content"
        Me.optEncryptContent.UseVisualStyleBackColor = True
        '
        'optEncryptMetadata
        '
        Me.optEncryptMetadata.AutoSize = True
        Me.optEncryptMetadata.Location = New System.Drawing.Point(319, 71)
        Me.optEncryptMetadata.Name = "optEncryptMetadata"
        Me.optEncryptMetadata.Size = New System.Drawing.Size(112, 17)
        Me.optEncryptMetadata.TabIndex = 13
        Me.optEncryptMetadata.Text = "Encrypt Metadata"
        Me.optEncryptMetadata.UseVisualStyleBackColor = True
        '
        'optEncryptEmbeddedFiles
        '
        Me.optEncryptEmbeddedFiles.AutoSize = True
        Me.optEncryptEmbeddedFiles.Location = New System.Drawing.Point(84, 94)
        Me.optEncryptEmbeddedFiles.Name = "optEncryptEmbeddedFiles"
        Me.optEncryptEmbeddedFiles.Size = New System.Drawing.Size(140, 17)
        Me.optEncryptEmbeddedFiles.TabIndex = 12
        Me.optEncryptEmbeddedFiles.Text = "Encrypt Embedded Files"
        Me.optEncryptEmbeddedFiles.UseVisualStyleBackColor = True
        '
        'lblEncryptionAlgorithm
        '
        Me.lblEncryptionAlgorithm.AutoSize = True
        Me.lblEncryptionAlgorithm.Location = New System.Drawing.Point(8, 38)
        Me.lblEncryptionAlgorithm.Name = "lblEncryptionAlgorithm"
        Me.lblEncryptionAlgorithm.Size = New System.Drawing.Size(52, 13)
        Me.lblEncryptionAlgorithm.TabIndex = 1
        Me.lblEncryptionAlgorithm.Text = "Algorithm"
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.optRC4_128)
        Me.GroupBox24.Controls.Add(Me.optAES_128)
        Me.GroupBox24.Controls.Add(Me.optRC4_40)
        Me.GroupBox24.Controls.Add(Me.optAES_256)
        Me.GroupBox24.Location = New System.Drawing.Point(78, 20)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Size = New System.Drawing.Size(508, 45)
        Me.GroupBox24.TabIndex = 2
        Me.GroupBox24.TabStop = False
        '
        'optRC4_128
        '
        Me.optRC4_128.AutoSize = True
        Me.optRC4_128.Location = New System.Drawing.Point(132, 16)
        Me.optRC4_128.Name = "optRC4_128"
        Me.optRC4_128.Size = New System.Drawing.Size(93, 17)
        Me.optRC4_128.TabIndex = 2
        Me.optRC4_128.TabStop = True
        Me.optRC4_128.Text = "RC4 - 128 bits"
        Me.optRC4_128.UseVisualStyleBackColor = True
        '
        'optAES_128
        '
        Me.optAES_128.AutoSize = True
        Me.optAES_128.Location = New System.Drawing.Point(265, 16)
        Me.optAES_128.Name = "optAES_128"
        Me.optAES_128.Size = New System.Drawing.Size(92, 17)
        Me.optAES_128.TabIndex = 3
        Me.optAES_128.TabStop = True
        Me.optAES_128.Text = "AES - 128 bits"
        Me.optAES_128.UseVisualStyleBackColor = True
        '
        'optRC4_40
        '
        Me.optRC4_40.AutoSize = True
        Me.optRC4_40.Location = New System.Drawing.Point(6, 16)
        Me.optRC4_40.Name = "optRC4_40"
        Me.optRC4_40.Size = New System.Drawing.Size(87, 17)
        Me.optRC4_40.TabIndex = 0
        Me.optRC4_40.TabStop = True
        Me.optRC4_40.Text = "RC4 - 40 bits"
        Me.optRC4_40.UseVisualStyleBackColor = True
        '
        'optAES_256
        '
        Me.optAES_256.AutoSize = True
        Me.optAES_256.Location = New System.Drawing.Point(390, 16)
        Me.optAES_256.Name = "optAES_256"
        Me.optAES_256.Size = New System.Drawing.Size(92, 17)
        Me.optAES_256.TabIndex = 1
        Me.optAES_256.TabStop = True
        Me.optAES_256.Text = "AES - 256 bits"
        Me.optAES_256.UseVisualStyleBackColor = True
        '
        'chkAdvancedEncryptionSettings
        '
        Me.chkAdvancedEncryptionSettings.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.chkAdvancedEncryptionSettings.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAdvancedEncryptionSettings.Location = New System.Drawing.Point(0, 0)
        Me.chkAdvancedEncryptionSettings.Name = "chkAdvancedEncryptionSettings"
        Me.chkAdvancedEncryptionSettings.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.chkAdvancedEncryptionSettings.Size = New System.Drawing.Size(600, 18)
        Me.chkAdvancedEncryptionSettings.TabIndex = 0
        Me.chkAdvancedEncryptionSettings.Text = "Apply Advanced Encryption Settings"
        Me.chkAdvancedEncryptionSettings.UseVisualStyleBackColor = False
        '
        'chkSecurityPdfEmbedded
        '
        Me.chkSecurityPdfEmbedded.AutoSize = True
        Me.chkSecurityPdfEmbedded.Location = New System.Drawing.Point(329, 402)
        Me.chkSecurityPdfEmbedded.Name = "chkSecurityPdfEmbedded"
        Me.chkSecurityPdfEmbedded.Size = New System.Drawing.Size(141, 17)
        Me.chkSecurityPdfEmbedded.TabIndex = 11
        Me.chkSecurityPdfEmbedded.Text = "Apply to Embedded PDF"
        Me.chkSecurityPdfEmbedded.UseVisualStyleBackColor = True
        '
        'chkSecurityPdfConverted
        '
        Me.chkSecurityPdfConverted.AutoSize = True
        Me.chkSecurityPdfConverted.Location = New System.Drawing.Point(329, 379)
        Me.chkSecurityPdfConverted.Name = "chkSecurityPdfConverted"
        Me.chkSecurityPdfConverted.Size = New System.Drawing.Size(200, 17)
        Me.chkSecurityPdfConverted.TabIndex = 10
        Me.chkSecurityPdfConverted.Text = "Apply to Converted PDF attachment"
        Me.chkSecurityPdfConverted.UseVisualStyleBackColor = True
        '
        'chkSecurityPdfAppended
        '
        Me.chkSecurityPdfAppended.AutoSize = True
        Me.chkSecurityPdfAppended.Location = New System.Drawing.Point(95, 424)
        Me.chkSecurityPdfAppended.Name = "chkSecurityPdfAppended"
        Me.chkSecurityPdfAppended.Size = New System.Drawing.Size(140, 17)
        Me.chkSecurityPdfAppended.TabIndex = 9
        Me.chkSecurityPdfAppended.Text = "Apply to Appended PDF"
        Me.chkSecurityPdfAppended.UseVisualStyleBackColor = True
        '
        'chkSecurityPdfForwarded
        '
        Me.chkSecurityPdfForwarded.AutoSize = True
        Me.chkSecurityPdfForwarded.Location = New System.Drawing.Point(94, 402)
        Me.chkSecurityPdfForwarded.Name = "chkSecurityPdfForwarded"
        Me.chkSecurityPdfForwarded.Size = New System.Drawing.Size(143, 17)
        Me.chkSecurityPdfForwarded.TabIndex = 8
        Me.chkSecurityPdfForwarded.Text = "Apply to Forwarded PDF"
        Me.chkSecurityPdfForwarded.UseVisualStyleBackColor = True
        '
        'chkSecurityPdfFileSystem
        '
        Me.chkSecurityPdfFileSystem.AutoSize = True
        Me.chkSecurityPdfFileSystem.Location = New System.Drawing.Point(94, 379)
        Me.chkSecurityPdfFileSystem.Name = "chkSecurityPdfFileSystem"
        Me.chkSecurityPdfFileSystem.Size = New System.Drawing.Size(121, 17)
        Me.chkSecurityPdfFileSystem.TabIndex = 7
        Me.chkSecurityPdfFileSystem.Text = "Apply to Saved PDF"
        Me.chkSecurityPdfFileSystem.UseVisualStyleBackColor = True
        '
        'tpBates
        '
        Me.tpBates.Controls.Add(Me.GroupBox29)
        Me.tpBates.Controls.Add(Me.Label48)
        Me.tpBates.Controls.Add(Me.chkBatesPdfEmbedded)
        Me.tpBates.Controls.Add(Me.chkBatesPdfConverted)
        Me.tpBates.Controls.Add(Me.chkBatesPdfAppended)
        Me.tpBates.Controls.Add(Me.chkBatesPdfForwarded)
        Me.tpBates.Controls.Add(Me.chkBatesPdfFileSystem)
        Me.tpBates.Location = New System.Drawing.Point(8, 4)
        Me.tpBates.Name = "tpBates"
        Me.tpBates.Size = New System.Drawing.Size(708, 478)
        Me.tpBates.TabIndex = 12
        Me.tpBates.Text = "Bates Stamping"
        Me.tpBates.UseVisualStyleBackColor = True
        '
        'GroupBox29
        '
        Me.GroupBox29.Controls.Add(Me.Label43)
        Me.GroupBox29.Controls.Add(Me.Label44)
        Me.GroupBox29.Controls.Add(Me.lbTemplatesBates)
        Me.GroupBox29.Controls.Add(Me.cbEditBates)
        Me.GroupBox29.Controls.Add(Me.cbNewBates)
        Me.GroupBox29.Controls.Add(Me.cbDeleteBates)
        Me.GroupBox29.Controls.Add(Me.cboTemplatesBates1)
        Me.GroupBox29.Location = New System.Drawing.Point(9, 9)
        Me.GroupBox29.Name = "GroupBox29"
        Me.GroupBox29.Size = New System.Drawing.Size(600, 242)
        Me.GroupBox29.TabIndex = 80
        Me.GroupBox29.TabStop = False
        Me.GroupBox29.Text = "GroupBox29"
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label43.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(0, 0)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(600, 17)
        Me.Label43.TabIndex = 0
        Me.Label43.Text = "Available Profiles"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.Color.Transparent
        Me.Label44.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(8, 211)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(170, 17)
        Me.Label44.TabIndex = 5
        Me.Label44.Text = "Default Bates Profile"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbTemplatesBates
        '
        Me.lbTemplatesBates.FormattingEnabled = True
        Me.lbTemplatesBates.Location = New System.Drawing.Point(7, 24)
        Me.lbTemplatesBates.Name = "lbTemplatesBates"
        Me.lbTemplatesBates.Size = New System.Drawing.Size(467, 173)
        Me.lbTemplatesBates.TabIndex = 1
        '
        'cbEditBates
        '
        Me.cbEditBates.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbEditBates.ImageKey = "edit"
        Me.cbEditBates.ImageList = Me.il17
        Me.cbEditBates.Location = New System.Drawing.Point(490, 24)
        Me.cbEditBates.Name = "cbEditBates"
        Me.cbEditBates.Size = New System.Drawing.Size(96, 24)
        Me.cbEditBates.TabIndex = 2
        Me.cbEditBates.Text = "View or Edit"
        Me.cbEditBates.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbEditBates.UseVisualStyleBackColor = True
        '
        'cbNewBates
        '
        Me.cbNewBates.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbNewBates.ImageKey = "new"
        Me.cbNewBates.ImageList = Me.il17
        Me.cbNewBates.Location = New System.Drawing.Point(490, 54)
        Me.cbNewBates.Name = "cbNewBates"
        Me.cbNewBates.Size = New System.Drawing.Size(96, 24)
        Me.cbNewBates.TabIndex = 3
        Me.cbNewBates.Text = "New"
        Me.cbNewBates.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbNewBates.UseVisualStyleBackColor = True
        '
        'cbDeleteBates
        '
        Me.cbDeleteBates.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbDeleteBates.ImageKey = "delete"
        Me.cbDeleteBates.ImageList = Me.il17
        Me.cbDeleteBates.Location = New System.Drawing.Point(490, 84)
        Me.cbDeleteBates.Name = "cbDeleteBates"
        Me.cbDeleteBates.Size = New System.Drawing.Size(96, 24)
        Me.cbDeleteBates.TabIndex = 4
        Me.cbDeleteBates.Text = "Delete"
        Me.cbDeleteBates.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbDeleteBates.UseVisualStyleBackColor = True
        '
        'cboTemplatesBates1
        '
        Me.cboTemplatesBates1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTemplatesBates1.FormattingEnabled = True
        Me.cboTemplatesBates1.Location = New System.Drawing.Point(184, 208)
        Me.cboTemplatesBates1.Name = "cboTemplatesBates1"
        Me.cboTemplatesBates1.Size = New System.Drawing.Size(290, 21)
        Me.cboTemplatesBates1.TabIndex = 6
        '
        'Label48
        '
        Me.Label48.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label48.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(12, 270)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(597, 17)
        Me.Label48.TabIndex = 78
        Me.Label48.Text = "Check the PDF output types that will have this feature"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkBatesPdfEmbedded
        '
        Me.chkBatesPdfEmbedded.AutoSize = True
        Me.chkBatesPdfEmbedded.Location = New System.Drawing.Point(248, 319)
        Me.chkBatesPdfEmbedded.Name = "chkBatesPdfEmbedded"
        Me.chkBatesPdfEmbedded.Size = New System.Drawing.Size(141, 17)
        Me.chkBatesPdfEmbedded.TabIndex = 11
        Me.chkBatesPdfEmbedded.Text = "Apply to Embedded PDF"
        Me.chkBatesPdfEmbedded.UseVisualStyleBackColor = True
        '
        'chkBatesPdfConverted
        '
        Me.chkBatesPdfConverted.AutoSize = True
        Me.chkBatesPdfConverted.Location = New System.Drawing.Point(248, 296)
        Me.chkBatesPdfConverted.Name = "chkBatesPdfConverted"
        Me.chkBatesPdfConverted.Size = New System.Drawing.Size(200, 17)
        Me.chkBatesPdfConverted.TabIndex = 10
        Me.chkBatesPdfConverted.Text = "Apply to Converted PDF attachment"
        Me.chkBatesPdfConverted.UseVisualStyleBackColor = True
        '
        'chkBatesPdfAppended
        '
        Me.chkBatesPdfAppended.AutoSize = True
        Me.chkBatesPdfAppended.Location = New System.Drawing.Point(21, 342)
        Me.chkBatesPdfAppended.Name = "chkBatesPdfAppended"
        Me.chkBatesPdfAppended.Size = New System.Drawing.Size(140, 17)
        Me.chkBatesPdfAppended.TabIndex = 9
        Me.chkBatesPdfAppended.Text = "Apply to Appended PDF"
        Me.chkBatesPdfAppended.UseVisualStyleBackColor = True
        '
        'chkBatesPdfForwarded
        '
        Me.chkBatesPdfForwarded.AutoSize = True
        Me.chkBatesPdfForwarded.Location = New System.Drawing.Point(21, 319)
        Me.chkBatesPdfForwarded.Name = "chkBatesPdfForwarded"
        Me.chkBatesPdfForwarded.Size = New System.Drawing.Size(143, 17)
        Me.chkBatesPdfForwarded.TabIndex = 8
        Me.chkBatesPdfForwarded.Text = "Apply to Forwarded PDF"
        Me.chkBatesPdfForwarded.UseVisualStyleBackColor = True
        '
        'chkBatesPdfFileSystem
        '
        Me.chkBatesPdfFileSystem.AutoSize = True
        Me.chkBatesPdfFileSystem.Location = New System.Drawing.Point(21, 296)
        Me.chkBatesPdfFileSystem.Name = "chkBatesPdfFileSystem"
        Me.chkBatesPdfFileSystem.Size = New System.Drawing.Size(121, 17)
        Me.chkBatesPdfFileSystem.TabIndex = 7
        Me.chkBatesPdfFileSystem.Text = "Apply to Saved PDF"
        Me.chkBatesPdfFileSystem.UseVisualStyleBackColor = True
        '
        'tpUniqueIdentifier
        '
        Me.tpUniqueIdentifier.Controls.Add(Me.gbIdentifier)
        Me.tpUniqueIdentifier.Location = New System.Drawing.Point(8, 4)
        Me.tpUniqueIdentifier.Name = "tpUniqueIdentifier"
        Me.tpUniqueIdentifier.Size = New System.Drawing.Size(708, 478)
        Me.tpUniqueIdentifier.TabIndex = 19
        Me.tpUniqueIdentifier.Text = "PDF File Unique Identifier"
        Me.tpUniqueIdentifier.UseVisualStyleBackColor = True
        '
        'gbIdentifier
        '
        Me.gbIdentifier.Controls.Add(Me.tbIdentifierConstants)
        Me.gbIdentifier.Controls.Add(Me.Label1)
        Me.gbIdentifier.Controls.Add(Me.Label37)
        Me.gbIdentifier.Controls.Add(Me.gpCounter)
        Me.gbIdentifier.Controls.Add(Me.GroupBox14)
        Me.gbIdentifier.Controls.Add(Me.tbDigits)
        Me.gbIdentifier.Controls.Add(Me.chkUniqueIdentifier)
        Me.gbIdentifier.Controls.Add(Me.lblDigits)
        Me.gbIdentifier.Controls.Add(Me.lblWarning)
        Me.gbIdentifier.Controls.Add(Me.GroupBox27)
        Me.gbIdentifier.Controls.Add(Me.cboFonts)
        Me.gbIdentifier.Controls.Add(Me.lblFont)
        Me.gbIdentifier.Controls.Add(Me.cboSize)
        Me.gbIdentifier.Controls.Add(Me.tbSuffix)
        Me.gbIdentifier.Controls.Add(Me.lblSuffix)
        Me.gbIdentifier.Controls.Add(Me.tbPrefix)
        Me.gbIdentifier.Controls.Add(Me.lblPrefix)
        Me.gbIdentifier.Controls.Add(Me.lblPlacement)
        Me.gbIdentifier.Controls.Add(Me.tbStart)
        Me.gbIdentifier.Controls.Add(Me.lblStart)
        Me.gbIdentifier.Location = New System.Drawing.Point(9, 9)
        Me.gbIdentifier.Name = "gbIdentifier"
        Me.gbIdentifier.Size = New System.Drawing.Size(690, 460)
        Me.gbIdentifier.TabIndex = 0
        Me.gbIdentifier.TabStop = False
        Me.gbIdentifier.Text = "Unique Identifier"
        '
        'tbIdentifierConstants
        '
        Me.tbIdentifierConstants.Location = New System.Drawing.Point(356, 135)
        Me.tbIdentifierConstants.Multiline = True
        Me.tbIdentifierConstants.Name = "tbIdentifierConstants"
        Me.tbIdentifierConstants.ReadOnly = True
        Me.tbIdentifierConstants.Size = New System.Drawing.Size(233, 104)
        Me.tbIdentifierConstants.TabIndex = 36
        Me.tbIdentifierConstants.Text = "%NOW% for Current date and time" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "%USER% for User" & _
    " Name of the System" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "%COMPUTER% for Co" & _
    "mputer Name" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "%IP% for IP Address of the Sy" & _
    "stem"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Green
        Me.Label1.Location = New System.Drawing.Point(141, 138)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(207, 49)
        Me.Label1.TabIndex = 35
        Me.Label1.Text = "Add PlaceHolder variables (one between %) in Prefix and Suffix to stamp it on the" & _
    " Identifier string"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label37.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(0, 0)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(690, 17)
        Me.Label37.TabIndex = 34
        Me.Label37.Text = "Unique Identifier Number for new PDF file output"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gpCounter
        '
        Me.gpCounter.Controls.Add(Me.tbCounter)
        Me.gpCounter.Controls.Add(Me.cbResetCounter)
        Me.gpCounter.Location = New System.Drawing.Point(354, 76)
        Me.gpCounter.Name = "gpCounter"
        Me.gpCounter.Size = New System.Drawing.Size(233, 50)
        Me.gpCounter.TabIndex = 23
        Me.gpCounter.TabStop = False
        Me.gpCounter.Text = "Current Counter"
        '
        'tbCounter
        '
        Me.tbCounter.BackColor = System.Drawing.SystemColors.Info
        Me.tbCounter.Location = New System.Drawing.Point(10, 19)
        Me.tbCounter.Name = "tbCounter"
        Me.tbCounter.ReadOnly = True
        Me.tbCounter.Size = New System.Drawing.Size(159, 21)
        Me.tbCounter.TabIndex = 0
        '
        'cbResetCounter
        '
        Me.cbResetCounter.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbResetCounter.ImageKey = "PDFsavePDF"
        Me.cbResetCounter.Location = New System.Drawing.Point(175, 14)
        Me.cbResetCounter.Name = "cbResetCounter"
        Me.cbResetCounter.Size = New System.Drawing.Size(52, 28)
        Me.cbResetCounter.TabIndex = 1
        Me.cbResetCounter.Text = "Reset"
        Me.cbResetCounter.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbResetCounter.UseVisualStyleBackColor = True
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.optAllPages)
        Me.GroupBox14.Controls.Add(Me.optFirstPage)
        Me.GroupBox14.Location = New System.Drawing.Point(142, 361)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(447, 54)
        Me.GroupBox14.TabIndex = 14
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Print Identifier in"
        '
        'optAllPages
        '
        Me.optAllPages.AutoSize = True
        Me.optAllPages.Location = New System.Drawing.Point(134, 20)
        Me.optAllPages.Name = "optAllPages"
        Me.optAllPages.Size = New System.Drawing.Size(68, 17)
        Me.optAllPages.TabIndex = 16
        Me.optAllPages.TabStop = True
        Me.optAllPages.Text = "All Pages"
        Me.optAllPages.UseVisualStyleBackColor = True
        '
        'optFirstPage
        '
        Me.optFirstPage.AutoSize = True
        Me.optFirstPage.Location = New System.Drawing.Point(21, 20)
        Me.optFirstPage.Name = "optFirstPage"
        Me.optFirstPage.Size = New System.Drawing.Size(73, 17)
        Me.optFirstPage.TabIndex = 15
        Me.optFirstPage.TabStop = True
        Me.optFirstPage.Text = "First Page"
        Me.optFirstPage.UseVisualStyleBackColor = True
        '
        'tbDigits
        '
        Me.tbDigits.Location = New System.Drawing.Point(141, 79)
        Me.tbDigits.Name = "tbDigits"
        Me.tbDigits.Size = New System.Drawing.Size(205, 21)
        Me.tbDigits.TabIndex = 20
        '
        'chkUniqueIdentifier
        '
        Me.chkUniqueIdentifier.AutoSize = True
        Me.chkUniqueIdentifier.Location = New System.Drawing.Point(22, 31)
        Me.chkUniqueIdentifier.Name = "chkUniqueIdentifier"
        Me.chkUniqueIdentifier.Size = New System.Drawing.Size(323, 17)
        Me.chkUniqueIdentifier.TabIndex = 12
        Me.chkUniqueIdentifier.Text = "Embed the following Unique Identifier to each PDF file created"
        Me.chkUniqueIdentifier.UseVisualStyleBackColor = True
        '
        'lblDigits
        '
        Me.lblDigits.AutoSize = True
        Me.lblDigits.Location = New System.Drawing.Point(47, 79)
        Me.lblDigits.Name = "lblDigits"
        Me.lblDigits.Size = New System.Drawing.Size(86, 13)
        Me.lblDigits.TabIndex = 19
        Me.lblDigits.Text = "Number of Digits"
        '
        'lblWarning
        '
        Me.lblWarning.ForeColor = System.Drawing.Color.Green
        Me.lblWarning.Location = New System.Drawing.Point(141, 63)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(391, 13)
        Me.lblWarning.TabIndex = 18
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox27
        '
        Me.GroupBox27.Controls.Add(Me.optIdentifierBottomRight)
        Me.GroupBox27.Controls.Add(Me.optIdentifierBottomCenter)
        Me.GroupBox27.Controls.Add(Me.optIdentifierTopLeft)
        Me.GroupBox27.Controls.Add(Me.optIdentifierTopRight)
        Me.GroupBox27.Controls.Add(Me.optIdentifierBottomLeft)
        Me.GroupBox27.Controls.Add(Me.optIdentifierTopCenter)
        Me.GroupBox27.Location = New System.Drawing.Point(143, 270)
        Me.GroupBox27.Name = "GroupBox27"
        Me.GroupBox27.Size = New System.Drawing.Size(446, 85)
        Me.GroupBox27.TabIndex = 33
        Me.GroupBox27.TabStop = False
        Me.GroupBox27.Text = "Location in Page"
        '
        'optIdentifierBottomRight
        '
        Me.optIdentifierBottomRight.AutoSize = True
        Me.optIdentifierBottomRight.Location = New System.Drawing.Point(269, 51)
        Me.optIdentifierBottomRight.Name = "optIdentifierBottomRight"
        Me.optIdentifierBottomRight.Size = New System.Drawing.Size(87, 17)
        Me.optIdentifierBottomRight.TabIndex = 7
        Me.optIdentifierBottomRight.TabStop = True
        Me.optIdentifierBottomRight.Text = "Bottom Right"
        Me.optIdentifierBottomRight.UseVisualStyleBackColor = True
        '
        'optIdentifierBottomCenter
        '
        Me.optIdentifierBottomCenter.AutoSize = True
        Me.optIdentifierBottomCenter.Location = New System.Drawing.Point(132, 51)
        Me.optIdentifierBottomCenter.Name = "optIdentifierBottomCenter"
        Me.optIdentifierBottomCenter.Size = New System.Drawing.Size(95, 17)
        Me.optIdentifierBottomCenter.TabIndex = 6
        Me.optIdentifierBottomCenter.TabStop = True
        Me.optIdentifierBottomCenter.Text = "Bottom Center"
        Me.optIdentifierBottomCenter.UseVisualStyleBackColor = True
        '
        'optIdentifierTopLeft
        '
        Me.optIdentifierTopLeft.AutoSize = True
        Me.optIdentifierTopLeft.Location = New System.Drawing.Point(20, 19)
        Me.optIdentifierTopLeft.Name = "optIdentifierTopLeft"
        Me.optIdentifierTopLeft.Size = New System.Drawing.Size(65, 17)
        Me.optIdentifierTopLeft.TabIndex = 0
        Me.optIdentifierTopLeft.TabStop = True
        Me.optIdentifierTopLeft.Text = "Top Left"
        Me.optIdentifierTopLeft.UseVisualStyleBackColor = True
        '
        'optIdentifierTopRight
        '
        Me.optIdentifierTopRight.AutoSize = True
        Me.optIdentifierTopRight.Location = New System.Drawing.Point(270, 19)
        Me.optIdentifierTopRight.Name = "optIdentifierTopRight"
        Me.optIdentifierTopRight.Size = New System.Drawing.Size(71, 17)
        Me.optIdentifierTopRight.TabIndex = 2
        Me.optIdentifierTopRight.TabStop = True
        Me.optIdentifierTopRight.Text = "Top Right"
        Me.optIdentifierTopRight.UseVisualStyleBackColor = True
        '
        'optIdentifierBottomLeft
        '
        Me.optIdentifierBottomLeft.AutoSize = True
        Me.optIdentifierBottomLeft.Location = New System.Drawing.Point(19, 51)
        Me.optIdentifierBottomLeft.Name = "optIdentifierBottomLeft"
        Me.optIdentifierBottomLeft.Size = New System.Drawing.Size(81, 17)
        Me.optIdentifierBottomLeft.TabIndex = 5
        Me.optIdentifierBottomLeft.TabStop = True
        Me.optIdentifierBottomLeft.Text = "Bottom Left"
        Me.optIdentifierBottomLeft.UseVisualStyleBackColor = True
        '
        'optIdentifierTopCenter
        '
        Me.optIdentifierTopCenter.AutoSize = True
        Me.optIdentifierTopCenter.Location = New System.Drawing.Point(133, 19)
        Me.optIdentifierTopCenter.Name = "optIdentifierTopCenter"
        Me.optIdentifierTopCenter.Size = New System.Drawing.Size(79, 17)
        Me.optIdentifierTopCenter.TabIndex = 1
        Me.optIdentifierTopCenter.TabStop = True
        Me.optIdentifierTopCenter.Text = "Top Center"
        Me.optIdentifierTopCenter.UseVisualStyleBackColor = True
        '
        'cboFonts
        '
        Me.cboFonts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFonts.FormattingEnabled = True
        Me.cboFonts.Location = New System.Drawing.Point(143, 243)
        Me.cboFonts.Name = "cboFonts"
        Me.cboFonts.Size = New System.Drawing.Size(205, 21)
        Me.cboFonts.TabIndex = 29
        '
        'lblFont
        '
        Me.lblFont.Location = New System.Drawing.Point(49, 246)
        Me.lblFont.Name = "lblFont"
        Me.lblFont.Size = New System.Drawing.Size(85, 13)
        Me.lblFont.TabIndex = 28
        Me.lblFont.Text = "Font"
        Me.lblFont.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboSize
        '
        Me.cboSize.BackColor = System.Drawing.SystemColors.Window
        Me.cboSize.FormattingEnabled = True
        Me.cboSize.Location = New System.Drawing.Point(354, 243)
        Me.cboSize.MaxLength = 3
        Me.cboSize.Name = "cboSize"
        Me.cboSize.Size = New System.Drawing.Size(68, 21)
        Me.cboSize.TabIndex = 30
        '
        'tbSuffix
        '
        Me.tbSuffix.Location = New System.Drawing.Point(143, 216)
        Me.tbSuffix.Name = "tbSuffix"
        Me.tbSuffix.Size = New System.Drawing.Size(205, 21)
        Me.tbSuffix.TabIndex = 27
        '
        'lblSuffix
        '
        Me.lblSuffix.AutoSize = True
        Me.lblSuffix.Location = New System.Drawing.Point(49, 216)
        Me.lblSuffix.Name = "lblSuffix"
        Me.lblSuffix.Size = New System.Drawing.Size(35, 13)
        Me.lblSuffix.TabIndex = 26
        Me.lblSuffix.Text = "Suffix"
        '
        'tbPrefix
        '
        Me.tbPrefix.Location = New System.Drawing.Point(143, 190)
        Me.tbPrefix.Name = "tbPrefix"
        Me.tbPrefix.Size = New System.Drawing.Size(205, 21)
        Me.tbPrefix.TabIndex = 25
        '
        'lblPrefix
        '
        Me.lblPrefix.AutoSize = True
        Me.lblPrefix.Location = New System.Drawing.Point(49, 190)
        Me.lblPrefix.Name = "lblPrefix"
        Me.lblPrefix.Size = New System.Drawing.Size(35, 13)
        Me.lblPrefix.TabIndex = 24
        Me.lblPrefix.Text = "Prefix"
        '
        'lblPlacement
        '
        Me.lblPlacement.AutoSize = True
        Me.lblPlacement.Location = New System.Drawing.Point(49, 270)
        Me.lblPlacement.Name = "lblPlacement"
        Me.lblPlacement.Size = New System.Drawing.Size(56, 13)
        Me.lblPlacement.TabIndex = 32
        Me.lblPlacement.Text = "Placement"
        '
        'tbStart
        '
        Me.tbStart.Location = New System.Drawing.Point(141, 105)
        Me.tbStart.Name = "tbStart"
        Me.tbStart.Size = New System.Drawing.Size(205, 21)
        Me.tbStart.TabIndex = 22
        '
        'lblStart
        '
        Me.lblStart.AutoSize = True
        Me.lblStart.Location = New System.Drawing.Point(47, 105)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(44, 13)
        Me.lblStart.TabIndex = 21
        Me.lblStart.Text = "Start at"
        '
        'tpCompression
        '
        Me.tpCompression.Controls.Add(Me.GroupBox22)
        Me.tpCompression.Location = New System.Drawing.Point(8, 4)
        Me.tpCompression.Name = "tpCompression"
        Me.tpCompression.Size = New System.Drawing.Size(708, 478)
        Me.tpCompression.TabIndex = 17
        Me.tpCompression.Text = "PDF Compression"
        Me.tpCompression.UseVisualStyleBackColor = True
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.Label54)
        Me.GroupBox22.Controls.Add(Me.chkEnableImageDpi)
        Me.GroupBox22.Controls.Add(Me.cboImageDPI)
        Me.GroupBox22.Controls.Add(Me.Label46)
        Me.GroupBox22.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox22.Location = New System.Drawing.Point(9, 9)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(690, 460)
        Me.GroupBox22.TabIndex = 0
        Me.GroupBox22.TabStop = False
        '
        'Label54
        '
        Me.Label54.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label54.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(-3, 0)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(693, 17)
        Me.Label54.TabIndex = 19
        Me.Label54.Text = "PDF Compression"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkEnableImageDpi
        '
        Me.chkEnableImageDpi.AutoSize = True
        Me.chkEnableImageDpi.Location = New System.Drawing.Point(13, 33)
        Me.chkEnableImageDpi.Name = "chkEnableImageDpi"
        Me.chkEnableImageDpi.Size = New System.Drawing.Size(308, 17)
        Me.chkEnableImageDpi.TabIndex = 18
        Me.chkEnableImageDpi.Text = "Enable Image Optimization in PDF - Choose a Standard DPI"
        Me.chkEnableImageDpi.UseVisualStyleBackColor = True
        '
        'cboImageDPI
        '
        Me.cboImageDPI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboImageDPI.FormattingEnabled = True
        Me.cboImageDPI.Location = New System.Drawing.Point(27, 56)
        Me.cboImageDPI.Name = "cboImageDPI"
        Me.cboImageDPI.Size = New System.Drawing.Size(373, 21)
        Me.cboImageDPI.TabIndex = 17
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(24, 84)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(639, 47)
        Me.Label46.TabIndex = 3
        Me.Label46.Text = "NOTE: Smaller the DPI value, smaller is the file size and lower quality of the im" & _
    "age"
        '
        'tpSignature
        '
        Me.tpSignature.Controls.Add(Me.gbSignature)
        Me.tpSignature.Location = New System.Drawing.Point(8, 4)
        Me.tpSignature.Name = "tpSignature"
        Me.tpSignature.Size = New System.Drawing.Size(708, 478)
        Me.tpSignature.TabIndex = 18
        Me.tpSignature.Text = "Digital Signature"
        Me.tpSignature.UseVisualStyleBackColor = True
        '
        'gbSignature
        '
        Me.gbSignature.Controls.Add(Me.chkAddSignature)
        Me.gbSignature.Controls.Add(Me.cmdDeleteCRTfile)
        Me.gbSignature.Controls.Add(Me.cbDeleteSignatureFile)
        Me.gbSignature.Controls.Add(Me.cbDeleteImageFile)
        Me.gbSignature.Controls.Add(Me.chkImprintDateToSignature)
        Me.gbSignature.Controls.Add(Me.Label53)
        Me.gbSignature.Controls.Add(Me.tbLocation)
        Me.gbSignature.Controls.Add(Me.Label45)
        Me.gbSignature.Controls.Add(Me.tbReason)
        Me.gbSignature.Controls.Add(Me.tbSignatureImagePath)
        Me.gbSignature.Controls.Add(Me.cbChooseImageFile)
        Me.gbSignature.Controls.Add(Me.Label41)
        Me.gbSignature.Controls.Add(Me.Label19)
        Me.gbSignature.Controls.Add(Me.Label8)
        Me.gbSignature.Controls.Add(Me.cmdChooseCRTfile)
        Me.gbSignature.Controls.Add(Me.tbCRTFile)
        Me.gbSignature.Controls.Add(Me.lblSignatureLogoSize)
        Me.gbSignature.Controls.Add(Me.logoSignature)
        Me.gbSignature.Controls.Add(Me.Label7)
        Me.gbSignature.Controls.Add(Me.lblSignaturePassword)
        Me.gbSignature.Controls.Add(Me.tbSignaturePassword)
        Me.gbSignature.Controls.Add(Me.chkSignaturePdfEmbedded)
        Me.gbSignature.Controls.Add(Me.chkSignaturePdfConverted)
        Me.gbSignature.Controls.Add(Me.chkSignaturePdfAppended)
        Me.gbSignature.Controls.Add(Me.chkSignaturePdfForwarded)
        Me.gbSignature.Controls.Add(Me.chkSignaturePdfFileSystem)
        Me.gbSignature.Controls.Add(Me.lblChoosePFX)
        Me.gbSignature.Controls.Add(Me.cbChooseSignatureFile)
        Me.gbSignature.Controls.Add(Me.tbSignaturePath)
        Me.gbSignature.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbSignature.Location = New System.Drawing.Point(9, 9)
        Me.gbSignature.Name = "gbSignature"
        Me.gbSignature.Size = New System.Drawing.Size(692, 460)
        Me.gbSignature.TabIndex = 0
        Me.gbSignature.TabStop = False
        '
        'chkAddSignature
        '
        Me.chkAddSignature.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.chkAddSignature.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAddSignature.Location = New System.Drawing.Point(0, 0)
        Me.chkAddSignature.Name = "chkAddSignature"
        Me.chkAddSignature.Padding = New System.Windows.Forms.Padding(3, 1, 0, 0)
        Me.chkAddSignature.Size = New System.Drawing.Size(692, 17)
        Me.chkAddSignature.TabIndex = 85
        Me.chkAddSignature.Text = "Add a digital signature to PDF documents"
        Me.chkAddSignature.UseVisualStyleBackColor = False
        '
        'cmdDeleteCRTfile
        '
        Me.cmdDeleteCRTfile.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDeleteCRTfile.ImageKey = "delete"
        Me.cmdDeleteCRTfile.ImageList = Me.il17
        Me.cmdDeleteCRTfile.Location = New System.Drawing.Point(548, 311)
        Me.cmdDeleteCRTfile.Name = "cmdDeleteCRTfile"
        Me.cmdDeleteCRTfile.Size = New System.Drawing.Size(24, 24)
        Me.cmdDeleteCRTfile.TabIndex = 84
        Me.cmdDeleteCRTfile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdDeleteCRTfile.UseVisualStyleBackColor = True
        '
        'cbDeleteSignatureFile
        '
        Me.cbDeleteSignatureFile.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbDeleteSignatureFile.ImageKey = "delete"
        Me.cbDeleteSignatureFile.ImageList = Me.il17
        Me.cbDeleteSignatureFile.Location = New System.Drawing.Point(548, 50)
        Me.cbDeleteSignatureFile.Name = "cbDeleteSignatureFile"
        Me.cbDeleteSignatureFile.Size = New System.Drawing.Size(24, 24)
        Me.cbDeleteSignatureFile.TabIndex = 83
        Me.cbDeleteSignatureFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbDeleteSignatureFile.UseVisualStyleBackColor = True
        '
        'cbDeleteImageFile
        '
        Me.cbDeleteImageFile.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbDeleteImageFile.ImageKey = "delete"
        Me.cbDeleteImageFile.ImageList = Me.il17
        Me.cbDeleteImageFile.Location = New System.Drawing.Point(548, 149)
        Me.cbDeleteImageFile.Name = "cbDeleteImageFile"
        Me.cbDeleteImageFile.Size = New System.Drawing.Size(24, 24)
        Me.cbDeleteImageFile.TabIndex = 82
        Me.cbDeleteImageFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbDeleteImageFile.UseVisualStyleBackColor = True
        '
        'chkImprintDateToSignature
        '
        Me.chkImprintDateToSignature.AutoSize = True
        Me.chkImprintDateToSignature.Location = New System.Drawing.Point(296, 205)
        Me.chkImprintDateToSignature.Name = "chkImprintDateToSignature"
        Me.chkImprintDateToSignature.Size = New System.Drawing.Size(134, 17)
        Me.chkImprintDateToSignature.TabIndex = 81
        Me.chkImprintDateToSignature.Text = "Imprint date of signing"
        Me.chkImprintDateToSignature.UseVisualStyleBackColor = True
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(18, 206)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(51, 13)
        Me.Label53.TabIndex = 80
        Me.Label53.Text = "Location:"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbLocation
        '
        Me.tbLocation.BackColor = System.Drawing.SystemColors.Window
        Me.tbLocation.Location = New System.Drawing.Point(75, 203)
        Me.tbLocation.Name = "tbLocation"
        Me.tbLocation.Size = New System.Drawing.Size(215, 21)
        Me.tbLocation.TabIndex = 79
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(22, 179)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(47, 13)
        Me.Label45.TabIndex = 78
        Me.Label45.Text = "Reason:"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbReason
        '
        Me.tbReason.BackColor = System.Drawing.SystemColors.Window
        Me.tbReason.Location = New System.Drawing.Point(75, 176)
        Me.tbReason.Name = "tbReason"
        Me.tbReason.Size = New System.Drawing.Size(373, 21)
        Me.tbReason.TabIndex = 77
        '
        'tbSignatureImagePath
        '
        Me.tbSignatureImagePath.Location = New System.Drawing.Point(13, 149)
        Me.tbSignatureImagePath.Name = "tbSignatureImagePath"
        Me.tbSignatureImagePath.ReadOnly = True
        Me.tbSignatureImagePath.Size = New System.Drawing.Size(435, 21)
        Me.tbSignatureImagePath.TabIndex = 67
        '
        'cbChooseImageFile
        '
        Me.cbChooseImageFile.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbChooseImageFile.ImageKey = "folder"
        Me.cbChooseImageFile.ImageList = Me.il16
        Me.cbChooseImageFile.Location = New System.Drawing.Point(454, 148)
        Me.cbChooseImageFile.Name = "cbChooseImageFile"
        Me.cbChooseImageFile.Size = New System.Drawing.Size(88, 24)
        Me.cbChooseImageFile.TabIndex = 68
        Me.cbChooseImageFile.Text = "Choose"
        Me.cbChooseImageFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbChooseImageFile.UseVisualStyleBackColor = True
    End Sub
End Class
