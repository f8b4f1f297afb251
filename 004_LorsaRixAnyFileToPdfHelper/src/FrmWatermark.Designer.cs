using System.Data;
using System;
using System.Drawing;
using System.IO;
using System.Diagnostics;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.AnyFileToPdfHelper
{
	[DesignerGenerated()]
	public partial class frmWatermark : System.Windows.Forms.Form
	{
	

		[DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try	{
				if (disposing && components != null) {
					components.Dispose();
				}
			}
			finally {
				base.Dispose(disposing);
			}
		}

		//Required by the Windows Form Designer
		private System.ComponentModel.IContainer components;

		//NOTE: The following procedure is required by the Windows Form Designer
		//It can be modified using the Windows Form Designer.  
		//Do not modify it using the code editor.
		[DebuggerStepThrough()]
		private void InitializeComponent()
		{
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmWatermark));
            this.optText = new System.Windows.Forms.RadioButton();
            this.optImage = new System.Windows.Forms.RadioButton();
            this.cmdExit = new System.Windows.Forms.Button();
            this.cmdSave = new System.Windows.Forms.Button();
            this.Label3 = new System.Windows.Forms.Label();
            this.tbImagePath = new System.Windows.Forms.TextBox();
            this.cbChooseImageFile = new System.Windows.Forms.Button();
            this.il16 = new System.Windows.Forms.ImageList(this.components);
            this.cboFonts = new System.Windows.Forms.ComboBox();
            this.Label1 = new System.Windows.Forms.Label();
            this.Label2 = new System.Windows.Forms.Label();
            this.cboSize = new System.Windows.Forms.ComboBox();
            this.Label4 = new System.Windows.Forms.Label();
            this.Panel3 = new System.Windows.Forms.Panel();
            this.cboAngle = new System.Windows.Forms.ComboBox();
            this.optCustom = new System.Windows.Forms.RadioButton();
            this.opt45 = new System.Windows.Forms.RadioButton();
            this.optNoRotation = new System.Windows.Forms.RadioButton();
            this.opt45Minus = new System.Windows.Forms.RadioButton();
            this.tbOpacity = new System.Windows.Forms.TrackBar();
            this.cboOpacity = new System.Windows.Forms.ComboBox();
            this.Label5 = new System.Windows.Forms.Label();
            this.Label6 = new System.Windows.Forms.Label();
            this.tbTexts = new System.Windows.Forms.TextBox();
            this.OFD = new System.Windows.Forms.OpenFileDialog();
            this.pb1 = new System.Windows.Forms.PictureBox();
            this.lblOpenPasswordInfo = new System.Windows.Forms.Label();
            this.Label7 = new System.Windows.Forms.Label();
            this.optBLACK = new System.Windows.Forms.RadioButton();
            this.tlpColor = new System.Windows.Forms.TableLayoutPanel();
            this.optYELLOW = new System.Windows.Forms.RadioButton();
            this.optWHITE = new System.Windows.Forms.RadioButton();
            this.optRED = new System.Windows.Forms.RadioButton();
            this.optPINK = new System.Windows.Forms.RadioButton();
            this.optORANGE = new System.Windows.Forms.RadioButton();
            this.optMAGENTA = new System.Windows.Forms.RadioButton();
            this.optLIGHT_GRAY = new System.Windows.Forms.RadioButton();
            this.optGREEN = new System.Windows.Forms.RadioButton();
            this.optGRAY = new System.Windows.Forms.RadioButton();
            this.optDARK_GRAY = new System.Windows.Forms.RadioButton();
            this.optCYAN = new System.Windows.Forms.RadioButton();
            this.optBLUE = new System.Windows.Forms.RadioButton();
            this.chkBold = new System.Windows.Forms.CheckBox();
            this.chkItalics = new System.Windows.Forms.CheckBox();
            this.panelText = new System.Windows.Forms.Panel();
            this.Label10 = new System.Windows.Forms.Label();
            this.TextBox1 = new System.Windows.Forms.TextBox();
            this.panelImage = new System.Windows.Forms.Panel();
            this.logo = new System.Windows.Forms.PictureBox();
            this.tbOpacityImage = new System.Windows.Forms.TrackBar();
            this.cboOpacityImage = new System.Windows.Forms.ComboBox();
            this.Label9 = new System.Windows.Forms.Label();
            this.lblWarning = new System.Windows.Forms.Label();
            this.PanelCurrentTemplate = new System.Windows.Forms.Panel();
            this.tbTemplateName = new System.Windows.Forms.TextBox();
            this.Label8 = new System.Windows.Forms.Label();
            this.lblSecurity = new System.Windows.Forms.Label();
            this.Panel3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.tbOpacity)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.pb1)).BeginInit();
            this.tlpColor.SuspendLayout();
            this.panelText.SuspendLayout();
            this.panelImage.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.logo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.tbOpacityImage)).BeginInit();
            this.PanelCurrentTemplate.SuspendLayout();
            this.SuspendLayout();
            // 
            // optText
            // 
            this.optText.AutoSize = true;
            this.optText.Location = new System.Drawing.Point(31, 180);
            this.optText.Name = "optText";
            this.optText.Size = new System.Drawing.Size(115, 17);
            this.optText.TabIndex = 5;
            this.optText.TabStop = true;
            this.optText.Text = "Text as Watermark";
            this.optText.UseVisualStyleBackColor = true;
            // 
            // optImage
            // 
            this.optImage.AutoSize = true;
            this.optImage.Location = new System.Drawing.Point(31, 67);
            this.optImage.Name = "optImage";
            this.optImage.Size = new System.Drawing.Size(126, 17);
            this.optImage.TabIndex = 3;
            this.optImage.TabStop = true;
            this.optImage.Text = " Image as Watermark";
            this.optImage.UseVisualStyleBackColor = true;
            // 
            // cmdExit
            // 
            this.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdExit.Location = new System.Drawing.Point(492, 509);
            this.cmdExit.Name = "cmdExit";
            this.cmdExit.Size = new System.Drawing.Size(110, 28);
            this.cmdExit.TabIndex = 9;
            this.cmdExit.Text = "Cancel";
            this.cmdExit.UseVisualStyleBackColor = true;
            // 
            // cmdSave
            // 
            this.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cmdSave.ImageKey = "PDFsavePDF";
            this.cmdSave.Location = new System.Drawing.Point(376, 509);
            this.cmdSave.Name = "cmdSave";
            this.cmdSave.Size = new System.Drawing.Size(110, 28);
            this.cmdSave.TabIndex = 8;
            this.cmdSave.Text = "Confirm";
            this.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.cmdSave.UseVisualStyleBackColor = true;
            // 
            // Label3
            // 
            this.Label3.Location = new System.Drawing.Point(12, 6);
            this.Label3.Name = "Label3";
            this.Label3.Size = new System.Drawing.Size(139, 13);
            this.Label3.TabIndex = 0;
            this.Label3.Text = "File Name:";
            this.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // tbImagePath
            // 
            this.tbImagePath.Location = new System.Drawing.Point(157, 3);
            this.tbImagePath.Name = "tbImagePath";
            this.tbImagePath.ReadOnly = true;
            this.tbImagePath.Size = new System.Drawing.Size(342, 20);
            this.tbImagePath.TabIndex = 1;
            // 
            // cbChooseImageFile
            // 
            this.cbChooseImageFile.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cbChooseImageFile.ImageKey = "image";
            this.cbChooseImageFile.ImageList = this.il16;
            this.cbChooseImageFile.Location = new System.Drawing.Point(500, 0);
            this.cbChooseImageFile.Name = "cbChooseImageFile";
            this.cbChooseImageFile.Size = new System.Drawing.Size(26, 24);
            this.cbChooseImageFile.TabIndex = 2;
            this.cbChooseImageFile.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.cbChooseImageFile.UseVisualStyleBackColor = true;
            // 
            // il16
            // 
            this.il16.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("il16.ImageStream")));
            this.il16.TransparentColor = System.Drawing.Color.Transparent;
            this.il16.Images.SetKeyName(0, "save");
            this.il16.Images.SetKeyName(1, "new");
            this.il16.Images.SetKeyName(2, "delete");
            this.il16.Images.SetKeyName(3, "image");
            // 
            // cboFonts
            // 
            this.cboFonts.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboFonts.FormattingEnabled = true;
            this.cboFonts.Location = new System.Drawing.Point(157, 142);
            this.cboFonts.Name = "cboFonts";
            this.cboFonts.Size = new System.Drawing.Size(205, 21);
            this.cboFonts.TabIndex = 4;
            // 
            // Label1
            // 
            this.Label1.Location = new System.Drawing.Point(2, 145);
            this.Label1.Name = "Label1";
            this.Label1.Size = new System.Drawing.Size(147, 13);
            this.Label1.TabIndex = 3;
            this.Label1.Text = "Font:";
            this.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // Label2
            // 
            this.Label2.Location = new System.Drawing.Point(459, 145);
            this.Label2.Name = "Label2";
            this.Label2.Size = new System.Drawing.Size(67, 13);
            this.Label2.TabIndex = 7;
            this.Label2.Text = "Size:";
            this.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // cboSize
            // 
            this.cboSize.BackColor = System.Drawing.SystemColors.Window;
            this.cboSize.FormattingEnabled = true;
            this.cboSize.Location = new System.Drawing.Point(532, 142);
            this.cboSize.MaxLength = 3;
            this.cboSize.Name = "cboSize";
            this.cboSize.Size = new System.Drawing.Size(68, 21);
            this.cboSize.TabIndex = 8;
            // 
            // Label4
            // 
            this.Label4.Location = new System.Drawing.Point(2, 214);
            this.Label4.Name = "Label4";
            this.Label4.Size = new System.Drawing.Size(147, 13);
            this.Label4.TabIndex = 11;
            this.Label4.Text = "Rotation:";
            this.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // Panel3
            // 
            this.Panel3.Controls.Add(this.cboAngle);
            this.Panel3.Controls.Add(this.optCustom);
            this.Panel3.Controls.Add(this.opt45);
            this.Panel3.Controls.Add(this.optNoRotation);
            this.Panel3.Controls.Add(this.opt45Minus);
            this.Panel3.Location = new System.Drawing.Point(155, 207);
            this.Panel3.Name = "Panel3";
            this.Panel3.Size = new System.Drawing.Size(445, 25);
            this.Panel3.TabIndex = 12;
            this.Panel3.TabStop = true;
            // 
            // cboAngle
            // 
            this.cboAngle.FormattingEnabled = true;
            this.cboAngle.Location = new System.Drawing.Point(377, 2);
            this.cboAngle.MaxLength = 3;
            this.cboAngle.Name = "cboAngle";
            this.cboAngle.Size = new System.Drawing.Size(68, 21);
            this.cboAngle.TabIndex = 4;
            // 
            // optCustom
            // 
            this.optCustom.AutoSize = true;
            this.optCustom.Location = new System.Drawing.Point(307, 3);
            this.optCustom.Name = "optCustom";
            this.optCustom.Size = new System.Drawing.Size(60, 17);
            this.optCustom.TabIndex = 3;
            this.optCustom.TabStop = true;
            this.optCustom.Text = "Custom";
            this.optCustom.UseVisualStyleBackColor = true;
            // 
            // opt45
            // 
            this.opt45.AutoSize = true;
            this.opt45.Location = new System.Drawing.Point(210, 3);
            this.opt45.Name = "opt45";
            this.opt45.Size = new System.Drawing.Size(37, 17);
            this.opt45.TabIndex = 2;
            this.opt45.TabStop = true;
            this.opt45.Text = "45";
            this.opt45.UseVisualStyleBackColor = true;
            // 
            // optNoRotation
            // 
            this.optNoRotation.AutoSize = true;
            this.optNoRotation.Location = new System.Drawing.Point(108, 3);
            this.optNoRotation.Name = "optNoRotation";
            this.optNoRotation.Size = new System.Drawing.Size(51, 17);
            this.optNoRotation.TabIndex = 1;
            this.optNoRotation.TabStop = true;
            this.optNoRotation.Text = "None";
            this.optNoRotation.UseVisualStyleBackColor = true;
            // 
            // opt45Minus
            // 
            this.opt45Minus.AutoSize = true;
            this.opt45Minus.Location = new System.Drawing.Point(5, 3);
            this.opt45Minus.Name = "opt45Minus";
            this.opt45Minus.Size = new System.Drawing.Size(40, 17);
            this.opt45Minus.TabIndex = 0;
            this.opt45Minus.TabStop = true;
            this.opt45Minus.Text = "-45";
            this.opt45Minus.UseVisualStyleBackColor = true;
            // 
            // tbOpacity
            // 
            this.tbOpacity.AutoSize = false;
            this.tbOpacity.LargeChange = 4;
            this.tbOpacity.Location = new System.Drawing.Point(149, 246);
            this.tbOpacity.Maximum = 99;
            this.tbOpacity.Name = "tbOpacity";
            this.tbOpacity.Size = new System.Drawing.Size(175, 35);
            this.tbOpacity.TabIndex = 14;
            this.tbOpacity.TickStyle = System.Windows.Forms.TickStyle.None;
            // 
            // cboOpacity
            // 
            this.cboOpacity.FormattingEnabled = true;
            this.cboOpacity.Location = new System.Drawing.Point(330, 246);
            this.cboOpacity.MaxLength = 2;
            this.cboOpacity.Name = "cboOpacity";
            this.cboOpacity.Size = new System.Drawing.Size(54, 21);
            this.cboOpacity.TabIndex = 15;
            // 
            // Label5
            // 
            this.Label5.Location = new System.Drawing.Point(2, 249);
            this.Label5.Name = "Label5";
            this.Label5.Size = new System.Drawing.Size(147, 13);
            this.Label5.TabIndex = 13;
            this.Label5.Text = "Opacity:";
            this.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // Label6
            // 
            this.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.Label6.Location = new System.Drawing.Point(-9, 485);
            this.Label6.Name = "Label6";
            this.Label6.Size = new System.Drawing.Size(650, 2);
            this.Label6.TabIndex = 7;
            // 
            // tbTexts
            // 
            this.tbTexts.AcceptsReturn = true;
            this.tbTexts.Location = new System.Drawing.Point(158, 7);
            this.tbTexts.Multiline = true;
            this.tbTexts.Name = "tbTexts";
            this.tbTexts.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.tbTexts.Size = new System.Drawing.Size(283, 129);
            this.tbTexts.TabIndex = 1;
            // 
            // OFD
            // 
            this.OFD.FileName = "OpenFileDialog1";
            // 
            // pb1
            // 
            this.pb1.Image = ((System.Drawing.Image)(resources.GetObject("pb1.Image")));
            this.pb1.Location = new System.Drawing.Point(139, 23);
            this.pb1.Name = "pb1";
            this.pb1.Size = new System.Drawing.Size(16, 16);
            this.pb1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
            this.pb1.TabIndex = 61;
            this.pb1.TabStop = false;
            // 
            // lblOpenPasswordInfo
            // 
            this.lblOpenPasswordInfo.Location = new System.Drawing.Point(157, 26);
            this.lblOpenPasswordInfo.Name = "lblOpenPasswordInfo";
            this.lblOpenPasswordInfo.Size = new System.Drawing.Size(352, 13);
            this.lblOpenPasswordInfo.TabIndex = 3;
            this.lblOpenPasswordInfo.Text = "Watermark image will be aligned in the center of each page";
            this.lblOpenPasswordInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label7
            // 
            this.Label7.Location = new System.Drawing.Point(2, 172);
            this.Label7.Name = "Label7";
            this.Label7.Size = new System.Drawing.Size(147, 13);
            this.Label7.TabIndex = 9;
            this.Label7.Text = "Fore Color:";
            this.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // optBLACK
            // 
            this.optBLACK.Appearance = System.Windows.Forms.Appearance.Button;
            this.optBLACK.BackColor = System.Drawing.Color.Black;
            this.optBLACK.Location = new System.Drawing.Point(1, 2);
            this.optBLACK.Margin = new System.Windows.Forms.Padding(1, 2, 0, 0);
            this.optBLACK.Name = "optBLACK";
            this.optBLACK.Size = new System.Drawing.Size(28, 24);
            this.optBLACK.TabIndex = 0;
            this.optBLACK.TabStop = true;
            this.optBLACK.UseVisualStyleBackColor = false;
            // 
            // tlpColor
            // 
            this.tlpColor.ColumnCount = 14;
            this.tlpColor.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30F));
            this.tlpColor.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30F));
            this.tlpColor.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30F));
            this.tlpColor.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30F));
            this.tlpColor.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30F));
            this.tlpColor.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30F));
            this.tlpColor.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30F));
            this.tlpColor.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30F));
            this.tlpColor.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30F));
            this.tlpColor.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30F));
            this.tlpColor.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30F));
            this.tlpColor.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30F));
            this.tlpColor.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30F));
            this.tlpColor.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tlpColor.Controls.Add(this.optYELLOW, 12, 0);
            this.tlpColor.Controls.Add(this.optWHITE, 11, 0);
            this.tlpColor.Controls.Add(this.optRED, 10, 0);
            this.tlpColor.Controls.Add(this.optPINK, 9, 0);
            this.tlpColor.Controls.Add(this.optORANGE, 8, 0);
            this.tlpColor.Controls.Add(this.optMAGENTA, 7, 0);
            this.tlpColor.Controls.Add(this.optLIGHT_GRAY, 6, 0);
            this.tlpColor.Controls.Add(this.optGREEN, 5, 0);
            this.tlpColor.Controls.Add(this.optGRAY, 4, 0);
            this.tlpColor.Controls.Add(this.optDARK_GRAY, 3, 0);
            this.tlpColor.Controls.Add(this.optCYAN, 2, 0);
            this.tlpColor.Controls.Add(this.optBLUE, 1, 0);
            this.tlpColor.Controls.Add(this.optBLACK, 0, 0);
            this.tlpColor.Location = new System.Drawing.Point(155, 169);
            this.tlpColor.Name = "tlpColor";
            this.tlpColor.RowCount = 1;
            this.tlpColor.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tlpColor.Size = new System.Drawing.Size(390, 28);
            this.tlpColor.TabIndex = 10;
            this.tlpColor.TabStop = true;
            // 
            // optYELLOW
            // 
            this.optYELLOW.Appearance = System.Windows.Forms.Appearance.Button;
            this.optYELLOW.BackColor = System.Drawing.Color.Yellow;
            this.optYELLOW.Location = new System.Drawing.Point(361, 2);
            this.optYELLOW.Margin = new System.Windows.Forms.Padding(1, 2, 0, 0);
            this.optYELLOW.Name = "optYELLOW";
            this.optYELLOW.Size = new System.Drawing.Size(28, 24);
            this.optYELLOW.TabIndex = 12;
            this.optYELLOW.TabStop = true;
            this.optYELLOW.UseVisualStyleBackColor = false;
            // 
            // optWHITE
            // 
            this.optWHITE.Appearance = System.Windows.Forms.Appearance.Button;
            this.optWHITE.BackColor = System.Drawing.Color.White;
            this.optWHITE.Location = new System.Drawing.Point(331, 2);
            this.optWHITE.Margin = new System.Windows.Forms.Padding(1, 2, 0, 0);
            this.optWHITE.Name = "optWHITE";
            this.optWHITE.Size = new System.Drawing.Size(28, 24);
            this.optWHITE.TabIndex = 11;
            this.optWHITE.TabStop = true;
            this.optWHITE.UseVisualStyleBackColor = false;
            // 
            // optRED
            // 
            this.optRED.Appearance = System.Windows.Forms.Appearance.Button;
            this.optRED.BackColor = System.Drawing.Color.Red;
            this.optRED.Location = new System.Drawing.Point(301, 2);
            this.optRED.Margin = new System.Windows.Forms.Padding(1, 2, 0, 0);
            this.optRED.Name = "optRED";
            this.optRED.Size = new System.Drawing.Size(28, 24);
            this.optRED.TabIndex = 10;
            this.optRED.TabStop = true;
            this.optRED.UseVisualStyleBackColor = false;
            // 
            // optPINK
            // 
            this.optPINK.Appearance = System.Windows.Forms.Appearance.Button;
            this.optPINK.BackColor = System.Drawing.Color.Pink;
            this.optPINK.Location = new System.Drawing.Point(271, 2);
            this.optPINK.Margin = new System.Windows.Forms.Padding(1, 2, 0, 0);
            this.optPINK.Name = "optPINK";
            this.optPINK.Size = new System.Drawing.Size(28, 24);
            this.optPINK.TabIndex = 9;
            this.optPINK.TabStop = true;
            this.optPINK.UseVisualStyleBackColor = false;
            // 
            // optORANGE
            // 
            this.optORANGE.Appearance = System.Windows.Forms.Appearance.Button;
            this.optORANGE.BackColor = System.Drawing.Color.Orange;
            this.optORANGE.Location = new System.Drawing.Point(241, 2);
            this.optORANGE.Margin = new System.Windows.Forms.Padding(1, 2, 0, 0);
            this.optORANGE.Name = "optORANGE";
            this.optORANGE.Size = new System.Drawing.Size(28, 24);
            this.optORANGE.TabIndex = 8;
            this.optORANGE.TabStop = true;
            this.optORANGE.UseVisualStyleBackColor = false;
            // 
            // optMAGENTA
            // 
            this.optMAGENTA.Appearance = System.Windows.Forms.Appearance.Button;
            this.optMAGENTA.BackColor = System.Drawing.Color.Magenta;
            this.optMAGENTA.Location = new System.Drawing.Point(211, 2);
            this.optMAGENTA.Margin = new System.Windows.Forms.Padding(1, 2, 0, 0);
            this.optMAGENTA.Name = "optMAGENTA";
            this.optMAGENTA.Size = new System.Drawing.Size(28, 24);
            this.optMAGENTA.TabIndex = 7;
            this.optMAGENTA.TabStop = true;
            this.optMAGENTA.UseVisualStyleBackColor = false;
            // 
            // optLIGHT_GRAY
            // 
            this.optLIGHT_GRAY.Appearance = System.Windows.Forms.Appearance.Button;
            this.optLIGHT_GRAY.BackColor = System.Drawing.Color.LightGray;
            this.optLIGHT_GRAY.Location = new System.Drawing.Point(181, 2);
            this.optLIGHT_GRAY.Margin = new System.Windows.Forms.Padding(1, 2, 0, 0);
            this.optLIGHT_GRAY.Name = "optLIGHT_GRAY";
            this.optLIGHT_GRAY.Size = new System.Drawing.Size(28, 24);
            this.optLIGHT_GRAY.TabIndex = 6;
            this.optLIGHT_GRAY.TabStop = true;
            this.optLIGHT_GRAY.UseVisualStyleBackColor = false;
            // 
            // optGREEN
            // 
            this.optGREEN.Appearance = System.Windows.Forms.Appearance.Button;
            this.optGREEN.BackColor = System.Drawing.Color.Green;
            this.optGREEN.Location = new System.Drawing.Point(151, 2);
            this.optGREEN.Margin = new System.Windows.Forms.Padding(1, 2, 0, 0);
            this.optGREEN.Name = "optGREEN";
            this.optGREEN.Size = new System.Drawing.Size(28, 24);
            this.optGREEN.TabIndex = 5;
            this.optGREEN.TabStop = true;
            this.optGREEN.UseVisualStyleBackColor = false;
            // 
            // optGRAY
            // 
            this.optGRAY.Appearance = System.Windows.Forms.Appearance.Button;
            this.optGRAY.BackColor = System.Drawing.Color.Gray;
            this.optGRAY.Location = new System.Drawing.Point(121, 2);
            this.optGRAY.Margin = new System.Windows.Forms.Padding(1, 2, 0, 0);
            this.optGRAY.Name = "optGRAY";
            this.optGRAY.Size = new System.Drawing.Size(28, 24);
            this.optGRAY.TabIndex = 4;
            this.optGRAY.TabStop = true;
            this.optGRAY.UseVisualStyleBackColor = false;
            // 
            // optDARK_GRAY
            // 
            this.optDARK_GRAY.Appearance = System.Windows.Forms.Appearance.Button;
            this.optDARK_GRAY.BackColor = System.Drawing.Color.DarkGray;
            this.optDARK_GRAY.Location = new System.Drawing.Point(91, 2);
            this.optDARK_GRAY.Margin = new System.Windows.Forms.Padding(1, 2, 0, 0);
            this.optDARK_GRAY.Name = "optDARK_GRAY";
            this.optDARK_GRAY.Size = new System.Drawing.Size(28, 24);
            this.optDARK_GRAY.TabIndex = 3;
            this.optDARK_GRAY.TabStop = true;
            this.optDARK_GRAY.UseVisualStyleBackColor = false;
            // 
            // optCYAN
            // 
            this.optCYAN.Appearance = System.Windows.Forms.Appearance.Button;
            this.optCYAN.BackColor = System.Drawing.Color.Cyan;
            this.optCYAN.Location = new System.Drawing.Point(61, 2);
            this.optCYAN.Margin = new System.Windows.Forms.Padding(1, 2, 0, 0);
            this.optCYAN.Name = "optCYAN";
            this.optCYAN.Size = new System.Drawing.Size(28, 24);
            this.optCYAN.TabIndex = 2;
            this.optCYAN.TabStop = true;
            this.optCYAN.UseVisualStyleBackColor = false;
            // 
            // optBLUE
            // 
            this.optBLUE.Appearance = System.Windows.Forms.Appearance.Button;
            this.optBLUE.BackColor = System.Drawing.Color.Blue;
            this.optBLUE.Location = new System.Drawing.Point(31, 2);
            this.optBLUE.Margin = new System.Windows.Forms.Padding(1, 2, 0, 0);
            this.optBLUE.Name = "optBLUE";
            this.optBLUE.Size = new System.Drawing.Size(28, 24);
            this.optBLUE.TabIndex = 1;
            this.optBLUE.TabStop = true;
            this.optBLUE.UseVisualStyleBackColor = false;
            // 
            // chkBold
            // 
            this.chkBold.Appearance = System.Windows.Forms.Appearance.Button;
            this.chkBold.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, 0);
            this.chkBold.Location = new System.Drawing.Point(365, 141);
            this.chkBold.Name = "chkBold";
            this.chkBold.Size = new System.Drawing.Size(28, 24);
            this.chkBold.TabIndex = 5;
            this.chkBold.Text = "B";
            this.chkBold.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.chkBold.UseVisualStyleBackColor = true;
            // 
            // chkItalics
            // 
            this.chkItalics.Appearance = System.Windows.Forms.Appearance.Button;
            this.chkItalics.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, 0);
            this.chkItalics.Location = new System.Drawing.Point(395, 141);
            this.chkItalics.Name = "chkItalics";
            this.chkItalics.Size = new System.Drawing.Size(28, 24);
            this.chkItalics.TabIndex = 6;
            this.chkItalics.Text = "I";
            this.chkItalics.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.chkItalics.UseVisualStyleBackColor = true;
            // 
            // panelText
            // 
            this.panelText.Controls.Add(this.Label10);
            this.panelText.Controls.Add(this.TextBox1);
            this.panelText.Controls.Add(this.tbTexts);
            this.panelText.Controls.Add(this.chkItalics);
            this.panelText.Controls.Add(this.cboFonts);
            this.panelText.Controls.Add(this.chkBold);
            this.panelText.Controls.Add(this.Label1);
            this.panelText.Controls.Add(this.tlpColor);
            this.panelText.Controls.Add(this.Label2);
            this.panelText.Controls.Add(this.Label7);
            this.panelText.Controls.Add(this.cboSize);
            this.panelText.Controls.Add(this.Label4);
            this.panelText.Controls.Add(this.Panel3);
            this.panelText.Controls.Add(this.tbOpacity);
            this.panelText.Controls.Add(this.cboOpacity);
            this.panelText.Controls.Add(this.Label5);
            this.panelText.Location = new System.Drawing.Point(-2, 197);
            this.panelText.Name = "panelText";
            this.panelText.Size = new System.Drawing.Size(607, 285);
            this.panelText.TabIndex = 6;
            this.panelText.TabStop = true;
            // 
            // Label10
            // 
            this.Label10.Location = new System.Drawing.Point(447, 0);
            this.Label10.Name = "Label10";
            this.Label10.Size = new System.Drawing.Size(157, 13);
            this.Label10.TabIndex = 0;
            this.Label10.Text = "Placeholder Variables";
            this.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // TextBox1
            // 
            this.TextBox1.BackColor = System.Drawing.SystemColors.ButtonFace;
            this.TextBox1.Font = new System.Drawing.Font("Microsoft Sans Serif", 7.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, 0);
            this.TextBox1.Location = new System.Drawing.Point(447, 16);
            this.TextBox1.Multiline = true;
            this.TextBox1.Name = "TextBox1";
            this.TextBox1.ReadOnly = true;
            this.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.TextBox1.Size = new System.Drawing.Size(160, 120);
            this.TextBox1.TabIndex = 2;
            this.TextBox1.Text = resources.GetString("TextBox1.Text");
            // 
            // panelImage
            // 
            this.panelImage.Controls.Add(this.logo);
            this.panelImage.Controls.Add(this.tbOpacityImage);
            this.panelImage.Controls.Add(this.cboOpacityImage);
            this.panelImage.Controls.Add(this.Label9);
            this.panelImage.Controls.Add(this.tbImagePath);
            this.panelImage.Controls.Add(this.Label3);
            this.panelImage.Controls.Add(this.pb1);
            this.panelImage.Controls.Add(this.cbChooseImageFile);
            this.panelImage.Controls.Add(this.lblOpenPasswordInfo);
            this.panelImage.Location = new System.Drawing.Point(-2, 90);
            this.panelImage.Name = "panelImage";
            this.panelImage.Size = new System.Drawing.Size(619, 84);
            this.panelImage.TabIndex = 4;
            this.panelImage.TabStop = true;
            // 
            // logo
            // 
            this.logo.Location = new System.Drawing.Point(527, 0);
            this.logo.Name = "logo";
            this.logo.Size = new System.Drawing.Size(89, 81);
            this.logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.logo.TabIndex = 65;
            this.logo.TabStop = false;
            // 
            // tbOpacityImage
            // 
            this.tbOpacityImage.AutoSize = false;
            this.tbOpacityImage.LargeChange = 4;
            this.tbOpacityImage.Location = new System.Drawing.Point(155, 49);
            this.tbOpacityImage.Maximum = 99;
            this.tbOpacityImage.Name = "tbOpacityImage";
            this.tbOpacityImage.Size = new System.Drawing.Size(175, 35);
            this.tbOpacityImage.TabIndex = 5;
            this.tbOpacityImage.TickStyle = System.Windows.Forms.TickStyle.None;
            // 
            // cboOpacityImage
            // 
            this.cboOpacityImage.FormattingEnabled = true;
            this.cboOpacityImage.Location = new System.Drawing.Point(336, 49);
            this.cboOpacityImage.MaxLength = 2;
            this.cboOpacityImage.Name = "cboOpacityImage";
            this.cboOpacityImage.Size = new System.Drawing.Size(54, 21);
            this.cboOpacityImage.TabIndex = 6;
            // 
            // Label9
            // 
            this.Label9.Location = new System.Drawing.Point(8, 52);
            this.Label9.Name = "Label9";
            this.Label9.Size = new System.Drawing.Size(147, 13);
            this.Label9.TabIndex = 4;
            this.Label9.Text = "Opacity:";
            this.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // lblWarning
            // 
            this.lblWarning.ForeColor = System.Drawing.Color.Green;
            this.lblWarning.Location = new System.Drawing.Point(160, 64);
            this.lblWarning.Name = "lblWarning";
            this.lblWarning.Size = new System.Drawing.Size(442, 13);
            this.lblWarning.TabIndex = 2;
            this.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // PanelCurrentTemplate
            // 
            this.PanelCurrentTemplate.Controls.Add(this.tbTemplateName);
            this.PanelCurrentTemplate.Controls.Add(this.Label8);
            this.PanelCurrentTemplate.Location = new System.Drawing.Point(5, 34);
            this.PanelCurrentTemplate.Name = "PanelCurrentTemplate";
            this.PanelCurrentTemplate.Size = new System.Drawing.Size(612, 27);
            this.PanelCurrentTemplate.TabIndex = 1;
            this.PanelCurrentTemplate.TabStop = true;
            // 
            // tbTemplateName
            // 
            this.tbTemplateName.BackColor = System.Drawing.SystemColors.Window;
            this.tbTemplateName.Location = new System.Drawing.Point(152, 4);
            this.tbTemplateName.Name = "tbTemplateName";
            this.tbTemplateName.Size = new System.Drawing.Size(340, 20);
            this.tbTemplateName.TabIndex = 1;
            // 
            // Label8
            // 
            this.Label8.Location = new System.Drawing.Point(3, 2);
            this.Label8.Name = "Label8";
            this.Label8.Size = new System.Drawing.Size(140, 20);
            this.Label8.TabIndex = 0;
            this.Label8.Text = "Profile Name:";
            this.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // lblSecurity
            // 
            this.lblSecurity.AutoEllipsis = true;
            this.lblSecurity.Font = new System.Drawing.Font("Tahoma", 13F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, 0);
            this.lblSecurity.ForeColor = System.Drawing.Color.Gray;
            this.lblSecurity.Location = new System.Drawing.Point(1, 0);
            this.lblSecurity.Name = "lblSecurity";
            this.lblSecurity.Size = new System.Drawing.Size(590, 22);
            this.lblSecurity.TabIndex = 0;
            this.lblSecurity.Text = "Add Watermark";
            // 
            // frmWatermark
            // 
            this.AcceptButton = this.cmdSave;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.cmdExit;
            this.ClientSize = new System.Drawing.Size(618, 555);
            this.Controls.Add(this.lblSecurity);
            this.Controls.Add(this.PanelCurrentTemplate);
            this.Controls.Add(this.lblWarning);
            this.Controls.Add(this.panelImage);
            this.Controls.Add(this.panelText);
            this.Controls.Add(this.Label6);
            this.Controls.Add(this.cmdExit);
            this.Controls.Add(this.cmdSave);
            this.Controls.Add(this.optText);
            this.Controls.Add(this.optImage);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmWatermark";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "PDF Watermark";
            this.Panel3.ResumeLayout(false);
            this.Panel3.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.tbOpacity)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.pb1)).EndInit();
            this.tlpColor.ResumeLayout(false);
            this.panelText.ResumeLayout(false);
            this.panelText.PerformLayout();
            this.panelImage.ResumeLayout(false);
            this.panelImage.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.logo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.tbOpacityImage)).EndInit();
            this.PanelCurrentTemplate.ResumeLayout(false);
            this.PanelCurrentTemplate.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
		}
		[AccessedThroughProperty("optText")]
		private RadioButton _optText;
		[AccessedThroughProperty("optImage")]
		private RadioButton _optImage;
		[AccessedThroughProperty("cmdExit")]
		private Button _cmdExit;
		[AccessedThroughProperty("cmdSave")]
		private Button _cmdSave;
		internal RadioButton optText
		{
			get { return this._optText;  }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler handler = new EventHandler(this.optText_CheckedChanged);
				if (this._optText != null) {
					this._optText.CheckedChanged -= handler;
				}
				this._optText = value;
				if (this._optText != null) {
					this._optText.CheckedChanged += handler;
				}
			}
		}

		internal RadioButton optImage
		{
			get { return this._optImage;  }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler handler = new EventHandler(this.optImage_CheckedChanged);
				if (this._optImage != null) {
					this._optImage.CheckedChanged -= handler;
				}
				this._optImage = value;
				if (this._optImage != null) {
					this._optImage.CheckedChanged += handler;
				}
			}
		}

		internal Button cmdExit
		{
			get { return this._cmdExit;  }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler handler = new EventHandler(this.cmdExit_Click);
				if (this._cmdExit != null) {
					this._cmdExit.Click -= handler;
				}
				this._cmdExit = value;
				if (this._cmdExit != null) {
					this._cmdExit.Click += handler;
				}
			}
		}

		internal Button cmdSave
		{
			get { return this._cmdSave;  }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler handler = new EventHandler(this.cmdSave_Click);
				if (this._cmdSave != null) {
					this._cmdSave.Click -= handler;
				}
				this._cmdSave = value;
				if (this._cmdSave != null) {
					this._cmdSave.Click += handler;
				}
			}
		}

		[AccessedThroughProperty("Label3")]
		private Label _Label3;
		[AccessedThroughProperty("tbImagePath")]
		private TextBox _tbImagePath;
		[AccessedThroughProperty("cbChooseImageFile")]
		private Button _cbChooseImageFile;
		[AccessedThroughProperty("cboFonts")]
		private ComboBox _cboFonts;
		[AccessedThroughProperty("Label1")]
		private Label _Label1;
		[AccessedThroughProperty("Label2")]
		private Label _Label2;
		[AccessedThroughProperty("cboSize")]
		private ComboBox _cboSize;
		[AccessedThroughProperty("Label4")]
		private Label _Label4;
		[AccessedThroughProperty("Panel3")]
		private Panel _Panel3;
		[AccessedThroughProperty("cboAngle")]
		private ComboBox _cboAngle;
		[AccessedThroughProperty("optCustom")]
		private RadioButton _optCustom;
		[AccessedThroughProperty("opt45")]
		private RadioButton _opt45;
		[AccessedThroughProperty("optNoRotation")]
		private RadioButton _optNoRotation;
		[AccessedThroughProperty("opt45Minus")]
		private RadioButton _opt45Minus;
		[AccessedThroughProperty("tbOpacity")]
		private TrackBar _tbOpacity;
		[AccessedThroughProperty("cboOpacity")]
		private ComboBox _cboOpacity;
		[AccessedThroughProperty("Label5")]
		private Label _Label5;
		[AccessedThroughProperty("Label6")]
		private Label _Label6;
		[AccessedThroughProperty("tbTexts")]
		private TextBox _tbTexts;
		[AccessedThroughProperty("OFD")]
		private OpenFileDialog _OFD;
		[AccessedThroughProperty("pb1")]
		private PictureBox _pb1;
		[AccessedThroughProperty("lblOpenPasswordInfo")]
		private Label _lblOpenPasswordInfo;
		[AccessedThroughProperty("il16")]
		private ImageList _il16;
		[AccessedThroughProperty("Label7")]
		private Label _Label7;
		[AccessedThroughProperty("optBLACK")]
		private RadioButton _optBLACK;
		[AccessedThroughProperty("tlpColor")]
		private TableLayoutPanel _tlpColor;
		[AccessedThroughProperty("optYELLOW")]
		private RadioButton _optYELLOW;
		[AccessedThroughProperty("optWHITE")]
		private RadioButton _optWHITE;
		[AccessedThroughProperty("optRED")]
		private RadioButton _optRED;
		[AccessedThroughProperty("optPINK")]
		private RadioButton _optPINK;
		[AccessedThroughProperty("optORANGE")]
		private RadioButton _optORANGE;
		[AccessedThroughProperty("optMAGENTA")]
		private RadioButton _optMAGENTA;
		[AccessedThroughProperty("optLIGHT_GRAY")]
		private RadioButton _optLIGHT_GRAY;
		[AccessedThroughProperty("optGREEN")]
		private RadioButton _optGREEN;
		[AccessedThroughProperty("optGRAY")]
		private RadioButton _optGRAY;
		[AccessedThroughProperty("optDARK_GRAY")]
		private RadioButton _optDARK_GRAY;
		[AccessedThroughProperty("optCYAN")]
		private RadioButton _optCYAN;
		[AccessedThroughProperty("optBLUE")]
		private RadioButton _optBLUE;
		[AccessedThroughProperty("chkBold")]
		private CheckBox _chkBold;
		[AccessedThroughProperty("chkItalics")]
		private CheckBox _chkItalics;
		[AccessedThroughProperty("panelText")]
		private Panel _panelText;
		[AccessedThroughProperty("panelImage")]
		private Panel _panelImage;
		[AccessedThroughProperty("lblWarning")]
		private Label _lblWarning;
		[AccessedThroughProperty("PanelCurrentTemplate")]
		private Panel _PanelCurrentTemplate;
		[AccessedThroughProperty("tbTemplateName")]
		private TextBox _tbTemplateName;
		[AccessedThroughProperty("Label8")]
		private Label _Label8;
		[AccessedThroughProperty("lblSecurity")]
		private Label _lblSecurity;
		[AccessedThroughProperty("tbOpacityImage")]
		private TrackBar _tbOpacityImage;
		[AccessedThroughProperty("cboOpacityImage")]
		private ComboBox _cboOpacityImage;
		internal Label Label3
		{
			get {
				return _Label3;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				_Label3 = value;
			}
		}

		internal TextBox tbImagePath
		{
			get {
				return _tbImagePath;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				_tbImagePath = value;
			}
		}

		internal Button cbChooseImageFile
		{
			get { return this._cbChooseImageFile;  }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler handler = new EventHandler(this.cbChooseImageFile_Click);
				if (this._cbChooseImageFile != null) {
					this._cbChooseImageFile.Click -= handler;
				}
				this._cbChooseImageFile = value;
				if (this._cbChooseImageFile != null) {
					this._cbChooseImageFile.Click += handler;
				}
			}
		}

		internal ComboBox cboFonts
		{
			get {
				return _cboFonts;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				_cboFonts = value;
			}
		}

		internal Label Label1
		{
			get {
				return _Label1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				_Label1 = value;
			}
		}

		internal Label Label2
		{
			get {
				return _Label2;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				_Label2 = value;
			}
		}

		internal ComboBox cboSize
		{
			get { return this._cboSize;  }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				KeyPressEventHandler handler = new KeyPressEventHandler(this.cboSize_KeyPress);
				if (this._cboSize != null) {
					this._cboSize.KeyPress -= handler;
				}
				this._cboSize = value;
				if (this._cboSize != null) {
					this._cboSize.KeyPress += handler;
				}
			}
		}

		internal Label Label4
		{
			get {
				return _Label4;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				_Label4 = value;
			}
		}

		internal Panel Panel3
		{
			get {
				return _Panel3;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				_Panel3 = value;
			}
		}

		internal ComboBox cboAngle
		{
			get { return this._cboAngle;  }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				KeyPressEventHandler handler = new KeyPressEventHandler(this.cboAngle_KeyPress);
				if (this._cboAngle != null) {
					this._cboAngle.KeyPress -= handler;
				}
				this._cboAngle = value;
				if (this._cboAngle != null) {
					this._cboAngle.KeyPress += handler;
				}
			}
		}

		internal RadioButton optCustom
		{
			get { return this._optCustom;  }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler handler = new EventHandler(this.optCustom_CheckedChanged);
				if (this._optCustom != null) {
					this._optCustom.CheckedChanged -= handler;
				}
				this._optCustom = value;
				if (this._optCustom != null) {
					this._optCustom.CheckedChanged += handler;
				}
			}
		}

		internal RadioButton opt45
		{
			get { return this._opt45;  }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler handler = new EventHandler(this.opt45_CheckedChanged);
				if (this._opt45 != null) {
					this._opt45.CheckedChanged -= handler;
				}
				this._opt45 = value;
				if (this._opt45 != null) {
					this._opt45.CheckedChanged += handler;
				}
			}
		}

		internal RadioButton optNoRotation
		{
			get { return this._optNoRotation;  }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler handler = new EventHandler(this.optNoRotation_CheckedChanged);
				if (this._optNoRotation != null) {
					this._optNoRotation.CheckedChanged -= handler;
				}
				this._optNoRotation = value;
				if (this._optNoRotation != null) {
					this._optNoRotation.CheckedChanged += handler;
				}
			}
		}

		internal RadioButton opt45Minus
		{
			get { return this._opt45Minus;  }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler handler = new EventHandler(this.opt45Minus_CheckedChanged);
				if (this._opt45Minus != null) {
					this._opt45Minus.CheckedChanged -= handler;
				}
				this._opt45Minus = value;
				if (this._opt45Minus != null) {
					this._opt45Minus.CheckedChanged += handler;
				}
			}
		}

		internal TrackBar tbOpacity
		{
			get { return this._tbOpacity;  }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler handler = new EventHandler(this.tbOpacity_ValueChanged);
				if (this._tbOpacity != null) {
					this._tbOpacity.ValueChanged -= handler;
				}
				this._tbOpacity = value;
				if (this._tbOpacity != null) {
					this._tbOpacity.ValueChanged += handler;
				}
			}
		}

		internal ComboBox cboOpacity
		{
			get { return this._cboOpacity;  }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				KeyPressEventHandler handler = new KeyPressEventHandler(this.cboOpacity_KeyPress);
				EventHandler handler9 = new EventHandler(this.cboOpacity_SelectedIndexChanged);
				if (this._cboOpacity != null) {
					this._cboOpacity.KeyPress -= handler;
					this._cboOpacity.SelectedIndexChanged -= handler9;
				}
				this._cboOpacity = value;
				if (this._cboOpacity != null) {
					this._cboOpacity.KeyPress += handler;
					this._cboOpacity.SelectedIndexChanged += handler9;
				}
			}
		}

		internal Label Label5
		{
			get {
				return _Label5;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				_Label5 = value;
			}
		}

		internal Label Label6
		{
			get {
				return _Label6;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				_Label6 = value;
			}
		}

		internal TextBox tbTexts
		{
			get {
				return _tbTexts;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				_tbTexts = value;
			}
		}

		internal OpenFileDialog OFD
		{
			get {
				return _OFD;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				_OFD = value;
			}
		}

		internal PictureBox pb1
		{
			get {
				return _pb1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				_pb1 = value;
			}
		}

		internal Label lblOpenPasswordInfo
		{
			get {
				return _lblOpenPasswordInfo;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				_lblOpenPasswordInfo = value;
			}
		}

		internal ImageList il16
		{
			get {
				return _il16;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				_il16 = value;
			}
		}

		internal Label Label7
		{
			get {
				return _Label7;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				_Label7 = value;
			}
		}

		internal RadioButton optBLACK
		{
			get { return this._optBLACK;  }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler handler = new EventHandler(this.optBLACK_CheckedChanged);
				if (this._optBLACK != null) {
					this._optBLACK.CheckedChanged -= handler;
				}
				this._optBLACK = value;
				if (this._optBLACK != null) {
					this._optBLACK.CheckedChanged += handler;
				}
			}
		}

		internal TableLayoutPanel tlpColor
		{
			get {
				return _tlpColor;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				_tlpColor = value;
			}
		}

		internal RadioButton optYELLOW
		{
			get { return this._optYELLOW;  }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler handler = new EventHandler(this.optYELLOW_CheckedChanged);
				if (this._optYELLOW != null) {
					this._optYELLOW.CheckedChanged -= handler;
				}
				this._optYELLOW = value;
				if (this._optYELLOW != null) {
					this._optYELLOW.CheckedChanged += handler;
				}
			}
		}

		internal RadioButton optWHITE
		{
			get { return this._optWHITE;  }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler handler = new EventHandler(this.optWHITE_CheckedChanged);
				if (this._optWHITE != null) {
					this._optWHITE.CheckedChanged -= handler;
				}
				this._optWHITE = value;
				if (this._optWHITE != null) {
					this._optWHITE.CheckedChanged += handler;
				}
			}
		}

		internal RadioButton optRED
		{
			get { return this._optRED;  }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler handler = new EventHandler(this.optRED_CheckedChanged);
				if (this._optRED != null) {
					this._optRED.CheckedChanged -= handler;
				}
				this._optRED = value;
				if (this._optRED != null) {
					this._optRED.CheckedChanged += handler;
				}
			}
		}

		internal RadioButton optPINK
		{
			get { return this._optPINK;  }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler handler = new EventHandler(this.optPINK_CheckedChanged);
				if (this._optPINK != null) {
					this._optPINK.CheckedChanged -= handler;
				}
				this._optPINK = value;
				if (this._optPINK != null) {
					this._optPINK.CheckedChanged += handler;
				}
			}
		}

		internal RadioButton optORANGE
		{
			get { return this._optORANGE;  }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler handler = new EventHandler(this.optORANGE_CheckedChanged);
				if (this._optORANGE != null) {
					this._optORANGE.CheckedChanged -= handler;
				}
				this._optORANGE = value;
				if (this._optORANGE != null) {
					this._optORANGE.CheckedChanged += handler;
				}
			}
		}

		internal RadioButton optMAGENTA
		{
			get { return this._optMAGENTA;  }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler handler = new EventHandler(this.optMAGENTA_CheckedChanged);
				if (this._optMAGENTA != null) {
					this._optMAGENTA.CheckedChanged -= handler;
				}
				this._optMAGENTA = value;
				if (this._optMAGENTA != null) {
					this._optMAGENTA.CheckedChanged += handler;
				}
			}
		}

		internal RadioButton optLIGHT_GRAY
		{
			get { return this._optLIGHT_GRAY;  }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler handler = new EventHandler(this.optLIGHT_GRAY_CheckedChanged);
				if (this._optLIGHT_GRAY != null) {
					this._optLIGHT_GRAY.CheckedChanged -= handler;
				}
				this._optLIGHT_GRAY = value;
				if (this._optLIGHT_GRAY != null) {
					this._optLIGHT_GRAY.CheckedChanged += handler;
				}
			}
		}

		internal RadioButton optGREEN
		{
			get { return this._optGREEN;  }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler handler = new EventHandler(this.optGREEN_CheckedChanged);
				if (this._optGREEN != null) {
					this._optGREEN.CheckedChanged -= handler;
				}
				this._optGREEN = value;
				if (this._optGREEN != null) {
					this._optGREEN.CheckedChanged += handler;
				}
			}
		}

		internal RadioButton optGRAY
		{
			get { return this._optGRAY;  }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler handler = new EventHandler(this.optGRAY_CheckedChanged);
				if (this._optGRAY != null) {
					this._optGRAY.CheckedChanged -= handler;
				}
				this._optGRAY = value;
				if (this._optGRAY != null) {
					this._optGRAY.CheckedChanged += handler;
				}
			}
		}

		internal RadioButton optDARK_GRAY
		{
			get { return this._optDARK_GRAY;  }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler handler = new EventHandler(this.optDARK_GRAY_CheckedChanged);
				if (this._optDARK_GRAY != null) {
					this._optDARK_GRAY.CheckedChanged -= handler;
				}
				this._optDARK_GRAY = value;
				if (this._optDARK_GRAY != null) {
					this._optDARK_GRAY.CheckedChanged += handler;
				}
			}
		}

		internal RadioButton optCYAN
		{
			get { return this._optCYAN;  }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler handler = new EventHandler(this.optCYAN_CheckedChanged);
				if (this._optCYAN != null) {
					this._optCYAN.CheckedChanged -= handler;
				}
				this._optCYAN = value;
				if (this._optCYAN != null) {
					this._optCYAN.CheckedChanged += handler;
				}
			}
		}

		internal RadioButton optBLUE
		{
			get { return this._optBLUE;  }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler handler = new EventHandler(this.optBLUE_CheckedChanged);
				if (this._optBLUE != null) {
					this._optBLUE.CheckedChanged -= handler;
				}
				this._optBLUE = value;
				if (this._optBLUE != null) {
					this._optBLUE.CheckedChanged += handler;
				}
			}
		}

		internal CheckBox chkBold
		{
			get {
				return _chkBold;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				_chkBold = value;
			}
		}

		internal CheckBox chkItalics
		{
			get {
				return _chkItalics;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				_chkItalics = value;
			}
		}

		internal Panel panelText
		{
			get {
				return _panelText;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				_panelText = value;
			}
		}

		internal Panel panelImage
		{
			get {
				return _panelImage;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				_panelImage = value;
			}
		}

		internal Label lblWarning
		{
			get {
				return _lblWarning;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				_lblWarning = value;
			}
		}

		internal Panel PanelCurrentTemplate
		{
			get {
				return _PanelCurrentTemplate;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				_PanelCurrentTemplate = value;
			}
		}

		internal TextBox tbTemplateName
		{
			get {
				return _tbTemplateName;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				_tbTemplateName = value;
			}
		}

		internal Label Label8
		{
			get {
				return _Label8;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				_Label8 = value;
			}
		}

		internal Label lblSecurity
		{
			get {
				return _lblSecurity;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				_lblSecurity = value;
			}
		}

		internal TrackBar tbOpacityImage
		{
			get { return this._tbOpacityImage;  }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				EventHandler handler = new EventHandler(this.tbOpacityImage_ValueChanged);
				if (this._tbOpacityImage != null) {
					this._tbOpacityImage.ValueChanged -= handler;
				}
				this._tbOpacityImage = value;
				if (this._tbOpacityImage != null) {
					this._tbOpacityImage.ValueChanged += handler;
				}
			}
		}

		internal ComboBox cboOpacityImage
		{
			get { return this._cboOpacityImage;  }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				KeyPressEventHandler handler = new KeyPressEventHandler(this.cboOpacityImage_KeyPress);
				EventHandler handler9 = new EventHandler(this.cboOpacityImage_SelectedIndexChanged);
				if (this._cboOpacityImage != null) {
					this._cboOpacityImage.KeyPress -= handler;
					this._cboOpacityImage.SelectedIndexChanged -= handler9;
				}
				this._cboOpacityImage = value;
				if (this._cboOpacityImage != null) {
					this._cboOpacityImage.KeyPress += handler;
					this._cboOpacityImage.SelectedIndexChanged += handler9;
				}
			}
		}

		[AccessedThroughProperty("Label9")]
		private Label _Label9;
		internal Label Label9
		{
			get {
				return _Label9;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				_Label9 = value;
			}
		}

		[AccessedThroughProperty("logo")]
		private PictureBox _logo;
		internal PictureBox logo
		{
			get {
				return _logo;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				_logo = value;
			}
		}

		[AccessedThroughProperty("Label10")]
		private Label _Label10;
		internal Label Label10
		{
			get {
				return _Label10;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				_Label10 = value;
			}
		}

		[AccessedThroughProperty("TextBox1")]
		private TextBox _TextBox1;
		internal TextBox TextBox1
		{
			get {
				return _TextBox1;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				_TextBox1 = value;
			}
		}

        public int intFontColor;

        public string TemplateNameToEdit;

        private mSecurityWatermark.sPDFWatermark PDFWatermark;

		public frmWatermark() : base()
		{
			this.Load += new EventHandler(this.frmWatermark_Load);
			this.intFontColor = 0;
			this.TemplateNameToEdit = "";
			this.InitializeComponent();
		}


		private void SetChosenColor()
		{
			if (this.optText.Checked) {
				if (this.intFontColor == 0) {
					this.optBLACK.Checked = true;
				}
				else if (this.intFontColor == 1) {
					this.optBLUE.Checked = true;
				}
				else if (this.intFontColor == 2) {
					this.optCYAN.Checked = true;
				}
				else if (this.intFontColor == 3) {
					this.optDARK_GRAY.Checked = true;
				}
				else if (this.intFontColor == 4) {
					this.optGRAY.Checked = true;
				}
				else if (this.intFontColor == 5) {
					this.optGREEN.Checked = true;
				}
				else if (this.intFontColor == 6) {
					this.optLIGHT_GRAY.Checked = true;
				}
				else if (this.intFontColor == 7) {
					this.optMAGENTA.Checked = true;
				}
				else if (this.intFontColor == 8) {
					this.optORANGE.Checked = true;
				}
				else if (this.intFontColor == 9) {
					this.optPINK.Checked = true;
				}
				else if (this.intFontColor == 10) {
					this.optRED.Checked = true;
				}
				else if (this.intFontColor == 11) {
					this.optWHITE.Checked = true;
				}
				else if (this.intFontColor == 12) {
					this.optYELLOW.Checked = true;
				}
				else {
					this.optBLACK.Checked = true;
				}
			}
		}

		private void tbOpacity_ValueChanged(object sender, EventArgs e)
		{
			this.cboOpacity.Text = Conversions.ToString(this.tbOpacity.Value);
		}

		private void tbOpacityImage_ValueChanged(object sender, EventArgs e)
		{
			this.cboOpacityImage.Text = Conversions.ToString(this.tbOpacityImage.Value);
		}

		private void optImage_CheckedChanged(object sender, EventArgs e)
		{
			this.panelImage.Enabled = this.optImage.Checked;
		}

		private void optText_CheckedChanged(object sender, EventArgs e)
		{
			this.panelText.Enabled = this.optText.Checked;
		}

		private void cmdExit_Click(object sender, EventArgs e)
		{
			this.DialogResult = DialogResult.Cancel;
		}

		private void opt45Minus_CheckedChanged(object sender, EventArgs e)
		{
			this.cboAngle.Text = "-45";
			this.cboAngle.Visible = !this.opt45Minus.Checked;
		}

		private void optNoRotation_CheckedChanged(object sender, EventArgs e)
		{
			this.cboAngle.Text = "0";
			this.cboAngle.Visible = !this.optNoRotation.Checked;
		}

		private void opt45_CheckedChanged(object sender, EventArgs e)
		{
			this.cboAngle.Text = "45";
			this.cboAngle.Visible = !this.opt45.Checked;
		}

		private void optCustom_CheckedChanged(object sender, EventArgs e)
		{
			this.cboAngle.Visible = this.optCustom.Checked;
		}

		private void cboSize_KeyPress(object sender, KeyPressEventArgs e)
		{
			char argChr = e.KeyChar;
			mFileHandling.AllowOnlyNumericInTextBox(ref argChr);
			e.KeyChar = argChr;
		}

		private void cboAngle_KeyPress(object sender, KeyPressEventArgs e)
		{
			char argChr = e.KeyChar;
			mFileHandling.AllowOnlyNumericAndMinusInTextBox(ref argChr);
			e.KeyChar = argChr;
		}

		private void cboOpacity_KeyPress(object sender, KeyPressEventArgs e)
		{
			char argChr = e.KeyChar;
			mFileHandling.AllowOnlyNumericInTextBox(ref argChr);
			e.KeyChar = argChr;
		}

		private void cboOpacityImage_KeyPress(object sender, KeyPressEventArgs e)
		{
			char argChr = e.KeyChar;
			mFileHandling.AllowOnlyNumericInTextBox(ref argChr);
			e.KeyChar = argChr;
		}

        private void optBLACK_CheckedChanged(object sender, EventArgs e)
		{
			if (this.optBLACK.Checked)
				this.tlpColor.BackColor = this.optBLACK.BackColor;
		}

		private void optBLUE_CheckedChanged(object sender, EventArgs e)
		{
			if (this.optBLUE.Checked)
				this.tlpColor.BackColor = this.optBLUE.BackColor;
		}

        private void optCYAN_CheckedChanged(object sender, EventArgs e)
		{
			if (this.optCYAN.Checked)
				this.tlpColor.BackColor = this.optCYAN.BackColor;
		}

		private void optDARK_GRAY_CheckedChanged(object sender, EventArgs e)
		{
			if (this.optDARK_GRAY.Checked)
				this.tlpColor.BackColor = this.optDARK_GRAY.BackColor;
		}

		private void optGRAY_CheckedChanged(object sender, EventArgs e)
		{
			if (this.optGRAY.Checked)
				this.tlpColor.BackColor = this.optGRAY.BackColor;
		}

		private void optGREEN_CheckedChanged(object sender, EventArgs e)
		{
			if (this.optGREEN.Checked)
				this.tlpColor.BackColor = this.optGREEN.BackColor;
		}

		private void optLIGHT_GRAY_CheckedChanged(object sender, EventArgs e)
		{
			if (this.optLIGHT_GRAY.Checked)
				this.tlpColor.BackColor = this.optLIGHT_GRAY.BackColor;
		}

		private void optMAGENTA_CheckedChanged(object sender, EventArgs e)
		{
			if (this.optMAGENTA.Checked)
				this.tlpColor.BackColor = this.optMAGENTA.BackColor;
		}

		private void optORANGE_CheckedChanged(object sender, EventArgs e)
		{
			if (this.optORANGE.Checked)
				this.tlpColor.BackColor = this.optORANGE.BackColor;
		}

		private void optPINK_CheckedChanged(object sender, EventArgs e)
		{
			if (this.optPINK.Checked)
				this.tlpColor.BackColor = this.optPINK.BackColor;
		}

		private void optRED_CheckedChanged(object sender, EventArgs e)
		{
			if (this.optRED.Checked)
				this.tlpColor.BackColor = this.optRED.BackColor;
		}

		private void optWHITE_CheckedChanged(object sender, EventArgs e)
		{
			if (this.optWHITE.Checked)
				this.tlpColor.BackColor = this.optWHITE.BackColor;
		}

		private void optYELLOW_CheckedChanged(object sender, EventArgs e)
		{
			if (this.optYELLOW.Checked)
				this.tlpColor.BackColor = this.optYELLOW.BackColor;
		}

		private void optNone_CheckedChanged(object sender, EventArgs e)
		{
			this.panelText.Enabled = false;
			this.panelImage.Enabled = false;
		}
	}
}
