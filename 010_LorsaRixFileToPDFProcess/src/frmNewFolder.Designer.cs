using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace LorsaRix.FileToPDFProcess
{
    [DesignerGenerated]
    public class frmNewFolder : Form
    {
        public frmNewFolder() : base()
        {
            this.Load += new EventHandler(this.frmNewFolder_Load);
            this.objAutomation = new LorsaRix.FileToPDFHelper.cAutomation();
            this.InitializeComponent();
        }

        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && this.components != null)
                {
                    this.components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        private IContainer components;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        [AccessedThroughProperty("cmdChooseSourceFolder")]
        private Button _cmdChooseSourceFolder;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        [AccessedThroughProperty("cmdAddNewExtension")]
        private Button _cmdAddNewExtension;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        [AccessedThroughProperty("cmdRemoveExtensions")]
        private Button _cmdRemoveExtensions;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        [AccessedThroughProperty("cmdChooseOutputFolder")]
        private Button _cmdChooseOutputFolder;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        [AccessedThroughProperty("cmdSave")]
        private Button _cmdSave;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        [AccessedThroughProperty("cmdExit")]
        private Button _cmdExit;

        internal Label lblSourceFolder
        {
            get
            {
                return this._lblSourceFolder;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._lblSourceFolder = value;
            }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        [AccessedThroughProperty("lblSourceFolder")]

        private Label _lblSourceFolder;
        internal TextBox tbSourceFolder
        {
            get
            {
                return this._tbSourceFolder;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._tbSourceFolder = value;
            }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        [AccessedThroughProperty("tbSourceFolder")]

        private TextBox _tbSourceFolder;
        internal Button cmdChooseSourceFolder
        {
            get
            {
                return this._cmdChooseSourceFolder;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var obj = new EventHandler(this.cmdChooseSourceFolder_Click);
                Button button = this._cmdChooseSourceFolder;
                if (button != null)
                {
                    button.Click -= obj;
                }
                this._cmdChooseSourceFolder = value;
                button = this._cmdChooseSourceFolder;
                if (button != null)
                {
                    button.Click += obj;
                }
            }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        [AccessedThroughProperty("lblExtensions")]

        private Label _lblExtensions;
        internal Label lblExtensions
        {
            get
            {
                return this._lblExtensions;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._lblExtensions = value;
            }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        [AccessedThroughProperty("txtNewExtension")]

        private TextBox _txtNewExtension;
        internal TextBox txtNewExtension
        {
            get
            {
                return this._txtNewExtension;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._txtNewExtension = value;
            }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        [AccessedThroughProperty("lbExtensions")]

        private ListBox _lbExtensions;
        internal ListBox lbExtensions
        {
            get
            {
                return this._lbExtensions;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._lbExtensions = value;
            }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        [AccessedThroughProperty("lblEnterDotNote")]

        private Label _lblEnterDotNote;
        internal Label lblEnterDotNote
        {
            get
            {
                return this._lblEnterDotNote;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._lblEnterDotNote = value;
            }
        }

        internal Button cmdAddNewExtension
        {
            get
            {
                return this._cmdAddNewExtension;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var obj = new EventHandler(this.cmdAddNewExtension_Click);
                Button button = this._cmdAddNewExtension;
                if (button != null)
                {
                    button.Click -= obj;
                }
                this._cmdAddNewExtension = value;
                button = this._cmdAddNewExtension;
                if (button != null)
                {
                    button.Click += obj;
                }
            }
        }

        internal Button cmdRemoveExtensions
        {
            get
            {
                return this._cmdRemoveExtensions;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var obj = new EventHandler(this.cmdRemoveExtensions_Click);
                Button button = this._cmdRemoveExtensions;
                if (button != null)
                {
                    button.Click -= obj;
                }
                this._cmdRemoveExtensions = value;
                button = this._cmdRemoveExtensions;
                if (button != null)
                {
                    button.Click += obj;
                }
            }
        }

        internal Button cmdChooseOutputFolder
        {
            get
            {
                return this._cmdChooseOutputFolder;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var obj = new EventHandler(this.cmdChooseOutputFolder_Click);
                Button button = this._cmdChooseOutputFolder;
                if (button != null)
                {
                    button.Click -= obj;
                }
                this._cmdChooseOutputFolder = value;
                button = this._cmdChooseOutputFolder;
                if (button != null)
                {
                    button.Click += obj;
                }
            }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        [AccessedThroughProperty("tbOutputFolder")]

        private TextBox _tbOutputFolder;
        internal TextBox tbOutputFolder
        {
            get
            {
                return this._tbOutputFolder;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._tbOutputFolder = value;
            }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        [AccessedThroughProperty("lblOutputFolder")]

        private Label _lblOutputFolder;
        internal Label lblOutputFolder
        {
            get
            {
                return this._lblOutputFolder;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._lblOutputFolder = value;
            }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        [AccessedThroughProperty("ckhActive")]

        private CheckBox _ckhActive;
        internal CheckBox ckhActive
        {
            get
            {
                return this._ckhActive;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._ckhActive = value;
            }
        }

        internal Button cmdSave
        {
            get
            {
                return this._cmdSave;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var obj = new EventHandler(this.cmdSave_Click);
                Button button = this._cmdSave;
                if (button != null)
                {
                    button.Click -= obj;
                }
                this._cmdSave = value;
                button = this._cmdSave;
                if (button != null)
                {
                    button.Click += obj;
                }
            }
        }

        internal Button cmdExit
        {
            get
            {
                return this._cmdExit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var obj = new EventHandler(this.cmdExit_Click);
                Button button = this._cmdExit;
                if (button != null)
                {
                    button.Click -= obj;
                }
                this._cmdExit = value;
                button = this._cmdExit;
                if (button != null)
                {
                    button.Click += obj;
                }
            }
        }

        public LorsaRix.FileToPDFHelper.cAutomation objAutomation;
        public bool blnNewFolder;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        [AccessedThroughProperty("Label4")]

        private Label _Label4;
        internal Label Label4
        {
            get
            {
                return this._Label4;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._Label4 = value;
            }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        [AccessedThroughProperty("il17")]

        private ImageList _il17;
        internal ImageList il17
        {
            get
            {
                return this._il17;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._il17 = value;
            }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        [AccessedThroughProperty("FBD")]

        private FolderBrowserDialog _FBD;
        internal FolderBrowserDialog FBD
        {
            get
            {
                return this._FBD;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._FBD = value;
            }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        [AccessedThroughProperty("lblWarning")]

        private Label _lblWarning;
        internal Label lblWarning
        {
            get
            {
                return this._lblWarning;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._lblWarning = value;
            }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        [AccessedThroughProperty("Label1")]

        private Label _Label1;
        internal Label Label1
        {
            get
            {
                return this._Label1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._Label1 = value;
            }
        }

        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmNewFolder));
            this.lblSourceFolder = new System.Windows.Forms.Label();
            this.tbSourceFolder = new System.Windows.Forms.TextBox();
            this.cmdChooseSourceFolder = new System.Windows.Forms.Button();
            this.il17 = new System.Windows.Forms.ImageList(this.components);
            this.lblExtensions = new System.Windows.Forms.Label();
            this.txtNewExtension = new System.Windows.Forms.TextBox();
            this.lbExtensions = new System.Windows.Forms.ListBox();
            this.lblEnterDotNote = new System.Windows.Forms.Label();
            this.cmdAddNewExtension = new System.Windows.Forms.Button();
            this.cmdRemoveExtensions = new System.Windows.Forms.Button();
            this.cmdChooseOutputFolder = new System.Windows.Forms.Button();
            this.tbOutputFolder = new System.Windows.Forms.TextBox();
            this.lblOutputFolder = new System.Windows.Forms.Label();
            this.ckhActive = new System.Windows.Forms.CheckBox();
            this.cmdSave = new System.Windows.Forms.Button();
            this.cmdExit = new System.Windows.Forms.Button();
            this.Label4 = new System.Windows.Forms.Label();
            this.FBD = new System.Windows.Forms.FolderBrowserDialog();
            this.lblWarning = new System.Windows.Forms.Label();
            this.Label1 = new System.Windows.Forms.Label();
            this.SuspendLayout();
            // 
            // lblSourceFolder
            // 
            this.lblSourceFolder.AutoSize = true;
            this.lblSourceFolder.Location = new System.Drawing.Point(27, 33);
            this.lblSourceFolder.Name = "lblSourceFolder";
            this.lblSourceFolder.Size = new System.Drawing.Size(63, 13);
            this.lblSourceFolder.TabIndex = 1;
            this.lblSourceFolder.Text = "Input Folder";
            // 
            // tbSourceFolder
            // 
            this.tbSourceFolder.Location = new System.Drawing.Point(106, 30);
            this.tbSourceFolder.Name = "tbSourceFolder";
            this.tbSourceFolder.Size = new System.Drawing.Size(393, 20);
            this.tbSourceFolder.TabIndex = 2;
            // 
            // cmdChooseSourceFolder
            // 
            this.cmdChooseSourceFolder.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cmdChooseSourceFolder.ImageKey = "folder_source";
            this.cmdChooseSourceFolder.ImageList = this.il17;
            this.cmdChooseSourceFolder.Location = new System.Drawing.Point(505, 27);
            this.cmdChooseSourceFolder.Name = "cmdChooseSourceFolder";
            this.cmdChooseSourceFolder.Size = new System.Drawing.Size(115, 27);
            this.cmdChooseSourceFolder.TabIndex = 3;
            this.cmdChooseSourceFolder.Text = "Choose...";
            this.cmdChooseSourceFolder.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.cmdChooseSourceFolder.UseVisualStyleBackColor = true;
            // 
            // il17
            // 
            this.il17.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("il17.ImageStream")));
            this.il17.TransparentColor = System.Drawing.Color.Transparent;
            this.il17.Images.SetKeyName(0, "save");
            this.il17.Images.SetKeyName(1, "delete");
            this.il17.Images.SetKeyName(2, "folder_source");
            this.il17.Images.SetKeyName(3, "folder_output");
            // 
            // lblExtensions
            // 
            this.lblExtensions.Location = new System.Drawing.Point(7, 61);
            this.lblExtensions.Name = "lblExtensions";
            this.lblExtensions.Size = new System.Drawing.Size(93, 39);
            this.lblExtensions.TabIndex = 4;
            this.lblExtensions.Text = "Process these extensions only";
            // 
            // txtNewExtension
            // 
            this.txtNewExtension.Location = new System.Drawing.Point(106, 61);
            this.txtNewExtension.Name = "txtNewExtension";
            this.txtNewExtension.Size = new System.Drawing.Size(217, 20);
            this.txtNewExtension.TabIndex = 5;
            // 
            // lbExtensions
            // 
            this.lbExtensions.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lbExtensions.FormattingEnabled = true;
            this.lbExtensions.Location = new System.Drawing.Point(106, 87);
            this.lbExtensions.Name = "lbExtensions";
            this.lbExtensions.Size = new System.Drawing.Size(217, 249);
            this.lbExtensions.Sorted = true;
            this.lbExtensions.TabIndex = 9;
            // 
            // lblEnterDotNote
            // 
            this.lblEnterDotNote.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblEnterDotNote.Location = new System.Drawing.Point(4, 100);
            this.lblEnterDotNote.Name = "lblEnterDotNote";
            this.lblEnterDotNote.Size = new System.Drawing.Size(96, 98);
            this.lblEnterDotNote.TabIndex = 8;
            this.lblEnterDotNote.Text = "NOTE: Enter an extension names without the dot (.) E.g., txt";
            // 
            // cmdAddNewExtension
            // 
            this.cmdAddNewExtension.Image = ((System.Drawing.Image)(resources.GetObject("cmdAddNewExtension.Image")));
            this.cmdAddNewExtension.Location = new System.Drawing.Point(329, 61);
            this.cmdAddNewExtension.Name = "cmdAddNewExtension";
            this.cmdAddNewExtension.Size = new System.Drawing.Size(121, 27);
            this.cmdAddNewExtension.TabIndex = 6;
            this.cmdAddNewExtension.Text = "Add";
            this.cmdAddNewExtension.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cmdAddNewExtension.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.cmdAddNewExtension.UseVisualStyleBackColor = true;
            // 
            // cmdRemoveExtensions
            // 
            this.cmdRemoveExtensions.ImageKey = "delete";
            this.cmdRemoveExtensions.ImageList = this.il17;
            this.cmdRemoveExtensions.Location = new System.Drawing.Point(329, 94);
            this.cmdRemoveExtensions.Name = "cmdRemoveExtensions";
            this.cmdRemoveExtensions.Size = new System.Drawing.Size(121, 28);
            this.cmdRemoveExtensions.TabIndex = 7;
            this.cmdRemoveExtensions.Text = "Remove";
            this.cmdRemoveExtensions.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cmdRemoveExtensions.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.cmdRemoveExtensions.UseVisualStyleBackColor = true;
            // 
            // cmdChooseOutputFolder
            // 
            this.cmdChooseOutputFolder.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cmdChooseOutputFolder.ImageKey = "folder_output";
            this.cmdChooseOutputFolder.ImageList = this.il17;
            this.cmdChooseOutputFolder.Location = new System.Drawing.Point(505, 343);
            this.cmdChooseOutputFolder.Name = "cmdChooseOutputFolder";
            this.cmdChooseOutputFolder.Size = new System.Drawing.Size(115, 27);
            this.cmdChooseOutputFolder.TabIndex = 14;
            this.cmdChooseOutputFolder.Text = "Choose...";
            this.cmdChooseOutputFolder.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.cmdChooseOutputFolder.UseVisualStyleBackColor = true;
            // 
            // tbOutputFolder
            // 
            this.tbOutputFolder.Location = new System.Drawing.Point(106, 346);
            this.tbOutputFolder.Name = "tbOutputFolder";
            this.tbOutputFolder.Size = new System.Drawing.Size(393, 20);
            this.tbOutputFolder.TabIndex = 13;
            // 
            // lblOutputFolder
            // 
            this.lblOutputFolder.AutoSize = true;
            this.lblOutputFolder.Location = new System.Drawing.Point(27, 349);
            this.lblOutputFolder.Name = "lblOutputFolder";
            this.lblOutputFolder.Size = new System.Drawing.Size(71, 13);
            this.lblOutputFolder.TabIndex = 12;
            this.lblOutputFolder.Text = "Output Folder";
            // 
            // ckhActive
            // 
            this.ckhActive.AutoSize = true;
            this.ckhActive.Checked = true;
            this.ckhActive.CheckState = System.Windows.Forms.CheckState.Checked;
            this.ckhActive.Location = new System.Drawing.Point(106, 372);
            this.ckhActive.Name = "ckhActive";
            this.ckhActive.Size = new System.Drawing.Size(56, 17);
            this.ckhActive.TabIndex = 15;
            this.ckhActive.Text = "Active";
            this.ckhActive.UseVisualStyleBackColor = true;
            // 
            // cmdSave
            // 
            this.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cmdSave.ImageKey = "save";
            this.cmdSave.ImageList = this.il17;
            this.cmdSave.Location = new System.Drawing.Point(384, 427);
            this.cmdSave.Name = "cmdSave";
            this.cmdSave.Size = new System.Drawing.Size(115, 28);
            this.cmdSave.TabIndex = 16;
            this.cmdSave.Text = "&Save";
            this.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.cmdSave.UseVisualStyleBackColor = true;
            // 
            // cmdExit
            // 
            this.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdExit.Location = new System.Drawing.Point(505, 427);
            this.cmdExit.Name = "cmdExit";
            this.cmdExit.Size = new System.Drawing.Size(115, 28);
            this.cmdExit.TabIndex = 17;
            this.cmdExit.Text = "E&xit";
            this.cmdExit.UseVisualStyleBackColor = true;
            // 
            // Label4
            // 
            this.Label4.AutoSize = true;
            this.Label4.Location = new System.Drawing.Point(12, 9);
            this.Label4.Name = "Label4";
            this.Label4.Size = new System.Drawing.Size(181, 13);
            this.Label4.TabIndex = 0;
            this.Label4.Text = "Enter information for PDF Automation";
            // 
            // lblWarning
            // 
            this.lblWarning.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblWarning.ForeColor = System.Drawing.Color.Red;
            this.lblWarning.Location = new System.Drawing.Point(329, 180);
            this.lblWarning.Name = "lblWarning";
            this.lblWarning.Size = new System.Drawing.Size(291, 78);
            this.lblWarning.TabIndex = 11;
            this.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // Label1
            // 
            this.Label1.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Label1.Location = new System.Drawing.Point(329, 125);
            this.Label1.Name = "Label1";
            this.Label1.Size = new System.Drawing.Size(291, 42);
            this.Label1.TabIndex = 10;
            this.Label1.Text = "If no extensions are provided, every file type will be converted to PDF";
            // 
            // frmNewFolder
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(632, 470);
            this.Controls.Add(this.Label1);
            this.Controls.Add(this.lblWarning);
            this.Controls.Add(this.Label4);
            this.Controls.Add(this.cmdSave);
            this.Controls.Add(this.cmdExit);
            this.Controls.Add(this.ckhActive);
            this.Controls.Add(this.cmdChooseOutputFolder);
            this.Controls.Add(this.tbOutputFolder);
            this.Controls.Add(this.lblOutputFolder);
            this.Controls.Add(this.txtNewExtension);
            this.Controls.Add(this.lbExtensions);
            this.Controls.Add(this.lblEnterDotNote);
            this.Controls.Add(this.cmdAddNewExtension);
            this.Controls.Add(this.cmdRemoveExtensions);
            this.Controls.Add(this.lblExtensions);
            this.Controls.Add(this.cmdChooseSourceFolder);
            this.Controls.Add(this.tbSourceFolder);
            this.Controls.Add(this.lblSourceFolder);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmNewFolder";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Customize folder for PDF Automation";
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        private void cmdSave_Click(object sender, EventArgs e)
        {
            ProjectData.ClearProjectError();
            try
            {
                if (this.tbSourceFolder.Text == "" | !My.MyProject.Computer.FileSystem.DirectoryExists(this.tbSourceFolder.Text))
                {
                    this.lblWarning.Text = "Please select a valid Input folder";
                    return;
                }

                if (this.tbOutputFolder.Text == "" | !My.MyProject.Computer.FileSystem.DirectoryExists(this.tbOutputFolder.Text))
                {
                    this.lblWarning.Text = "Please select a valid Output folder";
                    return;
                }

                if (Operators.CompareString(Strings.LCase(mPDFMerger.fncClearEndSlash(Strings.Trim(this.tbOutputFolder.Text))), Strings.LCase(mPDFMerger.fncClearEndSlash(Strings.Trim(this.tbSourceFolder.Text))), false) == 0)
                {
                    this.lblWarning.Text = "Input and Output folders cannot be the same one!";
                    return;
                }

                if (this.blnNewFolder)
                {
                    if (LorsaRix.FileToPDFHelper.mGlobal.objGlobalSettings.objAutomationList.dicList.ContainsKey(this.tbSourceFolder.Text))
                    {
                        this.lblWarning.Text = "The Input folder '" + this.tbSourceFolder.Text + "' is already in the list of watched folders for PDF automation!\r\n\r\nPlease specify another Input folder";
                        return;
                    }
                }

                this.DialogResult = DialogResult.OK;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                LorsaRix.FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "frmNewFolder.cmdSave_Click");
                ProjectData.ClearProjectError();
            }
        }

        private void cmdExit_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
        }

        private void cmdChooseSourceFolder_Click(object sender, EventArgs e)
        {
            ProjectData.ClearProjectError();
            try
            {
                this.FBD.Description = Conversions.ToString("Choose the Input folder from which files will be converted to PDF documents");
                if (this.FBD.ShowDialog() == DialogResult.OK)
                {
                    this.tbSourceFolder.Text = Conversions.ToString(this.FBD.SelectedPath);
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                LorsaRix.FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "frmNewFolder.cmdChooseSourceFolder_Click");
                ProjectData.ClearProjectError();
            }
        }

        private void cmdChooseOutputFolder_Click(object sender, EventArgs e)
        {
            ProjectData.ClearProjectError();
            try
            {
                this.FBD.Description = Conversions.ToString("Choose the folder where the PDF documents converted from the files of the Input folder will be stored");
                if (this.FBD.ShowDialog() == DialogResult.OK)
                {
                    this.tbOutputFolder.Text = Conversions.ToString(this.FBD.SelectedPath);
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                LorsaRix.FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "frmNewFolder.cmdChooseOutputFolder_Click");
                ProjectData.ClearProjectError();
            }
        }

        private void cmdAddNewExtension_Click(object sender, EventArgs e)
        {
            ProjectData.ClearProjectError();
            try
            {
                string value = Strings.Trim(this.txtNewExtension.Text);
                if (Operators.CompareString(value, "", false) != 0)
                {
                    if (!this.lbExtensions.Items.Contains(value))
                    {
                        this.lbExtensions.Items.Add(value);
                        this.txtNewExtension.Text = "";
                    }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                LorsaRix.FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "frmNewFolder.cmdAddNewExtension_Click");
                ProjectData.ClearProjectError();
            }
        }

        private void cmdRemoveExtensions_Click(object sender, EventArgs e)
        {
            ProjectData.ClearProjectError();
            try
            {
                if (this.lbExtensions.Items.Count != 0 && this.lbExtensions.SelectedItems != null && this.lbExtensions.SelectedItems.Count > 0)
                {
                    while (this.lbExtensions.SelectedItems.Count > 0)
                    {
                        this.lbExtensions.Items.Remove(RuntimeHelpers.GetObjectValue(this.lbExtensions.SelectedItems[0]));
                    }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                LorsaRix.FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "frmNewFolder.cmdRemoveExtensions_Click");
                ProjectData.ClearProjectError();
            }
        }

        private void frmNewFolder_Load(object sender, EventArgs e)
        {
            ProjectData.ClearProjectError();
            try
            {
                if (!this.blnNewFolder)
                {
                    if (this.objAutomation.Extensions.dicList.Count > 0)
                    {
                        FileToPDFHelper.cSingleList extensions = this.objAutomation.Extensions;
                        ListBox listBox = this.lbExtensions;
                        extensions.ToListBox(ref listBox);
                        this.lbExtensions = listBox;
                    }

                    this.tbSourceFolder.Text = Conversions.ToString(this.objAutomation.SourceFolder);
                    this.tbOutputFolder.Text = Conversions.ToString(this.objAutomation.OutputFolder);
                    this.ckhActive.Checked = Conversions.ToBoolean(this.objAutomation.IsActive);
                }
                else
                {
                    this.ckhActive.Checked = true;
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                LorsaRix.FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "frmNewFolder.frmNewFolder_Load");
                ProjectData.ClearProjectError();
            }
        }
    }
}
