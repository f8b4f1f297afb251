using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.AnyFileToPdf
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	public partial class fSettings : System.Windows.Forms.Form
	{
		private System.ComponentModel.IContainer components;
		[System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try
			{
				if (disposing && components != null)
				{
					components.Dispose();
				}
			}
			finally
			{
				base.Dispose(disposing);
			}
		}

		public fSettings() : base()
		{
			Load += fSettings_Load;
			intTab = 0;

			//This call is required by the Windows Form Designer.
			InitializeComponent();
		}

		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		[System.Diagnostics.DebuggerStepThrough()]
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(fSettings));
			this.tabMain = new System.Windows.Forms.TabControl();
			this.tpAttachments = new System.Windows.Forms.TabPage();
			this.gbPDFOptimization = new System.Windows.Forms.GroupBox();
			this.Label1 = new System.Windows.Forms.Label();
			this.lblSmallerSize = new System.Windows.Forms.Label();
			this.lblLargerSize = new System.Windows.Forms.Label();
			this.optionPDFOptimizationSize = new System.Windows.Forms.RadioButton();
			this.optionPDFOptimizationQuality = new System.Windows.Forms.RadioButton();
			this.gbPageSetup = new System.Windows.Forms.GroupBox();
			this.Label21 = new System.Windows.Forms.Label();
			this.lblOrientation = new System.Windows.Forms.Label();
			this.optOrientationLandscape = new System.Windows.Forms.RadioButton();
			this.optOrientationPortrait = new System.Windows.Forms.RadioButton();
			this.cboPaperSize = new System.Windows.Forms.ComboBox();
			this.lblPaperSize = new System.Windows.Forms.Label();
			this.GroupBox4 = new System.Windows.Forms.GroupBox();
			this.Label4 = new System.Windows.Forms.Label();
			this.chkEmbedPasswordProtectedPdfs = new System.Windows.Forms.CheckBox();
			this.chkIncludeMarkup = new System.Windows.Forms.CheckBox();
			this.chkEmbedAttachmentsInOriginalFormat = new System.Windows.Forms.CheckBox();
			this.chkAddBookmark = new System.Windows.Forms.CheckBox();
			this.chkPDFACompliant = new System.Windows.Forms.CheckBox();
			this.chkUseOriginalImageSize = new System.Windows.Forms.CheckBox();
			this.chkIgnorePassword = new System.Windows.Forms.CheckBox();
			this.chkPDFGrayscale = new System.Windows.Forms.CheckBox();
			this.gbHeader = new System.Windows.Forms.GroupBox();
			this.Label20 = new System.Windows.Forms.Label();
			this.tbFooterCaption = new System.Windows.Forms.TextBox();
			this._chkAddFooterCaption = new System.Windows.Forms.CheckBox();
			this._chkAddFooterCaption.CheckedChanged += new System.EventHandler(this.chkAddFooterCaption_CheckedChanged);
			this._chkAddPageNumber = new System.Windows.Forms.CheckBox();
			this._chkAddPageNumber.CheckedChanged += new System.EventHandler(this.chkAddPageNumber_CheckedChanged);
			this.gbPageNumber = new System.Windows.Forms.GroupBox();
			this.optLeft = new System.Windows.Forms.RadioButton();
			this.optRight = new System.Windows.Forms.RadioButton();
			this.optBottom = new System.Windows.Forms.RadioButton();
			this.optTop = new System.Windows.Forms.RadioButton();
			this.tpExemptedExtensions = new System.Windows.Forms.TabPage();
			this.Label12 = new System.Windows.Forms.Label();
			this.lblDontProcessFollowingAttachments = new System.Windows.Forms.Label();
			this._cmdRemoveExtensions = new System.Windows.Forms.Button();
			this._cmdRemoveExtensions.Click += new System.EventHandler(this.cmdRemoveExtensions_Click);
			this._cmdAddNewExtension = new System.Windows.Forms.Button();
			this._cmdAddNewExtension.Click += new System.EventHandler(this.cmdAddNewExtension_Click);
			this.txtNewExtension = new System.Windows.Forms.TextBox();
			this.lbExtensions = new System.Windows.Forms.ListBox();
			this.lblEnterDotNote = new System.Windows.Forms.Label();
			this.tpWatermark = new System.Windows.Forms.TabPage();
			this.Label16 = new System.Windows.Forms.Label();
			this.Label15 = new System.Windows.Forms.Label();
			this.cboTemplatesWatermark1 = new System.Windows.Forms.ComboBox();
			this._cbRemoveWatermark = new System.Windows.Forms.Button();
			this._cbRemoveWatermark.Click += new System.EventHandler(this.cbRemoveWatermark_Click);
			this.il17 = new System.Windows.Forms.ImageList(this.components);
			this._cbNewWatermark = new System.Windows.Forms.Button();
			this._cbNewWatermark.Click += new System.EventHandler(this.cbNewWatermark_Click);
			this._cbEditWatermark = new System.Windows.Forms.Button();
			this._cbEditWatermark.Click += new System.EventHandler(this.cbEditWatermark_Click);
			this.lbTemplatesWatermark = new System.Windows.Forms.ListBox();
			this.tpSecurity = new System.Windows.Forms.TabPage();
			this.Label17 = new System.Windows.Forms.Label();
			this.Label14 = new System.Windows.Forms.Label();
			this.cboTemplatesSecurity1 = new System.Windows.Forms.ComboBox();
			this._cbRemoveSecurity = new System.Windows.Forms.Button();
			this._cbRemoveSecurity.Click += new System.EventHandler(this.cbRemoveSecurity_Click);
			this._cbNewSecurity = new System.Windows.Forms.Button();
			this._cbNewSecurity.Click += new System.EventHandler(this.cbNewSecurity_Click);
			this._cbEditSecurity = new System.Windows.Forms.Button();
			this._cbEditSecurity.Click += new System.EventHandler(this.cbEditSecurity_Click);
			this.lbTemplatesSecurity = new System.Windows.Forms.ListBox();
			this.tpOthers = new System.Windows.Forms.TabPage();
			this.Label5 = new System.Windows.Forms.Label();
			this.Label3 = new System.Windows.Forms.Label();
			this.Label2 = new System.Windows.Forms.Label();
			this.chkZipFileToPDFSubfolder = new System.Windows.Forms.CheckBox();
			this.Panel5 = new System.Windows.Forms.Panel();
			this.optTiFFOnePDF = new System.Windows.Forms.RadioButton();
			this.optTiFFOwnPDFs = new System.Windows.Forms.RadioButton();
			this.Panel3 = new System.Windows.Forms.Panel();
			this.optMsgPortfolio = new System.Windows.Forms.RadioButton();
			this.optMsgNone = new System.Windows.Forms.RadioButton();
			this.optMsgOnePDF = new System.Windows.Forms.RadioButton();
			this.optMsgOwnPDFs = new System.Windows.Forms.RadioButton();
			this.Panel2 = new System.Windows.Forms.Panel();
			this.optZipPortfolio = new System.Windows.Forms.RadioButton();
			this.optZipOnePDF = new System.Windows.Forms.RadioButton();
			this.optZipOwnPDFs = new System.Windows.Forms.RadioButton();
			this.il16 = new System.Windows.Forms.ImageList(this.components);
			this._cmdSave = new System.Windows.Forms.Button();
			this._cmdSave.Click += new System.EventHandler(this.cmdSave_Click);
			this._cmdExit = new System.Windows.Forms.Button();
			this._cmdExit.Click += new System.EventHandler(this.cmdExit_Click);
			this.GroupBox1 = new System.Windows.Forms.GroupBox();
			this.optFileNameTop = new System.Windows.Forms.RadioButton();
			this.optFileNameBottom = new System.Windows.Forms.RadioButton();
			this.chkPrintFileNameInHeader = new System.Windows.Forms.CheckBox();
			this.tabMain.SuspendLayout();
			this.tpAttachments.SuspendLayout();
			this.gbPDFOptimization.SuspendLayout();
			this.gbPageSetup.SuspendLayout();
			this.GroupBox4.SuspendLayout();
			this.gbHeader.SuspendLayout();
			this.gbPageNumber.SuspendLayout();
			this.tpExemptedExtensions.SuspendLayout();
			this.tpWatermark.SuspendLayout();
			this.tpSecurity.SuspendLayout();
			this.tpOthers.SuspendLayout();
			this.Panel5.SuspendLayout();
			this.Panel3.SuspendLayout();
			this.Panel2.SuspendLayout();
			this.GroupBox1.SuspendLayout();
			this.SuspendLayout();
			//
			//tabMain
			//
			this.tabMain.Controls.Add(this.tpAttachments);
			this.tabMain.Controls.Add(this.tpExemptedExtensions);
			this.tabMain.Controls.Add(this.tpWatermark);
			this.tabMain.Controls.Add(this.tpSecurity);
			this.tabMain.Controls.Add(this.tpOthers);
			this.tabMain.ImageList = this.il16;
			this.tabMain.Location = new System.Drawing.Point(5, 6);
			this.tabMain.Name = "tabMain";
			this.tabMain.SelectedIndex = 0;
			this.tabMain.Size = new System.Drawing.Size(822, 471);
			this.tabMain.TabIndex = 0;
			//
			//tpAttachments
			//
			this.tpAttachments.BackColor = System.Drawing.Color.Transparent;
			this.tpAttachments.Controls.Add(this.gbPDFOptimization);
			this.tpAttachments.Controls.Add(this.gbPageSetup);
			this.tpAttachments.Controls.Add(this.GroupBox4);
			this.tpAttachments.Controls.Add(this.gbHeader);
			this.tpAttachments.ImageKey = "attachments";
			this.tpAttachments.Location = new System.Drawing.Point(4, 23);
			this.tpAttachments.Name = "tpAttachments";
			this.tpAttachments.Padding = new System.Windows.Forms.Padding(3);
			this.tpAttachments.Size = new System.Drawing.Size(814, 444);
			this.tpAttachments.TabIndex = 0;
			this.tpAttachments.Text = "PDF Options";
			this.tpAttachments.UseVisualStyleBackColor = true;
			//
			//gbPDFOptimization
			//
			this.gbPDFOptimization.Controls.Add(this.Label1);
			this.gbPDFOptimization.Controls.Add(this.lblSmallerSize);
			this.gbPDFOptimization.Controls.Add(this.lblLargerSize);
			this.gbPDFOptimization.Controls.Add(this.optionPDFOptimizationSize);
			this.gbPDFOptimization.Controls.Add(this.optionPDFOptimizationQuality);
			this.gbPDFOptimization.Location = new System.Drawing.Point(400, 343);
			this.gbPDFOptimization.Name = "gbPDFOptimization";
			this.gbPDFOptimization.Size = new System.Drawing.Size(397, 84);
			this.gbPDFOptimization.TabIndex = 3;
			this.gbPDFOptimization.TabStop = false;
			this.gbPDFOptimization.Text = "PDF Optimization";
			//
			//Label1
			//
			this.Label1.BackColor = System.Drawing.SystemColors.InactiveCaption;
			this.Label1.Font = new System.Drawing.Font("Tahoma", 8.25f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, Conversions.ToByte("0"));
			this.Label1.Location = new System.Drawing.Point(6, 1);
			this.Label1.Name = "Label1";
			this.Label1.Size = new System.Drawing.Size(385, 15);
			this.Label1.TabIndex = 0;
			this.Label1.Text = "PDF Optimization";
			//
			//lblSmallerSize
			//
			this.lblSmallerSize.AutoSize = true;
			this.lblSmallerSize.Font = new System.Drawing.Font("Tahoma", 8.25f, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, Conversions.ToByte("0"));
			this.lblSmallerSize.Location = new System.Drawing.Point(256, 54);
			this.lblSmallerSize.Name = "lblSmallerSize";
			this.lblSmallerSize.Size = new System.Drawing.Size(80, 13);
			this.lblSmallerSize.TabIndex = 4;
			this.lblSmallerSize.Text = "Smaller file Size";
			//
			//lblLargerSize
			//
			this.lblLargerSize.AutoSize = true;
			this.lblLargerSize.Font = new System.Drawing.Font("Tahoma", 8.25f, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, Conversions.ToByte("0"));
			this.lblLargerSize.Location = new System.Drawing.Point(30, 54);
			this.lblLargerSize.Name = "lblLargerSize";
			this.lblLargerSize.Size = new System.Drawing.Size(72, 13);
			this.lblLargerSize.TabIndex = 3;
			this.lblLargerSize.Text = "Large file size";
			//
			//optionPDFOptimizationSize
			//
			this.optionPDFOptimizationSize.AutoSize = true;
			this.optionPDFOptimizationSize.Location = new System.Drawing.Point(236, 34);
			this.optionPDFOptimizationSize.Name = "optionPDFOptimizationSize";
			this.optionPDFOptimizationSize.Size = new System.Drawing.Size(133, 17);
			this.optionPDFOptimizationSize.TabIndex = 2;
			this.optionPDFOptimizationSize.TabStop = true;
			this.optionPDFOptimizationSize.Text = "Optimize for Publishing";
			this.optionPDFOptimizationSize.UseVisualStyleBackColor = true;
			//
			//optionPDFOptimizationQuality
			//
			this.optionPDFOptimizationQuality.AutoSize = true;
			this.optionPDFOptimizationQuality.Location = new System.Drawing.Point(13, 34);
			this.optionPDFOptimizationQuality.Name = "optionPDFOptimizationQuality";
			this.optionPDFOptimizationQuality.Size = new System.Drawing.Size(120, 17);
			this.optionPDFOptimizationQuality.TabIndex = 1;
			this.optionPDFOptimizationQuality.TabStop = true;
			this.optionPDFOptimizationQuality.Text = "Optimize for Quality";
			this.optionPDFOptimizationQuality.UseVisualStyleBackColor = true;
			//
			//gbPageSetup
			//
			this.gbPageSetup.Controls.Add(this.Label21);
			this.gbPageSetup.Controls.Add(this.lblOrientation);
			this.gbPageSetup.Controls.Add(this.optOrientationLandscape);
			this.gbPageSetup.Controls.Add(this.optOrientationPortrait);
			this.gbPageSetup.Controls.Add(this.cboPaperSize);
			this.gbPageSetup.Controls.Add(this.lblPaperSize);
			this.gbPageSetup.Location = new System.Drawing.Point(400, 6);
			this.gbPageSetup.Name = "gbPageSetup";
			this.gbPageSetup.Size = new System.Drawing.Size(397, 80);
			this.gbPageSetup.TabIndex = 0;
			this.gbPageSetup.TabStop = false;
			this.gbPageSetup.Text = "Page Setup";
			//
			//Label21
			//
			this.Label21.BackColor = System.Drawing.SystemColors.InactiveCaption;
			this.Label21.Font = new System.Drawing.Font("Tahoma", 8.25f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, Conversions.ToByte("0"));
			this.Label21.Location = new System.Drawing.Point(6, 2);
			this.Label21.Name = "Label21";
			this.Label21.Size = new System.Drawing.Size(385, 15);
			this.Label21.TabIndex = 0;
			this.Label21.Text = "Page Setup";
			//
			//lblOrientation
			//
			this.lblOrientation.AutoSize = true;
			this.lblOrientation.Location = new System.Drawing.Point(11, 51);
			this.lblOrientation.Name = "lblOrientation";
			this.lblOrientation.Size = new System.Drawing.Size(61, 13);
			this.lblOrientation.TabIndex = 3;
			this.lblOrientation.Text = "Orientation";
			//
			//optOrientationLandscape
			//
			this.optOrientationLandscape.AutoSize = true;
			this.optOrientationLandscape.Location = new System.Drawing.Point(236, 51);
			this.optOrientationLandscape.Name = "optOrientationLandscape";
			this.optOrientationLandscape.Size = new System.Drawing.Size(76, 17);
			this.optOrientationLandscape.TabIndex = 5;
			this.optOrientationLandscape.TabStop = true;
			this.optOrientationLandscape.Text = "Landscape";
			this.optOrientationLandscape.UseVisualStyleBackColor = true;
			//
			//optOrientationPortrait
			//
			this.optOrientationPortrait.AutoSize = true;
			this.optOrientationPortrait.Location = new System.Drawing.Point(117, 51);
			this.optOrientationPortrait.Name = "optOrientationPortrait";
			this.optOrientationPortrait.Size = new System.Drawing.Size(61, 17);
			this.optOrientationPortrait.TabIndex = 4;
			this.optOrientationPortrait.TabStop = true;
			this.optOrientationPortrait.Text = "Portrait";
			this.optOrientationPortrait.UseVisualStyleBackColor = true;
			//
			//cboPaperSize
			//
			this.cboPaperSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cboPaperSize.FormattingEnabled = true;
			this.cboPaperSize.Location = new System.Drawing.Point(116, 20);
			this.cboPaperSize.Name = "cboPaperSize";
			this.cboPaperSize.Size = new System.Drawing.Size(263, 21);
			this.cboPaperSize.TabIndex = 2;
			//
			//lblPaperSize
			//
			this.lblPaperSize.AutoSize = true;
			this.lblPaperSize.Location = new System.Drawing.Point(11, 20);
			this.lblPaperSize.Name = "lblPaperSize";
			this.lblPaperSize.Size = new System.Drawing.Size(57, 13);
			this.lblPaperSize.TabIndex = 1;
			this.lblPaperSize.Text = "Paper Size";
			//
			//GroupBox4
			//
			this.GroupBox4.Controls.Add(this.Label4);
			this.GroupBox4.Controls.Add(this.chkEmbedPasswordProtectedPdfs);
			this.GroupBox4.Controls.Add(this.chkIncludeMarkup);
			this.GroupBox4.Controls.Add(this.chkEmbedAttachmentsInOriginalFormat);
			this.GroupBox4.Controls.Add(this.chkAddBookmark);
			this.GroupBox4.Controls.Add(this.chkPDFACompliant);
			this.GroupBox4.Controls.Add(this.chkUseOriginalImageSize);
			this.GroupBox4.Controls.Add(this.chkIgnorePassword);
			this.GroupBox4.Controls.Add(this.chkPDFGrayscale);
			this.GroupBox4.Location = new System.Drawing.Point(16, 8);
			this.GroupBox4.Name = "GroupBox4";
			this.GroupBox4.Size = new System.Drawing.Size(372, 419);
			this.GroupBox4.TabIndex = 1;
			this.GroupBox4.TabStop = false;
			//
			//Label4
			//
			this.Label4.BackColor = System.Drawing.SystemColors.InactiveCaption;
			this.Label4.Font = new System.Drawing.Font("Tahoma", 8.25f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, Conversions.ToByte("0"));
			this.Label4.Location = new System.Drawing.Point(6, -1);
			this.Label4.Name = "Label4";
			this.Label4.Size = new System.Drawing.Size(360, 15);
			this.Label4.TabIndex = 0;
			this.Label4.Text = "Output Options";
			//
			//chkEmbedPasswordProtectedPdfs
			//
			this.chkEmbedPasswordProtectedPdfs.AutoSize = true;
			this.chkEmbedPasswordProtectedPdfs.Location = new System.Drawing.Point(9, 185);
			this.chkEmbedPasswordProtectedPdfs.Name = "chkEmbedPasswordProtectedPdfs";
			this.chkEmbedPasswordProtectedPdfs.Size = new System.Drawing.Size(318, 17);
			this.chkEmbedPasswordProtectedPdfs.TabIndex = 8;
			this.chkEmbedPasswordProtectedPdfs.Text = "When Merging, embed password protected PDF attachments";
			this.chkEmbedPasswordProtectedPdfs.UseVisualStyleBackColor = true;
			//
			//chkIncludeMarkup
			//
			this.chkIncludeMarkup.AutoSize = true;
			this.chkIncludeMarkup.Location = new System.Drawing.Point(9, 72);
			this.chkIncludeMarkup.Name = "chkIncludeMarkup";
			this.chkIncludeMarkup.Size = new System.Drawing.Size(282, 17);
			this.chkIncludeMarkup.TabIndex = 3;
			this.chkIncludeMarkup.Text = "Export the Office documents with markup (if present)";
			this.chkIncludeMarkup.UseVisualStyleBackColor = true;
			//
			//chkEmbedAttachmentsInOriginalFormat
			//
			this.chkEmbedAttachmentsInOriginalFormat.AutoSize = true;
			this.chkEmbedAttachmentsInOriginalFormat.Location = new System.Drawing.Point(9, 141);
			this.chkEmbedAttachmentsInOriginalFormat.Name = "chkEmbedAttachmentsInOriginalFormat";
			this.chkEmbedAttachmentsInOriginalFormat.Size = new System.Drawing.Size(255, 17);
			this.chkEmbedAttachmentsInOriginalFormat.TabIndex = 6;
			this.chkEmbedAttachmentsInOriginalFormat.Text = "When merging, embed unsupported files to PDF";
			this.chkEmbedAttachmentsInOriginalFormat.UseVisualStyleBackColor = true;
			//
			//chkAddBookmark
			//
			this.chkAddBookmark.AutoSize = true;
			this.chkAddBookmark.Location = new System.Drawing.Point(9, 26);
			this.chkAddBookmark.Name = "chkAddBookmark";
			this.chkAddBookmark.Size = new System.Drawing.Size(198, 17);
			this.chkAddBookmark.TabIndex = 1;
			this.chkAddBookmark.Text = "Add Bookmarks && Table of Contents";
			this.chkAddBookmark.UseVisualStyleBackColor = true;
			//
			//chkPDFACompliant
			//
			this.chkPDFACompliant.AutoSize = true;
			this.chkPDFACompliant.Location = new System.Drawing.Point(9, 95);
			this.chkPDFACompliant.Name = "chkPDFACompliant";
			this.chkPDFACompliant.Size = new System.Drawing.Size(106, 17);
			this.chkPDFACompliant.TabIndex = 4;
			this.chkPDFACompliant.Text = "PDF/A Compliant";
			this.chkPDFACompliant.UseVisualStyleBackColor = true;
			//
			//chkUseOriginalImageSize
			//
			this.chkUseOriginalImageSize.Location = new System.Drawing.Point(9, 49);
			this.chkUseOriginalImageSize.Name = "chkUseOriginalImageSize";
			this.chkUseOriginalImageSize.Size = new System.Drawing.Size(295, 17);
			this.chkUseOriginalImageSize.TabIndex = 2;
			this.chkUseOriginalImageSize.Text = "Use Original Size for Images";
			this.chkUseOriginalImageSize.UseVisualStyleBackColor = true;
			//
			//chkIgnorePassword
			//
			this.chkIgnorePassword.Location = new System.Drawing.Point(9, 163);
			this.chkIgnorePassword.Name = "chkIgnorePassword";
			this.chkIgnorePassword.Size = new System.Drawing.Size(351, 17);
			this.chkIgnorePassword.TabIndex = 7;
			this.chkIgnorePassword.Text = "When Merging, ignore password protected PDF attachments";
			this.chkIgnorePassword.UseVisualStyleBackColor = true;
			//
			//chkPDFGrayscale
			//
			this.chkPDFGrayscale.AutoSize = true;
			this.chkPDFGrayscale.Location = new System.Drawing.Point(9, 118);
			this.chkPDFGrayscale.Name = "chkPDFGrayscale";
			this.chkPDFGrayscale.Size = new System.Drawing.Size(174, 17);
			this.chkPDFGrayscale.TabIndex = 5;
			this.chkPDFGrayscale.Text = "Render PDF to Grayscale Color";
			this.chkPDFGrayscale.UseVisualStyleBackColor = true;
			//
			//gbHeader
			//
			this.gbHeader.Controls.Add(this.GroupBox1);
			this.gbHeader.Controls.Add(this.chkPrintFileNameInHeader);
			this.gbHeader.Controls.Add(this.Label20);
			this.gbHeader.Controls.Add(this.tbFooterCaption);
			this.gbHeader.Controls.Add(this._chkAddFooterCaption);
			this.gbHeader.Controls.Add(this._chkAddPageNumber);
			this.gbHeader.Controls.Add(this.gbPageNumber);
			this.gbHeader.Location = new System.Drawing.Point(400, 96);
			this.gbHeader.Name = "gbHeader";
			this.gbHeader.Size = new System.Drawing.Size(397, 234);
			this.gbHeader.TabIndex = 2;
			this.gbHeader.TabStop = false;
			this.gbHeader.Text = "Add PDF Header and Footer information";
			//
			//Label20
			//
			this.Label20.BackColor = System.Drawing.SystemColors.InactiveCaption;
			this.Label20.Font = new System.Drawing.Font("Tahoma", 8.25f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, Conversions.ToByte("0"));
			this.Label20.Location = new System.Drawing.Point(6, -1);
			this.Label20.Name = "Label20";
			this.Label20.Size = new System.Drawing.Size(385, 15);
			this.Label20.TabIndex = 0;
			this.Label20.Text = "Add PDF Header and Footer information";
			//
			//tbFooterCaption
			//
			this.tbFooterCaption.Location = new System.Drawing.Point(25, 123);
			this.tbFooterCaption.Name = "tbFooterCaption";
			this.tbFooterCaption.Size = new System.Drawing.Size(354, 21);
			this.tbFooterCaption.TabIndex = 4;
			//
			//chkAddFooterCaption
			//
			this._chkAddFooterCaption.AutoSize = true;
			this._chkAddFooterCaption.Location = new System.Drawing.Point(6, 100);
			this._chkAddFooterCaption.Name = "chkAddFooterCaption";
			this._chkAddFooterCaption.Size = new System.Drawing.Size(120, 17);
			this._chkAddFooterCaption.TabIndex = 3;
			this._chkAddFooterCaption.Text = "Add Footer Caption";
			this._chkAddFooterCaption.UseVisualStyleBackColor = true;
			//
			//chkAddPageNumber
			//
			this._chkAddPageNumber.AutoSize = true;
			this._chkAddPageNumber.Location = new System.Drawing.Point(6, 20);
			this._chkAddPageNumber.Name = "chkAddPageNumber";
			this._chkAddPageNumber.Size = new System.Drawing.Size(112, 17);
			this._chkAddPageNumber.TabIndex = 1;
			this._chkAddPageNumber.Text = "Add Page Number";
			this._chkAddPageNumber.UseVisualStyleBackColor = true;
			//
			//gbPageNumber
			//
			this.gbPageNumber.Controls.Add(this.optLeft);
			this.gbPageNumber.Controls.Add(this.optRight);
			this.gbPageNumber.Controls.Add(this.optBottom);
			this.gbPageNumber.Controls.Add(this.optTop);
			this.gbPageNumber.Location = new System.Drawing.Point(25, 32);
			this.gbPageNumber.Name = "gbPageNumber";
			this.gbPageNumber.Size = new System.Drawing.Size(354, 55);
			this.gbPageNumber.TabIndex = 2;
			this.gbPageNumber.TabStop = false;
			//
			//optLeft
			//
			this.optLeft.AutoSize = true;
			this.optLeft.Location = new System.Drawing.Point(6, 21);
			this.optLeft.Name = "optLeft";
			this.optLeft.Size = new System.Drawing.Size(44, 17);
			this.optLeft.TabIndex = 1;
			this.optLeft.TabStop = true;
			this.optLeft.Text = "Left";
			this.optLeft.UseVisualStyleBackColor = true;
			//
			//optRight
			//
			this.optRight.AutoSize = true;
			this.optRight.Location = new System.Drawing.Point(264, 21);
			this.optRight.Name = "optRight";
			this.optRight.Size = new System.Drawing.Size(50, 17);
			this.optRight.TabIndex = 2;
			this.optRight.TabStop = true;
			this.optRight.Text = "Right";
			this.optRight.UseVisualStyleBackColor = true;
			//
			//optBottom
			//
			this.optBottom.AutoSize = true;
			this.optBottom.Location = new System.Drawing.Point(142, 33);
			this.optBottom.Name = "optBottom";
			this.optBottom.Size = new System.Drawing.Size(59, 17);
			this.optBottom.TabIndex = 3;
			this.optBottom.TabStop = true;
			this.optBottom.Text = "Bottom";
			this.optBottom.UseVisualStyleBackColor = true;
			//
			//optTop
			//
			this.optTop.AutoSize = true;
			this.optTop.Location = new System.Drawing.Point(142, 10);
			this.optTop.Name = "optTop";
			this.optTop.Size = new System.Drawing.Size(43, 17);
			this.optTop.TabIndex = 0;
			this.optTop.TabStop = true;
			this.optTop.Text = "Top";
			this.optTop.UseVisualStyleBackColor = true;
			//
			//tpExemptedExtensions
			//
			this.tpExemptedExtensions.BackColor = System.Drawing.Color.Transparent;
			this.tpExemptedExtensions.Controls.Add(this.Label12);
			this.tpExemptedExtensions.Controls.Add(this.lblDontProcessFollowingAttachments);
			this.tpExemptedExtensions.Controls.Add(this._cmdRemoveExtensions);
			this.tpExemptedExtensions.Controls.Add(this._cmdAddNewExtension);
			this.tpExemptedExtensions.Controls.Add(this.txtNewExtension);
			this.tpExemptedExtensions.Controls.Add(this.lbExtensions);
			this.tpExemptedExtensions.Controls.Add(this.lblEnterDotNote);
			this.tpExemptedExtensions.ImageKey = "exempted";
			this.tpExemptedExtensions.Location = new System.Drawing.Point(4, 23);
			this.tpExemptedExtensions.Name = "tpExemptedExtensions";
			this.tpExemptedExtensions.Padding = new System.Windows.Forms.Padding(3);
			this.tpExemptedExtensions.Size = new System.Drawing.Size(814, 444);
			this.tpExemptedExtensions.TabIndex = 7;
			this.tpExemptedExtensions.Text = "Exemptions";
			this.tpExemptedExtensions.UseVisualStyleBackColor = true;
			//
			//Label12
			//
			this.Label12.BackColor = System.Drawing.SystemColors.InactiveCaption;
			this.Label12.Font = new System.Drawing.Font("Tahoma", 8.25f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, Conversions.ToByte("0"));
			this.Label12.Location = new System.Drawing.Point(19, 13);
			this.Label12.Name = "Label12";
			this.Label12.Size = new System.Drawing.Size(789, 15);
			this.Label12.TabIndex = 0;
			this.Label12.Text = "When converting Files to PDF";
			//
			//lblDontProcessFollowingAttachments
			//
			this.lblDontProcessFollowingAttachments.Font = new System.Drawing.Font("Tahoma", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, Conversions.ToByte("0"));
			this.lblDontProcessFollowingAttachments.Location = new System.Drawing.Point(17, 30);
			this.lblDontProcessFollowingAttachments.Name = "lblDontProcessFollowingAttachments";
			this.lblDontProcessFollowingAttachments.Size = new System.Drawing.Size(791, 16);
			this.lblDontProcessFollowingAttachments.TabIndex = 1;
			this.lblDontProcessFollowingAttachments.Text = "Don't process the following files having the following extensions";
			this.lblDontProcessFollowingAttachments.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			//
			//cmdRemoveExtensions
			//
			this._cmdRemoveExtensions.Font = new System.Drawing.Font("Tahoma", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, Conversions.ToByte("0"));
			this._cmdRemoveExtensions.Location = new System.Drawing.Point(428, 75);
			this._cmdRemoveExtensions.Name = "cmdRemoveExtensions";
			this._cmdRemoveExtensions.Size = new System.Drawing.Size(121, 24);
			this._cmdRemoveExtensions.TabIndex = 4;
			this._cmdRemoveExtensions.Text = "Remove";
			this._cmdRemoveExtensions.UseVisualStyleBackColor = true;
			//
			//cmdAddNewExtension
			//
			this._cmdAddNewExtension.Font = new System.Drawing.Font("Tahoma", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, Conversions.ToByte("0"));
			this._cmdAddNewExtension.Location = new System.Drawing.Point(428, 49);
			this._cmdAddNewExtension.Name = "cmdAddNewExtension";
			this._cmdAddNewExtension.Size = new System.Drawing.Size(121, 24);
			this._cmdAddNewExtension.TabIndex = 3;
			this._cmdAddNewExtension.Text = "Add";
			this._cmdAddNewExtension.UseVisualStyleBackColor = true;
			//
			//txtNewExtension
			//
			this.txtNewExtension.Location = new System.Drawing.Point(17, 49);
			this.txtNewExtension.Name = "txtNewExtension";
			this.txtNewExtension.Size = new System.Drawing.Size(405, 21);
			this.txtNewExtension.TabIndex = 2;
			//
			//lbExtensions
			//
			this.lbExtensions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.lbExtensions.FormattingEnabled = true;
			this.lbExtensions.Location = new System.Drawing.Point(17, 76);
			this.lbExtensions.Name = "lbExtensions";
			this.lbExtensions.Size = new System.Drawing.Size(405, 353);
			this.lbExtensions.Sorted = true;
			this.lbExtensions.TabIndex = 5;
			//
			//lblEnterDotNote
			//
			this.lblEnterDotNote.Font = new System.Drawing.Font("Tahoma", 8.25f, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, Conversions.ToByte("0"));
			this.lblEnterDotNote.Location = new System.Drawing.Point(428, 108);
			this.lblEnterDotNote.Name = "lblEnterDotNote";
			this.lblEnterDotNote.Size = new System.Drawing.Size(370, 23);
			this.lblEnterDotNote.TabIndex = 6;
			this.lblEnterDotNote.Text = "NOTE: Enter extension names without the dot (.) ";
			//
			//tpWatermark
			//
			this.tpWatermark.BackColor = System.Drawing.Color.Transparent;
			this.tpWatermark.Controls.Add(this.Label16);
			this.tpWatermark.Controls.Add(this.Label15);
			this.tpWatermark.Controls.Add(this.cboTemplatesWatermark1);
			this.tpWatermark.Controls.Add(this._cbRemoveWatermark);
			this.tpWatermark.Controls.Add(this._cbNewWatermark);
			this.tpWatermark.Controls.Add(this._cbEditWatermark);
			this.tpWatermark.Controls.Add(this.lbTemplatesWatermark);
			this.tpWatermark.ImageKey = "watermark";
			this.tpWatermark.Location = new System.Drawing.Point(4, 23);
			this.tpWatermark.Name = "tpWatermark";
			this.tpWatermark.Padding = new System.Windows.Forms.Padding(3);
			this.tpWatermark.Size = new System.Drawing.Size(814, 444);
			this.tpWatermark.TabIndex = 8;
			this.tpWatermark.Text = "Watermark";
			this.tpWatermark.UseVisualStyleBackColor = true;
			//
			//Label16
			//
			this.Label16.BackColor = System.Drawing.SystemColors.InactiveCaption;
			this.Label16.Font = new System.Drawing.Font("Tahoma", 8.25f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, Conversions.ToByte("0"));
			this.Label16.Location = new System.Drawing.Point(22, 394);
			this.Label16.Name = "Label16";
			this.Label16.Size = new System.Drawing.Size(775, 15);
			this.Label16.TabIndex = 5;
			this.Label16.Text = "Default Watermark Profile";
			//
			//Label15
			//
			this.Label15.BackColor = System.Drawing.SystemColors.InactiveCaption;
			this.Label15.Font = new System.Drawing.Font("Tahoma", 8.25f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, Conversions.ToByte("0"));
			this.Label15.Location = new System.Drawing.Point(22, 15);
			this.Label15.Name = "Label15";
			this.Label15.Size = new System.Drawing.Size(775, 15);
			this.Label15.TabIndex = 0;
			this.Label15.Text = "Available Profiles";
			//
			//cboTemplatesWatermark1
			//
			this.cboTemplatesWatermark1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cboTemplatesWatermark1.FormattingEnabled = true;
			this.cboTemplatesWatermark1.Location = new System.Drawing.Point(22, 412);
			this.cboTemplatesWatermark1.Name = "cboTemplatesWatermark1";
			this.cboTemplatesWatermark1.Size = new System.Drawing.Size(405, 21);
			this.cboTemplatesWatermark1.TabIndex = 6;
			//
			//cbRemoveWatermark
			//
			this._cbRemoveWatermark.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			this._cbRemoveWatermark.ImageKey = "delete";
			this._cbRemoveWatermark.ImageList = this.il17;
			this._cbRemoveWatermark.Location = new System.Drawing.Point(442, 102);
			this._cbRemoveWatermark.Name = "cbRemoveWatermark";
			this._cbRemoveWatermark.Size = new System.Drawing.Size(96, 24);
			this._cbRemoveWatermark.TabIndex = 4;
			this._cbRemoveWatermark.Text = "Delete";
			this._cbRemoveWatermark.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			this._cbRemoveWatermark.UseVisualStyleBackColor = true;
			//
			//il17
			//
			this.il17.ImageStream = (System.Windows.Forms.ImageListStreamer)resources.GetObject("il17.ImageStream");
			this.il17.TransparentColor = System.Drawing.Color.Transparent;
			this.il17.Images.SetKeyName(0, "save");
			this.il17.Images.SetKeyName(1, "new");
			this.il17.Images.SetKeyName(2, "delete");
			this.il17.Images.SetKeyName(3, "image");
			this.il17.Images.SetKeyName(4, "edit");
			//
			//cbNewWatermark
			//
			this._cbNewWatermark.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			this._cbNewWatermark.ImageKey = "new";
			this._cbNewWatermark.ImageList = this.il17;
			this._cbNewWatermark.Location = new System.Drawing.Point(442, 72);
			this._cbNewWatermark.Name = "cbNewWatermark";
			this._cbNewWatermark.Size = new System.Drawing.Size(96, 24);
			this._cbNewWatermark.TabIndex = 3;
			this._cbNewWatermark.Text = "New";
			this._cbNewWatermark.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			this._cbNewWatermark.UseVisualStyleBackColor = true;
			//
			//cbEditWatermark
			//
			this._cbEditWatermark.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			this._cbEditWatermark.ImageKey = "edit";
			this._cbEditWatermark.ImageList = this.il17;
			this._cbEditWatermark.Location = new System.Drawing.Point(442, 42);
			this._cbEditWatermark.Name = "cbEditWatermark";
			this._cbEditWatermark.Size = new System.Drawing.Size(96, 24);
			this._cbEditWatermark.TabIndex = 2;
			this._cbEditWatermark.Text = "Edit";
			this._cbEditWatermark.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			this._cbEditWatermark.UseVisualStyleBackColor = true;
			//
			//lbTemplatesWatermark
			//
			this.lbTemplatesWatermark.FormattingEnabled = true;
			this.lbTemplatesWatermark.Location = new System.Drawing.Point(22, 33);
			this.lbTemplatesWatermark.Name = "lbTemplatesWatermark";
			this.lbTemplatesWatermark.Size = new System.Drawing.Size(405, 342);
			this.lbTemplatesWatermark.TabIndex = 1;
			//
			//tpSecurity
			//
			this.tpSecurity.BackColor = System.Drawing.SystemColors.ButtonFace;
			this.tpSecurity.Controls.Add(this.Label17);
			this.tpSecurity.Controls.Add(this.Label14);
			this.tpSecurity.Controls.Add(this.cboTemplatesSecurity1);
			this.tpSecurity.Controls.Add(this._cbRemoveSecurity);
			this.tpSecurity.Controls.Add(this._cbNewSecurity);
			this.tpSecurity.Controls.Add(this._cbEditSecurity);
			this.tpSecurity.Controls.Add(this.lbTemplatesSecurity);
			this.tpSecurity.ImageKey = "security";
			this.tpSecurity.Location = new System.Drawing.Point(4, 23);
			this.tpSecurity.Name = "tpSecurity";
			this.tpSecurity.Size = new System.Drawing.Size(814, 444);
			this.tpSecurity.TabIndex = 9;
			this.tpSecurity.Text = "Security";
			this.tpSecurity.UseVisualStyleBackColor = true;
			//
			//Label17
			//
			this.Label17.BackColor = System.Drawing.SystemColors.InactiveCaption;
			this.Label17.Font = new System.Drawing.Font("Tahoma", 8.25f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, Conversions.ToByte("0"));
			this.Label17.Location = new System.Drawing.Point(22, 394);
			this.Label17.Name = "Label17";
			this.Label17.Size = new System.Drawing.Size(775, 15);
			this.Label17.TabIndex = 5;
			this.Label17.Text = "Default Security Profile";
			//
			//Label14
			//
			this.Label14.BackColor = System.Drawing.SystemColors.InactiveCaption;
			this.Label14.Font = new System.Drawing.Font("Tahoma", 8.25f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, Conversions.ToByte("0"));
			this.Label14.Location = new System.Drawing.Point(22, 15);
			this.Label14.Name = "Label14";
			this.Label14.Size = new System.Drawing.Size(775, 15);
			this.Label14.TabIndex = 0;
			this.Label14.Text = "Available Profiles";
			//
			//cboTemplatesSecurity1
			//
			this.cboTemplatesSecurity1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cboTemplatesSecurity1.FormattingEnabled = true;
			this.cboTemplatesSecurity1.Location = new System.Drawing.Point(22, 412);
			this.cboTemplatesSecurity1.Name = "cboTemplatesSecurity1";
			this.cboTemplatesSecurity1.Size = new System.Drawing.Size(405, 21);
			this.cboTemplatesSecurity1.TabIndex = 6;
			//
			//cbRemoveSecurity
			//
			this._cbRemoveSecurity.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			this._cbRemoveSecurity.ImageKey = "delete";
			this._cbRemoveSecurity.ImageList = this.il17;
			this._cbRemoveSecurity.Location = new System.Drawing.Point(442, 102);
			this._cbRemoveSecurity.Name = "cbRemoveSecurity";
			this._cbRemoveSecurity.Size = new System.Drawing.Size(96, 24);
			this._cbRemoveSecurity.TabIndex = 4;
			this._cbRemoveSecurity.Text = "Delete";
			this._cbRemoveSecurity.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			this._cbRemoveSecurity.UseVisualStyleBackColor = true;
			//
			//cbNewSecurity
			//
			this._cbNewSecurity.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			this._cbNewSecurity.ImageKey = "new";
			this._cbNewSecurity.ImageList = this.il17;
			this._cbNewSecurity.Location = new System.Drawing.Point(442, 72);
			this._cbNewSecurity.Name = "cbNewSecurity";
			this._cbNewSecurity.Size = new System.Drawing.Size(96, 24);
			this._cbNewSecurity.TabIndex = 3;
			this._cbNewSecurity.Text = "New";
			this._cbNewSecurity.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			this._cbNewSecurity.UseVisualStyleBackColor = true;
			//
			//cbEditSecurity
			//
			this._cbEditSecurity.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			this._cbEditSecurity.ImageKey = "edit";
			this._cbEditSecurity.ImageList = this.il17;
			this._cbEditSecurity.Location = new System.Drawing.Point(442, 42);
			this._cbEditSecurity.Name = "cbEditSecurity";
			this._cbEditSecurity.Size = new System.Drawing.Size(96, 24);
			this._cbEditSecurity.TabIndex = 2;
			this._cbEditSecurity.Text = "Edit";
			this._cbEditSecurity.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			this._cbEditSecurity.UseVisualStyleBackColor = true;
			//
			//lbTemplatesSecurity
			//
			this.lbTemplatesSecurity.FormattingEnabled = true;
			this.lbTemplatesSecurity.Location = new System.Drawing.Point(22, 33);
			this.lbTemplatesSecurity.Name = "lbTemplatesSecurity";
			this.lbTemplatesSecurity.Size = new System.Drawing.Size(405, 342);
			this.lbTemplatesSecurity.TabIndex = 1;
			//
			//tpOthers
			//
			this.tpOthers.Controls.Add(this.Label5);
			this.tpOthers.Controls.Add(this.Label3);
			this.tpOthers.Controls.Add(this.Label2);
			this.tpOthers.Controls.Add(this.chkZipFileToPDFSubfolder);
			this.tpOthers.Controls.Add(this.Panel5);
			this.tpOthers.Controls.Add(this.Panel3);
			this.tpOthers.Controls.Add(this.Panel2);
			this.tpOthers.Location = new System.Drawing.Point(4, 23);
			this.tpOthers.Name = "tpOthers";
			this.tpOthers.Padding = new System.Windows.Forms.Padding(3);
			this.tpOthers.Size = new System.Drawing.Size(814, 444);
			this.tpOthers.TabIndex = 10;
			this.tpOthers.Text = "Others";
			this.tpOthers.UseVisualStyleBackColor = true;
			//
			//Label5
			//
			this.Label5.BackColor = System.Drawing.SystemColors.InactiveCaption;
			this.Label5.Font = new System.Drawing.Font("Tahoma", 8.25f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, Conversions.ToByte("0"));
			this.Label5.Location = new System.Drawing.Point(24, 272);
			this.Label5.Name = "Label5";
			this.Label5.Size = new System.Drawing.Size(755, 15);
			this.Label5.TabIndex = 5;
			this.Label5.Text = "When converting multipage TiFF file to PDF";
			this.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			//
			//Label3
			//
			this.Label3.BackColor = System.Drawing.SystemColors.InactiveCaption;
			this.Label3.Font = new System.Drawing.Font("Tahoma", 8.25f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, Conversions.ToByte("0"));
			this.Label3.Location = new System.Drawing.Point(24, 150);
			this.Label3.Name = "Label3";
			this.Label3.Size = new System.Drawing.Size(755, 15);
			this.Label3.TabIndex = 3;
			this.Label3.Text = "When converting MSG or EML file to PDF";
			//
			//Label2
			//
			this.Label2.BackColor = System.Drawing.SystemColors.InactiveCaption;
			this.Label2.Font = new System.Drawing.Font("Tahoma", 8.25f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, Conversions.ToByte("0"));
			this.Label2.Location = new System.Drawing.Point(24, 16);
			this.Label2.Name = "Label2";
			this.Label2.Size = new System.Drawing.Size(755, 15);
			this.Label2.TabIndex = 0;
			this.Label2.Text = "When converting Compressed ZIP file to PDF";
			//
			//chkZipFileToPDFSubfolder
			//
			this.chkZipFileToPDFSubfolder.CheckAlign = System.Drawing.ContentAlignment.TopLeft;
			this.chkZipFileToPDFSubfolder.Location = new System.Drawing.Point(32, 108);
			this.chkZipFileToPDFSubfolder.Name = "chkZipFileToPDFSubfolder";
			this.chkZipFileToPDFSubfolder.Size = new System.Drawing.Size(527, 18);
			this.chkZipFileToPDFSubfolder.TabIndex = 2;
			this.chkZipFileToPDFSubfolder.Text = "Place generated PDFs to Subfolder";
			this.chkZipFileToPDFSubfolder.TextAlign = System.Drawing.ContentAlignment.TopLeft;
			this.chkZipFileToPDFSubfolder.UseVisualStyleBackColor = true;
			//
			//Panel5
			//
			this.Panel5.Controls.Add(this.optTiFFOnePDF);
			this.Panel5.Controls.Add(this.optTiFFOwnPDFs);
			this.Panel5.Location = new System.Drawing.Point(27, 290);
			this.Panel5.Name = "Panel5";
			this.Panel5.Size = new System.Drawing.Size(532, 56);
			this.Panel5.TabIndex = 6;
			//
			//optTiFFOnePDF
			//
			this.optTiFFOnePDF.AutoSize = true;
			this.optTiFFOnePDF.Location = new System.Drawing.Point(5, 26);
			this.optTiFFOnePDF.Name = "optTiFFOnePDF";
			this.optTiFFOnePDF.Size = new System.Drawing.Size(184, 17);
			this.optTiFFOnePDF.TabIndex = 1;
			this.optTiFFOnePDF.TabStop = true;
			this.optTiFFOnePDF.Text = "Merge All Pages into One PDF file";
			this.optTiFFOnePDF.UseVisualStyleBackColor = true;
			//
			//optTiFFOwnPDFs
			//
			this.optTiFFOwnPDFs.AutoSize = true;
			this.optTiFFOwnPDFs.Location = new System.Drawing.Point(5, 3);
			this.optTiFFOwnPDFs.Name = "optTiFFOwnPDFs";
			this.optTiFFOwnPDFs.Size = new System.Drawing.Size(199, 17);
			this.optTiFFOwnPDFs.TabIndex = 0;
			this.optTiFFOwnPDFs.TabStop = true;
			this.optTiFFOwnPDFs.Text = "Convert each page to Own PDF files";
			this.optTiFFOwnPDFs.UseVisualStyleBackColor = true;
			//
			//Panel3
			//
			this.Panel3.Controls.Add(this.optMsgPortfolio);
			this.Panel3.Controls.Add(this.optMsgNone);
			this.Panel3.Controls.Add(this.optMsgOnePDF);
			this.Panel3.Controls.Add(this.optMsgOwnPDFs);
			this.Panel3.Location = new System.Drawing.Point(27, 168);
			this.Panel3.Name = "Panel3";
			this.Panel3.Size = new System.Drawing.Size(532, 89);
			this.Panel3.TabIndex = 4;
			//
			//optMsgPortfolio
			//
			this.optMsgPortfolio.AutoSize = true;
			this.optMsgPortfolio.Location = new System.Drawing.Point(5, 47);
			this.optMsgPortfolio.Name = "optMsgPortfolio";
			this.optMsgPortfolio.Size = new System.Drawing.Size(216, 17);
			this.optMsgPortfolio.TabIndex = 2;
			this.optMsgPortfolio.TabStop = true;
			this.optMsgPortfolio.Text = "Embed Attachments into a PDF Portfolio";
			this.optMsgPortfolio.UseVisualStyleBackColor = true;
			//
			//optMsgNone
			//
			this.optMsgNone.AutoSize = true;
			this.optMsgNone.Location = new System.Drawing.Point(5, 69);
			this.optMsgNone.Name = "optMsgNone";
			this.optMsgNone.Size = new System.Drawing.Size(121, 17);
			this.optMsgNone.TabIndex = 3;
			this.optMsgNone.TabStop = true;
			this.optMsgNone.Text = "Ignore Attachments";
			this.optMsgNone.UseVisualStyleBackColor = true;
			//
			//optMsgOnePDF
			//
			this.optMsgOnePDF.AutoSize = true;
			this.optMsgOnePDF.Location = new System.Drawing.Point(5, 26);
			this.optMsgOnePDF.Name = "optMsgOnePDF";
			this.optMsgOnePDF.Size = new System.Drawing.Size(250, 17);
			this.optMsgOnePDF.TabIndex = 1;
			this.optMsgOnePDF.TabStop = true;
			this.optMsgOnePDF.Text = "Merge Email and Attachments into One PDF file";
			this.optMsgOnePDF.UseVisualStyleBackColor = true;
			//
			//optMsgOwnPDFs
			//
			this.optMsgOwnPDFs.AutoSize = true;
			this.optMsgOwnPDFs.Location = new System.Drawing.Point(5, 3);
			this.optMsgOwnPDFs.Name = "optMsgOwnPDFs";
			this.optMsgOwnPDFs.Size = new System.Drawing.Size(210, 17);
			this.optMsgOwnPDFs.TabIndex = 0;
			this.optMsgOwnPDFs.TabStop = true;
			this.optMsgOwnPDFs.Text = "Convert Attachments to Own PDF files";
			this.optMsgOwnPDFs.UseVisualStyleBackColor = true;
			//
			//Panel2
			//
			this.Panel2.Controls.Add(this.optZipPortfolio);
			this.Panel2.Controls.Add(this.optZipOnePDF);
			this.Panel2.Controls.Add(this.optZipOwnPDFs);
			this.Panel2.Location = new System.Drawing.Point(27, 34);
			this.Panel2.Name = "Panel2";
			this.Panel2.Size = new System.Drawing.Size(532, 68);
			this.Panel2.TabIndex = 1;
			//
			//optZipPortfolio
			//
			this.optZipPortfolio.AutoSize = true;
			this.optZipPortfolio.Location = new System.Drawing.Point(5, 48);
			this.optZipPortfolio.Name = "optZipPortfolio";
			this.optZipPortfolio.Size = new System.Drawing.Size(178, 17);
			this.optZipPortfolio.TabIndex = 2;
			this.optZipPortfolio.TabStop = true;
			this.optZipPortfolio.Text = "Assemble all into a PDF Portfolio";
			this.optZipPortfolio.UseVisualStyleBackColor = true;
			//
			//optZipOnePDF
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
			//optZipOwnPDFs
			//
			this.optZipOwnPDFs.AutoSize = true;
			this.optZipOwnPDFs.Location = new System.Drawing.Point(5, 3);
			this.optZipOwnPDFs.Name = "optZipOwnPDFs";
			this.optZipOwnPDFs.Size = new System.Drawing.Size(170, 17);
			this.optZipOwnPDFs.TabIndex = 0;
			this.optZipOwnPDFs.TabStop = true;
			this.optZipOwnPDFs.Text = "Convert Files to Own PDF files";
			this.optZipOwnPDFs.UseVisualStyleBackColor = true;
			//
			//il16
			//
			this.il16.ImageStream = (System.Windows.Forms.ImageListStreamer)resources.GetObject("il16.ImageStream");
			this.il16.TransparentColor = System.Drawing.Color.Transparent;
			this.il16.Images.SetKeyName(0, "attachments");
			this.il16.Images.SetKeyName(1, "naming");
			this.il16.Images.SetKeyName(2, "automation");
			this.il16.Images.SetKeyName(3, "UI");
			this.il16.Images.SetKeyName(4, "exempted");
			this.il16.Images.SetKeyName(5, "security");
			this.il16.Images.SetKeyName(6, "watermark");
			this.il16.Images.SetKeyName(7, "Embed");
			//
			//cmdSave
			//
			this._cmdSave.Image = (System.Drawing.Image)resources.GetObject("cmdSave.Image");
			this._cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			this._cmdSave.Location = new System.Drawing.Point(547, 489);
			this._cmdSave.Name = "cmdSave";
			this._cmdSave.Size = new System.Drawing.Size(132, 32);
			this._cmdSave.TabIndex = 1;
			this._cmdSave.Text = "&Save";
			this._cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			this._cmdSave.UseVisualStyleBackColor = true;
			//
			//cmdExit
			//
			this._cmdExit.Location = new System.Drawing.Point(685, 489);
			this._cmdExit.Name = "cmdExit";
			this._cmdExit.Size = new System.Drawing.Size(132, 32);
			this._cmdExit.TabIndex = 2;
			this._cmdExit.Text = "E&xit";
			this._cmdExit.UseVisualStyleBackColor = true;
			//
			//GroupBox1
			//
			this.GroupBox1.Controls.Add(this.optFileNameTop);
			this.GroupBox1.Controls.Add(this.optFileNameBottom);
			this.GroupBox1.Location = new System.Drawing.Point(25, 176);
			this.GroupBox1.Name = "GroupBox1";
			this.GroupBox1.Size = new System.Drawing.Size(354, 41);
			this.GroupBox1.TabIndex = 6;
			this.GroupBox1.TabStop = false;
			//
			//optFileNameTop
			//
			this.optFileNameTop.AutoSize = true;
			this.optFileNameTop.Location = new System.Drawing.Point(8, 18);
			this.optFileNameTop.Name = "optFileNameTop";
			this.optFileNameTop.Size = new System.Drawing.Size(43, 17);
			this.optFileNameTop.TabIndex = 0;
			this.optFileNameTop.TabStop = true;
			this.optFileNameTop.Text = "Top";
			this.optFileNameTop.UseVisualStyleBackColor = true;
			//
			//optFileNameBottom
			//
			this.optFileNameBottom.AutoSize = true;
			this.optFileNameBottom.Location = new System.Drawing.Point(142, 18);
			this.optFileNameBottom.Name = "optFileNameBottom";
			this.optFileNameBottom.Size = new System.Drawing.Size(59, 17);
			this.optFileNameBottom.TabIndex = 1;
			this.optFileNameBottom.TabStop = true;
			this.optFileNameBottom.Text = "Bottom";
			this.optFileNameBottom.UseVisualStyleBackColor = true;
			//
			//chkPrintFileNameInHeader
			//
			this.chkPrintFileNameInHeader.AutoSize = true;
			this.chkPrintFileNameInHeader.Location = new System.Drawing.Point(6, 161);
			this.chkPrintFileNameInHeader.Name = "chkPrintFileNameInHeader";
			this.chkPrintFileNameInHeader.Size = new System.Drawing.Size(146, 17);
			this.chkPrintFileNameInHeader.TabIndex = 5;
			this.chkPrintFileNameInHeader.Text = "Print File Name in Header";
			this.chkPrintFileNameInHeader.UseVisualStyleBackColor = true;
			//
			//fSettings
			//
			this.AcceptButton = this._cmdSave;
			this.AutoScaleDimensions = new System.Drawing.SizeF(6f, 13f);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(830, 533);
			this.Controls.Add(this._cmdExit);
			this.Controls.Add(this._cmdSave);
			this.Controls.Add(this.tabMain);
			this.Font = new System.Drawing.Font("Tahoma", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, Conversions.ToByte("0"));
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.Icon = (System.Drawing.Icon)resources.GetObject("$this.Icon");
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "fSettings";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "PDF Output Settings";
			this.tabMain.ResumeLayout(false);
			this.tpAttachments.ResumeLayout(false);
			this.gbPDFOptimization.ResumeLayout(false);
			this.gbPDFOptimization.PerformLayout();
			this.gbPageSetup.ResumeLayout(false);
			this.gbPageSetup.PerformLayout();
			this.GroupBox4.ResumeLayout(false);
			this.GroupBox4.PerformLayout();
			this.gbHeader.ResumeLayout(false);
			this.gbHeader.PerformLayout();
			this.gbPageNumber.ResumeLayout(false);
			this.gbPageNumber.PerformLayout();
			this.tpExemptedExtensions.ResumeLayout(false);
			this.tpExemptedExtensions.PerformLayout();
			this.tpWatermark.ResumeLayout(false);
			this.tpSecurity.ResumeLayout(false);
			this.tpOthers.ResumeLayout(false);
			this.Panel5.ResumeLayout(false);
			this.Panel5.PerformLayout();
			this.Panel3.ResumeLayout(false);
			this.Panel3.PerformLayout();
			this.Panel2.ResumeLayout(false);
			this.Panel2.PerformLayout();
			this.GroupBox1.ResumeLayout(false);
			this.GroupBox1.PerformLayout();
			this.ResumeLayout(false);
		}
		internal System.Windows.Forms.TabControl tabMain;
		internal System.Windows.Forms.TabPage tpAttachments;
		internal System.Windows.Forms.GroupBox gbPageSetup;
		internal System.Windows.Forms.Label lblOrientation;
		internal System.Windows.Forms.RadioButton optOrientationLandscape;
		internal System.Windows.Forms.RadioButton optOrientationPortrait;
		internal System.Windows.Forms.ComboBox cboPaperSize;
		internal System.Windows.Forms.Label lblPaperSize;
		internal System.Windows.Forms.GroupBox gbPDFOptimization;
		internal System.Windows.Forms.Label lblSmallerSize;
		internal System.Windows.Forms.Label lblLargerSize;
		internal System.Windows.Forms.RadioButton optionPDFOptimizationSize;
		internal System.Windows.Forms.RadioButton optionPDFOptimizationQuality;
		private System.Windows.Forms.Button _cmdSave;

		internal System.Windows.Forms.Button cmdSave
		{
			get
			{
				return _cmdSave;
			}
			set
			{
				if (_cmdSave != null)
				{
					_cmdSave.Click -= cmdSave_Click;
				}
				_cmdSave = value;
				if (_cmdSave != null)
				{
					_cmdSave.Click += cmdSave_Click;
				}
			}
		}
		private System.Windows.Forms.Button _cmdExit;

		internal System.Windows.Forms.Button cmdExit
		{
			get
			{
				return _cmdExit;
			}
			set
			{
				if (_cmdExit != null)
				{
					_cmdExit.Click -= cmdExit_Click;
				}
				_cmdExit = value;
				if (_cmdExit != null)
				{
					_cmdExit.Click += cmdExit_Click;
				}
			}
		}
		internal System.Windows.Forms.CheckBox chkUseOriginalImageSize;
		internal System.Windows.Forms.TabPage tpExemptedExtensions;
		internal System.Windows.Forms.TextBox txtNewExtension;
		internal System.Windows.Forms.Label lblDontProcessFollowingAttachments;
		internal System.Windows.Forms.ListBox lbExtensions;
		internal System.Windows.Forms.Label lblEnterDotNote;
		private System.Windows.Forms.Button _cmdAddNewExtension;

		internal System.Windows.Forms.Button cmdAddNewExtension
		{
			get
			{
				return _cmdAddNewExtension;
			}
			set
			{
				if (_cmdAddNewExtension != null)
				{
					_cmdAddNewExtension.Click -= cmdAddNewExtension_Click;
				}
				_cmdAddNewExtension = value;
				if (_cmdAddNewExtension != null)
				{
					_cmdAddNewExtension.Click += cmdAddNewExtension_Click;
				}
			}
		}
		private System.Windows.Forms.Button _cmdRemoveExtensions;

		internal System.Windows.Forms.Button cmdRemoveExtensions
		{
			get
			{
				return _cmdRemoveExtensions;
			}
			set
			{
				if (_cmdRemoveExtensions != null)
				{
					_cmdRemoveExtensions.Click -= cmdRemoveExtensions_Click;
				}
				_cmdRemoveExtensions = value;
				if (_cmdRemoveExtensions != null)
				{
					_cmdRemoveExtensions.Click += cmdRemoveExtensions_Click;
				}
			}
		}
		internal System.Windows.Forms.CheckBox chkIgnorePassword;
		internal System.Windows.Forms.ImageList il16;
		internal System.Windows.Forms.TabPage tpWatermark;
		internal System.Windows.Forms.TabPage tpSecurity;
		internal System.Windows.Forms.ComboBox cboTemplatesWatermark1;
		private System.Windows.Forms.Button _cbRemoveWatermark;

		internal System.Windows.Forms.Button cbRemoveWatermark
		{
			get
			{
				return _cbRemoveWatermark;
			}
			set
			{
				if (_cbRemoveWatermark != null)
				{
					_cbRemoveWatermark.Click -= cbRemoveWatermark_Click;
				}
				_cbRemoveWatermark = value;
				if (_cbRemoveWatermark != null)
				{
					_cbRemoveWatermark.Click += cbRemoveWatermark_Click;
				}
			}
		}
		internal System.Windows.Forms.ImageList il17;
		private System.Windows.Forms.Button _cbNewWatermark;

		internal System.Windows.Forms.Button cbNewWatermark
		{
			get
			{
				return _cbNewWatermark;
			}
			set
			{
				if (_cbNewWatermark != null)
				{
					_cbNewWatermark.Click -= cbNewWatermark_Click;
				}
				_cbNewWatermark = value;
				if (_cbNewWatermark != null)
				{
					_cbNewWatermark.Click += cbNewWatermark_Click;
				}
			}
		}
		private System.Windows.Forms.Button _cbEditWatermark;

		internal System.Windows.Forms.Button cbEditWatermark
		{
			get
			{
				return _cbEditWatermark;
			}
			set
			{
				if (_cbEditWatermark != null)
				{
					_cbEditWatermark.Click -= cbEditWatermark_Click;
				}
				_cbEditWatermark = value;
				if (_cbEditWatermark != null)
				{
					_cbEditWatermark.Click += cbEditWatermark_Click;
				}
			}
		}
		internal System.Windows.Forms.ListBox lbTemplatesWatermark;
		internal System.Windows.Forms.ComboBox cboTemplatesSecurity1;
		private System.Windows.Forms.Button _cbRemoveSecurity;

		internal System.Windows.Forms.Button cbRemoveSecurity
		{
			get
			{
				return _cbRemoveSecurity;
			}
			set
			{
				if (_cbRemoveSecurity != null)
				{
					_cbRemoveSecurity.Click -= cbRemoveSecurity_Click;
				}
				_cbRemoveSecurity = value;
				if (_cbRemoveSecurity != null)
				{
					_cbRemoveSecurity.Click += cbRemoveSecurity_Click;
				}
			}
		}
		private System.Windows.Forms.Button _cbNewSecurity;

		internal System.Windows.Forms.Button cbNewSecurity
		{
			get
			{
				return _cbNewSecurity;
			}
			set
			{
				if (_cbNewSecurity != null)
				{
					_cbNewSecurity.Click -= cbNewSecurity_Click;
				}
				_cbNewSecurity = value;
				if (_cbNewSecurity != null)
				{
					_cbNewSecurity.Click += cbNewSecurity_Click;
				}
			}
		}
		private System.Windows.Forms.Button _cbEditSecurity;

		internal System.Windows.Forms.Button cbEditSecurity
		{
			get
			{
				return _cbEditSecurity;
			}
			set
			{
				if (_cbEditSecurity != null)
				{
					_cbEditSecurity.Click -= cbEditSecurity_Click;
				}
				_cbEditSecurity = value;
				if (_cbEditSecurity != null)
				{
					_cbEditSecurity.Click += cbEditSecurity_Click;
				}
			}
		}
		internal System.Windows.Forms.ListBox lbTemplatesSecurity;
		internal System.Windows.Forms.GroupBox gbHeader;
		internal System.Windows.Forms.TextBox tbFooterCaption;
		private System.Windows.Forms.CheckBox _chkAddFooterCaption;

		internal System.Windows.Forms.CheckBox chkAddFooterCaption
		{
			get
			{
				return _chkAddFooterCaption;
			}
			set
			{
				if (_chkAddFooterCaption != null)
				{
					_chkAddFooterCaption.CheckedChanged -= chkAddFooterCaption_CheckedChanged;
				}
				_chkAddFooterCaption = value;
				if (_chkAddFooterCaption != null)
				{
					_chkAddFooterCaption.CheckedChanged += chkAddFooterCaption_CheckedChanged;
				}
			}
		}
		private System.Windows.Forms.CheckBox _chkAddPageNumber;

		internal System.Windows.Forms.CheckBox chkAddPageNumber
		{
			get
			{
				return _chkAddPageNumber;
			}
			set
			{
				if (_chkAddPageNumber != null)
				{
					_chkAddPageNumber.CheckedChanged -= chkAddPageNumber_CheckedChanged;
				}
				_chkAddPageNumber = value;
				if (_chkAddPageNumber != null)
				{
					_chkAddPageNumber.CheckedChanged += chkAddPageNumber_CheckedChanged;
				}
			}
		}
		internal System.Windows.Forms.GroupBox gbPageNumber;
		internal System.Windows.Forms.RadioButton optLeft;
		internal System.Windows.Forms.RadioButton optRight;
		internal System.Windows.Forms.RadioButton optBottom;
		internal System.Windows.Forms.RadioButton optTop;
		internal System.Windows.Forms.CheckBox chkAddBookmark;
		internal System.Windows.Forms.GroupBox GroupBox4;
		internal System.Windows.Forms.CheckBox chkPDFACompliant;
		internal System.Windows.Forms.Label Label12;
		internal System.Windows.Forms.Label Label16;
		internal System.Windows.Forms.Label Label15;
		internal System.Windows.Forms.Label Label17;
		internal System.Windows.Forms.Label Label14;
		internal System.Windows.Forms.Label Label20;
		internal System.Windows.Forms.Label Label1;
		internal System.Windows.Forms.Label Label21;
		internal System.Windows.Forms.CheckBox chkPDFGrayscale;
		internal System.Windows.Forms.CheckBox chkEmbedAttachmentsInOriginalFormat;
		internal System.Windows.Forms.CheckBox chkEmbedPasswordProtectedPdfs;
		internal System.Windows.Forms.CheckBox chkIncludeMarkup;
		internal System.Windows.Forms.Label Label4;
		internal System.Windows.Forms.TabPage tpOthers;
		internal System.Windows.Forms.Panel Panel5;
		internal System.Windows.Forms.RadioButton optTiFFOnePDF;
		internal System.Windows.Forms.RadioButton optTiFFOwnPDFs;
		internal System.Windows.Forms.Panel Panel3;
		internal System.Windows.Forms.RadioButton optMsgPortfolio;
		internal System.Windows.Forms.RadioButton optMsgNone;
		internal System.Windows.Forms.RadioButton optMsgOnePDF;
		internal System.Windows.Forms.RadioButton optMsgOwnPDFs;
		internal System.Windows.Forms.Panel Panel2;
		internal System.Windows.Forms.RadioButton optZipPortfolio;
		internal System.Windows.Forms.RadioButton optZipOnePDF;
		internal System.Windows.Forms.RadioButton optZipOwnPDFs;
		internal System.Windows.Forms.CheckBox chkZipFileToPDFSubfolder;
		internal System.Windows.Forms.Label Label5;
		internal System.Windows.Forms.Label Label3;
		internal System.Windows.Forms.Label Label2;
		internal System.Windows.Forms.GroupBox GroupBox1;
		internal System.Windows.Forms.RadioButton optFileNameTop;
		internal System.Windows.Forms.RadioButton optFileNameBottom;
		internal System.Windows.Forms.CheckBox chkPrintFileNameInHeader;
	}
}
