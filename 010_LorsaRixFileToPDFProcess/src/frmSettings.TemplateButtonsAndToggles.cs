/*
 * Event handlers for the settings form that manage watermark and security templates and switch
 * dependent controls on or off. The Edit and New buttons open the matching template dialog in
 * settings mode. New reloads the template lists only when its dialog returns OK. The Remove
 * buttons delete the template file for the selected name and then always reload the lists. The
 * eight non-trivial handlers send exceptions to the global error handler, tagged with their method
 * name. The four small checkbox handlers have no handler of their own.
 */
using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Windows.Forms;
using System.Runtime.CompilerServices;
using LorsaRix.FileToPDFHelper;

namespace LorsaRix.FileToPDFProcess
{
	public partial class frmSettings : Form
	{
		#region Event Handlers
		/// <summary>
		/// Opens the watermark dialog on the template selected in the list. Strings.Len treats a
		/// null selection as length 0, so with nothing selected the method returns before any
		/// dialog is created.
		/// </summary>
		private void cbEditWatermark_Click(object sender, EventArgs e)
		{
			try
			{
				string strTemplateName = "";
				frmWatermark frm;
				strTemplateName = Conversions.ToString(lbTemplatesWatermark.SelectedItem);
				if (Strings.Len(strTemplateName) == 0)
					return;
				frm = new frmWatermark();
				frm.TemplateNameToEdit = strTemplateName;
				frm.blnSettingsMode = true;
				// The dialog result is ignored here, so the template lists are not reloaded after
				// an edit.
				frm.ShowDialog();

				// Close is wrapped on its own so that any failure after the dialog has shut is
				// swallowed and never reaches the outer error handler.
				try
				{
					frm.Close();
				}
				catch (Exception ex)
				{
				}

				frm = null;
				// Clears the VB Err object so a leftover error from the swallowed Close cannot be
				// read later.
				Information.Err().Clear();
				return;
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				// The label string is what identifies this method to the global handler, so it
				// must be kept in step if the method is renamed.
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "fSettings.cbEditWatermark_Click");
				ProjectData.ClearProjectError();
			}
		}

		private void cbNewWatermark_Click(object sender, EventArgs e)
		{
			try
			{
				frmWatermark frm;
				frm = new frmWatermark();
				// A blank name is passed here, where the Edit path passes the selected template
				// name.
				frm.TemplateNameToEdit = "";
				frm.blnSettingsMode = true;
				// Reloading only on OK means a cancelled dialog leaves both lists as they were.
				if (frm.ShowDialog() == DialogResult.OK)
				{
					LoadTemplatesToComboBox(true);
				}

				try
				{
					frm.Close();
				}
				catch (Exception ex)
				{
				}

				frm = null;
				Information.Err().Clear();
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "fSettings.cbNewWatermark_Click");
				ProjectData.ClearProjectError();
			}
		}

		private void cbRemoveWatermark_Click(object sender, EventArgs e)
		{
			try
			{
				string strTemplateName = "";
				string strTemplatePath = "";
				strTemplateName = "";
				strTemplatePath = "";
				strTemplateName = Conversions.ToString(lbTemplatesWatermark.SelectedItem);
				if (Strings.Len(strTemplateName) == 0)
					return;
				// The file name is the selected name plus the watermark extension, so selecting
				// Draft targets Draft.wprofile in the templates folder.
				strTemplatePath = mPDFMerger.fncClearEndSlash(mGlobal.GetTemplatesFolder()) + @"\" + strTemplateName + ".wprofile";
				if (My.MyProject.Computer.FileSystem.FileExists(strTemplatePath))
				{
					try
					{
						// A failed delete is swallowed, and the lists are still reloaded below.
						My.MyProject.Computer.FileSystem.DeleteFile(strTemplatePath);
					}
					catch (Exception ex)
					{
					}

					Information.Err().Clear();;
				}

				// Runs whether or not a file existed or was deleted, so the lists always reflect
				// what is on disk.
				LoadTemplatesToComboBox(true);
				return;;
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "fSettings.cbRemoveWatermark_Click");
				ProjectData.ClearProjectError();
			}
		}

		private void cbEditSecurity_Click(object sender, EventArgs e)
		{
			try
			{
				string strTemplateName = "";
				frmSecurity frm;
				strTemplateName = Conversions.ToString(lbTemplatesSecurity.SelectedItem);
				if (Strings.Len(strTemplateName) == 0)
					return;
				frm = new frmSecurity();
				frm.TemplateNameToEdit = strTemplateName;
				frm.blnSettingsMode = true;
				// Like the watermark edit path, the result is ignored and nothing is reloaded.
				frm.ShowDialog();

				try
				{
					frm.Close();
				}
				catch (Exception ex)
				{
				}

				frm = null;
				Information.Err().Clear();
				return;
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "fSettings.cbEditSecurity_Click");
				ProjectData.ClearProjectError();
			}
		}

		private void cbNewSecurity_Click(object sender, EventArgs e)
		{
			try
			{
				frmSecurity frm;
				frm = new frmSecurity();
				frm.TemplateNameToEdit = "";
				frm.blnSettingsMode = true;
				if (frm.ShowDialog() == DialogResult.OK)
				{
					LoadTemplatesToComboBox(true);
				}

				try
				{
					frm.Close();
				}
				catch (Exception ex)
				{
				}

				frm = null;
				Information.Err().Clear();
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "fSettings.cbNewSecurity_Click");
				ProjectData.ClearProjectError();
			}
		}

		private void cbRemoveSecurity_Click(object sender, EventArgs e)
		{
			try
			{
				string strTemplateName = "";
				string strTemplatePath = "";
				strTemplateName = "";
				strTemplatePath = "";
				strTemplateName = Conversions.ToString(lbTemplatesSecurity.SelectedItem);
				if (Strings.Len(strTemplateName) == 0)
					return;
				// Same path rule as the watermark removal but with the security extension, so
				// Draft becomes Draft.sprofile.
				strTemplatePath = mPDFMerger.fncClearEndSlash(mGlobal.GetTemplatesFolder()) + @"\" + strTemplateName + ".sprofile";
				if (My.MyProject.Computer.FileSystem.FileExists(strTemplatePath))
				{
					try
					{
						My.MyProject.Computer.FileSystem.DeleteFile(strTemplatePath);
					}
					catch (Exception ex)
					{
					}

					Information.Err().Clear();;
				}

				LoadTemplatesToComboBox(true);
				return;;
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "fSettings.cbRemoveSecurity_Click");
				ProjectData.ClearProjectError();
			}
		}

		private void RememberChosenTemplateComboBoxesValues()
		{
			try
			{
				// Stores the displayed Text of each combo box as the default, so an empty box
				// stores an empty default.
				mGlobal.objGlobalSettings.DefaultTemplateWatermark = cboTemplatesWatermark.Text;
				mGlobal.objGlobalSettings.DefaultTemplateSecurity = cboTemplatesSecurity.Text;
				return;
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "fSettings.RememberChosenTemplateComboBoxesValues");
				ProjectData.ClearProjectError();
			}
		}

		private void chkShowContextMenuQuickPDF_CheckedChanged(object sender, EventArgs e)
		{
			try
			{
				// The open-folder box copies the subfolder box's Enabled state, not its Checked
				// state. While QuickPDF is checked, open-folder is therefore enabled even if the
				// subfolder box is unchecked, until the subfolder handler below fires.
				chkZipFileToPDFSubfolder.Enabled = chkShowContextMenuQuickPDF.Checked;
				chkZipFileToPDFOpenFolder.Enabled = chkZipFileToPDFSubfolder.Enabled;
				return;;
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "fSettings.chkShowContextMenuQuickPDF_CheckedChanged");
				ProjectData.ClearProjectError();
			}
		}



		private void chkZipFileToPDFSubfolder_CheckedChanged(object sender, EventArgs e)
		{
			// Keys on Checked, unlike the QuickPDF handler, which keys on Enabled.
			chkZipFileToPDFOpenFolder.Enabled = chkZipFileToPDFSubfolder.Checked;
		}

		private void chkShowContextMenuEmailPDF_CheckedChanged(object sender, EventArgs e)
		{
			// Enables or disables the whole email panel as one unit.
			panelConvertToPDFAndEmail.Enabled = chkShowContextMenuEmailPDF.Checked;
		}

		private void chkAddPageNumber_CheckedChanged(object sender, EventArgs e)
		{
			gbPageNumber.Enabled = chkAddPageNumber.Checked;
		}

		private void chkAddFooterCaption_CheckedChanged(object sender, EventArgs e)
		{
			tbFooterCaption.Enabled = chkAddFooterCaption.Checked;
		}
		#endregion
	}
}
