using LorsaRix.FileToPDFHelper;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Diagnostics;
using System.Windows.Forms;

namespace LorsaRix.FileToPDFProcess
{
	public partial class frmSettings : Form
	{
		private void lblLearnPDFPortfolio_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
		{
			ProjectData.ClearProjectError();
			try
			{
				mFileHandling.ExecuteShell("http://www.vendor.example/");
			}
			catch (Exception ex) when (ex != null)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "fSettings.lblLearnPDFPortfolio_LinkClicked");
				ProjectData.ClearProjectError();
			}
		}

		private void lblLearnAttachmentTypes_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
		{
			ProjectData.ClearProjectError();
			try
			{
				mFileHandling.ExecuteShell("http://www.vendor.example/");
			}
			catch (Exception ex) when (ex != null)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "fSettings.lblLearnAttachmentTypes_LinkClicked");
				ProjectData.ClearProjectError();
			}
		}

		private void cmdAdd_Click(object sender, EventArgs e)
		{
			ProjectData.ClearProjectError();
			try
			{
				if (mLicense.IsProfessionalLicense())
				{
					if (lvFolders.Items.Count >= 1)
					{
						MsgBoxResult left = Interaction.MsgBox("Your professional license allows only one 1 folder for PDF automation!\r\n\r\nIf you require more folders, upgrade to Team or Enterprise License\r\n\r\nDo you want to upgrade now?", MsgBoxStyle.YesNo | MsgBoxStyle.Question, "LorsaRix PDF Converter Process");
						if (left == MsgBoxResult.Yes)
						{
							mFileHandling.ExecuteShell("http://www.vendor.example/");
						}
						return;
					}
				}
				frmNewFolder frmNewFolder = new frmNewFolder();
				frmNewFolder.blnNewFolder = true;
				if (frmNewFolder.ShowDialog() == DialogResult.OK)
				{
					ListViewItem listViewItem = lvFolders.Items.Add(frmNewFolder.tbSourceFolder.Text, "folder");
					cSingleList cSingleList = new cSingleList();
					ListBox lbExtensions = frmNewFolder.lbExtensions;
					cSingleList.FromListBox(ref lbExtensions);
					frmNewFolder.lbExtensions = lbExtensions;
					listViewItem.SubItems.Add(cSingleList.ToStringValues(","));
					listViewItem.SubItems.Add(frmNewFolder.tbOutputFolder.Text);
					listViewItem.Checked = frmNewFolder.ckhActive.Checked;
				}
				frmNewFolder = null;
			}
			catch (Exception e2) when (e2 != null)
			{
				ProjectData.SetProjectError(e2);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "fSettings.cmdAdd_Click");
				ProjectData.ClearProjectError();
			}
		}

		private void EditFolder()
		{
			ListViewItem listViewItem = null;
			frmNewFolder frmNewFolder = null;
			cAutomation cAutomation = null;
			cSingleList cSingleList = null;
			ProjectData.ClearProjectError();
			try
			{
				try
				{
					listViewItem = lvFolders.SelectedItems[0];
				}
				catch (Exception ex2)
				{
					ProjectData.SetProjectError(ex2);
				}
				Information.Err().Clear();
				if (listViewItem == null)
				{
					return;
				}
				frmNewFolder = new frmNewFolder();
				frmNewFolder.blnNewFolder = false;
				cAutomation = frmNewFolder.objAutomation;
				cAutomation.SourceFolder = listViewItem.Text;
				cAutomation.Extensions.FromString(listViewItem.SubItems[1].Text, ",");
				cAutomation.OutputFolder = listViewItem.SubItems[2].Text;
				cAutomation.IsActive = listViewItem.Checked;
				cAutomation = null;
				if (frmNewFolder.ShowDialog() == DialogResult.OK)
				{
					listViewItem.Text = frmNewFolder.tbSourceFolder.Text;
					cSingleList = new cSingleList();
					ListBox lbExtensions = frmNewFolder.lbExtensions;
					cSingleList.FromListBox(ref lbExtensions);
					frmNewFolder.lbExtensions = lbExtensions;
					listViewItem.SubItems[1].Text = cSingleList.ToStringValues(",");
					listViewItem.SubItems[2].Text = frmNewFolder.tbOutputFolder.Text;
					listViewItem.Checked = frmNewFolder.ckhActive.Checked;
				}
				frmNewFolder = null;
				listViewItem = null;
			}
			catch (Exception ex3) when (ex3 != null)
			{
				ProjectData.SetProjectError(ex3);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "fSettings.EditFolder");
				ProjectData.ClearProjectError();
			}
		}

		private void cmdEdit_Click(object sender, EventArgs e)
		{
			EditFolder();
		}

		private void cmdRemove_Click(object sender, EventArgs e)
		{
			ProjectData.ClearProjectError();
			try
			{
				if (lvFolders.SelectedItems != null)
				{
					if (lvFolders.SelectedItems.Count > 0)
					{
						if (Interaction.MsgBox("Are you sure you want to remove this folder from PDF automation?", MsgBoxStyle.YesNo | MsgBoxStyle.Information, null) == MsgBoxResult.Yes)
						{
							lvFolders.SelectedItems[0].Remove();
						}
					}
				}
			}
			catch (Exception e2) when (e2 != null)
			{
				ProjectData.SetProjectError(e2);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "fSettings.cmdRemove_Click");
				ProjectData.ClearProjectError();
			}
		}

		private void lblUpgradeNow_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
		{
			mUrl.PurchaseUrl();
		}

		private void chkNewUpdate_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
		{
			mUpgrade.subCheckUpgrade(false);
		}

		private void lblPurchase_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
		{
			mUrl.PurchaseUrl();
		}

		private void lblHelp_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
		{
			mMain.OpenHelpPDFFile();
		}

		private void lblFAQs_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
		{
			mUrl.KbUrl();
		}

		private void lblHomePage_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
		{
			mUrl.ProductUrl();
		}

		private void cmdLicense_Click(object sender, EventArgs e)
		{
			mUrl.ProductUrl();
		}
	}
}
