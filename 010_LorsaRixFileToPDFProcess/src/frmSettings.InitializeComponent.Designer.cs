namespace LorsaRix.FileToPDFProcess {
    using System;
    using System.Diagnostics;
    using System.Drawing;
    using System.Windows.Forms;

    public partial class frmSettings : System.Windows.Forms.Form {

        [DebuggerStepThrough()]
        private void InitializeComponent() {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmSettings));
            this.cmdSave = new System.Windows.Forms.Button();
            this.OptionAppendNewFile = new System.Windows.Forms.RadioButton();
            this.OptionAppendExisting = new System.Windows.Forms.RadioButton();
            this.cmdExit = new System.Windows.Forms.Button();
            this.Panel3 = new System.Windows.Forms.Panel();
            this.optMsgPortfolio = new System.Windows.Forms.RadioButton();
            this.optMsgNone = new System.Windows.Forms.RadioButton();
            this.optMsgOnePDF = new System.Windows.Forms.RadioButton();
            this.optMsgOwnPDFs = new System.Windows.Forms.RadioButton();
            this.Label2 = new System.Windows.Forms.Label();
            this.Panel2 = new System.Windows.Forms.Panel();
            this.optZipPortfolio = new System.Windows.Forms.RadioButton();
            this.optZipOnePDF = new System.Windows.Forms.RadioButton();
            this.optZipOwnPDFs = new System.Windows.Forms.RadioButton();
            this.panelConvertToPDFAndEmail = new System.Windows.Forms.Panel();
            this.Label5 = new System.Windows.Forms.Label();
            this.tbEmailPortfolioName = new System.Windows.Forms.TextBox();
            this.optEmailPortfolio = new System.Windows.Forms.RadioButton();
            this.Label3 = new System.Windows.Forms.Label();
            this.tbEmailOnePDFName = new System.Windows.Forms.TextBox();
            this.optEmailOnePDF = new System.Windows.Forms.RadioButton();
            this.optEmailOwnPDFs = new System.Windows.Forms.RadioButton();
            this.OFD = new System.Windows.Forms.OpenFileDialog();
            this.il17 = new System.Windows.Forms.ImageList(this.components);
            this.Label8 = new System.Windows.Forms.Label();
            this.Panel4 = new System.Windows.Forms.Panel();
            this.Label4 = new System.Windows.Forms.Label();
            this.TabControl1 = new System.Windows.Forms.TabControl();
            this.tabGeneral = new System.Windows.Forms.TabPage();
            this.Label25 = new System.Windows.Forms.Label();
            this.Panel5 = new System.Windows.Forms.Panel();
            this.optTiFFOnePDF = new System.Windows.Forms.RadioButton();
            this.optTiFFOwnPDFs = new System.Windows.Forms.RadioButton();
            this.Label1 = new System.Windows.Forms.Label();
            this.tabOthers = new System.Windows.Forms.TabPage();
            this.chkIncludeSubFolders = new System.Windows.Forms.CheckBox();
            this.chkIncludeMarkup = new System.Windows.Forms.CheckBox();
            this.chkIgnorePassword = new System.Windows.Forms.CheckBox();
            this.chkEmbedPasswordProtectedPdfs = new System.Windows.Forms.CheckBox();
            this.cboPDFNamingScheme = new System.Windows.Forms.ComboBox();
            this.Label6 = new System.Windows.Forms.Label();
            this.cboDateFormat = new System.Windows.Forms.ComboBox();
            this.lblDateFormatToUse = new System.Windows.Forms.Label();
            this.chkEmbedUnsupportedFilesInOriginalFormat = new System.Windows.Forms.CheckBox();
            this.chkDiscardEmailAddresses = new System.Windows.Forms.CheckBox();
            this.chkDiscardMessageHeaders = new System.Windows.Forms.CheckBox();
            this.chkInsertFolderTitleInPDF = new System.Windows.Forms.CheckBox();
            this.chkPDFGrayscale = new System.Windows.Forms.CheckBox();
            this.chkPDFACompliant = new System.Windows.Forms.CheckBox();
            this.chkFilterFileExtension = new System.Windows.Forms.CheckBox();
            this.chkAddBookmark = new System.Windows.Forms.CheckBox();
            this.gbHeader = new System.Windows.Forms.GroupBox();
            this.GroupBox2 = new System.Windows.Forms.GroupBox();
            this.optFileNameTop = new System.Windows.Forms.RadioButton();
            this.optFileNameBottom = new System.Windows.Forms.RadioButton();
            this.chkPrintFileNameInHeader = new System.Windows.Forms.CheckBox();
            this.tbFooterCaption = new System.Windows.Forms.TextBox();
            this.chkAddFooterCaption = new System.Windows.Forms.CheckBox();
            this.chkAddPageNumber = new System.Windows.Forms.CheckBox();
            this.gbPageNumber = new System.Windows.Forms.GroupBox();
            this.optLeft = new System.Windows.Forms.RadioButton();
            this.optRight = new System.Windows.Forms.RadioButton();
            this.optBottom = new System.Windows.Forms.RadioButton();
            this.optTop = new System.Windows.Forms.RadioButton();
            this.tabShell = new System.Windows.Forms.TabPage();
            this.chkZipFileToPDFOpenFolder = new System.Windows.Forms.CheckBox();
            this.Label21 = new System.Windows.Forms.Label();
            this.chkShowContextMenuQuickPDF = new System.Windows.Forms.CheckBox();
            this.chkZipFileToPDFSubfolder = new System.Windows.Forms.CheckBox();
            this.chkShowContextMenuAppendPDF = new System.Windows.Forms.CheckBox();
            this.chkShowContextMenuEmailPDF = new System.Windows.Forms.CheckBox();
            this.tabWatermark = new System.Windows.Forms.TabPage();
            this.chkWatermarkAutoPdf = new System.Windows.Forms.CheckBox();
            this.chkWatermarkPdfAppended = new System.Windows.Forms.CheckBox();
            this.chkWatermarkPdfEmailed = new System.Windows.Forms.CheckBox();
            this.chkWatermarkPdfFileSystem = new System.Windows.Forms.CheckBox();
            this.cbRemoveWatermark = new System.Windows.Forms.Button();
            this.cbNewWatermark = new System.Windows.Forms.Button();
            this.cbEditWatermark = new System.Windows.Forms.Button();
            this.Label22 = new System.Windows.Forms.Label();
            this.lbTemplatesWatermark = new System.Windows.Forms.ListBox();
            this.Label14 = new System.Windows.Forms.Label();
            this.cboTemplatesWatermark = new System.Windows.Forms.ComboBox();
            this.tabSecurity = new System.Windows.Forms.TabPage();
            this.chkSecurityAutoPdf = new System.Windows.Forms.CheckBox();
            this.chkSecurityPdfAppended = new System.Windows.Forms.CheckBox();
            this.chkSecurityPdfEmailed = new System.Windows.Forms.CheckBox();
            this.chkSecurityPdfFileSystem = new System.Windows.Forms.CheckBox();
            this.cbRemoveSecurity = new System.Windows.Forms.Button();
            this.cbNewSecurity = new System.Windows.Forms.Button();
            this.cbEditSecurity = new System.Windows.Forms.Button();
            this.Label23 = new System.Windows.Forms.Label();
            this.lbTemplatesSecurity = new System.Windows.Forms.ListBox();
            this.Label13 = new System.Windows.Forms.Label();
            this.cboTemplatesSecurity = new System.Windows.Forms.ComboBox();
            this.tabPageSetup = new System.Windows.Forms.TabPage();
            this.GroupBox1 = new System.Windows.Forms.GroupBox();
            this.optOrientationPortrait = new System.Windows.Forms.RadioButton();
            this.optOrientationLandscape = new System.Windows.Forms.RadioButton();
            this.gbPDFOptimization = new System.Windows.Forms.GroupBox();
            this.lblSmallerSize = new System.Windows.Forms.Label();
            this.lblLargerSize = new System.Windows.Forms.Label();
            this.optionPDFOptimizationSize = new System.Windows.Forms.RadioButton();
            this.optionPDFOptimizationQuality = new System.Windows.Forms.RadioButton();
            this.lblPaperSize = new System.Windows.Forms.Label();
            this.PictureBox3 = new System.Windows.Forms.PictureBox();
            this.chkUseOriginalImageSize = new System.Windows.Forms.CheckBox();
            this.cboPaperSize = new System.Windows.Forms.ComboBox();
            this.tabAutomation = new System.Windows.Forms.TabPage();
            this.lblUpgradeNow = new System.Windows.Forms.LinkLabel();
            this.lblUpgradeRequired = new System.Windows.Forms.Label();
            this.chkEnableAutomation = new System.Windows.Forms.CheckBox();
            this.cmdAdd = new System.Windows.Forms.Button();
            this.cmdEdit = new System.Windows.Forms.Button();
            this.cmdRemove = new System.Windows.Forms.Button();
            this.lvFolders = new System.Windows.Forms.ListView();
            this.colFolder = new System.Windows.Forms.ColumnHeader();
            this.colExtensions = new System.Windows.Forms.ColumnHeader();
            this.colOutputFolder = new System.Windows.Forms.ColumnHeader();
            this.il16 = new System.Windows.Forms.ImageList(this.components);
            this.lblLearnAttachmentTypes = new System.Windows.Forms.LinkLabel();
            this.lblLearnPDFPortfolio = new System.Windows.Forms.LinkLabel();
            this.cmdLicense = new System.Windows.Forms.Button();
            this.lblPurchase = new System.Windows.Forms.LinkLabel();
            this.lblFAQs = new System.Windows.Forms.LinkLabel();
            this.lblHelp = new System.Windows.Forms.LinkLabel();
            this.lblHomePage = new System.Windows.Forms.LinkLabel();
            this.chkNewUpdate = new System.Windows.Forms.LinkLabel();
            this.Panel3.SuspendLayout();
            this.Panel2.SuspendLayout();
            this.panelConvertToPDFAndEmail.SuspendLayout();
            this.Panel4.SuspendLayout();
            this.TabControl1.SuspendLayout();
            this.tabGeneral.SuspendLayout();
            this.Panel5.SuspendLayout();
            this.tabOthers.SuspendLayout();
            this.gbHeader.SuspendLayout();
            this.GroupBox2.SuspendLayout();
            this.gbPageNumber.SuspendLayout();
            this.tabShell.SuspendLayout();
            this.tabWatermark.SuspendLayout();
            this.tabSecurity.SuspendLayout();
            this.tabPageSetup.SuspendLayout();
            this.GroupBox1.SuspendLayout();
            this.gbPDFOptimization.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.PictureBox3)).BeginInit();
            this.tabAutomation.SuspendLayout();
            this.SuspendLayout();
            // 
            // cmdSave
            // 
            this.cmdSave.Image = (System.Drawing.Image)resources.GetObject("cmdSave.Image");
            this.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cmdSave.Location = new System.Drawing.Point(422, 414);
            this.cmdSave.Name = "cmdSave";
            this.cmdSave.Size = new System.Drawing.Size(109, 28);
            this.cmdSave.TabIndex = 12;
            this.cmdSave.Text = "&Save";
            this.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.cmdSave.UseVisualStyleBackColor = true;
            // 
            // OptionAppendNewFile
            // 
            this.OptionAppendNewFile.AutoSize = true;
            this.OptionAppendNewFile.Location = new System.Drawing.Point(5, 24);
            this.OptionAppendNewFile.Name = "OptionAppendNewFile";
            this.OptionAppendNewFile.Size = new System.Drawing.Size(105, 17);
            this.OptionAppendNewFile.TabIndex = 1;
            this.OptionAppendNewFile.TabStop = true;
            this.OptionAppendNewFile.Text = "Output a new file";
            this.OptionAppendNewFile.UseVisualStyleBackColor = true;
            // 
            // OptionAppendExisting
            // 
            this.OptionAppendExisting.AutoSize = true;
            this.OptionAppendExisting.Location = new System.Drawing.Point(5, 1);
            this.OptionAppendExisting.Name = "OptionAppendExisting";
            this.OptionAppendExisting.Size = new System.Drawing.Size(149, 17);
            this.OptionAppendExisting.TabIndex = 0;
            this.OptionAppendExisting.TabStop = true;
            this.OptionAppendExisting.Text = "Output to the existing PDF";
            this.OptionAppendExisting.UseVisualStyleBackColor = true;
            // 
            // cmdExit
            // 
            this.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdExit.Location = new System.Drawing.Point(537, 414);
            this.cmdExit.Name = "cmdExit";
            this.cmdExit.Size = new System.Drawing.Size(109, 28);
            this.cmdExit.TabIndex = 13;
            this.cmdExit.Text = "E&xit";
            this.cmdExit.UseVisualStyleBackColor = true;
            // 
            // Panel3
            // 
            this.Panel3.Controls.Add(this.optMsgPortfolio);
            this.Panel3.Controls.Add(this.optMsgNone);
            this.Panel3.Controls.Add(this.optMsgOnePDF);
            this.Panel3.Controls.Add(this.optMsgOwnPDFs);
            this.Panel3.Location = new System.Drawing.Point(19, 126);
            this.Panel3.Name = "Panel3";
            this.Panel3.Size = new System.Drawing.Size(532, 89);
            this.Panel3.TabIndex = 3;
            // 
            // optMsgPortfolio
            // 
            this.optMsgPortfolio.AutoSize = true;
            this.optMsgPortfolio.Location = new System.Drawing.Point(5, 47);
            this.optMsgPortfolio.Name = "optMsgPortfolio";
            this.optMsgPortfolio.Size = new System.Drawing.Size(214, 17);
            this.optMsgPortfolio.TabIndex = 2;
            this.optMsgPortfolio.TabStop = true;
            this.optMsgPortfolio.Text = "Embed Attachments into a PDF Portfolio";
            this.optMsgPortfolio.UseVisualStyleBackColor = true;
            // 
            // optMsgNone
            // 
            this.optMsgNone.AutoSize = true;
            this.optMsgNone.Location = new System.Drawing.Point(5, 69);
            this.optMsgNone.Name = "optMsgNone";
            this.optMsgNone.Size = new System.Drawing.Size(117, 17);
            this.optMsgNone.TabIndex = 3;
            this.optMsgNone.TabStop = true;
            this.optMsgNone.Text = "Ignore Attachments";
            this.optMsgNone.UseVisualStyleBackColor = true;
            // 
            // optMsgOnePDF
            // 
            this.optMsgOnePDF.AutoSize = true;
            this.optMsgOnePDF.Location = new System.Drawing.Point(5, 26);
            this.optMsgOnePDF.Name = "optMsgOnePDF";
            this.optMsgOnePDF.Size = new System.Drawing.Size(249, 17);
            this.optMsgOnePDF.TabIndex = 1;
            this.optMsgOnePDF.TabStop = true;
            this.optMsgOnePDF.Text = "Merge Email and Attachments into One PDF file";
            this.optMsgOnePDF.UseVisualStyleBackColor = true;
            // 
            // optMsgOwnPDFs
            // 
            this.optMsgOwnPDFs.AutoSize = true;
            this.optMsgOwnPDFs.Location = new System.Drawing.Point(5, 3);
            this.optMsgOwnPDFs.Name = "optMsgOwnPDFs";
            this.optMsgOwnPDFs.Size = new System.Drawing.Size(206, 17);
            this.optMsgOwnPDFs.TabIndex = 0;
            this.optMsgOwnPDFs.TabStop = true;
            this.optMsgOwnPDFs.Text = "Convert Attachments to Own PDF files";
            this.optMsgOwnPDFs.UseVisualStyleBackColor = true;
            // 
            // Label2
            // 
            this.Label2.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label2.Location = new System.Drawing.Point(7, 3);
            this.Label2.Name = "Label2";
            this.Label2.Size = new System.Drawing.Size(544, 18);
            this.Label2.TabIndex = 0;
            this.Label2.Text = "When converting Compressed ZIP file to PDF";
            this.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Panel2
            // 
            this.Panel2.Controls.Add(this.optZipPortfolio);
            this.Panel2.Controls.Add(this.optZipOnePDF);
            this.Panel2.Controls.Add(this.optZipOwnPDFs);
            this.Panel2.Location = new System.Drawing.Point(19, 24);
            this.Panel2.Name = "Panel2";
            this.Panel2.Size = new System.Drawing.Size(532, 68);
            this.Panel2.TabIndex = 1;
            // 
            // optZipPortfolio
            // 
            this.optZipPortfolio.AutoSize = true;
            this.optZipPortfolio.Location = new System.Drawing.Point(5, 48);
            this.optZipPortfolio.Name = "optZipPortfolio";
            this.optZipPortfolio.Size = new System.Drawing.Size(177, 17);
            this.optZipPortfolio.TabIndex = 2;
            this.optZipPortfolio.TabStop = true;
            this.optZipPortfolio.Text = "Assemble all into a PDF Portfolio";
            this.optZipPortfolio.UseVisualStyleBackColor = true;
            // 
            // optZipOnePDF
            // 
            this.optZipOnePDF.AutoSize = true;
            this.optZipOnePDF.Location = new System.Drawing.Point(5, 26);
            this.optZipOnePDF.Name = "optZipOnePDF";
            this.optZipOnePDF.Size = new System.Drawing.Size(152, 17);
            this.optZipOnePDF.TabIndex = 1;
            this.optZipOnePDF.TabStop = true;
            this.optZipOnePDF.Text = "Merge All into One PDF file";
            this.optZipOnePDF.UseVisualStyleBackColor = true;
            // 
            // optZipOwnPDFs
            // 
            this.optZipOwnPDFs.AutoSize = true;
            this.optZipOwnPDFs.Location = new System.Drawing.Point(5, 3);
            this.optZipOwnPDFs.Name = "optZipOwnPDFs";
            this.optZipOwnPDFs.Size = new System.Drawing.Size(168, 17);
            this.optZipOwnPDFs.TabIndex = 0;
            this.optZipOwnPDFs.TabStop = true;
            this.optZipOwnPDFs.Text = "Convert Files to Own PDF files";
            this.optZipOwnPDFs.UseVisualStyleBackColor = true;
            // 
            // panelConvertToPDFAndEmail
            // 
            this.panelConvertToPDFAndEmail.Controls.Add(this.Label5);
            this.panelConvertToPDFAndEmail.Controls.Add(this.tbEmailPortfolioName);
            this.panelConvertToPDFAndEmail.Controls.Add(this.optEmailPortfolio);
            this.panelConvertToPDFAndEmail.Controls.Add(this.Label3);
            this.panelConvertToPDFAndEmail.Controls.Add(this.tbEmailOnePDFName);
            this.panelConvertToPDFAndEmail.Controls.Add(this.optEmailOnePDF);
            this.panelConvertToPDFAndEmail.Controls.Add(this.optEmailOwnPDFs);
            this.panelConvertToPDFAndEmail.Location = new System.Drawing.Point(49, 172);
            this.panelConvertToPDFAndEmail.Name = "panelConvertToPDFAndEmail";
            this.panelConvertToPDFAndEmail.Size = new System.Drawing.Size(578, 129);
            this.panelConvertToPDFAndEmail.TabIndex = 6;
            // 
            // Label5
            // 
            this.Label5.AutoSize = true;
            this.Label5.Location = new System.Drawing.Point(22, 104);
            this.Label5.Name = "Label5";
            this.Label5.Size = new System.Drawing.Size(100, 13);
            this.Label5.TabIndex = 5;
            this.Label5.Text = "PDF Portfolio Name";
            // 
            // tbEmailPortfolioName
            // 
            this.tbEmailPortfolioName.Location = new System.Drawing.Point(132, 101);
            this.tbEmailPortfolioName.Name = "tbEmailPortfolioName";
            this.tbEmailPortfolioName.Size = new System.Drawing.Size(219, 20);
            this.tbEmailPortfolioName.TabIndex = 6;
            // 
            // optEmailPortfolio
            // 
            this.optEmailPortfolio.AutoSize = true;
            this.optEmailPortfolio.Location = new System.Drawing.Point(5, 78);
            this.optEmailPortfolio.Name = "optEmailPortfolio";
            this.optEmailPortfolio.Size = new System.Drawing.Size(165, 17);
            this.optEmailPortfolio.TabIndex = 4;
            this.optEmailPortfolio.TabStop = true;
            this.optEmailPortfolio.Text = "Embed all into a PDF Portfolio";
            this.optEmailPortfolio.UseVisualStyleBackColor = true;
            // 
            // Label3
            // 
            this.Label3.AutoSize = true;
            this.Label3.Location = new System.Drawing.Point(22, 52);
            this.Label3.Name = "Label3";
            this.Label3.Size = new System.Drawing.Size(92, 13);
            this.Label3.TabIndex = 2;
            this.Label3.Text = "Merge PDF Name";
            // 
            // tbEmailOnePDFName
            // 
            this.tbEmailOnePDFName.Location = new System.Drawing.Point(132, 49);
            this.tbEmailOnePDFName.Name = "tbEmailOnePDFName";
            this.tbEmailOnePDFName.Size = new System.Drawing.Size(219, 20);
            this.tbEmailOnePDFName.TabIndex = 3;
            // 
            // optEmailOnePDF
            // 
            this.optEmailOnePDF.AutoSize = true;
            this.optEmailOnePDF.Location = new System.Drawing.Point(5, 26);
            this.optEmailOnePDF.Name = "optEmailOnePDF";
            this.optEmailOnePDF.Size = new System.Drawing.Size(136, 17);
            this.optEmailOnePDF.TabIndex = 1;
            this.optEmailOnePDF.TabStop = true;
            this.optEmailOnePDF.Text = "Merge All into One PDF";
            this.optEmailOnePDF.UseVisualStyleBackColor = true;
            // 
            // optEmailOwnPDFs
            // 
            this.optEmailOwnPDFs.AutoSize = true;
            this.optEmailOwnPDFs.Location = new System.Drawing.Point(5, 3);
            this.optEmailOwnPDFs.Name = "optEmailOwnPDFs";
            this.optEmailOwnPDFs.Size = new System.Drawing.Size(152, 17);
            this.optEmailOwnPDFs.TabIndex = 0;
            this.optEmailOwnPDFs.TabStop = true;
            this.optEmailOwnPDFs.Text = "Convert Files to Own PDFs";
            this.optEmailOwnPDFs.UseVisualStyleBackColor = true;
            // 
            // OFD
            // 
            this.OFD.FileName = "OpenFileDialog1";
            // 
            // il17
            // 
            this.il17.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("il17.ImageStream")));
            this.il17.TransparentColor = System.Drawing.Color.Transparent;
            this.il17.Images.SetKeyName(0, "save");
            this.il17.Images.SetKeyName(1, "new");
            this.il17.Images.SetKeyName(2, "delete");
            this.il17.Images.SetKeyName(3, "image");
            this.il17.Images.SetKeyName(4, "edit");
            this.il17.Images.SetKeyName(5, "folder_add");
            this.il17.Images.SetKeyName(6, "folder_delete");
            this.il17.Images.SetKeyName(7, "folder-edit");
            this.il17.Images.SetKeyName(8, "folder");
            // 
            // Label8
            // 
            this.Label8.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label8.Location = new System.Drawing.Point(769, 77);
            this.Label8.Name = "Label8";
            this.Label8.Size = new System.Drawing.Size(484, 18);
            this.Label8.TabIndex = 1;
            this.Label8.Text = "When appending to existing PDF";
            this.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Panel4
            // 
            this.Panel4.Controls.Add(this.OptionAppendNewFile);
            this.Panel4.Controls.Add(this.OptionAppendExisting);
            this.Panel4.Location = new System.Drawing.Point(781, 98);
            this.Panel4.Name = "Panel4";
            this.Panel4.Size = new System.Drawing.Size(466, 45);
            this.Panel4.TabIndex = 2;
            // 
            // Label4
            // 
            this.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.Label4.Location = new System.Drawing.Point(1, 374);
            this.Label4.Name = "Label4";
            this.Label4.Size = new System.Drawing.Size(999, 1);
            this.Label4.TabIndex = 3;
            // 
            // TabControl1
            // 
            this.TabControl1.Controls.Add(this.tabGeneral);
            this.TabControl1.Controls.Add(this.tabOthers);
            this.TabControl1.Controls.Add(this.tabShell);
            this.TabControl1.Controls.Add(this.tabWatermark);
            this.TabControl1.Controls.Add(this.tabSecurity);
            this.TabControl1.Controls.Add(this.tabPageSetup);
            this.TabControl1.Controls.Add(this.tabAutomation);
            this.TabControl1.ImageList = this.il16;
            this.TabControl1.Location = new System.Drawing.Point(3, 6);
            this.TabControl1.Name = "TabControl1";
            this.TabControl1.SelectedIndex = 0;
            this.TabControl1.Size = new System.Drawing.Size(653, 363);
            this.TabControl1.TabIndex = 0;
            // 
            // tabGeneral
            // 
            this.tabGeneral.BackColor = System.Drawing.SystemColors.ButtonFace;
            this.tabGeneral.Controls.Add(this.Label25);
            this.tabGeneral.Controls.Add(this.Panel5);
            this.tabGeneral.Controls.Add(this.Label1);
            this.tabGeneral.Controls.Add(this.Panel3);
            this.tabGeneral.Controls.Add(this.Label2);
            this.tabGeneral.Controls.Add(this.Panel2);
            this.tabGeneral.Location = new System.Drawing.Point(4, 23);
            this.tabGeneral.Name = "tabGeneral";
            this.tabGeneral.Padding = new System.Windows.Forms.Padding(3);
            this.tabGeneral.Size = new System.Drawing.Size(645, 336);
            this.tabGeneral.TabIndex = 0;
            this.tabGeneral.Text = "Zip, Msg, Eml to Pdf";
            // 
            // Label25
            // 
            this.Label25.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label25.Location = new System.Drawing.Point(7, 227);
            this.Label25.Name = "Label25";
            this.Label25.Size = new System.Drawing.Size(544, 18);
            this.Label25.TabIndex = 4;
            this.Label25.Text = "When converting multipage TiFF file to PDF";
            this.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Panel5
            // 
            this.Panel5.Controls.Add(this.optTiFFOnePDF);
            this.Panel5.Controls.Add(this.optTiFFOwnPDFs);
            this.Panel5.Location = new System.Drawing.Point(19, 248);
            this.Panel5.Name = "Panel5";
            this.Panel5.Size = new System.Drawing.Size(532, 56);
            this.Panel5.TabIndex = 5;
            // 
            // optTiFFOnePDF
            // 
            this.optTiFFOnePDF.AutoSize = true;
            this.optTiFFOnePDF.Location = new System.Drawing.Point(5, 26);
            this.optTiFFOnePDF.Name = "optTiFFOnePDF";
            this.optTiFFOnePDF.Size = new System.Drawing.Size(185, 17);
            this.optTiFFOnePDF.TabIndex = 1;
            this.optTiFFOnePDF.TabStop = true;
            this.optTiFFOnePDF.Text = "Merge All Pages into One PDF file";
            this.optTiFFOnePDF.UseVisualStyleBackColor = true;
            // 
            // optTiFFOwnPDFs
            // 
            this.optTiFFOwnPDFs.AutoSize = true;
            this.optTiFFOwnPDFs.Location = new System.Drawing.Point(5, 3);
            this.optTiFFOwnPDFs.Name = "optTiFFOwnPDFs";
            this.optTiFFOwnPDFs.Size = new System.Drawing.Size(198, 17);
            this.optTiFFOwnPDFs.TabIndex = 0;
            this.optTiFFOwnPDFs.TabStop = true;
            this.optTiFFOwnPDFs.Text = "Convert each page to Own PDF files";
            this.optTiFFOwnPDFs.UseVisualStyleBackColor = true;
            // 
            // Label1
            // 
            this.Label1.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label1.Location = new System.Drawing.Point(7, 105);
            this.Label1.Name = "Label1";
            this.Label1.Size = new System.Drawing.Size(544, 18);
            this.Label1.TabIndex = 2;
            this.Label1.Text = "When converting MSG or EML file to PDF";
            this.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // tabOthers
            // 
            this.tabOthers.BackColor = System.Drawing.SystemColors.ButtonFace;
            this.tabOthers.Controls.Add(this.chkIncludeSubFolders);
            this.tabOthers.Controls.Add(this.chkIncludeMarkup);
            this.tabOthers.Controls.Add(this.chkIgnorePassword);
            this.tabOthers.Controls.Add(this.chkEmbedPasswordProtectedPdfs);
            this.tabOthers.Controls.Add(this.cboPDFNamingScheme);
            this.tabOthers.Controls.Add(this.Label6);
            this.tabOthers.Controls.Add(this.cboDateFormat);
            this.tabOthers.Controls.Add(this.lblDateFormatToUse);
            this.tabOthers.Controls.Add(this.chkEmbedUnsupportedFilesInOriginalFormat);
            this.tabOthers.Controls.Add(this.chkDiscardEmailAddresses);
            this.tabOthers.Controls.Add(this.chkDiscardMessageHeaders);
            this.tabOthers.Controls.Add(this.chkInsertFolderTitleInPDF);
            this.tabOthers.Controls.Add(this.chkPDFGrayscale);
            this.tabOthers.Controls.Add(this.chkPDFACompliant);
            this.tabOthers.Controls.Add(this.chkFilterFileExtension);
            this.tabOthers.Controls.Add(this.chkAddBookmark);
            this.tabOthers.Controls.Add(this.gbHeader);
            this.tabOthers.ImageKey = "pdf";
            this.tabOthers.Location = new System.Drawing.Point(4, 23);
            this.tabOthers.Name = "tabOthers";
            this.tabOthers.Padding = new System.Windows.Forms.Padding(3);
            this.tabOthers.Size = new System.Drawing.Size(645, 336);
            this.tabOthers.TabIndex = 6;
            this.tabOthers.Text = "Pdf Output";
            // 
            // chkIncludeSubFolders
            // 
            this.chkIncludeSubFolders.AutoSize = true;
            this.chkIncludeSubFolders.Location = new System.Drawing.Point(310, 267);
            this.chkIncludeSubFolders.Name = "chkIncludeSubFolders";
            this.chkIncludeSubFolders.Size = new System.Drawing.Size(294, 17);
            this.chkIncludeSubFolders.TabIndex = 16;
            this.chkIncludeSubFolders.Text = "When converting to folder to PDF, include the subfolders";
            this.chkIncludeSubFolders.UseVisualStyleBackColor = true;
            // 
            // chkIncludeMarkup
            // 
            this.chkIncludeMarkup.AutoSize = true;
            this.chkIncludeMarkup.Location = new System.Drawing.Point(310, 246);
            this.chkIncludeMarkup.Name = "chkIncludeMarkup";
            this.chkIncludeMarkup.Size = new System.Drawing.Size(272, 17);
            this.chkIncludeMarkup.TabIndex = 15;
            this.chkIncludeMarkup.Text = "Export the Office documents with markup (if present)";
            this.chkIncludeMarkup.UseVisualStyleBackColor = true;
            // 
            // chkIgnorePassword
            // 
            this.chkIgnorePassword.Location = new System.Drawing.Point(310, 202);
            this.chkIgnorePassword.Name = "chkIgnorePassword";
            this.chkIgnorePassword.Size = new System.Drawing.Size(295, 17);
            this.chkIgnorePassword.TabIndex = 13;
            this.chkIgnorePassword.Text = "When Merging, Ignore password protected PDF files";
            this.chkIgnorePassword.UseVisualStyleBackColor = true;
            // 
            // chkEmbedPasswordProtectedPdfs
            // 
            this.chkEmbedPasswordProtectedPdfs.AutoSize = true;
            this.chkEmbedPasswordProtectedPdfs.Location = new System.Drawing.Point(310, 225);
            this.chkEmbedPasswordProtectedPdfs.Name = "chkEmbedPasswordProtectedPdfs";
            this.chkEmbedPasswordProtectedPdfs.Size = new System.Drawing.Size(276, 17);
            this.chkEmbedPasswordProtectedPdfs.TabIndex = 14;
            this.chkEmbedPasswordProtectedPdfs.Text = "When Merging, Embed password protected PDF files";
            this.chkEmbedPasswordProtectedPdfs.UseVisualStyleBackColor = true;
            // 
            // cboPDFNamingScheme
            // 
            this.cboPDFNamingScheme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboPDFNamingScheme.FormattingEnabled = true;
            this.cboPDFNamingScheme.Location = new System.Drawing.Point(7, 19);
            this.cboPDFNamingScheme.Name = "cboPDFNamingScheme";
            this.cboPDFNamingScheme.Size = new System.Drawing.Size(282, 21);
            this.cboPDFNamingScheme.TabIndex = 1;
            // 
            // Label6
            // 
            this.Label6.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label6.Location = new System.Drawing.Point(9, 3);
            this.Label6.Name = "Label6";
            this.Label6.Size = new System.Drawing.Size(210, 13);
            this.Label6.TabIndex = 0;
            this.Label6.Text = "PDF File Naming Scheme";
            this.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // cboDateFormat
            // 
            this.cboDateFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboDateFormat.FormattingEnabled = true;
            this.cboDateFormat.Location = new System.Drawing.Point(7, 59);
            this.cboDateFormat.Name = "cboDateFormat";
            this.cboDateFormat.Size = new System.Drawing.Size(282, 21);
            this.cboDateFormat.TabIndex = 5;
            // 
            // lblDateFormatToUse
            // 
            this.lblDateFormatToUse.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblDateFormatToUse.Location = new System.Drawing.Point(9, 43);
            this.lblDateFormatToUse.Name = "lblDateFormatToUse";
            this.lblDateFormatToUse.Size = new System.Drawing.Size(210, 13);
            this.lblDateFormatToUse.TabIndex = 3;
            this.lblDateFormatToUse.Text = "Date Format to use in TimeStamp";
            this.lblDateFormatToUse.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // chkEmbedUnsupportedFilesInOriginalFormat
            // 
            this.chkEmbedUnsupportedFilesInOriginalFormat.AutoSize = true;
            this.chkEmbedUnsupportedFilesInOriginalFormat.Location = new System.Drawing.Point(310, 180);
            this.chkEmbedUnsupportedFilesInOriginalFormat.Name = "chkEmbedUnsupportedFilesInOriginalFormat";
            this.chkEmbedUnsupportedFilesInOriginalFormat.Size = new System.Drawing.Size(282, 17);
            this.chkEmbedUnsupportedFilesInOriginalFormat.TabIndex = 12;
            this.chkEmbedUnsupportedFilesInOriginalFormat.Text = "Embed Unsupported files in their original format to PDF";
            this.chkEmbedUnsupportedFilesInOriginalFormat.UseVisualStyleBackColor = true;
            // 
            // chkDiscardEmailAddresses
            // 
            this.chkDiscardEmailAddresses.AutoSize = true;
            this.chkDiscardEmailAddresses.Location = new System.Drawing.Point(310, 157);
            this.chkDiscardEmailAddresses.Name = "chkDiscardEmailAddresses";
            this.chkDiscardEmailAddresses.Size = new System.Drawing.Size(274, 17);
            this.chkDiscardEmailAddresses.TabIndex = 11;
            this.chkDiscardEmailAddresses.Text = "Discard Email Addresses in message headers in PDF";
            this.chkDiscardEmailAddresses.UseVisualStyleBackColor = true;
            // 
            // chkDiscardMessageHeaders
            // 
            this.chkDiscardMessageHeaders.AutoSize = true;
            this.chkDiscardMessageHeaders.Location = new System.Drawing.Point(310, 134);
            this.chkDiscardMessageHeaders.Name = "chkDiscardMessageHeaders";
            this.chkDiscardMessageHeaders.Size = new System.Drawing.Size(211, 17);
            this.chkDiscardMessageHeaders.TabIndex = 10;
            this.chkDiscardMessageHeaders.Text = "Discard Email message headers in PDF";
            this.chkDiscardMessageHeaders.UseVisualStyleBackColor = true;
            // 
            // chkInsertFolderTitleInPDF
            // 
            this.chkInsertFolderTitleInPDF.AutoSize = true;
            this.chkInsertFolderTitleInPDF.Location = new System.Drawing.Point(310, 111);
            this.chkInsertFolderTitleInPDF.Name = "chkInsertFolderTitleInPDF";
            this.chkInsertFolderTitleInPDF.Size = new System.Drawing.Size(177, 17);
            this.chkInsertFolderTitleInPDF.TabIndex = 9;
            this.chkInsertFolderTitleInPDF.Text = "Insert title page for folder in PDF";
            this.chkInsertFolderTitleInPDF.UseVisualStyleBackColor = true;
            // 
            // chkPDFGrayscale
            // 
            this.chkPDFGrayscale.AutoSize = true;
            this.chkPDFGrayscale.Location = new System.Drawing.Point(310, 88);
            this.chkPDFGrayscale.Name = "chkPDFGrayscale";
            this.chkPDFGrayscale.Size = new System.Drawing.Size(146, 17);
            this.chkPDFGrayscale.TabIndex = 7;
            this.chkPDFGrayscale.Text = "Output PDF as Grayscale";
            this.chkPDFGrayscale.UseVisualStyleBackColor = true;
            // 
            // chkPDFACompliant
            // 
            this.chkPDFACompliant.AutoSize = true;
            this.chkPDFACompliant.Location = new System.Drawing.Point(310, 65);
            this.chkPDFACompliant.Name = "chkPDFACompliant";
            this.chkPDFACompliant.Size = new System.Drawing.Size(108, 17);
            this.chkPDFACompliant.TabIndex = 6;
            this.chkPDFACompliant.Text = "PDF/A Compliant";
            this.chkPDFACompliant.UseVisualStyleBackColor = true;
            // 
            // chkFilterFileExtension
            // 
            this.chkFilterFileExtension.AutoSize = true;
            this.chkFilterFileExtension.Location = new System.Drawing.Point(310, 42);
            this.chkFilterFileExtension.Name = "chkFilterFileExtension";
            this.chkFilterFileExtension.Size = new System.Drawing.Size(190, 17);
            this.chkFilterFileExtension.TabIndex = 4;
            this.chkFilterFileExtension.Text = "Filter file extension from bookmarks";
            this.chkFilterFileExtension.UseVisualStyleBackColor = true;
            // 
            // chkAddBookmark
            // 
            this.chkAddBookmark.AutoSize = true;
            this.chkAddBookmark.Location = new System.Drawing.Point(310, 19);
            this.chkAddBookmark.Name = "chkAddBookmark";
            this.chkAddBookmark.Size = new System.Drawing.Size(197, 17);
            this.chkAddBookmark.TabIndex = 2;
            this.chkAddBookmark.Text = "Add Bookmarks && Table of Contents";
            this.chkAddBookmark.UseVisualStyleBackColor = true;
            // 
            // gbHeader
            // 
            this.gbHeader.Controls.Add(this.GroupBox2);
            this.gbHeader.Controls.Add(this.chkPrintFileNameInHeader);
            this.gbHeader.Controls.Add(this.tbFooterCaption);
            this.gbHeader.Controls.Add(this.chkAddFooterCaption);
            this.gbHeader.Controls.Add(this.chkAddPageNumber);
            this.gbHeader.Controls.Add(this.gbPageNumber);
            this.gbHeader.Location = new System.Drawing.Point(7, 93);
            this.gbHeader.Name = "gbHeader";
            this.gbHeader.Size = new System.Drawing.Size(282, 237);
            this.gbHeader.TabIndex = 8;
            this.gbHeader.TabStop = false;
            this.gbHeader.Text = "Add PDF Header and Footer information";
            // 
            // GroupBox2
            // 
            this.GroupBox2.Controls.Add(this.optFileNameTop);
            this.GroupBox2.Controls.Add(this.optFileNameBottom);
            this.GroupBox2.Location = new System.Drawing.Point(25, 190);
            this.GroupBox2.Name = "GroupBox2";
            this.GroupBox2.Size = new System.Drawing.Size(234, 36);
            this.GroupBox2.TabIndex = 5;
            this.GroupBox2.TabStop = false;
            // 
            // optFileNameTop
            // 
            this.optFileNameTop.AutoSize = true;
            this.optFileNameTop.Location = new System.Drawing.Point(6, 12);
            this.optFileNameTop.Name = "optFileNameTop";
            this.optFileNameTop.Size = new System.Drawing.Size(44, 17);
            this.optFileNameTop.TabIndex = 0;
            this.optFileNameTop.TabStop = true;
            this.optFileNameTop.Text = "Top";
            this.optFileNameTop.UseVisualStyleBackColor = true;
            // 
            // optFileNameBottom
            // 
            this.optFileNameBottom.AutoSize = true;
            this.optFileNameBottom.Location = new System.Drawing.Point(141, 12);
            this.optFileNameBottom.Name = "optFileNameBottom";
            this.optFileNameBottom.Size = new System.Drawing.Size(58, 17);
            this.optFileNameBottom.TabIndex = 1;
            this.optFileNameBottom.TabStop = true;
            this.optFileNameBottom.Text = "Bottom";
            this.optFileNameBottom.UseVisualStyleBackColor = true;
            // 
            // chkPrintFileNameInHeader
            // 
            this.chkPrintFileNameInHeader.AutoSize = true;
            this.chkPrintFileNameInHeader.Location = new System.Drawing.Point(6, 173);
            this.chkPrintFileNameInHeader.Name = "chkPrintFileNameInHeader";
            this.chkPrintFileNameInHeader.Size = new System.Drawing.Size(146, 17);
            this.chkPrintFileNameInHeader.TabIndex = 4;
            this.chkPrintFileNameInHeader.Text = "Print File Name in Header";
            this.chkPrintFileNameInHeader.UseVisualStyleBackColor = true;
            // 
            // tbFooterCaption
            // 
            this.tbFooterCaption.Location = new System.Drawing.Point(25, 145);
            this.tbFooterCaption.Name = "tbFooterCaption";
            this.tbFooterCaption.Size = new System.Drawing.Size(240, 20);
            this.tbFooterCaption.TabIndex = 3;
            // 
            // chkAddFooterCaption
            // 
            this.chkAddFooterCaption.AutoSize = true;
            this.chkAddFooterCaption.Location = new System.Drawing.Point(6, 122);
            this.chkAddFooterCaption.Name = "chkAddFooterCaption";
            this.chkAddFooterCaption.Size = new System.Drawing.Size(117, 17);
            this.chkAddFooterCaption.TabIndex = 2;
            this.chkAddFooterCaption.Text = "Add Footer Caption";
            this.chkAddFooterCaption.UseVisualStyleBackColor = true;
            // 
            // chkAddPageNumber
            // 
            this.chkAddPageNumber.AutoSize = true;
            this.chkAddPageNumber.Location = new System.Drawing.Point(6, 20);
            this.chkAddPageNumber.Name = "chkAddPageNumber";
            this.chkAddPageNumber.Size = new System.Drawing.Size(113, 17);
            this.chkAddPageNumber.TabIndex = 0;
            this.chkAddPageNumber.Text = "Add Page Number";
            this.chkAddPageNumber.UseVisualStyleBackColor = true;
            // 
            // gbPageNumber
            // 
            this.gbPageNumber.Controls.Add(this.optLeft);
            this.gbPageNumber.Controls.Add(this.optRight);
            this.gbPageNumber.Controls.Add(this.optBottom);
            this.gbPageNumber.Controls.Add(this.optTop);
            this.gbPageNumber.Location = new System.Drawing.Point(25, 32);
            this.gbPageNumber.Name = "gbPageNumber";
            this.gbPageNumber.Size = new System.Drawing.Size(240, 84);
            this.gbPageNumber.TabIndex = 1;
            this.gbPageNumber.TabStop = false;
            // 
            // optLeft
            // 
            this.optLeft.AutoSize = true;
            this.optLeft.Location = new System.Drawing.Point(6, 34);
            this.optLeft.Name = "optLeft";
            this.optLeft.Size = new System.Drawing.Size(43, 17);
            this.optLeft.TabIndex = 1;
            this.optLeft.TabStop = true;
            this.optLeft.Text = "Left";
            this.optLeft.UseVisualStyleBackColor = true;
            // 
            // optRight
            // 
            this.optRight.AutoSize = true;
            this.optRight.Location = new System.Drawing.Point(141, 34);
            this.optRight.Name = "optRight";
            this.optRight.Size = new System.Drawing.Size(50, 17);
            this.optRight.TabIndex = 2;
            this.optRight.TabStop = true;
            this.optRight.Text = "Right";
            this.optRight.UseVisualStyleBackColor = true;
            // 
            // optBottom
            // 
            this.optBottom.AutoSize = true;
            this.optBottom.Location = new System.Drawing.Point(69, 61);
            this.optBottom.Name = "optBottom";
            this.optBottom.Size = new System.Drawing.Size(58, 17);
            this.optBottom.TabIndex = 3;
            this.optBottom.TabStop = true;
            this.optBottom.Text = "Bottom";
            this.optBottom.UseVisualStyleBackColor = true;
            // 
            // optTop
            // 
            this.optTop.AutoSize = true;
            this.optTop.Location = new System.Drawing.Point(69, 11);
            this.optTop.Name = "optTop";
            this.optTop.Size = new System.Drawing.Size(44, 17);
            this.optTop.TabIndex = 0;
            this.optTop.TabStop = true;
            this.optTop.Text = "Top";
            this.optTop.UseVisualStyleBackColor = true;
            // 
            // tabShell
            // 
            this.tabShell.BackColor = System.Drawing.SystemColors.ButtonFace;
            this.tabShell.Controls.Add(this.chkZipFileToPDFOpenFolder);
            this.tabShell.Controls.Add(this.panelConvertToPDFAndEmail);
            this.tabShell.Controls.Add(this.Label21);
            this.tabShell.Controls.Add(this.chkShowContextMenuQuickPDF);
            this.tabShell.Controls.Add(this.chkZipFileToPDFSubfolder);
            this.tabShell.Controls.Add(this.chkShowContextMenuAppendPDF);
            this.tabShell.Controls.Add(this.chkShowContextMenuEmailPDF);
            this.tabShell.Location = new System.Drawing.Point(4, 23);
            this.tabShell.Name = "tabShell";
            this.tabShell.Padding = new System.Windows.Forms.Padding(3);
            this.tabShell.Size = new System.Drawing.Size(645, 336);
            this.tabShell.TabIndex = 2;
            this.tabShell.Text = "Shell Integration";
            // 
            // chkZipFileToPDFOpenFolder
            // 
            this.chkZipFileToPDFOpenFolder.CheckAlign = System.Drawing.ContentAlignment.TopLeft;
            this.chkZipFileToPDFOpenFolder.Location = new System.Drawing.Point(74, 81);
            this.chkZipFileToPDFOpenFolder.Name = "chkZipFileToPDFOpenFolder";
            this.chkZipFileToPDFOpenFolder.Size = new System.Drawing.Size(470, 18);
            this.chkZipFileToPDFOpenFolder.TabIndex = 3;
            this.chkZipFileToPDFOpenFolder.Text = "Open Folder after PDF generation";
            this.chkZipFileToPDFOpenFolder.TextAlign = System.Drawing.ContentAlignment.TopLeft;
            this.chkZipFileToPDFOpenFolder.UseVisualStyleBackColor = true;
            // 
            // Label21
            // 
            this.Label21.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label21.Location = new System.Drawing.Point(6, 3);
            this.Label21.Name = "Label21";
            this.Label21.Size = new System.Drawing.Size(538, 18);
            this.Label21.TabIndex = 0;
            this.Label21.Text = "Context Menu Options";
            this.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // chkShowContextMenuQuickPDF
            // 
            this.chkShowContextMenuQuickPDF.CheckAlign = System.Drawing.ContentAlignment.TopLeft;
            this.chkShowContextMenuQuickPDF.Location = new System.Drawing.Point(25, 33);
            this.chkShowContextMenuQuickPDF.Name = "chkShowContextMenuQuickPDF";
            this.chkShowContextMenuQuickPDF.Size = new System.Drawing.Size(519, 18);
            this.chkShowContextMenuQuickPDF.TabIndex = 1;
            this.chkShowContextMenuQuickPDF.Text = "Enable \'Instant FileName.pdf\'";
            this.chkShowContextMenuQuickPDF.TextAlign = System.Drawing.ContentAlignment.TopLeft;
            this.chkShowContextMenuQuickPDF.UseVisualStyleBackColor = true;
            // 
            // chkZipFileToPDFSubfolder
            // 
            this.chkZipFileToPDFSubfolder.CheckAlign = System.Drawing.ContentAlignment.TopLeft;
            this.chkZipFileToPDFSubfolder.Location = new System.Drawing.Point(49, 57);
            this.chkZipFileToPDFSubfolder.Name = "chkZipFileToPDFSubfolder";
            this.chkZipFileToPDFSubfolder.Size = new System.Drawing.Size(495, 18);
            this.chkZipFileToPDFSubfolder.TabIndex = 2;
            this.chkZipFileToPDFSubfolder.Text = "If Zip file, place generated PDFs to Subfolder bearing the same name";
            this.chkZipFileToPDFSubfolder.TextAlign = System.Drawing.ContentAlignment.TopLeft;
            this.chkZipFileToPDFSubfolder.UseVisualStyleBackColor = true;
            // 
            // chkShowContextMenuAppendPDF
            // 
            this.chkShowContextMenuAppendPDF.CheckAlign = System.Drawing.ContentAlignment.TopLeft;
            this.chkShowContextMenuAppendPDF.Location = new System.Drawing.Point(25, 124);
            this.chkShowContextMenuAppendPDF.Name = "chkShowContextMenuAppendPDF";
            this.chkShowContextMenuAppendPDF.Size = new System.Drawing.Size(504, 18);
            this.chkShowContextMenuAppendPDF.TabIndex = 4;
            this.chkShowContextMenuAppendPDF.Text = "Enable \'Append to PDF\'";
            this.chkShowContextMenuAppendPDF.TextAlign = System.Drawing.ContentAlignment.TopLeft;
            this.chkShowContextMenuAppendPDF.UseVisualStyleBackColor = true;
            // 
            // chkShowContextMenuEmailPDF
            // 
            this.chkShowContextMenuEmailPDF.CheckAlign = System.Drawing.ContentAlignment.TopLeft;
            this.chkShowContextMenuEmailPDF.Location = new System.Drawing.Point(25, 148);
            this.chkShowContextMenuEmailPDF.Name = "chkShowContextMenuEmailPDF";
            this.chkShowContextMenuEmailPDF.Size = new System.Drawing.Size(519, 18);
            this.chkShowContextMenuEmailPDF.TabIndex = 5;
            this.chkShowContextMenuEmailPDF.Text = "Enable \'Email As PDF\'";
            this.chkShowContextMenuEmailPDF.TextAlign = System.Drawing.ContentAlignment.TopLeft;
            this.chkShowContextMenuEmailPDF.UseVisualStyleBackColor = true;
            // 
            // tabWatermark
            // 
            this.tabWatermark.BackColor = System.Drawing.SystemColors.ButtonFace;
            this.tabWatermark.Controls.Add(this.chkWatermarkAutoPdf);
            this.tabWatermark.Controls.Add(this.chkWatermarkPdfAppended);
            this.tabWatermark.Controls.Add(this.chkWatermarkPdfEmailed);
            this.tabWatermark.Controls.Add(this.chkWatermarkPdfFileSystem);
            this.tabWatermark.Controls.Add(this.cbRemoveWatermark);
            this.tabWatermark.Controls.Add(this.cbNewWatermark);
            this.tabWatermark.Controls.Add(this.cbEditWatermark);
            this.tabWatermark.Controls.Add(this.Label22);
            this.tabWatermark.Controls.Add(this.lbTemplatesWatermark);
            this.tabWatermark.Controls.Add(this.Label14);
            this.tabWatermark.Controls.Add(this.cboTemplatesWatermark);
            this.tabWatermark.ImageKey = "watermark";
            this.tabWatermark.Location = new System.Drawing.Point(4, 23);
            this.tabWatermark.Name = "tabWatermark";
            this.tabWatermark.Padding = new System.Windows.Forms.Padding(3);
            this.tabWatermark.Size = new System.Drawing.Size(645, 336);
            this.tabWatermark.TabIndex = 3;
            this.tabWatermark.Text = "Watermark";
            // 
            // chkWatermarkAutoPdf
            // 
            this.chkWatermarkAutoPdf.AutoSize = true;
            this.chkWatermarkAutoPdf.Location = new System.Drawing.Point(6, 313);
            this.chkWatermarkAutoPdf.Name = "chkWatermarkAutoPdf";
            this.chkWatermarkAutoPdf.Size = new System.Drawing.Size(153, 17);
            this.chkWatermarkAutoPdf.TabIndex = 10;
            this.chkWatermarkAutoPdf.Text = "Apply to Auto Created PDF";
            this.chkWatermarkAutoPdf.UseVisualStyleBackColor = true;
            // 
            // chkWatermarkPdfAppended
            // 
            this.chkWatermarkPdfAppended.AutoSize = true;
            this.chkWatermarkPdfAppended.Location = new System.Drawing.Point(6, 290);
            this.chkWatermarkPdfAppended.Name = "chkWatermarkPdfAppended";
            this.chkWatermarkPdfAppended.Size = new System.Drawing.Size(140, 17);
            this.chkWatermarkPdfAppended.TabIndex = 9;
            this.chkWatermarkPdfAppended.Text = "Apply to Appended PDF";
            this.chkWatermarkPdfAppended.UseVisualStyleBackColor = true;
            // 
            // chkWatermarkPdfEmailed
            // 
            this.chkWatermarkPdfEmailed.AutoSize = true;
            this.chkWatermarkPdfEmailed.Location = new System.Drawing.Point(6, 267);
            this.chkWatermarkPdfEmailed.Name = "chkWatermarkPdfEmailed";
            this.chkWatermarkPdfEmailed.Size = new System.Drawing.Size(198, 17);
            this.chkWatermarkPdfEmailed.TabIndex = 8;
            this.chkWatermarkPdfEmailed.Text = "Apply to PDF attached to New Email";
            this.chkWatermarkPdfEmailed.UseVisualStyleBackColor = true;
            // 
            // chkWatermarkPdfFileSystem
            // 
            this.chkWatermarkPdfFileSystem.AutoSize = true;
            this.chkWatermarkPdfFileSystem.Location = new System.Drawing.Point(6, 244);
            this.chkWatermarkPdfFileSystem.Name = "chkWatermarkPdfFileSystem";
            this.chkWatermarkPdfFileSystem.Size = new System.Drawing.Size(172, 17);
            this.chkWatermarkPdfFileSystem.TabIndex = 7;
            this.chkWatermarkPdfFileSystem.Text = "Apply to Newly Converted PDF";
            this.chkWatermarkPdfFileSystem.UseVisualStyleBackColor = true;
            // 
            // cbRemoveWatermark
            // 
            this.cbRemoveWatermark.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cbRemoveWatermark.ImageKey = "delete";
            this.cbRemoveWatermark.ImageList = this.il17;
            this.cbRemoveWatermark.Location = new System.Drawing.Point(434, 84);
            this.cbRemoveWatermark.Name = "cbRemoveWatermark";
            this.cbRemoveWatermark.Size = new System.Drawing.Size(96, 24);
            this.cbRemoveWatermark.TabIndex = 4;
            this.cbRemoveWatermark.Text = "Delete";
            this.cbRemoveWatermark.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.cbRemoveWatermark.UseVisualStyleBackColor = true;
            // 
            // cbNewWatermark
            // 
            this.cbNewWatermark.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cbNewWatermark.ImageKey = "new";
            this.cbNewWatermark.ImageList = this.il17;
            this.cbNewWatermark.Location = new System.Drawing.Point(434, 54);
            this.cbNewWatermark.Name = "cbNewWatermark";
            this.cbNewWatermark.Size = new System.Drawing.Size(96, 24);
            this.cbNewWatermark.TabIndex = 3;
            this.cbNewWatermark.Text = "New";
            this.cbNewWatermark.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.cbNewWatermark.UseVisualStyleBackColor = true;
            // 
            // cbEditWatermark
            // 
            this.cbEditWatermark.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cbEditWatermark.ImageKey = "edit";
            this.cbEditWatermark.ImageList = this.il17;
            this.cbEditWatermark.Location = new System.Drawing.Point(434, 24);
            this.cbEditWatermark.Name = "cbEditWatermark";
            this.cbEditWatermark.Size = new System.Drawing.Size(96, 24);
            this.cbEditWatermark.TabIndex = 2;
            this.cbEditWatermark.Text = "Edit";
            this.cbEditWatermark.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.cbEditWatermark.UseVisualStyleBackColor = true;
            // 
            // Label22
            // 
            this.Label22.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label22.Location = new System.Drawing.Point(6, 3);
            this.Label22.Name = "Label22";
            this.Label22.Size = new System.Drawing.Size(361, 18);
            this.Label22.TabIndex = 0;
            this.Label22.Text = "Available profiles";
            this.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lbTemplatesWatermark
            // 
            this.lbTemplatesWatermark.FormattingEnabled = true;
            this.lbTemplatesWatermark.Location = new System.Drawing.Point(6, 24);
            this.lbTemplatesWatermark.Name = "lbTemplatesWatermark";
            this.lbTemplatesWatermark.Size = new System.Drawing.Size(422, 160);
            this.lbTemplatesWatermark.TabIndex = 1;
            // 
            // Label14
            // 
            this.Label14.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label14.Location = new System.Drawing.Point(6, 201);
            this.Label14.Name = "Label14";
            this.Label14.Size = new System.Drawing.Size(231, 13);
            this.Label14.TabIndex = 5;
            this.Label14.Text = "Default Watermark";
            this.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // cboTemplatesWatermark
            // 
            this.cboTemplatesWatermark.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboTemplatesWatermark.FormattingEnabled = true;
            this.cboTemplatesWatermark.Location = new System.Drawing.Point(6, 217);
            this.cboTemplatesWatermark.Name = "cboTemplatesWatermark";
            this.cboTemplatesWatermark.Size = new System.Drawing.Size(231, 21);
            this.cboTemplatesWatermark.TabIndex = 6;
            // 
            // tabSecurity
            // 
            this.tabSecurity.BackColor = System.Drawing.SystemColors.ButtonFace;
            this.tabSecurity.Controls.Add(this.chkSecurityAutoPdf);
            this.tabSecurity.Controls.Add(this.chkSecurityPdfAppended);
            this.tabSecurity.Controls.Add(this.chkSecurityPdfEmailed);
            this.tabSecurity.Controls.Add(this.chkSecurityPdfFileSystem);
            this.tabSecurity.Controls.Add(this.cbRemoveSecurity);
            this.tabSecurity.Controls.Add(this.cbNewSecurity);
            this.tabSecurity.Controls.Add(this.cbEditSecurity);
            this.tabSecurity.Controls.Add(this.Label23);
            this.tabSecurity.Controls.Add(this.lbTemplatesSecurity);
            this.tabSecurity.Controls.Add(this.Label13);
            this.tabSecurity.Controls.Add(this.cboTemplatesSecurity);
            this.tabSecurity.ImageKey = "security";
            this.tabSecurity.Location = new System.Drawing.Point(4, 23);
            this.tabSecurity.Name = "tabSecurity";
            this.tabSecurity.Padding = new System.Windows.Forms.Padding(3);
            this.tabSecurity.Size = new System.Drawing.Size(645, 336);
            this.tabSecurity.TabIndex = 4;
            this.tabSecurity.Text = "Security";
            // 
            // chkSecurityAutoPdf
            // 
            this.chkSecurityAutoPdf.AutoSize = true;
            this.chkSecurityAutoPdf.Location = new System.Drawing.Point(6, 312);
            this.chkSecurityAutoPdf.Name = "chkSecurityAutoPdf";
            this.chkSecurityAutoPdf.Size = new System.Drawing.Size(153, 17);
            this.chkSecurityAutoPdf.TabIndex = 10;
            this.chkSecurityAutoPdf.Text = "Apply to Auto Created PDF";
            this.chkSecurityAutoPdf.UseVisualStyleBackColor = true;
            // 
            // chkSecurityPdfAppended
            // 
            this.chkSecurityPdfAppended.AutoSize = true;
            this.chkSecurityPdfAppended.Location = new System.Drawing.Point(6, 289);
            this.chkSecurityPdfAppended.Name = "chkSecurityPdfAppended";
            this.chkSecurityPdfAppended.Size = new System.Drawing.Size(140, 17);
            this.chkSecurityPdfAppended.TabIndex = 9;
            this.chkSecurityPdfAppended.Text = "Apply to Appended PDF";
            this.chkSecurityPdfAppended.UseVisualStyleBackColor = true;
            // 
            // chkSecurityPdfEmailed
            // 
            this.chkSecurityPdfEmailed.AutoSize = true;
            this.chkSecurityPdfEmailed.Location = new System.Drawing.Point(6, 266);
            this.chkSecurityPdfEmailed.Name = "chkSecurityPdfEmailed";
            this.chkSecurityPdfEmailed.Size = new System.Drawing.Size(198, 17);
            this.chkSecurityPdfEmailed.TabIndex = 8;
            this.chkSecurityPdfEmailed.Text = "Apply to PDF attached to New Email";
            this.chkSecurityPdfEmailed.UseVisualStyleBackColor = true;
            // 
            // chkSecurityPdfFileSystem
            // 
            this.chkSecurityPdfFileSystem.AutoSize = true;
            this.chkSecurityPdfFileSystem.Location = new System.Drawing.Point(6, 243);
            this.chkSecurityPdfFileSystem.Name = "chkSecurityPdfFileSystem";
            this.chkSecurityPdfFileSystem.Size = new System.Drawing.Size(172, 17);
            this.chkSecurityPdfFileSystem.TabIndex = 7;
            this.chkSecurityPdfFileSystem.Text = "Apply to Newly Converted PDF";
            this.chkSecurityPdfFileSystem.UseVisualStyleBackColor = true;
            // 
            // cbRemoveSecurity
            // 
            this.cbRemoveSecurity.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cbRemoveSecurity.ImageKey = "delete";
            this.cbRemoveSecurity.ImageList = this.il17;
            this.cbRemoveSecurity.Location = new System.Drawing.Point(434, 84);
            this.cbRemoveSecurity.Name = "cbRemoveSecurity";
            this.cbRemoveSecurity.Size = new System.Drawing.Size(96, 24);
            this.cbRemoveSecurity.TabIndex = 4;
            this.cbRemoveSecurity.Text = "Delete";
            this.cbRemoveSecurity.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.cbRemoveSecurity.UseVisualStyleBackColor = true;
            // 
            // cbNewSecurity
            // 
            this.cbNewSecurity.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cbNewSecurity.ImageKey = "new";
            this.cbNewSecurity.ImageList = this.il17;
            this.cbNewSecurity.Location = new System.Drawing.Point(434, 54);
            this.cbNewSecurity.Name = "cbNewSecurity";
            this.cbNewSecurity.Size = new System.Drawing.Size(96, 24);
            this.cbNewSecurity.TabIndex = 3;
            this.cbNewSecurity.Text = "New";
            this.cbNewSecurity.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.cbNewSecurity.UseVisualStyleBackColor = true;
            // 
            // cbEditSecurity
            // 
            this.cbEditSecurity.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cbEditSecurity.ImageKey = "edit";
            this.cbEditSecurity.ImageList = this.il17;
            this.cbEditSecurity.Location = new System.Drawing.Point(434, 24);
            this.cbEditSecurity.Name = "cbEditSecurity";
            this.cbEditSecurity.Size = new System.Drawing.Size(96, 24);
            this.cbEditSecurity.TabIndex = 2;
            this.cbEditSecurity.Text = "Edit";
            this.cbEditSecurity.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.cbEditSecurity.UseVisualStyleBackColor = true;
            // 
            // Label23
            // 
            this.Label23.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label23.Location = new System.Drawing.Point(6, 3);
            this.Label23.Name = "Label23";
            this.Label23.Size = new System.Drawing.Size(361, 18);
            this.Label23.TabIndex = 0;
            this.Label23.Text = "Available profiles";
            this.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lbTemplatesSecurity
            // 
            this.lbTemplatesSecurity.FormattingEnabled = true;
            this.lbTemplatesSecurity.Location = new System.Drawing.Point(6, 24);
            this.lbTemplatesSecurity.Name = "lbTemplatesSecurity";
            this.lbTemplatesSecurity.Size = new System.Drawing.Size(422, 160);
            this.lbTemplatesSecurity.TabIndex = 1;
            // 
            // Label13
            // 
            this.Label13.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label13.Location = new System.Drawing.Point(6, 200);
            this.Label13.Name = "Label13";
            this.Label13.Size = new System.Drawing.Size(133, 13);
            this.Label13.TabIndex = 5;
            this.Label13.Text = "Default Security";
            this.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // cboTemplatesSecurity
            // 
            this.cboTemplatesSecurity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboTemplatesSecurity.FormattingEnabled = true;
            this.cboTemplatesSecurity.Location = new System.Drawing.Point(6, 216);
            this.cboTemplatesSecurity.Name = "cboTemplatesSecurity";
            this.cboTemplatesSecurity.Size = new System.Drawing.Size(231, 21);
            this.cboTemplatesSecurity.TabIndex = 6;
            // 
            // tabPageSetup
            // 
            this.tabPageSetup.BackColor = System.Drawing.SystemColors.ButtonFace;
            this.tabPageSetup.Controls.Add(this.GroupBox1);
            this.tabPageSetup.Controls.Add(this.gbPDFOptimization);
            this.tabPageSetup.Controls.Add(this.lblPaperSize);
            this.tabPageSetup.Controls.Add(this.PictureBox3);
            this.tabPageSetup.Controls.Add(this.chkUseOriginalImageSize);
            this.tabPageSetup.Controls.Add(this.cboPaperSize);
            this.tabPageSetup.ImageKey = "page";
            this.tabPageSetup.Location = new System.Drawing.Point(4, 23);
            this.tabPageSetup.Name = "tabPageSetup";
            this.tabPageSetup.Padding = new System.Windows.Forms.Padding(3);
            this.tabPageSetup.Size = new System.Drawing.Size(645, 336);
            this.tabPageSetup.TabIndex = 5;
            this.tabPageSetup.Text = "Page Setup";
            // 
            // GroupBox1
            // 
            this.GroupBox1.Controls.Add(this.optOrientationPortrait);
            this.GroupBox1.Controls.Add(this.optOrientationLandscape);
            this.GroupBox1.Location = new System.Drawing.Point(20, 93);
            this.GroupBox1.Name = "GroupBox1";
            this.GroupBox1.Size = new System.Drawing.Size(318, 84);
            this.GroupBox1.TabIndex = 3;
            this.GroupBox1.TabStop = false;
            this.GroupBox1.Text = "Orientation";
            // 
            // optOrientationPortrait
            // 
            this.optOrientationPortrait.AutoSize = true;
            this.optOrientationPortrait.Location = new System.Drawing.Point(22, 28);
            this.optOrientationPortrait.Name = "optOrientationPortrait";
            this.optOrientationPortrait.Size = new System.Drawing.Size(58, 17);
            this.optOrientationPortrait.TabIndex = 0;
            this.optOrientationPortrait.TabStop = true;
            this.optOrientationPortrait.Text = "Portrait";
            this.optOrientationPortrait.UseVisualStyleBackColor = true;
            // 
            // optOrientationLandscape
            // 
            this.optOrientationLandscape.AutoSize = true;
            this.optOrientationLandscape.Location = new System.Drawing.Point(22, 51);
            this.optOrientationLandscape.Name = "optOrientationLandscape";
            this.optOrientationLandscape.Size = new System.Drawing.Size(78, 17);
            this.optOrientationLandscape.TabIndex = 1;
            this.optOrientationLandscape.TabStop = true;
            this.optOrientationLandscape.Text = "Landscape";
            this.optOrientationLandscape.UseVisualStyleBackColor = true;
            // 
            // gbPDFOptimization
            // 
            this.gbPDFOptimization.Controls.Add(this.lblSmallerSize);
            this.gbPDFOptimization.Controls.Add(this.lblLargerSize);
            this.gbPDFOptimization.Controls.Add(this.optionPDFOptimizationSize);
            this.gbPDFOptimization.Controls.Add(this.optionPDFOptimizationQuality);
            this.gbPDFOptimization.Location = new System.Drawing.Point(20, 196);
            this.gbPDFOptimization.Name = "gbPDFOptimization";
            this.gbPDFOptimization.Size = new System.Drawing.Size(318, 120);
            this.gbPDFOptimization.TabIndex = 4;
            this.gbPDFOptimization.TabStop = false;
            this.gbPDFOptimization.Text = "PDF Optimization";
            // 
            // lblSmallerSize
            // 
            this.lblSmallerSize.AutoSize = true;
            this.lblSmallerSize.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblSmallerSize.Location = new System.Drawing.Point(43, 94);
            this.lblSmallerSize.Name = "lblSmallerSize";
            this.lblSmallerSize.Size = new System.Drawing.Size(80, 13);
            this.lblSmallerSize.TabIndex = 3;
            this.lblSmallerSize.Text = "Smaller file Size";
            // 
            // lblLargerSize
            // 
            this.lblLargerSize.AutoSize = true;
            this.lblLargerSize.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblLargerSize.Location = new System.Drawing.Point(41, 48);
            this.lblLargerSize.Name = "lblLargerSize";
            this.lblLargerSize.Size = new System.Drawing.Size(72, 13);
            this.lblLargerSize.TabIndex = 1;
            this.lblLargerSize.Text = "Large file size";
            // 
            // optionPDFOptimizationSize
            // 
            this.optionPDFOptimizationSize.AutoSize = true;
            this.optionPDFOptimizationSize.Location = new System.Drawing.Point(22, 75);
            this.optionPDFOptimizationSize.Name = "optionPDFOptimizationSize";
            this.optionPDFOptimizationSize.Size = new System.Drawing.Size(131, 17);
            this.optionPDFOptimizationSize.TabIndex = 2;
            this.optionPDFOptimizationSize.TabStop = true;
            this.optionPDFOptimizationSize.Text = "Optimize for Publishing";
            this.optionPDFOptimizationSize.UseVisualStyleBackColor = true;
            // 
            // optionPDFOptimizationQuality
            // 
            this.optionPDFOptimizationQuality.AutoSize = true;
            this.optionPDFOptimizationQuality.Location = new System.Drawing.Point(22, 28);
            this.optionPDFOptimizationQuality.Name = "optionPDFOptimizationQuality";
            this.optionPDFOptimizationQuality.Size = new System.Drawing.Size(115, 17);
            this.optionPDFOptimizationQuality.TabIndex = 0;
            this.optionPDFOptimizationQuality.TabStop = true;
            this.optionPDFOptimizationQuality.Text = "Optimize for Quality";
            this.optionPDFOptimizationQuality.UseVisualStyleBackColor = true;
            // 
            // lblPaperSize
            // 
            this.lblPaperSize.AutoSize = true;
            this.lblPaperSize.Location = new System.Drawing.Point(22, 35);
            this.lblPaperSize.Name = "lblPaperSize";
            this.lblPaperSize.Size = new System.Drawing.Size(58, 13);
            this.lblPaperSize.TabIndex = 0;
            this.lblPaperSize.Text = "Paper Size";
            // 
            // PictureBox3
            // 
            this.PictureBox3.Image = ((System.Drawing.Image)(resources.GetObject("PictureBox3.Image")));
            this.PictureBox3.Location = new System.Drawing.Point(322, 35);
            this.PictureBox3.Name = "PictureBox3";
            this.PictureBox3.Size = new System.Drawing.Size(16, 16);
            this.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
            this.PictureBox3.TabIndex = 108;
            this.PictureBox3.TabStop = false;
            // 
            // chkUseOriginalImageSize
            // 
            this.chkUseOriginalImageSize.Location = new System.Drawing.Point(86, 62);
            this.chkUseOriginalImageSize.Name = "chkUseOriginalImageSize";
            this.chkUseOriginalImageSize.Size = new System.Drawing.Size(295, 17);
            this.chkUseOriginalImageSize.TabIndex = 2;
            this.chkUseOriginalImageSize.Text = "Use Original Size for Image files only";
            this.chkUseOriginalImageSize.UseVisualStyleBackColor = true;
            // 
            // cboPaperSize
            // 
            this.cboPaperSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboPaperSize.FormattingEnabled = true;
            this.cboPaperSize.Location = new System.Drawing.Point(86, 35);
            this.cboPaperSize.Name = "cboPaperSize";
            this.cboPaperSize.Size = new System.Drawing.Size(230, 21);
            this.cboPaperSize.TabIndex = 1;
            // 
            // tabAutomation
            // 
            this.tabAutomation.BackColor = System.Drawing.SystemColors.ButtonFace;
            this.tabAutomation.Controls.Add(this.lblUpgradeNow);
            this.tabAutomation.Controls.Add(this.lblUpgradeRequired);
            this.tabAutomation.Controls.Add(this.chkEnableAutomation);
            this.tabAutomation.Controls.Add(this.cmdAdd);
            this.tabAutomation.Controls.Add(this.cmdEdit);
            this.tabAutomation.Controls.Add(this.cmdRemove);
            this.tabAutomation.Controls.Add(this.lvFolders);
            this.tabAutomation.ImageKey = "automation";
            this.tabAutomation.Location = new System.Drawing.Point(4, 23);
            this.tabAutomation.Name = "tabAutomation";
            this.tabAutomation.Padding = new System.Windows.Forms.Padding(3);
            this.tabAutomation.Size = new System.Drawing.Size(645, 336);
            this.tabAutomation.TabIndex = 7;
            this.tabAutomation.Text = "Auto PDF";
            // 
            // lblUpgradeNow
            // 
            this.lblUpgradeNow.Location = new System.Drawing.Point(125, 205);
            this.lblUpgradeNow.Name = "lblUpgradeNow";
            this.lblUpgradeNow.Size = new System.Drawing.Size(394, 20);
            this.lblUpgradeNow.TabIndex = 6;
            this.lblUpgradeNow.TabStop = true;
            this.lblUpgradeNow.Text = "Upgrade Now";
            this.lblUpgradeNow.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // lblUpgradeRequired
            // 
            this.lblUpgradeRequired.Font = new System.Drawing.Font("Microsoft Sans Serif", 15F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblUpgradeRequired.Location = new System.Drawing.Point(120, 124);
            this.lblUpgradeRequired.Name = "lblUpgradeRequired";
            this.lblUpgradeRequired.Size = new System.Drawing.Size(399, 110);
            this.lblUpgradeRequired.TabIndex = 5;
            this.lblUpgradeRequired.Text = "This feature requires a Professional, Team or Enterprise License to function";
            this.lblUpgradeRequired.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // chkEnableAutomation
            // 
            this.chkEnableAutomation.AutoSize = true;
            this.chkEnableAutomation.Location = new System.Drawing.Point(6, 8);
            this.chkEnableAutomation.Name = "chkEnableAutomation";
            this.chkEnableAutomation.Size = new System.Drawing.Size(115, 17);
            this.chkEnableAutomation.TabIndex = 0;
            this.chkEnableAutomation.Text = "Enable Automation";
            this.chkEnableAutomation.UseVisualStyleBackColor = true;
            // 
            // cmdAdd
            // 
            this.cmdAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cmdAdd.ImageKey = "folder_add";
            this.cmdAdd.ImageList = this.il17;
            this.cmdAdd.Location = new System.Drawing.Point(227, 6);
            this.cmdAdd.Name = "cmdAdd";
            this.cmdAdd.Size = new System.Drawing.Size(132, 24);
            this.cmdAdd.TabIndex = 1;
            this.cmdAdd.Text = "Add Folder";
            this.cmdAdd.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.cmdAdd.UseVisualStyleBackColor = true;
            // 
            // cmdEdit
            // 
            this.cmdEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cmdEdit.ImageKey = "folder-edit";
            this.cmdEdit.ImageList = this.il17;
            this.cmdEdit.Location = new System.Drawing.Point(365, 6);
            this.cmdEdit.Name = "cmdEdit";
            this.cmdEdit.Size = new System.Drawing.Size(134, 24);
            this.cmdEdit.TabIndex = 2;
            this.cmdEdit.Text = "Edit Folder";
            this.cmdEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.cmdEdit.UseVisualStyleBackColor = true;
            // 
            // cmdRemove
            // 
            this.cmdRemove.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cmdRemove.ImageKey = "folder_delete";
            this.cmdRemove.ImageList = this.il17;
            this.cmdRemove.Location = new System.Drawing.Point(505, 6);
            this.cmdRemove.Name = "cmdRemove";
            this.cmdRemove.Size = new System.Drawing.Size(134, 24);
            this.cmdRemove.TabIndex = 3;
            this.cmdRemove.Text = "Remove Folder";
            this.cmdRemove.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.cmdRemove.UseVisualStyleBackColor = true;
            // 
            // lvFolders
            // 
            this.lvFolders.CheckBoxes = true;
            this.lvFolders.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.colFolder,
            this.colExtensions,
            this.colOutputFolder});
            this.lvFolders.FullRowSelect = true;
            this.lvFolders.Location = new System.Drawing.Point(5, 33);
            this.lvFolders.MultiSelect = false;
            this.lvFolders.Name = "lvFolders";
            this.lvFolders.ShowItemToolTips = true;
            this.lvFolders.Size = new System.Drawing.Size(634, 298);
            this.lvFolders.SmallImageList = this.il17;
            this.lvFolders.TabIndex = 4;
            this.lvFolders.UseCompatibleStateImageBehavior = false;
            this.lvFolders.View = System.Windows.Forms.View.Details;
            // 
            // colFolder
            // 
            this.colFolder.Text = "Input Folder";
            this.colFolder.Width = 214;
            // 
            // colExtensions
            // 
            this.colExtensions.Text = "Extensions";
            this.colExtensions.Width = 177;
            // 
            // colOutputFolder
            // 
            this.colOutputFolder.Text = "Output Folder";
            this.colOutputFolder.Width = 225;
            // 
            // il16
            // 
            this.il16.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("il16.ImageStream")));
            this.il16.TransparentColor = System.Drawing.Color.Transparent;
            this.il16.Images.SetKeyName(0, "pdf");
            this.il16.Images.SetKeyName(1, "automation");
            this.il16.Images.SetKeyName(2, "security");
            this.il16.Images.SetKeyName(3, "page");
            this.il16.Images.SetKeyName(4, "watermark");
            this.il16.Images.SetKeyName(5, "key");
            // 
            // lblLearnAttachmentTypes
            // 
            this.lblLearnAttachmentTypes.AutoSize = true;
            this.lblLearnAttachmentTypes.Location = new System.Drawing.Point(4, 398);
            this.lblLearnAttachmentTypes.Name = "lblLearnAttachmentTypes";
            this.lblLearnAttachmentTypes.Size = new System.Drawing.Size(275, 13);
            this.lblLearnAttachmentTypes.TabIndex = 6;
            this.lblLearnAttachmentTypes.TabStop = true;
            this.lblLearnAttachmentTypes.Text = "Learn more on file types supported for conversion to PDF";
            this.lblLearnAttachmentTypes.Visible = false;
            // 
            // lblLearnPDFPortfolio
            // 
            this.lblLearnPDFPortfolio.AutoSize = true;
            this.lblLearnPDFPortfolio.Location = new System.Drawing.Point(4, 380);
            this.lblLearnPDFPortfolio.Name = "lblLearnPDFPortfolio";
            this.lblLearnPDFPortfolio.Size = new System.Drawing.Size(155, 13);
            this.lblLearnPDFPortfolio.TabIndex = 4;
            this.lblLearnPDFPortfolio.TabStop = true;
            this.lblLearnPDFPortfolio.Text = "Learn more about PDF Portfolio";
            this.lblLearnPDFPortfolio.Visible = false;
            // 
            // cmdLicense
            // 
            this.cmdLicense.ImageKey = "key";
            this.cmdLicense.ImageList = this.il16;
            this.cmdLicense.Location = new System.Drawing.Point(7, 414);
            this.cmdLicense.Name = "cmdLicense";
            this.cmdLicense.Size = new System.Drawing.Size(111, 26);
            this.cmdLicense.TabIndex = 7;
            this.cmdLicense.Text = "License...";
            this.cmdLicense.Visible = false;
            this.cmdLicense.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cmdLicense.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.cmdLicense.UseVisualStyleBackColor = true;
            // 
            // lblPurchase
            // 
            this.lblPurchase.Location = new System.Drawing.Point(314, 420);
            this.lblPurchase.Name = "lblPurchase";
            this.lblPurchase.Size = new System.Drawing.Size(68, 20);
            this.lblPurchase.TabIndex = 11;
            this.lblPurchase.TabStop = true;
            this.lblPurchase.Text = "Purchase";
            this.lblPurchase.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblPurchase.Visible = false;
            // 
            // lblFAQs
            // 
            this.lblFAQs.Location = new System.Drawing.Point(206, 420);
            this.lblFAQs.Name = "lblFAQs";
            this.lblFAQs.Size = new System.Drawing.Size(48, 20);
            this.lblFAQs.TabIndex = 9;
            this.lblFAQs.TabStop = true;
            this.lblFAQs.Text = "Register";
            this.lblFAQs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblFAQs.Visible = false;
            // 
            // lblHelp
            // 
            this.lblHelp.Location = new System.Drawing.Point(260, 420);
            this.lblHelp.Name = "lblHelp";
            this.lblHelp.Size = new System.Drawing.Size(48, 20);
            this.lblHelp.TabIndex = 10;
            this.lblHelp.TabStop = true;
            this.lblHelp.Text = "Help";
            this.lblHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblHomePage
            // 
            this.lblHomePage.Location = new System.Drawing.Point(132, 420);
            this.lblHomePage.Name = "lblHomePage";
            this.lblHomePage.Size = new System.Drawing.Size(68, 20);
            this.lblHomePage.TabIndex = 8;
            this.lblHomePage.TabStop = true;
            this.lblHomePage.Text = "HomePage";
            this.lblHomePage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblHomePage.Visible = false;
            // 
            // chkNewUpdate
            // 
            this.chkNewUpdate.Location = new System.Drawing.Point(422, 380);
            this.chkNewUpdate.Name = "chkNewUpdate";
            this.chkNewUpdate.Size = new System.Drawing.Size(230, 20);
            this.chkNewUpdate.TabIndex = 5;
            this.chkNewUpdate.TabStop = true;
            this.chkNewUpdate.Text = "Check for New Update";
            this.chkNewUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.chkNewUpdate.Visible = false;
            // 
            // frmSettings
            // 
            this.AcceptButton = this.cmdSave;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.cmdExit;
            this.ClientSize = new System.Drawing.Size(658, 449);
            this.Controls.Add(this.chkNewUpdate);
            this.Controls.Add(this.lblHomePage);
            this.Controls.Add(this.lblHelp);
            this.Controls.Add(this.lblFAQs);
            this.Controls.Add(this.lblPurchase);
            this.Controls.Add(this.cmdLicense);
            this.Controls.Add(this.lblLearnAttachmentTypes);
            this.Controls.Add(this.lblLearnPDFPortfolio);
            this.Controls.Add(this.TabControl1);
            this.Controls.Add(this.Label4);
            this.Controls.Add(this.cmdSave);
            this.Controls.Add(this.Panel4);
            this.Controls.Add(this.cmdExit);
            this.Controls.Add(this.Label8);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmSettings";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "PDF Output Settings";
            this.Panel3.ResumeLayout(false);
            this.Panel3.PerformLayout();
            this.Panel2.ResumeLayout(false);
            this.Panel2.PerformLayout();
            this.panelConvertToPDFAndEmail.ResumeLayout(false);
            this.panelConvertToPDFAndEmail.PerformLayout();
            this.Panel4.ResumeLayout(false);
            this.Panel4.PerformLayout();
            this.TabControl1.ResumeLayout(false);
            this.tabGeneral.ResumeLayout(false);
            this.Panel5.ResumeLayout(false);
            this.Panel5.PerformLayout();
            this.tabOthers.ResumeLayout(false);
            this.tabOthers.PerformLayout();
            this.gbHeader.ResumeLayout(false);
            this.gbHeader.PerformLayout();
            this.GroupBox2.ResumeLayout(false);
            this.GroupBox2.PerformLayout();
            this.gbPageNumber.ResumeLayout(false);
            this.gbPageNumber.PerformLayout();
            this.tabShell.ResumeLayout(false);
            this.tabWatermark.ResumeLayout(false);
            this.tabWatermark.PerformLayout();
            this.tabSecurity.ResumeLayout(false);
            this.tabSecurity.PerformLayout();
            this.tabPageSetup.ResumeLayout(false);
            this.tabPageSetup.PerformLayout();
            this.GroupBox1.ResumeLayout(false);
            this.GroupBox1.PerformLayout();
            this.gbPDFOptimization.ResumeLayout(false);
            this.gbPDFOptimization.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.PictureBox3)).EndInit();
            this.tabAutomation.ResumeLayout(false);
            this.tabAutomation.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
