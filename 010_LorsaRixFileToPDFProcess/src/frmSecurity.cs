using LorsaRix.FileToPDFHelper;

using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Drawing;
using System.Windows.Forms;
using System.Xml;

namespace LorsaRix.FileToPDFProcess
{
	[Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	public partial class frmSecurity : System.Windows.Forms.Form
	{
		private mSettings.sPDFSecurity PDFSecurity;

		public bool blnSettingsMode;

		public string TemplateNameToEdit;

		public frmSecurity() : base()
		{
			Load += frmSecurity_Load;
			blnSettingsMode = false;
			TemplateNameToEdit = "";
			// This call is required by the Windows Form Designer.
			InitializeComponent();
		}

		private void cmdSave_Click(object sender, EventArgs e)
		{
			try
			{
				if (blnSettingsMode)
				{
					// In settings mode a blank or whitespace-only name blocks closing; the dialog
					// stays open with the warning.
					if (Strings.Trim(tbTemplateName.Text) == "")
					{
						lblWarning.Text = "Enter a template name to continue!";
					}
					else
					{
						string strTemplateFile = "";
						TemplateNameToEdit = Strings.Trim(tbTemplateName.Text);
						// The file name is the trimmed profile name plus ".sprofile" in the
						// templates folder; fncClearEndSlash avoids a doubled backslash.
						strTemplateFile = mPDFMerger.fncClearEndSlash(mGlobal.GetTemplatesFolder()) + @"\" + TemplateNameToEdit + ".sprofile";

						// An existing file is deleted before saving; a failed delete is ignored
						// and the save is still tried.
						if (My.MyProject.Computer.FileSystem.FileExists(strTemplateFile))
						{
							try
							{
								My.MyProject.Computer.FileSystem.DeleteFile(strTemplateFile);
							}
							catch (Exception)
							{
							}
							Information.Err().Clear();
						}

						SaveSecurityTemplate(strTemplateFile);
						// DialogResult is set only after SaveSecurityTemplate returns, so
						// TemplateNameToEdit holds the trimmed name the caller can read.
						DialogResult = DialogResult.OK;
					}
				}
				else
				{
					DialogResult = DialogResult.OK;
				}

				return;

			}
			
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmSecurity.cmdSave_Click");
				ProjectData.ClearProjectError();

			}

		}

		private void cmdExit_Click(object sender, EventArgs e)
		{
			DialogResult = DialogResult.Cancel;
		}

		private void chkRequireOpenPassword_CheckedChanged(object sender, EventArgs e)
		{
			OpenPasswordControls(chkRequireOpenPassword.Checked);
		}

		/// <summary>
		/// Enables or disables the open-password input together with its labels and icon; the check
		/// box itself stays enabled.
		/// </summary>
		private void OpenPasswordControls(bool blnEnable)
		{
			tbOpenPassword.Enabled = blnEnable;
			lblOpenPassword.Enabled = blnEnable;
			lblOpenPasswordInfo.Enabled = blnEnable;
			pb1.Enabled = blnEnable;
		}

		private void chkRestrictPDF_CheckedChanged(object sender, EventArgs e)
		{
			MasterPasswordControls(chkRestrictPDF.Checked);
		}

		/// <summary>
		/// Every permission check box and the permissions password depend on chkRestrictPDF.
		/// </summary>
		private void MasterPasswordControls(bool blnEnable)
		{

			lblPermissionsPassword.Enabled = blnEnable;
			lblPermissionsPasswordInfo.Enabled = blnEnable;
			chkAllowPrinting.Enabled = blnEnable;
			chkAllowChanges.Enabled = blnEnable;
			chkAllowCopy.Enabled = blnEnable;
			tbPermissionsPassword.Enabled = blnEnable;
			pb2.Enabled = blnEnable;
			chkAllowAnnotation.Enabled = blnEnable;
			chkAllowAssembly.Enabled = blnEnable;
			chkAllowAccessibility.Enabled = blnEnable;
			chkAllowFormFilling.Enabled = blnEnable;

		}

		private void frmSecurity_Load(object sender, EventArgs e)
		{
			try
			{
				// Both panels share one position; only one is visible at a time depending on
				// blnSettingsMode.
				PanelCurrentTemplate.Left = PanelLoadTemplate.Left;
				PanelCurrentTemplate.Top = PanelLoadTemplate.Top;

				if (blnSettingsMode)
				{
					PanelLoadTemplate.Visible = false;
					PanelCurrentTemplate.Visible = true;
					tbTemplateName.Text = TemplateNameToEdit;
					// An existing profile name is locked so saving can only rewrite that same
					// file, never rename it.
					if (!string.IsNullOrEmpty(TemplateNameToEdit))
					{
						tbTemplateName.ReadOnly = true;
						tbTemplateName.BackColor = SystemColors.Info;
						lblSecurity.Text = "Edit Security";
					}
					else
					{
						lblSecurity.Text = "New Security";
					}

					string strTemplateFile = "";
					strTemplateFile = mPDFMerger.fncClearEndSlash(mGlobal.GetTemplatesFolder()) + @"\" + TemplateNameToEdit + ".sprofile";

					if (My.MyProject.Computer.FileSystem.FileExists(strTemplateFile))
					{
						PDFSecurity = mTemplatesSecurity.LoadTemplateSecurity(strTemplateFile);
					}
				}
				else
				{
					PanelLoadTemplate.Visible = true;
					PanelCurrentTemplate.Visible = false;
					LoadTemplatesToComboBox();
					// When a default profile is set, PDFSecurity is seeded from the global
					// parameters, then selecting the name in the combo triggers
					// cboTemplates_SelectedIndexChanged, which reloads the controls from the
					// profile file if it exists.
					if (Strings.Trim(mGlobal.objGlobalSettings.DefaultTemplateSecurity) != "")
					{
						PDFSecurity = LorsaRix.FileToPDFHelper.mMain.PDFParameters.PDFSecurity;
						try
						{
							// Setting Text on a DropDownList combo only selects an existing item;
							// a name with no matching file leaves the selection unchanged, and any
							// exception is swallowed here.
							cboTemplates.Text = mGlobal.objGlobalSettings.DefaultTemplateSecurity;
							Information.Err().Clear();
						}
						
						catch(Exception ex)
						{
							ProjectData.ClearProjectError();
							
						}
					}
					else
					{
						// Which stored settings are shown depends on
						// mMain.blnInitializePDFSecurity: false uses the UI settings, true uses
						// the helper's PDF parameters.
						if (!mMain.blnInitializePDFSecurity)
							PDFSecurity = mMain.objUISettings.PDFSecurity;
						else
							PDFSecurity = LorsaRix.FileToPDFHelper.mMain.PDFParameters.PDFSecurity;
					}

				}

				// PDFSecurity is a struct, so when no source above assigned it (for example a new
				// profile in settings mode) these reads give default values: false flags and null
				// password strings.
				chkRequireOpenPassword.Checked = PDFSecurity.blnOpenPassword;
				tbOpenPassword.Text = PDFSecurity.strOpenPassword;
				chkRestrictPDF.Checked = PDFSecurity.blnPermissionsPassword;
				tbPermissionsPassword.Text = PDFSecurity.strPermissionsPassword;
				chkAllowPrinting.Checked = PDFSecurity.blnAllowPrinting;
				chkAllowChanges.Checked = PDFSecurity.blnAllowChanges;
				chkAllowCopy.Checked = PDFSecurity.blnAllowCopy;
				chkAllowAnnotation.Checked = PDFSecurity.blnAllowAnnotation;
				chkAllowAssembly.Checked = PDFSecurity.blnAllowAssembly;
				chkAllowAccessibility.Checked = PDFSecurity.blnAllowAccessibility;
				chkAllowFormFilling.Checked = PDFSecurity.blnAllowFormFilling;

				// Enabled states are set explicitly because assigning Checked does not raise
				// CheckedChanged when the value is already the same.
				OpenPasswordControls(chkRequireOpenPassword.Checked);
				MasterPasswordControls(chkRestrictPDF.Checked);

				if (blnSettingsMode)
				{
					// A new profile in settings mode starts from cleared controls rather than from
					// whatever PDFSecurity held.
					if (string.IsNullOrEmpty(TemplateNameToEdit))
						LoadDefaultparametersToControls();
					tbTemplateName.Focus();
				}

				return;

			}
			
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmSecurity.frmSecurity_Load");
				ProjectData.ClearProjectError();

			}

		}

		private void LoadDefaultparametersToControls()
		{
			try
			{
				chkRequireOpenPassword.Checked = false;
				tbOpenPassword.Text = "";
				chkRestrictPDF.Checked = false;
				tbPermissionsPassword.Text = "";
				chkAllowPrinting.Checked = false;
				chkAllowChanges.Checked = false;
				chkAllowCopy.Checked = false;
				chkAllowAnnotation.Checked = false;
				chkAllowAssembly.Checked = false;
				chkAllowAccessibility.Checked = false;
				chkAllowFormFilling.Checked = false;
				return;
			}
			
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmSecurity_LoadDefaultparametersToControls");
				ProjectData.ClearProjectError();

			}
		}

		private void LoadTemplatesToComboBox()
		{
			try
			{
				string strStylesFolder = "";
				string sLine = "";
				string sFileName = "";
				
				cboTemplates.Items.Clear();
				cbSaveTemplate.Enabled = false;
				cbRemove.Enabled = false;

				strStylesFolder = mGlobal.GetTemplatesFolder();


				int i = 0;


				// A single-space entry comes first so the list always has a "no profile" choice;
				// cbRemove_Click selects it again after a delete.
				cboTemplates.Items.Add(" ");

				foreach (string sFile in My.MyProject.Computer.FileSystem.GetFiles(strStylesFolder))
				{
					// Matches the extension without regard to case, e.g. "A.SPROFILE" is listed as
					// "A".
					if (Strings.LCase(Strings.Right(sFile, Strings.Len(".sprofile"))) == ".sprofile")
					{
						// i counts matching files but nothing reads it.
						i += 1;
						cboTemplates.Items.Add(mFileHandling.GetFileNameWithoutExtension(sFile));
					}
				}

				return;

			}
			
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmSecurity.LoadTemplatesToComboBox");
				ProjectData.ClearProjectError();

			}

		}

		private void cboTemplates_SelectedIndexChanged(object sender, EventArgs e)
		{
			try
			{
				string strFileSelected = "";
				string strTemplateFile = "";

				strFileSelected = cboTemplates.Text;
				strTemplateFile = mPDFMerger.fncClearEndSlash(mGlobal.GetTemplatesFolder()) + @"\" + strFileSelected + ".sprofile";


				// Choosing the blank entry builds " .sprofile", which normally does not exist, so
				// the controls keep their current values.
				if (My.MyProject.Computer.FileSystem.FileExists(strTemplateFile))
				{
					PDFSecurity = mTemplatesSecurity.LoadTemplateSecurity(strTemplateFile);

					LoadSettingsFromParameters(PDFSecurity);

					lblWarning.Text = "'" + strFileSelected + "' loaded!";

				}

				// Save and remove are only offered for a real profile name, not for the blank
				// entry.
				if (Strings.Trim(strFileSelected) != "")
				{
					cbSaveTemplate.Enabled = true;
					cbRemove.Enabled = true;
				}
				else
				{
					cbSaveTemplate.Enabled = false;
					cbRemove.Enabled = false;
				}

				return;

			}
			
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "adxTicketForm.cboTemplates_SelectedIndexChanged");
				ProjectData.ClearProjectError();

			}

		}

		private void cbNew_Click(object sender, EventArgs e)
		{
			try
			{
				string strNewFile = "";
				string strTemplateFile = "";


				strNewFile = Interaction.InputBox("Enter a name for the Profile", "New Profile", "Profile1");
				// InputBox returns "" on Cancel, so Cancel creates nothing; the name is not
				// trimmed here, unlike the settings-mode path.
				if (strNewFile != "")
				{
					strTemplateFile = mPDFMerger.fncClearEndSlash(mGlobal.GetTemplatesFolder()) + @"\" + strNewFile + ".sprofile";


					// Refusing an existing name keeps New from overwriting a profile; overwriting
					// is left to cbSaveTemplate_Click.
					if (My.MyProject.Computer.FileSystem.FileExists(strTemplateFile))
					{
						Interaction.MsgBox("A Profile with the same name already exists!" + Constants.vbCrLf + "Please try with another name");

					}
					
					else
					{

						SaveSecurityTemplate(strTemplateFile);

						lblWarning.Text = "Profile Created!";
						// The list is rebuilt before selecting the new name so the item exists,
						// and selecting it reloads the file just written.
						LoadTemplatesToComboBox();
						cboTemplates.Text = strNewFile;



					}
				}

				return;

			}
			
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmSecurity.cbNew_Click");
				ProjectData.ClearProjectError();

			}

		}

		private void cbSaveTemplate_Click(object sender, EventArgs e)
		{
			try
			{

				string strFileSelected = "";
				string strTemplateFile = "";


				strFileSelected = cboTemplates.Text;
				strTemplateFile = mPDFMerger.fncClearEndSlash(mGlobal.GetTemplatesFolder()) + @"\" + strFileSelected + ".sprofile";

                // Save only rewrites a profile whose file already exists; with no such file
                // nothing is written and no message is shown.
                if (My.MyProject.Computer.FileSystem.FileExists(strTemplateFile))
                {
                    try
                    {
                        My.MyProject.Computer.FileSystem.DeleteFile(strTemplateFile);
                    }
                    catch (Exception)
                    {
                    }
                    Information.Err().Clear();

                    SaveSecurityTemplate(strTemplateFile);
                    lblWarning.Text = "Profile Saved!";
                }

                return;

			}
			
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmSecurity.cbSaveTemplate_Click");
				ProjectData.ClearProjectError();

			}

		}

		private void cbRemove_Click(object sender, EventArgs e)
		{
			try
			{
				string strFileSelected = "";
				string strTemplateFile = "";


				strFileSelected = cboTemplates.Text;
				strTemplateFile = mPDFMerger.fncClearEndSlash(mGlobal.GetTemplatesFolder()) + @"\" + strFileSelected + ".sprofile";
				// A missing file is not reported; the list is rebuilt either way.
				if (My.MyProject.Computer.FileSystem.FileExists(strTemplateFile))
				{
					try
					{
						My.MyProject.Computer.FileSystem.DeleteFile(strTemplateFile);
					}
					catch (Exception)
					{
					}
					Information.Err().Clear();
				}

				LoadTemplatesToComboBox();
				// Selecting the blank entry disables save and remove through
				// cboTemplates_SelectedIndexChanged.
				cboTemplates.Text = " ";
                return;

			}
			
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmSecurity.cbRemove_Click");
				ProjectData.ClearProjectError();

			}

		}

		private void SaveSecurityTemplate(string strTemplateFile)
		{
			try
			{
				XmlDocument objXml = new XmlDocument();
				XmlElement objRootNode;

				// The struct is filled straight from the controls, so a profile always records
				// what is on screen, including passwords typed while their check box is off.
				mSettings.sPDFSecurity objSecurity = default(mSettings.sPDFSecurity);
				objSecurity.blnOpenPassword = chkRequireOpenPassword.Checked;
				objSecurity.strOpenPassword = tbOpenPassword.Text;
				objSecurity.blnPermissionsPassword = chkRestrictPDF.Checked;
				objSecurity.strPermissionsPassword = tbPermissionsPassword.Text;
				objSecurity.blnAllowPrinting = chkAllowPrinting.Checked;
				objSecurity.blnAllowChanges = chkAllowChanges.Checked;
				objSecurity.blnAllowCopy = chkAllowCopy.Checked;
				objSecurity.blnAllowAnnotation = chkAllowAnnotation.Checked;
				objSecurity.blnAllowAssembly = chkAllowAssembly.Checked;
				objSecurity.blnAllowAccessibility = chkAllowAccessibility.Checked;
				objSecurity.blnAllowFormFilling = chkAllowFormFilling.Checked;
				// The XML declaration is added as a processing instruction before the root element
				// so it is the first node in the saved file.
				objXml.AppendChild(objXml.CreateProcessingInstruction("xml", "version=\"1.0\""));
				objRootNode = objXml.CreateElement("F2PDF");
				XmlElement objNode;


				objNode = objXml.CreateElement("ENABLEREADPASSWORD");
				// Booleans are written the VB way: checked gives "-1" (0 - 1) and unchecked gives
				// "0", so the profile reader has to treat -1 as true; writing "1" or "True" would
				// change the file format.
				objNode.InnerText = Conversions.ToString(0 - (objSecurity.blnOpenPassword ? 1 : 0));
				objRootNode.AppendChild(objNode);


				objNode = objXml.CreateElement("READPASSWORD");
				// Passwords are stored as plain element text in the profile file.
				objNode.InnerText = objSecurity.strOpenPassword;
				objRootNode.AppendChild(objNode);


				objNode = objXml.CreateElement("ENABLERESTRICTION");
				objNode.InnerText = Conversions.ToString(0 - (objSecurity.blnPermissionsPassword ? 1 : 0));
				objRootNode.AppendChild(objNode);


				objNode = objXml.CreateElement("EDITPASSWORD");
				objNode.InnerText = objSecurity.strPermissionsPassword;
				objRootNode.AppendChild(objNode);


				objNode = objXml.CreateElement("PRINTING");
				objNode.InnerText = Conversions.ToString(0 - (objSecurity.blnAllowPrinting ? 1 : 0));
				objRootNode.AppendChild(objNode);


				objNode = objXml.CreateElement("CHANGES");
				objNode.InnerText = Conversions.ToString(0 - (objSecurity.blnAllowChanges ? 1 : 0));
				objRootNode.AppendChild(objNode);


				objNode = objXml.CreateElement("COPYING");
				objNode.InnerText = Conversions.ToString(0 - (objSecurity.blnAllowCopy ? 1 : 0));
				objRootNode.AppendChild(objNode);


				objNode = objXml.CreateElement("ANNOTATIONS");
				objNode.InnerText = Conversions.ToString(0 - (objSecurity.blnAllowAnnotation ? 1 : 0));
				objRootNode.AppendChild(objNode);


				objNode = objXml.CreateElement("ASSEMBLY");
				objNode.InnerText = Conversions.ToString(0 - (objSecurity.blnAllowAssembly ? 1 : 0));
				objRootNode.AppendChild(objNode);


				objNode = objXml.CreateElement("ACCESSIBILITY");
				objNode.InnerText = Conversions.ToString(0 - (objSecurity.blnAllowAccessibility ? 1 : 0));
				objRootNode.AppendChild(objNode);


				objNode = objXml.CreateElement("FORMS");
				objNode.InnerText = Conversions.ToString(0 - (objSecurity.blnAllowFormFilling ? 1 : 0));
				objRootNode.AppendChild(objNode);

				// The root is appended only after all child elements are built, so a failure
				// part-way leaves the document without a root and nothing is saved.
				objXml.AppendChild(objRootNode);
				// Save overwrites strTemplateFile; a failure here goes to the global error handler
				// and callers still go on as if the profile was written.
				objXml.Save(strTemplateFile);
				return;

			}
			
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmSecurity.SaveTemplate");
				ProjectData.ClearProjectError();

			}
		}

		/// <summary>
		/// The parameter hides the PDFSecurity field; the controls are filled from the argument
		/// only.
		/// </summary>
		private void LoadSettingsFromParameters(mSettings.sPDFSecurity PDFSecurity)
		{
			try
			{
				chkRequireOpenPassword.Checked = PDFSecurity.blnOpenPassword;
				tbOpenPassword.Text = PDFSecurity.strOpenPassword;
				chkRestrictPDF.Checked = PDFSecurity.blnPermissionsPassword;
				tbPermissionsPassword.Text = PDFSecurity.strPermissionsPassword;
				chkAllowPrinting.Checked = PDFSecurity.blnAllowPrinting;
				chkAllowChanges.Checked = PDFSecurity.blnAllowChanges;
				chkAllowCopy.Checked = PDFSecurity.blnAllowCopy;
				chkAllowAnnotation.Checked = PDFSecurity.blnAllowAnnotation;
				chkAllowAssembly.Checked = PDFSecurity.blnAllowAssembly;
				chkAllowAccessibility.Checked = PDFSecurity.blnAllowAccessibility;
				chkAllowFormFilling.Checked = PDFSecurity.blnAllowFormFilling;
				// The enabled states are reapplied because setting Checked does not raise
				// CheckedChanged when the value is unchanged.
				OpenPasswordControls(chkRequireOpenPassword.Checked);
				MasterPasswordControls(chkRestrictPDF.Checked);

				return;

			}
			
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmSecurity.LoadSettingsFromParameters");
				ProjectData.ClearProjectError();
			}
		}
	}
}
