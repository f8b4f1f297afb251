using System;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;

namespace LorsaRix.Common.Gui
{
    /// <summary>
    /// The About box: product, caption with the version, company, web site, the info and support
    /// mail addresses as links, and the licence line.
    /// </summary>
    public class frmAbout : Form
    {
        public frmAbout(string productName, string caption, string companyName, string webSite, string infoMail, string supportMail, string additionalInfo)
        {
            int intTop = 12;
            AddLine(new Label { Text = productName, Font = new Font(Font, FontStyle.Bold) }, ref intTop);
            AddLine(new Label { Text = caption }, ref intTop);
            AddLine(new Label { Text = "\u00a9 " + companyName }, ref intTop);
            AddLine(Link(webSite, webSite), ref intTop);
            AddLine(Link(infoMail, "mailto:" + infoMail), ref intTop);
            AddLine(Link(supportMail, "mailto:" + supportMail), ref intTop);
            AddLine(new Label { Text = additionalInfo }, ref intTop);
            var cmdOK = new Button { Location = new Point(312, intTop + 6), Size = new Size(100, 26), Text = "OK", DialogResult = DialogResult.OK };
            Controls.Add(cmdOK);
            AcceptButton = cmdOK;
            ClientSize = new Size(424, intTop + 44);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            StartPosition = FormStartPosition.CenterParent;
            Text = "About " + productName;
        }

        private void AddLine(Control ctl, ref int intTop)
        {
            ctl.Location = new Point(12, intTop);
            ctl.Size = new Size(400, 20);
            Controls.Add(ctl);
            intTop += 24;
        }

        private static LinkLabel Link(string strText, string strTarget)
        {
            var lnk = new LinkLabel { Text = strText };
            lnk.LinkClicked += (sender, e) => Process.Start(strTarget);
            return lnk;
        }
    }
}
