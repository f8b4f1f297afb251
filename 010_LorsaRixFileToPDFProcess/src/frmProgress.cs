/*
 * Holds the designer-built layout of the progress form and the properties that wire its events. A
 * one-column table stacks a header row (lblMessage beside lblStatusParent), the outer bar pb, the
 * inner bar pb2, the inner status label and a row with the Cancel button. The worker is created
 * with progress reporting and cancellation enabled. Every control is stored behind a property with
 * a synchronized setter. The cmdCancel and BackgroundWorker1 setters attach this form's handlers
 * when InitializeComponent assigns them, which is how the handlers in the other part of the class
 * get connected.
 */
using System;
using System.ComponentModel;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.FileToPDFProcess
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class frmProgress : System.Windows.Forms.Form
    {

        // Form overrides dispose to clean up the component list.
        [global::System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                // InitializeComponent never assigns components, so this check skips the call while
                // it is null; the base class still disposes in the finally block.
                if (disposing && components is object)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        /// <summary>
        /// The Load handler starts the worker, so creating the form does no work; the job begins
        /// when the form is shown.
        /// </summary>
        public frmProgress()
        {
            Load += frmProgressDialog2_Load;
            InitializeComponent();
        }

        // Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [global::System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(frmProgress));
            tlpMain = new System.Windows.Forms.TableLayoutPanel();
            tlpBottom = new System.Windows.Forms.TableLayoutPanel();
            cmdCancel = new System.Windows.Forms.Button();
            lblStatusInner = new System.Windows.Forms.Label();
            pb = new System.Windows.Forms.ProgressBar();
            pb2 = new System.Windows.Forms.ProgressBar();
            tlpTop = new System.Windows.Forms.TableLayoutPanel();
            lblStatusParent = new System.Windows.Forms.Label();
            lblMessage = new System.Windows.Forms.Label();
            BackgroundWorker1 = new System.ComponentModel.BackgroundWorker();
            tlpMain.SuspendLayout();
            tlpBottom.SuspendLayout();
            tlpTop.SuspendLayout();
            SuspendLayout();
            // 
            // tlpMain
            // 
            tlpMain.ColumnCount = 1;
            tlpMain.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100f));
            tlpMain.Controls.Add(tlpBottom, 0, 4);
            tlpMain.Controls.Add(lblStatusInner, 0, 3);
            tlpMain.Controls.Add(pb, 0, 1);
            tlpMain.Controls.Add(pb2, 0, 2);
            tlpMain.Controls.Add(tlpTop, 0, 0);
            tlpMain.Dock = System.Windows.Forms.DockStyle.Fill;
            tlpMain.Location = new System.Drawing.Point(0, 0);
            tlpMain.Margin = new System.Windows.Forms.Padding(2, 0, 2, 0);
            tlpMain.Name = "tlpMain";
            tlpMain.RowCount = 6;
            tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32f));
            tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8f));
            tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 3f));
            tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16f));
            tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20f));
            tlpMain.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100f));
            tlpMain.Size = new System.Drawing.Size(457, 132);
            tlpMain.TabIndex = 0;
            // 
            // tlpBottom
            // 
            tlpBottom.ColumnCount = 2;
            tlpBottom.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100f));
            tlpBottom.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100f));
            tlpBottom.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20f));
            tlpBottom.Controls.Add(cmdCancel, 1, 0);
            tlpBottom.Dock = System.Windows.Forms.DockStyle.Fill;
            tlpBottom.Location = new System.Drawing.Point(0, 59);
            tlpBottom.Margin = new System.Windows.Forms.Padding(0);
            tlpBottom.Name = "tlpBottom";
            tlpBottom.RowCount = 1;
            tlpBottom.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100f));
            tlpBottom.Size = new System.Drawing.Size(457, 20);
            tlpBottom.TabIndex = 4;
            // 
            // cmdCancel
            // 
            cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            cmdCancel.Location = new System.Drawing.Point(357, 0);
            cmdCancel.Margin = new System.Windows.Forms.Padding(0);
            cmdCancel.Name = "cmdCancel";
            cmdCancel.Size = new System.Drawing.Size(100, 20);
            cmdCancel.TabIndex = 0;
            cmdCancel.Text = "Cancel";
            cmdCancel.UseVisualStyleBackColor = true;
            // 
            // lblStatusInner
            // 
            lblStatusInner.Dock = System.Windows.Forms.DockStyle.Fill;
            lblStatusInner.ForeColor = System.Drawing.Color.White;
            lblStatusInner.Location = new System.Drawing.Point(3, 43);
            lblStatusInner.Name = "lblStatusInner";
            lblStatusInner.Size = new System.Drawing.Size(451, 16);
            lblStatusInner.TabIndex = 3;
            lblStatusInner.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // pb
            // 
            pb.Dock = System.Windows.Forms.DockStyle.Fill;
            pb.Location = new System.Drawing.Point(0, 32);
            pb.Margin = new System.Windows.Forms.Padding(0, 0, 0, 3);
            pb.Name = "pb";
            pb.Size = new System.Drawing.Size(457, 5);
            pb.TabIndex = 1;
            // 
            // pb2
            // 
            pb2.Dock = System.Windows.Forms.DockStyle.Fill;
            pb2.Location = new System.Drawing.Point(0, 40);
            pb2.Margin = new System.Windows.Forms.Padding(0);
            pb2.Name = "pb2";
            pb2.Size = new System.Drawing.Size(457, 3);
            pb2.TabIndex = 2;
            // 
            // tlpTop
            // 
            tlpTop.ColumnCount = 2;
            tlpTop.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 27f));
            tlpTop.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 73f));
            tlpTop.Controls.Add(lblStatusParent, 1, 0);
            tlpTop.Controls.Add(lblMessage, 0, 0);
            tlpTop.Dock = System.Windows.Forms.DockStyle.Fill;
            tlpTop.Location = new System.Drawing.Point(0, 0);
            tlpTop.Margin = new System.Windows.Forms.Padding(0);
            tlpTop.Name = "tlpTop";
            tlpTop.RowCount = 1;
            tlpTop.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100f));
            tlpTop.Size = new System.Drawing.Size(457, 32);
            tlpTop.TabIndex = 0;
            // 
            // lblStatusParent
            // 
            lblStatusParent.BackColor = System.Drawing.Color.Transparent;
            lblStatusParent.Dock = System.Windows.Forms.DockStyle.Fill;
            lblStatusParent.ForeColor = System.Drawing.Color.White;
            lblStatusParent.Location = new System.Drawing.Point(126, 0);
            lblStatusParent.Name = "lblStatusParent";
            lblStatusParent.Size = new System.Drawing.Size(328, 32);
            lblStatusParent.TabIndex = 1;
            lblStatusParent.Text = "File 1 of 1";
            lblStatusParent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblMessage
            // 
            lblMessage.AutoSize = true;
            lblMessage.Dock = System.Windows.Forms.DockStyle.Fill;
            lblMessage.ForeColor = System.Drawing.Color.White;
            lblMessage.Location = new System.Drawing.Point(3, 0);
            lblMessage.Name = "lblMessage";
            lblMessage.Size = new System.Drawing.Size(117, 32);
            lblMessage.TabIndex = 0;
            lblMessage.Text = "Processing to Pdf...";
            lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // BackgroundWorker1
            // 
            BackgroundWorker1.WorkerReportsProgress = true;
            BackgroundWorker1.WorkerSupportsCancellation = true;
            // 
            // frmProgress
            // 
            AutoScaleDimensions = new System.Drawing.SizeF(6f, 13f);
            AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            BackColor = System.Drawing.Color.Gray;
            ClientSize = new System.Drawing.Size(457, 132);
            Controls.Add(tlpMain);
            DoubleBuffered = true;
            FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            Icon = (System.Drawing.Icon)resources.GetObject("$this.Icon");
            MaximizeBox = false;
            MinimizeBox = false;
            Name = "frmProgress";
            StartPosition = System.Windows.Forms.FormStartPosition.Manual;
            Text = "Progress Status";
            TopMost = true;
            tlpMain.ResumeLayout(false);
            tlpBottom.ResumeLayout(false);
            tlpTop.ResumeLayout(false);
            tlpTop.PerformLayout();
            ResumeLayout(false);
        }

        /// <summary>
        /// Rows are 32, 8, 3, 16 and 20 pixels high, plus a 100% row that takes up the rest of the
        /// 132-pixel client height.
        /// </summary>
        private System.Windows.Forms.TableLayoutPanel _tlpMain;
        internal System.Windows.Forms.TableLayoutPanel tlpMain
        {
            get { return _tlpMain; }

            // Synchronized locks on the form instance for the duration of each setter, so two
            // threads can't swap a control at the same time.
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _tlpMain = value;
            }
        }

        private System.Windows.Forms.TableLayoutPanel _tlpBottom;
        internal System.Windows.Forms.TableLayoutPanel tlpBottom
        {
            get { return _tlpBottom; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _tlpBottom = value;
            }
        }

        /// <summary>
        /// Assigning a button moves the Click subscription to cmdCancel_Click from the old button
        /// to the new one.
        /// </summary>
        internal System.Windows.Forms.Button cmdCancel
        {
            get
            {
                return _cmdCancel;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // Detaching from the old button before storing the new one means that replacing it
                // leaves no handler behind and never subscribes twice.
                EventHandler evWork = cmdCancel_Click;
                System.Windows.Forms.Button i = _cmdCancel;
                if (i != null)
                {
                    i.Click -= evWork;
                }

                _cmdCancel = value;
                i = _cmdCancel;
                if (i != null)
                {
                    i.Click += evWork;
                }
            }
        }

        private System.Windows.Forms.Button _cmdCancel;
        private System.Windows.Forms.Label _lblMessage;
        internal System.Windows.Forms.Label lblMessage
        {
            get { return _lblMessage; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _lblMessage = value;
            }
        }

        private System.Windows.Forms.Label _lblStatusInner;
        internal System.Windows.Forms.Label lblStatusInner
        {
            get { return _lblStatusInner; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _lblStatusInner = value;
            }
        }

        private System.Windows.Forms.ProgressBar _pb;
        internal System.Windows.Forms.ProgressBar pb
        {
            get { return _pb; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _pb = value;
            }
        }

        /// <summary>
        /// Assigning a worker moves the DoWork, ProgressChanged and RunWorkerCompleted
        /// subscriptions from the old instance to the new one.
        /// </summary>
        internal System.ComponentModel.BackgroundWorker BackgroundWorker1
        {
            get
            {
                return _BackgroundWorker1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.ComponentModel.DoWorkEventHandler evWork = BackgroundWorker1_DoWork;
                ProgressChangedEventHandler evProg = BackgroundWorker1_ProgressChanged;
                RunWorkerCompletedEventHandler evCom = BackgroundWorker1_RunWorkerCompleted;
                System.ComponentModel.BackgroundWorker i = _BackgroundWorker1;
                // When the same instance is assigned again, as DoWork's by-ref round trip does,
                // the handlers are removed and re-added, so each event still has exactly one
                // subscription.
                if (i != null)
                {
                    i.DoWork -= evWork;
                    i.ProgressChanged -= evProg;
                    i.RunWorkerCompleted -= evCom;
                }

                _BackgroundWorker1 = value;
                i = _BackgroundWorker1;
                if (i != null)
                {
                    i.DoWork += evWork;
                    i.ProgressChanged += evProg;
                    i.RunWorkerCompleted += evCom;
                }
            }
        }

        /// <summary>
        /// Only the BackgroundWorker1 property should write this field; writing it directly would
        /// skip attaching or detaching the handlers.
        /// </summary>
        private System.ComponentModel.BackgroundWorker _BackgroundWorker1;
        private System.Windows.Forms.ProgressBar _pb2;
        internal System.Windows.Forms.ProgressBar pb2
        {
            get { return _pb2; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _pb2 = value;
            }
        }

        private System.Windows.Forms.TableLayoutPanel _tlpTop;
        internal System.Windows.Forms.TableLayoutPanel tlpTop
        {
            get { return _tlpTop; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _tlpTop = value;
            }
        }

        private System.Windows.Forms.Label _lblStatusParent;
        internal System.Windows.Forms.Label lblStatusParent
        {
            get { return _lblStatusParent; }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _lblStatusParent = value;
            }
        }
    }
}
