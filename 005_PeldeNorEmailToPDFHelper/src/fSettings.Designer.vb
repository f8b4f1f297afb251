Partial Class fSettings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fSettings))
        Me.tabMains = New System.Windows.Forms.TabControl()
        Me.tpPdfOutput = New System.Windows.Forms.TabPage()
        Me.gbPDFA = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cboPDFA = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.gbExcel = New System.Windows.Forms.GroupBox()
        Me.chkExcelCenterVertically = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkExcelCenterHorizontally = New System.Windows.Forms.CheckBox()
        Me.chkExcelPrintHeadings = New System.Windows.Forms.CheckBox()
        Me.chkExcelPrintGridlines = New System.Windows.Forms.CheckBox()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.optEncryptedPdfPromptPassword = New System.Windows.Forms.RadioButton()
        Me.optEncryptedPdfEmbedAsAttachments = New System.Windows.Forms.RadioButton()
        Me.optEncryptedPdfIgnore = New System.Windows.Forms.RadioButton()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.chkRetainExistingBookmarksInCombinedPdf = New System.Windows.Forms.CheckBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.chkUseMemoFirstPageEmail = New System.Windows.Forms.CheckBox()
        Me.cmbPages = New System.Windows.Forms.ComboBox()
        Me.chkDiscardMessageHeaders = New System.Windows.Forms.CheckBox()
        Me.chk2PagesPDF = New System.Windows.Forms.CheckBox()
        Me.gbHeader = New System.Windows.Forms.GroupBox()
        Me.optTitleCaptionFooter = New System.Windows.Forms.RadioButton()
        Me.optTitleCaptionHeader = New System.Windows.Forms.RadioButton()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.tbTitleCaption = New System.Windows.Forms.TextBox()
        Me.chkAddTitleCaption = New System.Windows.Forms.CheckBox()
        Me.chkAddPageNumber = New System.Windows.Forms.CheckBox()
        Me.gbPageNumber = New System.Windows.Forms.GroupBox()
        Me.optBottomRight = New System.Windows.Forms.RadioButton()
        Me.optBottomLeft = New System.Windows.Forms.RadioButton()
        Me.optTopLeft = New System.Windows.Forms.RadioButton()
        Me.chkPageNumberToAppendedPDF = New System.Windows.Forms.CheckBox()
        Me.optTopRight = New System.Windows.Forms.RadioButton()
        Me.optBottomCenter = New System.Windows.Forms.RadioButton()
        Me.optTopCenter = New System.Windows.Forms.RadioButton()
        Me.gbPageSetup = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.chkOverwritePageSetup = New System.Windows.Forms.CheckBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblOrientation = New System.Windows.Forms.Label()
        Me.optOrientationLandscape = New System.Windows.Forms.RadioButton()
        Me.optOrientationPortrait = New System.Windows.Forms.RadioButton()
        Me.cboPaperSize = New System.Windows.Forms.ComboBox()
        Me.lblPaperSize = New System.Windows.Forms.Label()
        Me.tpQuickExport = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBox33 = New System.Windows.Forms.GroupBox()
        Me.cmbDefaultQuickButtonForwardAsPdf = New System.Windows.Forms.ComboBox()
        Me.GroupBox31 = New System.Windows.Forms.GroupBox()
        Me.cmbDefaultQuickButtonSaveAsPdf = New System.Windows.Forms.ComboBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.tpAttachments = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.chkFlattenFormFields = New System.Windows.Forms.CheckBox()
        Me.chkAddPagesCountInBookmark = New System.Windows.Forms.CheckBox()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.optFileNamefooter = New System.Windows.Forms.RadioButton()
        Me.optFileNameHeader = New System.Windows.Forms.RadioButton()
        Me.chkPrintEmailAttachmentNameInHeader = New System.Windows.Forms.CheckBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.chkOutputSubFolderEmailToo = New System.Windows.Forms.CheckBox()
        Me.chkEmbedAttachmentsInOriginalFormat = New System.Windows.Forms.CheckBox()
        Me.chkPrintImageFileNameInPdfPage = New System.Windows.Forms.CheckBox()
        Me.chkAddEmailBodyToIndividualPDFAttachment = New System.Windows.Forms.CheckBox()
        Me.chkAddBookmark = New System.Windows.Forms.CheckBox()
        Me.chkOutputSubFolder = New System.Windows.Forms.CheckBox()
        Me.chkExcludeZIP = New System.Windows.Forms.CheckBox()
        Me.chkExcludeMSG = New System.Windows.Forms.CheckBox()
        Me.chkExcludeAttachmentPDFs = New System.Windows.Forms.CheckBox()
        Me.chkEmailAtEnd = New System.Windows.Forms.CheckBox()
        Me.chkExcludeEML = New System.Windows.Forms.CheckBox()
        Me.gbAttachmentsOutput = New System.Windows.Forms.GroupBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.chkExcludeAutoDocuments = New System.Windows.Forms.CheckBox()
        Me.chkExcludeHiddenAttachments = New System.Windows.Forms.CheckBox()
        Me.chkOverwriteFiles = New System.Windows.Forms.CheckBox()
        Me.chkExcludeInlineImages = New System.Windows.Forms.CheckBox()
        Me.chkOutputAttachments = New System.Windows.Forms.CheckBox()
        Me.tpCompose = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.optConvertNewAttachmentToPdfNothing = New System.Windows.Forms.RadioButton()
        Me.optConvertNewAttachmentToPdfPrompt = New System.Windows.Forms.RadioButton()
        Me.optConvertNewAttachmentToPdfAuto = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.optMsgSaveAsPdfPortfolio = New System.Windows.Forms.RadioButton()
        Me.optMsgPrompt = New System.Windows.Forms.RadioButton()
        Me.optMsgIgnoreAttachments = New System.Windows.Forms.RadioButton()
        Me.optMsgOnePDF = New System.Windows.Forms.RadioButton()
        Me.optMsgOwnPDFs = New System.Windows.Forms.RadioButton()
        Me.chkConvertMsgToPdf = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optZipPrompt = New System.Windows.Forms.RadioButton()
        Me.optZipOnePDF = New System.Windows.Forms.RadioButton()
        Me.optZipOwnPDFs = New System.Windows.Forms.RadioButton()
        Me.chkConvertZipToPdf = New System.Windows.Forms.CheckBox()
        Me.tpNaming = New System.Windows.Forms.TabPage()
        Me.chkPrefixReceivedTimeInBookmarkEntry = New System.Windows.Forms.CheckBox()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.lblDateFormatToUse = New System.Windows.Forms.Label()
        Me.cboDateFormat = New System.Windows.Forms.ComboBox()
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
        Me.tpEmbedPdf = New System.Windows.Forms.TabPage()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.chkExcludeZipEmbed = New System.Windows.Forms.CheckBox()
        Me.chkExcludeMsgEmbed = New System.Windows.Forms.CheckBox()
        Me.chkExcludeEmlEmbed = New System.Windows.Forms.CheckBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.optAdditionalActionPrompt = New System.Windows.Forms.RadioButton()
        Me.optAdditionalActionRemove = New System.Windows.Forms.RadioButton()
        Me.optAdditionalActionNone = New System.Windows.Forms.RadioButton()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.optFlagMarked = New System.Windows.Forms.RadioButton()
        Me.optFlagNone = New System.Windows.Forms.RadioButton()
        Me.optFlagCompleted = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.tbTagMergedEmailAttachments = New System.Windows.Forms.TextBox()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.tbTagMergeAttachments = New System.Windows.Forms.TextBox()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.optSuffixIndividual = New System.Windows.Forms.RadioButton()
        Me.optPrefixIndividual = New System.Windows.Forms.RadioButton()
        Me.tbTagIndividual = New System.Windows.Forms.TextBox()
        Me.tpWatermark = New System.Windows.Forms.TabPage()
        Me.GroupBox28 = New System.Windows.Forms.GroupBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.lbTemplatesWatermark = New System.Windows.Forms.ListBox()
        Me.cboTemplatesWatermark1 = New System.Windows.Forms.ComboBox()
        Me.cbEditWatermark = New System.Windows.Forms.Button()
        Me.il17 = New System.Windows.Forms.ImageList(Me.components)
        Me.cbNewWatermark = New System.Windows.Forms.Button()
        Me.cbRemoveWatermark = New System.Windows.Forms.Button()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.chkWatermarkPdfEmbedded = New System.Windows.Forms.CheckBox()
        Me.chkWatermarkPdfConverted = New System.Windows.Forms.CheckBox()
        Me.chkWatermarkPdfAppended = New System.Windows.Forms.CheckBox()
        Me.chkWatermarkPdfForwarded = New System.Windows.Forms.CheckBox()
        Me.chkWatermarkPdfFileSystem = New System.Windows.Forms.CheckBox()
        Me.tpSecurity = New System.Windows.Forms.TabPage()
        Me.GroupBox26 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lbTemplatesSecurity = New System.Windows.Forms.ListBox()
        Me.cbNewSecurity = New System.Windows.Forms.Button()
        Me.cbRemoveSecurity = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cbEditSecurity = New System.Windows.Forms.Button()
        Me.cboTemplatesSecurity1 = New System.Windows.Forms.ComboBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.GroupBox25 = New System.Windows.Forms.GroupBox()
        Me.optEncryptAll = New System.Windows.Forms.CheckBox()
        Me.optEncryptContent = New System.Windows.Forms.CheckBox()
        Me.optEncryptMetadata = New System.Windows.Forms.CheckBox()
        Me.optEncryptEmbeddedFiles = New System.Windows.Forms.CheckBox()
        Me.lblEncryptionAlgorithm = New System.Windows.Forms.Label()
        Me.GroupBox24 = New System.Windows.Forms.GroupBox()
        Me.optRC4_128 = New System.Windows.Forms.RadioButton()
        Me.optAES_128 = New System.Windows.Forms.RadioButton()
        Me.optRC4_40 = New System.Windows.Forms.RadioButton()
        Me.optAES_256 = New System.Windows.Forms.RadioButton()
        Me.chkAdvancedEncryptionSettings = New System.Windows.Forms.CheckBox()
        Me.chkSecurityPdfEmbedded = New System.Windows.Forms.CheckBox()
        Me.chkSecurityPdfConverted = New System.Windows.Forms.CheckBox()
        Me.chkSecurityPdfAppended = New System.Windows.Forms.CheckBox()
        Me.chkSecurityPdfForwarded = New System.Windows.Forms.CheckBox()
        Me.chkSecurityPdfFileSystem = New System.Windows.Forms.CheckBox()
        Me.tpBates = New System.Windows.Forms.TabPage()
        Me.GroupBox29 = New System.Windows.Forms.GroupBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.lbTemplatesBates = New System.Windows.Forms.ListBox()
        Me.cbEditBates = New System.Windows.Forms.Button()
        Me.cbNewBates = New System.Windows.Forms.Button()
        Me.cbDeleteBates = New System.Windows.Forms.Button()
        Me.cboTemplatesBates1 = New System.Windows.Forms.ComboBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.chkBatesPdfEmbedded = New System.Windows.Forms.CheckBox()
        Me.chkBatesPdfConverted = New System.Windows.Forms.CheckBox()
        Me.chkBatesPdfAppended = New System.Windows.Forms.CheckBox()
        Me.chkBatesPdfForwarded = New System.Windows.Forms.CheckBox()
        Me.chkBatesPdfFileSystem = New System.Windows.Forms.CheckBox()
        Me.tpUniqueIdentifier = New System.Windows.Forms.TabPage()
        Me.gbIdentifier = New System.Windows.Forms.GroupBox()
        Me.tbIdentifierConstants = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.gpCounter = New System.Windows.Forms.GroupBox()
        Me.tbCounter = New System.Windows.Forms.TextBox()
        Me.cbResetCounter = New System.Windows.Forms.Button()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.optAllPages = New System.Windows.Forms.RadioButton()
        Me.optFirstPage = New System.Windows.Forms.RadioButton()
        Me.tbDigits = New System.Windows.Forms.TextBox()
        Me.chkUniqueIdentifier = New System.Windows.Forms.CheckBox()
        Me.lblDigits = New System.Windows.Forms.Label()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.GroupBox27 = New System.Windows.Forms.GroupBox()
        Me.optIdentifierBottomRight = New System.Windows.Forms.RadioButton()
        Me.optIdentifierBottomCenter = New System.Windows.Forms.RadioButton()
        Me.optIdentifierTopLeft = New System.Windows.Forms.RadioButton()
        Me.optIdentifierTopRight = New System.Windows.Forms.RadioButton()
        Me.optIdentifierBottomLeft = New System.Windows.Forms.RadioButton()
        Me.optIdentifierTopCenter = New System.Windows.Forms.RadioButton()
        Me.cboFonts = New System.Windows.Forms.ComboBox()
        Me.lblFont = New System.Windows.Forms.Label()
        Me.cboSize = New System.Windows.Forms.ComboBox()
        Me.tbSuffix = New System.Windows.Forms.TextBox()
        Me.lblSuffix = New System.Windows.Forms.Label()
        Me.tbPrefix = New System.Windows.Forms.TextBox()
        Me.lblPrefix = New System.Windows.Forms.Label()
        Me.lblPlacement = New System.Windows.Forms.Label()
        Me.tbStart = New System.Windows.Forms.TextBox()
        Me.lblStart = New System.Windows.Forms.Label()
        Me.tpCompression = New System.Windows.Forms.TabPage()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.chkEnableImageDpi = New System.Windows.Forms.CheckBox()
        Me.cboImageDPI = New System.Windows.Forms.ComboBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.tpSignature = New System.Windows.Forms.TabPage()
        Me.gbSignature = New System.Windows.Forms.GroupBox()
        Me.chkAddSignature = New System.Windows.Forms.CheckBox()
        Me.cmdDeleteCRTfile = New System.Windows.Forms.Button()
        Me.cbDeleteSignatureFile = New System.Windows.Forms.Button()
        Me.cbDeleteImageFile = New System.Windows.Forms.Button()
        Me.chkImprintDateToSignature = New System.Windows.Forms.CheckBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.tbLocation = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.tbReason = New System.Windows.Forms.TextBox()
        Me.tbSignatureImagePath = New System.Windows.Forms.TextBox()
        Me.cbChooseImageFile = New System.Windows.Forms.Button()
        Me.il16 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdChooseCRTfile = New System.Windows.Forms.Button()
        Me.tbCRTFile = New System.Windows.Forms.TextBox()
        Me.lblSignatureLogoSize = New System.Windows.Forms.Label()
        Me.logoSignature = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblSignaturePassword = New System.Windows.Forms.Label()
        Me.tbSignaturePassword = New System.Windows.Forms.TextBox()
        Me.chkSignaturePdfEmbedded = New System.Windows.Forms.CheckBox()
        Me.chkSignaturePdfConverted = New System.Windows.Forms.CheckBox()
        Me.chkSignaturePdfAppended = New System.Windows.Forms.CheckBox()
        Me.chkSignaturePdfForwarded = New System.Windows.Forms.CheckBox()
        Me.chkSignaturePdfFileSystem = New System.Windows.Forms.CheckBox()
        Me.lblChoosePFX = New System.Windows.Forms.Label()
        Me.cbChooseSignatureFile = New System.Windows.Forms.Button()
        Me.tbSignaturePath = New System.Windows.Forms.TextBox()
        Me.tpOverwrite = New System.Windows.Forms.TabPage()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.optRenameExistingFileAsBak = New System.Windows.Forms.RadioButton()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.optKeepExistingPdf = New System.Windows.Forms.RadioButton()
        Me.optOverwritePdf = New System.Windows.Forms.RadioButton()
        Me.gbAppendExistingPDF = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.OptionAppendNewFile = New System.Windows.Forms.RadioButton()
        Me.OptionAppendExisting = New System.Windows.Forms.RadioButton()
        Me.tpForward = New System.Windows.Forms.TabPage()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.chkFlagOriginalEmailAsCompleted = New System.Windows.Forms.CheckBox()
        Me.tbForwardTo = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tbFowardedSuffix = New System.Windows.Forms.TextBox()
        Me.tbForwardCC = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.tbForwardFrom = New System.Windows.Forms.TextBox()
        Me.tpAutomation = New System.Windows.Forms.TabPage()
        Me.GroupBox23 = New System.Windows.Forms.GroupBox()
        Me.chkScanAndConvertEmailsInMonitoredFolder = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkMarkEmailReadAfterAutomation = New System.Windows.Forms.CheckBox()
        Me.chkDeleteAutoProcessedItems = New System.Windows.Forms.CheckBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.tpBatch = New System.Windows.Forms.TabPage()
        Me.GroupBox30 = New System.Windows.Forms.GroupBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.GroupBox32 = New System.Windows.Forms.GroupBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.panelBatchNumber = New System.Windows.Forms.Panel()
        Me.tbBatchNumber = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.optProcessingInBatchSync = New System.Windows.Forms.RadioButton()
        Me.optProcessingAllAtOnce = New System.Windows.Forms.RadioButton()
        Me.optProcessingInBatchAsync = New System.Windows.Forms.RadioButton()
        Me.RadioButton8 = New System.Windows.Forms.RadioButton()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.tpExemptedExtensions = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblDontProcessFollowingAttachments2 = New System.Windows.Forms.Label()
        Me.txtNewExtension2 = New System.Windows.Forms.TextBox()
        Me.lblEnterDotNote2 = New System.Windows.Forms.Label()
        Me.lbExtensions2 = New System.Windows.Forms.ListBox()
        Me.cmdRemoveExtensions2 = New System.Windows.Forms.Button()
        Me.cmdAddNewExtension2 = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.chkEmbedExemptedAttachmentsToPdf = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblDontProcessFollowingAttachments = New System.Windows.Forms.Label()
        Me.txtNewExtension = New System.Windows.Forms.TextBox()
        Me.lblEnterDotNote = New System.Windows.Forms.Label()
        Me.lbExtensions = New System.Windows.Forms.ListBox()
        Me.cmdRemoveExtensions = New System.Windows.Forms.Button()
        Me.cmdAddNewExtension = New System.Windows.Forms.Button()
        Me.tpAdditionalPDFs = New System.Windows.Forms.TabPage()
        Me.chkEmbedPdfsEOF = New System.Windows.Forms.CheckBox()
        Me.chkEmbedPdfsBOF = New System.Windows.Forms.CheckBox()
        Me.lbEOF = New System.Windows.Forms.ListView()
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lbBOF = New System.Windows.Forms.ListView()
        Me.colFileName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colFolder = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cbUpEof = New System.Windows.Forms.Button()
        Me.cbRemoveEof = New System.Windows.Forms.Button()
        Me.cbDownEof = New System.Windows.Forms.Button()
        Me.cbUpBof = New System.Windows.Forms.Button()
        Me.cbRemoveBof = New System.Windows.Forms.Button()
        Me.cmdAddEof = New System.Windows.Forms.Button()
        Me.cbDownBof = New System.Windows.Forms.Button()
        Me.cmdAddBof = New System.Windows.Forms.Button()
        Me.tpUI = New System.Windows.Forms.TabPage()
        Me.chkContextMenuOnTop = New System.Windows.Forms.CheckBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblSelectLang = New System.Windows.Forms.Label()
        Me.cboLangs = New System.Windows.Forms.ComboBox()
        Me.lblRibbonRestartRequired = New System.Windows.Forms.Label()
        Me.chkOpenOutputFile = New System.Windows.Forms.CheckBox()
        Me.chkHidePopupMessage = New System.Windows.Forms.CheckBox()
        Me.chkCheckNewVersion = New System.Windows.Forms.CheckBox()
        Me.chkOpenOutputFolder = New System.Windows.Forms.CheckBox()
        Me.lblLearnPDFPortfolio = New System.Windows.Forms.LinkLabel()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.lblLearnAttachmentTypes = New System.Windows.Forms.LinkLabel()
        Me.lvMains = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.chkByPass = New System.Windows.Forms.CheckBox()
        Me.tabMains.SuspendLayout()
        Me.tpPdfOutput.SuspendLayout()
        Me.gbPDFA.SuspendLayout()
        Me.gbExcel.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.gbHeader.SuspendLayout()
        Me.gbPageNumber.SuspendLayout()
        Me.gbPageSetup.SuspendLayout()
        Me.tpQuickExport.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox33.SuspendLayout()
        Me.GroupBox31.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAttachments.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.gbAttachmentsOutput.SuspendLayout()
        Me.tpCompose.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tpNaming.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.tpEmbedPdf.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.tpWatermark.SuspendLayout()
        Me.GroupBox28.SuspendLayout()
        Me.tpSecurity.SuspendLayout()
        Me.GroupBox26.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        Me.tpBates.SuspendLayout()
        Me.GroupBox29.SuspendLayout()
        Me.tpUniqueIdentifier.SuspendLayout()
        Me.gbIdentifier.SuspendLayout()
        Me.gpCounter.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        Me.tpCompression.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.tpSignature.SuspendLayout()
        Me.gbSignature.SuspendLayout()
        CType(Me.logoSignature, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpOverwrite.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.gbAppendExistingPDF.SuspendLayout()
        Me.tpForward.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.tpAutomation.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.tpBatch.SuspendLayout()
        Me.GroupBox30.SuspendLayout()
        Me.GroupBox32.SuspendLayout()
        Me.panelBatchNumber.SuspendLayout()
        Me.tpExemptedExtensions.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.tpAdditionalPDFs.SuspendLayout()
        Me.tpUI.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabMains
        '
        Me.tabMains.Alignment = System.Windows.Forms.TabAlignment.Left
        ' The pages name their image by key; Mono needs the tab control's image list for that (the tabs are hidden).
        Me.tabMains.ImageList = Me.il16
        Me.tabMains.Controls.Add(Me.tpPdfOutput)
        Me.tabMains.Controls.Add(Me.tpQuickExport)
        Me.tabMains.Controls.Add(Me.tpAttachments)
        Me.tabMains.Controls.Add(Me.tpCompose)
        Me.tabMains.Controls.Add(Me.tpNaming)
        Me.tabMains.Controls.Add(Me.tpEmbedPdf)
        Me.tabMains.Controls.Add(Me.tpWatermark)
        Me.tabMains.Controls.Add(Me.tpSecurity)
        Me.tabMains.Controls.Add(Me.tpBates)
        Me.tabMains.Controls.Add(Me.tpUniqueIdentifier)
        Me.tabMains.Controls.Add(Me.tpCompression)
        Me.tabMains.Controls.Add(Me.tpSignature)
        Me.tabMains.Controls.Add(Me.tpOverwrite)
        Me.tabMains.Controls.Add(Me.tpForward)
        Me.tabMains.Controls.Add(Me.tpAutomation)
        Me.tabMains.Controls.Add(Me.tpBatch)
        Me.tabMains.Controls.Add(Me.tpExemptedExtensions)
        Me.tabMains.Controls.Add(Me.tpAdditionalPDFs)
        Me.tabMains.Controls.Add(Me.tpUI)
        Me.tabMains.ItemSize = New System.Drawing.Size(130, 1)
        Me.tabMains.Location = New System.Drawing.Point(200, 6)
        Me.tabMains.Multiline = True
        Me.tabMains.Name = "tabMains"
        Me.tabMains.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tabMains.SelectedIndex = 0
        Me.tabMains.Size = New System.Drawing.Size(720, 486)
        Me.tabMains.TabIndex = 1
        '
        'tpPdfOutput
        '
        Me.tpPdfOutput.BackColor = System.Drawing.Color.Transparent
        Me.tpPdfOutput.Controls.Add(Me.gbPDFA)
        Me.tpPdfOutput.Controls.Add(Me.gbExcel)
        Me.tpPdfOutput.Controls.Add(Me.GroupBox19)
        Me.tpPdfOutput.Controls.Add(Me.GroupBox18)
        Me.tpPdfOutput.Controls.Add(Me.gbHeader)
        Me.tpPdfOutput.Controls.Add(Me.gbPageSetup)
        Me.tpPdfOutput.Location = New System.Drawing.Point(8, 4)
        Me.tpPdfOutput.Name = "tpPdfOutput"
        Me.tpPdfOutput.Size = New System.Drawing.Size(708, 478)
        Me.tpPdfOutput.TabIndex = 3
        Me.tpPdfOutput.Text = "Others"
        Me.tpPdfOutput.UseVisualStyleBackColor = True
        '
        'gbPDFA
        '
        Me.gbPDFA.Controls.Add(Me.Label16)
        Me.gbPDFA.Controls.Add(Me.cboPDFA)
        Me.gbPDFA.Controls.Add(Me.Label6)
        Me.gbPDFA.Controls.Add(Me.Label5)
        Me.gbPDFA.Location = New System.Drawing.Point(9, 408)
        Me.gbPDFA.Name = "gbPDFA"
        Me.gbPDFA.Size = New System.Drawing.Size(690, 62)
        Me.gbPDFA.TabIndex = 5
        Me.gbPDFA.TabStop = False
        Me.gbPDFA.Text = "Page Setup"
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Green
        Me.Label16.Location = New System.Drawing.Point(303, 17)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(382, 40)
        Me.Label16.TabIndex = 8
        Me.Label16.Text = "NOTE: Applicable only to individual converted PDF. Not applicable to PDF file obt" & _
    "ained from merging multiple emails or attachments."
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboPDFA
        '
        Me.cboPDFA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPDFA.FormattingEnabled = True
        Me.cboPDFA.Location = New System.Drawing.Point(127, 27)
        Me.cboPDFA.Name = "cboPDFA"
        Me.cboPDFA.Size = New System.Drawing.Size(170, 21)
        Me.cboPDFA.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(19, 28)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Conformance"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(691, 17)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "PDF/A Conformance Level"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbExcel
        '
        Me.gbExcel.Controls.Add(Me.chkExcelCenterVertically)
        Me.gbExcel.Controls.Add(Me.Label3)
        Me.gbExcel.Controls.Add(Me.chkExcelCenterHorizontally)
        Me.gbExcel.Controls.Add(Me.chkExcelPrintHeadings)
        Me.gbExcel.Controls.Add(Me.chkExcelPrintGridlines)
        Me.gbExcel.Location = New System.Drawing.Point(381, 124)
        Me.gbExcel.Name = "gbExcel"
        Me.gbExcel.Size = New System.Drawing.Size(319, 124)
        Me.gbExcel.TabIndex = 4
        Me.gbExcel.TabStop = False
        Me.gbExcel.Text = "Page Setup"
        '
        'chkExcelCenterVertically
        '
        Me.chkExcelCenterVertically.AutoSize = True
        Me.chkExcelCenterVertically.Location = New System.Drawing.Point(9, 96)
        Me.chkExcelCenterVertically.Name = "chkExcelCenterVertically"
        Me.chkExcelCenterVertically.Size = New System.Drawing.Size(105, 17)
        Me.chkExcelCenterVertically.TabIndex = 10
        Me.chkExcelCenterVertically.Text = "Center Vertically"
        Me.chkExcelCenterVertically.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(319, 17)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "SpreadSheet Settings"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkExcelCenterHorizontally
        '
        Me.chkExcelCenterHorizontally.AutoSize = True
        Me.chkExcelCenterHorizontally.Location = New System.Drawing.Point(9, 73)
        Me.chkExcelCenterHorizontally.Name = "chkExcelCenterHorizontally"
        Me.chkExcelCenterHorizontally.Size = New System.Drawing.Size(118, 17)
        Me.chkExcelCenterHorizontally.TabIndex = 9
        Me.chkExcelCenterHorizontally.Text = "Center Horizontally"
        Me.chkExcelCenterHorizontally.UseVisualStyleBackColor = True
        '
        'chkExcelPrintHeadings
        '
        Me.chkExcelPrintHeadings.AutoSize = True
        Me.chkExcelPrintHeadings.Location = New System.Drawing.Point(9, 27)
        Me.chkExcelPrintHeadings.Name = "chkExcelPrintHeadings"
        Me.chkExcelPrintHeadings.Size = New System.Drawing.Size(95, 17)
        Me.chkExcelPrintHeadings.TabIndex = 7
        Me.chkExcelPrintHeadings.Text = "Print Headings"
        Me.chkExcelPrintHeadings.UseVisualStyleBackColor = True
        '
        'chkExcelPrintGridlines
        '
        Me.chkExcelPrintGridlines.AutoSize = True
        Me.chkExcelPrintGridlines.Location = New System.Drawing.Point(9, 50)
        Me.chkExcelPrintGridlines.Name = "chkExcelPrintGridlines"
        Me.chkExcelPrintGridlines.Size = New System.Drawing.Size(91, 17)
        Me.chkExcelPrintGridlines.TabIndex = 8
        Me.chkExcelPrintGridlines.Text = "Print Gridlines"
        Me.chkExcelPrintGridlines.UseVisualStyleBackColor = True
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.Label40)
        Me.GroupBox19.Controls.Add(Me.optEncryptedPdfPromptPassword)
        Me.GroupBox19.Controls.Add(Me.optEncryptedPdfEmbedAsAttachments)
        Me.GroupBox19.Controls.Add(Me.optEncryptedPdfIgnore)
        Me.GroupBox19.Location = New System.Drawing.Point(381, 9)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(319, 108)
        Me.GroupBox19.TabIndex = 1
        Me.GroupBox19.TabStop = False
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label40.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(0, 0)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(319, 17)
        Me.Label40.TabIndex = 0
        Me.Label40.Text = "When merging encrypted attachments into one PDF"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'optEncryptedPdfPromptPassword
        '
        Me.optEncryptedPdfPromptPassword.AutoSize = True
        Me.optEncryptedPdfPromptPassword.Location = New System.Drawing.Point(9, 24)
        Me.optEncryptedPdfPromptPassword.Name = "optEncryptedPdfPromptPassword"
        Me.optEncryptedPdfPromptPassword.Size = New System.Drawing.Size(242, 17)
        Me.optEncryptedPdfPromptPassword.TabIndex = 1
        Me.optEncryptedPdfPromptPassword.TabStop = True
        Me.optEncryptedPdfPromptPassword.Text = "Prompt for password to merge as PDF pages "
        Me.optEncryptedPdfPromptPassword.UseVisualStyleBackColor = True
        '
        'optEncryptedPdfEmbedAsAttachments
        '
        Me.optEncryptedPdfEmbedAsAttachments.AutoSize = True
        Me.optEncryptedPdfEmbedAsAttachments.Location = New System.Drawing.Point(9, 48)
        Me.optEncryptedPdfEmbedAsAttachments.Name = "optEncryptedPdfEmbedAsAttachments"
        Me.optEncryptedPdfEmbedAsAttachments.Size = New System.Drawing.Size(233, 17)
        Me.optEncryptedPdfEmbedAsAttachments.TabIndex = 2
        Me.optEncryptedPdfEmbedAsAttachments.TabStop = True
        Me.optEncryptedPdfEmbedAsAttachments.Text = "Embed as original attachments into the PDF"
        Me.optEncryptedPdfEmbedAsAttachments.UseVisualStyleBackColor = True
        '
        'optEncryptedPdfIgnore
        '
        Me.optEncryptedPdfIgnore.AutoSize = True
        Me.optEncryptedPdfIgnore.Location = New System.Drawing.Point(9, 73)
        Me.optEncryptedPdfIgnore.Name = "optEncryptedPdfIgnore"
        Me.optEncryptedPdfIgnore.Size = New System.Drawing.Size(203, 17)
        Me.optEncryptedPdfIgnore.TabIndex = 3
        Me.optEncryptedPdfIgnore.TabStop = True
        Me.optEncryptedPdfIgnore.Text = "Ignore and don't include into the PDF"
        Me.optEncryptedPdfIgnore.UseVisualStyleBackColor = True
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.chkRetainExistingBookmarksInCombinedPdf)
        Me.GroupBox18.Controls.Add(Me.Label23)
        Me.GroupBox18.Controls.Add(Me.chkUseMemoFirstPageEmail)
        Me.GroupBox18.Controls.Add(Me.cmbPages)
        Me.GroupBox18.Controls.Add(Me.chkDiscardMessageHeaders)
        Me.GroupBox18.Controls.Add(Me.chk2PagesPDF)
        Me.GroupBox18.Location = New System.Drawing.Point(381, 254)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(319, 147)
        Me.GroupBox18.TabIndex = 3
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "When appending to existing PDF"
        '
        'chkRetainExistingBookmarksInCombinedPdf
        '
        Me.chkRetainExistingBookmarksInCombinedPdf.AutoSize = True
        Me.chkRetainExistingBookmarksInCombinedPdf.Location = New System.Drawing.Point(9, 74)
        Me.chkRetainExistingBookmarksInCombinedPdf.Name = "chkRetainExistingBookmarksInCombinedPdf"
        Me.chkRetainExistingBookmarksInCombinedPdf.Size = New System.Drawing.Size(268, 17)
        Me.chkRetainExistingBookmarksInCombinedPdf.TabIndex = 23
        Me.chkRetainExistingBookmarksInCombinedPdf.Text = "Retain existing bookmarks in the combined PDF file"
        Me.chkRetainExistingBookmarksInCombinedPdf.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(0, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(319, 17)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "Others"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkUseMemoFirstPageEmail
        '
        Me.chkUseMemoFirstPageEmail.AutoSize = True
        Me.chkUseMemoFirstPageEmail.Location = New System.Drawing.Point(9, 51)
        Me.chkUseMemoFirstPageEmail.Name = "chkUseMemoFirstPageEmail"
        Me.chkUseMemoFirstPageEmail.Size = New System.Drawing.Size(272, 17)
        Me.chkUseMemoFirstPageEmail.TabIndex = 4
        Me.chkUseMemoFirstPageEmail.Text = "Use memo style in the first page of the email in PDF"
        Me.chkUseMemoFirstPageEmail.UseVisualStyleBackColor = True
        '
        'cmbPages
        '
        Me.cmbPages.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPages.FormattingEnabled = True
        Me.cmbPages.Location = New System.Drawing.Point(30, 120)
        Me.cmbPages.Name = "cmbPages"
        Me.cmbPages.Size = New System.Drawing.Size(140, 21)
        Me.cmbPages.TabIndex = 13
        '
        'chkDiscardMessageHeaders
        '
        Me.chkDiscardMessageHeaders.AutoSize = True
        Me.chkDiscardMessageHeaders.Location = New System.Drawing.Point(9, 28)
        Me.chkDiscardMessageHeaders.Name = "chkDiscardMessageHeaders"
        Me.chkDiscardMessageHeaders.Size = New System.Drawing.Size(208, 17)
        Me.chkDiscardMessageHeaders.TabIndex = 2
        Me.chkDiscardMessageHeaders.Text = "Discard Email message headers in PDF"
        Me.chkDiscardMessageHeaders.UseVisualStyleBackColor = True
        '
        'chk2PagesPDF
        '
        Me.chk2PagesPDF.AutoSize = True
        Me.chk2PagesPDF.Location = New System.Drawing.Point(9, 97)
        Me.chk2PagesPDF.Name = "chk2PagesPDF"
        Me.chk2PagesPDF.Size = New System.Drawing.Size(259, 17)
        Me.chk2PagesPDF.TabIndex = 12
        Me.chk2PagesPDF.Text = "Restrict Email body to the following pages in PDF"
        Me.chk2PagesPDF.UseVisualStyleBackColor = True
        '
        'gbHeader
        '
        Me.gbHeader.Controls.Add(Me.optTitleCaptionFooter)
        Me.gbHeader.Controls.Add(Me.optTitleCaptionHeader)
        Me.gbHeader.Controls.Add(Me.Label20)
        Me.gbHeader.Controls.Add(Me.tbTitleCaption)
        Me.gbHeader.Controls.Add(Me.chkAddTitleCaption)
        Me.gbHeader.Controls.Add(Me.chkAddPageNumber)
        Me.gbHeader.Controls.Add(Me.gbPageNumber)
        Me.gbHeader.Location = New System.Drawing.Point(9, 197)
        Me.gbHeader.Name = "gbHeader"
        Me.gbHeader.Size = New System.Drawing.Size(359, 204)
        Me.gbHeader.TabIndex = 2
        Me.gbHeader.TabStop = False
        Me.gbHeader.Text = "Add PDF Header and Footer information"
        '
        'optTitleCaptionFooter
        '
        Me.optTitleCaptionFooter.AutoSize = True
        Me.optTitleCaptionFooter.Location = New System.Drawing.Point(288, 145)
        Me.optTitleCaptionFooter.Name = "optTitleCaptionFooter"
        Me.optTitleCaptionFooter.Size = New System.Drawing.Size(57, 17)
        Me.optTitleCaptionFooter.TabIndex = 7
        Me.optTitleCaptionFooter.TabStop = True
        Me.optTitleCaptionFooter.Text = "Footer"
        Me.optTitleCaptionFooter.UseVisualStyleBackColor = True
        '
        'optTitleCaptionHeader
        '
        Me.optTitleCaptionHeader.AutoSize = True
        Me.optTitleCaptionHeader.Location = New System.Drawing.Point(172, 146)
        Me.optTitleCaptionHeader.Name = "optTitleCaptionHeader"
        Me.optTitleCaptionHeader.Size = New System.Drawing.Size(60, 17)
        Me.optTitleCaptionHeader.TabIndex = 6
        Me.optTitleCaptionHeader.TabStop = True
        Me.optTitleCaptionHeader.Text = "Header"
        Me.optTitleCaptionHeader.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(0, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(359, 17)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "Add PDF Header and Footer information"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbTitleCaption
        '
        Me.tbTitleCaption.Location = New System.Drawing.Point(22, 169)
        Me.tbTitleCaption.Name = "tbTitleCaption"
        Me.tbTitleCaption.Size = New System.Drawing.Size(326, 21)
        Me.tbTitleCaption.TabIndex = 5
        '
        'chkAddTitleCaption
        '
        Me.chkAddTitleCaption.AutoSize = True
        Me.chkAddTitleCaption.Location = New System.Drawing.Point(8, 146)
        Me.chkAddTitleCaption.Name = "chkAddTitleCaption"
        Me.chkAddTitleCaption.Size = New System.Drawing.Size(108, 17)
        Me.chkAddTitleCaption.TabIndex = 4
        Me.chkAddTitleCaption.Text = "Add Title Caption"
        Me.chkAddTitleCaption.UseVisualStyleBackColor = True
        '
        'chkAddPageNumber
        '
        Me.chkAddPageNumber.AutoSize = True
        Me.chkAddPageNumber.Location = New System.Drawing.Point(8, 24)
        Me.chkAddPageNumber.Name = "chkAddPageNumber"
        Me.chkAddPageNumber.Size = New System.Drawing.Size(112, 17)
        Me.chkAddPageNumber.TabIndex = 1
        Me.chkAddPageNumber.Text = "Add Page Number"
        Me.chkAddPageNumber.UseVisualStyleBackColor = True
        '
        'gbPageNumber
        '
        Me.gbPageNumber.Controls.Add(Me.optBottomRight)
        Me.gbPageNumber.Controls.Add(Me.optBottomLeft)
        Me.gbPageNumber.Controls.Add(Me.optTopLeft)
        Me.gbPageNumber.Controls.Add(Me.chkPageNumberToAppendedPDF)
        Me.gbPageNumber.Controls.Add(Me.optTopRight)
        Me.gbPageNumber.Controls.Add(Me.optBottomCenter)
        Me.gbPageNumber.Controls.Add(Me.optTopCenter)
        Me.gbPageNumber.Location = New System.Drawing.Point(18, 42)
        Me.gbPageNumber.Name = "gbPageNumber"
        Me.gbPageNumber.Size = New System.Drawing.Size(326, 98)
        Me.gbPageNumber.TabIndex = 3
        Me.gbPageNumber.TabStop = False
        '
        'optBottomRight
        '
        Me.optBottomRight.AutoSize = True
        Me.optBottomRight.Location = New System.Drawing.Point(229, 43)
        Me.optBottomRight.Name = "optBottomRight"
        Me.optBottomRight.Size = New System.Drawing.Size(87, 17)
        Me.optBottomRight.TabIndex = 4
        Me.optBottomRight.TabStop = True
        Me.optBottomRight.Text = "Bottom Right"
        Me.optBottomRight.UseVisualStyleBackColor = True
        '
        'optBottomLeft
        '
        Me.optBottomLeft.AutoSize = True
        Me.optBottomLeft.Location = New System.Drawing.Point(10, 45)
        Me.optBottomLeft.Name = "optBottomLeft"
        Me.optBottomLeft.Size = New System.Drawing.Size(81, 17)
        Me.optBottomLeft.TabIndex = 5
        Me.optBottomLeft.TabStop = True
        Me.optBottomLeft.Text = "Bottom Left"
        Me.optBottomLeft.UseVisualStyleBackColor = True
        '
        'optTopLeft
        '
        Me.optTopLeft.AutoSize = True
        Me.optTopLeft.Location = New System.Drawing.Point(10, 20)
        Me.optTopLeft.Name = "optTopLeft"
        Me.optTopLeft.Size = New System.Drawing.Size(65, 17)
        Me.optTopLeft.TabIndex = 0
        Me.optTopLeft.TabStop = True
        Me.optTopLeft.Text = "Top Left"
        Me.optTopLeft.UseVisualStyleBackColor = True
        '
        'chkPageNumberToAppendedPDF
        '
        Me.chkPageNumberToAppendedPDF.AutoSize = True
        Me.chkPageNumberToAppendedPDF.Location = New System.Drawing.Point(10, 70)
        Me.chkPageNumberToAppendedPDF.Name = "chkPageNumberToAppendedPDF"
        Me.chkPageNumberToAppendedPDF.Size = New System.Drawing.Size(140, 17)
        Me.chkPageNumberToAppendedPDF.TabIndex = 2
        Me.chkPageNumberToAppendedPDF.Text = "Apply to Appended PDF"
        Me.chkPageNumberToAppendedPDF.UseVisualStyleBackColor = True
        '
        'optTopRight
        '
        Me.optTopRight.AutoSize = True
        Me.optTopRight.Location = New System.Drawing.Point(229, 20)
        Me.optTopRight.Name = "optTopRight"
        Me.optTopRight.Size = New System.Drawing.Size(71, 17)
        Me.optTopRight.TabIndex = 2
        Me.optTopRight.TabStop = True
        Me.optTopRight.Text = "Top Right"
        Me.optTopRight.UseVisualStyleBackColor = True
        '
        'optBottomCenter
        '
        Me.optBottomCenter.AutoSize = True
        Me.optBottomCenter.Location = New System.Drawing.Point(109, 43)
        Me.optBottomCenter.Name = "optBottomCenter"
        Me.optBottomCenter.Size = New System.Drawing.Size(95, 17)
        Me.optBottomCenter.TabIndex = 3
        Me.optBottomCenter.TabStop = True
        Me.optBottomCenter.Text = "Bottom Center"
        Me.optBottomCenter.UseVisualStyleBackColor = True
        '
        'optTopCenter
        '
        Me.optTopCenter.AutoSize = True
        Me.optTopCenter.Location = New System.Drawing.Point(109, 20)
        Me.optTopCenter.Name = "optTopCenter"
        Me.optTopCenter.Size = New System.Drawing.Size(79, 17)
        Me.optTopCenter.TabIndex = 1
        Me.optTopCenter.TabStop = True
        Me.optTopCenter.Text = "Top Center"
        Me.optTopCenter.UseVisualStyleBackColor = True
        '
        'gbPageSetup
        '
        Me.gbPageSetup.Controls.Add(Me.Label15)
        Me.gbPageSetup.Controls.Add(Me.chkOverwritePageSetup)
        Me.gbPageSetup.Controls.Add(Me.Label21)
        Me.gbPageSetup.Controls.Add(Me.lblOrientation)
        Me.gbPageSetup.Controls.Add(Me.optOrientationLandscape)
        Me.gbPageSetup.Controls.Add(Me.optOrientationPortrait)
        Me.gbPageSetup.Controls.Add(Me.cboPaperSize)
        Me.gbPageSetup.Controls.Add(Me.lblPaperSize)
        Me.gbPageSetup.Location = New System.Drawing.Point(9, 9)
        Me.gbPageSetup.Name = "gbPageSetup"
        Me.gbPageSetup.Size = New System.Drawing.Size(356, 176)
        Me.gbPageSetup.TabIndex = 0
        Me.gbPageSetup.TabStop = False
        Me.gbPageSetup.Text = "Page Setup"
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.Green
        Me.Label15.Location = New System.Drawing.Point(22, 44)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(322, 64)
        Me.Label15.TabIndex = 7
        Me.Label15.Text = resources.GetString("Label15.Text")
        '
        'chkOverwritePageSetup
        '
        Me.chkOverwritePageSetup.AutoSize = True
        Me.chkOverwritePageSetup.Location = New System.Drawing.Point(8, 24)
        Me.chkOverwritePageSetup.Name = "chkOverwritePageSetup"
        Me.chkOverwritePageSetup.Size = New System.Drawing.Size(205, 17)
        Me.chkOverwritePageSetup.TabIndex = 6
        Me.chkOverwritePageSetup.Text = "Overwrite Page Setup in PDF Output "
        Me.chkOverwritePageSetup.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(0, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(356, 17)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "Page Setup"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOrientation
        '
        Me.lblOrientation.AutoSize = True
        Me.lblOrientation.Location = New System.Drawing.Point(26, 149)
        Me.lblOrientation.Name = "lblOrientation"
        Me.lblOrientation.Size = New System.Drawing.Size(61, 13)
        Me.lblOrientation.TabIndex = 3
        Me.lblOrientation.Text = "Orientation"
        '
        'optOrientationLandscape
        '
        Me.optOrientationLandscape.AutoSize = True
        Me.optOrientationLandscape.Location = New System.Drawing.Point(240, 149)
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
        Me.optOrientationPortrait.Location = New System.Drawing.Point(118, 149)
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
        Me.cboPaperSize.Location = New System.Drawing.Point(118, 115)
        Me.cboPaperSize.Name = "cboPaperSize"
        Me.cboPaperSize.Size = New System.Drawing.Size(226, 21)
        Me.cboPaperSize.TabIndex = 2
        '
        'lblPaperSize
        '
        Me.lblPaperSize.AutoSize = True
        Me.lblPaperSize.Location = New System.Drawing.Point(24, 118)
        Me.lblPaperSize.Name = "lblPaperSize"
        Me.lblPaperSize.Size = New System.Drawing.Size(53, 13)
        Me.lblPaperSize.TabIndex = 1
        Me.lblPaperSize.Text = "Page Size"
        '
        'tpQuickExport
        '
        Me.tpQuickExport.Controls.Add(Me.GroupBox5)
        Me.tpQuickExport.Location = New System.Drawing.Point(8, 4)
        Me.tpQuickExport.Name = "tpQuickExport"
        Me.tpQuickExport.Size = New System.Drawing.Size(708, 478)
        Me.tpQuickExport.TabIndex = 13
        Me.tpQuickExport.Text = "Quick Export"
        Me.tpQuickExport.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.GroupBox33)
        Me.GroupBox5.Controls.Add(Me.GroupBox31)
        Me.GroupBox5.Controls.Add(Me.Label51)
        Me.GroupBox5.Controls.Add(Me.PictureBox1)
        Me.GroupBox5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(9, 9)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(690, 460)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "For Quick Export button"
        '
        'GroupBox33
        '
        Me.GroupBox33.Controls.Add(Me.cmbDefaultQuickButtonForwardAsPdf)
        Me.GroupBox33.Location = New System.Drawing.Point(247, 115)
        Me.GroupBox33.Name = "GroupBox33"
        Me.GroupBox33.Size = New System.Drawing.Size(404, 61)
        Me.GroupBox33.TabIndex = 26
        Me.GroupBox33.TabStop = False
        Me.GroupBox33.Text = "Default conversion type for 'Forward as PDF' quick button"
        '
        'cmbDefaultQuickButtonForwardAsPdf
        '
        Me.cmbDefaultQuickButtonForwardAsPdf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDefaultQuickButtonForwardAsPdf.FormattingEnabled = True
        Me.cmbDefaultQuickButtonForwardAsPdf.Location = New System.Drawing.Point(21, 20)
        Me.cmbDefaultQuickButtonForwardAsPdf.Name = "cmbDefaultQuickButtonForwardAsPdf"
        Me.cmbDefaultQuickButtonForwardAsPdf.Size = New System.Drawing.Size(358, 21)
        Me.cmbDefaultQuickButtonForwardAsPdf.TabIndex = 28
        '
        'GroupBox31
        '
        Me.GroupBox31.Controls.Add(Me.cmbDefaultQuickButtonSaveAsPdf)
        Me.GroupBox31.Location = New System.Drawing.Point(247, 34)
        Me.GroupBox31.Name = "GroupBox31"
        Me.GroupBox31.Size = New System.Drawing.Size(404, 61)
        Me.GroupBox31.TabIndex = 25
        Me.GroupBox31.TabStop = False
        Me.GroupBox31.Text = "Default conversion type for 'Save as PDF' quick button"
        '
        'cmbDefaultQuickButtonSaveAsPdf
        '
        Me.cmbDefaultQuickButtonSaveAsPdf.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDefaultQuickButtonSaveAsPdf.FormattingEnabled = True
        Me.cmbDefaultQuickButtonSaveAsPdf.Location = New System.Drawing.Point(21, 22)
        Me.cmbDefaultQuickButtonSaveAsPdf.Name = "cmbDefaultQuickButtonSaveAsPdf"
        Me.cmbDefaultQuickButtonSaveAsPdf.Size = New System.Drawing.Size(358, 21)
        Me.cmbDefaultQuickButtonSaveAsPdf.TabIndex = 27
        '
        'Label51
        '
        Me.Label51.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label51.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(0, 0)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(690, 17)
        Me.Label51.TabIndex = 21
        Me.Label51.Text = "For Quick Export button"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(21, 48)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(192, 108)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'tpAttachments
        '
        Me.tpAttachments.BackColor = System.Drawing.Color.Transparent
        Me.tpAttachments.Controls.Add(Me.GroupBox4)
        Me.tpAttachments.Controls.Add(Me.gbAttachmentsOutput)
        Me.tpAttachments.ImageKey = "attachments"
        Me.tpAttachments.Location = New System.Drawing.Point(8, 4)
        Me.tpAttachments.Name = "tpAttachments"
        Me.tpAttachments.Padding = New System.Windows.Forms.Padding(3)
        Me.tpAttachments.Size = New System.Drawing.Size(708, 478)
        Me.tpAttachments.TabIndex = 0
        Me.tpAttachments.Text = "Attachments to PDF"
        Me.tpAttachments.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkFlattenFormFields)
        Me.GroupBox4.Controls.Add(Me.chkAddPagesCountInBookmark)
        Me.GroupBox4.Controls.Add(Me.GroupBox21)
        Me.GroupBox4.Controls.Add(Me.chkPrintEmailAttachmentNameInHeader)
        Me.GroupBox4.Controls.Add(Me.Label49)
        Me.GroupBox4.Controls.Add(Me.chkOutputSubFolderEmailToo)
        Me.GroupBox4.Controls.Add(Me.chkEmbedAttachmentsInOriginalFormat)
        Me.GroupBox4.Controls.Add(Me.chkPrintImageFileNameInPdfPage)
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
    End Sub

End Class
