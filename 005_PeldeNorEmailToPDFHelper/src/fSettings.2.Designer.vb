Partial Class fSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Me.GroupBox4.Controls.Add(Me.chkAddEmailBodyToIndividualPDFAttachment)
        Me.GroupBox4.Controls.Add(Me.chkAddBookmark)
        Me.GroupBox4.Controls.Add(Me.chkOutputSubFolder)
        Me.GroupBox4.Controls.Add(Me.chkExcludeZIP)
        Me.GroupBox4.Controls.Add(Me.chkExcludeMSG)
        Me.GroupBox4.Controls.Add(Me.chkExcludeAttachmentPDFs)
        Me.GroupBox4.Controls.Add(Me.chkEmailAtEnd)
        Me.GroupBox4.Controls.Add(Me.chkExcludeEML)
        Me.GroupBox4.Location = New System.Drawing.Point(9, 9)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(690, 350)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Attachments to PDFs"
        '
        'chkFlattenFormFields
        '
        Me.chkFlattenFormFields.AutoSize = True
        Me.chkFlattenFormFields.Location = New System.Drawing.Point(26, 323)
        Me.chkFlattenFormFields.Name = "chkFlattenFormFields"
        Me.chkFlattenFormFields.Size = New System.Drawing.Size(331, 17)
        Me.chkFlattenFormFields.TabIndex = 22
        Me.chkFlattenFormFields.Text = "Flatten interactive form fields in PDF attachment when merging "
        Me.chkFlattenFormFields.UseVisualStyleBackColor = True
        '
        'chkAddPagesCountInBookmark
        '
        Me.chkAddPagesCountInBookmark.AutoSize = True
        Me.chkAddPagesCountInBookmark.Location = New System.Drawing.Point(26, 208)
        Me.chkAddPagesCountInBookmark.Name = "chkAddPagesCountInBookmark"
        Me.chkAddPagesCountInBookmark.Size = New System.Drawing.Size(231, 17)
        Me.chkAddPagesCountInBookmark.TabIndex = 7
        Me.chkAddPagesCountInBookmark.Text = "Add Pages Count in bookmark entry in PDF"
        Me.chkAddPagesCountInBookmark.UseVisualStyleBackColor = True
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.optFileNamefooter)
        Me.GroupBox21.Controls.Add(Me.optFileNameHeader)
        Me.GroupBox21.Location = New System.Drawing.Point(433, 292)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(233, 30)
        Me.GroupBox21.TabIndex = 21
        Me.GroupBox21.TabStop = False
        '
        'optFileNamefooter
        '
        Me.optFileNamefooter.AutoSize = True
        Me.optFileNamefooter.Location = New System.Drawing.Point(132, 9)
        Me.optFileNamefooter.Name = "optFileNamefooter"
        Me.optFileNamefooter.Size = New System.Drawing.Size(57, 17)
        Me.optFileNamefooter.TabIndex = 2
        Me.optFileNamefooter.TabStop = True
        Me.optFileNamefooter.Text = "Footer"
        Me.optFileNamefooter.UseVisualStyleBackColor = True
        '
        'optFileNameHeader
        '
        Me.optFileNameHeader.AutoSize = True
        Me.optFileNameHeader.Location = New System.Drawing.Point(15, 9)
        Me.optFileNameHeader.Name = "optFileNameHeader"
        Me.optFileNameHeader.Size = New System.Drawing.Size(60, 17)
        Me.optFileNameHeader.TabIndex = 0
        Me.optFileNameHeader.TabStop = True
        Me.optFileNameHeader.Text = "Header"
        Me.optFileNameHeader.UseVisualStyleBackColor = True
        '
        'chkPrintEmailAttachmentNameInHeader
        '
        Me.chkPrintEmailAttachmentNameInHeader.AutoSize = True
        Me.chkPrintEmailAttachmentNameInHeader.Location = New System.Drawing.Point(26, 300)
        Me.chkPrintEmailAttachmentNameInHeader.Name = "chkPrintEmailAttachmentNameInHeader"
        Me.chkPrintEmailAttachmentNameInHeader.Size = New System.Drawing.Size(369, 17)
        Me.chkPrintEmailAttachmentNameInHeader.TabIndex = 20
        Me.chkPrintEmailAttachmentNameInHeader.Text = "Print Title Name of Email and Attachment in their respective PDF section"
        Me.chkPrintEmailAttachmentNameInHeader.UseVisualStyleBackColor = True
        '
        'Label49
        '
        Me.Label49.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label49.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(0, 0)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(689, 17)
        Me.Label49.TabIndex = 19
        Me.Label49.Text = " Attachments to PDFs"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkOutputSubFolderEmailToo
        '
        Me.chkOutputSubFolderEmailToo.AutoSize = True
        Me.chkOutputSubFolderEmailToo.Location = New System.Drawing.Point(46, 47)
        Me.chkOutputSubFolderEmailToo.Name = "chkOutputSubFolderEmailToo"
        Me.chkOutputSubFolderEmailToo.Size = New System.Drawing.Size(189, 17)
        Me.chkOutputSubFolderEmailToo.TabIndex = 2
        Me.chkOutputSubFolderEmailToo.Text = "Place PDF file of email in subfolder"
        Me.chkOutputSubFolderEmailToo.UseVisualStyleBackColor = True
        '
        'chkEmbedAttachmentsInOriginalFormat
        '
        Me.chkEmbedAttachmentsInOriginalFormat.AutoSize = True
        Me.chkEmbedAttachmentsInOriginalFormat.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkEmbedAttachmentsInOriginalFormat.Location = New System.Drawing.Point(26, 254)
        Me.chkEmbedAttachmentsInOriginalFormat.Name = "chkEmbedAttachmentsInOriginalFormat"
        Me.chkEmbedAttachmentsInOriginalFormat.Size = New System.Drawing.Size(329, 17)
        Me.chkEmbedAttachmentsInOriginalFormat.TabIndex = 15
        Me.chkEmbedAttachmentsInOriginalFormat.Text = "Embed Unsupported attachments in their original format to PDF"
        Me.chkEmbedAttachmentsInOriginalFormat.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkEmbedAttachmentsInOriginalFormat.UseVisualStyleBackColor = True
        '
        'chkPrintImageFileNameInPdfPage
        '
        Me.chkPrintImageFileNameInPdfPage.AutoSize = True
        Me.chkPrintImageFileNameInPdfPage.Location = New System.Drawing.Point(26, 277)
        Me.chkPrintImageFileNameInPdfPage.Name = "chkPrintImageFileNameInPdfPage"
        Me.chkPrintImageFileNameInPdfPage.Size = New System.Drawing.Size(240, 17)
        Me.chkPrintImageFileNameInPdfPage.TabIndex = 10
        Me.chkPrintImageFileNameInPdfPage.Text = "Print Image File Name in PDF Page document"
        Me.chkPrintImageFileNameInPdfPage.UseVisualStyleBackColor = True
        '
        'chkAddEmailBodyToIndividualPDFAttachment
        '
        Me.chkAddEmailBodyToIndividualPDFAttachment.AutoSize = True
        Me.chkAddEmailBodyToIndividualPDFAttachment.Location = New System.Drawing.Point(26, 231)
        Me.chkAddEmailBodyToIndividualPDFAttachment.Name = "chkAddEmailBodyToIndividualPDFAttachment"
        Me.chkAddEmailBodyToIndividualPDFAttachment.Size = New System.Drawing.Size(281, 17)
        Me.chkAddEmailBodyToIndividualPDFAttachment.TabIndex = 11
        Me.chkAddEmailBodyToIndividualPDFAttachment.Text = "Add Email message body to each PDF Attachment file"
        Me.chkAddEmailBodyToIndividualPDFAttachment.UseVisualStyleBackColor = True
        '
        'chkAddBookmark
        '
        Me.chkAddBookmark.AutoSize = True
        Me.chkAddBookmark.Location = New System.Drawing.Point(26, 185)
        Me.chkAddBookmark.Name = "chkAddBookmark"
        Me.chkAddBookmark.Size = New System.Drawing.Size(198, 17)
        Me.chkAddBookmark.TabIndex = 9
        Me.chkAddBookmark.Text = "Add Bookmarks && Table of Contents"
        Me.chkAddBookmark.UseVisualStyleBackColor = True
        '
        'chkOutputSubFolder
        '
        Me.chkOutputSubFolder.AutoSize = True
        Me.chkOutputSubFolder.Location = New System.Drawing.Point(26, 24)
        Me.chkOutputSubFolder.Name = "chkOutputSubFolder"
        Me.chkOutputSubFolder.Size = New System.Drawing.Size(130, 17)
        Me.chkOutputSubFolder.TabIndex = 1
        Me.chkOutputSubFolder.Text = "Output to a subfolder"
        Me.chkOutputSubFolder.UseVisualStyleBackColor = True
        '
        'chkExcludeZIP
        '
        Me.chkExcludeZIP.AutoSize = True
        Me.chkExcludeZIP.Location = New System.Drawing.Point(26, 70)
        Me.chkExcludeZIP.Name = "chkExcludeZIP"
        Me.chkExcludeZIP.Size = New System.Drawing.Size(161, 17)
        Me.chkExcludeZIP.TabIndex = 3
        Me.chkExcludeZIP.Text = "Exclude Compressed Zip File"
        Me.chkExcludeZIP.UseVisualStyleBackColor = True
        '
        'chkExcludeMSG
        '
        Me.chkExcludeMSG.AutoSize = True
        Me.chkExcludeMSG.Location = New System.Drawing.Point(26, 116)
        Me.chkExcludeMSG.Name = "chkExcludeMSG"
        Me.chkExcludeMSG.Size = New System.Drawing.Size(133, 17)
        Me.chkExcludeMSG.TabIndex = 5
        Me.chkExcludeMSG.Text = "Exclude Email MSG File"
        Me.chkExcludeMSG.UseVisualStyleBackColor = True
        '
        'chkExcludeAttachmentPDFs
        '
        Me.chkExcludeAttachmentPDFs.AutoSize = True
        Me.chkExcludeAttachmentPDFs.Location = New System.Drawing.Point(26, 139)
        Me.chkExcludeAttachmentPDFs.Name = "chkExcludeAttachmentPDFs"
        Me.chkExcludeAttachmentPDFs.Size = New System.Drawing.Size(232, 17)
        Me.chkExcludeAttachmentPDFs.TabIndex = 6
        Me.chkExcludeAttachmentPDFs.Text = "Exclude attachment PDFs when forwarding"
        Me.chkExcludeAttachmentPDFs.UseVisualStyleBackColor = True
        '
        'chkEmailAtEnd
        '
        Me.chkEmailAtEnd.AutoSize = True
        Me.chkEmailAtEnd.Location = New System.Drawing.Point(26, 162)
        Me.chkEmailAtEnd.Name = "chkEmailAtEnd"
        Me.chkEmailAtEnd.Size = New System.Drawing.Size(141, 17)
        Me.chkEmailAtEnd.TabIndex = 8
        Me.chkEmailAtEnd.Text = "Put the email at the end"
        Me.chkEmailAtEnd.UseVisualStyleBackColor = True
        '
        'chkExcludeEML
        '
        Me.chkExcludeEML.AutoSize = True
        Me.chkExcludeEML.Location = New System.Drawing.Point(26, 93)
        Me.chkExcludeEML.Name = "chkExcludeEML"
        Me.chkExcludeEML.Size = New System.Drawing.Size(131, 17)
        Me.chkExcludeEML.TabIndex = 4
        Me.chkExcludeEML.Text = "Exclude Email EML File"
        Me.chkExcludeEML.UseVisualStyleBackColor = True
        '
        'gbAttachmentsOutput
        '
        Me.gbAttachmentsOutput.Controls.Add(Me.Label50)
        Me.gbAttachmentsOutput.Controls.Add(Me.chkExcludeAutoDocuments)
        Me.gbAttachmentsOutput.Controls.Add(Me.chkExcludeHiddenAttachments)
        Me.gbAttachmentsOutput.Controls.Add(Me.chkOverwriteFiles)
        Me.gbAttachmentsOutput.Controls.Add(Me.chkExcludeInlineImages)
        Me.gbAttachmentsOutput.Controls.Add(Me.chkOutputAttachments)
        Me.gbAttachmentsOutput.Location = New System.Drawing.Point(9, 368)
        Me.gbAttachmentsOutput.Name = "gbAttachmentsOutput"
        Me.gbAttachmentsOutput.Size = New System.Drawing.Size(690, 100)
        Me.gbAttachmentsOutput.TabIndex = 1
        Me.gbAttachmentsOutput.TabStop = False
        Me.gbAttachmentsOutput.Text = "Raw Attachments Output"
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label50.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(0, 0)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(693, 17)
        Me.Label50.TabIndex = 20
        Me.Label50.Text = " Raw Attachments Output"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkExcludeAutoDocuments
        '
        Me.chkExcludeAutoDocuments.AutoSize = True
        Me.chkExcludeAutoDocuments.Location = New System.Drawing.Point(341, 66)
        Me.chkExcludeAutoDocuments.Name = "chkExcludeAutoDocuments"
        Me.chkExcludeAutoDocuments.Size = New System.Drawing.Size(233, 17)
        Me.chkExcludeAutoDocuments.TabIndex = 5
        Me.chkExcludeAutoDocuments.Text = "Exclude attachments output on automation"
        Me.chkExcludeAutoDocuments.UseVisualStyleBackColor = True
        '
        'chkExcludeHiddenAttachments
        '
        Me.chkExcludeHiddenAttachments.AutoSize = True
        Me.chkExcludeHiddenAttachments.Location = New System.Drawing.Point(46, 66)
        Me.chkExcludeHiddenAttachments.Name = "chkExcludeHiddenAttachments"
        Me.chkExcludeHiddenAttachments.Size = New System.Drawing.Size(161, 17)
        Me.chkExcludeHiddenAttachments.TabIndex = 4
        Me.chkExcludeHiddenAttachments.Text = "Exclude hidden attachments"
        Me.chkExcludeHiddenAttachments.UseVisualStyleBackColor = True
        '
        'chkOverwriteFiles
        '
        Me.chkOverwriteFiles.AutoSize = True
        Me.chkOverwriteFiles.Location = New System.Drawing.Point(341, 43)
        Me.chkOverwriteFiles.Name = "chkOverwriteFiles"
        Me.chkOverwriteFiles.Size = New System.Drawing.Size(232, 17)
        Me.chkOverwriteFiles.TabIndex = 3
        Me.chkOverwriteFiles.Text = "Overwrite existing attachment files (if any)"
        Me.chkOverwriteFiles.UseVisualStyleBackColor = True
        '
        'chkExcludeInlineImages
        '
        Me.chkExcludeInlineImages.AutoSize = True
        Me.chkExcludeInlineImages.Location = New System.Drawing.Point(46, 43)
        Me.chkExcludeInlineImages.Name = "chkExcludeInlineImages"
        Me.chkExcludeInlineImages.Size = New System.Drawing.Size(126, 17)
        Me.chkExcludeInlineImages.TabIndex = 2
        Me.chkExcludeInlineImages.Text = "Exclude inline images"
        Me.chkExcludeInlineImages.UseVisualStyleBackColor = True
        '
        'chkOutputAttachments
        '
        Me.chkOutputAttachments.AutoSize = True
        Me.chkOutputAttachments.Location = New System.Drawing.Point(26, 20)
        Me.chkOutputAttachments.Name = "chkOutputAttachments"
        Me.chkOutputAttachments.Size = New System.Drawing.Size(193, 17)
        Me.chkOutputAttachments.TabIndex = 1
        Me.chkOutputAttachments.Text = "Output attachments to a subfolder"
        Me.chkOutputAttachments.UseVisualStyleBackColor = True
        '
        'tpCompose
        '
        Me.tpCompose.Controls.Add(Me.GroupBox2)
        Me.tpCompose.Location = New System.Drawing.Point(8, 4)
        Me.tpCompose.Name = "tpCompose"
        Me.tpCompose.Size = New System.Drawing.Size(708, 478)
        Me.tpCompose.TabIndex = 14
        Me.tpCompose.Text = "Compose Email"
        Me.tpCompose.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.optConvertNewAttachmentToPdfNothing)
        Me.GroupBox2.Controls.Add(Me.optConvertNewAttachmentToPdfPrompt)
        Me.GroupBox2.Controls.Add(Me.optConvertNewAttachmentToPdfAuto)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.GroupBox1)
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(9, 9)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(690, 460)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "When adding new attachment to an email (while composing)"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(690, 17)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = " When adding new attachment to an email (while composing)"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'optConvertNewAttachmentToPdfNothing
        '
        Me.optConvertNewAttachmentToPdfNothing.AutoSize = True
        Me.optConvertNewAttachmentToPdfNothing.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optConvertNewAttachmentToPdfNothing.Location = New System.Drawing.Point(26, 77)
        Me.optConvertNewAttachmentToPdfNothing.Name = "optConvertNewAttachmentToPdfNothing"
        Me.optConvertNewAttachmentToPdfNothing.Size = New System.Drawing.Size(77, 17)
        Me.optConvertNewAttachmentToPdfNothing.TabIndex = 3
        Me.optConvertNewAttachmentToPdfNothing.TabStop = True
        Me.optConvertNewAttachmentToPdfNothing.Text = "Do nothing"
        Me.optConvertNewAttachmentToPdfNothing.UseVisualStyleBackColor = True
        '
        'optConvertNewAttachmentToPdfPrompt
        '
        Me.optConvertNewAttachmentToPdfPrompt.AutoSize = True
        Me.optConvertNewAttachmentToPdfPrompt.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optConvertNewAttachmentToPdfPrompt.Location = New System.Drawing.Point(26, 54)
        Me.optConvertNewAttachmentToPdfPrompt.Name = "optConvertNewAttachmentToPdfPrompt"
        Me.optConvertNewAttachmentToPdfPrompt.Size = New System.Drawing.Size(172, 17)
        Me.optConvertNewAttachmentToPdfPrompt.TabIndex = 2
        Me.optConvertNewAttachmentToPdfPrompt.TabStop = True
        Me.optConvertNewAttachmentToPdfPrompt.Text = "Prompt me for PDF Conversion"
        Me.optConvertNewAttachmentToPdfPrompt.UseVisualStyleBackColor = True
        '
        'optConvertNewAttachmentToPdfAuto
        '
        Me.optConvertNewAttachmentToPdfAuto.AutoSize = True
        Me.optConvertNewAttachmentToPdfAuto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optConvertNewAttachmentToPdfAuto.Location = New System.Drawing.Point(26, 31)
        Me.optConvertNewAttachmentToPdfAuto.Name = "optConvertNewAttachmentToPdfAuto"
        Me.optConvertNewAttachmentToPdfAuto.Size = New System.Drawing.Size(223, 17)
        Me.optConvertNewAttachmentToPdfAuto.TabIndex = 1
        Me.optConvertNewAttachmentToPdfAuto.TabStop = True
        Me.optConvertNewAttachmentToPdfAuto.Text = "Convert attachment to PDF automatically"
        Me.optConvertNewAttachmentToPdfAuto.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.optMsgSaveAsPdfPortfolio)
        Me.GroupBox3.Controls.Add(Me.optMsgPrompt)
        Me.GroupBox3.Controls.Add(Me.optMsgIgnoreAttachments)
        Me.GroupBox3.Controls.Add(Me.optMsgOnePDF)
        Me.GroupBox3.Controls.Add(Me.optMsgOwnPDFs)
        Me.GroupBox3.Controls.Add(Me.chkConvertMsgToPdf)
        Me.GroupBox3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(26, 113)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(389, 162)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "GroupBox3"
        '
        'optMsgSaveAsPdfPortfolio
        '
        Me.optMsgSaveAsPdfPortfolio.AutoSize = True
        Me.optMsgSaveAsPdfPortfolio.Location = New System.Drawing.Point(20, 23)
        Me.optMsgSaveAsPdfPortfolio.Name = "optMsgSaveAsPdfPortfolio"
        Me.optMsgSaveAsPdfPortfolio.Size = New System.Drawing.Size(245, 17)
        Me.optMsgSaveAsPdfPortfolio.TabIndex = 1
        Me.optMsgSaveAsPdfPortfolio.TabStop = True
        Me.optMsgSaveAsPdfPortfolio.Text = "Save as PDF With Original Attachments Inside"
        Me.optMsgSaveAsPdfPortfolio.UseVisualStyleBackColor = True
        '
        'optMsgPrompt
        '
        Me.optMsgPrompt.AutoSize = True
        Me.optMsgPrompt.Location = New System.Drawing.Point(20, 115)
        Me.optMsgPrompt.Name = "optMsgPrompt"
        Me.optMsgPrompt.Size = New System.Drawing.Size(161, 17)
        Me.optMsgPrompt.TabIndex = 5
        Me.optMsgPrompt.TabStop = True
        Me.optMsgPrompt.Text = "Prompt me the above choice"
        Me.optMsgPrompt.UseVisualStyleBackColor = True
        '
        'optMsgIgnoreAttachments
        '
        Me.optMsgIgnoreAttachments.AutoSize = True
        Me.optMsgIgnoreAttachments.Location = New System.Drawing.Point(20, 92)
        Me.optMsgIgnoreAttachments.Name = "optMsgIgnoreAttachments"
        Me.optMsgIgnoreAttachments.Size = New System.Drawing.Size(121, 17)
        Me.optMsgIgnoreAttachments.TabIndex = 4
        Me.optMsgIgnoreAttachments.TabStop = True
        Me.optMsgIgnoreAttachments.Text = "Ignore Attachments"
        Me.optMsgIgnoreAttachments.UseVisualStyleBackColor = True
        '
        'optMsgOnePDF
        '
        Me.optMsgOnePDF.AutoSize = True
        Me.optMsgOnePDF.Location = New System.Drawing.Point(20, 69)
        Me.optMsgOnePDF.Name = "optMsgOnePDF"
        Me.optMsgOnePDF.Size = New System.Drawing.Size(284, 17)
        Me.optMsgOnePDF.TabIndex = 3
        Me.optMsgOnePDF.TabStop = True
        Me.optMsgOnePDF.Text = "Save and Combine Email and Attachments to One PDF"
        Me.optMsgOnePDF.UseVisualStyleBackColor = True
        '
        'optMsgOwnPDFs
        '
        Me.optMsgOwnPDFs.AutoSize = True
        Me.optMsgOwnPDFs.Location = New System.Drawing.Point(20, 46)
        Me.optMsgOwnPDFs.Name = "optMsgOwnPDFs"
        Me.optMsgOwnPDFs.Size = New System.Drawing.Size(299, 17)
        Me.optMsgOwnPDFs.TabIndex = 2
        Me.optMsgOwnPDFs.TabStop = True
        Me.optMsgOwnPDFs.Text = "Save as PDF with Original Attachments as Separate PDFs"
        Me.optMsgOwnPDFs.UseVisualStyleBackColor = True
        '
        'chkConvertMsgToPdf
        '
        Me.chkConvertMsgToPdf.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.chkConvertMsgToPdf.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkConvertMsgToPdf.Location = New System.Drawing.Point(0, 0)
        Me.chkConvertMsgToPdf.Name = "chkConvertMsgToPdf"
        Me.chkConvertMsgToPdf.Padding = New System.Windows.Forms.Padding(3, 1, 0, 0)
        Me.chkConvertMsgToPdf.Size = New System.Drawing.Size(389, 17)
        Me.chkConvertMsgToPdf.TabIndex = 0
        Me.chkConvertMsgToPdf.Text = "Convert MSG and EML to PDF"
        Me.chkConvertMsgToPdf.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optZipPrompt)
        Me.GroupBox1.Controls.Add(Me.optZipOnePDF)
        Me.GroupBox1.Controls.Add(Me.optZipOwnPDFs)
        Me.GroupBox1.Controls.Add(Me.chkConvertZipToPdf)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(26, 293)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(389, 123)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        '
        'optZipPrompt
        '
        Me.optZipPrompt.AutoSize = True
        Me.optZipPrompt.Location = New System.Drawing.Point(20, 78)
        Me.optZipPrompt.Name = "optZipPrompt"
        Me.optZipPrompt.Size = New System.Drawing.Size(161, 17)
        Me.optZipPrompt.TabIndex = 3
        Me.optZipPrompt.TabStop = True
        Me.optZipPrompt.Text = "Prompt me the above choice"
        Me.optZipPrompt.UseVisualStyleBackColor = True
        '
        'optZipOnePDF
        '
        Me.optZipOnePDF.AutoSize = True
        Me.optZipOnePDF.Location = New System.Drawing.Point(20, 55)
        Me.optZipOnePDF.Name = "optZipOnePDF"
        Me.optZipOnePDF.Size = New System.Drawing.Size(163, 17)
        Me.optZipOnePDF.TabIndex = 2
        Me.optZipOnePDF.TabStop = True
        Me.optZipOnePDF.Text = "Combine All into One PDF file"
        Me.optZipOnePDF.UseVisualStyleBackColor = True
        '
        'optZipOwnPDFs
        '
        Me.optZipOwnPDFs.AutoSize = True
        Me.optZipOwnPDFs.Location = New System.Drawing.Point(20, 32)
        Me.optZipOwnPDFs.Name = "optZipOwnPDFs"
        Me.optZipOwnPDFs.Size = New System.Drawing.Size(170, 17)
        Me.optZipOwnPDFs.TabIndex = 1
        Me.optZipOwnPDFs.TabStop = True
        Me.optZipOwnPDFs.Text = "Convert Files to Own PDF files"
        Me.optZipOwnPDFs.UseVisualStyleBackColor = True
        '
        'chkConvertZipToPdf
        '
        Me.chkConvertZipToPdf.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.chkConvertZipToPdf.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkConvertZipToPdf.Location = New System.Drawing.Point(0, 0)
        Me.chkConvertZipToPdf.Name = "chkConvertZipToPdf"
        Me.chkConvertZipToPdf.Padding = New System.Windows.Forms.Padding(3, 1, 0, 0)
        Me.chkConvertZipToPdf.Size = New System.Drawing.Size(389, 17)
        Me.chkConvertZipToPdf.TabIndex = 0
        Me.chkConvertZipToPdf.Text = "Convert ZIP to PDF"
        Me.chkConvertZipToPdf.UseVisualStyleBackColor = False
        '
        'tpNaming
        '
        Me.tpNaming.BackColor = System.Drawing.Color.Transparent
        Me.tpNaming.Controls.Add(Me.chkPrefixReceivedTimeInBookmarkEntry)
        Me.tpNaming.Controls.Add(Me.GroupBox15)
        Me.tpNaming.Controls.Add(Me.GroupBox13)
        Me.tpNaming.Controls.Add(Me.GroupBox12)
        Me.tpNaming.Controls.Add(Me.GroupBox11)
        Me.tpNaming.ImageKey = "naming"
        Me.tpNaming.Location = New System.Drawing.Point(8, 4)
        Me.tpNaming.Name = "tpNaming"
        Me.tpNaming.Size = New System.Drawing.Size(708, 478)
        Me.tpNaming.TabIndex = 2
        Me.tpNaming.Text = "Naming && Automation"
        Me.tpNaming.UseVisualStyleBackColor = True
        '
        'chkPrefixReceivedTimeInBookmarkEntry
        '
        Me.chkPrefixReceivedTimeInBookmarkEntry.AutoSize = True
        Me.chkPrefixReceivedTimeInBookmarkEntry.Location = New System.Drawing.Point(12, 363)
        Me.chkPrefixReceivedTimeInBookmarkEntry.Name = "chkPrefixReceivedTimeInBookmarkEntry"
        Me.chkPrefixReceivedTimeInBookmarkEntry.Size = New System.Drawing.Size(499, 17)
        Me.chkPrefixReceivedTimeInBookmarkEntry.TabIndex = 4
        Me.chkPrefixReceivedTimeInBookmarkEntry.Text = "Prefix 'Received Time' in the bookmark name of the emails when merging multiple e" &
    "mails to one PDF"
        Me.chkPrefixReceivedTimeInBookmarkEntry.UseVisualStyleBackColor = True
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.lblDateFormatToUse)
        Me.GroupBox15.Controls.Add(Me.cboDateFormat)
        Me.GroupBox15.Location = New System.Drawing.Point(9, 288)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(690, 58)
        Me.GroupBox15.TabIndex = 3
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Date Format to use on output file"
        '
        'lblDateFormatToUse
        '
        Me.lblDateFormatToUse.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblDateFormatToUse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateFormatToUse.Location = New System.Drawing.Point(0, -1)
        Me.lblDateFormatToUse.Name = "lblDateFormatToUse"
        Me.lblDateFormatToUse.Size = New System.Drawing.Size(690, 17)
        Me.lblDateFormatToUse.TabIndex = 0
        Me.lblDateFormatToUse.Text = "Date Format to use on output file"
        Me.lblDateFormatToUse.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboDateFormat
        '
        Me.cboDateFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDateFormat.FormattingEnabled = True
        Me.cboDateFormat.Location = New System.Drawing.Point(9, 25)
        Me.cboDateFormat.Name = "cboDateFormat"
        Me.cboDateFormat.Size = New System.Drawing.Size(206, 21)
        Me.cboDateFormat.TabIndex = 1
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.cboAppointment1)
        Me.GroupBox13.Controls.Add(Me.lblAppointment1)
        Me.GroupBox13.Controls.Add(Me.lblSepAppointment1)
        Me.GroupBox13.Controls.Add(Me.cboAppointment5)
        Me.GroupBox13.Controls.Add(Me.lblAppointment2)
        Me.GroupBox13.Controls.Add(Me.cboSeparatorAppointment4)
        Me.GroupBox13.Controls.Add(Me.lblSepAppointment2)
        Me.GroupBox13.Controls.Add(Me.lblAppointment5)
        Me.GroupBox13.Controls.Add(Me.lblAppointment3)
        Me.GroupBox13.Controls.Add(Me.lblSepAppointment4)
        Me.GroupBox13.Controls.Add(Me.cboSeparatorAppointment)
        Me.GroupBox13.Controls.Add(Me.cboAppointment4)
        Me.GroupBox13.Controls.Add(Me.cboAppointment2)
        Me.GroupBox13.Controls.Add(Me.cboSeparatorAppointment3)
        Me.GroupBox13.Controls.Add(Me.cboSeparatorAppointment2)
        Me.GroupBox13.Controls.Add(Me.lblAppointment4)
        Me.GroupBox13.Controls.Add(Me.cboAppointment3)
        Me.GroupBox13.Controls.Add(Me.lblSepAppointment3)
        Me.GroupBox13.Controls.Add(Me.lblForOutlookAppointmentItem)
        Me.GroupBox13.Location = New System.Drawing.Point(474, 9)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(225, 270)
        Me.GroupBox13.TabIndex = 2
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "For Outlook Appointment Item"
        '
        'cboAppointment1
        '
        Me.cboAppointment1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAppointment1.FormattingEnabled = True
        Me.cboAppointment1.Location = New System.Drawing.Point(87, 24)
        Me.cboAppointment1.Name = "cboAppointment1"
        Me.cboAppointment1.Size = New System.Drawing.Size(127, 21)
        Me.cboAppointment1.TabIndex = 2
        '
        'lblAppointment1
        '
        Me.lblAppointment1.AutoSize = True
        Me.lblAppointment1.Location = New System.Drawing.Point(13, 23)
        Me.lblAppointment1.Name = "lblAppointment1"
        Me.lblAppointment1.Size = New System.Drawing.Size(45, 13)
        Me.lblAppointment1.TabIndex = 1
        Me.lblAppointment1.Text = "1st part"
        '
        'lblSepAppointment1
        '
        Me.lblSepAppointment1.AutoSize = True
        Me.lblSepAppointment1.Location = New System.Drawing.Point(26, 55)
        Me.lblSepAppointment1.Name = "lblSepAppointment1"
        Me.lblSepAppointment1.Size = New System.Drawing.Size(55, 13)
        Me.lblSepAppointment1.TabIndex = 3
        Me.lblSepAppointment1.Text = "Separator"
        '
        'cboAppointment5
        '
        Me.cboAppointment5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAppointment5.FormattingEnabled = True
        Me.cboAppointment5.Location = New System.Drawing.Point(87, 241)
        Me.cboAppointment5.Name = "cboAppointment5"
        Me.cboAppointment5.Size = New System.Drawing.Size(127, 21)
        Me.cboAppointment5.TabIndex = 18
        '
        'lblAppointment2
        '
        Me.lblAppointment2.AutoSize = True
        Me.lblAppointment2.Location = New System.Drawing.Point(10, 83)
        Me.lblAppointment2.Name = "lblAppointment2"
        Me.lblAppointment2.Size = New System.Drawing.Size(48, 13)
        Me.lblAppointment2.TabIndex = 5
        Me.lblAppointment2.Text = "2nd part"
        '
        'cboSeparatorAppointment4
        '
        Me.cboSeparatorAppointment4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeparatorAppointment4.FormattingEnabled = True
        Me.cboSeparatorAppointment4.Location = New System.Drawing.Point(87, 214)
        Me.cboSeparatorAppointment4.Name = "cboSeparatorAppointment4"
        Me.cboSeparatorAppointment4.Size = New System.Drawing.Size(127, 21)
        Me.cboSeparatorAppointment4.TabIndex = 16
        '
        'lblSepAppointment2
        '
        Me.lblSepAppointment2.AutoSize = True
        Me.lblSepAppointment2.Location = New System.Drawing.Point(26, 107)
        Me.lblSepAppointment2.Name = "lblSepAppointment2"
        Me.lblSepAppointment2.Size = New System.Drawing.Size(55, 13)
        Me.lblSepAppointment2.TabIndex = 7
        Me.lblSepAppointment2.Text = "Separator"
        '
        'lblAppointment5
        '
        Me.lblAppointment5.AutoSize = True
        Me.lblAppointment5.Location = New System.Drawing.Point(10, 240)
        Me.lblAppointment5.Name = "lblAppointment5"
        Me.lblAppointment5.Size = New System.Drawing.Size(46, 13)
        Me.lblAppointment5.TabIndex = 17
        Me.lblAppointment5.Text = "5th part"
        '
        'lblAppointment3
        '
        Me.lblAppointment3.AutoSize = True
        Me.lblAppointment3.Location = New System.Drawing.Point(10, 134)
        Me.lblAppointment3.Name = "lblAppointment3"
        Me.lblAppointment3.Size = New System.Drawing.Size(46, 13)
        Me.lblAppointment3.TabIndex = 9
        Me.lblAppointment3.Text = "3rd part"
        '
        'lblSepAppointment4
        '
        Me.lblSepAppointment4.AutoSize = True
        Me.lblSepAppointment4.Location = New System.Drawing.Point(26, 213)
        Me.lblSepAppointment4.Name = "lblSepAppointment4"
        Me.lblSepAppointment4.Size = New System.Drawing.Size(55, 13)
        Me.lblSepAppointment4.TabIndex = 15
        Me.lblSepAppointment4.Text = "Separator"
        '
        'cboSeparatorAppointment
        '
        Me.cboSeparatorAppointment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeparatorAppointment.FormattingEnabled = True
        Me.cboSeparatorAppointment.Location = New System.Drawing.Point(87, 51)
        Me.cboSeparatorAppointment.Name = "cboSeparatorAppointment"
        Me.cboSeparatorAppointment.Size = New System.Drawing.Size(127, 21)
        Me.cboSeparatorAppointment.TabIndex = 4
        '
        'cboAppointment4
        '
        Me.cboAppointment4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAppointment4.FormattingEnabled = True
        Me.cboAppointment4.Location = New System.Drawing.Point(87, 187)
        Me.cboAppointment4.Name = "cboAppointment4"
        Me.cboAppointment4.Size = New System.Drawing.Size(127, 21)
        Me.cboAppointment4.TabIndex = 14
        '
        'cboAppointment2
        '
        Me.cboAppointment2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAppointment2.FormattingEnabled = True
        Me.cboAppointment2.Location = New System.Drawing.Point(87, 79)
        Me.cboAppointment2.Name = "cboAppointment2"
        Me.cboAppointment2.Size = New System.Drawing.Size(127, 21)
        Me.cboAppointment2.TabIndex = 6
        '
        'cboSeparatorAppointment3
        '
        Me.cboSeparatorAppointment3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeparatorAppointment3.FormattingEnabled = True
        Me.cboSeparatorAppointment3.Location = New System.Drawing.Point(87, 160)
        Me.cboSeparatorAppointment3.Name = "cboSeparatorAppointment3"
        Me.cboSeparatorAppointment3.Size = New System.Drawing.Size(127, 21)
        Me.cboSeparatorAppointment3.TabIndex = 12
        '
        'cboSeparatorAppointment2
        '
        Me.cboSeparatorAppointment2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeparatorAppointment2.FormattingEnabled = True
        Me.cboSeparatorAppointment2.Location = New System.Drawing.Point(87, 106)
        Me.cboSeparatorAppointment2.Name = "cboSeparatorAppointment2"
        Me.cboSeparatorAppointment2.Size = New System.Drawing.Size(127, 21)
        Me.cboSeparatorAppointment2.TabIndex = 8
        '
        'lblAppointment4
        '
        Me.lblAppointment4.AutoSize = True
        Me.lblAppointment4.Location = New System.Drawing.Point(10, 186)
        Me.lblAppointment4.Name = "lblAppointment4"
        Me.lblAppointment4.Size = New System.Drawing.Size(46, 13)
        Me.lblAppointment4.TabIndex = 13
        Me.lblAppointment4.Text = "4th part"
        '
        'cboAppointment3
        '
        Me.cboAppointment3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAppointment3.FormattingEnabled = True
        Me.cboAppointment3.Location = New System.Drawing.Point(87, 133)
        Me.cboAppointment3.Name = "cboAppointment3"
        Me.cboAppointment3.Size = New System.Drawing.Size(127, 21)
        Me.cboAppointment3.TabIndex = 10
        '
        'lblSepAppointment3
        '
        Me.lblSepAppointment3.AutoSize = True
        Me.lblSepAppointment3.Location = New System.Drawing.Point(26, 159)
        Me.lblSepAppointment3.Name = "lblSepAppointment3"
        Me.lblSepAppointment3.Size = New System.Drawing.Size(55, 13)
        Me.lblSepAppointment3.TabIndex = 11
        Me.lblSepAppointment3.Text = "Separator"
        '
        'lblForOutlookAppointmentItem
        '
        Me.lblForOutlookAppointmentItem.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblForOutlookAppointmentItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForOutlookAppointmentItem.Location = New System.Drawing.Point(0, 0)
        Me.lblForOutlookAppointmentItem.Name = "lblForOutlookAppointmentItem"
        Me.lblForOutlookAppointmentItem.Size = New System.Drawing.Size(225, 17)
        Me.lblForOutlookAppointmentItem.TabIndex = 0
        Me.lblForOutlookAppointmentItem.Text = "For Outlook Appointment Item"
        Me.lblForOutlookAppointmentItem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.cboTask1)
        Me.GroupBox12.Controls.Add(Me.cboSeparatorTask)
        Me.GroupBox12.Controls.Add(Me.cboTask5)
        Me.GroupBox12.Controls.Add(Me.cboTask2)
        Me.GroupBox12.Controls.Add(Me.cboSeparatorTask4)
        Me.GroupBox12.Controls.Add(Me.lblTask1)
        Me.GroupBox12.Controls.Add(Me.lblTask5)
        Me.GroupBox12.Controls.Add(Me.lblSepTask1)
        Me.GroupBox12.Controls.Add(Me.lblSepTask4)
        Me.GroupBox12.Controls.Add(Me.lblTask2)
        Me.GroupBox12.Controls.Add(Me.cboTask4)
        Me.GroupBox12.Controls.Add(Me.cboSeparatorTask2)
        Me.GroupBox12.Controls.Add(Me.cboSeparatorTask3)
        Me.GroupBox12.Controls.Add(Me.cboTask3)
        Me.GroupBox12.Controls.Add(Me.lblTask4)
        Me.GroupBox12.Controls.Add(Me.lblSepTask2)
        Me.GroupBox12.Controls.Add(Me.lblSepTask3)
        Me.GroupBox12.Controls.Add(Me.lblTask3)
        Me.GroupBox12.Controls.Add(Me.lblForOutlookTaskItem)
        Me.GroupBox12.Location = New System.Drawing.Point(242, 9)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(224, 270)
        Me.GroupBox12.TabIndex = 1
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "For Outlook Task Item"
        '
        'cboTask1
        '
        Me.cboTask1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTask1.FormattingEnabled = True
        Me.cboTask1.Location = New System.Drawing.Point(86, 20)
        Me.cboTask1.Name = "cboTask1"
        Me.cboTask1.Size = New System.Drawing.Size(127, 21)
        Me.cboTask1.TabIndex = 2
        '
        'cboSeparatorTask
        '
        Me.cboSeparatorTask.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeparatorTask.FormattingEnabled = True
        Me.cboSeparatorTask.Location = New System.Drawing.Point(86, 49)
        Me.cboSeparatorTask.Name = "cboSeparatorTask"
        Me.cboSeparatorTask.Size = New System.Drawing.Size(127, 21)
        Me.cboSeparatorTask.TabIndex = 4
        '
        'cboTask5
        '
        Me.cboTask5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTask5.FormattingEnabled = True
        Me.cboTask5.Location = New System.Drawing.Point(86, 239)
        Me.cboTask5.Name = "cboTask5"
        Me.cboTask5.Size = New System.Drawing.Size(127, 21)
        Me.cboTask5.TabIndex = 18
        '
        'cboTask2
        '
        Me.cboTask2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTask2.FormattingEnabled = True
        Me.cboTask2.Location = New System.Drawing.Point(86, 77)
        Me.cboTask2.Name = "cboTask2"
        Me.cboTask2.Size = New System.Drawing.Size(127, 21)
        Me.cboTask2.TabIndex = 6
        '
        'cboSeparatorTask4
        '
        Me.cboSeparatorTask4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeparatorTask4.FormattingEnabled = True
        Me.cboSeparatorTask4.Location = New System.Drawing.Point(86, 212)
        Me.cboSeparatorTask4.Name = "cboSeparatorTask4"
        Me.cboSeparatorTask4.Size = New System.Drawing.Size(127, 21)
        Me.cboSeparatorTask4.TabIndex = 16
        '
        'lblTask1
        '
        Me.lblTask1.AutoSize = True
        Me.lblTask1.Location = New System.Drawing.Point(10, 23)
        Me.lblTask1.Name = "lblTask1"
        Me.lblTask1.Size = New System.Drawing.Size(45, 13)
        Me.lblTask1.TabIndex = 1
        Me.lblTask1.Text = "1st part"
        '
        'lblTask5
        '
        Me.lblTask5.AutoSize = True
        Me.lblTask5.Location = New System.Drawing.Point(7, 242)
        Me.lblTask5.Name = "lblTask5"
        Me.lblTask5.Size = New System.Drawing.Size(46, 13)
        Me.lblTask5.TabIndex = 17
        Me.lblTask5.Text = "5th part"
        '
        'lblSepTask1
        '
        Me.lblSepTask1.AutoSize = True
        Me.lblSepTask1.Location = New System.Drawing.Point(25, 52)
        Me.lblSepTask1.Name = "lblSepTask1"
        Me.lblSepTask1.Size = New System.Drawing.Size(55, 13)
        Me.lblSepTask1.TabIndex = 3
        Me.lblSepTask1.Text = "Separator"
        '
        'lblSepTask4
        '
        Me.lblSepTask4.AutoSize = True
        Me.lblSepTask4.Location = New System.Drawing.Point(25, 215)
        Me.lblSepTask4.Name = "lblSepTask4"
        Me.lblSepTask4.Size = New System.Drawing.Size(55, 13)
        Me.lblSepTask4.TabIndex = 15
        Me.lblSepTask4.Text = "Separator"
        '
        'lblTask2
        '
        Me.lblTask2.AutoSize = True
        Me.lblTask2.Location = New System.Drawing.Point(7, 80)
        Me.lblTask2.Name = "lblTask2"
        Me.lblTask2.Size = New System.Drawing.Size(48, 13)
        Me.lblTask2.TabIndex = 5
        Me.lblTask2.Text = "2nd part"
        '
        'cboTask4
        '
        Me.cboTask4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTask4.FormattingEnabled = True
        Me.cboTask4.Location = New System.Drawing.Point(86, 185)
        Me.cboTask4.Name = "cboTask4"
        Me.cboTask4.Size = New System.Drawing.Size(127, 21)
        Me.cboTask4.TabIndex = 14
        '
        'cboSeparatorTask2
        '
        Me.cboSeparatorTask2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeparatorTask2.FormattingEnabled = True
        Me.cboSeparatorTask2.Location = New System.Drawing.Point(86, 104)
        Me.cboSeparatorTask2.Name = "cboSeparatorTask2"
        Me.cboSeparatorTask2.Size = New System.Drawing.Size(127, 21)
        Me.cboSeparatorTask2.TabIndex = 8
        '
        'cboSeparatorTask3
        '
        Me.cboSeparatorTask3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeparatorTask3.FormattingEnabled = True
        Me.cboSeparatorTask3.Location = New System.Drawing.Point(86, 158)
        Me.cboSeparatorTask3.Name = "cboSeparatorTask3"
        Me.cboSeparatorTask3.Size = New System.Drawing.Size(127, 21)
        Me.cboSeparatorTask3.TabIndex = 12
        '
        'cboTask3
        '
        Me.cboTask3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTask3.FormattingEnabled = True
        Me.cboTask3.Location = New System.Drawing.Point(86, 131)
        Me.cboTask3.Name = "cboTask3"
        Me.cboTask3.Size = New System.Drawing.Size(127, 21)
        Me.cboTask3.TabIndex = 10
        '
        'lblTask4
        '
        Me.lblTask4.AutoSize = True
        Me.lblTask4.Location = New System.Drawing.Point(7, 188)
        Me.lblTask4.Name = "lblTask4"
        Me.lblTask4.Size = New System.Drawing.Size(46, 13)
        Me.lblTask4.TabIndex = 13
        Me.lblTask4.Text = "4th part"
        '
        'lblSepTask2
        '
        Me.lblSepTask2.AutoSize = True
        Me.lblSepTask2.Location = New System.Drawing.Point(25, 107)
        Me.lblSepTask2.Name = "lblSepTask2"
        Me.lblSepTask2.Size = New System.Drawing.Size(55, 13)
        Me.lblSepTask2.TabIndex = 7
        Me.lblSepTask2.Text = "Separator"
        '
        'lblSepTask3
        '
        Me.lblSepTask3.AutoSize = True
        Me.lblSepTask3.Location = New System.Drawing.Point(25, 161)
        Me.lblSepTask3.Name = "lblSepTask3"
        Me.lblSepTask3.Size = New System.Drawing.Size(55, 13)
        Me.lblSepTask3.TabIndex = 11
        Me.lblSepTask3.Text = "Separator"
        '
        'lblTask3
        '
        Me.lblTask3.AutoSize = True
        Me.lblTask3.Location = New System.Drawing.Point(7, 134)
        Me.lblTask3.Name = "lblTask3"
        Me.lblTask3.Size = New System.Drawing.Size(46, 13)
        Me.lblTask3.TabIndex = 9
        Me.lblTask3.Text = "3rd part"
        '
        'lblForOutlookTaskItem
        '
        Me.lblForOutlookTaskItem.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblForOutlookTaskItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForOutlookTaskItem.Location = New System.Drawing.Point(0, 0)
        Me.lblForOutlookTaskItem.Name = "lblForOutlookTaskItem"
        Me.lblForOutlookTaskItem.Size = New System.Drawing.Size(224, 17)
        Me.lblForOutlookTaskItem.TabIndex = 0
        Me.lblForOutlookTaskItem.Text = "For Outlook Task Item"
        Me.lblForOutlookTaskItem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.cboMail1)
        Me.GroupBox11.Controls.Add(Me.lblMail1)
        Me.GroupBox11.Controls.Add(Me.lblSepMail1)
        Me.GroupBox11.Controls.Add(Me.lblMail2)
        Me.GroupBox11.Controls.Add(Me.lblSepMail2)
        Me.GroupBox11.Controls.Add(Me.lblMail3)
        Me.GroupBox11.Controls.Add(Me.cboSeparatorMail)
        Me.GroupBox11.Controls.Add(Me.cboMail2)
        Me.GroupBox11.Controls.Add(Me.cboSeparatorMail2)
        Me.GroupBox11.Controls.Add(Me.cboMail3)
        Me.GroupBox11.Controls.Add(Me.lblSepMail3)
        Me.GroupBox11.Controls.Add(Me.lblMail4)
        Me.GroupBox11.Controls.Add(Me.cboSeparatorMail3)
        Me.GroupBox11.Controls.Add(Me.cboMail4)
        Me.GroupBox11.Controls.Add(Me.lblSepMail4)
        Me.GroupBox11.Controls.Add(Me.lblMail5)
        Me.GroupBox11.Controls.Add(Me.cboSeparatorMail4)
        Me.GroupBox11.Controls.Add(Me.cboMail5)
        Me.GroupBox11.Controls.Add(Me.lblForOutlookMailItem)
        Me.GroupBox11.Location = New System.Drawing.Point(9, 9)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(224, 270)
        Me.GroupBox11.TabIndex = 0
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "For Outlook Mail Item"
        '
        'cboMail1
        '
        Me.cboMail1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMail1.FormattingEnabled = True
        Me.cboMail1.Location = New System.Drawing.Point(88, 21)
        Me.cboMail1.Name = "cboMail1"
        Me.cboMail1.Size = New System.Drawing.Size(127, 21)
        Me.cboMail1.TabIndex = 2
        '
        'lblMail1
        '
        Me.lblMail1.AutoSize = True
        Me.lblMail1.Location = New System.Drawing.Point(12, 24)
        Me.lblMail1.Name = "lblMail1"
        Me.lblMail1.Size = New System.Drawing.Size(45, 13)
        Me.lblMail1.TabIndex = 1
        Me.lblMail1.Text = "1st part"
        '
        'lblSepMail1
        '
        Me.lblSepMail1.AutoSize = True
        Me.lblSepMail1.Location = New System.Drawing.Point(27, 50)
        Me.lblSepMail1.Name = "lblSepMail1"
        Me.lblSepMail1.Size = New System.Drawing.Size(55, 13)
        Me.lblSepMail1.TabIndex = 3
        Me.lblSepMail1.Text = "Separator"
        '
        'lblMail2
        '
        Me.lblMail2.AutoSize = True
        Me.lblMail2.Location = New System.Drawing.Point(9, 82)
        Me.lblMail2.Name = "lblMail2"
        Me.lblMail2.Size = New System.Drawing.Size(48, 13)
        Me.lblMail2.TabIndex = 5
        Me.lblMail2.Text = "2nd part"
        '
        'lblSepMail2
        '
        Me.lblSepMail2.AutoSize = True
        Me.lblSepMail2.Location = New System.Drawing.Point(27, 106)
        Me.lblSepMail2.Name = "lblSepMail2"
        Me.lblSepMail2.Size = New System.Drawing.Size(55, 13)
        Me.lblSepMail2.TabIndex = 7
        Me.lblSepMail2.Text = "Separator"
        '
        'lblMail3
        '
        Me.lblMail3.AutoSize = True
        Me.lblMail3.Location = New System.Drawing.Point(9, 133)
        Me.lblMail3.Name = "lblMail3"
        Me.lblMail3.Size = New System.Drawing.Size(46, 13)
        Me.lblMail3.TabIndex = 9
        Me.lblMail3.Text = "3rd part"
        '
        'cboSeparatorMail
        '
        Me.cboSeparatorMail.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeparatorMail.FormattingEnabled = True
        Me.cboSeparatorMail.Location = New System.Drawing.Point(88, 48)
        Me.cboSeparatorMail.Name = "cboSeparatorMail"
        Me.cboSeparatorMail.Size = New System.Drawing.Size(127, 21)
        Me.cboSeparatorMail.TabIndex = 4
        '
        'cboMail2
        '
        Me.cboMail2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMail2.FormattingEnabled = True
        Me.cboMail2.Location = New System.Drawing.Point(88, 75)
        Me.cboMail2.Name = "cboMail2"
        Me.cboMail2.Size = New System.Drawing.Size(127, 21)
        Me.cboMail2.TabIndex = 6
        '
        'cboSeparatorMail2
        '
        Me.cboSeparatorMail2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeparatorMail2.FormattingEnabled = True
        Me.cboSeparatorMail2.Location = New System.Drawing.Point(88, 103)
        Me.cboSeparatorMail2.Name = "cboSeparatorMail2"
        Me.cboSeparatorMail2.Size = New System.Drawing.Size(127, 21)
        Me.cboSeparatorMail2.TabIndex = 8
        '
        'cboMail3
        '
        Me.cboMail3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMail3.FormattingEnabled = True
        Me.cboMail3.Location = New System.Drawing.Point(88, 130)
        Me.cboMail3.Name = "cboMail3"
        Me.cboMail3.Size = New System.Drawing.Size(127, 21)
        Me.cboMail3.TabIndex = 10
        '
        'lblSepMail3
        '
        Me.lblSepMail3.AutoSize = True
        Me.lblSepMail3.Location = New System.Drawing.Point(27, 162)
        Me.lblSepMail3.Name = "lblSepMail3"
        Me.lblSepMail3.Size = New System.Drawing.Size(55, 13)
        Me.lblSepMail3.TabIndex = 11
        Me.lblSepMail3.Text = "Separator"
        '
        'lblMail4
        '
        Me.lblMail4.AutoSize = True
        Me.lblMail4.Location = New System.Drawing.Point(9, 187)
        Me.lblMail4.Name = "lblMail4"
        Me.lblMail4.Size = New System.Drawing.Size(46, 13)
        Me.lblMail4.TabIndex = 13
        Me.lblMail4.Text = "4th part"
        '
        'cboSeparatorMail3
        '
        Me.cboSeparatorMail3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeparatorMail3.FormattingEnabled = True
        Me.cboSeparatorMail3.Location = New System.Drawing.Point(88, 157)
        Me.cboSeparatorMail3.Name = "cboSeparatorMail3"
        Me.cboSeparatorMail3.Size = New System.Drawing.Size(127, 21)
        Me.cboSeparatorMail3.TabIndex = 12
        '
        'cboMail4
        '
        Me.cboMail4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMail4.FormattingEnabled = True
        Me.cboMail4.Location = New System.Drawing.Point(88, 184)
        Me.cboMail4.Name = "cboMail4"
        Me.cboMail4.Size = New System.Drawing.Size(127, 21)
        Me.cboMail4.TabIndex = 14
        '
        'lblSepMail4
        '
        Me.lblSepMail4.AutoSize = True
        Me.lblSepMail4.Location = New System.Drawing.Point(27, 214)
        Me.lblSepMail4.Name = "lblSepMail4"
        Me.lblSepMail4.Size = New System.Drawing.Size(55, 13)
        Me.lblSepMail4.TabIndex = 15
        Me.lblSepMail4.Text = "Separator"
        '
        'lblMail5
        '
        Me.lblMail5.AutoSize = True
        Me.lblMail5.Location = New System.Drawing.Point(9, 241)
        Me.lblMail5.Name = "lblMail5"
        Me.lblMail5.Size = New System.Drawing.Size(46, 13)
        Me.lblMail5.TabIndex = 17
        Me.lblMail5.Text = "5th part"
        '
        'cboSeparatorMail4
        '
        Me.cboSeparatorMail4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeparatorMail4.FormattingEnabled = True
        Me.cboSeparatorMail4.Location = New System.Drawing.Point(88, 211)
        Me.cboSeparatorMail4.Name = "cboSeparatorMail4"
        Me.cboSeparatorMail4.Size = New System.Drawing.Size(127, 21)
        Me.cboSeparatorMail4.TabIndex = 16
        '
        'cboMail5
        '
        Me.cboMail5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMail5.FormattingEnabled = True
        Me.cboMail5.Location = New System.Drawing.Point(88, 238)
        Me.cboMail5.Name = "cboMail5"
        Me.cboMail5.Size = New System.Drawing.Size(127, 21)
        Me.cboMail5.TabIndex = 18
        '
        'lblForOutlookMailItem
        '
        Me.lblForOutlookMailItem.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblForOutlookMailItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForOutlookMailItem.Location = New System.Drawing.Point(0, 0)
        Me.lblForOutlookMailItem.Name = "lblForOutlookMailItem"
        Me.lblForOutlookMailItem.Size = New System.Drawing.Size(224, 17)
        Me.lblForOutlookMailItem.TabIndex = 0
        Me.lblForOutlookMailItem.Text = "For Outlook Mail Item"
        Me.lblForOutlookMailItem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tpEmbedPdf
        '
        Me.tpEmbedPdf.BackColor = System.Drawing.Color.Transparent
        Me.tpEmbedPdf.Controls.Add(Me.GroupBox20)
        Me.tpEmbedPdf.Controls.Add(Me.GroupBox10)
        Me.tpEmbedPdf.Controls.Add(Me.GroupBox9)
        Me.tpEmbedPdf.Controls.Add(Me.Panel2)
        Me.tpEmbedPdf.ImageKey = "Embed"
        Me.tpEmbedPdf.Location = New System.Drawing.Point(8, 4)
        Me.tpEmbedPdf.Name = "tpEmbedPdf"
        Me.tpEmbedPdf.Padding = New System.Windows.Forms.Padding(3)
        Me.tpEmbedPdf.Size = New System.Drawing.Size(708, 478)
        Me.tpEmbedPdf.TabIndex = 10
        Me.tpEmbedPdf.Text = "Embed as PDF"
        Me.tpEmbedPdf.UseVisualStyleBackColor = True
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.Label39)
        Me.GroupBox20.Controls.Add(Me.chkExcludeZipEmbed)
        Me.GroupBox20.Controls.Add(Me.chkExcludeMsgEmbed)
        Me.GroupBox20.Controls.Add(Me.chkExcludeEmlEmbed)
        Me.GroupBox20.Location = New System.Drawing.Point(258, 372)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(396, 100)
        Me.GroupBox20.TabIndex = 3
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "Flag the processed email item as"
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label39.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(0, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(433, 17)
        Me.Label39.TabIndex = 0
        Me.Label39.Text = "Composite attachment types when converting to PDF"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkExcludeZipEmbed
        '
        Me.chkExcludeZipEmbed.AutoSize = True
        Me.chkExcludeZipEmbed.Location = New System.Drawing.Point(9, 24)
        Me.chkExcludeZipEmbed.Name = "chkExcludeZipEmbed"
        Me.chkExcludeZipEmbed.Size = New System.Drawing.Size(161, 17)
        Me.chkExcludeZipEmbed.TabIndex = 1
        Me.chkExcludeZipEmbed.Text = "Exclude Compressed Zip File"
        Me.chkExcludeZipEmbed.UseVisualStyleBackColor = True
        '
        'chkExcludeMsgEmbed
        '
        Me.chkExcludeMsgEmbed.AutoSize = True
        Me.chkExcludeMsgEmbed.Location = New System.Drawing.Point(9, 47)
        Me.chkExcludeMsgEmbed.Name = "chkExcludeMsgEmbed"
        Me.chkExcludeMsgEmbed.Size = New System.Drawing.Size(133, 17)
        Me.chkExcludeMsgEmbed.TabIndex = 2
        Me.chkExcludeMsgEmbed.Text = "Exclude Email MSG File"
        Me.chkExcludeMsgEmbed.UseVisualStyleBackColor = True
        '
        'chkExcludeEmlEmbed
        '
        Me.chkExcludeEmlEmbed.AutoSize = True
        Me.chkExcludeEmlEmbed.Location = New System.Drawing.Point(9, 70)
        Me.chkExcludeEmlEmbed.Name = "chkExcludeEmlEmbed"
        Me.chkExcludeEmlEmbed.Size = New System.Drawing.Size(131, 17)
        Me.chkExcludeEmlEmbed.TabIndex = 3
        Me.chkExcludeEmlEmbed.Text = "Exclude Email EML File"
        Me.chkExcludeEmlEmbed.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Label29)
        Me.GroupBox10.Controls.Add(Me.Label28)
        Me.GroupBox10.Controls.Add(Me.Label25)
        Me.GroupBox10.Controls.Add(Me.optAdditionalActionPrompt)
        Me.GroupBox10.Controls.Add(Me.optAdditionalActionRemove)
        Me.GroupBox10.Controls.Add(Me.optAdditionalActionNone)
        Me.GroupBox10.Location = New System.Drawing.Point(9, 223)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(645, 143)
        Me.GroupBox10.TabIndex = 1
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Additional action on original attachments after embedding as PDF"
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Green
        Me.Label29.Location = New System.Drawing.Point(40, 88)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(334, 27)
        Me.Label29.TabIndex = 4
        Me.Label29.Text = "NOTE: If 2 or more emails are chosen, original attachments will be removed withou" &
    "t showing a prompt."
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Red
        Me.Label28.Location = New System.Drawing.Point(25, 120)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(377, 13)
        Me.Label28.TabIndex = 5
        Me.Label28.Text = "Warning! Attachments once removed from Email can't be undone."
        '
        'Label25
        '
        Me.Label25.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(0, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(645, 17)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "Additional action on original attachments after embedding as PDF"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'optAdditionalActionPrompt
        '
        Me.optAdditionalActionPrompt.AutoSize = True
        Me.optAdditionalActionPrompt.Location = New System.Drawing.Point(21, 68)
        Me.optAdditionalActionPrompt.Name = "optAdditionalActionPrompt"
        Me.optAdditionalActionPrompt.Size = New System.Drawing.Size(299, 17)
        Me.optAdditionalActionPrompt.TabIndex = 3
        Me.optAdditionalActionPrompt.TabStop = True
        Me.optAdditionalActionPrompt.Text = "Prompt me to remove the original attachments from Email"
        Me.optAdditionalActionPrompt.UseVisualStyleBackColor = True
        '
        'optAdditionalActionRemove
        '
        Me.optAdditionalActionRemove.AutoSize = True
        Me.optAdditionalActionRemove.Location = New System.Drawing.Point(21, 43)
        Me.optAdditionalActionRemove.Name = "optAdditionalActionRemove"
        Me.optAdditionalActionRemove.Size = New System.Drawing.Size(299, 17)
        Me.optAdditionalActionRemove.TabIndex = 2
        Me.optAdditionalActionRemove.TabStop = True
        Me.optAdditionalActionRemove.Text = "Automatically remove the original attachments from Email"
        Me.optAdditionalActionRemove.UseVisualStyleBackColor = True
        '
        'optAdditionalActionNone
        '
        Me.optAdditionalActionNone.AutoSize = True
        Me.optAdditionalActionNone.Location = New System.Drawing.Point(21, 20)
        Me.optAdditionalActionNone.Name = "optAdditionalActionNone"
        Me.optAdditionalActionNone.Size = New System.Drawing.Size(50, 17)
        Me.optAdditionalActionNone.TabIndex = 1
        Me.optAdditionalActionNone.TabStop = True
        Me.optAdditionalActionNone.Text = "None"
        Me.optAdditionalActionNone.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label27)
        Me.GroupBox9.Controls.Add(Me.optFlagMarked)
        Me.GroupBox9.Controls.Add(Me.optFlagNone)
        Me.GroupBox9.Controls.Add(Me.optFlagCompleted)
        Me.GroupBox9.Location = New System.Drawing.Point(9, 372)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(238, 100)
        Me.GroupBox9.TabIndex = 2
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Flag the processed email item as"
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(0, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(238, 17)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "Flag the processed email item as"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'optFlagMarked
        '
        Me.optFlagMarked.AutoSize = True
        Me.optFlagMarked.Location = New System.Drawing.Point(18, 75)
        Me.optFlagMarked.Name = "optFlagMarked"
        Me.optFlagMarked.Size = New System.Drawing.Size(60, 17)
        Me.optFlagMarked.TabIndex = 3
        Me.optFlagMarked.TabStop = True
        Me.optFlagMarked.Text = "Marked"
        Me.optFlagMarked.UseVisualStyleBackColor = True
        '
        'optFlagNone
        '
        Me.optFlagNone.AutoSize = True
        Me.optFlagNone.Location = New System.Drawing.Point(18, 29)
        Me.optFlagNone.Name = "optFlagNone"
        Me.optFlagNone.Size = New System.Drawing.Size(50, 17)
        Me.optFlagNone.TabIndex = 1
        Me.optFlagNone.TabStop = True
    End Sub

End Class
