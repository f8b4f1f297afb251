namespace LorsaRix.FileToPDFProcess
{
    using Microsoft.VisualBasic.CompilerServices;
    using System;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Drawing;
    using System.Runtime.CompilerServices;
    using System.Windows.Forms;


    [DesignerGenerated]
    public partial class frmUpdates : Form
    {

        private IContainer components;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        [AccessedThroughProperty("cmdNo")]
        private Button _cmdNo;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        [AccessedThroughProperty("cmdYes")]
        private Button _cmdYes;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        [AccessedThroughProperty("wb")]
        private WebBrowser _wb;

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        [AccessedThroughProperty("lblProceed")]
        private Label _lblProceed;

        public WebBrowser wb
        {
            get
            {
                return this._wb;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                this._wb = value;
            }
        }

        internal Button cmdNo
        {
            get
            {
                return this._cmdNo;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
                set
            {
                EventHandler value2 = new EventHandler(cmdNo_Click);
                Button cmdNo = this._cmdNo;
                if (cmdNo != null)
                {
                    cmdNo.Click -= value2;
                }
                this._cmdNo = value;
                cmdNo = this._cmdNo;
                if (cmdNo != null)
                {
                    cmdNo.Click += value2;
                }
            }
        }

        internal Button cmdYes
        {
            get
            {
                return this._cmdYes;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
                set
            {
                EventHandler value2 = new EventHandler(cmdYes_Click);
                Button cmdYes = this._cmdYes;
                if (cmdYes != null)
                {
                    cmdYes.Click -= value2;
                }
                this._cmdYes = value;
                cmdYes = this._cmdYes;
                if (cmdYes != null)
                {
                    cmdYes.Click += value2;
                }
            }
        }

        public Label lblProceed
        {
            get
            {
                return this._lblProceed;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
                set
            {
                this._lblProceed = value;
            }
        }

        public frmUpdates()
        {
            this.Load += new EventHandler(this.frmUpdates_Load);
            this.InitializeComponent();
        }

        [DebuggerNonUserCode]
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

        [DebuggerStepThrough]
        private void InitializeComponent()
        {
            ComponentResourceManager resources = new ComponentResourceManager(typeof(frmUpdates));
            this.wb = new WebBrowser();
            this.cmdNo = new Button();
            this.cmdYes = new Button();
            this.lblProceed = new Label();
            base.SuspendLayout();
            this.wb.Location = new Point(12, 103);
            this.wb.MinimumSize = new Size(20, 20);
            this.wb.Name = "wb";
            this.wb.Size = new Size(623, 239);
            this.wb.TabIndex = 0;
            this.cmdNo.Image = (Image)resources.GetObject("cmdNo.Image");
            this.cmdNo.Location = new Point(528, 60);
            this.cmdNo.Name = "cmdNo";
            this.cmdNo.Size = new Size(107, 28);
            this.cmdNo.TabIndex = 2;
            this.cmdNo.Text = "No";
            this.cmdNo.TextAlign = ContentAlignment.MiddleRight;
            this.cmdNo.TextImageRelation = TextImageRelation.ImageBeforeText;
            this.cmdNo.UseVisualStyleBackColor = true;
            this.cmdYes.Image = (Image)resources.GetObject("cmdYes.Image");
            this.cmdYes.Location = new Point(415, 60);
            this.cmdYes.Name = "cmdYes";
            this.cmdYes.Size = new Size(107, 28);
            this.cmdYes.TabIndex = 3;
            this.cmdYes.Text = "Yes";
            this.cmdYes.TextAlign = ContentAlignment.MiddleRight;
            this.cmdYes.TextImageRelation = TextImageRelation.ImageBeforeText;
            this.cmdYes.UseVisualStyleBackColor = true;
            this.lblProceed.Location = new Point(9, 9);
            this.lblProceed.Name = "lblProceed";
            this.lblProceed.Size = new Size(624, 48);
            this.lblProceed.TabIndex = 4;
            this.lblProceed.Text = "A new version of Issue Tracker Addin is available ([DATE])! Would you like to download and upgrade to this new version? [LF] NOTE: Shutdown Outlook before running the upgrade!";
            this.lblProceed.TextAlign = ContentAlignment.MiddleLeft;
            base.AutoScaleDimensions = new SizeF(6f, 13f);
            base.AutoScaleMode = AutoScaleMode.Font;
            base.ClientSize = new Size(643, 354);
            base.Controls.Add(this.lblProceed);
            base.Controls.Add(this.cmdYes);
            base.Controls.Add(this.cmdNo);
            base.Controls.Add(this.wb);
            base.FormBorderStyle = FormBorderStyle.FixedDialog;
            base.Icon = (Icon)resources.GetObject("$this.Icon");
            base.MaximizeBox = false;
            base.MinimizeBox = false;
            base.Name = "frmUpdates";
            base.StartPosition = FormStartPosition.CenterScreen;
            this.Text = "New Version Available";
            base.ResumeLayout(false);
        }

        private void cmdYes_Click(object sender, EventArgs e)
        {
            base.DialogResult = DialogResult.Yes;
        }

        private void cmdNo_Click(object sender, EventArgs e)
        {
            base.Close();
        }

        private void frmUpdates_Load(object sender, EventArgs e)
        {
            base.TopMost = false;
        }
    }
}
