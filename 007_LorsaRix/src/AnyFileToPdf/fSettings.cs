/*
 * Binds the settings dialog to the shared object
 * LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings. fSettings_Load copies the stored values
 * into the controls, and cmdSave_Click copies them back, calls WriteSettings and closes the form.
 * Flags are stored as integers: any nonzero value reads as checked, and save writes -1 or 0.
 * Option groups map to small index codes, so load and save must keep those codes in the same
 * order. The exemption tab edits the list in lbExtensions, while the watermark and security tabs
 * list profile files from the templates folder, open editor dialogs and delete files, then refresh
 * through LoadTemplatesToComboBox.
 */
using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.AnyFileToPdf
{
	public partial class fSettings : System.Windows.Forms.Form
	{
		/// <summary>
		/// Index of the tab shown on load; the constructor sets 0 and a caller may change it before
		/// showing the form. It goes to tabMain.SelectedIndex, which counts pages by position (0
		/// PDF Options, 1 Exemptions, 2 Watermark, 3 Security, 4 Others), not by the pages'
		/// TabIndex values.
		/// </summary>
		public int intTab;

		/// <summary>
		/// Fills every control from objGlobalSettings; if any step throws, the rest are skipped and
		/// keep their designer state, and the error goes to the shared handler.
		/// </summary>
		private void fSettings_Load(object sender, EventArgs e)
		{
			try
			{
				chkPrintFileNameInHeader.Checked = LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intPrintFileNameInHeader != 0;
				// 0 selects top and any other value bottom, matching save, which writes 0 or 1.
				if (LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intPrintFileNameLocation == 0)
				{
					optFileNameTop.Checked = true;
				}
				else
				{
					optFileNameBottom.Checked = true;
				}
				// The item order is the index space used by GetSelectedIndexFromPaperSize here and
				// GetWordPaperSizeFromSelectedIndex on save, so reordering or inserting entries
				// changes which stored value each position stands for. There are 13 entries, the
				// last an empty one at index 12, and they must be present before SelectedIndex is
				// set below.
				var ps = cboPaperSize;
				ps.Items.Add("Letter");
				ps.Items.Add("Tabloid");
				ps.Items.Add("Ledger");
				ps.Items.Add("Legal");
				ps.Items.Add("Executive");
				ps.Items.Add("A3");
				ps.Items.Add("A4");
				ps.Items.Add("A5");
				ps.Items.Add("B4");
				ps.Items.Add("B5");
				ps.Items.Add("Note");
				ps.Items.Add("11x17");
				ps.Items.Add("");
				ps = null;
				if (LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intPaperOrientation == 0)
				{
					optOrientationPortrait.Checked = true;
				}
				else
				{
					optOrientationLandscape.Checked = true;
				}
				// The stored paper size is turned into a list position; a result outside 0 to 12
				// makes the ComboBox throw, ending the load in the catch.
				cboPaperSize.SelectedIndex = Convert.ToInt32(LorsaRix.AnyFileToPdfHelper.mSettings.GetSelectedIndexFromPaperSize(LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intPaperSize));
				chkUseOriginalImageSize.Checked = LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intUseImageOriginalSize;
				chkIgnorePassword.Checked = LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intIgnorePassword != 0;
				chkAddBookmark.Checked = LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intAddBookmark != 0;
				if (LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intPDFOptimizedFor == 0)
				{
					optionPDFOptimizationQuality.Checked = true;
				}
				else
				{
					optionPDFOptimizationSize.Checked = true;
				}
				chkIncludeMarkup.Checked = LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intIncludeMarkup != 0;
				{
					// ToListBox takes the list box by ref, so it passes through a local and is
					// assigned back, keeping lbExtensions pointing at whatever the callee leaves
					// there.
					System.Windows.Forms.ListBox withBlock = lbExtensions;
					LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.Extensions.ToListBox(ref withBlock);
					lbExtensions = withBlock;
				}
				chkAddPageNumber.Checked = LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intAddPageNumber != 0;
				// Codes 0 top, 1 bottom, 2 left, 3 right, the same as on save; any other value
				// leaves all four unchecked.
				switch (LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intPageNumberLocation)
				{
					case 0:
						optTop.Checked = true;
						break;
					case 1:
						optBottom.Checked = true;
						break;
					case 2:
						optLeft.Checked = true;
						break;
					case 3:
						optRight.Checked = true;
						break;
				}
				chkAddFooterCaption.Checked = LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intAddFooterCaption != 0;
				tbFooterCaption.Text = LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.strFooterCaption;
				// Enabled is set here because CheckedChanged fires only on a change; if a stored
				// flag is off and the box is already unchecked, the handlers never run.
				tbFooterCaption.Enabled = chkAddFooterCaption.Checked;
				gbPageNumber.Enabled = chkAddPageNumber.Checked;
				// Called without reload, so the default profile names come straight from the
				// stored settings.
				LoadTemplatesToComboBox();
				chkPDFACompliant.Checked = LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intPDFACompliant != 0;
				chkPDFGrayscale.Checked = LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intPDFGrayscale != 0;
				chkEmbedAttachmentsInOriginalFormat.Checked = LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intEmbedUnsupportedAttachmentsInOriginalFormat != 0;
				chkEmbedPasswordProtectedPdfs.Checked = LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intEmbedPasswordProtectedPdfs != 0;
				// 0, 1 and 2 select own PDFs, one PDF and portfolio; any other value, including
				// the 3 that save writes, selects ignore.
				if (LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intMSGChoice == 0)
				{
					optMsgOwnPDFs.Checked = true;
				}
				else if (LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intMSGChoice == 1)
				{
					optMsgOnePDF.Checked = true;
				}
				else if (LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intMSGChoice == 2)
				{
					optMsgPortfolio.Checked = true;
				}
				else
				{
					optMsgNone.Checked = true;
				}
				// Any value other than 0 or 1 selects portfolio, matching the 2 written on save.
				if (LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intZIPChoice == 0)
				{
					optZipOwnPDFs.Checked = true;
				}
				else if (LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intZIPChoice == 1)
				{
					optZipOnePDF.Checked = true;
				}
				else
				{
					optZipPortfolio.Checked = true;
				}
				// Any nonzero value selects one PDF, matching the 1 written on save.
				if (LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intTiFFChoice == 0)
				{
					optTiFFOwnPDFs.Checked = true;
				}
				else
				{
					optTiFFOnePDF.Checked = true;
				}
				chkZipFileToPDFSubfolder.Checked = LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intZipFileToPDFSubfolder != 0;
				tabMain.SelectedIndex = intTab;
			}
			catch (Exception ex)
			{
				// SetProjectError loads the VB Err object from the exception so its description
				// and number reach subGlobalErrorHandler; the error is then cleared and not
				// rethrown.
				ProjectData.SetProjectError(ex);
				LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "fSettings.Form_Load");
				ProjectData.ClearProjectError();
			}
		}

		/// <summary>
		/// Copies the controls back into objGlobalSettings, persists them and closes. On an
		/// exception the form stays open, and values assigned before the failure are already in
		/// objGlobalSettings.
		/// </summary>
		private void cmdSave_Click(object sender, EventArgs e)
		{
			try
			{
				// Checked writes -1 and unchecked 0, the pattern used for each flag here; load
				// treats any nonzero as checked.
				LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intPrintFileNameInHeader = (!chkPrintFileNameInHeader.Checked ? 0 : -1);
				if (optFileNameTop.Checked)
				{
					LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intPrintFileNameLocation = 0;
				}
				else
				{
					LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intPrintFileNameLocation = 1;
				}
				if (optMsgOwnPDFs.Checked)
				{
					LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intMSGChoice = 0;
				}
				else if (optMsgOnePDF.Checked)
				{
					LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intMSGChoice = 1;
				}
				else if (optMsgPortfolio.Checked)
				{
					LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intMSGChoice = 2;
				}
				else
				{
					LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intMSGChoice = 3;
				}
				if (optZipOwnPDFs.Checked)
				{
					LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intZIPChoice = 0;
				}
				else if (optZipOnePDF.Checked)
				{
					LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intZIPChoice = 1;
				}
				else
				{
					LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intZIPChoice = 2;
				}
				if (optTiFFOwnPDFs.Checked)
				{
					LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intTiFFChoice = 0;
				}
				else
				{
					LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intTiFFChoice = 1;
				}
				LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intZipFileToPDFSubfolder = (!chkZipFileToPDFSubfolder.Checked ? 0 : -1);
				// Reverse of the translation used on load, from list position back to the stored
				// paper size value.
				LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intPaperSize = Convert.ToInt32(LorsaRix.AnyFileToPdfHelper.mSettings.GetWordPaperSizeFromSelectedIndex(cboPaperSize.SelectedIndex));
				if (optOrientationPortrait.Checked)
				{
					LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intPaperOrientation = 0;
				}
				else
				{
					LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intPaperOrientation = 1;
				}
				if (optionPDFOptimizationQuality.Checked)
				{
					LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intPDFOptimizedFor = 0;
				}
				else
				{
					LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intPDFOptimizedFor = 1;
				}
				LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intUseImageOriginalSize = chkUseOriginalImageSize.Checked;
				LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intIgnorePassword = (!chkIgnorePassword.Checked ? 0 : -1);
				LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intAddBookmark = (!chkAddBookmark.Checked ? 0 : -1);
				LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intIncludeMarkup = (!chkIncludeMarkup.Checked ? 0 : -1);
				{
					// Same by-ref pattern as on load; the edited list box is handed to
					// Extensions.FromListBox.
					System.Windows.Forms.ListBox withBlock = lbExtensions;
					LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.Extensions.FromListBox(ref withBlock);
					lbExtensions = withBlock;
				}
				// The Text of a drop-down list is its selected item, so the blank " " entry saves
				// a single space, which load trims and treats as no default.
				LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.DefaultTemplateWatermark1 = cboTemplatesWatermark1.Text;
				LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.DefaultTemplateSecurity1 = cboTemplatesSecurity1.Text;
				LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intAddPageNumber = (!chkAddPageNumber.Checked ? 0 : -1);
				// Starts at 0, so top is saved when none of the four options is checked.
				int intPageNumberLocation = 0;
				if (optTop.Checked)
				{
					intPageNumberLocation = 0;
				}
				else if (optBottom.Checked)
				{
					intPageNumberLocation = 1;
				}
				else if (optLeft.Checked)
				{
					intPageNumberLocation = 2;
				}
				else if (optRight.Checked)
				{
					intPageNumberLocation = 3;
				}
				LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intPageNumberLocation = intPageNumberLocation;
				LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intAddFooterCaption = Convert.ToInt32(!chkAddFooterCaption.Checked ? 0 : -1);
				LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.strFooterCaption = tbFooterCaption.Text;
				LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intPDFACompliant = (!chkPDFACompliant.Checked ? 0 : -1);
				LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intPDFGrayscale = (!chkPDFGrayscale.Checked ? 0 : -1);
				LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intEmbedUnsupportedAttachmentsInOriginalFormat = (!chkEmbedAttachmentsInOriginalFormat.Checked ? 0 : -1);
				LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.intEmbedPasswordProtectedPdfs = (!chkEmbedPasswordProtectedPdfs.Checked ? 0 : -1);
				// Runs after all fields are assigned; Close follows, so the form closes only if
				// writing did not throw.
				LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.WriteSettings();
				Close();
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "fSettings.cmdSave_Click");
				ProjectData.ClearProjectError();
			}
		}

		private void cmdExit_Click(object sender, EventArgs e)
		{
			Close();
		}

		/// <summary>
		/// The whole input is trimmed and lowercased before splitting on commas, but pieces are not
		/// trimmed one by one: "PDF, Doc" yields "pdf" and " doc". Pieces already listed are
		/// skipped, so repeats are added once, and the text box is cleared only when at least one
		/// piece was added. lbExtensions is sorted, so new entries fall into order.
		/// </summary>
		private void cmdAddNewExtension_Click(object sender, EventArgs e)
		{
			try
			{
				string strX = Strings.LCase(Strings.Trim(txtNewExtension.Text));
				if (Operators.CompareString(strX, "", false) != 0)
				{
					string[] arrExtensions = Strings.Split(strX, ",", -1, Microsoft.VisualBasic.CompareMethod.Binary);
					foreach (string EachX in arrExtensions)
					{
						strX = EachX;
						if (lbExtensions.Items.Contains(strX) == false)
						{
							lbExtensions.Items.Add(strX);
							txtNewExtension.Text = "";
						}
					}
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "fSettings.cmdAddNewExtension_Click");
				ProjectData.ClearProjectError();
			}
		}

		/// <summary>
		/// Nothing happens when the list is empty or nothing is selected.
		/// </summary>
		private void cmdRemoveExtensions_Click(object sender, EventArgs e)
		{
			try
			{
				if (lbExtensions.Items.Count == 0)
					return;
				if (lbExtensions.SelectedItems == null)
					return;
				if (lbExtensions.SelectedItems.Count > 0)
				{
					// Each Remove takes out the first selected entry, which also drops it from
					// SelectedItems, so the loop ends when the selection is empty.
					while (lbExtensions.SelectedItems.Count > 0)
					{
						lbExtensions.Items.Remove(System.Runtime.CompilerServices.RuntimeHelpers.GetObjectValue(lbExtensions.SelectedItems[0]));
					}
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "fSettings.cmdRemoveExtensions_Click");
				ProjectData.ClearProjectError();
			}
		}

		/// <summary>
		/// Files ending in .wprofile (any case) go to both watermark controls, .sprofile to both
		/// security controls, and others are ignored; each shows its file name without extension.
		/// Each combo first gets a single-space entry as the no-default choice.
		/// </summary>
		private void LoadTemplatesToComboBox(bool blnReload = false)
		{
			try
			{
				// With blnReload, the combo texts are saved into the default template settings
				// before clearing, so the restore step below brings back this session's choice
				// instead of the older stored one.
				if (blnReload)
				{
					RememberChosenTemplateComboBoxesValues();
				}
				lbTemplatesWatermark.Items.Clear();
				lbTemplatesSecurity.Items.Clear();
				cboTemplatesWatermark1.Items.Clear();
				cboTemplatesSecurity1.Items.Clear();
				string pstrTemplateFolder = Conversions.ToString(LorsaRix.AnyFileToPdfHelper.mFunctions.fNZ(LorsaRix.AnyFileToPdfHelper.mSecurityWatermark.GetTemplatesFolder(), Microsoft.VisualBasic.VariantType.Char));
				// With no templates folder, all four lists stay empty, the blank combo entries are
				// not added and defaults are not restored.
				if (Operators.CompareString(pstrTemplateFolder, "", false) == 0)
				{
					return;
				}
				cboTemplatesWatermark1.Items.Add(" ");
				cboTemplatesSecurity1.Items.Add(" ");
				string strTemplateName = "";
				foreach (string getFilenameX in LorsaRix.AnyFileToPdf.My.MyProject.Computer.FileSystem.GetFiles(pstrTemplateFolder))
				{
					strTemplateName = LorsaRix.AnyFileToPdfHelper.mFileHandling.GetFileNameWithoutExtension(getFilenameX);
					// Compares the last 9 characters, the length of ".wprofile": "Stamp.WPROFILE"
					// lowercases to a match.
					if (Operators.CompareString(Strings.LCase(Strings.Right(getFilenameX, Strings.Len(".wprofile"))), ".wprofile", false) == 0)
					{
						cboTemplatesWatermark1.Items.Add(strTemplateName);
						lbTemplatesWatermark.Items.Add(strTemplateName);
					}
					else if (Operators.CompareString(Strings.LCase(Strings.Right(getFilenameX, Strings.Len(".sprofile"))), ".sprofile", false) == 0)
					{
						cboTemplatesSecurity1.Items.Add(strTemplateName);
						lbTemplatesSecurity.Items.Add(strTemplateName);
					}
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmSettings.LoadTemplatesToComboBox");
				ProjectData.ClearProjectError();
				return;
			}

			try
			{
				// Each default is restored in its own try with errors ignored, so a failure on the
				// watermark combo cannot skip the security one; blank or whitespace-only names
				// leave the combo unselected.
				if (Operators.CompareString(Strings.Trim(LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.DefaultTemplateWatermark1), "", false) != 0)
				{
					cboTemplatesWatermark1.Text = LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.DefaultTemplateWatermark1;
				}
			}
			catch (Exception)
			{
			}
			try
			{
				if (Operators.CompareString(Strings.Trim(LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.DefaultTemplateSecurity1), "", false) != 0)
				{
					cboTemplatesSecurity1.Text = LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.DefaultTemplateSecurity1;
				}
			}
			catch (Exception)
			{
			}
			Information.Err().Clear();
		}

		/// <summary>
		/// Changes objGlobalSettings in memory only, without WriteSettings, so these values stay in
		/// the shared object even if the form is later closed with Exit.
		/// </summary>
		private void RememberChosenTemplateComboBoxesValues()
		{
			try
			{
				LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.DefaultTemplateWatermark1 = cboTemplatesWatermark1.Text;
				LorsaRix.AnyFileToPdfHelper.mGlobal.objGlobalSettings.DefaultTemplateSecurity1 = cboTemplatesSecurity1.Text;
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "fSettings.RememberChosenTemplateComboBoxesValues");
				ProjectData.ClearProjectError();
			}
		}

		/// <summary>
		/// Asks for a name, defaulting to "Profile1", and opens frmWatermark with it; the lists
		/// reload only when the dialog returns OK, keeping the current default choices.
		/// </summary>
		private void cbNewWatermark_Click(object sender, System.EventArgs e)
		{
			LorsaRix.AnyFileToPdfHelper.frmWatermark objForm;
			try
			{
				string pstrTemplateName = "";
				// Cancelling the input box returns an empty string, which ends here without opening
				// the editor.
				pstrTemplateName = Interaction.InputBox("Enter a name for the Profile", "New Profile", "Profile1");
				if (Strings.Trim(pstrTemplateName) == "")
				{
					return;
				}
				objForm = new LorsaRix.AnyFileToPdfHelper.frmWatermark();
				objForm.TemplateNameToEdit = pstrTemplateName;
				if (objForm.ShowDialog() == System.Windows.Forms.DialogResult.OK)
				{
					LoadTemplatesToComboBox(true);
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "fSettings.cbNewWatermark_Click");
				ProjectData.ClearProjectError();
				return;
			}
			try
			{
				// Reached only if the block above neither returned nor threw; closes the dialog
				// instance and ignores any error from doing so.
				objForm.Close();
			}
			catch (Exception)
			{
			}
			objForm = null;
			Information.Err().Clear();
		}

		/// <summary>
		/// With nothing selected, SelectedItem is null, which CompareString treats as equal to the
		/// empty string, so the method returns without opening the editor.
		/// </summary>
		private void cbEditWatermark_Click(object sender, EventArgs e)
		{
			try
			{
				string pstrTemplateName = "";
				pstrTemplateName = Conversions.ToString(lbTemplatesWatermark.SelectedItem);
				if (Operators.CompareString(pstrTemplateName, "", false) == 0)
				{
					return;
				}
				LorsaRix.AnyFileToPdfHelper.frmWatermark objForm;
				objForm = new LorsaRix.AnyFileToPdfHelper.frmWatermark();
				objForm.TemplateNameToEdit = pstrTemplateName;
				if (objForm.ShowDialog() == System.Windows.Forms.DialogResult.OK)
				{
					LoadTemplatesToComboBox(true);
				}
				try
				{
					objForm.Close();
				}
				catch (Exception)
				{
				}
				objForm = null;
				Information.Err().Clear();
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "fSettings.cbEditWatermark_Click");
				ProjectData.ClearProjectError();
			}
		}

		/// <summary>
		/// Deletes the selected watermark profile file without confirmation. The path is the
		/// templates folder with its trailing slash removed, a backslash, the name and ".wprofile":
		/// folder "T\" and name "Stamp" give "T\Stamp.wprofile". The lists reload even when the
		/// file was not found.
		/// </summary>
		private void cbRemoveWatermark_Click(object sender, EventArgs e)
		{
			try
			{
				string pstrTemplateName = "";
				string pstrTemplateFile = "";
				pstrTemplateName = Conversions.ToString(lbTemplatesWatermark.SelectedItem);
				if (Operators.CompareString(pstrTemplateName, "", false) != 0)
				{
					pstrTemplateFile = LorsaRix.AnyFileToPdfHelper.mFileHandling.fncClearEndSlash(LorsaRix.AnyFileToPdfHelper.mSecurityWatermark.GetTemplatesFolder()) + "\\" + pstrTemplateName + ".wprofile";
					if (LorsaRix.AnyFileToPdf.My.MyProject.Computer.FileSystem.FileExists(pstrTemplateFile))
					{
						LorsaRix.AnyFileToPdf.My.MyProject.Computer.FileSystem.DeleteFile(pstrTemplateFile);
					}
					LoadTemplatesToComboBox(true);
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "fSettings.cbRemoveWatermark_Click");
				ProjectData.ClearProjectError();
			}
		}

		/// <summary>
		/// Same flow as editing a watermark, using frmSecurity and lbTemplatesSecurity.
		/// </summary>
		private void cbEditSecurity_Click(object sender, System.EventArgs e)
		{
			try
			{
				string pstrTemplateName = "";
				pstrTemplateName = Conversions.ToString(lbTemplatesSecurity.SelectedItem);
				if (Operators.CompareString(pstrTemplateName, "", false) == 0)
				{
					return;
				}
				LorsaRix.AnyFileToPdfHelper.frmSecurity objForm;
				objForm = new LorsaRix.AnyFileToPdfHelper.frmSecurity();
				objForm.TemplateNameToEdit = pstrTemplateName;
				if (objForm.ShowDialog() == System.Windows.Forms.DialogResult.OK)
				{
					LoadTemplatesToComboBox(true);
				}
				try
				{
					objForm.Close();
				}
				catch (Exception)
				{
				}
				objForm = null;
				Information.Err().Clear();
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "fSettings.cbEditSecurity_Click");
				ProjectData.ClearProjectError();
			}
		}

		/// <summary>
		/// Same flow as a new watermark, using frmSecurity; a blank or cancelled name stops before
		/// any dialog is created.
		/// </summary>
		private void cbNewSecurity_Click(object sender, EventArgs e)
		{
			LorsaRix.AnyFileToPdfHelper.frmSecurity objForm;
			try
			{
				string pstrTemplateName = "";
				pstrTemplateName = Interaction.InputBox("Enter a name for the Profile", "New Profile", "Profile1");
				if (Strings.Trim(pstrTemplateName) == "")
				{
					return;
				}
				objForm = new LorsaRix.AnyFileToPdfHelper.frmSecurity();
				objForm.TemplateNameToEdit = pstrTemplateName;
				if (objForm.ShowDialog() == System.Windows.Forms.DialogResult.OK)
				{
					LoadTemplatesToComboBox(true);
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "fSettings.cbNewSecurity_Click");
				ProjectData.ClearProjectError();
				return;
			}
			try
			{
				objForm.Close();
			}
			catch (Exception)
			{
			}
			objForm = null;
			Information.Err().Clear();
		}

		/// <summary>
		/// Same flow as removing a watermark, building a ".sprofile" path from lbTemplatesSecurity.
		/// </summary>
		private void cbRemoveSecurity_Click(object sender, EventArgs e)
		{
			try
			{
				string pstrTemplateName = "";
				string pstrTemplateFile = "";
				pstrTemplateName = Conversions.ToString(lbTemplatesSecurity.SelectedItem);
				if (Operators.CompareString(pstrTemplateName, "", false) != 0)
				{
					pstrTemplateFile = LorsaRix.AnyFileToPdfHelper.mFileHandling.fncClearEndSlash(LorsaRix.AnyFileToPdfHelper.mSecurityWatermark.GetTemplatesFolder()) + "\\" + pstrTemplateName + ".sprofile";
					if (LorsaRix.AnyFileToPdf.My.MyProject.Computer.FileSystem.FileExists(pstrTemplateFile))
					{
						LorsaRix.AnyFileToPdf.My.MyProject.Computer.FileSystem.DeleteFile(pstrTemplateFile);
					}
					LoadTemplatesToComboBox(true);
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				LorsaRix.AnyFileToPdfHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "fSettings.cbRemoveSecurity_Click");
				ProjectData.ClearProjectError();
			}
		}

		/// <summary>
		/// Page-number position options are usable only while page numbers are on; load sets the
		/// same state directly.
		/// </summary>
		private void chkAddPageNumber_CheckedChanged(object sender, System.EventArgs e)
		{
			gbPageNumber.Enabled = chkAddPageNumber.Checked;
		}

		/// <summary>
		/// The caption box is editable only while the footer caption box is checked.
		/// </summary>
		private void chkAddFooterCaption_CheckedChanged(object sender, System.EventArgs e)
		{
			tbFooterCaption.Enabled = chkAddFooterCaption.Checked;
		}
	}
}
