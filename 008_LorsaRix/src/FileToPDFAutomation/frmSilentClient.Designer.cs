using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace LorsaRix.FileToPDFAutomation
{
    public partial class frmSilentClient : Form
    {
        private System.ComponentModel.IContainer components;

        private LinkLabel _LinkLabelWwwlorsarixcom;
        private Timer _timerStartup;
        private ToolStripMenuItem _cmdPauseAutomation;
        private ToolStripMenuItem _cmdStartAutomation;
        private ToolStripMenuItem _cmdShutdownAutomation;
        private ToolStripMenuItem _cmdExplorerMode;
        private ToolStripMenuItem _cmdOutputSettings;
        private ToolStripMenuItem _cmdLicense;
        private ToolStripMenuItem _cmdAbout;
        private ToolStripMenuItem _cmdHelpManual;
        private ToolStripMenuItem _cmdHowTo1;
        private ToolStripMenuItem _cmdHowTo2;
        private ToolStripMenuItem _cmdHowTo3;
        private ToolStripMenuItem _cmdHowTo4;
        private ToolStripMenuItem _cmdHowTo5;
        private ToolStripMenuItem _cmdHowTo6;
        private ToolStripMenuItem _cmdHowTo7;
        private ToolStripMenuItem _cmdHowTo8;
        private ToolStripMenuItem _cmdHowTo9;
        private ToolStripMenuItem _cmdHowTo10;
        private ToolStripMenuItem _cmdHowTo11;
        private ToolStripMenuItem _cmdHowTo12;
        private ToolStripMenuItem _cmdHowTo13;
        private ToolStripMenuItem _cmdHowTo14;
        private PictureBox _PictureBox1;
        private Label _lblInfo;
        private Label _lbl2;
        private Label _Label1;
        private NotifyIcon _objNI;
        private ContextMenuStrip _cmsIcon;
        private ImageList _il16;
        private ToolStripSeparator _ToolStripSeparator1;
        private ToolStripSeparator _ToolStripSeparator2;
        private ToolStripSeparator _ToolStripSeparator3;
        private ToolStripMenuItem _cmdHowTo;

        internal PictureBox PictureBox1
        {
            get => this._PictureBox1;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set => this._PictureBox1 = value;
        }

        internal Label lblInfo
        {
            get => this._lblInfo;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set => this._lblInfo = value;
        }

        internal Label lbl2
        {
            get => this._lbl2;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set => this._lbl2 = value;
        }

        internal Label Label1
        {
            get => this._Label1;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set => this._Label1 = value;
        }

        private LinkLabel LinkLabelWwwlorsarixcom
        {
            get => this._LinkLabelWwwlorsarixcom;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                LinkLabelLinkClickedEventHandler handler = this.LinkLabelWwwlorsarixcom_LinkClicked;
                LinkLabel linkLabel = this._LinkLabelWwwlorsarixcom;
                if (linkLabel != null)
                    linkLabel.LinkClicked -= handler;
                this._LinkLabelWwwlorsarixcom = value;
                linkLabel = this._LinkLabelWwwlorsarixcom;
                if (linkLabel != null)
                    linkLabel.LinkClicked += handler;
            }
        }

        private NotifyIcon objNI
        {
            get => this._objNI;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set => this._objNI = value;
        }

        internal Timer timerStartup
        {
            get => this._timerStartup;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = this.timerSplash_Tick;
                Timer timer = this._timerStartup;
                if (timer != null)
                    timer.Tick -= handler;
                this._timerStartup = value;
                timer = this._timerStartup;
                if (timer != null)
                    timer.Tick += handler;
            }
        }

        internal ContextMenuStrip cmsIcon
        {
            get => this._cmsIcon;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set => this._cmsIcon = value;
        }

        internal ToolStripMenuItem cmdPauseAutomation
        {
            get => this._cmdPauseAutomation;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = this.cmdPauseAutomation_Click;
                ToolStripMenuItem menu = this._cmdPauseAutomation;
                if (menu != null)
                    menu.Click -= handler;
                this._cmdPauseAutomation = value;
                menu = this._cmdPauseAutomation;
                if (menu != null)
                    menu.Click += handler;
            }
        }

        internal ToolStripMenuItem cmdStartAutomation
        {
            get => this._cmdStartAutomation;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = this.cmdStartAutomation_Click;
                ToolStripMenuItem menu = this._cmdStartAutomation;
                if (menu != null)
                    menu.Click -= handler;
                this._cmdStartAutomation = value;
                menu = this._cmdStartAutomation;
                if (menu != null)
                    menu.Click += handler;
            }
        }

        internal ToolStripMenuItem cmdShutdownAutomation
        {
            get => this._cmdShutdownAutomation;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = this.cmdShutdown_Click;
                ToolStripMenuItem menu = this._cmdShutdownAutomation;
                if (menu != null)
                    menu.Click -= handler;
                this._cmdShutdownAutomation = value;
                menu = this._cmdShutdownAutomation;
                if (menu != null)
                    menu.Click += handler;
            }
        }

        internal ImageList il16
        {
            get => this._il16;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set => this._il16 = value;
        }

        internal ToolStripMenuItem cmdExplorerMode
        {
            get => this._cmdExplorerMode;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = this.cmdExplorerMode_Click;
                ToolStripMenuItem menu = this._cmdExplorerMode;
                if (menu != null)
                    menu.Click -= handler;
                this._cmdExplorerMode = value;
                menu = this._cmdExplorerMode;
                if (menu != null)
                    menu.Click += handler;
            }
        }

        internal ToolStripMenuItem cmdOutputSettings
        {
            get => this._cmdOutputSettings;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = this.cmdOutputSettings_Click;
                ToolStripMenuItem menu = this._cmdOutputSettings;
                if (menu != null)
                    menu.Click -= handler;
                this._cmdOutputSettings = value;
                menu = this._cmdOutputSettings;
                if (menu != null)
                    menu.Click += handler;
            }
        }

        internal ToolStripSeparator ToolStripSeparator1
        {
            get => this._ToolStripSeparator1;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set => this._ToolStripSeparator1 = value;
        }

        internal ToolStripSeparator ToolStripSeparator2
        {
            get => this._ToolStripSeparator2;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set => this._ToolStripSeparator2 = value;
        }

        internal ToolStripMenuItem cmdLicense
        {
            get => this._cmdLicense;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = this.cmdLicense_Click;
                ToolStripMenuItem menu = this._cmdLicense;
                if (menu != null)
                    menu.Click -= handler;
                this._cmdLicense = value;
                menu = this._cmdLicense;
                if (menu != null)
                    menu.Click += handler;
            }
        }

        internal ToolStripMenuItem cmdAbout
        {
            get => this._cmdAbout;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = this.cmdAbout_Click;
                ToolStripMenuItem menu = this._cmdAbout;
                if (menu != null)
                    menu.Click -= handler;
                this._cmdAbout = value;
                menu = this._cmdAbout;
                if (menu != null)
                    menu.Click += handler;
            }
        }

        internal ToolStripSeparator ToolStripSeparator3
        {
            get => this._ToolStripSeparator3;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set => this._ToolStripSeparator3 = value;
        }

        internal ToolStripMenuItem cmdHelpManual
        {
            get => this._cmdHelpManual;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = this.cmdHelpManual_Click;
                ToolStripMenuItem menu = this._cmdHelpManual;
                if (menu != null)
                    menu.Click -= handler;
                this._cmdHelpManual = value;
                menu = this._cmdHelpManual;
                if (menu != null)
                    menu.Click += handler;
            }
        }

        internal ToolStripMenuItem cmdHowTo
        {
            get => this._cmdHowTo;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set => this._cmdHowTo = value;
        }

        internal ToolStripMenuItem cmdHowTo1
        {
            get => this._cmdHowTo1;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = this.cmdHowTo1_Click;
                ToolStripMenuItem menu = this._cmdHowTo1;
                if (menu != null)
                    menu.Click -= handler;
                this._cmdHowTo1 = value;
                menu = this._cmdHowTo1;
                if (menu != null)
                    menu.Click += handler;
            }
        }

        internal ToolStripMenuItem cmdHowTo2
        {
            get => this._cmdHowTo2;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = this.cmdHowTo2_Click;
                ToolStripMenuItem menu = this._cmdHowTo2;
                if (menu != null)
                    menu.Click -= handler;
                this._cmdHowTo2 = value;
                menu = this._cmdHowTo2;
                if (menu != null)
                    menu.Click += handler;
            }
        }

        internal ToolStripMenuItem cmdHowTo3
        {
            get => this._cmdHowTo3;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = this.cmdHowTo3_Click;
                ToolStripMenuItem menu = this._cmdHowTo3;
                if (menu != null)
                    menu.Click -= handler;
                this._cmdHowTo3 = value;
                menu = this._cmdHowTo3;
                if (menu != null)
                    menu.Click += handler;
            }
        }

        internal ToolStripMenuItem cmdHowTo4
        {
            get => this._cmdHowTo4;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = this.cmdHowTo4_Click;
                ToolStripMenuItem menu = this._cmdHowTo4;
                if (menu != null)
                    menu.Click -= handler;
                this._cmdHowTo4 = value;
                menu = this._cmdHowTo4;
                if (menu != null)
                    menu.Click += handler;
            }
        }

        internal ToolStripMenuItem cmdHowTo5
        {
            get => this._cmdHowTo5;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = this.cmdHowTo5_Click;
                ToolStripMenuItem menu = this._cmdHowTo5;
                if (menu != null)
                    menu.Click -= handler;
                this._cmdHowTo5 = value;
                menu = this._cmdHowTo5;
                if (menu != null)
                    menu.Click += handler;
            }
        }

        internal ToolStripMenuItem cmdHowTo6
        {
            get => this._cmdHowTo6;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = this.cmdHowTo6_Click;
                ToolStripMenuItem menu = this._cmdHowTo6;
                if (menu != null)
                    menu.Click -= handler;
                this._cmdHowTo6 = value;
                menu = this._cmdHowTo6;
                if (menu != null)
                    menu.Click += handler;
            }
        }

        internal ToolStripMenuItem cmdHowTo7
        {
            get => this._cmdHowTo7;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = this.cmdHowTo7_Click;
                ToolStripMenuItem menu = this._cmdHowTo7;
                if (menu != null)
                    menu.Click -= handler;
                this._cmdHowTo7 = value;
                menu = this._cmdHowTo7;
                if (menu != null)
                    menu.Click += handler;
            }
        }

        internal ToolStripMenuItem cmdHowTo8
        {
            get => this._cmdHowTo8;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = this.cmdHowTo8_Click;
                ToolStripMenuItem menu = this._cmdHowTo8;
                if (menu != null)
                    menu.Click -= handler;
                this._cmdHowTo8 = value;
                menu = this._cmdHowTo8;
                if (menu != null)
                    menu.Click += handler;
            }
        }

        internal ToolStripMenuItem cmdHowTo9
        {
            get => this._cmdHowTo9;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = this.cmdHowTo9_Click;
                ToolStripMenuItem menu = this._cmdHowTo9;
                if (menu != null)
                    menu.Click -= handler;
                this._cmdHowTo9 = value;
                menu = this._cmdHowTo9;
                if (menu != null)
                    menu.Click += handler;
            }
        }

        internal ToolStripMenuItem cmdHowTo10
        {
            get => this._cmdHowTo10;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = this.cmdHowTo10_Click;
                ToolStripMenuItem menu = this._cmdHowTo10;
                if (menu != null)
                    menu.Click -= handler;
                this._cmdHowTo10 = value;
                menu = this._cmdHowTo10;
                if (menu != null)
                    menu.Click += handler;
            }
        }

        internal ToolStripMenuItem cmdHowTo11
        {
            get => this._cmdHowTo11;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = this.cmdHowTo11_Click;
                ToolStripMenuItem menu = this._cmdHowTo11;
                if (menu != null)
                    menu.Click -= handler;
                this._cmdHowTo11 = value;
                menu = this._cmdHowTo11;
                if (menu != null)
                    menu.Click += handler;
            }
        }

        internal ToolStripMenuItem cmdHowTo12
        {
            get => this._cmdHowTo12;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = this.cmdHowTo12_Click;
                ToolStripMenuItem menu = this._cmdHowTo12;
                if (menu != null)
                    menu.Click -= handler;
                this._cmdHowTo12 = value;
                menu = this._cmdHowTo12;
                if (menu != null)
                    menu.Click += handler;
            }
        }

        internal ToolStripMenuItem cmdHowTo13
        {
            get => this._cmdHowTo13;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = this.cmdHowTo13_Click;
                ToolStripMenuItem menu = this._cmdHowTo13;
                if (menu != null)
                    menu.Click -= handler;
                this._cmdHowTo13 = value;
                menu = this._cmdHowTo13;
                if (menu != null)
                    menu.Click += handler;
            }
        }

        internal ToolStripMenuItem cmdHowTo14
        {
            get => this._cmdHowTo14;
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = this.cmdHowTo14_Click;
                ToolStripMenuItem menu = this._cmdHowTo14;
                if (menu != null)
                    menu.Click -= handler;
                this._cmdHowTo14 = value;
                menu = this._cmdHowTo14;
                if (menu != null)
                    menu.Click += handler;
            }
        }

        [System.Diagnostics.DebuggerNonUserCode]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                    components.Dispose();
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        [System.Diagnostics.DebuggerStepThrough]
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmSilentClient));
            PictureBox1 = new PictureBox();
            lblInfo = new Label();
            lbl2 = new Label();
            Label1 = new Label();
            LinkLabelWwwlorsarixcom = new LinkLabel();
            objNI = new NotifyIcon(components);
            cmsIcon = new ContextMenuStrip(components);
            cmdStartAutomation = new ToolStripMenuItem();
            cmdPauseAutomation = new ToolStripMenuItem();
            ToolStripSeparator1 = new ToolStripSeparator();
            cmdExplorerMode = new ToolStripMenuItem();
            cmdOutputSettings = new ToolStripMenuItem();
            ToolStripSeparator2 = new ToolStripSeparator();
            cmdHelpManual = new ToolStripMenuItem();
            cmdHowTo = new ToolStripMenuItem();
            cmdHowTo1 = new ToolStripMenuItem();
            cmdHowTo2 = new ToolStripMenuItem();
            cmdHowTo3 = new ToolStripMenuItem();
            cmdHowTo4 = new ToolStripMenuItem();
            cmdHowTo5 = new ToolStripMenuItem();
            cmdHowTo6 = new ToolStripMenuItem();
            cmdHowTo7 = new ToolStripMenuItem();
            cmdHowTo8 = new ToolStripMenuItem();
            cmdHowTo9 = new ToolStripMenuItem();
            cmdHowTo10 = new ToolStripMenuItem();
            cmdHowTo11 = new ToolStripMenuItem();
            cmdHowTo12 = new ToolStripMenuItem();
            cmdHowTo13 = new ToolStripMenuItem();
            cmdHowTo14 = new ToolStripMenuItem();
            cmdLicense = new ToolStripMenuItem();
            cmdAbout = new ToolStripMenuItem();
            ToolStripSeparator3 = new ToolStripSeparator();
            cmdShutdownAutomation = new ToolStripMenuItem();
            timerStartup = new Timer(components);
            il16 = new ImageList(components);
            ((System.ComponentModel.ISupportInitialize)PictureBox1).BeginInit();
            cmsIcon.SuspendLayout();
            SuspendLayout();
            // 
            // PictureBox1
            // 
            PictureBox1.Image = (Image)resources.GetObject("PictureBox1.Image");
            PictureBox1.Location = new Point(6, 6);
            PictureBox1.Name = "PictureBox1";
            PictureBox1.Size = new Size(144, 82);
            PictureBox1.TabIndex = 6;
            PictureBox1.TabStop = false;
            // 
            // lblInfo
            // 
            lblInfo.ForeColor = Color.White;
            lblInfo.Location = new Point(158, 37);
            lblInfo.Name = "lblInfo";
            lblInfo.Size = new Size(319, 51);
            lblInfo.TabIndex = 1;
            lblInfo.Text = "Convert documents to PDF automatically";
            lblInfo.TextAlign = ContentAlignment.MiddleLeft;
            // 
            // lbl2
            // 
            lbl2.AutoSize = true;
            lbl2.Font = new Font("Microsoft Sans Serif", 16F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(0)));
            lbl2.ForeColor = Color.White;
            lbl2.Location = new Point(156, 9);
            lbl2.Name = "lbl2";
            lbl2.Size = new Size(252, 26);
            lbl2.TabIndex = 0;
            lbl2.Text = "PDF Automation Service";
            // 
            // Label1
            // 
            Label1.AutoSize = true;
            Label1.Font = new Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(0)));
            Label1.ForeColor = Color.White;
            Label1.Location = new Point(158, 90);
            Label1.Name = "Label1";
            Label1.Size = new Size(141, 13);
            Label1.TabIndex = 2;
            Label1.Text = "Please wait, loading.....";
            // 
            // LinkLabelWwwlorsarixcom
            // 
            LinkLabelWwwlorsarixcom.AutoSize = true;
            LinkLabelWwwlorsarixcom.ForeColor = Color.White;
            LinkLabelWwwlorsarixcom.LinkColor = Color.FromArgb(255, 192, 128);
            LinkLabelWwwlorsarixcom.Location = new Point(12, 91);
            LinkLabelWwwlorsarixcom.Name = "LinkLabelWwwlorsarixcom";
            LinkLabelWwwlorsarixcom.Size = new Size(119, 13);
            LinkLabelWwwlorsarixcom.TabIndex = 3;
            LinkLabelWwwlorsarixcom.TabStop = true;
            LinkLabelWwwlorsarixcom.Text = "www.pdfvendor.example";
            // 
            // objNI
            // 
            objNI.ContextMenuStrip = cmsIcon;
            objNI.Icon = (Icon)resources.GetObject("objNI.Icon");
            objNI.Text = "LorsaRix PDF Automation Service";
            objNI.Visible = true;
            // 
            // cmsIcon
            // 
            cmsIcon.Items.AddRange(new ToolStripItem[] {
            cmdStartAutomation,
            cmdPauseAutomation,
            ToolStripSeparator1,
            cmdExplorerMode,
            cmdOutputSettings,
            ToolStripSeparator2,
            cmdHelpManual,
            cmdHowTo,
            cmdLicense,
            cmdAbout,
            ToolStripSeparator3,
            cmdShutdownAutomation});
            cmsIcon.Name = "cmsIcon";
            cmsIcon.Size = new Size(180, 242);
            // 
            // cmdStartAutomation
            // 
            cmdStartAutomation.Name = "cmdStartAutomation";
            cmdStartAutomation.Size = new Size(179, 22);
            cmdStartAutomation.Text = "Start Automation";
            // 
            // cmdPauseAutomation
            // 
            cmdPauseAutomation.Name = "cmdPauseAutomation";
            cmdPauseAutomation.Size = new Size(179, 22);
            cmdPauseAutomation.Text = "Pause Automation";
            // 
            // ToolStripSeparator1
            // 
            ToolStripSeparator1.Name = "ToolStripSeparator1";
            ToolStripSeparator1.Size = new Size(176, 6);
            // 
            // cmdExplorerMode
            // 
            cmdExplorerMode.Name = "cmdExplorerMode";
            cmdExplorerMode.Size = new Size(179, 22);
            cmdExplorerMode.Text = "Explorer Mode";
            // 
            // cmdOutputSettings
            // 
            cmdOutputSettings.Name = "cmdOutputSettings";
            cmdOutputSettings.Size = new Size(179, 22);
            cmdOutputSettings.Text = "Output Settings";
            // 
            // ToolStripSeparator2
            // 
            ToolStripSeparator2.Name = "ToolStripSeparator2";
            ToolStripSeparator2.Size = new Size(176, 6);
            // 
            // cmdHelpManual
            // 
            cmdHelpManual.Name = "cmdHelpManual";
            cmdHelpManual.Size = new Size(179, 22);
            cmdHelpManual.Text = "Help Manual";
            // 
            // cmdHowTo
            // 
            cmdHowTo.DropDownItems.AddRange(new ToolStripItem[] {
            cmdHowTo1,
            cmdHowTo2,
            cmdHowTo3,
            cmdHowTo4,
            cmdHowTo5,
            cmdHowTo6,
            cmdHowTo7,
            cmdHowTo8,
            cmdHowTo9,
            cmdHowTo10,
            cmdHowTo11,
            cmdHowTo12,
            cmdHowTo13,
            cmdHowTo14});
            cmdHowTo.Name = "cmdHowTo";
            cmdHowTo.Size = new Size(179, 22);
            cmdHowTo.Text = "How To ?";
            // 
            // cmdHowTo1
            // 
            cmdHowTo1.Name = "cmdHowTo1";
            cmdHowTo1.Size = new Size(390, 22);
            cmdHowTo1.Text = "Convert a document to a PDF file";
            // 
            // cmdHowTo2
            // 
            cmdHowTo2.Name = "cmdHowTo2";
            cmdHowTo2.Size = new Size(390, 22);
            cmdHowTo2.Text = "Convert multiple documents to PDF files";
            // 
            // cmdHowTo3
            // 
            cmdHowTo3.Name = "cmdHowTo3";
            cmdHowTo3.Size = new Size(390, 22);
            cmdHowTo3.Text = "Combine multiple documents into One PDF";
            // 
            // cmdHowTo4
            // 
            cmdHowTo4.Name = "cmdHowTo4";
            cmdHowTo4.Size = new Size(390, 22);
            cmdHowTo4.Text = "Combine multiple PDF documents into One";
            // 
            // cmdHowTo5
            // 
            cmdHowTo5.Name = "cmdHowTo5";
            cmdHowTo5.Size = new Size(390, 22);
            cmdHowTo5.Text = "Convert ZIP to PDF files or combine to one PDF";
            // 
            // cmdHowTo6
            // 
            cmdHowTo6.Name = "cmdHowTo6";
            cmdHowTo6.Size = new Size(390, 22);
            cmdHowTo6.Text = "Convert TIFF image to PDF";
            // 
            // cmdHowTo7
            // 
            cmdHowTo7.Name = "cmdHowTo7";
            cmdHowTo7.Size = new Size(390, 22);
            cmdHowTo7.Text = "Convert MSG or EML file to PDF files";
            // 
            // cmdHowTo8
            // 
            cmdHowTo8.Name = "cmdHowTo8";
            cmdHowTo8.Size = new Size(390, 22);
            cmdHowTo8.Text = "Convert folder to PDF files";
            // 
            // cmdHowTo9
            // 
            cmdHowTo9.Name = "cmdHowTo9";
            cmdHowTo9.Size = new Size(390, 22);
            cmdHowTo9.Text = "Append documents to an existing PDF file";
            // 
            // cmdHowTo10
            // 
            cmdHowTo10.Name = "cmdHowTo10";
            cmdHowTo10.Size = new Size(390, 22);
            cmdHowTo10.Text = "Create a PDF Portfolio from documents";
            // 
            // cmdHowTo11
            // 
            cmdHowTo11.Name = "cmdHowTo11";
            cmdHowTo11.Size = new Size(390, 22);
            cmdHowTo11.Text = "Add my company logo as watermark in my PDF documents";
            // 
            // cmdHowTo12
            // 
            cmdHowTo12.Name = "cmdHowTo12";
            cmdHowTo12.Size = new Size(390, 22);
            cmdHowTo12.Text = "Add my name or brand as watermark in my PDF documents";
            // 
            // cmdHowTo13
            // 
            cmdHowTo13.Name = "cmdHowTo13";
            cmdHowTo13.Size = new Size(390, 22);
            cmdHowTo13.Text = "Create a PDF document that requires a password to open";
            // 
            // cmdHowTo14
            // 
            cmdHowTo14.Name = "cmdHowTo14";
            cmdHowTo14.Size = new Size(390, 22);
            cmdHowTo14.Text = "Apply security restrictions to my PDF documents";
            // 
            // cmdLicense
            // 
            cmdLicense.Name = "cmdLicense";
            cmdLicense.Size = new Size(179, 22);
            cmdLicense.Text = "License Information";
            // 
            // cmdAbout
            // 
            cmdAbout.Name = "cmdAbout";
            cmdAbout.Size = new Size(179, 22);
            cmdAbout.Text = "About";
            // 
            // ToolStripSeparator3
            // 
            ToolStripSeparator3.Name = "ToolStripSeparator3";
            ToolStripSeparator3.Size = new Size(176, 6);
            // 
            // cmdShutdownAutomation
            // 
            cmdShutdownAutomation.Name = "cmdShutdownAutomation";
            cmdShutdownAutomation.Size = new Size(179, 22);
            cmdShutdownAutomation.Text = "Shutdown";
            // 
            // timerStartup
            // 
            timerStartup.Enabled = true;
            timerStartup.Interval = 6000;
            // 
            // il16
            // 
            il16.ImageStream = (ImageListStreamer)resources.GetObject("il16.ImageStream");
            il16.TransparentColor = Color.Transparent;
            il16.Images.SetKeyName(0, "start");
            il16.Images.SetKeyName(1, "pause");
            il16.Images.SetKeyName(2, "stop");
            il16.Images.SetKeyName(3, "outputsettings");
            il16.Images.SetKeyName(4, "explorermode");
            il16.Images.SetKeyName(5, "help");
            il16.Images.SetKeyName(6, "hint");
            // 
            // frmSilentClient
            // 
            AutoScaleDimensions = new SizeF(6F, 13F);
            AutoScaleMode = AutoScaleMode.Font;
            BackColor = Color.SlateGray;
            ClientSize = new Size(489, 112);
            Controls.Add(LinkLabelWwwlorsarixcom);
            Controls.Add(Label1);
            Controls.Add(lbl2);
            Controls.Add(lblInfo);
            Controls.Add(PictureBox1);
            FormBorderStyle = FormBorderStyle.None;
            Icon = (Icon)resources.GetObject("$this.Icon");
            Name = "frmSilentClient";
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.Manual;
            Text = "Loading Automation Service...";
            TopMost = true;
            ((System.ComponentModel.ISupportInitialize)PictureBox1).EndInit();
            cmsIcon.ResumeLayout(false);
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
