Partial Class fSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fSettings))
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("PDF Output Choice", "pdf_setting")
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("PDF Quick Save", "pdfa.png")
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("PDF from Attachments", "attachments")
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("PDF in Composing Email", "compose")
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("PDF File Naming", "naming")
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("PDF Embedding to Email", "Embed")
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("PDF Watermark", "watermark")
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("PDF Security", "security")
        Dim ListViewItem9 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("PDF Bates Page Numbering", "automation")
        Dim ListViewItem10 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("PDF File Unique Identifier", "identifier")
        Dim ListViewItem11 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("PDF Compression", "compress")
        Dim ListViewItem12 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("PDF Digital Signature", "signature")
        Dim ListViewItem13 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("PDF Overwrite Policy", "pdfoutput")
        Dim ListViewItem14 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("PDF Fowarding", "forward")
        Dim ListViewItem15 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("PDF Automation", "pdf_automation")
        Dim ListViewItem16 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("PDF Batch Processing", "pdf-batch")
        Dim ListViewItem17 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Exempted Attachments", "exempted")
        Dim ListViewItem18 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Merging additional PDFs", "additional_pdf")
        Dim ListViewItem19 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("User Interface", "UI")
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSelectLang.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectLang.Location = New System.Drawing.Point(6, 26)
        Me.lblSelectLang.Name = "lblSelectLang"
        Me.lblSelectLang.Size = New System.Drawing.Size(503, 18)
        Me.lblSelectLang.TabIndex = 0
        Me.lblSelectLang.Text = "Select a Language"
        Me.lblSelectLang.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cboLangs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLangs.FormattingEnabled = True
        Me.cboLangs.Location = New System.Drawing.Point(9, 47)
        Me.cboLangs.Name = "cboLangs"
        Me.cboLangs.Size = New System.Drawing.Size(239, 21)
        Me.cboLangs.TabIndex = 1
        Me.lblRibbonRestartRequired.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRibbonRestartRequired.Location = New System.Drawing.Point(6, 71)
        Me.lblRibbonRestartRequired.Name = "lblRibbonRestartRequired"
        Me.lblRibbonRestartRequired.Size = New System.Drawing.Size(481, 51)
        Me.lblRibbonRestartRequired.TabIndex = 2
        Me.lblRibbonRestartRequired.Text = "Please note that changes in these ribbon settings would be applied only after Out" &
    "look restart"
        Me.lblRibbonRestartRequired.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkOpenOutputFile.AutoSize = True
        Me.chkOpenOutputFile.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkOpenOutputFile.Location = New System.Drawing.Point(12, 233)
        Me.chkOpenOutputFile.Name = "chkOpenOutputFile"
        Me.chkOpenOutputFile.Size = New System.Drawing.Size(378, 17)
        Me.chkOpenOutputFile.TabIndex = 5
        Me.chkOpenOutputFile.Text = "View the PDF Output file (Only when the export leads to a single PDF file)"
        Me.chkOpenOutputFile.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkOpenOutputFile.UseVisualStyleBackColor = True
        Me.chkHidePopupMessage.AutoSize = True
        Me.chkHidePopupMessage.Location = New System.Drawing.Point(12, 186)
        Me.chkHidePopupMessage.Name = "chkHidePopupMessage"
        Me.chkHidePopupMessage.Size = New System.Drawing.Size(191, 17)
        Me.chkHidePopupMessage.TabIndex = 3
        Me.chkHidePopupMessage.Text = "Hide pop-up confirmation message"
        Me.chkHidePopupMessage.UseVisualStyleBackColor = True
        Me.chkCheckNewVersion.AutoSize = True
        Me.chkCheckNewVersion.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkCheckNewVersion.Location = New System.Drawing.Point(12, 254)
        Me.chkCheckNewVersion.Name = "chkCheckNewVersion"
        Me.chkCheckNewVersion.Size = New System.Drawing.Size(523, 17)
        Me.chkCheckNewVersion.TabIndex = 6
        Me.chkCheckNewVersion.Text = "Auto-check of new version from www.peldenor.com and offer to install if a new" &
    " version is available"
        Me.chkCheckNewVersion.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkCheckNewVersion.UseVisualStyleBackColor = True
        Me.chkCheckNewVersion.Visible = False
        Me.chkOpenOutputFolder.AutoSize = True
        Me.chkOpenOutputFolder.Location = New System.Drawing.Point(12, 210)
        Me.chkOpenOutputFolder.Name = "chkOpenOutputFolder"
        Me.chkOpenOutputFolder.Size = New System.Drawing.Size(202, 17)
        Me.chkOpenOutputFolder.TabIndex = 4
        Me.chkOpenOutputFolder.Text = "Open output folder after PDF export"
        Me.chkOpenOutputFolder.UseVisualStyleBackColor = True
        Me.lblLearnPDFPortfolio.AutoSize = True
        Me.lblLearnPDFPortfolio.Location = New System.Drawing.Point(9, 517)
        Me.lblLearnPDFPortfolio.Name = "lblLearnPDFPortfolio"
        Me.lblLearnPDFPortfolio.Size = New System.Drawing.Size(157, 13)
        Me.lblLearnPDFPortfolio.TabIndex = 2
        Me.lblLearnPDFPortfolio.TabStop = True
        Me.lblLearnPDFPortfolio.Text = "Learn more about PDF Portfolio"
        Me.lblLearnPDFPortfolio.Visible = False
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSave.Location = New System.Drawing.Point(650, 526)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(132, 32)
        Me.cmdSave.TabIndex = 4
        Me.cmdSave.Text = "&Save"
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        Me.cmdExit.Location = New System.Drawing.Point(788, 526)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(132, 32)
        Me.cmdExit.TabIndex = 5
        Me.cmdExit.Text = "E&xit"
        Me.cmdExit.UseVisualStyleBackColor = True
        Me.lblLearnAttachmentTypes.AutoSize = True
        Me.lblLearnAttachmentTypes.Location = New System.Drawing.Point(9, 536)
        Me.lblLearnAttachmentTypes.Name = "lblLearnAttachmentTypes"
        Me.lblLearnAttachmentTypes.Size = New System.Drawing.Size(323, 13)
        Me.lblLearnAttachmentTypes.TabIndex = 3
        Me.lblLearnAttachmentTypes.TabStop = True
        Me.lblLearnAttachmentTypes.Text = "Learn more on attachment types supported for conversion to PDF"
        Me.lvMains.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lvMains.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lvMains.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvMains.FullRowSelect = True
        Me.lvMains.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvMains.HideSelection = False
        Me.lvMains.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7, ListViewItem8, ListViewItem9, ListViewItem10, ListViewItem11, ListViewItem12, ListViewItem13, ListViewItem14, ListViewItem15, ListViewItem16, ListViewItem17, ListViewItem18, ListViewItem19})
        Me.lvMains.Location = New System.Drawing.Point(6, 6)
        Me.lvMains.MultiSelect = False
        Me.lvMains.Name = "lvMains"
        Me.lvMains.Scrollable = False
        Me.lvMains.Size = New System.Drawing.Size(202, 486)
        Me.lvMains.SmallImageList = Me.il16
        Me.lvMains.TabIndex = 0
        Me.lvMains.UseCompatibleStateImageBehavior = False
        Me.lvMains.View = System.Windows.Forms.View.Details
        Me.ColumnHeader1.Text = ""
        Me.ColumnHeader1.Width = 197
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.Multiselect = True
        Me.chkByPass.AutoSize = True
        Me.chkByPass.Location = New System.Drawing.Point(17, 154)
        Me.chkByPass.Name = "chkByPass"
        Me.chkByPass.Size = New System.Drawing.Size(183, 17)
        Me.chkByPass.TabIndex = 8
        Me.chkByPass.Text = "Bypass already converted emails"
        Me.chkByPass.UseVisualStyleBackColor = True
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(928, 574)
        Me.Controls.Add(Me.lvMains)
        Me.Controls.Add(Me.lblLearnAttachmentTypes)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.lblLearnPDFPortfolio)
        Me.Controls.Add(Me.tabMains)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Output Settings"
        Me.tabMains.ResumeLayout(False)
        Me.tpPdfOutput.ResumeLayout(False)
        Me.gbPDFA.ResumeLayout(False)
        Me.gbPDFA.PerformLayout()
        Me.gbExcel.ResumeLayout(False)
        Me.gbExcel.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.gbHeader.ResumeLayout(False)
        Me.gbHeader.PerformLayout()
        Me.gbPageNumber.ResumeLayout(False)
        Me.gbPageNumber.PerformLayout()
        Me.gbPageSetup.ResumeLayout(False)
        Me.gbPageSetup.PerformLayout()
        Me.tpQuickExport.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox33.ResumeLayout(False)
        Me.GroupBox31.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAttachments.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.gbAttachmentsOutput.ResumeLayout(False)
        Me.gbAttachmentsOutput.PerformLayout()
        Me.tpCompose.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tpNaming.ResumeLayout(False)
        Me.tpNaming.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.tpEmbedPdf.ResumeLayout(False)
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.tpWatermark.ResumeLayout(False)
        Me.tpWatermark.PerformLayout()
        Me.GroupBox28.ResumeLayout(False)
        Me.tpSecurity.ResumeLayout(False)
        Me.tpSecurity.PerformLayout()
        Me.GroupBox26.ResumeLayout(False)
        Me.GroupBox25.ResumeLayout(False)
        Me.GroupBox25.PerformLayout()
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        Me.tpBates.ResumeLayout(False)
        Me.tpBates.PerformLayout()
        Me.GroupBox29.ResumeLayout(False)
        Me.tpUniqueIdentifier.ResumeLayout(False)
        Me.gbIdentifier.ResumeLayout(False)
        Me.gbIdentifier.PerformLayout()
        Me.gpCounter.ResumeLayout(False)
        Me.gpCounter.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox27.ResumeLayout(False)
        Me.GroupBox27.PerformLayout()
        Me.tpCompression.ResumeLayout(False)
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.tpSignature.ResumeLayout(False)
        Me.gbSignature.ResumeLayout(False)
        Me.gbSignature.PerformLayout()
        CType(Me.logoSignature, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpOverwrite.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.gbAppendExistingPDF.ResumeLayout(False)
        Me.gbAppendExistingPDF.PerformLayout()
        Me.tpForward.ResumeLayout(False)
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.tpAutomation.ResumeLayout(False)
        Me.GroupBox23.ResumeLayout(False)
        Me.GroupBox23.PerformLayout()
        Me.tpBatch.ResumeLayout(False)
        Me.GroupBox30.ResumeLayout(False)
        Me.GroupBox30.PerformLayout()
        Me.GroupBox32.ResumeLayout(False)
        Me.GroupBox32.PerformLayout()
        Me.panelBatchNumber.ResumeLayout(False)
        Me.panelBatchNumber.PerformLayout()
        Me.tpExemptedExtensions.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.tpAdditionalPDFs.ResumeLayout(False)
        Me.tpUI.ResumeLayout(False)
        Me.tpUI.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
