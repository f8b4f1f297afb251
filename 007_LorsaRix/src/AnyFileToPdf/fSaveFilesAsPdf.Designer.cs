using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using LorsaRix.AnyFileToPdf.My;
using LorsaRix.AnyFileToPdf.My.Resources;
using LorsaRix.AnyFileToPdfHelper;
using static LorsaRix.AnyFileToPdfHelper.mGlobal;

namespace LorsaRix.AnyFileToPdf
{
    [DesignerGenerated()]
    public class fSaveFilesAsPdf : System.Windows.Forms.Form
    {
        //Form overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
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

        private IContainer components;

        internal Label Label2
        {
            get => _Label2;

            [MethodImpl(MethodImplOptions.Synchronized)]
            set => _Label2 = value;
        }

        internal Label lblDestinationFileFolder
        {
            get => _lblDestinationFileFolder;

            [MethodImpl(MethodImplOptions.Synchronized)]
            set => _lblDestinationFileFolder = value;
        }

        internal TextBox tbDestinationFolder
        {
            get => _tbDestinationFolder;

            [MethodImpl(MethodImplOptions.Synchronized)]
            set => _tbDestinationFolder = value;
        }

        internal Button cmdBrowse
        {
            get => _cmdBrowse;

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = cmdBrowse_Click;
                var buttonBase = _cmdBrowse;
                if (buttonBase != null)
                {
                    buttonBase.Click -= handler;
                }

                _cmdBrowse = value;
                buttonBase = _cmdBrowse;
                if (buttonBase != null)
                {
                    buttonBase.Click += handler;
                }
            }
        }

        internal Button cmdConvert
        {
            get => _cmdConvert;

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = cmdConvert_Click;
                var buttonBase = _cmdConvert;
                if (buttonBase != null)
                {
                    buttonBase.Click -= handler;
                }

                _cmdConvert = value;
                buttonBase = _cmdConvert;
                if (buttonBase != null)
                {
                    buttonBase.Click += handler;
                }
            }
        }

        [AccessedThroughProperty("cmdBrowse")]
        private Button _cmdBrowse;

        [AccessedThroughProperty("cmdConvert")]
        private Button _cmdConvert;

        internal FolderBrowserDialog FBD
        {
            get => _FBD;

            [MethodImpl(MethodImplOptions.Synchronized)]
            set => _FBD = value;
        }

        internal Label lblWarning
        {
            get => _lblWarning;

            [MethodImpl(MethodImplOptions.Synchronized)]
            set => _lblWarning = value;
        }

        internal ComboBox cboTemplatesWatermark1
        {
            get => _cboTemplatesWatermark1;

            [MethodImpl(MethodImplOptions.Synchronized)]
            set => _cboTemplatesWatermark1 = value;
        }

        internal Label Label1
        {
            get => _Label1;

            [MethodImpl(MethodImplOptions.Synchronized)]
            set => _Label1 = value;
        }

        internal Label Label4
        {
            get => _Label4;

            [MethodImpl(MethodImplOptions.Synchronized)]
            set => _Label4 = value;
        }

        internal ComboBox cboTemplatesSecurity1
        {
            get => _cboTemplatesSecurity1;

            [MethodImpl(MethodImplOptions.Synchronized)]
            set => _cboTemplatesSecurity1 = value;
        }

        internal ComboBox cboPaperSize
        {
            get => _cboPaperSize;

            [MethodImpl(MethodImplOptions.Synchronized)]
            set => _cboPaperSize = value;
        }

        internal Label lblPaperSize
        {
            get => _lblPaperSize;

            [MethodImpl(MethodImplOptions.Synchronized)]
            set => _lblPaperSize = value;
        }

        internal RadioButton optOrientationLandscape
        {
            get => _optOrientationLandscape;

            [MethodImpl(MethodImplOptions.Synchronized)]
            set => _optOrientationLandscape = value;
        }

        internal RadioButton optOrientationPortrait
        {
            get => _optOrientationPortrait;

            [MethodImpl(MethodImplOptions.Synchronized)]
            set => _optOrientationPortrait = value;
        }

        internal GroupBox gbWatermark
        {
            get => _gbWatermark;

            [MethodImpl(MethodImplOptions.Synchronized)]
            set => _gbWatermark = value;
        }

        internal Button cmdCancel
        {
            get => _cmdCancel;

            [MethodImpl(MethodImplOptions.Synchronized)]
            set => _cmdCancel = value;
        }

        internal PictureBox PictureBox1
        {
            get => _PictureBox1;

            [MethodImpl(MethodImplOptions.Synchronized)]
            set => _PictureBox1 = value;
        }

        internal Button cbSecurityCustomize
        {
            get => _cbSecurityCustomize;

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = cbSecurityCustomize_Click;
                var buttonBase = _cbSecurityCustomize;
                if (buttonBase != null)
                {
                    buttonBase.Click -= handler;
                }

                _cbSecurityCustomize = value;
                buttonBase = _cbSecurityCustomize;
                if (buttonBase != null)
                {
                    buttonBase.Click += handler;
                }
            }
        }

        internal Button cbWatermarkCustomize
        {
            get => _cbWatermarkCustomize;

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = cbWatermarkCustomize_Click;
                var buttonBase = _cbWatermarkCustomize;
                if (buttonBase != null)
                {
                    buttonBase.Click -= handler;
                }

                _cbWatermarkCustomize = value;
                buttonBase = _cbWatermarkCustomize;
                if (buttonBase != null)
                {
                    buttonBase.Click += handler;
                }
            }
        }

        internal Panel gbWatermarkPanel
        {
            get => _gbWatermarkPanel;

            [MethodImpl(MethodImplOptions.Synchronized)]
            set => _gbWatermarkPanel = value;
        }

        internal Panel Panel1
        {
            get => _Panel1;

            [MethodImpl(MethodImplOptions.Synchronized)]
            set => _Panel1 = value;
        }

        [AccessedThroughProperty("cbSecurityCustomize")]
        private Button _cbSecurityCustomize;

        [AccessedThroughProperty("cbWatermarkCustomize")]
        private Button _cbWatermarkCustomize;

        internal ComboBox cmbPDF
        {
            get => _cmbPDF;

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = cmbPDF_SelectedIndexChanged;
                var selectedIndexChangedEventHandler = _cmbPDF;
                if (selectedIndexChangedEventHandler != null)
                {
                    selectedIndexChangedEventHandler.SelectedIndexChanged -= handler;
                }

                _cmbPDF = value;
                selectedIndexChangedEventHandler = _cmbPDF;
                if (selectedIndexChangedEventHandler != null)
                {
                    selectedIndexChangedEventHandler.SelectedIndexChanged += handler;
                }
            }
        }

        [AccessedThroughProperty("cmbPDF")]
        private ComboBox _cmbPDF;

        public mGlobal.ePdfExportMode intPdfOption;
        internal OpenFileDialog OpenFileDialog1
        {
            get => _OpenFileDialog1;

            [MethodImpl(MethodImplOptions.Synchronized)]
            set => _OpenFileDialog1 = value;
        }

        internal SaveFileDialog SaveFileDialog1
        {
            get => _SaveFileDialog1;

            [MethodImpl(MethodImplOptions.Synchronized)]
            set => _SaveFileDialog1 = value;
        }
        [AccessedThroughProperty("Label2")]
        private Label _Label2;
        [AccessedThroughProperty("lblDestinationFileFolder")]
        private Label _lblDestinationFileFolder;
        [AccessedThroughProperty("tbDestinationFolder")]
        private TextBox _tbDestinationFolder;
        [AccessedThroughProperty("FBD")]
        private FolderBrowserDialog _FBD;
        [AccessedThroughProperty("lblWarning")]
        private Label _lblWarning;
        [AccessedThroughProperty("cboTemplatesWatermark1")]
        private ComboBox _cboTemplatesWatermark1;
        [AccessedThroughProperty("Label1")]
        private Label _Label1;
        [AccessedThroughProperty("Label4")]
        private Label _Label4;
        [AccessedThroughProperty("cboTemplatesSecurity1")]
        private ComboBox _cboTemplatesSecurity1;
        [AccessedThroughProperty("cboPaperSize")]
        private ComboBox _cboPaperSize;
        [AccessedThroughProperty("lblPaperSize")]
        private Label _lblPaperSize;
        [AccessedThroughProperty("optOrientationLandscape")]
        private RadioButton _optOrientationLandscape;
        [AccessedThroughProperty("optOrientationPortrait")]
        private RadioButton _optOrientationPortrait;
        [AccessedThroughProperty("gbWatermark")]
        private GroupBox _gbWatermark;
        [AccessedThroughProperty("cmdCancel")]
        private Button _cmdCancel;
        [AccessedThroughProperty("PictureBox1")]
        private PictureBox _PictureBox1;
        [AccessedThroughProperty("gbWatermarkPanel")]
        private Panel _gbWatermarkPanel;
        [AccessedThroughProperty("Panel1")]
        private Panel _Panel1;
        [AccessedThroughProperty("OpenFileDialog1")]
        private OpenFileDialog _OpenFileDialog1;
        [AccessedThroughProperty("SaveFileDialog1")]
        private SaveFileDialog _SaveFileDialog1;

        public fSaveFilesAsPdf()
        {
            Load += fSaveAsPdf_Load;
            InitializeComponent();
        }

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            ComponentResourceManager resources = new ComponentResourceManager(typeof(fSaveFilesAsPdf));
            Label2 = new Label();
            lblDestinationFileFolder = new Label();
            tbDestinationFolder = new TextBox();
            cmdBrowse = new Button();
            cmdConvert = new Button();
            lblWarning = new Label();
            FBD = new FolderBrowserDialog();
            cboTemplatesWatermark1 = new ComboBox();
            Label1 = new Label();
            Label4 = new Label();
            cboTemplatesSecurity1 = new ComboBox();
            cboPaperSize = new ComboBox();
            lblPaperSize = new Label();
            optOrientationLandscape = new RadioButton();
            optOrientationPortrait = new RadioButton();
            gbWatermark = new GroupBox();
            gbWatermarkPanel = new Panel();
            cbSecurityCustomize = new Button();
            cbWatermarkCustomize = new Button();
            cmdCancel = new Button();
            PictureBox1 = new PictureBox();
            Panel1 = new Panel();
            cmbPDF = new ComboBox();
            OpenFileDialog1 = new OpenFileDialog();
            SaveFileDialog1 = new SaveFileDialog();
            gbWatermark.SuspendLayout();
            gbWatermarkPanel.SuspendLayout();
            ((ISupportInitialize)PictureBox1).BeginInit();
            Panel1.SuspendLayout();
            SuspendLayout();

            // 
            // Label2
            // 
            Label2.AutoSize = true;
            Label2.Font = new Font("Microsoft Sans Serif", 14.0f, FontStyle.Regular, GraphicsUnit.Point, 0);
            Label2.Location = new Point(67, 9);
            Label2.Name = "Label2";
            Label2.Size = new Size(238, 24);
            Label2.TabIndex = 0;
            Label2.Text = "Chosen PDF export option:";
            // 
            // lblDestinationFileFolder
            // 
            lblDestinationFileFolder.AutoSize = true;
            lblDestinationFileFolder.Font = new Font("Microsoft Sans Serif", 11.0f, FontStyle.Regular, GraphicsUnit.Point, 0);
            lblDestinationFileFolder.Location = new Point(71, 83);
            lblDestinationFileFolder.Name = "lblDestinationFileFolder";
            lblDestinationFileFolder.Size = new Size(180, 18);
            lblDestinationFileFolder.TabIndex = 2;
            lblDestinationFileFolder.Text = "Save in Destination Folder";
            // 
            // tbDestinationFolder
            // 
            tbDestinationFolder.Font = new Font("Microsoft Sans Serif", 10.0f, FontStyle.Regular, GraphicsUnit.Point, 0);
            tbDestinationFolder.Location = new Point(74, 108);
            tbDestinationFolder.Name = "tbDestinationFolder";
            tbDestinationFolder.Size = new Size(505, 23);
            tbDestinationFolder.TabIndex = 3;
            // 
            // cmdBrowse
            // 
            cmdBrowse.Image = (Image)resources.GetObject("cmdBrowse.Image");
            cmdBrowse.Location = new Point(585, 104);
            cmdBrowse.Name = "cmdBrowse";
            cmdBrowse.Size = new Size(128, 30);
            cmdBrowse.TabIndex = 4;
            cmdBrowse.Text = "Browse...";
            cmdBrowse.TextAlign = ContentAlignment.MiddleRight;
            cmdBrowse.TextImageRelation = TextImageRelation.ImageBeforeText;
            cmdBrowse.UseVisualStyleBackColor = true;
            // 
            // cmdConvert
            // 
            cmdConvert.Image = (Image)resources.GetObject("cmdConvert.Image");
            cmdConvert.Location = new Point(423, 282);
            cmdConvert.Name = "cmdConvert";
            cmdConvert.Size = new Size(142, 35);
            cmdConvert.TabIndex = 8;
            cmdConvert.Text = "Convert";
            cmdConvert.TextAlign = ContentAlignment.MiddleRight;
            cmdConvert.TextImageRelation = TextImageRelation.ImageBeforeText;
            cmdConvert.UseVisualStyleBackColor = true;
            // 
            // lblWarning
            // 
            lblWarning.ForeColor = Color.Red;
            lblWarning.Location = new Point(15, 273);
            lblWarning.Name = "lblWarning";
            lblWarning.Size = new Size(402, 44);
            lblWarning.TabIndex = 7;
            lblWarning.TextAlign = ContentAlignment.MiddleCenter;
            // 
            // cboTemplatesWatermark1
            // 
            cboTemplatesWatermark1.DropDownStyle = ComboBoxStyle.DropDownList;
            cboTemplatesWatermark1.FormattingEnabled = true;
            cboTemplatesWatermark1.Location = new Point(113, 3);
            cboTemplatesWatermark1.Name = "cboTemplatesWatermark1";
            cboTemplatesWatermark1.Size = new Size(183, 21);
            cboTemplatesWatermark1.TabIndex = 1;
            // 
            // Label1
            // 
            Label1.AutoSize = true;
            Label1.Location = new Point(5, 7);
            Label1.Name = "Label1";
            Label1.Size = new Size(88, 13);
            Label1.TabIndex = 0;
            Label1.Text = "Apply Watermark";
            // 
            // Label4
            // 
            Label4.AutoSize = true;
            Label4.Location = new Point(5, 33);
            Label4.Name = "Label4";
            Label4.Size = new Size(82, 13);
            Label4.TabIndex = 3;
            Label4.Text = "Apply Password";
            // 
            // cboTemplatesSecurity1
            // 
            cboTemplatesSecurity1.DropDownStyle = ComboBoxStyle.DropDownList;
            cboTemplatesSecurity1.FormattingEnabled = true;
            cboTemplatesSecurity1.Location = new Point(113, 30);
            cboTemplatesSecurity1.Name = "cboTemplatesSecurity1";
            cboTemplatesSecurity1.Size = new Size(182, 21);
            cboTemplatesSecurity1.TabIndex = 4;
            // 
            // cboPaperSize
            // 
            cboPaperSize.DropDownStyle = ComboBoxStyle.DropDownList;
            cboPaperSize.FormattingEnabled = true;
            cboPaperSize.Location = new Point(69, 13);
            cboPaperSize.Name = "cboPaperSize";
            cboPaperSize.Size = new Size(214, 21);
            cboPaperSize.TabIndex = 1;
            // 
            // lblPaperSize
            // 
            lblPaperSize.AutoSize = true;
            lblPaperSize.Location = new Point(5, 16);
            lblPaperSize.Name = "lblPaperSize";
            lblPaperSize.Size = new Size(58, 13);
            lblPaperSize.TabIndex = 0;
            lblPaperSize.Text = "Paper Size";
            // 
            // optOrientationLandscape
            // 
            optOrientationLandscape.AutoSize = true;
            optOrientationLandscape.Location = new Point(176, 45);
            optOrientationLandscape.Name = "optOrientationLandscape";
            optOrientationLandscape.Size = new Size(78, 17);
            optOrientationLandscape.TabIndex = 3;
            optOrientationLandscape.TabStop = true;
            optOrientationLandscape.Text = "Landscape";
            optOrientationLandscape.UseVisualStyleBackColor = true;
            // 
            // optOrientationPortrait
            // 
            optOrientationPortrait.AutoSize = true;
            optOrientationPortrait.Location = new Point(85, 45);
            optOrientationPortrait.Name = "optOrientationPortrait";
            optOrientationPortrait.Size = new Size(58, 17);
            optOrientationPortrait.TabIndex = 2;
            optOrientationPortrait.TabStop = true;
            optOrientationPortrait.Text = "Portrait";
            optOrientationPortrait.UseVisualStyleBackColor = true;
            // 
            // gbWatermark
            // 
            gbWatermark.Controls.Add(gbWatermarkPanel);
            gbWatermark.Location = new Point(74, 146);
            gbWatermark.Name = "gbWatermark";
            gbWatermark.Size = new Size(341, 86);
            gbWatermark.TabIndex = 6;
            gbWatermark.TabStop = false;
            gbWatermark.Text = "PDF Security";
            // 
            // gbWatermarkPanel
            // 
            gbWatermarkPanel.Controls.Add(cboTemplatesWatermark1);
            gbWatermarkPanel.Controls.Add(cbSecurityCustomize);
            gbWatermarkPanel.Controls.Add(cboTemplatesSecurity1);
            gbWatermarkPanel.Controls.Add(cbWatermarkCustomize);
            gbWatermarkPanel.Controls.Add(Label4);
            gbWatermarkPanel.Controls.Add(Label1);
            gbWatermarkPanel.Location = new Point(6, 19);
            gbWatermarkPanel.Name = "gbWatermarkPanel";
            gbWatermarkPanel.Size = new Size(329, 60);
            gbWatermarkPanel.TabIndex = 0;
            // 
            // cbSecurityCustomize
            // 
            cbSecurityCustomize.Image = (Image)resources.GetObject("cbSecurityCustomize.Image");
            cbSecurityCustomize.Location = new Point(302, 29);
            cbSecurityCustomize.Name = "cbSecurityCustomize";
            cbSecurityCustomize.Size = new Size(24, 24);
            cbSecurityCustomize.TabIndex = 5;
            cbSecurityCustomize.TextAlign = ContentAlignment.MiddleRight;
            cbSecurityCustomize.TextImageRelation = TextImageRelation.ImageBeforeText;
            cbSecurityCustomize.UseVisualStyleBackColor = true;
            // 
            // cbWatermarkCustomize
            // 
            cbWatermarkCustomize.Image = (Image)resources.GetObject("cbWatermarkCustomize.Image");
            cbWatermarkCustomize.Location = new Point(302, 3);
            cbWatermarkCustomize.Name = "cbWatermarkCustomize";
            cbWatermarkCustomize.Size = new Size(24, 24);
            cbWatermarkCustomize.TabIndex = 2;
            cbWatermarkCustomize.TextAlign = ContentAlignment.MiddleRight;
            cbWatermarkCustomize.TextImageRelation = TextImageRelation.ImageBeforeText;
            cbWatermarkCustomize.UseVisualStyleBackColor = true;
            // 
            // cmdCancel
            // 
            cmdCancel.DialogResult = DialogResult.Cancel;
            cmdCancel.Location = new Point(571, 282);
            cmdCancel.Name = "cmdCancel";
            cmdCancel.Size = new Size(142, 35);
            cmdCancel.TabIndex = 9;
            cmdCancel.Text = "&Cancel";
            cmdCancel.UseVisualStyleBackColor = true;
            // 
            // PictureBox1
            // 
            PictureBox1.BackColor = Color.Silver;
            PictureBox1.Location = new Point(5, 259);
            PictureBox1.Name = "PictureBox1";
            PictureBox1.Size = new Size(770, 1);
            PictureBox1.TabIndex = 41;
            PictureBox1.TabStop = false;
            // 
            // Panel1
            // 
            Panel1.Controls.Add(optOrientationPortrait);
            Panel1.Controls.Add(lblPaperSize);
            Panel1.Controls.Add(cboPaperSize);
            Panel1.Controls.Add(optOrientationLandscape);
            Panel1.Location = new Point(430, 145);
            Panel1.Name = "Panel1";
            Panel1.Size = new Size(290, 80);
            Panel1.TabIndex = 5;
            // 
            // cmbPDF
            // 
            cmbPDF.DropDownStyle = ComboBoxStyle.DropDownList;
            cmbPDF.Enabled = false;
            cmbPDF.FormattingEnabled = true;
            cmbPDF.Location = new Point(71, 45);
            cmbPDF.Name = "cmbPDF";
            cmbPDF.Size = new Size(343, 21);
            cmbPDF.TabIndex = 1;
            // 
            // OpenFileDialog1
            // 
            OpenFileDialog1.FileName = "OpenFileDialog1";
            OpenFileDialog1.Multiselect = true;
            // 
            // fSaveFilesAsPdf
            // 
            AcceptButton = cmdConvert;
            AutoScaleDimensions = new SizeF(6.0f, 13.0f);
            AutoScaleMode = AutoScaleMode.Font;
            BackgroundImage = (Image)resources.GetObject("$this.BackgroundImage");
            BackgroundImageLayout = ImageLayout.None;
            CancelButton = cmdCancel;
            ClientSize = new Size(726, 380);
            Controls.Add(cmbPDF);
            Controls.Add(Panel1);
            Controls.Add(cmdCancel);
            Controls.Add(PictureBox1);
            Controls.Add(lblWarning);
            Controls.Add(cmdConvert);
            Controls.Add(Label2);
            Controls.Add(gbWatermark);
            Controls.Add(cmdBrowse);
            Controls.Add(tbDestinationFolder);
            Controls.Add(lblDestinationFileFolder);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "fSaveFilesAsPdf";
            StartPosition = FormStartPosition.CenterScreen;
            Text = "Batch Files Converter";
            gbWatermark.ResumeLayout(false);
            gbWatermarkPanel.ResumeLayout(false);
            gbWatermarkPanel.PerformLayout();
            ((ISupportInitialize)PictureBox1).EndInit();
            Panel1.ResumeLayout(false);
            Panel1.PerformLayout();
            ResumeLayout(false);
            PerformLayout();
        }

        private void cmdBrowse_Click(object sender, EventArgs e)
        {
            try
            {
                tbDestinationFolder.Text = "";
                switch (cmbPDF.SelectedIndex)
                {
                    case 0:
                        {
                            if (My.MyProject.Computer.FileSystem.DirectoryExists(tbDestinationFolder.Text))
                            {
                                FBD.SelectedPath = tbDestinationFolder.Text;
                            }

                            FBD.ShowNewFolderButton = true;
                            FBD.Description = "Choose a destination folder from your disk where the PDF files would be saved.";
                            if ((FBD.ShowDialog() == DialogResult.OK))
                            {
                                tbDestinationFolder.Text = FBD.SelectedPath;
                            }

                            break;
                        }

                    case 1:
                        {
                            string strPath = "";
                            strPath = Strings.Trim(AskForFilePathToSave());
                            if ((strPath ?? "") != ("" ?? ""))
                            {
                                strPath = mFileHandling.GetFileName250characters(strPath);
                                tbDestinationFolder.Text = strPath;
                            }

                            break;
                        }

                    case 2:
                        {
                            string strPath = "";
                            strPath = OpenFileFromDisk();
                            if ((strPath ?? "") != ("" ?? ""))
                            {
                                tbDestinationFolder.Text = strPath;
                            }

                            break;
                        }

                    case 3:
                        {
                            string strPath = "";
                            strPath = OpenFileFromDisk();
                            if ((strPath ?? "") != ("" ?? ""))
                            {
                                tbDestinationFolder.Text = strPath;
                            }

                            break;
                        }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "DocumentProcess.cmdBrowse_Click");
                ProjectData.ClearProjectError();
            }
        }

        public string OpenFileFromDisk()
        {
            try
            {
                string strFile = "";
                string strFilter = "PDF files (*.pdf)|*.pdf";
                if (My.MyProject.Computer.FileSystem.DirectoryExists(mMain.objUISettings.strPSTFolder))
                {
                    OpenFileDialog1.InitialDirectory = mMain.objUISettings.strPSTFolder;
                }

                OpenFileDialog1.Filter = strFilter;
                OpenFileDialog1.Multiselect = false;
                OpenFileDialog1.FileName = "";
                if (OpenFileDialog1.ShowDialog() == DialogResult.OK)
                {
                    strFile = OpenFileDialog1.FileName;
                }

                return strFile;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "FileOI.OpenFileFromDisk");
                ProjectData.ClearProjectError();
            }

            return default;
        }

        public string AskForFilePathToSave(string filename = "")
        {
            try
            {
                string path = "";
                path = SaveFileToDisk(" Adobe Portable (*.pdf)|*.pdf", filename);
                return path;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "FileOI.OpenFileFromDisk");
                ProjectData.ClearProjectError();
            }

            return default;
        }

        public string SaveFileToDisk(string strFilter, string filename = "")
        {
            try
            {
                ProjectData.ClearProjectError();
                string sFile;
                sFile = "";
                int attempt = 0;
                while (true)
                {
                    if (My.MyProject.Computer.FileSystem.DirectoryExists(mMain.objUISettings.EmailDestinationFolder))
                    {
                        SaveFileDialog1.InitialDirectory = mMain.objUISettings.EmailDestinationFolder;
                    }

                    SaveFileDialog1.Filter = strFilter;
                    SaveFileDialog1.FileName = filename;

                    // from here on a failing statement is skipped and the next one runs
                    ProjectData.ClearProjectError();
                    bool accepted;
                    try
                    {
                        accepted = SaveFileDialog1.ShowDialog() == DialogResult.OK;
                    }
                    catch (Exception ex)
                    {
                        ProjectData.SetProjectError(ex);
                        accepted = true;
                    }

                    if (accepted == true)
                    {
                        try
                        {
                            mMain.objUISettings.EmailDestinationFolder = mFileHandling.fncGetFolderPath(SaveFileDialog1.FileName);
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                        }

                        try
                        {
                            mMain.objUISettings.SaveUICommon();
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                        }

                        ProjectData.ClearProjectError();
                        try
                        {
                            sFile = SaveFileDialog1.FileName;
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                        }

                        if (Information.Err().Number == 5)
                        {
                            if (!(attempt > 2))
                            {
                                Information.Err().Clear();
                                attempt = attempt + 1;
                                Interaction.MsgBox(filename + Constants.vbCrLf + Constants.vbCrLf + "Path is too long. Try with a shorter name.", MsgBoxStyle.Exclamation);
                                continue;
                            }

                            Interaction.MsgBox("Cannot Output because of the following error:" + Constants.vbCrLf + Information.Err().Description, MsgBoxStyle.Critical);
                            Information.Err().Clear();
                            return default;
                        }
                        else if ((Information.Err().Number != 0))
                        {
                            mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "FileOI.SaveFileToDisk");
                            ProjectData.ClearProjectError();
                            return default;
                        }
                    }

                    break;
                }

                Information.Err().Clear();
                return sFile;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "FileOI.SaveFileToDisk");
                ProjectData.ClearProjectError();
            }

            return default;
        }

        private void cmdConvert_Click(object sender, EventArgs e)
        {
            try
            {
                switch (intPdfOption)
                {
                    case mGlobal.ePdfExportMode.eConvertEachFileToOwnPdf:
                        {
                            if ((tbDestinationFolder.Text ?? "") == ("" ?? ""))
                            {
                                lblWarning.Text = "Destination folder is required";
                                return;
                            }

                            if (!My.MyProject.Computer.FileSystem.DirectoryExists(tbDestinationFolder.Text))
                            {
                                lblWarning.Text = "Destination folder does not exists!";
                                return;
                            }

                            break;
                        }

                    case mGlobal.ePdfExportMode.eCombineFilesInOnePdf:
                        {
                            if ((tbDestinationFolder.Text ?? "") == ("" ?? ""))
                            {
                                lblWarning.Text = "You need to specify a location to save the PDF";
                                return;
                            }

                            break;
                        }

                    case mGlobal.ePdfExportMode.AppendToPdf:
                    case mGlobal.ePdfExportMode.InsertAsCoverPage:
                        {
                            if ((tbDestinationFolder.Text ?? "") == ("" ?? ""))
                            {
                                lblWarning.Text = "You need to choose an existing PDF file to continue";
                                return;
                            }

                            break;
                        }
                }

                mGlobal.objGlobalSettings.intPaperSize = mSettings.GetWordPaperSizeFromSelectedIndex(cboPaperSize.SelectedIndex);
                if (optOrientationPortrait.Checked)
                {
                    mGlobal.objGlobalSettings.intPaperOrientation = 0;
                }
                else
                {
                    mGlobal.objGlobalSettings.intPaperOrientation = 1;
                }

                mGlobal.objGlobalSettings.DefaultTemplateWatermark1 = cboTemplatesWatermark1.Text;
                mGlobal.objGlobalSettings.DefaultTemplateSecurity1 = cboTemplatesSecurity1.Text;
                mGlobal.objGlobalSettings.WriteSettings();
                mMain.objUISettings.FolderDestinationFolder = tbDestinationFolder.Text;
                mMain.objUISettings.SaveUICommon();
                DialogResult = DialogResult.OK;
                this.Hide();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "DocumentProcess.cmdBrowse_Click");
                ProjectData.ClearProjectError();
            }
        }

        private void fSaveAsPdf_Load(object sender, EventArgs e)
        {
            LoadTemplatesToComboBox();
        }

        private void LoadTemplatesToComboBox()
        {
            try
            {
                subloadOtherOptions();
                ComboBox cbo = cmbPDF;
                cbo.Items.Add("Convert each file to own PDF file");
                cbo.Items.Add("Combine all files into one PDF file");
                cbo.Items.Add("Append all files to an existing PDF file");
                cbo.Items.Add("Insert all files as cover page of an existing PDF file");
                cbo.SelectedIndex = (int)intPdfOption;
                tbDestinationFolder.Text = mMain.objUISettings.FolderDestinationFolder;
                cbo = null;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "frmSettings.LoadTemplatesToComboBox");
                ProjectData.ClearProjectError();
            }
        }

        private void subloadOtherOptions()
        {
            try
            {
                ComboBox objCbo = cboPaperSize;
                objCbo.Items.Clear();
                objCbo.Items.Add("Letter");
                objCbo.Items.Add("Tabloid");
                objCbo.Items.Add("Ledger");
                objCbo.Items.Add("Legal");
                objCbo.Items.Add("Executive");
                objCbo.Items.Add("A3");
                objCbo.Items.Add("A4");
                objCbo.Items.Add("A5");
                objCbo.Items.Add("B4");
                objCbo.Items.Add("B5");
                objCbo.Items.Add("Note");
                objCbo.Items.Add("11x17");
                objCbo.Items.Add("");
                objCbo = null;
                cboPaperSize.SelectedIndex = mSettings.GetSelectedIndexFromPaperSize(mGlobal.objGlobalSettings.intPaperSize);
                if (mGlobal.objGlobalSettings.intPaperOrientation == 0)
                {
                    optOrientationPortrait.Checked = true;
                }
                else
                {
                    optOrientationLandscape.Checked = true;
                }

                cboTemplatesWatermark1.Items.Clear();
                cboTemplatesSecurity1.Items.Clear();
                string templatesFolder = Conversions.ToString(mFunctions.fNZ(mSecurityWatermark.GetTemplatesFolder(), VariantType.Char));
                if ((templatesFolder ?? "") != ("" ?? ""))
                {
                    // avoid none being selected and corrupting the preferences file. User cannot unselect it now
                    cboTemplatesWatermark1.Items.Add(" ");
                    cboTemplatesSecurity1.Items.Add(" ");
                    foreach (string fileName in My.MyProject.Computer.FileSystem.GetFiles(templatesFolder))
                    {
                        string tempFileName = mFileHandling.GetFileNameWithoutExtension(fileName);
                        // load watermarks
                        if (Strings.LCase(Strings.Right(fileName, Strings.Len(".wprofile"))) == ".wprofile")
                        {
                            cboTemplatesWatermark1.Items.Add(tempFileName);
                        }
                        // load security profiles
                        else if (Strings.LCase(Strings.Right(fileName, Strings.Len(".sprofile"))) == ".sprofile")
                        {
                            cboTemplatesSecurity1.Items.Add(tempFileName);
                        }
                    }

                    // set default watermark and security profiles from setting file; a failure is skipped
                    try
                    {
                        if ((Strings.Trim(mGlobal.objGlobalSettings.DefaultTemplateWatermark1) ?? "") != ("" ?? ""))
                        {
                            cboTemplatesWatermark1.Text = mGlobal.objGlobalSettings.DefaultTemplateWatermark1;
                        }
                    }
                    catch (Exception ex)
                    {
                        ProjectData.SetProjectError(ex);
                    }

                    try
                    {
                        if ((Strings.Trim(mGlobal.objGlobalSettings.DefaultTemplateSecurity1) ?? "") != ("" ?? ""))
                        {
                            cboTemplatesSecurity1.Text = mGlobal.objGlobalSettings.DefaultTemplateSecurity1;
                        }
                    }
                    catch (Exception ex)
                    {
                        ProjectData.SetProjectError(ex);
                    }

                    ProjectData.ClearProjectError();
                    return;
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "frmSettings.subloadOtherOptions");
                ProjectData.ClearProjectError();
            }
        }

        private void cbWatermarkCustomize_Click(object sender, EventArgs e)
        {
            mMain.subShowSettings(2);
            subloadOtherOptions();
        }

        private void cbSecurityCustomize_Click(object sender, EventArgs e)
        {
            mMain.subShowSettings(3);
            subloadOtherOptions();
        }

        private void lblPurchase_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            mUrl.PurchaseUrl();
        }

        private void cmbPDF_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                tbDestinationFolder.Text = "";
                switch (cmbPDF.SelectedIndex)
                {
                    case 0:
                        {
                            lblDestinationFileFolder.Text = "Save in";
                            cmdBrowse.Text = "Browse...";
                            break;
                        }

                    case 1:
                        {
                            lblDestinationFileFolder.Text = "Save in";
                            cmdBrowse.Text = "Browse...";
                            break;
                        }

                    case 2:
                        {
                            lblDestinationFileFolder.Text = "Append to Existing PDF file";
                            cmdBrowse.Text = "Choose...";
                            break;
                        }

                    case 3:
                        {
                            lblDestinationFileFolder.Text = "Append to Existing PDF file";
                            cmdBrowse.Text = "Choose...";
                            break;
                        }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "frmSettings.cmbPDF_SelectedIndexChanged");
                ProjectData.ClearProjectError();
            }
        }
    }
}
