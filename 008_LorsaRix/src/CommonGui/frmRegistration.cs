using System;
using System.Drawing;
using System.Windows.Forms;
using LorsaRix.Licensing;

namespace LorsaRix.Common.Gui
{
    /// <summary>
    /// Takes the user's name and licence key and registers them; a refused key is reported on
    /// the form and the licence stays as it was.
    /// </summary>
    public class frmRegistration : Form
    {
        private readonly LicensingLibrary _licensing;
        private TextBox txtName;
        private TextBox txtKey;
        private Label lblStatus;
        private Button cmdRegister;
        private Button cmdClose;

        public frmRegistration(LicensingLibrary licensing)
        {
            _licensing = licensing;
            InitializeComponent();
        }

        private void InitializeComponent()
        {
            txtName = new TextBox { Location = new Point(100, 12), Size = new Size(300, 20) };
            txtKey = new TextBox { Location = new Point(100, 40), Size = new Size(300, 20) };
            lblStatus = new Label { Location = new Point(12, 70), Size = new Size(388, 34) };
            cmdRegister = new Button { Location = new Point(194, 110), Size = new Size(100, 26), Text = "Register" };
            cmdClose = new Button { Location = new Point(300, 110), Size = new Size(100, 26), Text = "Close", DialogResult = DialogResult.Cancel };
            cmdRegister.Click += cmdRegister_Click;
            Controls.AddRange(new Control[] {
                new Label { Location = new Point(12, 15), Size = new Size(85, 20), Text = "Name:" }, txtName,
                new Label { Location = new Point(12, 43), Size = new Size(85, 20), Text = "License key:" }, txtKey,
                lblStatus, cmdRegister, cmdClose });
            AcceptButton = cmdRegister;
            CancelButton = cmdClose;
            ClientSize = new Size(412, 148);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            StartPosition = FormStartPosition.CenterParent;
            Text = "Register " + _licensing.ProductName;
        }

        private void cmdRegister_Click(object sender, EventArgs e)
        {
            if (_licensing.Register(txtName.Text.Trim(), txtKey.Text.Trim()))
            {
                DialogResult = DialogResult.OK;
                return;
            }
            lblStatus.Text = "The license key is not valid for " + _licensing.ProductName + ". The program stays unregistered.";
        }
    }
}
