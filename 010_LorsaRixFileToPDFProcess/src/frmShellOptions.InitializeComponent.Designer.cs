using Microsoft.VisualBasic.CompilerServices;
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace LorsaRix.FileToPDFProcess
{
    public partial class frmShellOptions : Form
    {
        [DebuggerStepThrough]
        private void InitializeComponent()
        {
            this.components = new Container();
            ComponentResourceManager resources = new ComponentResourceManager(typeof(frmShellOptions));
            this.lblSingle = new Label();
            this.optSingleSameFolder = new RadioButton();
            this.optSingleCustomFolder = new RadioButton();
            this.il16 = new ImageList(this.components);
            this.panelSingleFile = new Panel();
            this.PictureBox5 = new PictureBox();
            this.PictureBox4 = new PictureBox();
            this.PictureBox3 = new PictureBox();
            this.PictureBox2 = new PictureBox();
            this.PictureBox1 = new PictureBox();
            this.lblSingleFilePDF = new Label();
            this.optSingleXSubFolder = new RadioButton();
            this.optSingleConvertedSubFolder = new RadioButton();
            this.optSingleAsEmailAttachment = new RadioButton();
            this.tbSinglePDFName = new TextBox();
            this.PictureBox8 = new PictureBox();
            this.panelMultipleFiles = new Panel();
            this.PictureBox20 = new PictureBox();
            this.PictureBox19 = new PictureBox();
            this.PictureBox18 = new PictureBox();
            this.PictureBox17 = new PictureBox();
            this.PictureBox16 = new PictureBox();
            this.PictureBox15 = new PictureBox();
            this.PictureBox14 = new PictureBox();
            this.PictureBox13 = new PictureBox();
            this.lblMultipleFilesOnePDF = new Label();
            this.lblMultipleFilesSeparatePDFs = new Label();
            this.optMultipleSeparateEmailAttachment = new RadioButton();
            this.optMultipleOnePDFEmailAttachment = new RadioButton();
            this.tbOnePDFName = new TextBox();
            this.optMultipleOnePDFCustomFolder = new RadioButton();
            this.optMultipleOnePDFConvertedSubfolder = new RadioButton();
            this.optMultipleSeparatePDFSameFolder = new RadioButton();
            this.optMultipleSeparateConvertedSubFolder = new RadioButton();
            this.optMultipleOnePDFSameFolder = new RadioButton();
            this.lblMultiple = new Label();
            this.optMultipleSeparateCustomFolder = new RadioButton();
            this.PictureBox7 = new PictureBox();
            this.PictureBox6 = new PictureBox();
            this.cmdExit = new Button();
            this.SFD = new SaveFileDialog();
            this.FBD = new FolderBrowserDialog();
            this.OFD = new OpenFileDialog();
            this.ilFiles = new ImageList(this.components);
            this.lvFiles = new ListView();
            this.lblFiles = new Label();
            this.lblDivider = new Label();
            this.panelZip = new Panel();
            this.PictureBox25 = new PictureBox();
            this.PictureBox26 = new PictureBox();
            this.PictureBox27 = new PictureBox();
            this.PictureBox28 = new PictureBox();
            this.PictureBox24 = new PictureBox();
            this.PictureBox23 = new PictureBox();
            this.PictureBox22 = new PictureBox();
            this.PictureBox21 = new PictureBox();
            this.lblZipFileToPDFMerge = new Label();
            this.lblZipFileToPDFSeparate = new Label();
            this.optMultipleOnePDFEmailAttachmentZIP = new RadioButton();
            this.tbOnePDFNameZIP = new TextBox();
            this.optMultipleSeparateEmailAttachmentZIP = new RadioButton();
            this.optMultipleOnePDFCustomFolderZIP = new RadioButton();
            this.optMultipleOnePDFXSubfolderZIP = new RadioButton();
            this.optMultipleSeparateXSubFolderZIP = new RadioButton();
            this.optMultipleOnePDFSameFolderZIP = new RadioButton();
            this.optMultipleSeparatePDFSameFolderZIP = new RadioButton();
            this.lblZip = new Label();
            this.optMultipleSeparateCustomFolderZIP = new RadioButton();
            this.PictureBox10 = new PictureBox();
            this.PictureBox9 = new PictureBox();
            this.chkShowOutput = new CheckBox();
            this.lblWarningMultiple = new Label();
            this.panelTIFF = new Panel();
            this.PictureBox33 = new PictureBox();
            this.PictureBox34 = new PictureBox();
            this.PictureBox35 = new PictureBox();
            this.PictureBox36 = new PictureBox();
            this.PictureBox29 = new PictureBox();
            this.PictureBox30 = new PictureBox();
            this.PictureBox31 = new PictureBox();
            this.PictureBox32 = new PictureBox();
            this.lblTIFFToPDFMerge = new Label();
            this.optMultipleOnePDFEmailAttachmentTIFF = new RadioButton();
            this.tbOnePDFNameTIFF = new TextBox();
            this.lblTIFFToPDFSeparate = new Label();
            this.lblTIFF = new Label();
            this.optMultipleOnePDFCustomFolderTIFF = new RadioButton();
            this.optMultipleSeparateEmailAttachmentTIFF = new RadioButton();
            this.optMultipleSeparatePDFSameFolderTIFF = new RadioButton();
            this.optMultipleOnePDFXSubfolderTIFF = new RadioButton();
            this.optMultipleSeparateXSubFolderTIFF = new RadioButton();
            this.optMultipleSeparateCustomFolderTIFF = new RadioButton();
            this.optMultipleOnePDFSameFolderTIFF = new RadioButton();
            this.PictureBox11 = new PictureBox();
            this.PictureBox12 = new PictureBox();
            this.tlpMain = new TableLayoutPanel();
            this.st = new StatusStrip();
            this.tsQueue = new ToolStripStatusLabel();
            this.tsPasswordApplied = new ToolStripStatusLabel();
            this.tsWatermarkApplied = new ToolStripStatusLabel();
            this.tsPage = new ToolStripStatusLabel();
            this.tsProgress = new ToolStripProgressBar();
            this.tlpFiles = new TableLayoutPanel();
            this.tlpHeader = new TableLayoutPanel();
            this.lblIssue = new Label();
            this.PanelTB = new Panel();
            this.cbAdd = new Button();
            this.cbUp = new Button();
            this.cbRemove = new Button();
            this.cbDown = new Button();
            this.tlpLeft = new TableLayoutPanel();
            this.tlpContinue = new TableLayoutPanel();
            this.lblOkDivider = new Label();
            this.panelControls = new Panel();
            this.chkNewUpdate = new LinkLabel();
            this.cmdSave = new Button();
            this.panelSettings = new Panel();
            this.lblPurchase = new LinkLabel();
            this.lblHelp = new LinkLabel();
            this.cmdLicense = new Button();
            this.cmdAbout = new Button();
            this.lblFAQs = new LinkLabel();
            this.lblHomePage = new LinkLabel();
            this.cmdSettings = new Button();
            this.panelPDF = new Panel();
            this.tlpOptions = new TableLayoutPanel();
            this.llRemoveWatermark = new LinkLabel();
            this.cmdSecurity = new Button();
            this.llRemoveSecurity = new LinkLabel();
            this.cmdWatermark = new Button();
            this.TT = new ToolTip(this.components);
            this.panelSingleFile.SuspendLayout();
            ((ISupportInitialize)this.PictureBox5).BeginInit();
            ((ISupportInitialize)this.PictureBox4).BeginInit();
            ((ISupportInitialize)this.PictureBox3).BeginInit();
            ((ISupportInitialize)this.PictureBox2).BeginInit();
            ((ISupportInitialize)this.PictureBox1).BeginInit();
            ((ISupportInitialize)this.PictureBox8).BeginInit();
            this.panelMultipleFiles.SuspendLayout();
            ((ISupportInitialize)this.PictureBox20).BeginInit();
            ((ISupportInitialize)this.PictureBox19).BeginInit();
            ((ISupportInitialize)this.PictureBox18).BeginInit();
            ((ISupportInitialize)this.PictureBox17).BeginInit();
            ((ISupportInitialize)this.PictureBox16).BeginInit();
            ((ISupportInitialize)this.PictureBox15).BeginInit();
            ((ISupportInitialize)this.PictureBox14).BeginInit();
            ((ISupportInitialize)this.PictureBox13).BeginInit();
            ((ISupportInitialize)this.PictureBox7).BeginInit();
            ((ISupportInitialize)this.PictureBox6).BeginInit();
            this.panelZip.SuspendLayout();
            ((ISupportInitialize)this.PictureBox25).BeginInit();
            ((ISupportInitialize)this.PictureBox26).BeginInit();
            ((ISupportInitialize)this.PictureBox27).BeginInit();
            ((ISupportInitialize)this.PictureBox28).BeginInit();
            ((ISupportInitialize)this.PictureBox24).BeginInit();
            ((ISupportInitialize)this.PictureBox23).BeginInit();
            ((ISupportInitialize)this.PictureBox22).BeginInit();
            ((ISupportInitialize)this.PictureBox21).BeginInit();
            ((ISupportInitialize)this.PictureBox10).BeginInit();
            ((ISupportInitialize)this.PictureBox9).BeginInit();
            this.panelTIFF.SuspendLayout();
            ((ISupportInitialize)this.PictureBox33).BeginInit();
            ((ISupportInitialize)this.PictureBox34).BeginInit();
            ((ISupportInitialize)this.PictureBox35).BeginInit();
            ((ISupportInitialize)this.PictureBox36).BeginInit();
            ((ISupportInitialize)this.PictureBox29).BeginInit();
            ((ISupportInitialize)this.PictureBox30).BeginInit();
            ((ISupportInitialize)this.PictureBox31).BeginInit();
            ((ISupportInitialize)this.PictureBox32).BeginInit();
            ((ISupportInitialize)this.PictureBox11).BeginInit();
            ((ISupportInitialize)this.PictureBox12).BeginInit();
            this.tlpMain.SuspendLayout();
            this.st.SuspendLayout();
            this.tlpFiles.SuspendLayout();
            this.tlpHeader.SuspendLayout();
            this.PanelTB.SuspendLayout();
            this.tlpLeft.SuspendLayout();
            this.tlpContinue.SuspendLayout();
            this.panelControls.SuspendLayout();
            this.panelSettings.SuspendLayout();
            this.panelPDF.SuspendLayout();
            this.tlpOptions.SuspendLayout();
            this.SuspendLayout();
            // 
            // lblSingle
            // 
            this.lblSingle.AutoEllipsis = true;
            this.lblSingle.Font = new System.Drawing.Font("Tahoma", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblSingle.ForeColor = System.Drawing.Color.Gray;
            this.lblSingle.Location = new System.Drawing.Point(4, 6);
            this.lblSingle.Name = "lblSingle";
            this.lblSingle.Size = new System.Drawing.Size(406, 22);
            this.lblSingle.TabIndex = 0;
            this.lblSingle.Text = "Single File to PDF";
            this.lblSingle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // optSingleSameFolder
            // 
            this.optSingleSameFolder.Location = new System.Drawing.Point(30, 60);
            this.optSingleSameFolder.Name = "optSingleSameFolder";
            this.optSingleSameFolder.Size = new System.Drawing.Size(184, 18);
            this.optSingleSameFolder.TabIndex = 2;
            this.optSingleSameFolder.TabStop = true;
            this.optSingleSameFolder.Text = "Source Folder";
            this.optSingleSameFolder.UseVisualStyleBackColor = true;
            // 
            // optSingleCustomFolder
            // 
            this.optSingleCustomFolder.Location = new System.Drawing.Point(30, 138);
            this.optSingleCustomFolder.Name = "optSingleCustomFolder";
            this.optSingleCustomFolder.Size = new System.Drawing.Size(184, 18);
            this.optSingleCustomFolder.TabIndex = 6;
            this.optSingleCustomFolder.TabStop = true;
            this.optSingleCustomFolder.Text = "Custom Folder...";
            this.optSingleCustomFolder.UseVisualStyleBackColor = true;
            // 
            // il16
            // 
            this.il16.ImageStream = ((ImageListStreamer)(resources.GetObject("il16.ImageStream")));
            this.il16.TransparentColor = System.Drawing.Color.Transparent;
            this.il16.Images.SetKeyName(0, "folder");
            this.il16.Images.SetKeyName(1, "order");
            this.il16.Images.SetKeyName(2, "rename");
            this.il16.Images.SetKeyName(3, "PDFsavePDF");
            this.il16.Images.SetKeyName(4, "down");
            this.il16.Images.SetKeyName(5, "up");
            this.il16.Images.SetKeyName(6, "remove");
            this.il16.Images.SetKeyName(7, "add");
            this.il16.Images.SetKeyName(8, "Watermark");
            this.il16.Images.SetKeyName(9, "password");
            this.il16.Images.SetKeyName(10, "PaperSetup");
            this.il16.Images.SetKeyName(11, "PasswordApplied");
            this.il16.Images.SetKeyName(12, "WatermarkApplied");
            this.il16.Images.SetKeyName(13, "NoPassword");
            this.il16.Images.SetKeyName(14, "NoWatermark");
            this.il16.Images.SetKeyName(15, "settings");
            this.il16.Images.SetKeyName(16, "Continue");
            this.il16.Images.SetKeyName(17, "key");
            this.il16.Images.SetKeyName(18, "doc");
            // 
            // panelSingleFile
            // 
            this.panelSingleFile.Controls.Add(this.PictureBox5);
            this.panelSingleFile.Controls.Add(this.PictureBox4);
            this.panelSingleFile.Controls.Add(this.PictureBox3);
            this.panelSingleFile.Controls.Add(this.PictureBox2);
            this.panelSingleFile.Controls.Add(this.PictureBox1);
            this.panelSingleFile.Controls.Add(this.lblSingleFilePDF);
            this.panelSingleFile.Controls.Add(this.optSingleXSubFolder);
            this.panelSingleFile.Controls.Add(this.optSingleConvertedSubFolder);
            this.panelSingleFile.Controls.Add(this.optSingleAsEmailAttachment);
            this.panelSingleFile.Controls.Add(this.tbSinglePDFName);
            this.panelSingleFile.Controls.Add(this.optSingleSameFolder);
            this.panelSingleFile.Controls.Add(this.lblSingle);
            this.panelSingleFile.Controls.Add(this.optSingleCustomFolder);
            this.panelSingleFile.Controls.Add(this.PictureBox8);
            this.panelSingleFile.Location = new System.Drawing.Point(0, 272);
            this.panelSingleFile.Name = "panelSingleFile";
            this.panelSingleFile.Size = new System.Drawing.Size(420, 260);
            this.panelSingleFile.TabIndex = 2;
            // 
            // PictureBox5
            // 
            this.PictureBox5.Image = global::LorsaRix.FileToPDFProcess.My.Resources.Resources.mail_attach_3;
            this.PictureBox5.Location = new System.Drawing.Point(8, 164);
            this.PictureBox5.Name = "PictureBox5";
            this.PictureBox5.Size = new System.Drawing.Size(16, 16);
            this.PictureBox5.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox5.TabIndex = 34;
            this.PictureBox5.TabStop = false;
            // 
            // PictureBox4
            // 
            this.PictureBox4.Image = global::LorsaRix.FileToPDFProcess.My.Resources.Resources.folder_explore;
            this.PictureBox4.Location = new System.Drawing.Point(8, 138);
            this.PictureBox4.Name = "PictureBox4";
            this.PictureBox4.Size = new System.Drawing.Size(16, 16);
            this.PictureBox4.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox4.TabIndex = 33;
            this.PictureBox4.TabStop = false;
            // 
            // PictureBox3
            // 
            this.PictureBox3.Image = global::LorsaRix.FileToPDFProcess.My.Resources.Resources.folder_add;
            this.PictureBox3.Location = new System.Drawing.Point(8, 112);
            this.PictureBox3.Name = "PictureBox3";
            this.PictureBox3.Size = new System.Drawing.Size(16, 16);
            this.PictureBox3.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox3.TabIndex = 32;
            this.PictureBox3.TabStop = false;
            // 
            // PictureBox2
            // 
            this.PictureBox2.Image = global::LorsaRix.FileToPDFProcess.My.Resources.Resources.folder_star;
            this.PictureBox2.Location = new System.Drawing.Point(8, 86);
            this.PictureBox2.Name = "PictureBox2";
            this.PictureBox2.Size = new System.Drawing.Size(16, 16);
            this.PictureBox2.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox2.TabIndex = 31;
            this.PictureBox2.TabStop = false;
            // 
            // PictureBox1
            // 
            this.PictureBox1.Image = global::LorsaRix.FileToPDFProcess.My.Resources.Resources.folder_home;
            this.PictureBox1.Location = new System.Drawing.Point(8, 62);
            this.PictureBox1.Name = "PictureBox1";
            this.PictureBox1.Size = new System.Drawing.Size(16, 16);
            this.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox1.TabIndex = 30;
            this.PictureBox1.TabStop = false;
            // 
            // lblSingleFilePDF
            // 
            this.lblSingleFilePDF.Anchor = ((AnchorStyles)(AnchorStyles.Left | AnchorStyles.Right));
            this.lblSingleFilePDF.BackColor = System.Drawing.Color.Silver;
            this.lblSingleFilePDF.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblSingleFilePDF.ForeColor = System.Drawing.Color.White;
            this.lblSingleFilePDF.Location = new System.Drawing.Point(0, 34);
            this.lblSingleFilePDF.Name = "lblSingleFilePDF";
            this.lblSingleFilePDF.Size = new System.Drawing.Size(417, 16);
            this.lblSingleFilePDF.TabIndex = 1;
            this.lblSingleFilePDF.Text = "Save as PDF in";
            this.lblSingleFilePDF.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // optSingleXSubFolder
            // 
            this.optSingleXSubFolder.Location = new System.Drawing.Point(30, 112);
            this.optSingleXSubFolder.Name = "optSingleXSubFolder";
            this.optSingleXSubFolder.Size = new System.Drawing.Size(184, 18);
            this.optSingleXSubFolder.TabIndex = 5;
            this.optSingleXSubFolder.TabStop = true;
            this.optSingleXSubFolder.Text = "'X' Subfolder";
            this.optSingleXSubFolder.UseVisualStyleBackColor = true;
            // 
            // optSingleConvertedSubFolder
            // 
            this.optSingleConvertedSubFolder.Location = new System.Drawing.Point(30, 86);
            this.optSingleConvertedSubFolder.Name = "optSingleConvertedSubFolder";
            this.optSingleConvertedSubFolder.Size = new System.Drawing.Size(184, 18);
            this.optSingleConvertedSubFolder.TabIndex = 4;
            this.optSingleConvertedSubFolder.TabStop = true;
            this.optSingleConvertedSubFolder.Text = "Subfolder 'Converted'";
            this.optSingleConvertedSubFolder.UseVisualStyleBackColor = true;
            // 
            // optSingleAsEmailAttachment
            // 
            this.optSingleAsEmailAttachment.Location = new System.Drawing.Point(30, 164);
            this.optSingleAsEmailAttachment.Name = "optSingleAsEmailAttachment";
            this.optSingleAsEmailAttachment.Size = new System.Drawing.Size(184, 18);
            this.optSingleAsEmailAttachment.TabIndex = 7;
            this.optSingleAsEmailAttachment.TabStop = true;
            this.optSingleAsEmailAttachment.Text = "Email";
            this.optSingleAsEmailAttachment.UseVisualStyleBackColor = true;
            // 
            // tbSinglePDFName
            // 
            this.tbSinglePDFName.Location = new System.Drawing.Point(220, 61);
            this.tbSinglePDFName.Name = "tbSinglePDFName";
            this.tbSinglePDFName.Size = new System.Drawing.Size(190, 20);
            this.tbSinglePDFName.TabIndex = 3;
            // 
            // PictureBox8
            // 
            this.PictureBox8.Image = (System.Drawing.Image)resources.GetObject("PictureBox8.Image");
            this.PictureBox8.Location = new System.Drawing.Point(320, 131);
            this.PictureBox8.Name = "PictureBox8";
            this.PictureBox8.Size = new System.Drawing.Size(90, 32);
            this.PictureBox8.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox8.TabIndex = 36;
            this.PictureBox8.TabStop = false;
            // 
            // panelMultipleFiles
            // 
            this.panelMultipleFiles.Controls.Add(this.PictureBox20);
            this.panelMultipleFiles.Controls.Add(this.PictureBox19);
            this.panelMultipleFiles.Controls.Add(this.PictureBox18);
            this.panelMultipleFiles.Controls.Add(this.PictureBox17);
            this.panelMultipleFiles.Controls.Add(this.PictureBox16);
            this.panelMultipleFiles.Controls.Add(this.PictureBox15);
            this.panelMultipleFiles.Controls.Add(this.PictureBox14);
            this.panelMultipleFiles.Controls.Add(this.PictureBox13);
            this.panelMultipleFiles.Controls.Add(this.lblMultipleFilesOnePDF);
            this.panelMultipleFiles.Controls.Add(this.lblMultipleFilesSeparatePDFs);
            this.panelMultipleFiles.Controls.Add(this.optMultipleSeparateEmailAttachment);
            this.panelMultipleFiles.Controls.Add(this.optMultipleOnePDFEmailAttachment);
            this.panelMultipleFiles.Controls.Add(this.tbOnePDFName);
            this.panelMultipleFiles.Controls.Add(this.optMultipleOnePDFCustomFolder);
            this.panelMultipleFiles.Controls.Add(this.optMultipleOnePDFConvertedSubfolder);
            this.panelMultipleFiles.Controls.Add(this.optMultipleSeparatePDFSameFolder);
            this.panelMultipleFiles.Controls.Add(this.optMultipleSeparateConvertedSubFolder);
            this.panelMultipleFiles.Controls.Add(this.optMultipleOnePDFSameFolder);
            this.panelMultipleFiles.Controls.Add(this.lblMultiple);
            this.panelMultipleFiles.Controls.Add(this.optMultipleSeparateCustomFolder);
            this.panelMultipleFiles.Controls.Add(this.PictureBox7);
            this.panelMultipleFiles.Controls.Add(this.PictureBox6);
            this.panelMultipleFiles.Location = new System.Drawing.Point(0, 0);
            this.panelMultipleFiles.Margin = new Padding(0);
            this.panelMultipleFiles.Name = "panelMultipleFiles";
            this.panelMultipleFiles.Size = new System.Drawing.Size(421, 263);
            this.panelMultipleFiles.TabIndex = 0;
            // 
            // PictureBox20
            // 
            this.PictureBox20.Image = global::LorsaRix.FileToPDFProcess.My.Resources.Resources.folder_explore;
            this.PictureBox20.Location = new System.Drawing.Point(8, 231);
            this.PictureBox20.Name = "PictureBox20";
            this.PictureBox20.Size = new System.Drawing.Size(16, 16);
            this.PictureBox20.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox20.TabIndex = 44;
            this.PictureBox20.TabStop = false;
            // 
            // PictureBox19
            // 
            this.PictureBox19.Image = global::LorsaRix.FileToPDFProcess.My.Resources.Resources.mail_attach_3;
            this.PictureBox19.Location = new System.Drawing.Point(8, 208);
            this.PictureBox19.Name = "PictureBox19";
            this.PictureBox19.Size = new System.Drawing.Size(16, 16);
            this.PictureBox19.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox19.TabIndex = 43;
            this.PictureBox19.TabStop = false;
            // 
            // PictureBox18
            // 
            this.PictureBox18.Image = global::LorsaRix.FileToPDFProcess.My.Resources.Resources.folder_star;
            this.PictureBox18.Location = new System.Drawing.Point(8, 184);
            this.PictureBox18.Name = "PictureBox18";
            this.PictureBox18.Size = new System.Drawing.Size(16, 16);
            this.PictureBox18.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox18.TabIndex = 42;
            this.PictureBox18.TabStop = false;
            // 
            // PictureBox17
            // 
            this.PictureBox17.Image = global::LorsaRix.FileToPDFProcess.My.Resources.Resources.folder_home;
            this.PictureBox17.Location = new System.Drawing.Point(8, 162);
            this.PictureBox17.Name = "PictureBox17";
            this.PictureBox17.Size = new System.Drawing.Size(16, 16);
            this.PictureBox17.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox17.TabIndex = 41;
            this.PictureBox17.TabStop = false;
            // 
            // PictureBox16
            // 
            this.PictureBox16.Image = global::LorsaRix.FileToPDFProcess.My.Resources.Resources.folder_explore;
            this.PictureBox16.Location = new System.Drawing.Point(8, 119);
            this.PictureBox16.Name = "PictureBox16";
            this.PictureBox16.Size = new System.Drawing.Size(16, 16);
            this.PictureBox16.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox16.TabIndex = 40;
            this.PictureBox16.TabStop = false;
            // 
            // PictureBox15
            // 
            this.PictureBox15.Image = global::LorsaRix.FileToPDFProcess.My.Resources.Resources.mail_attach_3;
            this.PictureBox15.Location = new System.Drawing.Point(8, 97);
            this.PictureBox15.Name = "PictureBox15";
            this.PictureBox15.Size = new System.Drawing.Size(16, 16);
            this.PictureBox15.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox15.TabIndex = 39;
            this.PictureBox15.TabStop = false;
            // 
            // PictureBox14
            // 
            this.PictureBox14.Image = global::LorsaRix.FileToPDFProcess.My.Resources.Resources.folder_star;
            this.PictureBox14.Location = new System.Drawing.Point(8, 75);
            this.PictureBox14.Name = "PictureBox14";
            this.PictureBox14.Size = new System.Drawing.Size(16, 16);
            this.PictureBox14.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox14.TabIndex = 38;
            this.PictureBox14.TabStop = false;
            // 
            // PictureBox13
            // 
            this.PictureBox13.Image = global::LorsaRix.FileToPDFProcess.My.Resources.Resources.folder_home;
            this.PictureBox13.Location = new System.Drawing.Point(8, 53);
            this.PictureBox13.Name = "PictureBox13";
            this.PictureBox13.Size = new System.Drawing.Size(16, 16);
            this.PictureBox13.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox13.TabIndex = 37;
            this.PictureBox13.TabStop = false;
            // 
            // lblMultipleFilesOnePDF
            // 
            this.lblMultipleFilesOnePDF.Anchor = ((AnchorStyles)(AnchorStyles.Left | AnchorStyles.Right));
            this.lblMultipleFilesOnePDF.BackColor = System.Drawing.Color.Silver;
            this.lblMultipleFilesOnePDF.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblMultipleFilesOnePDF.ForeColor = System.Drawing.Color.White;
            this.lblMultipleFilesOnePDF.Location = new System.Drawing.Point(0, 143);
            this.lblMultipleFilesOnePDF.Name = "lblMultipleFilesOnePDF";
            this.lblMultipleFilesOnePDF.Size = new System.Drawing.Size(427, 16);
            this.lblMultipleFilesOnePDF.TabIndex = 6;
            this.lblMultipleFilesOnePDF.Text = "Combine All to One PDF in";
            this.lblMultipleFilesOnePDF.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblMultipleFilesSeparatePDFs
            // 
            this.lblMultipleFilesSeparatePDFs.Anchor = ((AnchorStyles)(AnchorStyles.Left | AnchorStyles.Right));
            this.lblMultipleFilesSeparatePDFs.BackColor = System.Drawing.Color.Silver;
            this.lblMultipleFilesSeparatePDFs.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblMultipleFilesSeparatePDFs.ForeColor = System.Drawing.Color.White;
            this.lblMultipleFilesSeparatePDFs.Location = new System.Drawing.Point(0, 33);
            this.lblMultipleFilesSeparatePDFs.Name = "lblMultipleFilesSeparatePDFs";
            this.lblMultipleFilesSeparatePDFs.Size = new System.Drawing.Size(427, 16);
            this.lblMultipleFilesSeparatePDFs.TabIndex = 1;
            this.lblMultipleFilesSeparatePDFs.Text = "Save to Separate PDFs in";
            this.lblMultipleFilesSeparatePDFs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // optMultipleSeparateEmailAttachment
            // 
            this.optMultipleSeparateEmailAttachment.Location = new System.Drawing.Point(30, 96);
            this.optMultipleSeparateEmailAttachment.Name = "optMultipleSeparateEmailAttachment";
            this.optMultipleSeparateEmailAttachment.Size = new System.Drawing.Size(276, 17);
            this.optMultipleSeparateEmailAttachment.TabIndex = 4;
            this.optMultipleSeparateEmailAttachment.TabStop = true;
            this.optMultipleSeparateEmailAttachment.Text = "Email";
            this.optMultipleSeparateEmailAttachment.UseVisualStyleBackColor = true;
            // 
            // optMultipleOnePDFEmailAttachment
            // 
            this.optMultipleOnePDFEmailAttachment.Location = new System.Drawing.Point(30, 207);
            this.optMultipleOnePDFEmailAttachment.Name = "optMultipleOnePDFEmailAttachment";
            this.optMultipleOnePDFEmailAttachment.Size = new System.Drawing.Size(180, 17);
            this.optMultipleOnePDFEmailAttachment.TabIndex = 10;
            this.optMultipleOnePDFEmailAttachment.TabStop = true;
            this.optMultipleOnePDFEmailAttachment.Text = "Email";
            this.optMultipleOnePDFEmailAttachment.UseVisualStyleBackColor = true;
            // 
            // tbOnePDFName
            // 
            this.tbOnePDFName.Location = new System.Drawing.Point(216, 160);
            this.tbOnePDFName.Name = "tbOnePDFName";
            this.tbOnePDFName.Size = new System.Drawing.Size(190, 20);
            this.tbOnePDFName.TabIndex = 8;
            // 
            // optMultipleOnePDFCustomFolder
            // 
            this.optMultipleOnePDFCustomFolder.Location = new System.Drawing.Point(30, 230);
            this.optMultipleOnePDFCustomFolder.Name = "optMultipleOnePDFCustomFolder";
            this.optMultipleOnePDFCustomFolder.Size = new System.Drawing.Size(180, 17);
            this.optMultipleOnePDFCustomFolder.TabIndex = 11;
            this.optMultipleOnePDFCustomFolder.TabStop = true;
            this.optMultipleOnePDFCustomFolder.Text = "Custom Folder...";
            this.optMultipleOnePDFCustomFolder.UseVisualStyleBackColor = true;
            // 
            // optMultipleOnePDFConvertedSubfolder
            // 
            this.optMultipleOnePDFConvertedSubfolder.Location = new System.Drawing.Point(30, 184);
            this.optMultipleOnePDFConvertedSubfolder.Name = "optMultipleOnePDFConvertedSubfolder";
            this.optMultipleOnePDFConvertedSubfolder.Size = new System.Drawing.Size(180, 17);
            this.optMultipleOnePDFConvertedSubfolder.TabIndex = 9;
            this.optMultipleOnePDFConvertedSubfolder.TabStop = true;
            this.optMultipleOnePDFConvertedSubfolder.Text = "Subfolder 'Converted'";
            this.optMultipleOnePDFConvertedSubfolder.UseVisualStyleBackColor = true;
            // 
            // optMultipleSeparatePDFSameFolder
            // 
            this.optMultipleSeparatePDFSameFolder.Location = new System.Drawing.Point(30, 52);
            this.optMultipleSeparatePDFSameFolder.Name = "optMultipleSeparatePDFSameFolder";
            this.optMultipleSeparatePDFSameFolder.Size = new System.Drawing.Size(276, 17);
            this.optMultipleSeparatePDFSameFolder.TabIndex = 2;
            this.optMultipleSeparatePDFSameFolder.TabStop = true;
            this.optMultipleSeparatePDFSameFolder.Text = "Source Folder";
            this.optMultipleSeparatePDFSameFolder.UseVisualStyleBackColor = true;
            // 
            // optMultipleSeparateConvertedSubFolder
            // 
            this.optMultipleSeparateConvertedSubFolder.Location = new System.Drawing.Point(30, 74);
            this.optMultipleSeparateConvertedSubFolder.Name = "optMultipleSeparateConvertedSubFolder";
            this.optMultipleSeparateConvertedSubFolder.Size = new System.Drawing.Size(276, 17);
            this.optMultipleSeparateConvertedSubFolder.TabIndex = 3;
            this.optMultipleSeparateConvertedSubFolder.TabStop = true;
            this.optMultipleSeparateConvertedSubFolder.Text = "Subfolder 'Converted'";
            this.optMultipleSeparateConvertedSubFolder.UseVisualStyleBackColor = true;
            // 
            // optMultipleOnePDFSameFolder
            // 
            this.optMultipleOnePDFSameFolder.Location = new System.Drawing.Point(30, 161);
            this.optMultipleOnePDFSameFolder.Name = "optMultipleOnePDFSameFolder";
            this.optMultipleOnePDFSameFolder.Size = new System.Drawing.Size(180, 17);
            this.optMultipleOnePDFSameFolder.TabIndex = 7;
            this.optMultipleOnePDFSameFolder.TabStop = true;
            this.optMultipleOnePDFSameFolder.Text = "Source Folder";
            this.optMultipleOnePDFSameFolder.UseVisualStyleBackColor = true;
            // 
            // lblMultiple
            // 
            this.lblMultiple.AutoEllipsis = true;
            this.lblMultiple.Font = new System.Drawing.Font("Tahoma", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblMultiple.ForeColor = System.Drawing.Color.Gray;
            this.lblMultiple.Location = new System.Drawing.Point(4, 4);
            this.lblMultiple.Name = "lblMultiple";
            this.lblMultiple.Size = new System.Drawing.Size(406, 22);
            this.lblMultiple.TabIndex = 0;
            this.lblMultiple.Text = "Multiple Files to PDF";
            this.lblMultiple.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // optMultipleSeparateCustomFolder
            // 
            this.optMultipleSeparateCustomFolder.Location = new System.Drawing.Point(30, 118);
            this.optMultipleSeparateCustomFolder.Name = "optMultipleSeparateCustomFolder";
            this.optMultipleSeparateCustomFolder.Size = new System.Drawing.Size(276, 17);
            this.optMultipleSeparateCustomFolder.TabIndex = 5;
            this.optMultipleSeparateCustomFolder.TabStop = true;
            this.optMultipleSeparateCustomFolder.Text = "Custom Folder...";
            this.optMultipleSeparateCustomFolder.UseVisualStyleBackColor = true;
            // 
            // PictureBox7
            // 
            this.PictureBox7.Image = (System.Drawing.Image)resources.GetObject("PictureBox7.Image");
            this.PictureBox7.Location = new System.Drawing.Point(320, 78);
            this.PictureBox7.Name = "PictureBox7";
            this.PictureBox7.Size = new System.Drawing.Size(90, 32);
            this.PictureBox7.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox7.TabIndex = 36;
            this.PictureBox7.TabStop = false;
            // 
            // PictureBox6
            // 
            this.PictureBox6.Image = (System.Drawing.Image)resources.GetObject("PictureBox6.Image");
            this.PictureBox6.Location = new System.Drawing.Point(320, 193);
            this.PictureBox6.Name = "PictureBox6";
            this.PictureBox6.Size = new System.Drawing.Size(90, 32);
            this.PictureBox6.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox6.TabIndex = 35;
            this.PictureBox6.TabStop = false;
            // 
            // cmdExit
            // 
            this.cmdExit.DialogResult = DialogResult.Cancel;
            this.cmdExit.Location = new System.Drawing.Point(118, 2);
            this.cmdExit.Name = "cmdExit";
            this.cmdExit.Size = new System.Drawing.Size(82, 28);
            this.cmdExit.TabIndex = 1;
            this.cmdExit.Text = "Cancel";
            this.cmdExit.UseVisualStyleBackColor = true;
            // 
            // ilFiles
            // 
            this.ilFiles.ColorDepth = ColorDepth.Depth32Bit;
            this.ilFiles.ImageSize = new System.Drawing.Size(16, 16);
            this.ilFiles.TransparentColor = System.Drawing.Color.Transparent;
            // 
            // lvFiles
            // 
            this.lvFiles.AllowColumnReorder = true;
            this.lvFiles.AllowDrop = true;
            this.lvFiles.Dock = DockStyle.Fill;
            this.lvFiles.FullRowSelect = true;
            this.lvFiles.Location = new System.Drawing.Point(33, 27);
            this.lvFiles.Name = "lvFiles";
            this.lvFiles.Size = new System.Drawing.Size(375, 457);
            this.lvFiles.SmallImageList = this.ilFiles;
            this.lvFiles.TabIndex = 2;
            this.lvFiles.UseCompatibleStateImageBehavior = false;
            this.lvFiles.View = View.Details;
            // 
            // lblFiles
            // 
            this.lblFiles.Dock = DockStyle.Fill;
            this.lblFiles.Font = new System.Drawing.Font("Tahoma", 10F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblFiles.ForeColor = System.Drawing.Color.DimGray;
            this.lblFiles.Location = new System.Drawing.Point(0, 0);
            this.lblFiles.Margin = new Padding(0);
            this.lblFiles.Name = "lblFiles";
            this.lblFiles.Size = new System.Drawing.Size(205, 24);
            this.lblFiles.TabIndex = 0;
            this.lblFiles.Text = "Files in Queue";
            this.lblFiles.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblDivider
            // 
            this.lblDivider.BorderStyle = BorderStyle.Fixed3D;
            this.lblDivider.Dock = DockStyle.Left;
            this.lblDivider.Location = new System.Drawing.Point(420, 0);
            this.lblDivider.Margin = new Padding(0);
            this.lblDivider.Name = "lblDivider";
            this.lblDivider.Size = new System.Drawing.Size(1, 487);
            this.lblDivider.TabIndex = 1;
            // 
            // panelZip
            // 
            this.panelZip.Controls.Add(this.PictureBox25);
            this.panelZip.Controls.Add(this.PictureBox26);
            this.panelZip.Controls.Add(this.PictureBox27);
            this.panelZip.Controls.Add(this.PictureBox28);
            this.panelZip.Controls.Add(this.PictureBox24);
            this.panelZip.Controls.Add(this.PictureBox23);
            this.panelZip.Controls.Add(this.PictureBox22);
            this.panelZip.Controls.Add(this.PictureBox21);
            this.panelZip.Controls.Add(this.lblZipFileToPDFMerge);
            this.panelZip.Controls.Add(this.lblZipFileToPDFSeparate);
            this.panelZip.Controls.Add(this.optMultipleOnePDFEmailAttachmentZIP);
            this.panelZip.Controls.Add(this.tbOnePDFNameZIP);
            this.panelZip.Controls.Add(this.optMultipleSeparateEmailAttachmentZIP);
            this.panelZip.Controls.Add(this.optMultipleOnePDFCustomFolderZIP);
            this.panelZip.Controls.Add(this.optMultipleOnePDFXSubfolderZIP);
            this.panelZip.Controls.Add(this.optMultipleSeparateXSubFolderZIP);
            this.panelZip.Controls.Add(this.optMultipleOnePDFSameFolderZIP);
            this.panelZip.Controls.Add(this.optMultipleSeparatePDFSameFolderZIP);
            this.panelZip.Controls.Add(this.lblZip);
            this.panelZip.Controls.Add(this.optMultipleSeparateCustomFolderZIP);
            this.panelZip.Controls.Add(this.PictureBox10);
            this.panelZip.Controls.Add(this.PictureBox9);
            this.panelZip.Location = new System.Drawing.Point(432, 3);
            this.panelZip.Name = "panelZip";
            this.panelZip.Size = new System.Drawing.Size(420, 260);
            this.panelZip.TabIndex = 1;
            // 
            // PictureBox25
            // 
            this.PictureBox25.Image = global::LorsaRix.FileToPDFProcess.My.Resources.Resources.folder_explore;
            this.PictureBox25.Location = new System.Drawing.Point(6, 236);
            this.PictureBox25.Name = "PictureBox25";
            this.PictureBox25.Size = new System.Drawing.Size(16, 16);
            this.PictureBox25.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox25.TabIndex = 46;
            this.PictureBox25.TabStop = false;
            // 
            // PictureBox26
            // 
            this.PictureBox26.Image = global::LorsaRix.FileToPDFProcess.My.Resources.Resources.mail_attach_3;
            this.PictureBox26.Location = new System.Drawing.Point(6, 214);
            this.PictureBox26.Name = "PictureBox26";
            this.PictureBox26.Size = new System.Drawing.Size(16, 16);
            this.PictureBox26.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox26.TabIndex = 45;
            this.PictureBox26.TabStop = false;
            // 
            // PictureBox27
            // 
            this.PictureBox27.Image = global::LorsaRix.FileToPDFProcess.My.Resources.Resources.folder_add;
            this.PictureBox27.Location = new System.Drawing.Point(6, 190);
            this.PictureBox27.Name = "PictureBox27";
            this.PictureBox27.Size = new System.Drawing.Size(16, 16);
            this.PictureBox27.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox27.TabIndex = 44;
            this.PictureBox27.TabStop = false;
            // 
            // PictureBox28
            // 
            this.PictureBox28.Image = global::LorsaRix.FileToPDFProcess.My.Resources.Resources.folder_home;
            this.PictureBox28.Location = new System.Drawing.Point(6, 168);
            this.PictureBox28.Name = "PictureBox28";
            this.PictureBox28.Size = new System.Drawing.Size(16, 16);
            this.PictureBox28.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox28.TabIndex = 43;
            this.PictureBox28.TabStop = false;
            // 
            // PictureBox24
            // 
            this.PictureBox24.Image = global::LorsaRix.FileToPDFProcess.My.Resources.Resources.folder_explore;
            this.PictureBox24.Location = new System.Drawing.Point(6, 121);
            this.PictureBox24.Name = "PictureBox24";
            this.PictureBox24.Size = new System.Drawing.Size(16, 16);
            this.PictureBox24.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox24.TabIndex = 42;
            this.PictureBox24.TabStop = false;
            // 
            // PictureBox23
            // 
            this.PictureBox23.Image = global::LorsaRix.FileToPDFProcess.My.Resources.Resources.mail_attach_3;
            this.PictureBox23.Location = new System.Drawing.Point(6, 99);
            this.PictureBox23.Name = "PictureBox23";
            this.PictureBox23.Size = new System.Drawing.Size(16, 16);
            this.PictureBox23.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox23.TabIndex = 41;
            this.PictureBox23.TabStop = false;
            // 
            // PictureBox22
            // 
            this.PictureBox22.Image = global::LorsaRix.FileToPDFProcess.My.Resources.Resources.folder_add;
            this.PictureBox22.Location = new System.Drawing.Point(6, 75);
            this.PictureBox22.Name = "PictureBox22";
            this.PictureBox22.Size = new System.Drawing.Size(16, 16);
            this.PictureBox22.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox22.TabIndex = 40;
            this.PictureBox22.TabStop = false;
            // 
            // PictureBox21
            // 
            this.PictureBox21.Image = global::LorsaRix.FileToPDFProcess.My.Resources.Resources.folder_home;
            this.PictureBox21.Location = new System.Drawing.Point(6, 53);
            this.PictureBox21.Name = "PictureBox21";
            this.PictureBox21.Size = new System.Drawing.Size(16, 16);
            this.PictureBox21.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox21.TabIndex = 39;
            this.PictureBox21.TabStop = false;
            // 
            // lblZipFileToPDFMerge
            // 
            this.lblZipFileToPDFMerge.Anchor = ((AnchorStyles)(AnchorStyles.Left | AnchorStyles.Right));
            this.lblZipFileToPDFMerge.BackColor = System.Drawing.Color.Silver;
            this.lblZipFileToPDFMerge.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblZipFileToPDFMerge.ForeColor = System.Drawing.Color.White;
            this.lblZipFileToPDFMerge.Location = new System.Drawing.Point(0, 147);
            this.lblZipFileToPDFMerge.Name = "lblZipFileToPDFMerge";
            this.lblZipFileToPDFMerge.Size = new System.Drawing.Size(417, 16);
            this.lblZipFileToPDFMerge.TabIndex = 6;
            this.lblZipFileToPDFMerge.Text = "Combine All to One PDF in";
            this.lblZipFileToPDFMerge.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblZipFileToPDFSeparate
            // 
            this.lblZipFileToPDFSeparate.Anchor = ((AnchorStyles)(AnchorStyles.Left | AnchorStyles.Right));
            this.lblZipFileToPDFSeparate.BackColor = System.Drawing.Color.Silver;
            this.lblZipFileToPDFSeparate.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblZipFileToPDFSeparate.ForeColor = System.Drawing.Color.White;
            this.lblZipFileToPDFSeparate.Location = new System.Drawing.Point(0, 32);
            this.lblZipFileToPDFSeparate.Name = "lblZipFileToPDFSeparate";
            this.lblZipFileToPDFSeparate.Size = new System.Drawing.Size(417, 16);
            this.lblZipFileToPDFSeparate.TabIndex = 1;
            this.lblZipFileToPDFSeparate.Text = "Save to Separate PDFs in";
            this.lblZipFileToPDFSeparate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // optMultipleOnePDFEmailAttachmentZIP
            // 
            this.optMultipleOnePDFEmailAttachmentZIP.Location = new System.Drawing.Point(28, 213);
            this.optMultipleOnePDFEmailAttachmentZIP.Name = "optMultipleOnePDFEmailAttachmentZIP";
            this.optMultipleOnePDFEmailAttachmentZIP.Size = new System.Drawing.Size(181, 17);
            this.optMultipleOnePDFEmailAttachmentZIP.TabIndex = 10;
            this.optMultipleOnePDFEmailAttachmentZIP.TabStop = true;
            this.optMultipleOnePDFEmailAttachmentZIP.Text = "Email";
            this.optMultipleOnePDFEmailAttachmentZIP.UseVisualStyleBackColor = true;
            // 
            // tbOnePDFNameZIP
            // 
            this.tbOnePDFNameZIP.Location = new System.Drawing.Point(216, 167);
            this.tbOnePDFNameZIP.Name = "tbOnePDFNameZIP";
            this.tbOnePDFNameZIP.Size = new System.Drawing.Size(198, 20);
            this.tbOnePDFNameZIP.TabIndex = 8;
            // 
            // optMultipleSeparateEmailAttachmentZIP
            // 
            this.optMultipleSeparateEmailAttachmentZIP.Location = new System.Drawing.Point(28, 98);
            this.optMultipleSeparateEmailAttachmentZIP.Name = "optMultipleSeparateEmailAttachmentZIP";
            this.optMultipleSeparateEmailAttachmentZIP.Size = new System.Drawing.Size(279, 17);
            this.optMultipleSeparateEmailAttachmentZIP.TabIndex = 4;
            this.optMultipleSeparateEmailAttachmentZIP.TabStop = true;
            this.optMultipleSeparateEmailAttachmentZIP.Text = "Email";
            this.optMultipleSeparateEmailAttachmentZIP.UseVisualStyleBackColor = true;
            // 
            // optMultipleOnePDFCustomFolderZIP
            // 
            this.optMultipleOnePDFCustomFolderZIP.Location = new System.Drawing.Point(28, 236);
            this.optMultipleOnePDFCustomFolderZIP.Name = "optMultipleOnePDFCustomFolderZIP";
            this.optMultipleOnePDFCustomFolderZIP.Size = new System.Drawing.Size(181, 17);
            this.optMultipleOnePDFCustomFolderZIP.TabIndex = 11;
            this.optMultipleOnePDFCustomFolderZIP.TabStop = true;
            this.optMultipleOnePDFCustomFolderZIP.Text = "Custom Folder...";
            this.optMultipleOnePDFCustomFolderZIP.UseVisualStyleBackColor = true;
            // 
            // optMultipleOnePDFXSubfolderZIP
            // 
            this.optMultipleOnePDFXSubfolderZIP.AutoEllipsis = true;
            this.optMultipleOnePDFXSubfolderZIP.Location = new System.Drawing.Point(28, 190);
            this.optMultipleOnePDFXSubfolderZIP.Name = "optMultipleOnePDFXSubfolderZIP";
            this.optMultipleOnePDFXSubfolderZIP.Size = new System.Drawing.Size(181, 17);
            this.optMultipleOnePDFXSubfolderZIP.TabIndex = 9;
            this.optMultipleOnePDFXSubfolderZIP.TabStop = true;
            this.optMultipleOnePDFXSubfolderZIP.Text = "'X' Subfolder";
            this.optMultipleOnePDFXSubfolderZIP.UseVisualStyleBackColor = true;
            // 
            // optMultipleSeparateXSubFolderZIP
            // 
            this.optMultipleSeparateXSubFolderZIP.AutoEllipsis = true;
            this.optMultipleSeparateXSubFolderZIP.Location = new System.Drawing.Point(28, 75);
            this.optMultipleSeparateXSubFolderZIP.Name = "optMultipleSeparateXSubFolderZIP";
            this.optMultipleSeparateXSubFolderZIP.Size = new System.Drawing.Size(279, 17);
            this.optMultipleSeparateXSubFolderZIP.TabIndex = 3;
            this.optMultipleSeparateXSubFolderZIP.TabStop = true;
            this.optMultipleSeparateXSubFolderZIP.Text = "'X' Subfolder";
            this.optMultipleSeparateXSubFolderZIP.UseVisualStyleBackColor = true;
            // 
            // optMultipleOnePDFSameFolderZIP
            // 
            this.optMultipleOnePDFSameFolderZIP.Location = new System.Drawing.Point(28, 167);
            this.optMultipleOnePDFSameFolderZIP.Name = "optMultipleOnePDFSameFolderZIP";
            this.optMultipleOnePDFSameFolderZIP.Size = new System.Drawing.Size(181, 17);
            this.optMultipleOnePDFSameFolderZIP.TabIndex = 7;
            this.optMultipleOnePDFSameFolderZIP.TabStop = true;
            this.optMultipleOnePDFSameFolderZIP.Text = "Source Folder";
            this.optMultipleOnePDFSameFolderZIP.UseVisualStyleBackColor = true;
            // 
            // optMultipleSeparatePDFSameFolderZIP
            // 
            this.optMultipleSeparatePDFSameFolderZIP.Location = new System.Drawing.Point(28, 52);
            this.optMultipleSeparatePDFSameFolderZIP.Name = "optMultipleSeparatePDFSameFolderZIP";
            this.optMultipleSeparatePDFSameFolderZIP.Size = new System.Drawing.Size(279, 17);
            this.optMultipleSeparatePDFSameFolderZIP.TabIndex = 2;
            this.optMultipleSeparatePDFSameFolderZIP.TabStop = true;
            this.optMultipleSeparatePDFSameFolderZIP.Text = "Source Folder";
            this.optMultipleSeparatePDFSameFolderZIP.UseVisualStyleBackColor = true;
            // 
            // lblZip
            // 
            this.lblZip.AutoEllipsis = true;
            this.lblZip.Font = new System.Drawing.Font("Tahoma", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblZip.ForeColor = System.Drawing.Color.Gray;
            this.lblZip.Location = new System.Drawing.Point(4, 2);
            this.lblZip.Name = "lblZip";
            this.lblZip.Size = new System.Drawing.Size(410, 22);
            this.lblZip.TabIndex = 0;
            this.lblZip.Text = "Zip File to PDF";
            this.lblZip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // optMultipleSeparateCustomFolderZIP
            // 
            this.optMultipleSeparateCustomFolderZIP.Location = new System.Drawing.Point(28, 121);
            this.optMultipleSeparateCustomFolderZIP.Name = "optMultipleSeparateCustomFolderZIP";
            this.optMultipleSeparateCustomFolderZIP.Size = new System.Drawing.Size(279, 17);
            this.optMultipleSeparateCustomFolderZIP.TabIndex = 5;
            this.optMultipleSeparateCustomFolderZIP.TabStop = true;
            this.optMultipleSeparateCustomFolderZIP.Text = "Custom Folder...";
            this.optMultipleSeparateCustomFolderZIP.UseVisualStyleBackColor = true;
            // 
            // PictureBox10
            // 
            this.PictureBox10.Image = (System.Drawing.Image)resources.GetObject("PictureBox10.Image");
            this.PictureBox10.Location = new System.Drawing.Point(323, 106);
            this.PictureBox10.Name = "PictureBox10";
            this.PictureBox10.Size = new System.Drawing.Size(90, 32);
            this.PictureBox10.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox10.TabIndex = 38;
            this.PictureBox10.TabStop = false;
            // 
            // PictureBox9
            // 
            this.PictureBox9.Image = (System.Drawing.Image)resources.GetObject("PictureBox9.Image");
            this.PictureBox9.Location = new System.Drawing.Point(323, 221);
            this.PictureBox9.Name = "PictureBox9";
            this.PictureBox9.Size = new System.Drawing.Size(90, 32);
            this.PictureBox9.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox9.TabIndex = 37;
            this.PictureBox9.TabStop = false;
            // 
            // chkShowOutput
            // 
            this.chkShowOutput.Location = new System.Drawing.Point(3, 36);
            this.chkShowOutput.Margin = new Padding(3, 6, 3, 3);
            this.chkShowOutput.Name = "chkShowOutput";
            this.chkShowOutput.Size = new System.Drawing.Size(197, 17);
            this.chkShowOutput.TabIndex = 2;
            this.chkShowOutput.Text = "Show Output Folder";
            this.chkShowOutput.UseVisualStyleBackColor = true;
            // 
            // lblWarningMultiple
            // 
            this.lblWarningMultiple.Dock = DockStyle.Fill;
            this.lblWarningMultiple.ForeColor = System.Drawing.Color.Red;
            this.lblWarningMultiple.Location = new System.Drawing.Point(3, 400);
            this.lblWarningMultiple.Name = "lblWarningMultiple";
            this.lblWarningMultiple.Size = new System.Drawing.Size(414, 87);
            this.lblWarningMultiple.TabIndex = 3;
            this.lblWarningMultiple.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // panelTIFF
            // 
            this.panelTIFF.Controls.Add(this.PictureBox33);
            this.panelTIFF.Controls.Add(this.PictureBox34);
            this.panelTIFF.Controls.Add(this.PictureBox35);
            this.panelTIFF.Controls.Add(this.PictureBox36);
            this.panelTIFF.Controls.Add(this.PictureBox29);
            this.panelTIFF.Controls.Add(this.PictureBox30);
            this.panelTIFF.Controls.Add(this.PictureBox31);
            this.panelTIFF.Controls.Add(this.PictureBox32);
            this.panelTIFF.Controls.Add(this.lblTIFFToPDFMerge);
            this.panelTIFF.Controls.Add(this.optMultipleOnePDFEmailAttachmentTIFF);
            this.panelTIFF.Controls.Add(this.tbOnePDFNameTIFF);
            this.panelTIFF.Controls.Add(this.lblTIFFToPDFSeparate);
            this.panelTIFF.Controls.Add(this.lblTIFF);
            this.panelTIFF.Controls.Add(this.optMultipleOnePDFCustomFolderTIFF);
            this.panelTIFF.Controls.Add(this.optMultipleSeparateEmailAttachmentTIFF);
            this.panelTIFF.Controls.Add(this.optMultipleSeparatePDFSameFolderTIFF);
            this.panelTIFF.Controls.Add(this.optMultipleOnePDFXSubfolderTIFF);
            this.panelTIFF.Controls.Add(this.optMultipleSeparateXSubFolderTIFF);
            this.panelTIFF.Controls.Add(this.optMultipleSeparateCustomFolderTIFF);
            this.panelTIFF.Controls.Add(this.optMultipleOnePDFSameFolderTIFF);
            this.panelTIFF.Controls.Add(this.PictureBox11);
            this.panelTIFF.Controls.Add(this.PictureBox12);
            this.panelTIFF.Location = new System.Drawing.Point(432, 274);
            this.panelTIFF.Name = "panelTIFF";
            this.panelTIFF.Size = new System.Drawing.Size(420, 260);
            this.panelTIFF.TabIndex = 3;
            // 
            // PictureBox33
            // 
            this.PictureBox33.Image = global::LorsaRix.FileToPDFProcess.My.Resources.Resources.folder_explore;
            this.PictureBox33.Location = new System.Drawing.Point(6, 233);
            this.PictureBox33.Name = "PictureBox33";
            this.PictureBox33.Size = new System.Drawing.Size(16, 16);
            this.PictureBox33.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox33.TabIndex = 54;
            this.PictureBox33.TabStop = false;
            // 
            // PictureBox34
            // 
            this.PictureBox34.Image = global::LorsaRix.FileToPDFProcess.My.Resources.Resources.mail_attach_3;
            this.PictureBox34.Location = new System.Drawing.Point(6, 211);
            this.PictureBox34.Name = "PictureBox34";
            this.PictureBox34.Size = new System.Drawing.Size(16, 16);
            this.PictureBox34.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox34.TabIndex = 53;
            this.PictureBox34.TabStop = false;
            // 
            // PictureBox35
            // 
            this.PictureBox35.Image = global::LorsaRix.FileToPDFProcess.My.Resources.Resources.folder_add;
            this.PictureBox35.Location = new System.Drawing.Point(6, 187);
            this.PictureBox35.Name = "PictureBox35";
            this.PictureBox35.Size = new System.Drawing.Size(16, 16);
            this.PictureBox35.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox35.TabIndex = 52;
            this.PictureBox35.TabStop = false;
            // 
            // PictureBox36
            // 
            this.PictureBox36.Image = global::LorsaRix.FileToPDFProcess.My.Resources.Resources.folder_home;
            this.PictureBox36.Location = new System.Drawing.Point(6, 165);
            this.PictureBox36.Name = "PictureBox36";
            this.PictureBox36.Size = new System.Drawing.Size(16, 16);
            this.PictureBox36.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox36.TabIndex = 51;
            this.PictureBox36.TabStop = false;
            // 
            // PictureBox29
            // 
            this.PictureBox29.Image = global::LorsaRix.FileToPDFProcess.My.Resources.Resources.folder_explore;
            this.PictureBox29.Location = new System.Drawing.Point(6, 120);
            this.PictureBox29.Name = "PictureBox29";
            this.PictureBox29.Size = new System.Drawing.Size(16, 16);
            this.PictureBox29.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox29.TabIndex = 50;
            this.PictureBox29.TabStop = false;
            // 
            // PictureBox30
            // 
            this.PictureBox30.Image = global::LorsaRix.FileToPDFProcess.My.Resources.Resources.mail_attach_3;
            this.PictureBox30.Location = new System.Drawing.Point(6, 98);
            this.PictureBox30.Name = "PictureBox30";
            this.PictureBox30.Size = new System.Drawing.Size(16, 16);
            this.PictureBox30.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox30.TabIndex = 49;
            this.PictureBox30.TabStop = false;
            // 
            // PictureBox31
            // 
            this.PictureBox31.Image = global::LorsaRix.FileToPDFProcess.My.Resources.Resources.folder_add;
            this.PictureBox31.Location = new System.Drawing.Point(6, 74);
            this.PictureBox31.Name = "PictureBox31";
            this.PictureBox31.Size = new System.Drawing.Size(16, 16);
            this.PictureBox31.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox31.TabIndex = 48;
            this.PictureBox31.TabStop = false;
            // 
            // PictureBox32
            // 
            this.PictureBox32.Image = global::LorsaRix.FileToPDFProcess.My.Resources.Resources.folder_home;
            this.PictureBox32.Location = new System.Drawing.Point(6, 52);
            this.PictureBox32.Name = "PictureBox32";
            this.PictureBox32.Size = new System.Drawing.Size(16, 16);
            this.PictureBox32.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox32.TabIndex = 47;
            this.PictureBox32.TabStop = false;
            // 
            // lblTIFFToPDFMerge
            // 
            this.lblTIFFToPDFMerge.Anchor = ((AnchorStyles)(AnchorStyles.Left | AnchorStyles.Right));
            this.lblTIFFToPDFMerge.BackColor = System.Drawing.Color.Silver;
            this.lblTIFFToPDFMerge.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblTIFFToPDFMerge.ForeColor = System.Drawing.Color.White;
            this.lblTIFFToPDFMerge.Location = new System.Drawing.Point(0, 145);
            this.lblTIFFToPDFMerge.Name = "lblTIFFToPDFMerge";
            this.lblTIFFToPDFMerge.Size = new System.Drawing.Size(417, 16);
            this.lblTIFFToPDFMerge.TabIndex = 6;
            this.lblTIFFToPDFMerge.Text = "Combine All to One PDF in";
            this.lblTIFFToPDFMerge.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // optMultipleOnePDFEmailAttachmentTIFF
            // 
            this.optMultipleOnePDFEmailAttachmentTIFF.Location = new System.Drawing.Point(28, 211);
            this.optMultipleOnePDFEmailAttachmentTIFF.Name = "optMultipleOnePDFEmailAttachmentTIFF";
            this.optMultipleOnePDFEmailAttachmentTIFF.Size = new System.Drawing.Size(181, 17);
            this.optMultipleOnePDFEmailAttachmentTIFF.TabIndex = 10;
            this.optMultipleOnePDFEmailAttachmentTIFF.TabStop = true;
            this.optMultipleOnePDFEmailAttachmentTIFF.Text = "Email";
            this.optMultipleOnePDFEmailAttachmentTIFF.UseVisualStyleBackColor = true;
            // 
            // tbOnePDFNameTIFF
            // 
            this.tbOnePDFNameTIFF.Location = new System.Drawing.Point(216, 163);
            this.tbOnePDFNameTIFF.Name = "tbOnePDFNameTIFF";
            this.tbOnePDFNameTIFF.Size = new System.Drawing.Size(197, 20);
            this.tbOnePDFNameTIFF.TabIndex = 8;
            // 
            // lblTIFFToPDFSeparate
            // 
            this.lblTIFFToPDFSeparate.Anchor = ((AnchorStyles)(AnchorStyles.Left | AnchorStyles.Right));
            this.lblTIFFToPDFSeparate.BackColor = System.Drawing.Color.Silver;
            this.lblTIFFToPDFSeparate.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblTIFFToPDFSeparate.ForeColor = System.Drawing.Color.White;
            this.lblTIFFToPDFSeparate.Location = new System.Drawing.Point(0, 32);
            this.lblTIFFToPDFSeparate.Name = "lblTIFFToPDFSeparate";
            this.lblTIFFToPDFSeparate.Size = new System.Drawing.Size(417, 16);
            this.lblTIFFToPDFSeparate.TabIndex = 1;
            this.lblTIFFToPDFSeparate.Text = "Save to Separate PDFs in";
            this.lblTIFFToPDFSeparate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblTIFF
            // 
            this.lblTIFF.AutoEllipsis = true;
            this.lblTIFF.Font = new System.Drawing.Font("Tahoma", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblTIFF.ForeColor = System.Drawing.Color.Gray;
            this.lblTIFF.Location = new System.Drawing.Point(4, 2);
            this.lblTIFF.Name = "lblTIFF";
            this.lblTIFF.Size = new System.Drawing.Size(409, 22);
            this.lblTIFF.TabIndex = 0;
            this.lblTIFF.Text = "MultiPage TIFF to PDF";
            this.lblTIFF.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // optMultipleOnePDFCustomFolderTIFF
            // 
            this.optMultipleOnePDFCustomFolderTIFF.Location = new System.Drawing.Point(28, 234);
            this.optMultipleOnePDFCustomFolderTIFF.Name = "optMultipleOnePDFCustomFolderTIFF";
            this.optMultipleOnePDFCustomFolderTIFF.Size = new System.Drawing.Size(181, 17);
            this.optMultipleOnePDFCustomFolderTIFF.TabIndex = 11;
            this.optMultipleOnePDFCustomFolderTIFF.TabStop = true;
            this.optMultipleOnePDFCustomFolderTIFF.Text = "Custom Folder...";
            this.optMultipleOnePDFCustomFolderTIFF.UseVisualStyleBackColor = true;
            // 
            // optMultipleSeparateEmailAttachmentTIFF
            // 
            this.optMultipleSeparateEmailAttachmentTIFF.Location = new System.Drawing.Point(28, 97);
            this.optMultipleSeparateEmailAttachmentTIFF.Name = "optMultipleSeparateEmailAttachmentTIFF";
            this.optMultipleSeparateEmailAttachmentTIFF.Size = new System.Drawing.Size(279, 17);
            this.optMultipleSeparateEmailAttachmentTIFF.TabIndex = 4;
            this.optMultipleSeparateEmailAttachmentTIFF.TabStop = true;
            this.optMultipleSeparateEmailAttachmentTIFF.Text = "Email";
            this.optMultipleSeparateEmailAttachmentTIFF.UseVisualStyleBackColor = true;
            // 
            // optMultipleSeparatePDFSameFolderTIFF
            // 
            this.optMultipleSeparatePDFSameFolderTIFF.Location = new System.Drawing.Point(28, 51);
            this.optMultipleSeparatePDFSameFolderTIFF.Name = "optMultipleSeparatePDFSameFolderTIFF";
            this.optMultipleSeparatePDFSameFolderTIFF.Size = new System.Drawing.Size(279, 17);
            this.optMultipleSeparatePDFSameFolderTIFF.TabIndex = 2;
            this.optMultipleSeparatePDFSameFolderTIFF.TabStop = true;
            this.optMultipleSeparatePDFSameFolderTIFF.Text = "Source Folder";
            this.optMultipleSeparatePDFSameFolderTIFF.UseVisualStyleBackColor = true;
            // 
            // optMultipleOnePDFXSubfolderTIFF
            // 
            this.optMultipleOnePDFXSubfolderTIFF.AutoEllipsis = true;
            this.optMultipleOnePDFXSubfolderTIFF.Location = new System.Drawing.Point(28, 188);
            this.optMultipleOnePDFXSubfolderTIFF.Name = "optMultipleOnePDFXSubfolderTIFF";
            this.optMultipleOnePDFXSubfolderTIFF.Size = new System.Drawing.Size(181, 17);
            this.optMultipleOnePDFXSubfolderTIFF.TabIndex = 9;
            this.optMultipleOnePDFXSubfolderTIFF.TabStop = true;
            this.optMultipleOnePDFXSubfolderTIFF.Text = "'X' Subfolder";
            this.optMultipleOnePDFXSubfolderTIFF.UseVisualStyleBackColor = true;
            // 
            // optMultipleSeparateXSubFolderTIFF
            // 
            this.optMultipleSeparateXSubFolderTIFF.AutoEllipsis = true;
            this.optMultipleSeparateXSubFolderTIFF.Location = new System.Drawing.Point(28, 74);
            this.optMultipleSeparateXSubFolderTIFF.Name = "optMultipleSeparateXSubFolderTIFF";
            this.optMultipleSeparateXSubFolderTIFF.Size = new System.Drawing.Size(279, 17);
            this.optMultipleSeparateXSubFolderTIFF.TabIndex = 3;
            this.optMultipleSeparateXSubFolderTIFF.TabStop = true;
            this.optMultipleSeparateXSubFolderTIFF.Text = "'X' Sub-Folder";
            this.optMultipleSeparateXSubFolderTIFF.UseVisualStyleBackColor = true;
            // 
            // optMultipleSeparateCustomFolderTIFF
            // 
            this.optMultipleSeparateCustomFolderTIFF.Location = new System.Drawing.Point(28, 120);
            this.optMultipleSeparateCustomFolderTIFF.Name = "optMultipleSeparateCustomFolderTIFF";
            this.optMultipleSeparateCustomFolderTIFF.Size = new System.Drawing.Size(279, 17);
            this.optMultipleSeparateCustomFolderTIFF.TabIndex = 5;
            this.optMultipleSeparateCustomFolderTIFF.TabStop = true;
            this.optMultipleSeparateCustomFolderTIFF.Text = "Custom Folder...";
            this.optMultipleSeparateCustomFolderTIFF.UseVisualStyleBackColor = true;
            // 
            // optMultipleOnePDFSameFolderTIFF
            // 
            this.optMultipleOnePDFSameFolderTIFF.Location = new System.Drawing.Point(28, 164);
            this.optMultipleOnePDFSameFolderTIFF.Name = "optMultipleOnePDFSameFolderTIFF";
            this.optMultipleOnePDFSameFolderTIFF.Size = new System.Drawing.Size(171, 17);
            this.optMultipleOnePDFSameFolderTIFF.TabIndex = 7;
            this.optMultipleOnePDFSameFolderTIFF.TabStop = true;
            this.optMultipleOnePDFSameFolderTIFF.Text = "Source Folder";
            this.optMultipleOnePDFSameFolderTIFF.UseVisualStyleBackColor = true;
            // 
            // PictureBox11
            // 
            this.PictureBox11.Image = (System.Drawing.Image)resources.GetObject("PictureBox11.Image");
            this.PictureBox11.Location = new System.Drawing.Point(323, 110);
            this.PictureBox11.Name = "PictureBox11";
            this.PictureBox11.Size = new System.Drawing.Size(90, 32);
            this.PictureBox11.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox11.TabIndex = 39;
            this.PictureBox11.TabStop = false;
            // 
            // PictureBox12
            // 
            this.PictureBox12.Image = (System.Drawing.Image)resources.GetObject("PictureBox12.Image");
            this.PictureBox12.Location = new System.Drawing.Point(323, 225);
            this.PictureBox12.Name = "PictureBox12";
            this.PictureBox12.Size = new System.Drawing.Size(90, 32);
            this.PictureBox12.SizeMode = PictureBoxSizeMode.AutoSize;
            this.PictureBox12.TabIndex = 40;
            this.PictureBox12.TabStop = false;
            // 
            // tlpMain
            // 
            this.tlpMain.ColumnCount = 3;
            this.tlpMain.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 420F));
            this.tlpMain.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 5F));
            this.tlpMain.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100F));
            this.tlpMain.Controls.Add(this.st, 0, 1);
            this.tlpMain.Controls.Add(this.tlpFiles, 2, 0);
            this.tlpMain.Controls.Add(this.tlpLeft, 0, 0);
            this.tlpMain.Controls.Add(this.lblDivider, 1, 0);
            this.tlpMain.Dock = DockStyle.Fill;
            this.tlpMain.Location = new System.Drawing.Point(0, 0);
            this.tlpMain.Name = "tlpMain";
            this.tlpMain.RowCount = 2;
            this.tlpMain.RowStyles.Add(new RowStyle(SizeType.Percent, 100F));
            this.tlpMain.RowStyles.Add(new RowStyle(SizeType.Absolute, 20F));
            this.tlpMain.Size = new System.Drawing.Size(836, 507);
            this.tlpMain.TabIndex = 0;
            // 
            // st
            // 
            this.tlpMain.SetColumnSpan(this.st, 3);
            this.st.Dock = DockStyle.Fill;
            this.st.Items.AddRange(new ToolStripItem[]{
            this.tsQueue,
            this.tsPasswordApplied,
            this.tsWatermarkApplied,
            this.tsPage,
            this.tsProgress});
            this.st.Location = new System.Drawing.Point(0, 487);
            this.st.Name = "st";
            this.st.Size = new System.Drawing.Size(836, 20);
            this.st.TabIndex = 3;
            this.st.Text = "StatusStrip1";
            // 
            // tsQueue
            // 
            this.tsQueue.BorderSides = ToolStripStatusLabelBorderSides.Right;
            this.tsQueue.BorderStyle = Border3DStyle.Sunken;
            this.tsQueue.ForeColor = System.Drawing.Color.Gray;
            this.tsQueue.Name = "tsQueue";
            this.tsQueue.Size = new System.Drawing.Size(115, 15);
            this.tsQueue.Text = "X Files in the Queue";
            // 
            // tsPasswordApplied
            // 
            this.tsPasswordApplied.BorderSides = ToolStripStatusLabelBorderSides.Right;
            this.tsPasswordApplied.BorderStyle = Border3DStyle.SunkenInner;
            this.tsPasswordApplied.ForeColor = System.Drawing.Color.Gray;
            this.tsPasswordApplied.Name = "tsPasswordApplied";
            this.tsPasswordApplied.Size = new System.Drawing.Size(99, 15);
            this.tsPasswordApplied.Text = "No Password Set";
            // 
            // tsWatermarkApplied
            // 
            this.tsWatermarkApplied.BorderSides = ToolStripStatusLabelBorderSides.Right;
            this.tsWatermarkApplied.BorderStyle = Border3DStyle.SunkenInner;
            this.tsWatermarkApplied.ForeColor = System.Drawing.Color.Gray;
            this.tsWatermarkApplied.Name = "tsWatermarkApplied";
            this.tsWatermarkApplied.Size = new System.Drawing.Size(107, 15);
            this.tsWatermarkApplied.Text = "No Watermark Set";
            // 
            // tsPage
            // 
            this.tsPage.BorderStyle = Border3DStyle.SunkenInner;
            this.tsPage.ForeColor = System.Drawing.Color.Gray;
            this.tsPage.Name = "tsPage";
            this.tsPage.Size = new System.Drawing.Size(63, 15);
            this.tsPage.Text = "A4 Portrait";
            // 
            // tsProgress
            // 
            this.tsProgress.AutoSize = false;
            this.tsProgress.Name = "tsProgress";
            this.tsProgress.Size = new System.Drawing.Size(400, 14);
            this.tsProgress.Visible = false;
            // 
            // tlpFiles
            // 
            this.tlpFiles.ColumnCount = 2;
            this.tlpFiles.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 30F));
            this.tlpFiles.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100F));
            this.tlpFiles.Controls.Add(this.tlpHeader, 0, 0);
            this.tlpFiles.Controls.Add(this.PanelTB, 0, 1);
            this.tlpFiles.Controls.Add(this.lvFiles, 1, 1);
            this.tlpFiles.Dock = DockStyle.Fill;
            this.tlpFiles.Location = new System.Drawing.Point(425, 0);
            this.tlpFiles.Margin = new Padding(0);
            this.tlpFiles.Name = "tlpFiles";
            this.tlpFiles.RowCount = 2;
            this.tlpFiles.RowStyles.Add(new RowStyle(SizeType.Absolute, 24F));
            this.tlpFiles.RowStyles.Add(new RowStyle(SizeType.Percent, 100F));
            this.tlpFiles.Size = new System.Drawing.Size(411, 487);
            this.tlpFiles.TabIndex = 2;
            // 
            // tlpHeader
            // 
            this.tlpHeader.ColumnCount = 2;
            this.tlpFiles.SetColumnSpan(this.tlpHeader, 2);
            this.tlpHeader.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 50F));
            this.tlpHeader.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 50F));
            this.tlpHeader.Controls.Add(this.lblFiles, 0, 0);
            this.tlpHeader.Controls.Add(this.lblIssue, 1, 0);
            this.tlpHeader.Dock = DockStyle.Fill;
            this.tlpHeader.Location = new System.Drawing.Point(0, 0);
            this.tlpHeader.Margin = new Padding(0);
            this.tlpHeader.Name = "tlpHeader";
            this.tlpHeader.RowCount = 1;
            this.tlpHeader.RowStyles.Add(new RowStyle(SizeType.Percent, 100F));
            this.tlpHeader.RowStyles.Add(new RowStyle(SizeType.Absolute, 24F));
            this.tlpHeader.Size = new System.Drawing.Size(411, 24);
            this.tlpHeader.TabIndex = 0;
            // 
            // lblIssue
            // 
            this.lblIssue.Dock = DockStyle.Fill;
            this.lblIssue.ForeColor = System.Drawing.Color.FromArgb(192, 0, 0);
            this.lblIssue.Location = new System.Drawing.Point(205, 0);
            this.lblIssue.Margin = new Padding(0);
            this.lblIssue.Name = "lblIssue";
            this.lblIssue.Size = new System.Drawing.Size(206, 24);
            this.lblIssue.TabIndex = 1;
            this.lblIssue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // PanelTB
            // 
            this.PanelTB.Controls.Add(this.cbAdd);
            this.PanelTB.Controls.Add(this.cbUp);
            this.PanelTB.Controls.Add(this.cbRemove);
            this.PanelTB.Controls.Add(this.cbDown);
            this.PanelTB.Dock = DockStyle.Right;
            this.PanelTB.Location = new System.Drawing.Point(0, 24);
            this.PanelTB.Margin = new Padding(0);
            this.PanelTB.Name = "PanelTB";
            this.PanelTB.Size = new System.Drawing.Size(30, 463);
            this.PanelTB.TabIndex = 1;
            // 
            // cbAdd
            // 
            this.cbAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cbAdd.ImageKey = "add";
            this.cbAdd.ImageList = this.il16;
            this.cbAdd.Location = new System.Drawing.Point(0, 3);
            this.cbAdd.Name = "cbAdd";
            this.cbAdd.Size = new System.Drawing.Size(28, 28);
            this.cbAdd.TabIndex = 0;
            this.cbAdd.TextImageRelation = TextImageRelation.ImageBeforeText;
            this.cbAdd.UseVisualStyleBackColor = true;
            // 
            // cbUp
            // 
            this.cbUp.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cbUp.ImageKey = "up";
            this.cbUp.ImageList = this.il16;
            this.cbUp.Location = new System.Drawing.Point(0, 76);
            this.cbUp.Name = "cbUp";
            this.cbUp.Size = new System.Drawing.Size(28, 28);
            this.cbUp.TabIndex = 2;
            this.cbUp.TextImageRelation = TextImageRelation.ImageBeforeText;
            this.cbUp.UseVisualStyleBackColor = true;
            // 
            // cbRemove
            // 
            this.cbRemove.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cbRemove.ImageKey = "remove";
            this.cbRemove.ImageList = this.il16;
            this.cbRemove.Location = new System.Drawing.Point(0, 35);
            this.cbRemove.Name = "cbRemove";
            this.cbRemove.Size = new System.Drawing.Size(28, 28);
            this.cbRemove.TabIndex = 1;
            this.cbRemove.TextImageRelation = TextImageRelation.ImageBeforeText;
            this.cbRemove.UseVisualStyleBackColor = true;
            // 
            // cbDown
            // 
            this.cbDown.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cbDown.ImageKey = "down";
            this.cbDown.ImageList = this.il16;
            this.cbDown.Location = new System.Drawing.Point(0, 109);
            this.cbDown.Name = "cbDown";
            this.cbDown.Size = new System.Drawing.Size(28, 28);
            this.cbDown.TabIndex = 3;
            this.cbDown.TextImageRelation = TextImageRelation.ImageBeforeText;
            this.cbDown.UseVisualStyleBackColor = true;
            // 
            // tlpLeft
            // 
            this.tlpLeft.ColumnCount = 1;
            this.tlpLeft.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100F));
            this.tlpLeft.Controls.Add(this.tlpContinue, 0, 2);
            this.tlpLeft.Controls.Add(this.panelPDF, 0, 0);
            this.tlpLeft.Controls.Add(this.lblWarningMultiple, 0, 3);
            this.tlpLeft.Controls.Add(this.tlpOptions, 0, 1);
            this.tlpLeft.Dock = DockStyle.Fill;
            this.tlpLeft.Location = new System.Drawing.Point(0, 0);
            this.tlpLeft.Margin = new Padding(0);
            this.tlpLeft.Name = "tlpLeft";
            this.tlpLeft.RowCount = 4;
            this.tlpLeft.RowStyles.Add(new RowStyle(SizeType.Absolute, 260F));
            this.tlpLeft.RowStyles.Add(new RowStyle(SizeType.Absolute, 50F));
            this.tlpLeft.RowStyles.Add(new RowStyle(SizeType.Absolute, 90F));
            this.tlpLeft.RowStyles.Add(new RowStyle(SizeType.Percent, 100F));
            this.tlpLeft.Size = new System.Drawing.Size(420, 487);
            this.tlpLeft.TabIndex = 0;
            // 
            // tlpContinue
            // 
            this.tlpContinue.ColumnCount = 2;
            this.tlpContinue.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 50F));
            this.tlpContinue.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 50F));
            this.tlpContinue.Controls.Add(this.lblOkDivider, 0, 0);
            this.tlpContinue.Controls.Add(this.panelControls, 1, 1);
            this.tlpContinue.Controls.Add(this.panelSettings, 0, 1);
            this.tlpContinue.Dock = DockStyle.Fill;
            this.tlpContinue.Location = new System.Drawing.Point(0, 310);
            this.tlpContinue.Margin = new Padding(0);
            this.tlpContinue.Name = "tlpContinue";
            this.tlpContinue.RowCount = 2;
            this.tlpContinue.RowStyles.Add(new RowStyle(SizeType.Absolute, 4F));
            this.tlpContinue.RowStyles.Add(new RowStyle(SizeType.Percent, 100F));
            this.tlpContinue.Size = new System.Drawing.Size(420, 90);
            this.tlpContinue.TabIndex = 2;
            // 
            // lblOkDivider
            // 
            this.lblOkDivider.BorderStyle = BorderStyle.Fixed3D;
            this.tlpContinue.SetColumnSpan(this.lblOkDivider, 2);
            this.lblOkDivider.Dock = DockStyle.Top;
            this.lblOkDivider.Location = new System.Drawing.Point(0, 0);
            this.lblOkDivider.Margin = new Padding(0);
            this.lblOkDivider.Name = "lblOkDivider";
            this.lblOkDivider.Size = new System.Drawing.Size(420, 1);
            this.lblOkDivider.TabIndex = 0;
            // 
            // panelControls
            // 
            this.panelControls.Controls.Add(this.chkNewUpdate);
            this.panelControls.Controls.Add(this.cmdSave);            
            this.panelControls.Controls.Add(this.chkShowOutput);
            this.panelControls.Controls.Add(this.cmdExit);
            this.panelControls.Dock = DockStyle.Right;
            this.panelControls.Location = new System.Drawing.Point(210, 4);
            this.panelControls.Margin = new Padding(0);
            this.panelControls.Name = "panelControls";
            this.panelControls.Size = new System.Drawing.Size(210, 86);
            this.panelControls.TabIndex = 2;
            // 
            // chkNewUpdate
            // 
            this.chkNewUpdate.Location = new System.Drawing.Point(0, 65);
            this.chkNewUpdate.Name = "chkNewUpdate";
            this.chkNewUpdate.Size = new System.Drawing.Size(202, 20);
            this.chkNewUpdate.TabIndex = 3;
            this.chkNewUpdate.TabStop = true;
            this.chkNewUpdate.Text = "Check for New Update";
            this.chkNewUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // cmdSave
            // 
            this.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cmdSave.ImageKey = "Continue";
            this.cmdSave.ImageList = this.il16;
            this.cmdSave.Location = new System.Drawing.Point(1, 2);
            this.cmdSave.Name = "cmdSave";
            this.cmdSave.Size = new System.Drawing.Size(112, 28);
            this.cmdSave.TabIndex = 0;
            this.cmdSave.Text = "Continue";
            this.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.cmdSave.UseVisualStyleBackColor = true;
            // 
            // panelSettings
            // 
            this.panelSettings.Controls.Add(this.lblPurchase);
            this.panelSettings.Controls.Add(this.lblHelp);
            this.panelSettings.Controls.Add(this.cmdLicense);
            this.panelSettings.Controls.Add(this.cmdAbout);
            this.panelSettings.Controls.Add(this.lblFAQs);
            this.panelSettings.Controls.Add(this.lblHomePage);
            this.panelSettings.Controls.Add(this.cmdSettings);
            this.panelSettings.Dock = DockStyle.Fill;
            this.panelSettings.Location = new System.Drawing.Point(0, 4);
            this.panelSettings.Margin = new Padding(0);
            this.panelSettings.Name = "panelSettings";
            this.panelSettings.Size = new System.Drawing.Size(210, 86);
            this.panelSettings.TabIndex = 1;
            // 
            // lblPurchase
            // 
            this.lblPurchase.Location = new System.Drawing.Point(134, 65);
            this.lblPurchase.Name = "lblPurchase";
            this.lblPurchase.Size = new System.Drawing.Size(68, 20);
            this.lblPurchase.TabIndex = 6;
            this.lblPurchase.TabStop = true;
            this.lblPurchase.Text = "Purchase";
            this.lblPurchase.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblHelp
            // 
            this.lblHelp.Location = new System.Drawing.Point(134, 45);
            this.lblHelp.Name = "lblHelp";
            this.lblHelp.Size = new System.Drawing.Size(48, 20);
            this.lblHelp.TabIndex = 4;
            this.lblHelp.TabStop = true;
            this.lblHelp.Text = "Help";
            this.lblHelp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // cmdLicense
            // 
            this.cmdLicense.ImageKey = "key";
            this.cmdLicense.ImageList = this.il16;
            this.cmdLicense.Location = new System.Drawing.Point(5, 58);
            this.cmdLicense.Name = "cmdLicense";
            this.cmdLicense.Size = new System.Drawing.Size(111, 26);
            this.cmdLicense.TabIndex = 5;
            this.cmdLicense.Text = "License...";
            this.cmdLicense.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cmdLicense.TextImageRelation = TextImageRelation.ImageBeforeText;
            this.cmdLicense.UseVisualStyleBackColor = true;
            // 
            // cmdAbout
            // 
            this.cmdAbout.Location = new System.Drawing.Point(5, 30);
            this.cmdAbout.Name = "cmdAbout";
            this.cmdAbout.Size = new System.Drawing.Size(111, 26);
            this.cmdAbout.TabIndex = 3;
            this.cmdAbout.Text = "About";
            this.cmdAbout.UseVisualStyleBackColor = true;
            // 
            // lblFAQs
            // 
            this.lblFAQs.Location = new System.Drawing.Point(134, 25);
            this.lblFAQs.Name = "lblFAQs";
            this.lblFAQs.Size = new System.Drawing.Size(48, 20);
            this.lblFAQs.TabIndex = 2;
            this.lblFAQs.TabStop = true;
            this.lblFAQs.Text = "FAQs";
            this.lblFAQs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblHomePage
            // 
            this.lblHomePage.Location = new System.Drawing.Point(134, 5);
            this.lblHomePage.Name = "lblHomePage";
            this.lblHomePage.Size = new System.Drawing.Size(68, 20);
            this.lblHomePage.TabIndex = 1;
            this.lblHomePage.TabStop = true;
            this.lblHomePage.Text = "HomePage";
            this.lblHomePage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // cmdSettings
            // 
            this.cmdSettings.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cmdSettings.ImageKey = "settings";
            this.cmdSettings.ImageList = this.il16;
            this.cmdSettings.Location = new System.Drawing.Point(5, 2);
            this.cmdSettings.Name = "cmdSettings";
            this.cmdSettings.Size = new System.Drawing.Size(112, 26);
            this.cmdSettings.TabIndex = 0;
            this.cmdSettings.Text = "Settings...";
            this.cmdSettings.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.cmdSettings.UseVisualStyleBackColor = true;
            // 
            // panelPDF
            // 
            this.panelPDF.Controls.Add(this.panelMultipleFiles);
            this.panelPDF.Controls.Add(this.panelSingleFile);
            this.panelPDF.Controls.Add(this.panelZip);
            this.panelPDF.Controls.Add(this.panelTIFF);
            this.panelPDF.Dock = DockStyle.Fill;
            this.panelPDF.Location = new System.Drawing.Point(0, 0);
            this.panelPDF.Margin = new Padding(0);
            this.panelPDF.Name = "panelPDF";
            this.panelPDF.Size = new System.Drawing.Size(420, 260);
            this.panelPDF.TabIndex = 0;
            // 
            // tlpOptions
            // 
            this.tlpOptions.ColumnCount = 4;
            this.tlpOptions.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 134F));
            this.tlpOptions.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 134F));
            this.tlpOptions.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 145F));
            this.tlpOptions.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100F));
            this.tlpOptions.Controls.Add(this.llRemoveWatermark, 1, 1);
            this.tlpOptions.Controls.Add(this.cmdSecurity, 0, 0);
            this.tlpOptions.Controls.Add(this.llRemoveSecurity, 0, 1);
            this.tlpOptions.Controls.Add(this.cmdWatermark, 1, 0);
            this.tlpOptions.Dock = DockStyle.Fill;
            this.tlpOptions.Location = new System.Drawing.Point(0, 260);
            this.tlpOptions.Margin = new Padding(0);
            this.tlpOptions.Name = "tlpOptions";
            this.tlpOptions.RowCount = 2;
            this.tlpOptions.RowStyles.Add(new RowStyle(SizeType.Absolute, 34F));
            this.tlpOptions.RowStyles.Add(new RowStyle(SizeType.Absolute, 24F));
            this.tlpOptions.Size = new System.Drawing.Size(420, 50);
            this.tlpOptions.TabIndex = 1;
            // 
            // llRemoveWatermark
            // 
            this.llRemoveWatermark.Dock = DockStyle.Top;
            this.llRemoveWatermark.Location = new System.Drawing.Point(137, 34);
            this.llRemoveWatermark.Name = "llRemoveWatermark";
            this.llRemoveWatermark.Size = new System.Drawing.Size(128, 20);
            this.llRemoveWatermark.TabIndex = 3;
            this.llRemoveWatermark.TabStop = true;
            this.llRemoveWatermark.Text = "Remove";
            this.llRemoveWatermark.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // cmdSecurity
            // 
            this.cmdSecurity.Dock = DockStyle.Fill;
            this.cmdSecurity.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cmdSecurity.ImageKey = "password";
            this.cmdSecurity.ImageList = this.il16;
            this.cmdSecurity.Location = new System.Drawing.Point(3, 3);
            this.cmdSecurity.Name = "cmdSecurity";
            this.cmdSecurity.Size = new System.Drawing.Size(128, 28);
            this.cmdSecurity.TabIndex = 0;
            this.cmdSecurity.Text = "Security...";
            this.cmdSecurity.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.cmdSecurity.UseVisualStyleBackColor = true;
            // 
            // llRemoveSecurity
            // 
            this.llRemoveSecurity.Dock = DockStyle.Top;
            this.llRemoveSecurity.Location = new System.Drawing.Point(3, 34);
            this.llRemoveSecurity.Name = "llRemoveSecurity";
            this.llRemoveSecurity.Size = new System.Drawing.Size(128, 20);
            this.llRemoveSecurity.TabIndex = 2;
            this.llRemoveSecurity.TabStop = true;
            this.llRemoveSecurity.Text = "Remove";
            this.llRemoveSecurity.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // cmdWatermark
            // 
            this.cmdWatermark.Dock = DockStyle.Fill;
            this.cmdWatermark.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cmdWatermark.ImageKey = "Watermark";
            this.cmdWatermark.ImageList = this.il16;
            this.cmdWatermark.Location = new System.Drawing.Point(137, 3);
            this.cmdWatermark.Name = "cmdWatermark";
            this.cmdWatermark.Size = new System.Drawing.Size(128, 28);
            this.cmdWatermark.TabIndex = 1;
            this.cmdWatermark.Text = "Watermark...";
            this.cmdWatermark.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.cmdWatermark.UseVisualStyleBackColor = true;
            // 
            // frmShellOptions
            // 
            this.AcceptButton = this.cmdSave;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.cmdExit;
            this.ClientSize = new System.Drawing.Size(836, 507);
            this.Controls.Add(this.tlpMain);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmShellOptions";
            this.SizeGripStyle = SizeGripStyle.Show;
            this.StartPosition = FormStartPosition.CenterScreen;
            this.Text = "LorsaRix PDF Converter";
            this.panelSingleFile.ResumeLayout(false);
            this.panelSingleFile.PerformLayout();
            ((ISupportInitialize)this.PictureBox5).EndInit();
            ((ISupportInitialize)this.PictureBox4).EndInit();
            ((ISupportInitialize)this.PictureBox3).EndInit();
            ((ISupportInitialize)this.PictureBox2).EndInit();
            ((ISupportInitialize)this.PictureBox1).EndInit();
            ((ISupportInitialize)this.PictureBox8).EndInit();
            this.panelMultipleFiles.ResumeLayout(false);
            this.panelMultipleFiles.PerformLayout();
            ((ISupportInitialize)this.PictureBox20).EndInit();
            ((ISupportInitialize)this.PictureBox19).EndInit();
            ((ISupportInitialize)this.PictureBox18).EndInit();
            ((ISupportInitialize)this.PictureBox17).EndInit();
            ((ISupportInitialize)this.PictureBox16).EndInit();
            ((ISupportInitialize)this.PictureBox15).EndInit();
            ((ISupportInitialize)this.PictureBox14).EndInit();
            ((ISupportInitialize)this.PictureBox13).EndInit();
            ((ISupportInitialize)this.PictureBox7).EndInit();
            ((ISupportInitialize)this.PictureBox6).EndInit();
            this.panelZip.ResumeLayout(false);
            this.panelZip.PerformLayout();
            ((ISupportInitialize)this.PictureBox25).EndInit();
            ((ISupportInitialize)this.PictureBox26).EndInit();
            ((ISupportInitialize)this.PictureBox27).EndInit();
            ((ISupportInitialize)this.PictureBox28).EndInit();
            ((ISupportInitialize)this.PictureBox24).EndInit();
            ((ISupportInitialize)this.PictureBox23).EndInit();
            ((ISupportInitialize)this.PictureBox22).EndInit();
            ((ISupportInitialize)this.PictureBox21).EndInit();
            ((ISupportInitialize)this.PictureBox10).EndInit();
            ((ISupportInitialize)this.PictureBox9).EndInit();
            this.panelTIFF.ResumeLayout(false);
            this.panelTIFF.PerformLayout();
            ((ISupportInitialize)this.PictureBox33).EndInit();
            ((ISupportInitialize)this.PictureBox34).EndInit();
            ((ISupportInitialize)this.PictureBox35).EndInit();
            ((ISupportInitialize)this.PictureBox36).EndInit();
            ((ISupportInitialize)this.PictureBox29).EndInit();
            ((ISupportInitialize)this.PictureBox30).EndInit();
            ((ISupportInitialize)this.PictureBox31).EndInit();
            ((ISupportInitialize)this.PictureBox32).EndInit();
            ((ISupportInitialize)this.PictureBox11).EndInit();
            ((ISupportInitialize)this.PictureBox12).EndInit();
            this.tlpMain.ResumeLayout(false);
            this.tlpMain.PerformLayout();
            this.st.ResumeLayout(false);
            this.st.PerformLayout();
            this.tlpFiles.ResumeLayout(false);
            this.tlpHeader.ResumeLayout(false);
            this.PanelTB.ResumeLayout(false);
            this.tlpLeft.ResumeLayout(false);
            this.tlpContinue.ResumeLayout(false);
            this.panelControls.ResumeLayout(false);
            this.panelSettings.ResumeLayout(false);
            this.panelPDF.ResumeLayout(false);
            this.tlpOptions.ResumeLayout(false);
            base.ResumeLayout(false);
        }
    }
}
