Partial Class fSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fSettings))
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tpAttachments = New System.Windows.Forms.TabPage()
        Me.gbPDFOptimization = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSmallerSize = New System.Windows.Forms.Label()
        Me.lblLargerSize = New System.Windows.Forms.Label()
        Me.optionPDFOptimizationSize = New System.Windows.Forms.RadioButton()
        Me.optionPDFOptimizationQuality = New System.Windows.Forms.RadioButton()
        Me.gbPageSetup = New System.Windows.Forms.GroupBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblOrientation = New System.Windows.Forms.Label()
        Me.optOrientationLandscape = New System.Windows.Forms.RadioButton()
        Me.optOrientationPortrait = New System.Windows.Forms.RadioButton()
        Me.cboPaperSize = New System.Windows.Forms.ComboBox()
        Me.lblPaperSize = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkOutputSubFolderEmailToo = New System.Windows.Forms.CheckBox()
        Me.chkEmbedPasswordProtectedPdfs = New System.Windows.Forms.CheckBox()
        Me.chkIncludeMarkup = New System.Windows.Forms.CheckBox()
        Me.chkEmbedAttachmentsInOriginalFormat = New System.Windows.Forms.CheckBox()
        Me.chkAddEmailBodyToIndividualPDFAttachment = New System.Windows.Forms.CheckBox()
        Me.chkAddBookmark = New System.Windows.Forms.CheckBox()
        Me.chkPDFACompliant = New System.Windows.Forms.CheckBox()
        Me.chkDiscardEmailAddresses = New System.Windows.Forms.CheckBox()
        Me.chkUseOriginalImageSize = New System.Windows.Forms.CheckBox()
        Me.chkIgnorePassword = New System.Windows.Forms.CheckBox()
        Me.chkOutputSubFolder = New System.Windows.Forms.CheckBox()
        Me.chkExcludeZIP = New System.Windows.Forms.CheckBox()
        Me.chkDiscardMessageHeaders = New System.Windows.Forms.CheckBox()
        Me.chkIgnoreStylesInAttachment = New System.Windows.Forms.CheckBox()
        Me.chkPDFGrayscale = New System.Windows.Forms.CheckBox()
        Me.chkExcludeMSG = New System.Windows.Forms.CheckBox()
        Me.chkEmailAtEnd = New System.Windows.Forms.CheckBox()
        Me.chkExcludeEML = New System.Windows.Forms.CheckBox()
        Me.gbHeader = New System.Windows.Forms.GroupBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.tbFooterCaption = New System.Windows.Forms.TextBox()
        Me.chkAddFooterCaption = New System.Windows.Forms.CheckBox()
        Me.chkAddPageNumber = New System.Windows.Forms.CheckBox()
        Me.gbPageNumber = New System.Windows.Forms.GroupBox()
        Me.optLeft = New System.Windows.Forms.RadioButton()
        Me.optRight = New System.Windows.Forms.RadioButton()
        Me.optBottom = New System.Windows.Forms.RadioButton()
        Me.optTop = New System.Windows.Forms.RadioButton()
        Me.tpNaming = New System.Windows.Forms.TabPage()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.lblDateFormatToUse = New System.Windows.Forms.Label()
        Me.cboDateFormat = New System.Windows.Forms.ComboBox()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.cboAttachment1 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboSeparatorAttachment = New System.Windows.Forms.ComboBox()
        Me.cboAttachment2 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboSeparatorAttachment2 = New System.Windows.Forms.ComboBox()
        Me.tbAttachmentName = New System.Windows.Forms.TextBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.cboAppointment1 = New System.Windows.Forms.ComboBox()
        Me.lblAppointment1 = New System.Windows.Forms.Label()
        Me.lblSepAppointment1 = New System.Windows.Forms.Label()
        Me.cboAppointment5 = New System.Windows.Forms.ComboBox()
        Me.lblAppointment2 = New System.Windows.Forms.Label()
        Me.cboSeparatorAppointment4 = New System.Windows.Forms.ComboBox()
        Me.lblSepAppointment2 = New System.Windows.Forms.Label()
        Me.lblAppointment5 = New System.Windows.Forms.Label()
        Me.lblAppointment3 = New System.Windows.Forms.Label()
        Me.lblSepAppointment4 = New System.Windows.Forms.Label()
        Me.cboSeparatorAppointment = New System.Windows.Forms.ComboBox()
        Me.cboAppointment4 = New System.Windows.Forms.ComboBox()
        Me.cboAppointment2 = New System.Windows.Forms.ComboBox()
        Me.cboSeparatorAppointment3 = New System.Windows.Forms.ComboBox()
        Me.cboSeparatorAppointment2 = New System.Windows.Forms.ComboBox()
        Me.lblAppointment4 = New System.Windows.Forms.Label()
        Me.cboAppointment3 = New System.Windows.Forms.ComboBox()
        Me.lblSepAppointment3 = New System.Windows.Forms.Label()
        Me.lblForOutlookAppointmentItem = New System.Windows.Forms.Label()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.cboTask1 = New System.Windows.Forms.ComboBox()
        Me.cboSeparatorTask = New System.Windows.Forms.ComboBox()
        Me.cboTask5 = New System.Windows.Forms.ComboBox()
        Me.cboTask2 = New System.Windows.Forms.ComboBox()
        Me.cboSeparatorTask4 = New System.Windows.Forms.ComboBox()
        Me.lblTask1 = New System.Windows.Forms.Label()
        Me.lblTask5 = New System.Windows.Forms.Label()
        Me.lblSepTask1 = New System.Windows.Forms.Label()
        Me.lblSepTask4 = New System.Windows.Forms.Label()
        Me.lblTask2 = New System.Windows.Forms.Label()
        Me.cboTask4 = New System.Windows.Forms.ComboBox()
        Me.cboSeparatorTask2 = New System.Windows.Forms.ComboBox()
        Me.cboSeparatorTask3 = New System.Windows.Forms.ComboBox()
        Me.cboTask3 = New System.Windows.Forms.ComboBox()
        Me.lblTask4 = New System.Windows.Forms.Label()
        Me.lblSepTask2 = New System.Windows.Forms.Label()
        Me.lblSepTask3 = New System.Windows.Forms.Label()
        Me.lblTask3 = New System.Windows.Forms.Label()
        Me.lblForOutlookTaskItem = New System.Windows.Forms.Label()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.cboMail1 = New System.Windows.Forms.ComboBox()
        Me.lblMail1 = New System.Windows.Forms.Label()
        Me.lblSepMail1 = New System.Windows.Forms.Label()
        Me.lblMail2 = New System.Windows.Forms.Label()
        Me.lblSepMail2 = New System.Windows.Forms.Label()
        Me.lblMail3 = New System.Windows.Forms.Label()
        Me.cboSeparatorMail = New System.Windows.Forms.ComboBox()
        Me.cboMail2 = New System.Windows.Forms.ComboBox()
        Me.cboSeparatorMail2 = New System.Windows.Forms.ComboBox()
        Me.cboMail3 = New System.Windows.Forms.ComboBox()
        Me.lblSepMail3 = New System.Windows.Forms.Label()
        Me.lblMail4 = New System.Windows.Forms.Label()
        Me.cboSeparatorMail3 = New System.Windows.Forms.ComboBox()
        Me.cboMail4 = New System.Windows.Forms.ComboBox()
        Me.lblSepMail4 = New System.Windows.Forms.Label()
        Me.lblMail5 = New System.Windows.Forms.Label()
        Me.cboSeparatorMail4 = New System.Windows.Forms.ComboBox()
        Me.cboMail5 = New System.Windows.Forms.ComboBox()
        Me.lblForOutlookMailItem = New System.Windows.Forms.Label()
        Me.tpExemptedExtensions = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.chkEmbedExemptedAttachmentsToPdf = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblDontProcessFollowingAttachments = New System.Windows.Forms.Label()
        Me.txtNewExtension = New System.Windows.Forms.TextBox()
        Me.lblEnterDotNote = New System.Windows.Forms.Label()
        Me.lbExtensions = New System.Windows.Forms.ListBox()
        Me.cmdRemoveExtensions = New System.Windows.Forms.Button()
        Me.cmdAddNewExtension = New System.Windows.Forms.Button()
        Me.tpWatermark = New System.Windows.Forms.TabPage()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cboTemplatesWatermark1 = New System.Windows.Forms.ComboBox()
        Me.cbRemoveWatermark = New System.Windows.Forms.Button()
        Me.il17 = New System.Windows.Forms.ImageList(Me.components)
        Me.cbNewWatermark = New System.Windows.Forms.Button()
        Me.cbEditWatermark = New System.Windows.Forms.Button()
        Me.lbTemplatesWatermark = New System.Windows.Forms.ListBox()
        Me.tpSecurity = New System.Windows.Forms.TabPage()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cboTemplatesSecurity1 = New System.Windows.Forms.ComboBox()
        Me.cbRemoveSecurity = New System.Windows.Forms.Button()
        Me.cbNewSecurity = New System.Windows.Forms.Button()
        Me.cbEditSecurity = New System.Windows.Forms.Button()
        Me.lbTemplatesSecurity = New System.Windows.Forms.ListBox()
        Me.tpBates = New System.Windows.Forms.TabPage()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cboTemplatesBates = New System.Windows.Forms.ComboBox()
        Me.cbDeleteBates = New System.Windows.Forms.Button()
        Me.cbNewBates = New System.Windows.Forms.Button()
        Me.cbEditBates = New System.Windows.Forms.Button()
        Me.lbTemplatesBates = New System.Windows.Forms.ListBox()
        Me.il16 = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.tabMain.SuspendLayout()
        Me.tpAttachments.SuspendLayout()
        Me.gbPDFOptimization.SuspendLayout()
        Me.gbPageSetup.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.gbHeader.SuspendLayout()
        Me.gbPageNumber.SuspendLayout()
        Me.tpNaming.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.tpExemptedExtensions.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.tpWatermark.SuspendLayout()
        Me.tpSecurity.SuspendLayout()
        Me.tpBates.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tpAttachments)
        Me.tabMain.Controls.Add(Me.tpNaming)
        Me.tabMain.Controls.Add(Me.tpExemptedExtensions)
        Me.tabMain.Controls.Add(Me.tpWatermark)
        Me.tabMain.Controls.Add(Me.tpSecurity)
        Me.tabMain.Controls.Add(Me.tpBates)
        Me.tabMain.ImageList = Me.il16
        Me.tabMain.Location = New System.Drawing.Point(5, 6)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(822, 471)
        Me.tabMain.TabIndex = 0
        '
        'tpAttachments
        '
        Me.tpAttachments.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tpAttachments.Controls.Add(Me.gbPDFOptimization)
        Me.tpAttachments.Controls.Add(Me.gbPageSetup)
        Me.tpAttachments.Controls.Add(Me.GroupBox4)
        Me.tpAttachments.Controls.Add(Me.gbHeader)
        Me.tpAttachments.ImageKey = "attachments"
        Me.tpAttachments.Location = New System.Drawing.Point(4, 23)
        Me.tpAttachments.Name = "tpAttachments"
        Me.tpAttachments.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAttachments.Size = New System.Drawing.Size(814, 444)
        Me.tpAttachments.TabIndex = 0
        Me.tpAttachments.Text = "PDF Options"
        '
        'gbPDFOptimization
        '
        Me.gbPDFOptimization.Controls.Add(Me.Label1)
        Me.gbPDFOptimization.Controls.Add(Me.lblSmallerSize)
        Me.gbPDFOptimization.Controls.Add(Me.lblLargerSize)
        Me.gbPDFOptimization.Controls.Add(Me.optionPDFOptimizationSize)
        Me.gbPDFOptimization.Controls.Add(Me.optionPDFOptimizationQuality)
        Me.gbPDFOptimization.Location = New System.Drawing.Point(400, 272)
        Me.gbPDFOptimization.Name = "gbPDFOptimization"
        Me.gbPDFOptimization.Size = New System.Drawing.Size(403, 129)
        Me.gbPDFOptimization.TabIndex = 3
        Me.gbPDFOptimization.TabStop = False
        Me.gbPDFOptimization.Text = "PDF Optimization"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(391, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "PDF Optimization"
        '
        'lblSmallerSize
        '
        Me.lblSmallerSize.AutoSize = True
        Me.lblSmallerSize.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSmallerSize.Location = New System.Drawing.Point(33, 100)
        Me.lblSmallerSize.Name = "lblSmallerSize"
        Me.lblSmallerSize.Size = New System.Drawing.Size(80, 13)
        Me.lblSmallerSize.TabIndex = 4
        Me.lblSmallerSize.Text = "Smaller file Size"
        '
        'lblLargerSize
        '
        Me.lblLargerSize.AutoSize = True
        Me.lblLargerSize.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLargerSize.Location = New System.Drawing.Point(30, 54)
        Me.lblLargerSize.Name = "lblLargerSize"
        Me.lblLargerSize.Size = New System.Drawing.Size(72, 13)
        Me.lblLargerSize.TabIndex = 2
        Me.lblLargerSize.Text = "Large file size"
        '
        'optionPDFOptimizationSize
        '
        Me.optionPDFOptimizationSize.AutoSize = True
        Me.optionPDFOptimizationSize.Location = New System.Drawing.Point(13, 80)
        Me.optionPDFOptimizationSize.Name = "optionPDFOptimizationSize"
        Me.optionPDFOptimizationSize.Size = New System.Drawing.Size(133, 17)
        Me.optionPDFOptimizationSize.TabIndex = 3
        Me.optionPDFOptimizationSize.TabStop = True
        Me.optionPDFOptimizationSize.Text = "Optimize for Publishing"
        Me.optionPDFOptimizationSize.UseVisualStyleBackColor = True
        '
        'optionPDFOptimizationQuality
        '
        Me.optionPDFOptimizationQuality.AutoSize = True
        Me.optionPDFOptimizationQuality.Location = New System.Drawing.Point(13, 34)
        Me.optionPDFOptimizationQuality.Name = "optionPDFOptimizationQuality"
        Me.optionPDFOptimizationQuality.Size = New System.Drawing.Size(120, 17)
        Me.optionPDFOptimizationQuality.TabIndex = 1
        Me.optionPDFOptimizationQuality.TabStop = True
        Me.optionPDFOptimizationQuality.Text = "Optimize for Quality"
        Me.optionPDFOptimizationQuality.UseVisualStyleBackColor = True
        '
        'gbPageSetup
        '
        Me.gbPageSetup.Controls.Add(Me.Label21)
        Me.gbPageSetup.Controls.Add(Me.lblOrientation)
        Me.gbPageSetup.Controls.Add(Me.optOrientationLandscape)
        Me.gbPageSetup.Controls.Add(Me.optOrientationPortrait)
        Me.gbPageSetup.Controls.Add(Me.cboPaperSize)
        Me.gbPageSetup.Controls.Add(Me.lblPaperSize)
        Me.gbPageSetup.Location = New System.Drawing.Point(400, 6)
        Me.gbPageSetup.Name = "gbPageSetup"
        Me.gbPageSetup.Size = New System.Drawing.Size(403, 76)
        Me.gbPageSetup.TabIndex = 1
        Me.gbPageSetup.TabStop = False
        Me.gbPageSetup.Text = "Page Setup"
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(6, 2)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(391, 15)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "Page Setup"
        '
        'lblOrientation
        '
        Me.lblOrientation.AutoSize = True
        Me.lblOrientation.Location = New System.Drawing.Point(11, 51)
        Me.lblOrientation.Name = "lblOrientation"
        Me.lblOrientation.Size = New System.Drawing.Size(61, 13)
        Me.lblOrientation.TabIndex = 3
        Me.lblOrientation.Text = "Orientation"
        '
        'optOrientationLandscape
        '
        Me.optOrientationLandscape.AutoSize = True
        Me.optOrientationLandscape.Location = New System.Drawing.Point(236, 51)
        Me.optOrientationLandscape.Name = "optOrientationLandscape"
        Me.optOrientationLandscape.Size = New System.Drawing.Size(76, 17)
        Me.optOrientationLandscape.TabIndex = 5
        Me.optOrientationLandscape.TabStop = True
        Me.optOrientationLandscape.Text = "Landscape"
        Me.optOrientationLandscape.UseVisualStyleBackColor = True
        '
        'optOrientationPortrait
        '
        Me.optOrientationPortrait.AutoSize = True
        Me.optOrientationPortrait.Location = New System.Drawing.Point(117, 51)
        Me.optOrientationPortrait.Name = "optOrientationPortrait"
        Me.optOrientationPortrait.Size = New System.Drawing.Size(61, 17)
        Me.optOrientationPortrait.TabIndex = 4
        Me.optOrientationPortrait.TabStop = True
        Me.optOrientationPortrait.Text = "Portrait"
        Me.optOrientationPortrait.UseVisualStyleBackColor = True
        '
        'cboPaperSize
        '
        Me.cboPaperSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPaperSize.FormattingEnabled = True
        Me.cboPaperSize.Location = New System.Drawing.Point(116, 20)
        Me.cboPaperSize.Name = "cboPaperSize"
        Me.cboPaperSize.Size = New System.Drawing.Size(263, 21)
        Me.cboPaperSize.TabIndex = 2
        '
        'lblPaperSize
        '
        Me.lblPaperSize.AutoSize = True
        Me.lblPaperSize.Location = New System.Drawing.Point(11, 20)
        Me.lblPaperSize.Name = "lblPaperSize"
        Me.lblPaperSize.Size = New System.Drawing.Size(57, 13)
        Me.lblPaperSize.TabIndex = 1
        Me.lblPaperSize.Text = "Paper Size"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.chkOutputSubFolderEmailToo)
        Me.GroupBox4.Controls.Add(Me.chkEmbedPasswordProtectedPdfs)
        Me.GroupBox4.Controls.Add(Me.chkIncludeMarkup)
        Me.GroupBox4.Controls.Add(Me.chkEmbedAttachmentsInOriginalFormat)
        Me.GroupBox4.Controls.Add(Me.chkAddEmailBodyToIndividualPDFAttachment)
        Me.GroupBox4.Controls.Add(Me.chkAddBookmark)
        Me.GroupBox4.Controls.Add(Me.chkPDFACompliant)
        Me.GroupBox4.Controls.Add(Me.chkDiscardEmailAddresses)
        Me.GroupBox4.Controls.Add(Me.chkUseOriginalImageSize)
        Me.GroupBox4.Controls.Add(Me.chkIgnorePassword)
        Me.GroupBox4.Controls.Add(Me.chkOutputSubFolder)
        Me.GroupBox4.Controls.Add(Me.chkExcludeZIP)
        Me.GroupBox4.Controls.Add(Me.chkDiscardMessageHeaders)
        Me.GroupBox4.Controls.Add(Me.chkIgnoreStylesInAttachment)
        Me.GroupBox4.Controls.Add(Me.chkPDFGrayscale)
        Me.GroupBox4.Controls.Add(Me.chkExcludeMSG)
        Me.GroupBox4.Controls.Add(Me.chkEmailAtEnd)
        Me.GroupBox4.Controls.Add(Me.chkExcludeEML)
        Me.GroupBox4.Location = New System.Drawing.Point(9, 4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(379, 434)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, -1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(367, 15)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Output Options"
        '
        'chkOutputSubFolderEmailToo
        '
        Me.chkOutputSubFolderEmailToo.AutoSize = True
        Me.chkOutputSubFolderEmailToo.Location = New System.Drawing.Point(33, 38)
        Me.chkOutputSubFolderEmailToo.Name = "chkOutputSubFolderEmailToo"
        Me.chkOutputSubFolderEmailToo.Size = New System.Drawing.Size(189, 17)
        Me.chkOutputSubFolderEmailToo.TabIndex = 2
        Me.chkOutputSubFolderEmailToo.Text = "Place PDF file of email in subfolder"
        Me.chkOutputSubFolderEmailToo.UseVisualStyleBackColor = True
        '
        'chkEmbedPasswordProtectedPdfs
        '
        Me.chkEmbedPasswordProtectedPdfs.AutoSize = True
        Me.chkEmbedPasswordProtectedPdfs.Location = New System.Drawing.Point(13, 404)
        Me.chkEmbedPasswordProtectedPdfs.Name = "chkEmbedPasswordProtectedPdfs"
        Me.chkEmbedPasswordProtectedPdfs.Size = New System.Drawing.Size(318, 17)
        Me.chkEmbedPasswordProtectedPdfs.TabIndex = 18
        Me.chkEmbedPasswordProtectedPdfs.Text = "When Merging, embed password protected PDF attachments"
        Me.chkEmbedPasswordProtectedPdfs.UseVisualStyleBackColor = True
        '
        'chkIncludeMarkup
        '
        Me.chkIncludeMarkup.AutoSize = True
        Me.chkIncludeMarkup.Location = New System.Drawing.Point(13, 245)
        Me.chkIncludeMarkup.Name = "chkIncludeMarkup"
        Me.chkIncludeMarkup.Size = New System.Drawing.Size(282, 17)
        Me.chkIncludeMarkup.TabIndex = 11
        Me.chkIncludeMarkup.Text = "Export the Office documents with markup (if present)"
        Me.chkIncludeMarkup.UseVisualStyleBackColor = True
        '
        'chkEmbedAttachmentsInOriginalFormat
        '
        Me.chkEmbedAttachmentsInOriginalFormat.AutoSize = True
        Me.chkEmbedAttachmentsInOriginalFormat.Location = New System.Drawing.Point(13, 360)
        Me.chkEmbedAttachmentsInOriginalFormat.Name = "chkEmbedAttachmentsInOriginalFormat"
        Me.chkEmbedAttachmentsInOriginalFormat.Size = New System.Drawing.Size(329, 17)
        Me.chkEmbedAttachmentsInOriginalFormat.TabIndex = 16
        Me.chkEmbedAttachmentsInOriginalFormat.Text = "Embed Unsupported attachments in their original format to PDF"
        Me.chkEmbedAttachmentsInOriginalFormat.UseVisualStyleBackColor = True
        '
        'chkAddEmailBodyToIndividualPDFAttachment
        '
        Me.chkAddEmailBodyToIndividualPDFAttachment.AutoSize = True
        Me.chkAddEmailBodyToIndividualPDFAttachment.Location = New System.Drawing.Point(13, 222)
        Me.chkAddEmailBodyToIndividualPDFAttachment.Name = "chkAddEmailBodyToIndividualPDFAttachment"
        Me.chkAddEmailBodyToIndividualPDFAttachment.Size = New System.Drawing.Size(281, 17)
        Me.chkAddEmailBodyToIndividualPDFAttachment.TabIndex = 10
        Me.chkAddEmailBodyToIndividualPDFAttachment.Text = "Add Email message body to each PDF Attachment file"
        Me.chkAddEmailBodyToIndividualPDFAttachment.UseVisualStyleBackColor = True
        '
        'chkAddBookmark
        '
        Me.chkAddBookmark.AutoSize = True
        Me.chkAddBookmark.Location = New System.Drawing.Point(13, 176)
        Me.chkAddBookmark.Name = "chkAddBookmark"
        Me.chkAddBookmark.Size = New System.Drawing.Size(198, 17)
        Me.chkAddBookmark.TabIndex = 8
        Me.chkAddBookmark.Text = "Add Bookmarks && Table of Contents"
        Me.chkAddBookmark.UseVisualStyleBackColor = True
        '
        'chkPDFACompliant
        '
        Me.chkPDFACompliant.AutoSize = True
        Me.chkPDFACompliant.Location = New System.Drawing.Point(13, 268)
        Me.chkPDFACompliant.Name = "chkPDFACompliant"
        Me.chkPDFACompliant.Size = New System.Drawing.Size(106, 17)
        Me.chkPDFACompliant.TabIndex = 12
        Me.chkPDFACompliant.Text = "PDF/A Compliant"
        Me.chkPDFACompliant.UseVisualStyleBackColor = True
        '
        'chkDiscardEmailAddresses
        '
        Me.chkDiscardEmailAddresses.AutoSize = True
        Me.chkDiscardEmailAddresses.Location = New System.Drawing.Point(13, 337)
        Me.chkDiscardEmailAddresses.Name = "chkDiscardEmailAddresses"
        Me.chkDiscardEmailAddresses.Size = New System.Drawing.Size(272, 17)
        Me.chkDiscardEmailAddresses.TabIndex = 15
        Me.chkDiscardEmailAddresses.Text = "Discard Email Addresses in message headers in PDF"
        Me.chkDiscardEmailAddresses.UseVisualStyleBackColor = True
        '
        'chkUseOriginalImageSize
        '
        Me.chkUseOriginalImageSize.Location = New System.Drawing.Point(13, 199)
        Me.chkUseOriginalImageSize.Name = "chkUseOriginalImageSize"
        Me.chkUseOriginalImageSize.Size = New System.Drawing.Size(295, 17)
        Me.chkUseOriginalImageSize.TabIndex = 9
        Me.chkUseOriginalImageSize.Text = "Use Original Size for Images"
        Me.chkUseOriginalImageSize.UseVisualStyleBackColor = True
        '
        'chkIgnorePassword
        '
        Me.chkIgnorePassword.Location = New System.Drawing.Point(13, 382)
        Me.chkIgnorePassword.Name = "chkIgnorePassword"
        Me.chkIgnorePassword.Size = New System.Drawing.Size(351, 17)
        Me.chkIgnorePassword.TabIndex = 17
        Me.chkIgnorePassword.Text = "When Merging, ignore password protected PDF attachments"
        Me.chkIgnorePassword.UseVisualStyleBackColor = True
        '
        'chkOutputSubFolder
        '
        Me.chkOutputSubFolder.AutoSize = True
        Me.chkOutputSubFolder.Location = New System.Drawing.Point(13, 20)
        Me.chkOutputSubFolder.Name = "chkOutputSubFolder"
        Me.chkOutputSubFolder.Size = New System.Drawing.Size(193, 17)
        Me.chkOutputSubFolder.TabIndex = 1
        Me.chkOutputSubFolder.Text = "Output attachments to a subfolder"
        Me.chkOutputSubFolder.UseVisualStyleBackColor = True
        '
        'chkExcludeZIP
        '
        Me.chkExcludeZIP.AutoSize = True
        Me.chkExcludeZIP.Location = New System.Drawing.Point(13, 61)
        Me.chkExcludeZIP.Name = "chkExcludeZIP"
        Me.chkExcludeZIP.Size = New System.Drawing.Size(256, 17)
        Me.chkExcludeZIP.TabIndex = 3
        Me.chkExcludeZIP.Text = "Exclude Attachment of Compressed Zip file type"
        Me.chkExcludeZIP.UseVisualStyleBackColor = True
        '
        'chkDiscardMessageHeaders
        '
        Me.chkDiscardMessageHeaders.AutoSize = True
        Me.chkDiscardMessageHeaders.Location = New System.Drawing.Point(13, 314)
        Me.chkDiscardMessageHeaders.Name = "chkDiscardMessageHeaders"
        Me.chkDiscardMessageHeaders.Size = New System.Drawing.Size(208, 17)
        Me.chkDiscardMessageHeaders.TabIndex = 14
        Me.chkDiscardMessageHeaders.Text = "Discard Email message headers in PDF"
        Me.chkDiscardMessageHeaders.UseVisualStyleBackColor = True
        '
        'chkIgnoreStylesInAttachment
        '
        Me.chkIgnoreStylesInAttachment.AutoSize = True
        Me.chkIgnoreStylesInAttachment.Location = New System.Drawing.Point(13, 130)
        Me.chkIgnoreStylesInAttachment.Name = "chkIgnoreStylesInAttachment"
        Me.chkIgnoreStylesInAttachment.Size = New System.Drawing.Size(193, 17)
        Me.chkIgnoreStylesInAttachment.TabIndex = 6
        Me.chkIgnoreStylesInAttachment.Text = "Ignore Styles in HTML attachments"
        Me.chkIgnoreStylesInAttachment.UseVisualStyleBackColor = True
        '
        'chkPDFGrayscale
        '
        Me.chkPDFGrayscale.AutoSize = True
        Me.chkPDFGrayscale.Location = New System.Drawing.Point(13, 291)
        Me.chkPDFGrayscale.Name = "chkPDFGrayscale"
        Me.chkPDFGrayscale.Size = New System.Drawing.Size(174, 17)
        Me.chkPDFGrayscale.TabIndex = 13
        Me.chkPDFGrayscale.Text = "Render PDF to Grayscale Color"
        Me.chkPDFGrayscale.UseVisualStyleBackColor = True
        '
        'chkExcludeMSG
        '
        Me.chkExcludeMSG.AutoSize = True
        Me.chkExcludeMSG.Location = New System.Drawing.Point(13, 107)
        Me.chkExcludeMSG.Name = "chkExcludeMSG"
        Me.chkExcludeMSG.Size = New System.Drawing.Size(201, 17)
        Me.chkExcludeMSG.TabIndex = 5
        Me.chkExcludeMSG.Text = "Exclude Attachment of MSG file type"
        Me.chkExcludeMSG.UseVisualStyleBackColor = True
        '
        'chkEmailAtEnd
        '
        Me.chkEmailAtEnd.AutoSize = True
        Me.chkEmailAtEnd.Location = New System.Drawing.Point(13, 153)
        Me.chkEmailAtEnd.Name = "chkEmailAtEnd"
        Me.chkEmailAtEnd.Size = New System.Drawing.Size(141, 17)
        Me.chkEmailAtEnd.TabIndex = 7
        Me.chkEmailAtEnd.Text = "Put the email at the end"
        Me.chkEmailAtEnd.UseVisualStyleBackColor = True
        '
        'chkExcludeEML
        '
        Me.chkExcludeEML.AutoSize = True
        Me.chkExcludeEML.Location = New System.Drawing.Point(13, 84)
        Me.chkExcludeEML.Name = "chkExcludeEML"
        Me.chkExcludeEML.Size = New System.Drawing.Size(199, 17)
        Me.chkExcludeEML.TabIndex = 4
        Me.chkExcludeEML.Text = "Exclude Attachment of EML file type"
        Me.chkExcludeEML.UseVisualStyleBackColor = True
        '
        'gbHeader
        '
        Me.gbHeader.Controls.Add(Me.Label20)
        Me.gbHeader.Controls.Add(Me.tbFooterCaption)
        Me.gbHeader.Controls.Add(Me.chkAddFooterCaption)
        Me.gbHeader.Controls.Add(Me.chkAddPageNumber)
        Me.gbHeader.Controls.Add(Me.gbPageNumber)
        Me.gbHeader.Location = New System.Drawing.Point(400, 97)
        Me.gbHeader.Name = "gbHeader"
        Me.gbHeader.Size = New System.Drawing.Size(403, 160)
        Me.gbHeader.TabIndex = 2
        Me.gbHeader.TabStop = False
        Me.gbHeader.Text = "Add PDF Header and Footer information"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(6, -1)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(391, 15)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "Add PDF Header and Footer information"
        '
        'tbFooterCaption
        '
        Me.tbFooterCaption.Location = New System.Drawing.Point(19, 132)
        Me.tbFooterCaption.Name = "tbFooterCaption"
        Me.tbFooterCaption.Size = New System.Drawing.Size(326, 21)
        Me.tbFooterCaption.TabIndex = 4
        '
        'chkAddFooterCaption
        '
        Me.chkAddFooterCaption.AutoSize = True
        Me.chkAddFooterCaption.Location = New System.Drawing.Point(6, 113)
        Me.chkAddFooterCaption.Name = "chkAddFooterCaption"
        Me.chkAddFooterCaption.Size = New System.Drawing.Size(120, 17)
        Me.chkAddFooterCaption.TabIndex = 3
        Me.chkAddFooterCaption.Text = "Add Footer Caption"
        Me.chkAddFooterCaption.UseVisualStyleBackColor = True
        '
        'chkAddPageNumber
        '
        Me.chkAddPageNumber.AutoSize = True
        Me.chkAddPageNumber.Location = New System.Drawing.Point(6, 20)
        Me.chkAddPageNumber.Name = "chkAddPageNumber"
        Me.chkAddPageNumber.Size = New System.Drawing.Size(112, 17)
        Me.chkAddPageNumber.TabIndex = 1
        Me.chkAddPageNumber.Text = "Add Page Number"
        Me.chkAddPageNumber.UseVisualStyleBackColor = True
        '
        'gbPageNumber
        '
        Me.gbPageNumber.Controls.Add(Me.optLeft)
        Me.gbPageNumber.Controls.Add(Me.optRight)
        Me.gbPageNumber.Controls.Add(Me.optBottom)
        Me.gbPageNumber.Controls.Add(Me.optTop)
        Me.gbPageNumber.Location = New System.Drawing.Point(25, 32)
        Me.gbPageNumber.Name = "gbPageNumber"
        Me.gbPageNumber.Size = New System.Drawing.Size(320, 55)
        Me.gbPageNumber.TabIndex = 2
        Me.gbPageNumber.TabStop = False
        '
        'optLeft
        '
        Me.optLeft.AutoSize = True
        Me.optLeft.Location = New System.Drawing.Point(6, 21)
        Me.optLeft.Name = "optLeft"
        Me.optLeft.Size = New System.Drawing.Size(44, 17)
        Me.optLeft.TabIndex = 1
        Me.optLeft.TabStop = True
        Me.optLeft.Text = "Left"
        Me.optLeft.UseVisualStyleBackColor = True
        '
        'optRight
        '
        Me.optRight.AutoSize = True
        Me.optRight.Location = New System.Drawing.Point(264, 21)
        Me.optRight.Name = "optRight"
        Me.optRight.Size = New System.Drawing.Size(50, 17)
        Me.optRight.TabIndex = 2
        Me.optRight.TabStop = True
        Me.optRight.Text = "Right"
        Me.optRight.UseVisualStyleBackColor = True
        '
        'optBottom
        '
        Me.optBottom.AutoSize = True
        Me.optBottom.Location = New System.Drawing.Point(142, 33)
        Me.optBottom.Name = "optBottom"
        Me.optBottom.Size = New System.Drawing.Size(59, 17)
        Me.optBottom.TabIndex = 3
        Me.optBottom.TabStop = True
        Me.optBottom.Text = "Bottom"
        Me.optBottom.UseVisualStyleBackColor = True
        '
        'optTop
        '
        Me.optTop.AutoSize = True
        Me.optTop.Location = New System.Drawing.Point(142, 10)
        Me.optTop.Name = "optTop"
        Me.optTop.Size = New System.Drawing.Size(43, 17)
        Me.optTop.TabIndex = 0
        Me.optTop.TabStop = True
        Me.optTop.Text = "Top"
        Me.optTop.UseVisualStyleBackColor = True
        '
        'tpNaming
        '
        Me.tpNaming.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tpNaming.Controls.Add(Me.GroupBox15)
        Me.tpNaming.Controls.Add(Me.GroupBox14)
        Me.tpNaming.Controls.Add(Me.GroupBox13)
        Me.tpNaming.Controls.Add(Me.GroupBox12)
        Me.tpNaming.Controls.Add(Me.GroupBox11)
        Me.tpNaming.ImageKey = "naming"
        Me.tpNaming.Location = New System.Drawing.Point(4, 23)
        Me.tpNaming.Name = "tpNaming"
        Me.tpNaming.Size = New System.Drawing.Size(814, 444)
        Me.tpNaming.TabIndex = 2
        Me.tpNaming.Text = "Naming && Automation"
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.lblDateFormatToUse)
        Me.GroupBox15.Controls.Add(Me.cboDateFormat)
        Me.GroupBox15.Location = New System.Drawing.Point(282, 286)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(520, 49)
        Me.GroupBox15.TabIndex = 4
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Date Format to use on output file"
        '
        'lblDateFormatToUse
        '
        Me.lblDateFormatToUse.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblDateFormatToUse.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateFormatToUse.Location = New System.Drawing.Point(6, -1)
        Me.lblDateFormatToUse.Name = "lblDateFormatToUse"
        Me.lblDateFormatToUse.Size = New System.Drawing.Size(508, 15)
        Me.lblDateFormatToUse.TabIndex = 0
        Me.lblDateFormatToUse.Text = "Date Format to use on output file"
        '
        'cboDateFormat
        '
        Me.cboDateFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDateFormat.FormattingEnabled = True
        Me.cboDateFormat.Location = New System.Drawing.Point(9, 20)
        Me.cboDateFormat.Name = "cboDateFormat"
        Me.cboDateFormat.Size = New System.Drawing.Size(290, 21)
        Me.cboDateFormat.TabIndex = 1
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.cboAttachment1)
        Me.GroupBox14.Controls.Add(Me.Label5)
        Me.GroupBox14.Controls.Add(Me.cboSeparatorAttachment)
        Me.GroupBox14.Controls.Add(Me.cboAttachment2)
        Me.GroupBox14.Controls.Add(Me.Label2)
        Me.GroupBox14.Controls.Add(Me.Label7)
        Me.GroupBox14.Controls.Add(Me.Label6)
        Me.GroupBox14.Controls.Add(Me.Label3)
        Me.GroupBox14.Controls.Add(Me.cboSeparatorAttachment2)
        Me.GroupBox14.Controls.Add(Me.tbAttachmentName)
        Me.GroupBox14.Location = New System.Drawing.Point(14, 286)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(254, 152)
        Me.GroupBox14.TabIndex = 3
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "For Attachment Output"
        '
        'cboAttachment1
        '
        Me.cboAttachment1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAttachment1.FormattingEnabled = True
        Me.cboAttachment1.Location = New System.Drawing.Point(88, 20)
        Me.cboAttachment1.Name = "cboAttachment1"
        Me.cboAttachment1.Size = New System.Drawing.Size(151, 21)
        Me.cboAttachment1.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(19, 46)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Separator"
        '
        'cboSeparatorAttachment
        '
        Me.cboSeparatorAttachment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeparatorAttachment.FormattingEnabled = True
        Me.cboSeparatorAttachment.Location = New System.Drawing.Point(88, 45)
        Me.cboSeparatorAttachment.Name = "cboSeparatorAttachment"
        Me.cboSeparatorAttachment.Size = New System.Drawing.Size(113, 21)
        Me.cboSeparatorAttachment.TabIndex = 4
        '
        'cboAttachment2
        '
        Me.cboAttachment2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAttachment2.FormattingEnabled = True
        Me.cboAttachment2.Location = New System.Drawing.Point(88, 70)
        Me.cboAttachment2.Name = "cboAttachment2"
        Me.cboAttachment2.Size = New System.Drawing.Size(151, 21)
        Me.cboAttachment2.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(242, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "For Attachment Output"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 74)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 13)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "2nd prefix"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(19, 104)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 13)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Separator"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "1st prefix"
        '
        'cboSeparatorAttachment2
        '
        Me.cboSeparatorAttachment2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeparatorAttachment2.FormattingEnabled = True
        Me.cboSeparatorAttachment2.Location = New System.Drawing.Point(88, 95)
        Me.cboSeparatorAttachment2.Name = "cboSeparatorAttachment2"
        Me.cboSeparatorAttachment2.Size = New System.Drawing.Size(113, 21)
        Me.cboSeparatorAttachment2.TabIndex = 7
        '
        'tbAttachmentName
        '
        Me.tbAttachmentName.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tbAttachmentName.Enabled = False
        Me.tbAttachmentName.Location = New System.Drawing.Point(88, 122)
        Me.tbAttachmentName.Name = "tbAttachmentName"
        Me.tbAttachmentName.Size = New System.Drawing.Size(151, 21)
        Me.tbAttachmentName.TabIndex = 9
        Me.tbAttachmentName.Text = "Attachment Name"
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
        Me.GroupBox13.Location = New System.Drawing.Point(548, 10)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(254, 270)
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
        Me.cboAppointment1.Size = New System.Drawing.Size(151, 21)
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
        Me.cboAppointment5.Size = New System.Drawing.Size(151, 21)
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
        Me.cboSeparatorAppointment4.Size = New System.Drawing.Size(113, 21)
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
        Me.cboSeparatorAppointment.Size = New System.Drawing.Size(113, 21)
        Me.cboSeparatorAppointment.TabIndex = 4
        '
        'cboAppointment4
        '
        Me.cboAppointment4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAppointment4.FormattingEnabled = True
        Me.cboAppointment4.Location = New System.Drawing.Point(87, 187)
        Me.cboAppointment4.Name = "cboAppointment4"
        Me.cboAppointment4.Size = New System.Drawing.Size(151, 21)
        Me.cboAppointment4.TabIndex = 14
        '
        'cboAppointment2
        '
        Me.cboAppointment2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAppointment2.FormattingEnabled = True
        Me.cboAppointment2.Location = New System.Drawing.Point(87, 79)
        Me.cboAppointment2.Name = "cboAppointment2"
        Me.cboAppointment2.Size = New System.Drawing.Size(151, 21)
        Me.cboAppointment2.TabIndex = 6
        '
        'cboSeparatorAppointment3
        '
        Me.cboSeparatorAppointment3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeparatorAppointment3.FormattingEnabled = True
        Me.cboSeparatorAppointment3.Location = New System.Drawing.Point(87, 160)
        Me.cboSeparatorAppointment3.Name = "cboSeparatorAppointment3"
        Me.cboSeparatorAppointment3.Size = New System.Drawing.Size(113, 21)
        Me.cboSeparatorAppointment3.TabIndex = 12
        '
        'cboSeparatorAppointment2
        '
        Me.cboSeparatorAppointment2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeparatorAppointment2.FormattingEnabled = True
        Me.cboSeparatorAppointment2.Location = New System.Drawing.Point(87, 106)
        Me.cboSeparatorAppointment2.Name = "cboSeparatorAppointment2"
        Me.cboSeparatorAppointment2.Size = New System.Drawing.Size(113, 21)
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
        Me.cboAppointment3.Size = New System.Drawing.Size(151, 21)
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
        Me.lblForOutlookAppointmentItem.Location = New System.Drawing.Point(6, 2)
        Me.lblForOutlookAppointmentItem.Name = "lblForOutlookAppointmentItem"
        Me.lblForOutlookAppointmentItem.Size = New System.Drawing.Size(242, 15)
        Me.lblForOutlookAppointmentItem.TabIndex = 0
        Me.lblForOutlookAppointmentItem.Text = "For Outlook Appointment Item"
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
        Me.GroupBox12.Location = New System.Drawing.Point(282, 10)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(254, 270)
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
        Me.cboTask1.Size = New System.Drawing.Size(151, 21)
        Me.cboTask1.TabIndex = 2
        '
        'cboSeparatorTask
        '
        Me.cboSeparatorTask.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeparatorTask.FormattingEnabled = True
        Me.cboSeparatorTask.Location = New System.Drawing.Point(86, 49)
        Me.cboSeparatorTask.Name = "cboSeparatorTask"
        Me.cboSeparatorTask.Size = New System.Drawing.Size(113, 21)
        Me.cboSeparatorTask.TabIndex = 4
        '
        'cboTask5
        '
        Me.cboTask5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTask5.FormattingEnabled = True
        Me.cboTask5.Location = New System.Drawing.Point(86, 239)
        Me.cboTask5.Name = "cboTask5"
        Me.cboTask5.Size = New System.Drawing.Size(151, 21)
        Me.cboTask5.TabIndex = 18
        '
        'cboTask2
        '
        Me.cboTask2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTask2.FormattingEnabled = True
        Me.cboTask2.Location = New System.Drawing.Point(86, 77)
        Me.cboTask2.Name = "cboTask2"
        Me.cboTask2.Size = New System.Drawing.Size(151, 21)
        Me.cboTask2.TabIndex = 6
        '
        'cboSeparatorTask4
        '
        Me.cboSeparatorTask4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeparatorTask4.FormattingEnabled = True
        Me.cboSeparatorTask4.Location = New System.Drawing.Point(86, 212)
        Me.cboSeparatorTask4.Name = "cboSeparatorTask4"
        Me.cboSeparatorTask4.Size = New System.Drawing.Size(113, 21)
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
        Me.cboTask4.Size = New System.Drawing.Size(151, 21)
        Me.cboTask4.TabIndex = 14
        '
        'cboSeparatorTask2
        '
        Me.cboSeparatorTask2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeparatorTask2.FormattingEnabled = True
        Me.cboSeparatorTask2.Location = New System.Drawing.Point(86, 104)
        Me.cboSeparatorTask2.Name = "cboSeparatorTask2"
        Me.cboSeparatorTask2.Size = New System.Drawing.Size(113, 21)
        Me.cboSeparatorTask2.TabIndex = 8
        '
        'cboSeparatorTask3
        '
        Me.cboSeparatorTask3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeparatorTask3.FormattingEnabled = True
        Me.cboSeparatorTask3.Location = New System.Drawing.Point(86, 158)
        Me.cboSeparatorTask3.Name = "cboSeparatorTask3"
        Me.cboSeparatorTask3.Size = New System.Drawing.Size(113, 21)
        Me.cboSeparatorTask3.TabIndex = 12
        '
        'cboTask3
        '
        Me.cboTask3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTask3.FormattingEnabled = True
        Me.cboTask3.Location = New System.Drawing.Point(86, 131)
        Me.cboTask3.Name = "cboTask3"
        Me.cboTask3.Size = New System.Drawing.Size(151, 21)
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
        Me.lblForOutlookTaskItem.Location = New System.Drawing.Point(6, 0)
        Me.lblForOutlookTaskItem.Name = "lblForOutlookTaskItem"
        Me.lblForOutlookTaskItem.Size = New System.Drawing.Size(242, 15)
        Me.lblForOutlookTaskItem.TabIndex = 0
        Me.lblForOutlookTaskItem.Text = "For Outlook Task Item"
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
        Me.GroupBox11.Location = New System.Drawing.Point(14, 10)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(254, 270)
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
        Me.cboMail1.Size = New System.Drawing.Size(151, 21)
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
        Me.cboSeparatorMail.Size = New System.Drawing.Size(113, 21)
        Me.cboSeparatorMail.TabIndex = 4
        '
        'cboMail2
        '
        Me.cboMail2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMail2.FormattingEnabled = True
        Me.cboMail2.Location = New System.Drawing.Point(88, 75)
        Me.cboMail2.Name = "cboMail2"
        Me.cboMail2.Size = New System.Drawing.Size(151, 21)
        Me.cboMail2.TabIndex = 6
        '
        'cboSeparatorMail2
        '
        Me.cboSeparatorMail2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSeparatorMail2.FormattingEnabled = True
        Me.cboSeparatorMail2.Location = New System.Drawing.Point(88, 103)
        Me.cboSeparatorMail2.Name = "cboSeparatorMail2"
        Me.cboSeparatorMail2.Size = New System.Drawing.Size(113, 21)
        Me.cboSeparatorMail2.TabIndex = 8
        '
        'cboMail3
        '
        Me.cboMail3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMail3.FormattingEnabled = True
        Me.cboMail3.Location = New System.Drawing.Point(88, 130)
        Me.cboMail3.Name = "cboMail3"
        Me.cboMail3.Size = New System.Drawing.Size(151, 21)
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
        Me.cboSeparatorMail3.Size = New System.Drawing.Size(113, 21)
        Me.cboSeparatorMail3.TabIndex = 12
        '
        'cboMail4
        '
        Me.cboMail4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMail4.FormattingEnabled = True
        Me.cboMail4.Location = New System.Drawing.Point(88, 184)
        Me.cboMail4.Name = "cboMail4"
        Me.cboMail4.Size = New System.Drawing.Size(151, 21)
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
        Me.cboSeparatorMail4.Size = New System.Drawing.Size(113, 21)
        Me.cboSeparatorMail4.TabIndex = 16
        '
        'cboMail5
        '
        Me.cboMail5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMail5.FormattingEnabled = True
        Me.cboMail5.Location = New System.Drawing.Point(88, 238)
        Me.cboMail5.Name = "cboMail5"
        Me.cboMail5.Size = New System.Drawing.Size(151, 21)
        Me.cboMail5.TabIndex = 18
        '
        'lblForOutlookMailItem
        '
        Me.lblForOutlookMailItem.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblForOutlookMailItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForOutlookMailItem.Location = New System.Drawing.Point(6, 0)
        Me.lblForOutlookMailItem.Name = "lblForOutlookMailItem"
        Me.lblForOutlookMailItem.Size = New System.Drawing.Size(242, 15)
        Me.lblForOutlookMailItem.TabIndex = 0
        Me.lblForOutlookMailItem.Text = "For Outlook Mail Item"
        '
        'tpExemptedExtensions
        '
        Me.tpExemptedExtensions.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tpExemptedExtensions.Controls.Add(Me.GroupBox6)
        Me.tpExemptedExtensions.ImageKey = "exempted"
        Me.tpExemptedExtensions.Location = New System.Drawing.Point(4, 23)
        Me.tpExemptedExtensions.Name = "tpExemptedExtensions"
        Me.tpExemptedExtensions.Padding = New System.Windows.Forms.Padding(3)
        Me.tpExemptedExtensions.Size = New System.Drawing.Size(814, 444)
        Me.tpExemptedExtensions.TabIndex = 7
        Me.tpExemptedExtensions.Text = "Exemptions"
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
        Me.GroupBox6.Location = New System.Drawing.Point(5, 6)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(803, 432)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "When saving attachments to PDF in file system"
        '
        'chkEmbedExemptedAttachmentsToPdf
        '
        Me.chkEmbedExemptedAttachmentsToPdf.AutoSize = True
        Me.chkEmbedExemptedAttachmentsToPdf.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEmbedExemptedAttachmentsToPdf.Location = New System.Drawing.Point(420, 178)
        Me.chkEmbedExemptedAttachmentsToPdf.Name = "chkEmbedExemptedAttachmentsToPdf"
        Me.chkEmbedExemptedAttachmentsToPdf.Size = New System.Drawing.Size(315, 17)
        Me.chkEmbedExemptedAttachmentsToPdf.TabIndex = 7
        Me.chkEmbedExemptedAttachmentsToPdf.Text = "Embed exempted attachments in their original format to PDF"
        Me.chkEmbedExemptedAttachmentsToPdf.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(8, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(789, 15)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "When saving attachments to PDF in file system"
        '
        'lblDontProcessFollowingAttachments
        '
        Me.lblDontProcessFollowingAttachments.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDontProcessFollowingAttachments.Location = New System.Drawing.Point(6, 17)
        Me.lblDontProcessFollowingAttachments.Name = "lblDontProcessFollowingAttachments"
        Me.lblDontProcessFollowingAttachments.Size = New System.Drawing.Size(791, 16)
        Me.lblDontProcessFollowingAttachments.TabIndex = 1
        Me.lblDontProcessFollowingAttachments.Text = "Don't process the following attachments having the following extensions"
        Me.lblDontProcessFollowingAttachments.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNewExtension
        '
        Me.txtNewExtension.Location = New System.Drawing.Point(6, 36)
        Me.txtNewExtension.Name = "txtNewExtension"
        Me.txtNewExtension.Size = New System.Drawing.Size(405, 21)
        Me.txtNewExtension.TabIndex = 2
        '
        'lblEnterDotNote
        '
        Me.lblEnterDotNote.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnterDotNote.Location = New System.Drawing.Point(417, 95)
        Me.lblEnterDotNote.Name = "lblEnterDotNote"
        Me.lblEnterDotNote.Size = New System.Drawing.Size(370, 23)
        Me.lblEnterDotNote.TabIndex = 6
        Me.lblEnterDotNote.Text = "NOTE: Enter extension names without the dot (.) "
        '
        'lbExtensions
        '
        Me.lbExtensions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbExtensions.FormattingEnabled = True
        Me.lbExtensions.Location = New System.Drawing.Point(6, 63)
        Me.lbExtensions.Name = "lbExtensions"
        Me.lbExtensions.Size = New System.Drawing.Size(405, 353)
        Me.lbExtensions.Sorted = True
        Me.lbExtensions.TabIndex = 5
        '
        'cmdRemoveExtensions
        '
        Me.cmdRemoveExtensions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRemoveExtensions.Location = New System.Drawing.Point(417, 62)
        Me.cmdRemoveExtensions.Name = "cmdRemoveExtensions"
        Me.cmdRemoveExtensions.Size = New System.Drawing.Size(121, 24)
        Me.cmdRemoveExtensions.TabIndex = 4
        Me.cmdRemoveExtensions.Text = "Remove"
        Me.cmdRemoveExtensions.UseVisualStyleBackColor = True
        '
        'cmdAddNewExtension
        '
        Me.cmdAddNewExtension.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddNewExtension.Location = New System.Drawing.Point(417, 36)
        Me.cmdAddNewExtension.Name = "cmdAddNewExtension"
        Me.cmdAddNewExtension.Size = New System.Drawing.Size(121, 24)
        Me.cmdAddNewExtension.TabIndex = 3
        Me.cmdAddNewExtension.Text = "Add"
        Me.cmdAddNewExtension.UseVisualStyleBackColor = True
        '
        'tpWatermark
        '
        Me.tpWatermark.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tpWatermark.Controls.Add(Me.Label16)
        Me.tpWatermark.Controls.Add(Me.Label15)
        Me.tpWatermark.Controls.Add(Me.cboTemplatesWatermark1)
        Me.tpWatermark.Controls.Add(Me.cbRemoveWatermark)
        Me.tpWatermark.Controls.Add(Me.cbNewWatermark)
        Me.tpWatermark.Controls.Add(Me.cbEditWatermark)
        Me.tpWatermark.Controls.Add(Me.lbTemplatesWatermark)
        Me.tpWatermark.ImageKey = "watermark"
        Me.tpWatermark.Location = New System.Drawing.Point(4, 23)
        Me.tpWatermark.Name = "tpWatermark"
        Me.tpWatermark.Padding = New System.Windows.Forms.Padding(3)
        Me.tpWatermark.Size = New System.Drawing.Size(814, 444)
        Me.tpWatermark.TabIndex = 8
        Me.tpWatermark.Text = "Watermark"
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(6, 398)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(802, 15)
        Me.Label16.TabIndex = 5
        Me.Label16.Text = "Default Watermark Profile"
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(6, 6)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(802, 15)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Available Profiles"
        '
        'cboTemplatesWatermark1
        '
        Me.cboTemplatesWatermark1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTemplatesWatermark1.FormattingEnabled = True
        Me.cboTemplatesWatermark1.Location = New System.Drawing.Point(6, 416)
        Me.cboTemplatesWatermark1.Name = "cboTemplatesWatermark1"
        Me.cboTemplatesWatermark1.Size = New System.Drawing.Size(405, 21)
        Me.cboTemplatesWatermark1.TabIndex = 6
        '
        'cbRemoveWatermark
        '
        Me.cbRemoveWatermark.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbRemoveWatermark.ImageKey = "delete"
        Me.cbRemoveWatermark.ImageList = Me.il17
        Me.cbRemoveWatermark.Location = New System.Drawing.Point(417, 84)
        Me.cbRemoveWatermark.Name = "cbRemoveWatermark"
        Me.cbRemoveWatermark.Size = New System.Drawing.Size(96, 24)
        Me.cbRemoveWatermark.TabIndex = 4
        Me.cbRemoveWatermark.Text = "Delete"
        Me.cbRemoveWatermark.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbRemoveWatermark.UseVisualStyleBackColor = True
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
        Me.cbNewWatermark.Location = New System.Drawing.Point(417, 54)
        Me.cbNewWatermark.Name = "cbNewWatermark"
        Me.cbNewWatermark.Size = New System.Drawing.Size(96, 24)
        Me.cbNewWatermark.TabIndex = 3
        Me.cbNewWatermark.Text = "New"
        Me.cbNewWatermark.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbNewWatermark.UseVisualStyleBackColor = True
        '
        'cbEditWatermark
        '
        Me.cbEditWatermark.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbEditWatermark.ImageKey = "edit"
        Me.cbEditWatermark.ImageList = Me.il17
        Me.cbEditWatermark.Location = New System.Drawing.Point(417, 24)
        Me.cbEditWatermark.Name = "cbEditWatermark"
        Me.cbEditWatermark.Size = New System.Drawing.Size(96, 24)
        Me.cbEditWatermark.TabIndex = 2
        Me.cbEditWatermark.Text = "Edit"
        Me.cbEditWatermark.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbEditWatermark.UseVisualStyleBackColor = True
        '
        'lbTemplatesWatermark
        '
        Me.lbTemplatesWatermark.FormattingEnabled = True
        Me.lbTemplatesWatermark.Location = New System.Drawing.Point(6, 24)
        Me.lbTemplatesWatermark.Name = "lbTemplatesWatermark"
        Me.lbTemplatesWatermark.Size = New System.Drawing.Size(405, 355)
        Me.lbTemplatesWatermark.TabIndex = 1
        '
        'tpSecurity
        '
        Me.tpSecurity.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tpSecurity.Controls.Add(Me.Label17)
        Me.tpSecurity.Controls.Add(Me.Label14)
        Me.tpSecurity.Controls.Add(Me.cboTemplatesSecurity1)
        Me.tpSecurity.Controls.Add(Me.cbRemoveSecurity)
        Me.tpSecurity.Controls.Add(Me.cbNewSecurity)
        Me.tpSecurity.Controls.Add(Me.cbEditSecurity)
        Me.tpSecurity.Controls.Add(Me.lbTemplatesSecurity)
        Me.tpSecurity.ImageKey = "security"
        Me.tpSecurity.Location = New System.Drawing.Point(4, 23)
        Me.tpSecurity.Name = "tpSecurity"
        Me.tpSecurity.Size = New System.Drawing.Size(814, 444)
        Me.tpSecurity.TabIndex = 9
        Me.tpSecurity.Text = "Security"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(6, 398)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(802, 15)
        Me.Label17.TabIndex = 5
        Me.Label17.Text = "Default Security Profile"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(6, 6)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(802, 15)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Available Profiles"
        '
        'cboTemplatesSecurity1
        '
        Me.cboTemplatesSecurity1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTemplatesSecurity1.FormattingEnabled = True
        Me.cboTemplatesSecurity1.Location = New System.Drawing.Point(6, 416)
        Me.cboTemplatesSecurity1.Name = "cboTemplatesSecurity1"
        Me.cboTemplatesSecurity1.Size = New System.Drawing.Size(405, 21)
        Me.cboTemplatesSecurity1.TabIndex = 6
        '
        'cbRemoveSecurity
        '
        Me.cbRemoveSecurity.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbRemoveSecurity.ImageKey = "delete"
        Me.cbRemoveSecurity.ImageList = Me.il17
        Me.cbRemoveSecurity.Location = New System.Drawing.Point(417, 84)
        Me.cbRemoveSecurity.Name = "cbRemoveSecurity"
        Me.cbRemoveSecurity.Size = New System.Drawing.Size(96, 24)
        Me.cbRemoveSecurity.TabIndex = 4
        Me.cbRemoveSecurity.Text = "Delete"
        Me.cbRemoveSecurity.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbRemoveSecurity.UseVisualStyleBackColor = True
        '
        'cbNewSecurity
        '
        Me.cbNewSecurity.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbNewSecurity.ImageKey = "new"
        Me.cbNewSecurity.ImageList = Me.il17
        Me.cbNewSecurity.Location = New System.Drawing.Point(417, 54)
        Me.cbNewSecurity.Name = "cbNewSecurity"
        Me.cbNewSecurity.Size = New System.Drawing.Size(96, 24)
        Me.cbNewSecurity.TabIndex = 3
        Me.cbNewSecurity.Text = "New"
        Me.cbNewSecurity.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbNewSecurity.UseVisualStyleBackColor = True
        '
        'cbEditSecurity
        '
        Me.cbEditSecurity.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbEditSecurity.ImageKey = "edit"
        Me.cbEditSecurity.ImageList = Me.il17
        Me.cbEditSecurity.Location = New System.Drawing.Point(417, 24)
        Me.cbEditSecurity.Name = "cbEditSecurity"
        Me.cbEditSecurity.Size = New System.Drawing.Size(96, 24)
        Me.cbEditSecurity.TabIndex = 2
        Me.cbEditSecurity.Text = "Edit"
        Me.cbEditSecurity.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbEditSecurity.UseVisualStyleBackColor = True
        '
        'lbTemplatesSecurity
        '
        Me.lbTemplatesSecurity.FormattingEnabled = True
        Me.lbTemplatesSecurity.Location = New System.Drawing.Point(6, 24)
        Me.lbTemplatesSecurity.Name = "lbTemplatesSecurity"
        Me.lbTemplatesSecurity.Size = New System.Drawing.Size(405, 355)
        Me.lbTemplatesSecurity.TabIndex = 1
        '
        'tpBates
        '
        Me.tpBates.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tpBates.Controls.Add(Me.Label8)
        Me.tpBates.Controls.Add(Me.Label9)
        Me.tpBates.Controls.Add(Me.cboTemplatesBates)
        Me.tpBates.Controls.Add(Me.cbDeleteBates)
        Me.tpBates.Controls.Add(Me.cbNewBates)
        Me.tpBates.Controls.Add(Me.cbEditBates)
        Me.tpBates.Controls.Add(Me.lbTemplatesBates)
        Me.tpBates.ImageKey = "bates"
        Me.tpBates.Location = New System.Drawing.Point(4, 23)
        Me.tpBates.Name = "tpBates"
        Me.tpBates.Padding = New System.Windows.Forms.Padding(3)
        Me.tpBates.Size = New System.Drawing.Size(814, 444)
        Me.tpBates.TabIndex = 10
        Me.tpBates.Text = "Bates Numbering"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 399)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(802, 15)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Default Bates Profile"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 7)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(802, 15)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "Available Profiles"
        '
        'cboTemplatesBates
        '
        Me.cboTemplatesBates.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTemplatesBates.FormattingEnabled = True
        Me.cboTemplatesBates.Location = New System.Drawing.Point(6, 417)
        Me.cboTemplatesBates.Name = "cboTemplatesBates"
        Me.cboTemplatesBates.Size = New System.Drawing.Size(405, 21)
        Me.cboTemplatesBates.TabIndex = 13
        '
        'cbDeleteBates
        '
        Me.cbDeleteBates.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbDeleteBates.ImageKey = "delete"
        Me.cbDeleteBates.ImageList = Me.il17
        Me.cbDeleteBates.Location = New System.Drawing.Point(417, 85)
        Me.cbDeleteBates.Name = "cbDeleteBates"
        Me.cbDeleteBates.Size = New System.Drawing.Size(96, 24)
        Me.cbDeleteBates.TabIndex = 11
        Me.cbDeleteBates.Text = "Delete"
        Me.cbDeleteBates.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbDeleteBates.UseVisualStyleBackColor = True
        '
        'cbNewBates
        '
        Me.cbNewBates.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbNewBates.ImageKey = "new"
        Me.cbNewBates.ImageList = Me.il17
        Me.cbNewBates.Location = New System.Drawing.Point(417, 55)
        Me.cbNewBates.Name = "cbNewBates"
        Me.cbNewBates.Size = New System.Drawing.Size(96, 24)
        Me.cbNewBates.TabIndex = 10
        Me.cbNewBates.Text = "New"
        Me.cbNewBates.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbNewBates.UseVisualStyleBackColor = True
        '
        'cbEditBates
        '
        Me.cbEditBates.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbEditBates.ImageKey = "edit"
        Me.cbEditBates.ImageList = Me.il17
        Me.cbEditBates.Location = New System.Drawing.Point(417, 25)
        Me.cbEditBates.Name = "cbEditBates"
        Me.cbEditBates.Size = New System.Drawing.Size(96, 24)
        Me.cbEditBates.TabIndex = 9
        Me.cbEditBates.Text = "Edit"
        Me.cbEditBates.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cbEditBates.UseVisualStyleBackColor = True
        '
        'lbTemplatesBates
        '
        Me.lbTemplatesBates.FormattingEnabled = True
        Me.lbTemplatesBates.Location = New System.Drawing.Point(6, 25)
        Me.lbTemplatesBates.Name = "lbTemplatesBates"
        Me.lbTemplatesBates.Size = New System.Drawing.Size(405, 355)
        Me.lbTemplatesBates.TabIndex = 8
        '
        'il16
        '
        Me.il16.ImageStream = CType(resources.GetObject("il16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.il16.TransparentColor = System.Drawing.Color.Transparent
        Me.il16.Images.SetKeyName(0, "attachments")
        Me.il16.Images.SetKeyName(1, "naming")
        Me.il16.Images.SetKeyName(2, "automation")
        Me.il16.Images.SetKeyName(3, "UI")
        Me.il16.Images.SetKeyName(4, "exempted")
        Me.il16.Images.SetKeyName(5, "security")
        Me.il16.Images.SetKeyName(6, "watermark")
        Me.il16.Images.SetKeyName(7, "Embed")
        Me.il16.Images.SetKeyName(8, "bates")
        '
        'cmdSave
        '
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSave.Location = New System.Drawing.Point(547, 489)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(132, 32)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "&Save"
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(685, 489)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(132, 32)
        Me.cmdExit.TabIndex = 2
        Me.cmdExit.Text = "E&xit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'fSettings
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(832, 533)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.tabMain)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PDF Output Settings"
        Me.tabMain.ResumeLayout(False)
        Me.tpAttachments.ResumeLayout(False)
        Me.gbPDFOptimization.ResumeLayout(False)
        Me.gbPDFOptimization.PerformLayout()
        Me.gbPageSetup.ResumeLayout(False)
        Me.gbPageSetup.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.gbHeader.ResumeLayout(False)
        Me.gbHeader.PerformLayout()
        Me.gbPageNumber.ResumeLayout(False)
        Me.gbPageNumber.PerformLayout()
        Me.tpNaming.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.tpExemptedExtensions.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.tpWatermark.ResumeLayout(False)
        Me.tpSecurity.ResumeLayout(False)
        Me.tpBates.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
