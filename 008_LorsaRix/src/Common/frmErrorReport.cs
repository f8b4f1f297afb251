using System;
using System.Drawing;
using System.Windows.Forms;

namespace LorsaRix.Common
{
    /// <summary>
    /// The error report of the maker's programs (the automation service 008 and the Outlook add-in
    /// 003): the product in lblTitle, its build in lblBuild and the report text in txtReport, which
    /// the user can read, select and copy but not change. The caller fills the three and calls
    /// ShowDialog; Close (or Esc) hides the form again, so one instance can be shown many times.
    /// </summary>
    public class frmErrorReport : Form
    {
        public Label lblTitle;
        public Label lblBuild;
        private Label lblMessage;
        public TextBox txtReport;
        public Button cmdClose;

        public frmErrorReport()
        {
            InitializeComponent();
        }

        private void InitializeComponent()
        {
            // The client size is set before the controls are added, so the anchors keep the
            // distances laid out here.
            SuspendLayout();
            ClientSize = new Size(584, 330);
            lblTitle = new Label
            {
                Location = new Point(12, 12),
                Size = new Size(380, 20),
                Font = new Font(Font.FontFamily, 10F, FontStyle.Bold),
                Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right
            };
            lblBuild = new Label
            {
                Location = new Point(400, 12),
                Size = new Size(172, 20),
                TextAlign = ContentAlignment.MiddleRight,
                Anchor = AnchorStyles.Top | AnchorStyles.Right
            };
            lblMessage = new Label
            {
                Location = new Point(12, 38),
                Size = new Size(560, 20),
                Text = "An unexpected error has occurred. The details below can be copied for support.",
                Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right
            };
            txtReport = new TextBox
            {
                Location = new Point(12, 62),
                Size = new Size(560, 220),
                Multiline = true,
                ReadOnly = true,
                ScrollBars = ScrollBars.Both,
                WordWrap = false,
                BackColor = SystemColors.Window,
                Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right
            };
            cmdClose = new Button
            {
                Location = new Point(472, 292),
                Size = new Size(100, 26),
                Text = "Close",
                DialogResult = DialogResult.Cancel,
                Anchor = AnchorStyles.Bottom | AnchorStyles.Right
            };
            cmdClose.Click += cmdClose_Click;
            VisibleChanged += frmErrorReport_VisibleChanged;
            Controls.AddRange(new Control[] { lblTitle, lblBuild, lblMessage, txtReport, cmdClose });
            AcceptButton = cmdClose;
            CancelButton = cmdClose;
            MinimumSize = new Size(400, 240);
            MaximizeBox = false;
            MinimizeBox = false;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterScreen;
            TopMost = true;
            Text = "Error Report";
            ResumeLayout(false);
        }

        /// <summary>
        /// Each time the report is shown, Close has the focus and no text is selected.
        /// </summary>
        private void frmErrorReport_VisibleChanged(object sender, EventArgs e)
        {
            if (Visible)
            {
                txtReport.Select(0, 0);
                ActiveControl = cmdClose;
            }
        }

        private void cmdClose_Click(object sender, EventArgs e)
        {
            Close();
        }
    }
}
