using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Windows.Forms.VisualStyles;
using LorsaRix.FileToPDFProcess.My;
using LorsaRix.FileToPDFProcess;
using LorsaRix.FileToPDFHelper;

namespace LorsaRix.FileToPDFProcess
{
	public partial class frmShellOptions : System.Windows.Forms.Form
	{
		private void cmdSecurity_Click(System.Object sender, System.EventArgs e)
		{
			try {
				frmSecurity x = default(frmSecurity);
				x = new frmSecurity();
				if (x.ShowDialog() == DialogResult.OK) {
					mMain.blnInitializePDFSecurity = true;
					frmSecurity xfrm = x;
					FileToPDFHelper.mMain.PDFParameters.PDFSecurity.blnOpenPassword = xfrm.chkRequireOpenPassword.Checked;
					FileToPDFHelper.mMain.PDFParameters.PDFSecurity.strOpenPassword = xfrm.tbOpenPassword.Text;
					FileToPDFHelper.mMain.PDFParameters.PDFSecurity.blnPermissionsPassword = xfrm.chkRestrictPDF.Checked;
					FileToPDFHelper.mMain.PDFParameters.PDFSecurity.strPermissionsPassword = xfrm.tbPermissionsPassword.Text;
					FileToPDFHelper.mMain.PDFParameters.PDFSecurity.blnAllowPrinting = xfrm.chkAllowPrinting.Checked;
					FileToPDFHelper.mMain.PDFParameters.PDFSecurity.blnAllowChanges = xfrm.chkAllowChanges.Checked;
					FileToPDFHelper.mMain.PDFParameters.PDFSecurity.blnAllowCopy = xfrm.chkAllowCopy.Checked;
					FileToPDFHelper.mMain.PDFParameters.PDFSecurity.blnAllowAnnotation = xfrm.chkAllowAnnotation.Checked;
					FileToPDFHelper.mMain.PDFParameters.PDFSecurity.blnAllowAssembly = xfrm.chkAllowAssembly.Checked;
					FileToPDFHelper.mMain.PDFParameters.PDFSecurity.blnAllowAccessibility = xfrm.chkAllowAccessibility.Checked;
					FileToPDFHelper.mMain.PDFParameters.PDFSecurity.blnAllowFormFilling = xfrm.chkAllowFormFilling.Checked;

					if (mMain.IsPasswordApplied()) {
						tsPasswordApplied.Text = "Password Applied";
						tsPasswordApplied.ImageKey = "PasswordApplied";
						llRemoveSecurity.Visible = true;
					} else {
						tsPasswordApplied.Text = "No Password Set";
						tsPasswordApplied.ImageKey = "NoPassword";
						llRemoveSecurity.Visible = false;
					}
				}

				try {
					x.Close();
				} catch (Exception) {
				}
				x = null;
			} catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmShellOptions.cmdSecurity_Click");
				ProjectData.ClearProjectError();
			}
		}

		private void cmdWatermark_Click(System.Object sender, System.EventArgs e)
		{
			try {
				frmWatermark x = default(frmWatermark);
				x = new frmWatermark();
				if (x.ShowDialog() == DialogResult.OK) {
					mMain.blnInitializedPDFWatermark = true;
					frmWatermark xfrm = x;
					FileToPDFHelper.mMain.PDFParameters.PDFWatermark.intFontColor = xfrm.intFontColor;
					FileToPDFHelper.mMain.PDFParameters.PDFWatermark.FontName = xfrm.cboFonts.Text;
					FileToPDFHelper.mMain.PDFParameters.PDFWatermark.blnBold = xfrm.chkBold.Checked;
					FileToPDFHelper.mMain.PDFParameters.PDFWatermark.blnItalics = xfrm.chkItalics.Checked;

					if (xfrm.optText.Checked) {
						FileToPDFHelper.mMain.PDFParameters.PDFWatermark.watermarkFontOpacity = Conversions.ToSingle(xfrm.cboOpacity.Text);
						FileToPDFHelper.mMain.PDFParameters.PDFWatermark.WatermarkType = mSettings.enWatermarkType.Text;
					} else if (xfrm.optImage.Checked) {
						FileToPDFHelper.mMain.PDFParameters.PDFWatermark.watermarkFontOpacity = Conversions.ToSingle(xfrm.cboOpacityImage.Text);
						FileToPDFHelper.mMain.PDFParameters.PDFWatermark.WatermarkType = mSettings.enWatermarkType.Image;
					} else {
						FileToPDFHelper.mMain.PDFParameters.PDFWatermark.WatermarkType = mSettings.enWatermarkType.None;
					}

					FileToPDFHelper.mMain.PDFParameters.PDFWatermark.watermarkText = Strings.Split(xfrm.tbTexts.Text, "\r\n", -1, CompareMethod.Binary);

					FileToPDFHelper.mMain.PDFParameters.PDFWatermark.Font = mSettings.GetFontObject(xfrm.cboFonts.Text, xfrm.chkBold.Checked, xfrm.chkItalics.Checked);
					FileToPDFHelper.mMain.PDFParameters.PDFWatermark.watermarkFontSize = Conversions.ToSingle(xfrm.cboSize.Text);
					FileToPDFHelper.mMain.PDFParameters.PDFWatermark.watermarkFontColor = mTemplatesWatermark.GetWatermarkFontColorObjectFromIndex(xfrm.intFontColor);
					FileToPDFHelper.mMain.PDFParameters.PDFWatermark.watermarkRotation = Conversions.ToSingle(xfrm.cboAngle.Text);
					FileToPDFHelper.mMain.PDFParameters.PDFWatermark.WatermarkImagePath = xfrm.tbImagePath.Text;

					if ((mMain.IsWatermarkApplied())) {
						tsWatermarkApplied.ImageKey = "WatermarkApplied";
						tsWatermarkApplied.Text = "Watermark Applied";
						llRemoveWatermark.Visible = true;
					} else {
						tsWatermarkApplied.ImageKey = "NoWatermark";
						tsWatermarkApplied.Text = "No Watermark";
						llRemoveWatermark.Visible = false;
					}
				}

				try {
					x.Close();
				} catch (Exception) {
				}
				x = null;
			} catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmShellOptions.cmdWatermark_Click");
				ProjectData.ClearProjectError();
			}
		}

		private void lvFiles_MouseMove(System.Object sender, System.Windows.Forms.MouseEventArgs e)
		{
			try {
				if (e.Button == MouseButtons.Left) {
					var dragListView = (System.Windows.Forms.ListView)sender;
					if (dragListView.DoDragDrop(dragListView.SelectedItems, DragDropEffects.Copy | DragDropEffects.Move) == DragDropEffects.Move) {
						if ((hitItem != null)) {
							foreach (ListViewItem sourceItem in dragListView.SelectedItems) {
								dragListView.Items.Remove(sourceItem);
							}
							hitItem = null;
						}
					}
				}
			} catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmShellOptions.lvFiles_MouseMove");
				ProjectData.ClearProjectError();
			}
		}

		private void lvFiles_DragEnter(object sender, System.Windows.Forms.DragEventArgs e)
		{
			try {
				if (e.Data.GetDataPresent(DataFormats.FileDrop)) {
					e.Effect = DragDropEffects.Copy;
				} else if (e.Data.GetDataPresent(typeof(ListView.SelectedListViewItemCollection))) {
					if ((e.KeyState & 8) == 8) {
						e.Effect = DragDropEffects.Copy;
					} else {
						e.Effect = DragDropEffects.Move;
					}
				}
			} catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmShellOptions.lvFiles_DragEnter");
				ProjectData.ClearProjectError();
			}
		}

		private void lvFiles_DragDrop(System.Object sender, System.Windows.Forms.DragEventArgs e)
		{
			try {
				System.Windows.Forms.ListView destinationListView = default(System.Windows.Forms.ListView);
				ListViewHitTestInfo hitTest = null;
				System.Windows.Forms.ListView.SelectedListViewItemCollection sourceListView = null;

				try {
					destinationListView = (System.Windows.Forms.ListView)sender;

					hitTest = destinationListView.HitTest(destinationListView.PointToClient(Cursor.Position));
					hitItem = null;

					sourceListView = (System.Windows.Forms.ListView.SelectedListViewItemCollection)(e.Data.GetData(typeof(ListView.SelectedListViewItemCollection)));
					string[] oleFiles = null;

					oleFiles = (string[])e.Data.GetData(DataFormats.FileDrop);
					if (oleFiles.Count() > 0) {
						if (oleFiles.Count() > 0) {
							LoadDraggedFilesToListView(oleFiles);
						}
						return;
					}
				} catch (Exception) {
				}

				lvFiles.ListViewItemSorter = null;

				ListViewItem insert = null;

				if ((hitTest != null)) {
					hitItem = hitTest.Item;
				}

				if ((hitItem != null)) {
					foreach (ListViewItem sourceItem in sourceListView) {
						string itemName = sourceItem.Name;
						insert = (ListViewItem)NewLateBinding.LateGet(destinationListView.Items, null, "Insert", new object[] {
							hitItem.Index,
							sourceItem.Clone()
						}, null, null, null);
						insert.Name = itemName;
					}
				}
			} catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmShellOptions.lvFiles_DragDrop");
				ProjectData.ClearProjectError();
			}
		}

		private void LoadDraggedFilesToListView(string[] files)
		{
			try {
				System.IO.DirectoryInfo driFolder = default(System.IO.DirectoryInfo);
				foreach (string stritem in files) {
					if (MyProject.Computer.FileSystem.DirectoryExists(stritem)) {
						driFolder = MyProject.Computer.FileSystem.GetDirectoryInfo(stritem);
						if ((driFolder != null)) {
							System.IO.FileInfo[] Files = driFolder.GetFiles();
							foreach (FileInfo driFile in Files) {
								AddFileToListView(driFile.FullName);
							}
						}
						driFolder = null;
					} else {
						AddFileToListView(stritem);
					}
				}
				lblIssue.Text = "";
				tsQueue.Text = GetFilesDisplay();
			} catch (Exception ex) {
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmShellOptions.LoadDraggedFilesToListView");
				ProjectData.ClearProjectError();
			}
		}
	}
}
