using System;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using LorsaRix.Licensing;

namespace LorsaRix.Common.Gui
{
    /// <summary>
    /// Shown to an unregistered user: the days left in the trial, or that it is over, with the
    /// purchase link and the way to enter a licence key. Continue is offered only inside the trial.
    /// </summary>
    public class frmNag : Form
    {
        private readonly LicensingLibrary _licensing;
        private readonly string _purchaseUrl;
        private Label lblMessage;
        private LinkLabel lnkPurchase;
        private Button cmdRegister;
        private Button cmdContinue;

        public frmNag(LicensingLibrary licensing, string purchaseUrl)
        {
            _licensing = licensing;
            _purchaseUrl = purchaseUrl;
            InitializeComponent();
            ShowLicenseState();
        }

        private void InitializeComponent()
        {
            lblMessage = new Label { Location = new Point(12, 12), Size = new Size(400, 60) };
            lnkPurchase = new LinkLabel { Location = new Point(12, 80), Size = new Size(400, 20), Text = "Buy a license" };
            cmdRegister = new Button { Location = new Point(176, 110), Size = new Size(130, 26), Text = "Enter License Key..." };
            cmdContinue = new Button { Location = new Point(312, 110), Size = new Size(100, 26), DialogResult = DialogResult.OK };
            lnkPurchase.LinkClicked += lnkPurchase_LinkClicked;
            cmdRegister.Click += cmdRegister_Click;
            Controls.AddRange(new Control[] { lblMessage, lnkPurchase, cmdRegister, cmdContinue });
            AcceptButton = cmdContinue;
            ClientSize = new Size(424, 148);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            StartPosition = FormStartPosition.CenterParent;
            Text = _licensing.ProductName;
        }

        private void ShowLicenseState()
        {
            bool blnTrialRunning = _licensing.CheckLicense();
            if (_licensing.LicensedUser)
            {
                lblMessage.Text = _licensing.ProductName + " is registered to " + _licensing.RegisteredUser + ".";
            }
            else if (blnTrialRunning)
            {
                lblMessage.Text = "You are using the trial version of " + _licensing.ProductName + ". The trial ends in " + _licensing.TrialDaysLeft + " days.";
            }
            else
            {
                lblMessage.Text = "The trial period of " + _licensing.ProductName + " is over. Please buy a license to go on using it.";
            }
            cmdContinue.Text = blnTrialRunning ? "Continue" : "Exit";
        }

        private void lnkPurchase_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            Process.Start(_purchaseUrl);
        }

        private void cmdRegister_Click(object sender, EventArgs e)
        {
            using (var frm = new frmRegistration(_licensing))
            {
                frm.ShowDialog(this);
            }
            ShowLicenseState();
        }
    }
}
