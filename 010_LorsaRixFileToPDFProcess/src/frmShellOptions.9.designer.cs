namespace LorsaRix.FileToPDFProcess
{
    using LorsaRix.Common.Gui;
    using LorsaRix.FileToPDFHelper;
    using LorsaRix.Licensing;
    using Microsoft.VisualBasic;
    using Microsoft.VisualBasic.CompilerServices;
    using System;
    using System.Runtime.CompilerServices;
    using System.Windows.Forms;


    public partial class frmShellOptions : Form
    {

        private void cmdSettings_Click(object sender, EventArgs e)
        {
            frmSettings frmSettings2 = null;
            try
            {
                frmSettings2 = new frmSettings();
                frmSettings2.ShowDialog();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmShellOptions.cmdSettings_Click");
                ProjectData.ClearProjectError();
                return;
            }
            try
            {
                frmSettings2.Close();
            }
            catch (Exception)
            {
            }
            frmSettings2 = null;
        }

        private void cmdLicense_Click(object sender, EventArgs e)
        {
            LicensingLibrary licensingLibrary = new LicensingLibrary(this._productCode, this._productName, this._webSite, string.Empty, string.Empty);
            licensingLibrary.TrialDays = this._trialDays;
            new frmRegistration(licensingLibrary).ShowDialog(this);
        }

        private void cmdAbout_Click(object sender, EventArgs e)
        {
            LicensingLibrary licensingLibrary = new LicensingLibrary(this._productCode, this._productName, this._webSite, string.Empty, string.Empty);
            licensingLibrary.TrialDays = this._trialDays;
            licensingLibrary.CheckLicense();
            new frmAbout(this._productName, this._formCaption, this._companyName, this._webSite, "info@vendor.example", "support@vendor.example", licensingLibrary.AdditionalInfo).ShowDialog(this);
        }

        private void lblHomePage_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            mUrl.ProductUrl();
        }

        private void lblFAQs_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            mUrl.KbUrl();
        }

        private void lblPurchase_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            mUrl.PurchaseUrl();
        }

        private void lblHelp_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            mMain.OpenHelpPDFFile();
        }

        private void UpdateFilesQueue()
        {
            try
            {
                FileToPDFHelper.mMain.PDFParameters.dicFiles.Clear();
                foreach (ListViewItem objFile in this.lvFiles.Items)
                {
                    string text = objFile.Name;
                    if (Operators.CompareString(text, "", false) == 0)
                    {
                        text = Conversions.ToString(objFile.Tag);
                    }
                    FileToPDFHelper.mMain.cFileInfo objFileInf = new FileToPDFHelper.mMain.cFileInfo();
                    objFileInf.SourceFile = text;
                    if (!FileToPDFHelper.mMain.PDFParameters.dicFiles.ContainsKey(text))
                    {
                        FileToPDFHelper.mMain.PDFParameters.dicFiles.Add(objFileInf.SourceFile, objFileInf);
                    }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmShellOptions.UpdateFilesQueue");
                ProjectData.ClearProjectError();
            }
        }

        private void llRemoveSecurity_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            try
            {
                FileToPDFHelper.mMain.PDFParameters.PDFSecurity = default(mSettings.sPDFSecurity);
                this.tsPasswordApplied.Text = "No Password Set";
                this.tsPasswordApplied.ImageKey = "NoPassword";
                mGlobal.objGlobalSettings.DefaultTemplateSecurity = "";
                this.llRemoveSecurity.Visible = false;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmShellOptions.llRemoveSecurity_LinkClicked");
                ProjectData.ClearProjectError();
            }
        }

        private void llRemoveWatermark_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            try
            {
                FileToPDFHelper.mMain.PDFParameters.PDFWatermark = default(mSettings.sPDFWatermark);
                this.tsWatermarkApplied.ImageKey = "NoWatermark";
                this.tsWatermarkApplied.Text = "No Watermark";
                mGlobal.objGlobalSettings.DefaultTemplateWatermark = "";
                this.llRemoveWatermark.Visible = false;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmShellOptions.llRemoveWatermark_LinkClicked");
                ProjectData.ClearProjectError();
            }
        }

        private void optMultipleSeparateEmailAttachment_CheckedChanged(object sender, EventArgs e)
        {
            this.chkShowOutput.Visible = !this.optMultipleSeparateEmailAttachment.Checked;
        }

        private void frmShellOptions_ResizeEnd(object sender, EventArgs e)
        {
            try
            {
                if (!mMain.blnSingleFileMode)
                {
                    if (base.Width < 800)
                    {
                        base.Width = 600;
                    }
                    if (base.Height < 500)
                    {
                        base.Height = 500;
                    }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmShellOptions_ResizeEnd");
                ProjectData.ClearProjectError();
            }
        }

        private void chkNewUpdate_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            mUpgrade.subCheckUpgrade(false);
        }

        private void lvFiles_SelectedIndexChanged(object sender, EventArgs e)
        {
        }
    }
}
