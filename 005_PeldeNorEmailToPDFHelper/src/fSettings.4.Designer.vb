Partial Class fSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fSettings))
        Me.il16.ImageStream = CType(resources.GetObject("il16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.il16.TransparentColor = System.Drawing.Color.Transparent
        Me.il16.Images.SetKeyName(0, "attachments")
        Me.il16.Images.SetKeyName(1, "naming")
        Me.il16.Images.SetKeyName(2, "automation")
        Me.il16.Images.SetKeyName(3, "UI")
        Me.il16.Images.SetKeyName(4, "exempted")
        Me.il16.Images.SetKeyName(5, "security")
        Me.il16.Images.SetKeyName(6, "watermark")
        Me.il16.Images.SetKeyName(7, "embed")
        Me.il16.Images.SetKeyName(8, "pdfoutput")
        Me.il16.Images.SetKeyName(9, "forward")
        Me.il16.Images.SetKeyName(10, "pdfa.png")
        Me.il16.Images.SetKeyName(11, "compose")
        Me.il16.Images.SetKeyName(12, "pdf_setting")
        Me.il16.Images.SetKeyName(13, "additional_pdf")
        Me.il16.Images.SetKeyName(14, "remove")
        Me.il16.Images.SetKeyName(15, "up")
        Me.il16.Images.SetKeyName(16, "down")
        Me.il16.Images.SetKeyName(17, "pdf")
        Me.il16.Images.SetKeyName(18, "compress")
        Me.il16.Images.SetKeyName(19, "signature")
        Me.il16.Images.SetKeyName(20, "folder")
        Me.il16.Images.SetKeyName(21, "identifier")
        Me.il16.Images.SetKeyName(22, "pdf_automation")
        Me.il16.Images.SetKeyName(23, "pdf-batch")
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(10, 247)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(38, 13)
        Me.Label41.TabIndex = 76
        Me.Label41.Text = "NOTE:"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(0, 351)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(692, 17)
        Me.Label19.TabIndex = 75
        Me.Label19.Text = "Check the PDF output types that will this feature"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(10, 260)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(663, 46)
        Me.Label8.TabIndex = 74
        Me.Label8.Text = resources.GetString("Label8.Text")
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdChooseCRTfile
        '
        Me.cmdChooseCRTfile.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdChooseCRTfile.ImageKey = "folder"
        Me.cmdChooseCRTfile.ImageList = Me.il16
        Me.cmdChooseCRTfile.Location = New System.Drawing.Point(454, 311)
        Me.cmdChooseCRTfile.Name = "cmdChooseCRTfile"
        Me.cmdChooseCRTfile.Size = New System.Drawing.Size(88, 24)
        Me.cmdChooseCRTfile.TabIndex = 73
        Me.cmdChooseCRTfile.Text = "Choose"
        Me.cmdChooseCRTfile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdChooseCRTfile.UseVisualStyleBackColor = True
        '
        'tbCRTFile
        '
        Me.tbCRTFile.BackColor = System.Drawing.SystemColors.Window
        Me.tbCRTFile.Location = New System.Drawing.Point(13, 311)
        Me.tbCRTFile.Name = "tbCRTFile"
        Me.tbCRTFile.Size = New System.Drawing.Size(435, 21)
        Me.tbCRTFile.TabIndex = 72
        '
        'lblSignatureLogoSize
        '
        Me.lblSignatureLogoSize.Location = New System.Drawing.Point(575, 98)
        Me.lblSignatureLogoSize.Name = "lblSignatureLogoSize"
        Me.lblSignatureLogoSize.Size = New System.Drawing.Size(111, 13)
        Me.lblSignatureLogoSize.TabIndex = 70
        Me.lblSignatureLogoSize.Text = "Size:"
        Me.lblSignatureLogoSize.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblSignatureLogoSize.Visible = False
        '
        'logoSignature
        '
        Me.logoSignature.Location = New System.Drawing.Point(575, 114)
        Me.logoSignature.Name = "logoSignature"
        Me.logoSignature.Size = New System.Drawing.Size(111, 81)
        Me.logoSignature.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.logoSignature.TabIndex = 69
        Me.logoSignature.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 131)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(441, 13)
        Me.Label7.TabIndex = 66
        Me.Label7.Text = "Specify an image or logo file to visually represent the digital signature in the " &
    "PDF (optional)"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSignaturePassword
        '
        Me.lblSignaturePassword.AutoSize = True
        Me.lblSignaturePassword.Location = New System.Drawing.Point(10, 80)
        Me.lblSignaturePassword.Name = "lblSignaturePassword"
        Me.lblSignaturePassword.Size = New System.Drawing.Size(160, 13)
        Me.lblSignaturePassword.TabIndex = 4
        Me.lblSignaturePassword.Text = "Your digital certificate password"
        Me.lblSignaturePassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbSignaturePassword
        '
        Me.tbSignaturePassword.Location = New System.Drawing.Point(13, 98)
        Me.tbSignaturePassword.Name = "tbSignaturePassword"
        Me.tbSignaturePassword.Size = New System.Drawing.Size(263, 21)
        Me.tbSignaturePassword.TabIndex = 5
        '
        'chkSignaturePdfEmbedded
        '
        Me.chkSignaturePdfEmbedded.AutoSize = True
        Me.chkSignaturePdfEmbedded.Location = New System.Drawing.Point(262, 403)
        Me.chkSignaturePdfEmbedded.Name = "chkSignaturePdfEmbedded"
        Me.chkSignaturePdfEmbedded.Size = New System.Drawing.Size(141, 17)
        Me.chkSignaturePdfEmbedded.TabIndex = 10
        Me.chkSignaturePdfEmbedded.Text = "Apply to Embedded PDF"
        Me.chkSignaturePdfEmbedded.UseVisualStyleBackColor = True
        '
        'chkSignaturePdfConverted
        '
        Me.chkSignaturePdfConverted.AutoSize = True
        Me.chkSignaturePdfConverted.Location = New System.Drawing.Point(262, 380)
        Me.chkSignaturePdfConverted.Name = "chkSignaturePdfConverted"
        Me.chkSignaturePdfConverted.Size = New System.Drawing.Size(200, 17)
        Me.chkSignaturePdfConverted.TabIndex = 9
        Me.chkSignaturePdfConverted.Text = "Apply to Converted PDF attachment"
        Me.chkSignaturePdfConverted.UseVisualStyleBackColor = True
        '
        'chkSignaturePdfAppended
        '
        Me.chkSignaturePdfAppended.AutoSize = True
        Me.chkSignaturePdfAppended.Location = New System.Drawing.Point(25, 426)
        Me.chkSignaturePdfAppended.Name = "chkSignaturePdfAppended"
        Me.chkSignaturePdfAppended.Size = New System.Drawing.Size(140, 17)
        Me.chkSignaturePdfAppended.TabIndex = 8
        Me.chkSignaturePdfAppended.Text = "Apply to Appended PDF"
        Me.chkSignaturePdfAppended.UseVisualStyleBackColor = True
        '
        'chkSignaturePdfForwarded
        '
        Me.chkSignaturePdfForwarded.AutoSize = True
        Me.chkSignaturePdfForwarded.Location = New System.Drawing.Point(25, 403)
        Me.chkSignaturePdfForwarded.Name = "chkSignaturePdfForwarded"
        Me.chkSignaturePdfForwarded.Size = New System.Drawing.Size(143, 17)
        Me.chkSignaturePdfForwarded.TabIndex = 7
        Me.chkSignaturePdfForwarded.Text = "Apply to Forwarded PDF"
        Me.chkSignaturePdfForwarded.UseVisualStyleBackColor = True
        '
        'chkSignaturePdfFileSystem
        '
        Me.chkSignaturePdfFileSystem.AutoSize = True
        Me.chkSignaturePdfFileSystem.Location = New System.Drawing.Point(25, 380)
        Me.chkSignaturePdfFileSystem.Name = "chkSignaturePdfFileSystem"
        Me.chkSignaturePdfFileSystem.Size = New System.Drawing.Size(121, 17)
        Me.chkSignaturePdfFileSystem.TabIndex = 6
        Me.chkSignaturePdfFileSystem.Text = "Apply to Saved PDF"
        Me.chkSignaturePdfFileSystem.UseVisualStyleBackColor = True
        '
        'lblChoosePFX
        '
        Me.lblChoosePFX.AutoSize = True
        Me.lblChoosePFX.Location = New System.Drawing.Point(10, 30)
        Me.lblChoosePFX.Name = "lblChoosePFX"
        Me.lblChoosePFX.Size = New System.Drawing.Size(343, 13)
        Me.lblChoosePFX.TabIndex = 1
        Me.lblChoosePFX.Text = "Specify your PKCS#12 certificate (with a .pfx or a .p12 file extension)"
        Me.lblChoosePFX.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cbChooseSignatureFile
        '
        Me.cbChooseSignatureFile.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbChooseSignatureFile.ImageKey = "folder"
        Me.cbChooseSignatureFile.ImageList = Me.il16
        Me.cbChooseSignatureFile.Location = New System.Drawing.Point(454, 50)
        Me.cbChooseSignatureFile.Name = "cbChooseSignatureFile"
        Me.cbChooseSignatureFile.Size = New System.Drawing.Size(88, 24)
        Me.cbChooseSignatureFile.TabIndex = 3
        Me.cbChooseSignatureFile.Text = "Choose"
        Me.cbChooseSignatureFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbChooseSignatureFile.UseVisualStyleBackColor = True
        '
        'tbSignaturePath
        '
        Me.tbSignaturePath.BackColor = System.Drawing.SystemColors.Window
        Me.tbSignaturePath.Location = New System.Drawing.Point(13, 50)
        Me.tbSignaturePath.Name = "tbSignaturePath"
        Me.tbSignaturePath.Size = New System.Drawing.Size(435, 21)
        Me.tbSignaturePath.TabIndex = 2
        '
        'tpOverwrite
        '
        Me.tpOverwrite.Controls.Add(Me.GroupBox17)
        Me.tpOverwrite.Controls.Add(Me.gbAppendExistingPDF)
        Me.tpOverwrite.Location = New System.Drawing.Point(8, 4)
        Me.tpOverwrite.Name = "tpOverwrite"
        Me.tpOverwrite.Size = New System.Drawing.Size(708, 478)
        Me.tpOverwrite.TabIndex = 15
        Me.tpOverwrite.Text = "Overwrite Policy"
        Me.tpOverwrite.UseVisualStyleBackColor = True
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.optRenameExistingFileAsBak)
        Me.GroupBox17.Controls.Add(Me.Label36)
        Me.GroupBox17.Controls.Add(Me.optKeepExistingPdf)
        Me.GroupBox17.Controls.Add(Me.optOverwritePdf)
        Me.GroupBox17.Location = New System.Drawing.Point(9, 9)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(484, 112)
        Me.GroupBox17.TabIndex = 0
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "When appending to existing PDF"
        '
        'optRenameExistingFileAsBak
        '
        Me.optRenameExistingFileAsBak.AutoSize = True
        Me.optRenameExistingFileAsBak.Location = New System.Drawing.Point(9, 49)
        Me.optRenameExistingFileAsBak.Name = "optRenameExistingFileAsBak"
        Me.optRenameExistingFileAsBak.Size = New System.Drawing.Size(183, 17)
        Me.optRenameExistingFileAsBak.TabIndex = 2
        Me.optRenameExistingFileAsBak.TabStop = True
        Me.optRenameExistingFileAsBak.Text = "Rename existing file as _BAK.pdf"
        Me.optRenameExistingFileAsBak.UseVisualStyleBackColor = True
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label36.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(0, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(484, 17)
        Me.Label36.TabIndex = 0
        Me.Label36.Text = "Overwrite PDF output policy"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'optKeepExistingPdf
        '
        Me.optKeepExistingPdf.AutoSize = True
        Me.optKeepExistingPdf.Location = New System.Drawing.Point(9, 73)
        Me.optKeepExistingPdf.Name = "optKeepExistingPdf"
        Me.optKeepExistingPdf.Size = New System.Drawing.Size(243, 17)
        Me.optKeepExistingPdf.TabIndex = 3
        Me.optKeepExistingPdf.TabStop = True
        Me.optKeepExistingPdf.Text = "Keep existing file and use iterative numbering"
        Me.optKeepExistingPdf.UseVisualStyleBackColor = True
        '
        'optOverwritePdf
        '
        Me.optOverwritePdf.AutoSize = True
        Me.optOverwritePdf.Location = New System.Drawing.Point(9, 24)
        Me.optOverwritePdf.Name = "optOverwritePdf"
        Me.optOverwritePdf.Size = New System.Drawing.Size(130, 17)
        Me.optOverwritePdf.TabIndex = 1
        Me.optOverwritePdf.TabStop = True
        Me.optOverwritePdf.Text = "Overwrite existing file"
        Me.optOverwritePdf.UseVisualStyleBackColor = True
        '
        'gbAppendExistingPDF
        '
        Me.gbAppendExistingPDF.Controls.Add(Me.Label18)
        Me.gbAppendExistingPDF.Controls.Add(Me.OptionAppendNewFile)
        Me.gbAppendExistingPDF.Controls.Add(Me.OptionAppendExisting)
        Me.gbAppendExistingPDF.Location = New System.Drawing.Point(9, 130)
        Me.gbAppendExistingPDF.Name = "gbAppendExistingPDF"
        Me.gbAppendExistingPDF.Size = New System.Drawing.Size(484, 95)
        Me.gbAppendExistingPDF.TabIndex = 1
        Me.gbAppendExistingPDF.TabStop = False
        Me.gbAppendExistingPDF.Text = "When appending to existing PDF"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(0, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(484, 17)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "When appending to existing PDF"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OptionAppendNewFile
        '
        Me.OptionAppendNewFile.AutoSize = True
        Me.OptionAppendNewFile.Location = New System.Drawing.Point(9, 53)
        Me.OptionAppendNewFile.Name = "OptionAppendNewFile"
        Me.OptionAppendNewFile.Size = New System.Drawing.Size(108, 17)
        Me.OptionAppendNewFile.TabIndex = 2
        Me.OptionAppendNewFile.TabStop = True
        Me.OptionAppendNewFile.Text = "Output a new file"
        Me.OptionAppendNewFile.UseVisualStyleBackColor = True
        '
        'OptionAppendExisting
        '
        Me.OptionAppendExisting.AutoSize = True
        Me.OptionAppendExisting.Location = New System.Drawing.Point(9, 30)
        Me.OptionAppendExisting.Name = "OptionAppendExisting"
        Me.OptionAppendExisting.Size = New System.Drawing.Size(153, 17)
        Me.OptionAppendExisting.TabIndex = 1
        Me.OptionAppendExisting.TabStop = True
        Me.OptionAppendExisting.Text = "Output to the existing PDF"
        Me.OptionAppendExisting.UseVisualStyleBackColor = True
        '
        'tpForward
        '
        Me.tpForward.BackColor = System.Drawing.Color.Transparent
        Me.tpForward.Controls.Add(Me.GroupBox16)
        Me.tpForward.Location = New System.Drawing.Point(8, 4)
        Me.tpForward.Name = "tpForward"
        Me.tpForward.Padding = New System.Windows.Forms.Padding(3)
        Me.tpForward.Size = New System.Drawing.Size(708, 478)
        Me.tpForward.TabIndex = 11
        Me.tpForward.Text = "Forward"
        Me.tpForward.UseVisualStyleBackColor = True
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Label4)
        Me.GroupBox16.Controls.Add(Me.Label35)
        Me.GroupBox16.Controls.Add(Me.Label33)
        Me.GroupBox16.Controls.Add(Me.Label34)
        Me.GroupBox16.Controls.Add(Me.chkFlagOriginalEmailAsCompleted)
        Me.GroupBox16.Controls.Add(Me.tbForwardTo)
        Me.GroupBox16.Controls.Add(Me.Label32)
        Me.GroupBox16.Controls.Add(Me.Label10)
        Me.GroupBox16.Controls.Add(Me.tbFowardedSuffix)
        Me.GroupBox16.Controls.Add(Me.tbForwardCC)
        Me.GroupBox16.Controls.Add(Me.Label31)
        Me.GroupBox16.Controls.Add(Me.Label30)
        Me.GroupBox16.Controls.Add(Me.tbForwardFrom)
        Me.GroupBox16.Location = New System.Drawing.Point(9, 9)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(690, 460)
        Me.GroupBox16.TabIndex = 0
        Me.GroupBox16.TabStop = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(690, 17)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Forward PDF"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(397, 86)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(115, 13)
        Me.Label35.TabIndex = 9
        Me.Label35.Text = "E.g., me@domain.com"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(397, 32)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(122, 13)
        Me.Label33.TabIndex = 3
        Me.Label33.Text = "E.g., user@domain.com"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(397, 59)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(229, 13)
        Me.Label34.TabIndex = 6
        Me.Label34.Text = "E.g., user1@domain.com; user2@domain.com"
        '
        'chkFlagOriginalEmailAsCompleted
        '
        Me.chkFlagOriginalEmailAsCompleted.AutoSize = True
        Me.chkFlagOriginalEmailAsCompleted.Location = New System.Drawing.Point(15, 125)
        Me.chkFlagOriginalEmailAsCompleted.Name = "chkFlagOriginalEmailAsCompleted"
        Me.chkFlagOriginalEmailAsCompleted.Size = New System.Drawing.Size(180, 17)
        Me.chkFlagOriginalEmailAsCompleted.TabIndex = 10
        Me.chkFlagOriginalEmailAsCompleted.Text = "Flag Original email as Completed"
        Me.chkFlagOriginalEmailAsCompleted.UseVisualStyleBackColor = True
        '
        'tbForwardTo
        '
        Me.tbForwardTo.Location = New System.Drawing.Point(102, 29)
        Me.tbForwardTo.Name = "tbForwardTo"
        Me.tbForwardTo.Size = New System.Drawing.Size(281, 21)
        Me.tbForwardTo.TabIndex = 2
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(12, 151)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(129, 13)
        Me.Label32.TabIndex = 11
        Me.Label32.Text = "Suffix keyword in Subject"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(57, 13)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Default To"
        '
        'tbFowardedSuffix
        '
        Me.tbFowardedSuffix.Location = New System.Drawing.Point(180, 148)
        Me.tbFowardedSuffix.Name = "tbFowardedSuffix"
        Me.tbFowardedSuffix.Size = New System.Drawing.Size(203, 21)
        Me.tbFowardedSuffix.TabIndex = 12
        '
        'tbForwardCC
        '
        Me.tbForwardCC.Location = New System.Drawing.Point(102, 56)
        Me.tbForwardCC.Name = "tbForwardCC"
        Me.tbForwardCC.Size = New System.Drawing.Size(281, 21)
        Me.tbForwardCC.TabIndex = 5
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(12, 86)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(69, 13)
        Me.Label31.TabIndex = 7
        Me.Label31.Text = "Default From"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(12, 59)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(59, 13)
        Me.Label30.TabIndex = 4
        Me.Label30.Text = "Default CC"
        '
        'tbForwardFrom
        '
        Me.tbForwardFrom.Location = New System.Drawing.Point(102, 83)
        Me.tbForwardFrom.Name = "tbForwardFrom"
        Me.tbForwardFrom.Size = New System.Drawing.Size(281, 21)
        Me.tbForwardFrom.TabIndex = 8
        '
        'tpAutomation
        '
        Me.tpAutomation.Controls.Add(Me.GroupBox23)
        Me.tpAutomation.Location = New System.Drawing.Point(8, 4)
        Me.tpAutomation.Name = "tpAutomation"
        Me.tpAutomation.Size = New System.Drawing.Size(708, 478)
        Me.tpAutomation.TabIndex = 20
        Me.tpAutomation.Text = "PDF Automation"
        Me.tpAutomation.UseVisualStyleBackColor = True
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.chkByPass)
        Me.GroupBox23.Controls.Add(Me.chkScanAndConvertEmailsInMonitoredFolder)
        Me.GroupBox23.Controls.Add(Me.Label2)
        Me.GroupBox23.Controls.Add(Me.chkMarkEmailReadAfterAutomation)
        Me.GroupBox23.Controls.Add(Me.chkDeleteAutoProcessedItems)
        Me.GroupBox23.Controls.Add(Me.Label42)
        Me.GroupBox23.Location = New System.Drawing.Point(9, 9)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Size = New System.Drawing.Size(690, 460)
        Me.GroupBox23.TabIndex = 2
        Me.GroupBox23.TabStop = False
        Me.GroupBox23.Text = "GroupBox23"
        '
        'chkScanAndConvertEmailsInMonitoredFolder
        '
        Me.chkScanAndConvertEmailsInMonitoredFolder.AutoSize = True
        Me.chkScanAndConvertEmailsInMonitoredFolder.Location = New System.Drawing.Point(17, 79)
        Me.chkScanAndConvertEmailsInMonitoredFolder.Name = "chkScanAndConvertEmailsInMonitoredFolder"
        Me.chkScanAndConvertEmailsInMonitoredFolder.Size = New System.Drawing.Size(390, 17)
        Me.chkScanAndConvertEmailsInMonitoredFolder.TabIndex = 7
        Me.chkScanAndConvertEmailsInMonitoredFolder.Text = "Convert unprocessed emails in monitored Outlook folders at Outlook startup"
        Me.chkScanAndConvertEmailsInMonitoredFolder.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(690, 17)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "PDF Automation"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkMarkEmailReadAfterAutomation
        '
        Me.chkMarkEmailReadAfterAutomation.AutoSize = True
        Me.chkMarkEmailReadAfterAutomation.Location = New System.Drawing.Point(17, 33)
        Me.chkMarkEmailReadAfterAutomation.Name = "chkMarkEmailReadAfterAutomation"
        Me.chkMarkEmailReadAfterAutomation.Size = New System.Drawing.Size(234, 17)
        Me.chkMarkEmailReadAfterAutomation.TabIndex = 6
        Me.chkMarkEmailReadAfterAutomation.Text = "Mark Emails as 'Read' after PDF Automation"
        Me.chkMarkEmailReadAfterAutomation.UseVisualStyleBackColor = True
        '
        'chkDeleteAutoProcessedItems
        '
        Me.chkDeleteAutoProcessedItems.AutoSize = True
        Me.chkDeleteAutoProcessedItems.Location = New System.Drawing.Point(17, 56)
        Me.chkDeleteAutoProcessedItems.Name = "chkDeleteAutoProcessedItems"
        Me.chkDeleteAutoProcessedItems.Size = New System.Drawing.Size(288, 17)
        Me.chkDeleteAutoProcessedItems.TabIndex = 5
        Me.chkDeleteAutoProcessedItems.Text = "Delete Outlook items that were auto-processed to PDF"
        Me.chkDeleteAutoProcessedItems.UseVisualStyleBackColor = True
        '
        'Label42
        '
        Me.Label42.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(34, 99)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(638, 72)
        Me.Label42.TabIndex = 2
        Me.Label42.Text = resources.GetString("Label42.Text")
        '
        'tpBatch
        '
        Me.tpBatch.Controls.Add(Me.GroupBox30)
        Me.tpBatch.Location = New System.Drawing.Point(8, 4)
        Me.tpBatch.Name = "tpBatch"
        Me.tpBatch.Size = New System.Drawing.Size(708, 478)
        Me.tpBatch.TabIndex = 21
        Me.tpBatch.Text = "PDF Batch Processing"
        Me.tpBatch.UseVisualStyleBackColor = True
        '
        'GroupBox30
        '
        Me.GroupBox30.Controls.Add(Me.Label59)
        Me.GroupBox30.Controls.Add(Me.Label38)
        Me.GroupBox30.Controls.Add(Me.GroupBox32)
        Me.GroupBox30.Controls.Add(Me.Label57)
        Me.GroupBox30.Location = New System.Drawing.Point(9, 9)
        Me.GroupBox30.Name = "GroupBox30"
        Me.GroupBox30.Size = New System.Drawing.Size(690, 460)
        Me.GroupBox30.TabIndex = 3
        Me.GroupBox30.TabStop = False
        Me.GroupBox30.Text = "GroupBox30"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(17, 28)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(409, 13)
        Me.Label59.TabIndex = 9
        Me.Label59.Text = "When converting a large number of emails to PDF files, choose the processing mode"
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label38.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(0, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(690, 17)
        Me.Label38.TabIndex = 0
        Me.Label38.Text = "PDF Batch Processing"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox32
        '
        Me.GroupBox32.Controls.Add(Me.Label62)
        Me.GroupBox32.Controls.Add(Me.Label61)
        Me.GroupBox32.Controls.Add(Me.Label60)
        Me.GroupBox32.Controls.Add(Me.panelBatchNumber)
        Me.GroupBox32.Controls.Add(Me.optProcessingInBatchSync)
        Me.GroupBox32.Controls.Add(Me.optProcessingAllAtOnce)
        Me.GroupBox32.Controls.Add(Me.optProcessingInBatchAsync)
        Me.GroupBox32.Controls.Add(Me.RadioButton8)
        Me.GroupBox32.Location = New System.Drawing.Point(20, 44)
        Me.GroupBox32.Name = "GroupBox32"
        Me.GroupBox32.Size = New System.Drawing.Size(646, 198)
        Me.GroupBox32.TabIndex = 3
        Me.GroupBox32.TabStop = False
        '
        'Label62
        '
        Me.Label62.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.ForeColor = System.Drawing.Color.Green
        Me.Label62.Location = New System.Drawing.Point(33, 148)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(592, 31)
        Me.Label62.TabIndex = 13
        Me.Label62.Text = "Conversion will be performed in a single thread. Recommended for processing bulk e" &
    "mails efficiently with lesser CPU usage, but takes longer time to finish."
        '
        'Label61
        '
        Me.Label61.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.ForeColor = System.Drawing.Color.Green
        Me.Label61.Location = New System.Drawing.Point(33, 92)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(592, 33)
        Me.Label61.TabIndex = 12
        Me.Label61.Text = "Conversion will be performed in multiple threads. Recommended for processing bulk" &
    " emails or more, at once. Faster conversion at the cost of intensive CPU usage."
        '
        'Label60
        '
        Me.Label60.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.ForeColor = System.Drawing.Color.Green
        Me.Label60.Location = New System.Drawing.Point(33, 40)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(592, 18)
        Me.Label60.TabIndex = 10
        Me.Label60.Text = "Conversion will be performed in a single thread. Recommended for processing below " &
    "100 emails, at once."
        '
        'panelBatchNumber
        '
        Me.panelBatchNumber.Controls.Add(Me.tbBatchNumber)
        Me.panelBatchNumber.Controls.Add(Me.Label58)
        Me.panelBatchNumber.Location = New System.Drawing.Point(281, 68)
        Me.panelBatchNumber.Name = "panelBatchNumber"
        Me.panelBatchNumber.Size = New System.Drawing.Size(279, 22)
        Me.panelBatchNumber.TabIndex = 10
        '
        'tbBatchNumber
        '
        Me.tbBatchNumber.Location = New System.Drawing.Point(0, 0)
        Me.tbBatchNumber.Name = "tbBatchNumber"
        Me.tbBatchNumber.Size = New System.Drawing.Size(69, 21)
        Me.tbBatchNumber.TabIndex = 5
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.Location = New System.Drawing.Point(78, 3)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(168, 13)
        Me.Label58.TabIndex = 10
        Me.Label58.Text = "Should be between 25 and 10000"
        '
        'optProcessingInBatchSync
        '
        Me.optProcessingInBatchSync.AutoSize = True
        Me.optProcessingInBatchSync.Location = New System.Drawing.Point(19, 128)
        Me.optProcessingInBatchSync.Name = "optProcessingInBatchSync"
        Me.optProcessingInBatchSync.Size = New System.Drawing.Size(239, 17)
        Me.optProcessingInBatchSync.TabIndex = 11
        Me.optProcessingInBatchSync.TabStop = True
        Me.optProcessingInBatchSync.Text = "Perform Synchronous Conversion in batch of"
        Me.optProcessingInBatchSync.UseVisualStyleBackColor = True
        '
        'optProcessingAllAtOnce
        '
        Me.optProcessingAllAtOnce.AutoSize = True
        Me.optProcessingAllAtOnce.Location = New System.Drawing.Point(19, 20)
        Me.optProcessingAllAtOnce.Name = "optProcessingAllAtOnce"
        Me.optProcessingAllAtOnce.Size = New System.Drawing.Size(217, 17)
        Me.optProcessingAllAtOnce.TabIndex = 0
        Me.optProcessingAllAtOnce.TabStop = True
        Me.optProcessingAllAtOnce.Text = "Perform Conversion of all emails at once"
        Me.optProcessingAllAtOnce.UseVisualStyleBackColor = True
        '
        'optProcessingInBatchAsync
        '
        Me.optProcessingInBatchAsync.AutoSize = True
        Me.optProcessingInBatchAsync.Location = New System.Drawing.Point(19, 71)
        Me.optProcessingInBatchAsync.Name = "optProcessingInBatchAsync"
        Me.optProcessingInBatchAsync.Size = New System.Drawing.Size(245, 17)
        Me.optProcessingInBatchAsync.TabIndex = 2
        Me.optProcessingInBatchAsync.TabStop = True
        Me.optProcessingInBatchAsync.Text = "Perform Asynchronous Conversion in batch of"
        Me.optProcessingInBatchAsync.UseVisualStyleBackColor = True
        '
        'RadioButton8
        '
        Me.RadioButton8.AutoSize = True
        Me.RadioButton8.Location = New System.Drawing.Point(109, 20)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(79, 17)
        Me.RadioButton8.TabIndex = 1
        Me.RadioButton8.TabStop = True
        Me.RadioButton8.Text = "Top Center"
        Me.RadioButton8.UseVisualStyleBackColor = True
        Me.RadioButton8.Visible = False
        '
        'Label57
        '
        Me.Label57.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label57.Location = New System.Drawing.Point(17, 257)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(628, 84)
        Me.Label57.TabIndex = 2
        Me.Label57.Text = resources.GetString("Label57.Text")
        '
        'tpExemptedExtensions
        '
        Me.tpExemptedExtensions.BackColor = System.Drawing.Color.Transparent
        Me.tpExemptedExtensions.Controls.Add(Me.GroupBox7)
        Me.tpExemptedExtensions.Controls.Add(Me.GroupBox6)
        Me.tpExemptedExtensions.ImageKey = "exempted"
        Me.tpExemptedExtensions.Location = New System.Drawing.Point(8, 4)
        Me.tpExemptedExtensions.Name = "tpExemptedExtensions"
        Me.tpExemptedExtensions.Padding = New System.Windows.Forms.Padding(3)
        Me.tpExemptedExtensions.Size = New System.Drawing.Size(708, 478)
        Me.tpExemptedExtensions.TabIndex = 7
        Me.tpExemptedExtensions.Text = "Exemptions"
        Me.tpExemptedExtensions.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label13)
        Me.GroupBox7.Controls.Add(Me.lblDontProcessFollowingAttachments2)
        Me.GroupBox7.Controls.Add(Me.txtNewExtension2)
        Me.GroupBox7.Controls.Add(Me.lblEnterDotNote2)
        Me.GroupBox7.Controls.Add(Me.lbExtensions2)
        Me.GroupBox7.Controls.Add(Me.cmdRemoveExtensions2)
        Me.GroupBox7.Controls.Add(Me.cmdAddNewExtension2)
        Me.GroupBox7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(9, 233)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(690, 234)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "When converting newly added attachment to PDF during email composing"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(0, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(690, 17)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "When converting newly added attachment to PDF during email composing"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDontProcessFollowingAttachments2
        '
        Me.lblDontProcessFollowingAttachments2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDontProcessFollowingAttachments2.Location = New System.Drawing.Point(6, 23)
        Me.lblDontProcessFollowingAttachments2.Name = "lblDontProcessFollowingAttachments2"
        Me.lblDontProcessFollowingAttachments2.Size = New System.Drawing.Size(665, 17)
        Me.lblDontProcessFollowingAttachments2.TabIndex = 1
        Me.lblDontProcessFollowingAttachments2.Text = "Don't process the following attachments having the following extensions"
        Me.lblDontProcessFollowingAttachments2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNewExtension2
        '
        Me.txtNewExtension2.Location = New System.Drawing.Point(6, 43)
        Me.txtNewExtension2.Name = "txtNewExtension2"
        Me.txtNewExtension2.Size = New System.Drawing.Size(405, 21)
        Me.txtNewExtension2.TabIndex = 2
        '
        'lblEnterDotNote2
        '
        Me.lblEnterDotNote2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnterDotNote2.Location = New System.Drawing.Point(417, 102)
        Me.lblEnterDotNote2.Name = "lblEnterDotNote2"
        Me.lblEnterDotNote2.Size = New System.Drawing.Size(254, 40)
        Me.lblEnterDotNote2.TabIndex = 6
        Me.lblEnterDotNote2.Text = "NOTE: Enter extension names without the dot (.) "
        '
        'lbExtensions2
        '
        Me.lbExtensions2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbExtensions2.FormattingEnabled = True
        Me.lbExtensions2.Location = New System.Drawing.Point(6, 70)
        Me.lbExtensions2.Name = "lbExtensions2"
        Me.lbExtensions2.Size = New System.Drawing.Size(405, 145)
        Me.lbExtensions2.Sorted = True
        Me.lbExtensions2.TabIndex = 5
        '
        'cmdRemoveExtensions2
        '
        Me.cmdRemoveExtensions2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRemoveExtensions2.Location = New System.Drawing.Point(417, 69)
        Me.cmdRemoveExtensions2.Name = "cmdRemoveExtensions2"
        Me.cmdRemoveExtensions2.Size = New System.Drawing.Size(121, 24)
        Me.cmdRemoveExtensions2.TabIndex = 4
        Me.cmdRemoveExtensions2.Text = "Remove"
        Me.cmdRemoveExtensions2.UseVisualStyleBackColor = True
        '
        'cmdAddNewExtension2
        '
        Me.cmdAddNewExtension2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddNewExtension2.Location = New System.Drawing.Point(417, 43)
        Me.cmdAddNewExtension2.Name = "cmdAddNewExtension2"
        Me.cmdAddNewExtension2.Size = New System.Drawing.Size(121, 24)
        Me.cmdAddNewExtension2.TabIndex = 3
        Me.cmdAddNewExtension2.Text = "Add"
        Me.cmdAddNewExtension2.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkEmbedExemptedAttachmentsToPdf)
        Me.GroupBox6.Controls.Add(Me.Label12)
        Me.GroupBox6.Controls.Add(Me.lblDontProcessFollowingAttachments)
        Me.GroupBox6.Controls.Add(Me.txtNewExtension)
        Me.GroupBox6.Controls.Add(Me.lblEnterDotNote)
        Me.GroupBox6.Controls.Add(Me.lbExtensions)
        Me.GroupBox6.Controls.Add(Me.cmdRemoveExtensions)
        Me.GroupBox6.Controls.Add(Me.cmdAddNewExtension)
        Me.GroupBox6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(9, 9)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(690, 211)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "When saving attachments to PDF in file system"
        '
        'chkEmbedExemptedAttachmentsToPdf
        '
        Me.chkEmbedExemptedAttachmentsToPdf.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmbedExemptedAttachmentsToPdf.Location = New System.Drawing.Point(417, 151)
        Me.chkEmbedExemptedAttachmentsToPdf.Name = "chkEmbedExemptedAttachmentsToPdf"
        Me.chkEmbedExemptedAttachmentsToPdf.Size = New System.Drawing.Size(254, 44)
        Me.chkEmbedExemptedAttachmentsToPdf.TabIndex = 7
        Me.chkEmbedExemptedAttachmentsToPdf.Text = "Embed exempted attachments in their original format to PDF"
        Me.chkEmbedExemptedAttachmentsToPdf.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(0, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(690, 17)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "When saving attachments to PDF in file system"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDontProcessFollowingAttachments
        '
        Me.lblDontProcessFollowingAttachments.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDontProcessFollowingAttachments.Location = New System.Drawing.Point(6, 22)
        Me.lblDontProcessFollowingAttachments.Name = "lblDontProcessFollowingAttachments"
        Me.lblDontProcessFollowingAttachments.Size = New System.Drawing.Size(665, 16)
        Me.lblDontProcessFollowingAttachments.TabIndex = 1
        Me.lblDontProcessFollowingAttachments.Text = "Don't process the following attachments having the following extensions"
        Me.lblDontProcessFollowingAttachments.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNewExtension
        '
        Me.txtNewExtension.Location = New System.Drawing.Point(6, 49)
        Me.txtNewExtension.Name = "txtNewExtension"
        Me.txtNewExtension.Size = New System.Drawing.Size(405, 21)
        Me.txtNewExtension.TabIndex = 2
        '
        'lblEnterDotNote
        '
        Me.lblEnterDotNote.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnterDotNote.Location = New System.Drawing.Point(417, 111)
        Me.lblEnterDotNote.Name = "lblEnterDotNote"
        Me.lblEnterDotNote.Size = New System.Drawing.Size(267, 37)
        Me.lblEnterDotNote.TabIndex = 6
        Me.lblEnterDotNote.Text = "NOTE: Enter extension names without the dot (.) "
        '
        'lbExtensions
        '
        Me.lbExtensions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbExtensions.FormattingEnabled = True
        Me.lbExtensions.Location = New System.Drawing.Point(6, 76)
        Me.lbExtensions.Name = "lbExtensions"
        Me.lbExtensions.Size = New System.Drawing.Size(405, 119)
        Me.lbExtensions.Sorted = True
        Me.lbExtensions.TabIndex = 4
        '
        'cmdRemoveExtensions
        '
        Me.cmdRemoveExtensions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRemoveExtensions.Location = New System.Drawing.Point(417, 76)
        Me.cmdRemoveExtensions.Name = "cmdRemoveExtensions"
        Me.cmdRemoveExtensions.Size = New System.Drawing.Size(121, 24)
        Me.cmdRemoveExtensions.TabIndex = 5
        Me.cmdRemoveExtensions.Text = "Remove"
        Me.cmdRemoveExtensions.UseVisualStyleBackColor = True
        '
        'cmdAddNewExtension
        '
        Me.cmdAddNewExtension.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddNewExtension.Location = New System.Drawing.Point(417, 50)
        Me.cmdAddNewExtension.Name = "cmdAddNewExtension"
        Me.cmdAddNewExtension.Size = New System.Drawing.Size(121, 24)
        Me.cmdAddNewExtension.TabIndex = 3
        Me.cmdAddNewExtension.Text = "Add"
        Me.cmdAddNewExtension.UseVisualStyleBackColor = True
        '
        'tpAdditionalPDFs
        '
        Me.tpAdditionalPDFs.Controls.Add(Me.chkEmbedPdfsEOF)
        Me.tpAdditionalPDFs.Controls.Add(Me.chkEmbedPdfsBOF)
        Me.tpAdditionalPDFs.Controls.Add(Me.lbEOF)
        Me.tpAdditionalPDFs.Controls.Add(Me.lbBOF)
        Me.tpAdditionalPDFs.Controls.Add(Me.cbUpEof)
        Me.tpAdditionalPDFs.Controls.Add(Me.cbRemoveEof)
        Me.tpAdditionalPDFs.Controls.Add(Me.cbDownEof)
        Me.tpAdditionalPDFs.Controls.Add(Me.cbUpBof)
        Me.tpAdditionalPDFs.Controls.Add(Me.cbRemoveBof)
        Me.tpAdditionalPDFs.Controls.Add(Me.cmdAddEof)
        Me.tpAdditionalPDFs.Controls.Add(Me.cbDownBof)
        Me.tpAdditionalPDFs.Controls.Add(Me.cmdAddBof)
        Me.tpAdditionalPDFs.Location = New System.Drawing.Point(8, 4)
        Me.tpAdditionalPDFs.Name = "tpAdditionalPDFs"
        Me.tpAdditionalPDFs.Size = New System.Drawing.Size(708, 478)
        Me.tpAdditionalPDFs.TabIndex = 16
        Me.tpAdditionalPDFs.Text = "Merging additional PDFs"
        Me.tpAdditionalPDFs.UseVisualStyleBackColor = True
        '
        'chkEmbedPdfsEOF
        '
        Me.chkEmbedPdfsEOF.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.chkEmbedPdfsEOF.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmbedPdfsEOF.Location = New System.Drawing.Point(8, 244)
        Me.chkEmbedPdfsEOF.Name = "chkEmbedPdfsEOF"
        Me.chkEmbedPdfsEOF.Size = New System.Drawing.Size(687, 17)
        Me.chkEmbedPdfsEOF.TabIndex = 6
        Me.chkEmbedPdfsEOF.Text = "Embed the following PDFs at the end of file (EOF) when outputting a merged PDF fil" &
    "e"
        Me.chkEmbedPdfsEOF.UseVisualStyleBackColor = False
        '
        'chkEmbedPdfsBOF
        '
        Me.chkEmbedPdfsBOF.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.chkEmbedPdfsBOF.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmbedPdfsBOF.Location = New System.Drawing.Point(8, 7)
        Me.chkEmbedPdfsBOF.Name = "chkEmbedPdfsBOF"
        Me.chkEmbedPdfsBOF.Size = New System.Drawing.Size(687, 17)
        Me.chkEmbedPdfsBOF.TabIndex = 0
        Me.chkEmbedPdfsBOF.Text = "Embed the following PDFs at begining of file (BOF) when outputting a merged PDF fi" &
    "le"
        Me.chkEmbedPdfsBOF.UseVisualStyleBackColor = False
        '
        'lbEOF
        '
        Me.lbEOF.AllowColumnReorder = True
        Me.lbEOF.AllowDrop = True
        Me.lbEOF.AutoArrange = False
        Me.lbEOF.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lbEOF.FullRowSelect = True
        Me.lbEOF.Location = New System.Drawing.Point(42, 267)
        Me.lbEOF.Name = "lbEOF"
        Me.lbEOF.Size = New System.Drawing.Size(568, 176)
        Me.lbEOF.SmallImageList = Me.il16
        Me.lbEOF.TabIndex = 10
        Me.lbEOF.UseCompatibleStateImageBehavior = False
        Me.lbEOF.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "File Name"
        Me.ColumnHeader2.Width = 206
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Location"
        Me.ColumnHeader3.Width = 345
        '
        'lbBOF
        '
        Me.lbBOF.AllowColumnReorder = True
        Me.lbBOF.AllowDrop = True
        Me.lbBOF.AutoArrange = False
        Me.lbBOF.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colFileName, Me.colFolder})
        Me.lbBOF.FullRowSelect = True
        Me.lbBOF.Location = New System.Drawing.Point(42, 30)
        Me.lbBOF.Name = "lbBOF"
        Me.lbBOF.Size = New System.Drawing.Size(568, 175)
        Me.lbBOF.SmallImageList = Me.il16
        Me.lbBOF.TabIndex = 4
        Me.lbBOF.UseCompatibleStateImageBehavior = False
        Me.lbBOF.View = System.Windows.Forms.View.Details
        '
        'colFileName
        '
        Me.colFileName.Text = "File Name"
        Me.colFileName.Width = 210
        '
        'colFolder
        '
        Me.colFolder.Text = "Location"
        Me.colFolder.Width = 340
        '
        'cbUpEof
        '
        Me.cbUpEof.ImageKey = "up"
        Me.cbUpEof.ImageList = Me.il16
        Me.cbUpEof.Location = New System.Drawing.Point(8, 308)
        Me.cbUpEof.Name = "cbUpEof"
        Me.cbUpEof.Size = New System.Drawing.Size(28, 28)
        Me.cbUpEof.TabIndex = 8
        Me.cbUpEof.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbUpEof.UseVisualStyleBackColor = True
        '
        'cbRemoveEof
        '
        Me.cbRemoveEof.ImageKey = "remove"
        Me.cbRemoveEof.ImageList = Me.il16
        Me.cbRemoveEof.Location = New System.Drawing.Point(8, 267)
        Me.cbRemoveEof.Name = "cbRemoveEof"
        Me.cbRemoveEof.Size = New System.Drawing.Size(28, 28)
        Me.cbRemoveEof.TabIndex = 7
        Me.cbRemoveEof.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbRemoveEof.UseVisualStyleBackColor = True
        '
        'cbDownEof
        '
        Me.cbDownEof.ImageKey = "down"
        Me.cbDownEof.ImageList = Me.il16
        Me.cbDownEof.Location = New System.Drawing.Point(8, 341)
        Me.cbDownEof.Name = "cbDownEof"
        Me.cbDownEof.Size = New System.Drawing.Size(28, 28)
        Me.cbDownEof.TabIndex = 9
        Me.cbDownEof.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbDownEof.UseVisualStyleBackColor = True
        '
        'cbUpBof
        '
        Me.cbUpBof.ImageKey = "up"
        Me.cbUpBof.ImageList = Me.il16
        Me.cbUpBof.Location = New System.Drawing.Point(8, 71)
        Me.cbUpBof.Name = "cbUpBof"
        Me.cbUpBof.Size = New System.Drawing.Size(28, 28)
        Me.cbUpBof.TabIndex = 2
        Me.cbUpBof.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbUpBof.UseVisualStyleBackColor = True
        '
        'cbRemoveBof
        '
        Me.cbRemoveBof.ImageKey = "remove"
        Me.cbRemoveBof.ImageList = Me.il16
        Me.cbRemoveBof.Location = New System.Drawing.Point(8, 30)
        Me.cbRemoveBof.Name = "cbRemoveBof"
        Me.cbRemoveBof.Size = New System.Drawing.Size(28, 28)
        Me.cbRemoveBof.TabIndex = 1
        Me.cbRemoveBof.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbRemoveBof.UseVisualStyleBackColor = True
        '
        'cmdAddEof
        '
        Me.cmdAddEof.ImageKey = "additional_pdf"
        Me.cmdAddEof.ImageList = Me.il16
        Me.cmdAddEof.Location = New System.Drawing.Point(616, 267)
        Me.cmdAddEof.Name = "cmdAddEof"
        Me.cmdAddEof.Size = New System.Drawing.Size(79, 30)
        Me.cmdAddEof.TabIndex = 11
        Me.cmdAddEof.Text = "Add..."
        Me.cmdAddEof.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAddEof.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAddEof.UseVisualStyleBackColor = True
        '
        'cbDownBof
        '
        Me.cbDownBof.ImageKey = "down"
        Me.cbDownBof.ImageList = Me.il16
        Me.cbDownBof.Location = New System.Drawing.Point(8, 104)
        Me.cbDownBof.Name = "cbDownBof"
        Me.cbDownBof.Size = New System.Drawing.Size(28, 28)
        Me.cbDownBof.TabIndex = 3
        Me.cbDownBof.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbDownBof.UseVisualStyleBackColor = True
        '
        'cmdAddBof
        '
        Me.cmdAddBof.ImageKey = "additional_pdf"
        Me.cmdAddBof.ImageList = Me.il16
        Me.cmdAddBof.Location = New System.Drawing.Point(616, 30)
        Me.cmdAddBof.Name = "cmdAddBof"
        Me.cmdAddBof.Size = New System.Drawing.Size(79, 30)
        Me.cmdAddBof.TabIndex = 5
        Me.cmdAddBof.Text = "Add..."
        Me.cmdAddBof.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAddBof.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAddBof.UseVisualStyleBackColor = True
        '
        'tpUI
        '
        Me.tpUI.BackColor = System.Drawing.Color.Transparent
        Me.tpUI.Controls.Add(Me.chkContextMenuOnTop)
        Me.tpUI.Controls.Add(Me.GroupBox8)
        Me.tpUI.Controls.Add(Me.chkOpenOutputFile)
        Me.tpUI.Controls.Add(Me.chkHidePopupMessage)
        Me.tpUI.Controls.Add(Me.chkCheckNewVersion)
        Me.tpUI.Controls.Add(Me.chkOpenOutputFolder)
        Me.tpUI.ImageKey = "UI"
        Me.tpUI.Location = New System.Drawing.Point(8, 4)
        Me.tpUI.Name = "tpUI"
        Me.tpUI.Padding = New System.Windows.Forms.Padding(3)
        Me.tpUI.Size = New System.Drawing.Size(708, 478)
        Me.tpUI.TabIndex = 5
        Me.tpUI.Text = "UI"
        Me.tpUI.UseVisualStyleBackColor = True
        '
        'chkContextMenuOnTop
        '
        Me.chkContextMenuOnTop.AutoSize = True
        Me.chkContextMenuOnTop.Location = New System.Drawing.Point(12, 161)
        Me.chkContextMenuOnTop.Name = "chkContextMenuOnTop"
        Me.chkContextMenuOnTop.Size = New System.Drawing.Size(157, 17)
        Me.chkContextMenuOnTop.TabIndex = 2
        Me.chkContextMenuOnTop.Text = "Show Context menu on top"
        Me.chkContextMenuOnTop.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label11)
        Me.GroupBox8.Controls.Add(Me.lblSelectLang)
        Me.GroupBox8.Controls.Add(Me.cboLangs)
        Me.GroupBox8.Controls.Add(Me.lblRibbonRestartRequired)
        Me.GroupBox8.Location = New System.Drawing.Point(9, 9)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(529, 136)
        Me.GroupBox8.TabIndex = 1
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "GroupBox8"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(0, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(529, 17)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Language in UI"
    End Sub

End Class
