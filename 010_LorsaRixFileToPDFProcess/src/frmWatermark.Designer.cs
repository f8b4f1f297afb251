using LorsaRix.FileToPDFHelper;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.FileToPDFProcess {
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class frmWatermark : System.Windows.Forms.Form
    {
        // Form overrides dispose to clean up the component list.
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

        // Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(frmWatermark));
            this.lblSecurity = new System.Windows.Forms.Label();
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
            this.panelImage = new System.Windows.Forms.Panel();
            this.logo = new System.Windows.Forms.PictureBox();
            this.tbOpacityImage = new System.Windows.Forms.TrackBar();
            this.cboOpacityImage = new System.Windows.Forms.ComboBox();
            this.Label9 = new System.Windows.Forms.Label();
            this.optNone = new System.Windows.Forms.RadioButton();
            this.lblTemplate = new System.Windows.Forms.Label();
            this.cboTemplates = new System.Windows.Forms.ComboBox();
            this.cbSaveTemplate = new System.Windows.Forms.Button();
            this.cbNew = new System.Windows.Forms.Button();
            this.cbRemove = new System.Windows.Forms.Button();
            this.lblWarning = new System.Windows.Forms.Label();
            this.PanelLoadTemplate = new System.Windows.Forms.Panel();
            this.PanelCurrentTemplate = new System.Windows.Forms.Panel();
            this.tbTemplateName = new System.Windows.Forms.TextBox();
            this.Label8 = new System.Windows.Forms.Label();
            this.Panel3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)this.tbOpacity).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.pb1).BeginInit();
            this.tlpColor.SuspendLayout();
            this.panelText.SuspendLayout();
            this.panelImage.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)this.logo).BeginInit();
            ((System.ComponentModel.ISupportInitialize)this.tbOpacityImage).BeginInit();
            this.PanelLoadTemplate.SuspendLayout();
            this.PanelCurrentTemplate.SuspendLayout();
            this.SuspendLayout();
            // 
            // lblSecurity
            // 
            this.lblSecurity.AutoEllipsis = true;
            this.lblSecurity.Font = new System.Drawing.Font("Tahoma", 13.0f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, Conversions.ToByte(0));
            this.lblSecurity.ForeColor = System.Drawing.Color.Gray;
            this.lblSecurity.Location = new System.Drawing.Point(12, 5);
            this.lblSecurity.Name = "lblSecurity";
            this.lblSecurity.Size = new System.Drawing.Size(590, 22);
            this.lblSecurity.TabIndex = 18;
            this.lblSecurity.Text = "Add Watermark";
            // 
            // optText
            // 
            this.optText.AutoSize = true;
            this.optText.Location = new System.Drawing.Point(28, 188);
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
            this.optImage.Location = new System.Drawing.Point(28, 91);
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
            this.cmdExit.Location = new System.Drawing.Point(485, 507);
            this.cmdExit.Name = "cmdExit";
            this.cmdExit.Size = new System.Drawing.Size(110, 28);
            this.cmdExit.TabIndex = 10;
            this.cmdExit.Text = "Cancel";
            this.cmdExit.UseVisualStyleBackColor = true;
            // 
            // cmdSave
            // 
            this.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cmdSave.ImageKey = "PDFsavePDF";
            this.cmdSave.Location = new System.Drawing.Point(369, 507);
            this.cmdSave.Name = "cmdSave";
            this.cmdSave.Size = new System.Drawing.Size(110, 28);
            this.cmdSave.TabIndex = 9;
            this.cmdSave.Text = "Confirm";
            this.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.cmdSave.UseVisualStyleBackColor = true;
            // 
            // Label3
            // 
            this.Label3.Location = new System.Drawing.Point(12, 6);
            this.Label3.Name = "Label3";
            this.Label3.Size = new System.Drawing.Size(139, 13);
            this.Label3.TabIndex = 44;
            this.Label3.Text = "File Name:";
            this.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // tbImagePath
            // 
            this.tbImagePath.Location = new System.Drawing.Point(157, 3);
            this.tbImagePath.Name = "tbImagePath";
            this.tbImagePath.ReadOnly = true;
            this.tbImagePath.Size = new System.Drawing.Size(330, 20);
            this.tbImagePath.TabIndex = 0;
            // 
            // cbChooseImageFile
            // 
            this.cbChooseImageFile.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cbChooseImageFile.ImageKey = "image";
            this.cbChooseImageFile.ImageList = this.il16;
            this.cbChooseImageFile.Location = new System.Drawing.Point(490, 1);
            this.cbChooseImageFile.Name = "cbChooseImageFile";
            this.cbChooseImageFile.Size = new System.Drawing.Size(26, 24);
            this.cbChooseImageFile.TabIndex = 1;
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
            this.cboFonts.TabIndex = 1;
            // 
            // Label1
            // 
            this.Label1.Location = new System.Drawing.Point(2, 145);
            this.Label1.Name = "Label1";
            this.Label1.Size = new System.Drawing.Size(147, 13);
            this.Label1.TabIndex = 48;
            this.Label1.Text = "Font:";
            this.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // Label2
            // 
            this.Label2.Location = new System.Drawing.Point(459, 145);
            this.Label2.Name = "Label2";
            this.Label2.Size = new System.Drawing.Size(67, 13);
            this.Label2.TabIndex = 49;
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
            this.cboSize.TabIndex = 4;
            // 
            // Label4
            // 
            this.Label4.Location = new System.Drawing.Point(2, 214);
            this.Label4.Name = "Label4";
            this.Label4.Size = new System.Drawing.Size(147, 13);
            this.Label4.TabIndex = 53;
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
            this.Panel3.TabIndex = 6;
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
            this.tbOpacity.TabIndex = 7;
            this.tbOpacity.TickStyle = System.Windows.Forms.TickStyle.None;
            // 
            // cboOpacity
            // 
            this.cboOpacity.FormattingEnabled = true;
            this.cboOpacity.Location = new System.Drawing.Point(330, 246);
            this.cboOpacity.MaxLength = 2;
            this.cboOpacity.Name = "cboOpacity";
            this.cboOpacity.Size = new System.Drawing.Size(54, 21);
            this.cboOpacity.TabIndex = 8;
            // 
            // Label5
            // 
            this.Label5.Location = new System.Drawing.Point(2, 249);
            this.Label5.Name = "Label5";
            this.Label5.Size = new System.Drawing.Size(147, 13);
            this.Label5.TabIndex = 57;
            this.Label5.Text = "Opacity:";
            this.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // Label6
            // 
            this.Label6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.Label6.Location = new System.Drawing.Point(-12, 493);
            this.Label6.Name = "Label6";
            this.Label6.Size = new System.Drawing.Size(650, 2);
            this.Label6.TabIndex = 58;
            // 
            // tbTexts
            // 
            this.tbTexts.AcceptsReturn = true;
            this.tbTexts.Location = new System.Drawing.Point(158, 7);
            this.tbTexts.Multiline = true;
            this.tbTexts.Name = "tbTexts";
            this.tbTexts.Size = new System.Drawing.Size(442, 129);
            this.tbTexts.TabIndex = 0;
            // 
            // OFD
            // 
            this.OFD.FileName = "OpenFileDialog1";
            // 
            // pb1
            // 
            this.pb1.Image = ((System.Drawing.Image)(resources.GetObject("pb1.Image")));
            this.pb1.Location = new System.Drawing.Point(164, 25);
            this.pb1.Name = "pb1";
            this.pb1.Size = new System.Drawing.Size(16, 16);
            this.pb1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
            this.pb1.TabIndex = 61;
            this.pb1.TabStop = false;
            // 
            // lblOpenPasswordInfo
            // 
            this.lblOpenPasswordInfo.Location = new System.Drawing.Point(183, 26);
            this.lblOpenPasswordInfo.Name = "lblOpenPasswordInfo";
            this.lblOpenPasswordInfo.Size = new System.Drawing.Size(296, 13);
            this.lblOpenPasswordInfo.TabIndex = 60;
            this.lblOpenPasswordInfo.Text = "Image will be aligned in the center of each page";
            this.lblOpenPasswordInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // Label7
            // 
            this.Label7.Location = new System.Drawing.Point(2, 172);
            this.Label7.Name = "Label7";
            this.Label7.Size = new System.Drawing.Size(147, 13);
            this.Label7.TabIndex = 65;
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
            this.tlpColor.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0f));
            this.tlpColor.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0f));
            this.tlpColor.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0f));
            this.tlpColor.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0f));
            this.tlpColor.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0f));
            this.tlpColor.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0f));
            this.tlpColor.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0f));
            this.tlpColor.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0f));
            this.tlpColor.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0f));
            this.tlpColor.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0f));
            this.tlpColor.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0f));
            this.tlpColor.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0f));
            this.tlpColor.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0f));
            this.tlpColor.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0f));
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
            this.tlpColor.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0f));
            this.tlpColor.Size = new System.Drawing.Size(390, 28);
            this.tlpColor.TabIndex = 5;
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
            this.chkBold.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, Conversions.ToByte(0));
            this.chkBold.Location = new System.Drawing.Point(365, 141);
            this.chkBold.Name = "chkBold";
            this.chkBold.Size = new System.Drawing.Size(28, 24);
            this.chkBold.TabIndex = 2;
            this.chkBold.Text = "B";
            this.chkBold.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.chkBold.UseVisualStyleBackColor = true;
            // 
            // chkItalics
            // 
            this.chkItalics.Appearance = System.Windows.Forms.Appearance.Button;
            this.chkItalics.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25f, System.Drawing.FontStyle.Bold | System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, Conversions.ToByte(0));
            this.chkItalics.Location = new System.Drawing.Point(395, 141);
            this.chkItalics.Name = "chkItalics";
            this.chkItalics.Size = new System.Drawing.Size(28, 24);
            this.chkItalics.TabIndex = 3;
            this.chkItalics.Text = "I";
            this.chkItalics.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.chkItalics.UseVisualStyleBackColor = true;
            // 
            // panelText
            // 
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
            this.panelText.Location = new System.Drawing.Point(-5, 205);
            this.panelText.Name = "panelText";
            this.panelText.Size = new System.Drawing.Size(607, 285);
            this.panelText.TabIndex = 6;
            this.panelText.TabStop = true;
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
            this.panelImage.Location = new System.Drawing.Point(-5, 114);
            this.panelImage.Name = "panelImage";
            this.panelImage.Size = new System.Drawing.Size(607, 68);
            this.panelImage.TabIndex = 4;
            this.panelImage.TabStop = true;
            // 
            // logo
            // 
            this.logo.Location = new System.Drawing.Point(518, 0);
            this.logo.Name = "logo";
            this.logo.Size = new System.Drawing.Size(89, 65);
            this.logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom;
            this.logo.TabIndex = 68;
            this.logo.TabStop = false;
            // 
            // tbOpacityImage
            // 
            this.tbOpacityImage.AutoSize = false;
            this.tbOpacityImage.LargeChange = 4;
            this.tbOpacityImage.Location = new System.Drawing.Point(155, 45);
            this.tbOpacityImage.Maximum = 99;
            this.tbOpacityImage.Name = "tbOpacityImage";
            this.tbOpacityImage.Size = new System.Drawing.Size(178, 23);
            this.tbOpacityImage.TabIndex = 65;
            this.tbOpacityImage.TickStyle = System.Windows.Forms.TickStyle.None;
            // 
            // cboOpacityImage
            // 
            this.cboOpacityImage.FormattingEnabled = true;
            this.cboOpacityImage.Location = new System.Drawing.Point(339, 45);
            this.cboOpacityImage.MaxLength = 2;
            this.cboOpacityImage.Name = "cboOpacityImage";
            this.cboOpacityImage.Size = new System.Drawing.Size(54, 21);
            this.cboOpacityImage.TabIndex = 66;
            // 
            // Label9
            // 
            this.Label9.Location = new System.Drawing.Point(11, 48);
            this.Label9.Name = "Label9";
            this.Label9.Size = new System.Drawing.Size(140, 13);
            this.Label9.TabIndex = 67;
            this.Label9.Text = "Opacity:";
            this.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // optNone
            // 
            this.optNone.AutoSize = true;
            this.optNone.Location = new System.Drawing.Point(28, 65);
            this.optNone.Name = "optNone";
            this.optNone.Size = new System.Drawing.Size(51, 17);
            this.optNone.TabIndex = 2;
            this.optNone.TabStop = true;
            this.optNone.Text = "None";
            this.optNone.UseVisualStyleBackColor = true;
            // 
            // lblTemplate
            // 
            this.lblTemplate.Location = new System.Drawing.Point(3, 6);
            this.lblTemplate.Name = "lblTemplate";
            this.lblTemplate.Size = new System.Drawing.Size(120, 13);
            this.lblTemplate.TabIndex = 86;
            this.lblTemplate.Text = "Load Profile";
            this.lblTemplate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // cboTemplates
            // 
            this.cboTemplates.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboTemplates.FormattingEnabled = true;
            this.cboTemplates.Location = new System.Drawing.Point(129, 3);
            this.cboTemplates.Name = "cboTemplates";
            this.cboTemplates.Size = new System.Drawing.Size(205, 21);
            this.cboTemplates.TabIndex = 0;
            // 
            // cbSaveTemplate
            // 
            this.cbSaveTemplate.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cbSaveTemplate.ImageKey = "save";
            this.cbSaveTemplate.ImageList = this.il16;
            this.cbSaveTemplate.Location = new System.Drawing.Point(338, 2);
            this.cbSaveTemplate.Name = "cbSaveTemplate";
            this.cbSaveTemplate.Size = new System.Drawing.Size(26, 24);
            this.cbSaveTemplate.TabIndex = 1;
            this.cbSaveTemplate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.cbSaveTemplate.UseVisualStyleBackColor = true;
            // 
            // cbNew
            // 
            this.cbNew.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cbNew.ImageKey = "new";
            this.cbNew.ImageList = this.il16;
            this.cbNew.Location = new System.Drawing.Point(368, 2);
            this.cbNew.Name = "cbNew";
            this.cbNew.Size = new System.Drawing.Size(26, 24);
            this.cbNew.TabIndex = 2;
            this.cbNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.cbNew.UseVisualStyleBackColor = true;
            // 
            // cbRemove
            // 
            this.cbRemove.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cbRemove.ImageKey = "delete";
            this.cbRemove.ImageList = this.il16;
            this.cbRemove.Location = new System.Drawing.Point(398, 2);
            this.cbRemove.Name = "cbRemove";
            this.cbRemove.Size = new System.Drawing.Size(26, 24);
            this.cbRemove.TabIndex = 3;
            this.cbRemove.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.cbRemove.UseVisualStyleBackColor = true;
            // 
            // lblWarning
            // 
            this.lblWarning.ForeColor = System.Drawing.Color.Green;
            this.lblWarning.Location = new System.Drawing.Point(156, 62);
            this.lblWarning.Name = "lblWarning";
            this.lblWarning.Size = new System.Drawing.Size(296, 13);
            this.lblWarning.TabIndex = 93;
            this.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // PanelLoadTemplate
            // 
            this.PanelLoadTemplate.Controls.Add(this.cboTemplates);
            this.PanelLoadTemplate.Controls.Add(this.lblTemplate);
            this.PanelLoadTemplate.Controls.Add(this.cbRemove);
            this.PanelLoadTemplate.Controls.Add(this.cbSaveTemplate);
            this.PanelLoadTemplate.Controls.Add(this.cbNew);
            this.PanelLoadTemplate.Location = new System.Drawing.Point(28, 30);
            this.PanelLoadTemplate.Name = "PanelLoadTemplate";
            this.PanelLoadTemplate.Size = new System.Drawing.Size(433, 29);
            this.PanelLoadTemplate.TabIndex = 1;
            this.PanelLoadTemplate.TabStop = true;
            // 
            // PanelCurrentTemplate
            // 
            this.PanelCurrentTemplate.Controls.Add(this.tbTemplateName);
            this.PanelCurrentTemplate.Controls.Add(this.Label8);
            this.PanelCurrentTemplate.Location = new System.Drawing.Point(648, 157);
            this.PanelCurrentTemplate.Name = "PanelCurrentTemplate";
            this.PanelCurrentTemplate.Size = new System.Drawing.Size(433, 29);
            this.PanelCurrentTemplate.TabIndex = 0;
            this.PanelCurrentTemplate.TabStop = true;
            // 
            // tbTemplateName
            // 
            this.tbTemplateName.BackColor = System.Drawing.SystemColors.Window;
            this.tbTemplateName.Location = new System.Drawing.Point(129, 0);
            this.tbTemplateName.Name = "tbTemplateName";
            this.tbTemplateName.Size = new System.Drawing.Size(287, 20);
            this.tbTemplateName.TabIndex = 0;
            // 
            // Label8
            // 
            this.Label8.Location = new System.Drawing.Point(3, 2);
            this.Label8.Name = "Label8";
            this.Label8.Size = new System.Drawing.Size(120, 13);
            this.Label8.TabIndex = 87;
            this.Label8.Text = "Profile Name";
            this.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // frmWatermark
            // 
            this.AcceptButton = this.cmdSave;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6.0f, 13.0f);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.cmdExit;
            this.ClientSize = new System.Drawing.Size(609, 548);
            this.Controls.Add(this.PanelCurrentTemplate);
            this.Controls.Add(this.lblWarning);
            this.Controls.Add(this.PanelLoadTemplate);
            this.Controls.Add(this.optNone);
            this.Controls.Add(this.panelImage);
            this.Controls.Add(this.panelText);
            this.Controls.Add(this.Label6);
            this.Controls.Add(this.cmdExit);
            this.Controls.Add(this.cmdSave);
            this.Controls.Add(this.optText);
            this.Controls.Add(this.optImage);
            this.Controls.Add(this.lblSecurity);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmWatermark";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "PDF Watermark";
            this.Panel3.ResumeLayout(false);
            this.Panel3.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)this.tbOpacity).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.pb1).EndInit();
            this.tlpColor.ResumeLayout(false);
            this.panelText.ResumeLayout(false);
            this.panelText.PerformLayout();
            this.panelImage.ResumeLayout(false);
            this.panelImage.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)this.logo).EndInit();
            ((System.ComponentModel.ISupportInitialize)this.tbOpacityImage).EndInit();
            this.PanelLoadTemplate.ResumeLayout(false);
            this.PanelCurrentTemplate.ResumeLayout(false);
            this.PanelCurrentTemplate.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        internal virtual System.Windows.Forms.Label lblSecurity
        {
            get
            {
                return this._lblSecurity;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._lblSecurity = value;
            }
        }
        internal virtual System.Windows.Forms.RadioButton optText
        {
            get
            {
                return this._optText;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.optText_CheckedChanged;
                if (this._optText != null)
                {
                    this._optText.CheckedChanged -= handler;
                }

                this._optText = value;
                if (this._optText != null)
                {
                    this._optText.CheckedChanged += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.RadioButton optImage
        {
            get
            {
                return this._optImage;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.optImage_CheckedChanged;
                if (this._optImage != null)
                {
                    this._optImage.CheckedChanged -= handler;
                }

                this._optImage = value;
                if (this._optImage != null)
                {
                    this._optImage.CheckedChanged += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.Button cmdExit
        {
            get
            {
                return this._cmdExit;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.cmdExit_Click;
                if (this._cmdExit != null)
                {
                    this._cmdExit.Click -= handler;
                }

                this._cmdExit = value;
                if (this._cmdExit != null)
                {
                    this._cmdExit.Click += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.Button cmdSave
        {
            get
            {
                return this._cmdSave;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.cmdSave_Click;
                if (this._cmdSave != null)
                {
                    this._cmdSave.Click -= handler;
                }

                this._cmdSave = value;
                if (this._cmdSave != null)
                {
                    this._cmdSave.Click += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.Label Label3
        {
            get
            {
                return this._Label3;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label3 = value;
            }
        }

        internal virtual System.Windows.Forms.TextBox tbImagePath
        {
            get
            {
                return this._tbImagePath;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._tbImagePath = value;
            }
        }

        internal virtual System.Windows.Forms.Button cbChooseImageFile
        {
            get
            {
                return this._cbChooseImageFile;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.cbChooseImageFile_Click;
                if (this._cbChooseImageFile != null)
                {
                    this._cbChooseImageFile.Click -= handler;
                }

                this._cbChooseImageFile = value;
                if (this._cbChooseImageFile != null)
                {
                    this._cbChooseImageFile.Click += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.ComboBox cboFonts
        {
            get
            {
                return this._cboFonts;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._cboFonts = value;
            }
        }

        internal virtual System.Windows.Forms.Label Label1
        {
            get
            {
                return this._Label1;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label1 = value;
            }
        }

        internal virtual System.Windows.Forms.Label Label2
        {
            get
            {
                return this._Label2;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label2 = value;
            }
        }

        internal virtual System.Windows.Forms.ComboBox cboSize
        {
            get
            {
                return this._cboSize;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.Windows.Forms.KeyPressEventHandler handler = this.cboSize_KeyPress;
                if (this._cboSize != null)
                {
                    this._cboSize.KeyPress -= handler;
                }

                this._cboSize = value;
                if (this._cboSize != null)
                {
                    this._cboSize.KeyPress += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.Label Label4
        {
            get
            {
                return this._Label4;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label4 = value;
            }
        }

        internal virtual System.Windows.Forms.Panel Panel3
        {
            get
            {
                return this._Panel3;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Panel3 = value;
            }
        }

        internal virtual System.Windows.Forms.ComboBox cboAngle
        {
            get
            {
                return this._cboAngle;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.Windows.Forms.KeyPressEventHandler handler = this.cboAngle_KeyPress;
                if (this._cboAngle != null)
                {
                    this._cboAngle.KeyPress -= handler;
                }

                this._cboAngle = value;
                if (this._cboAngle != null)
                {
                    this._cboAngle.KeyPress += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.RadioButton optCustom
        {
            get
            {
                return this._optCustom;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.optCustom_CheckedChanged;
                if (this._optCustom != null)
                {
                    this._optCustom.CheckedChanged -= handler;
                }

                this._optCustom = value;
                if (this._optCustom != null)
                {
                    this._optCustom.CheckedChanged += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.RadioButton opt45
        {
            get
            {
                return this._opt45;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.opt45_CheckedChanged;
                if (this._opt45 != null)
                {
                    this._opt45.CheckedChanged -= handler;
                }

                this._opt45 = value;
                if (this._opt45 != null)
                {
                    this._opt45.CheckedChanged += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.RadioButton optNoRotation
        {
            get
            {
                return this._optNoRotation;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.optNoRotation_CheckedChanged;
                if (this._optNoRotation != null)
                {
                    this._optNoRotation.CheckedChanged -= handler;
                }

                this._optNoRotation = value;
                if (this._optNoRotation != null)
                {
                    this._optNoRotation.CheckedChanged += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.RadioButton opt45Minus
        {
            get
            {
                return this._opt45Minus;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.opt45Minus_CheckedChanged;
                if (this._opt45Minus != null)
                {
                    this._opt45Minus.CheckedChanged -= handler;
                }

                this._opt45Minus = value;
                if (this._opt45Minus != null)
                {
                    this._opt45Minus.CheckedChanged += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.TrackBar tbOpacity
        {
            get
            {
                return this._tbOpacity;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.tbOpacity_ValueChanged;
                if (this._tbOpacity != null)
                {
                    this._tbOpacity.ValueChanged -= handler;
                }

                this._tbOpacity = value;
                if (this._tbOpacity != null)
                {
                    this._tbOpacity.ValueChanged += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.ComboBox cboOpacity
        {
            get
            {
                return this._cboOpacity;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.Windows.Forms.KeyPressEventHandler handler = this.cboOpacity_KeyPress;
                System.EventHandler handler1 = this.cboOpacity_SelectedIndexChanged;
                if (this._cboOpacity != null)
                {
                    this._cboOpacity.KeyPress -= handler;
                    this._cboOpacity.SelectedIndexChanged -= handler1;
                }

                this._cboOpacity = value;
                if (this._cboOpacity != null)
                {
                    this._cboOpacity.KeyPress += handler;
                    this._cboOpacity.SelectedIndexChanged += handler1;
                }
            }
        }

        internal virtual System.Windows.Forms.Label Label5
        {
            get
            {
                return this._Label5;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label5 = value;
            }
        }

        internal virtual System.Windows.Forms.Label Label6
        {
            get
            {
                return this._Label6;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label6 = value;
            }
        }

        internal virtual System.Windows.Forms.TextBox tbTexts
        {
            get
            {
                return this._tbTexts;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._tbTexts = value;
            }
        }

        internal virtual System.Windows.Forms.OpenFileDialog OFD
        {
            get
            {
                return this._OFD;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._OFD = value;
            }
        }

        internal virtual System.Windows.Forms.PictureBox pb1
        {
            get
            {
                return this._pb1;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._pb1 = value;
            }
        }

        internal virtual System.Windows.Forms.Label lblOpenPasswordInfo
        {
            get
            {
                return this._lblOpenPasswordInfo;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._lblOpenPasswordInfo = value;
            }
        }

        internal virtual System.Windows.Forms.ImageList il16
        {
            get
            {
                return this._il16;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._il16 = value;
            }
        }

        internal virtual System.Windows.Forms.Label Label7
        {
            get
            {
                return this._Label7;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label7 = value;
            }
        }

        internal virtual System.Windows.Forms.RadioButton optBLACK
        {
            get
            {
                return this._optBLACK;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.optBLACK_CheckedChanged;
                if (this._optBLACK != null)
                {
                    this._optBLACK.CheckedChanged -= handler;
                }

                this._optBLACK = value;
                if (this._optBLACK != null)
                {
                    this._optBLACK.CheckedChanged += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.TableLayoutPanel tlpColor
        {
            get
            {
                return this._tlpColor;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._tlpColor = value;
            }
        }

        internal virtual System.Windows.Forms.RadioButton optYELLOW
        {
            get
            {
                return this._optYELLOW;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.optYELLOW_CheckedChanged;
                if (this._optYELLOW != null)
                {
                    this._optYELLOW.CheckedChanged -= handler;
                }

                this._optYELLOW = value;
                if (this._optYELLOW != null)
                {
                    this._optYELLOW.CheckedChanged += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.RadioButton optWHITE
        {
            get
            {
                return this._optWHITE;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.optWHITE_CheckedChanged;
                if (this._optWHITE != null)
                {
                    this._optWHITE.CheckedChanged -= handler;
                }

                this._optWHITE = value;
                if (this._optWHITE != null)
                {
                    this._optWHITE.CheckedChanged += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.RadioButton optRED
        {
            get
            {
                return this._optRED;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.optRED_CheckedChanged;
                if (this._optRED != null)
                {
                    this._optRED.CheckedChanged -= handler;
                }

                this._optRED = value;
                if (this._optRED != null)
                {
                    this._optRED.CheckedChanged += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.RadioButton optPINK
        {
            get
            {
                return this._optPINK;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.optPINK_CheckedChanged;
                if (this._optPINK != null)
                {
                    this._optPINK.CheckedChanged -= handler;
                }

                this._optPINK = value;
                if (this._optPINK != null)
                {
                    this._optPINK.CheckedChanged += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.RadioButton optORANGE
        {
            get
            {
                return this._optORANGE;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.optORANGE_CheckedChanged;
                if (this._optORANGE != null)
                {
                    this._optORANGE.CheckedChanged -= handler;
                }

                this._optORANGE = value;
                if (this._optORANGE != null)
                {
                    this._optORANGE.CheckedChanged += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.RadioButton optMAGENTA
        {
            get
            {
                return this._optMAGENTA;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.optMAGENTA_CheckedChanged;
                if (this._optMAGENTA != null)
                {
                    this._optMAGENTA.CheckedChanged -= handler;
                }

                this._optMAGENTA = value;
                if (this._optMAGENTA != null)
                {
                    this._optMAGENTA.CheckedChanged += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.RadioButton optLIGHT_GRAY
        {
            get
            {
                return this._optLIGHT_GRAY;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.optLIGHT_GRAY_CheckedChanged;
                if (this._optLIGHT_GRAY != null)
                {
                    this._optLIGHT_GRAY.CheckedChanged -= handler;
                }

                this._optLIGHT_GRAY = value;
                if (this._optLIGHT_GRAY != null)
                {
                    this._optLIGHT_GRAY.CheckedChanged += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.RadioButton optGREEN
        {
            get
            {
                return this._optGREEN;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.optGREEN_CheckedChanged;
                if (this._optGREEN != null)
                {
                    this._optGREEN.CheckedChanged -= handler;
                }

                this._optGREEN = value;
                if (this._optGREEN != null)
                {
                    this._optGREEN.CheckedChanged += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.RadioButton optGRAY
        {
            get
            {
                return this._optGRAY;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.optGRAY_CheckedChanged;
                if (this._optGRAY != null)
                {
                    this._optGRAY.CheckedChanged -= handler;
                }

                this._optGRAY = value;
                if (this._optGRAY != null)
                {
                    this._optGRAY.CheckedChanged += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.RadioButton optDARK_GRAY
        {
            get
            {
                return this._optDARK_GRAY;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.optDARK_GRAY_CheckedChanged;
                if (this._optDARK_GRAY != null)
                {
                    this._optDARK_GRAY.CheckedChanged -= handler;
                }

                this._optDARK_GRAY = value;
                if (this._optDARK_GRAY != null)
                {
                    this._optDARK_GRAY.CheckedChanged += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.RadioButton optCYAN
        {
            get
            {
                return this._optCYAN;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.optCYAN_CheckedChanged;
                if (this._optCYAN != null)
                {
                    this._optCYAN.CheckedChanged -= handler;
                }

                this._optCYAN = value;
                if (this._optCYAN != null)
                {
                    this._optCYAN.CheckedChanged += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.RadioButton optBLUE
        {
            get
            {
                return this._optBLUE;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.optBLUE_CheckedChanged;
                if (this._optBLUE != null)
                {
                    this._optBLUE.CheckedChanged -= handler;
                }

                this._optBLUE = value;
                if (this._optBLUE != null)
                {
                    this._optBLUE.CheckedChanged += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.CheckBox chkBold
        {
            get
            {
                return this._chkBold;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._chkBold = value;
            }
        }

        internal virtual System.Windows.Forms.CheckBox chkItalics
        {
            get
            {
                return this._chkItalics;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._chkItalics = value;
            }
        }

        internal virtual System.Windows.Forms.Panel panelText
        {
            get
            {
                return this._panelText;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._panelText = value;
            }
        }

        internal virtual System.Windows.Forms.Panel panelImage
        {
            get
            {
                return this._panelImage;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._panelImage = value;
            }
        }

        internal virtual System.Windows.Forms.RadioButton optNone
        {
            get
            {
                return this._optNone;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.optNone_CheckedChanged;
                if (this._optNone != null)
                {
                    this._optNone.CheckedChanged -= handler;
                }

                this._optNone = value;
                if (this._optNone != null)
                {
                    this._optNone.CheckedChanged += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.Label lblTemplate
        {
            get
            {
                return this._lblTemplate;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._lblTemplate = value;
            }
        }

        internal virtual System.Windows.Forms.ComboBox cboTemplates
        {
            get
            {
                return this._cboTemplates;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.cboTemplates_SelectedIndexChanged;
                if (this._cboTemplates != null)
                {
                    this._cboTemplates.SelectedIndexChanged -= handler;
                }

                this._cboTemplates = value;
                if (this._cboTemplates != null)
                {
                    this._cboTemplates.SelectedIndexChanged += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.Button cbSaveTemplate
        {
            get
            {
                return this._cbSaveTemplate;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.cbSaveTemplate_Click;
                if (this._cbSaveTemplate != null)
                {
                    this._cbSaveTemplate.Click -= handler;
                }

                this._cbSaveTemplate = value;
                if (this._cbSaveTemplate != null)
                {
                    this._cbSaveTemplate.Click += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.Button cbNew
        {
            get
            {
                return this._cbNew;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.cbNew_Click;
                if (this._cbNew != null)
                {
                    this._cbNew.Click -= handler;
                }

                this._cbNew = value;
                if (this._cbNew != null)
                {
                    this._cbNew.Click += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.Button cbRemove
        {
            get
            {
                return this._cbRemove;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.cbRemove_Click;
                if (this._cbRemove != null)
                {
                    this._cbRemove.Click -= handler;
                }

                this._cbRemove = value;
                if (this._cbRemove != null)
                {
                    this._cbRemove.Click += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.Label lblWarning
        {
            get
            {
                return this._lblWarning;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._lblWarning = value;
            }
        }

        internal virtual System.Windows.Forms.Panel PanelLoadTemplate
        {
            get
            {
                return this._PanelLoadTemplate;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._PanelLoadTemplate = value;
            }
        }

        internal virtual System.Windows.Forms.Panel PanelCurrentTemplate
        {
            get
            {
                return this._PanelCurrentTemplate;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._PanelCurrentTemplate = value;
            }
        }

        internal virtual System.Windows.Forms.TextBox tbTemplateName
        {
            get
            {
                return this._tbTemplateName;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._tbTemplateName = value;
            }
        }

        internal virtual System.Windows.Forms.Label Label8
        {
            get
            {
                return this._Label8;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label8 = value;
            }
        }

        internal virtual System.Windows.Forms.PictureBox logo
        {
            get
            {
                return this._logo;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._logo = value;
            }
        }

        internal virtual System.Windows.Forms.TrackBar tbOpacityImage
        {
            get
            {
                return this._tbOpacityImage;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.tbOpacityImage_ValueChanged;
                if (this._tbOpacityImage != null)
                {
                    this._tbOpacityImage.ValueChanged -= handler;
                }

                this._tbOpacityImage = value;
                if (this._tbOpacityImage != null)
                {
                    this._tbOpacityImage.ValueChanged += handler;
                }
            }
        }

        internal virtual System.Windows.Forms.ComboBox cboOpacityImage
        {
            get
            {
                return this._cboOpacityImage;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler handler = this.cboOpacityImage_SelectedIndexChanged;
                System.Windows.Forms.KeyPressEventHandler handler1 = this.cboOpacityImage_KeyPress;
                if (this._cboOpacityImage != null)
                {
                    this._cboOpacityImage.SelectedIndexChanged -= handler;
                    this._cboOpacityImage.KeyPress -= handler1;
                }

                this._cboOpacityImage = value;
                if (this._cboOpacityImage != null)
                {
                    this._cboOpacityImage.SelectedIndexChanged += handler;
                    this._cboOpacityImage.KeyPress += handler1;
                }
            }
        }

        internal virtual System.Windows.Forms.Label Label9
        {
            get
            {
                return this._Label9;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                this._Label9 = value;
            }
        }

        private System.Windows.Forms.Label _lblSecurity;
        private System.Windows.Forms.RadioButton _optText;
        private System.Windows.Forms.RadioButton _optImage;
        private System.Windows.Forms.Button _cmdExit;
        private System.Windows.Forms.Button _cmdSave;
        private System.Windows.Forms.Label _Label3;
        private System.Windows.Forms.TextBox _tbImagePath;
        private System.Windows.Forms.Button _cbChooseImageFile;
        private System.Windows.Forms.ComboBox _cboFonts;
        private System.Windows.Forms.Label _Label1;
        private System.Windows.Forms.Label _Label2;
        private System.Windows.Forms.ComboBox _cboSize;
        private System.Windows.Forms.Label _Label4;
        private System.Windows.Forms.Panel _Panel3;
        private System.Windows.Forms.ComboBox _cboAngle;
        private System.Windows.Forms.RadioButton _optCustom;
        private System.Windows.Forms.RadioButton _opt45;
        private System.Windows.Forms.RadioButton _optNoRotation;
        private System.Windows.Forms.RadioButton _opt45Minus;
        private System.Windows.Forms.TrackBar _tbOpacity;
        private System.Windows.Forms.ComboBox _cboOpacity;
        private System.Windows.Forms.Label _Label5;
        private System.Windows.Forms.Label _Label6;
        private System.Windows.Forms.TextBox _tbTexts;
        private System.Windows.Forms.OpenFileDialog _OFD;
        private System.Windows.Forms.PictureBox _pb1;
        private System.Windows.Forms.Label _lblOpenPasswordInfo;
        private System.Windows.Forms.ImageList _il16;
        private System.Windows.Forms.Label _Label7;
        private System.Windows.Forms.RadioButton _optBLACK;
        private System.Windows.Forms.TableLayoutPanel _tlpColor;
        private System.Windows.Forms.RadioButton _optYELLOW;
        private System.Windows.Forms.RadioButton _optWHITE;
        private System.Windows.Forms.RadioButton _optRED;
        private System.Windows.Forms.RadioButton _optPINK;
        private System.Windows.Forms.RadioButton _optORANGE;
        private System.Windows.Forms.RadioButton _optMAGENTA;
        private System.Windows.Forms.RadioButton _optLIGHT_GRAY;
        private System.Windows.Forms.RadioButton _optGREEN;
        private System.Windows.Forms.RadioButton _optGRAY;
        private System.Windows.Forms.RadioButton _optDARK_GRAY;
        private System.Windows.Forms.RadioButton _optCYAN;
        private System.Windows.Forms.RadioButton _optBLUE;
        private System.Windows.Forms.CheckBox _chkBold;
        private System.Windows.Forms.CheckBox _chkItalics;
        private System.Windows.Forms.Panel _panelText;
        private System.Windows.Forms.Panel _panelImage;
        private System.Windows.Forms.RadioButton _optNone;
        private System.Windows.Forms.Label _lblTemplate;
        private System.Windows.Forms.ComboBox _cboTemplates;
        private System.Windows.Forms.Button _cbSaveTemplate;
        private System.Windows.Forms.Button _cbNew;
        private System.Windows.Forms.Button _cbRemove;
        private System.Windows.Forms.Label _lblWarning;
        private System.Windows.Forms.Panel _PanelLoadTemplate;
        private System.Windows.Forms.Panel _PanelCurrentTemplate;
        private System.Windows.Forms.TextBox _tbTemplateName;
        private System.Windows.Forms.Label _Label8;
        private System.Windows.Forms.PictureBox _logo;
        private System.Windows.Forms.Label _Label9;
        private System.Windows.Forms.TrackBar _tbOpacityImage;
        private System.Windows.Forms.ComboBox _cboOpacityImage;
    }

}
