using System;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.AnyFileToPdfHelper
{
	/// <summary>
	/// The watermark profile editor of the settings: TemplateNameToEdit names the profile to edit, or is empty for a
	/// new one; Confirm writes &lt;templates folder&gt;\&lt;name&gt;.wprofile and closes with OK.
	/// </summary>
	public partial class frmWatermark
	{
		private void frmWatermark_Load(object sender, EventArgs e)
		{
			try
			{
				int intCount;
				foreach (string strFont in new string[] { "Courier", "Helvetica", "Times Roman" })
					cboFonts.Items.Add(strFont);
				for (intCount = 8; intCount <= 100; intCount++)
					cboSize.Items.Add(intCount);
				for (intCount = 0; intCount <= 180; intCount++)
					cboAngle.Items.Add(intCount);
				for (intCount = 1; intCount <= 180; intCount++)
					cboAngle.Items.Add("-" + Conversions.ToString(intCount));
				for (intCount = 1; intCount <= 99; intCount++)
				{
					cboOpacity.Items.Add(intCount);
					cboOpacityImage.Items.Add(intCount);
				}

				tbTemplateName.Text = TemplateNameToEdit;
				string strTemplateFile = mFileHandling.fncClearEndSlash(mSecurityWatermark.GetTemplatesFolder()) + "\\" + TemplateNameToEdit + mGlobal.CONST_WATERMARK_TEMPLATE_EXTENSION;
				if (!string.IsNullOrEmpty(TemplateNameToEdit) && System.IO.File.Exists(strTemplateFile))
				{
					// The name is the file's: an edited profile keeps it.
					tbTemplateName.ReadOnly = true;
					lblSecurity.Text = "Edit Watermark";
					PDFWatermark = mTemplatesWatermark.LoadTemplateWatermark(strTemplateFile);
					LoadSettingsFromParameters();
				}
				else
				{
					lblSecurity.Text = "New Watermark";
					LoadDefaultparametersToControls();
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmWatermark_Load");
				ProjectData.ClearProjectError();
			}
		}

		/// <summary>Defaults of a new profile: Helvetica bold, size 80, opacity 20, no rotation, text.</summary>
		private void LoadDefaultparametersToControls()
		{
			cboFonts.Text = "Helvetica";
			chkBold.Checked = true;
			chkItalics.Checked = false;
			tbTexts.Text = "COMPANY NAME";
			cboSize.Text = "80";
			cboOpacity.Text = "20";
			cboOpacityImage.Text = "20";
			cboAngle.Text = "0";
			optNoRotation.Checked = true;
			optText.Checked = true;
			SetChosenColor();
		}

		private void LoadSettingsFromParameters()
		{
			cboFonts.Text = PDFWatermark.FontName;
			chkBold.Checked = PDFWatermark.blnBold;
			chkItalics.Checked = PDFWatermark.blnItalics;
			if (PDFWatermark.watermarkText != null)
			{
				tbTexts.Text = string.Join("\r\n", PDFWatermark.watermarkText);
			}
			cboSize.Text = Conversions.ToString(PDFWatermark.watermarkFontSize);
			cboOpacity.Text = Conversions.ToString(PDFWatermark.watermarkFontOpacity);
			cboOpacityImage.Text = Conversions.ToString(PDFWatermark.watermarkFontOpacity);
			tbImagePath.Text = PDFWatermark.WatermarkImagePath;
			if (!string.IsNullOrEmpty(tbImagePath.Text))
			{
				logo.ImageLocation = tbImagePath.Text;
			}
			intFontColor = PDFWatermark.intFontColor;
			if (PDFWatermark.WatermarkType == mSecurityWatermark.enWatermarkType.enImageWatermark)
			{
				optImage.Checked = true;
			}
			else
			{
				optText.Checked = true;
			}
			SetChosenColor();
			// The rotation options write their angle into cboAngle; the stored one is put back after them.
			string strAngle = Conversions.ToString(PDFWatermark.watermarkRotation);
			if (strAngle == "45")
			{
				opt45.Checked = true;
			}
			else if (strAngle == "-45")
			{
				opt45Minus.Checked = true;
			}
			else if (strAngle == "0")
			{
				optNoRotation.Checked = true;
			}
			else
			{
				optCustom.Checked = true;
			}
			cboAngle.Text = strAngle;
		}

		/// <summary>The index (0 to 12) of the colour chosen for a text watermark.</summary>
		private int GetColorIndex()
		{
			RadioButton[] arrColors = { optBLACK, optBLUE, optCYAN, optDARK_GRAY, optGRAY, optGREEN, optLIGHT_GRAY, optMAGENTA, optORANGE, optPINK, optRED, optWHITE, optYELLOW };
			return Math.Max(0, Array.FindIndex(arrColors, opt => opt.Checked));
		}

		/// <summary>A profile needs a name, which becomes its file's; one of the same name is replaced.</summary>
		private void cmdSave_Click(object sender, EventArgs e)
		{
			try
			{
				if (Strings.Trim(tbTemplateName.Text) == "")
				{
					lblWarning.Text = "Enter a profile name to continue!";
					return;
				}
				TemplateNameToEdit = Strings.Trim(tbTemplateName.Text);
				if (optText.Checked)
				{
					intFontColor = GetColorIndex();
				}
				SaveTemplateWatermark(mFileHandling.fncClearEndSlash(mSecurityWatermark.GetTemplatesFolder()) + "\\" + TemplateNameToEdit + mGlobal.CONST_WATERMARK_TEMPLATE_EXTENSION);
				DialogResult = DialogResult.OK;
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmWatermark.cmdSave_Click");
				ProjectData.ClearProjectError();
			}
		}

		/// <summary>
		/// Writes the profile as the profile reader (mTemplatesWatermark) reads it: F2PDF with TYPE, IMAGE, CONTENT,
		/// FONT, BOLD, ITALIC (-1 or 0), SIZE, COLOR, ROTATION and OPACITY.
		/// </summary>
		private void SaveTemplateWatermark(string strTemplateFile)
		{
			System.Xml.XmlDocument objXml = new System.Xml.XmlDocument();
			objXml.AppendChild(objXml.CreateProcessingInstruction("xml", "version=\"1.0\""));
			System.Xml.XmlElement objRoot = objXml.CreateElement("F2PDF");
			string[,] arrValues =
			{
				{ "TYPE", Conversions.ToString((int)(optImage.Checked ? mSecurityWatermark.enWatermarkType.enImageWatermark : mSecurityWatermark.enWatermarkType.enTextWatermark)) },
				{ "IMAGE", tbImagePath.Text },
				{ "CONTENT", tbTexts.Text },
				{ "FONT", cboFonts.Text },
				{ "BOLD", chkBold.Checked ? "-1" : "0" },
				{ "ITALIC", chkItalics.Checked ? "-1" : "0" },
				{ "SIZE", Conversions.ToString(Conversions.ToSingle(cboSize.Text)) },
				{ "COLOR", Conversions.ToString(intFontColor) },
				{ "ROTATION", Conversions.ToString(Conversions.ToSingle(cboAngle.Text)) },
				{ "OPACITY", Conversions.ToString(Conversions.ToSingle(optImage.Checked ? cboOpacityImage.Text : cboOpacity.Text)) }
			};
			for (int intValue = 0; intValue < arrValues.GetLength(0); intValue++)
			{
				objRoot.AppendChild(objXml.CreateElement(arrValues[intValue, 0])).InnerText = arrValues[intValue, 1];
			}
			objXml.AppendChild(objRoot);
			objXml.Save(strTemplateFile);
		}

		private void cbChooseImageFile_Click(object sender, EventArgs e)
		{
			try
			{
				OFD.Filter = "GIF Image (*.gif)|*.gif|JPEG Image (*.jpg)|*.jpg|PNG Image (*.png)|*.png|All Image Files|*.gif;*.jpg;*.png";
				OFD.FilterIndex = 3;
				if (OFD.ShowDialog() == DialogResult.OK && System.IO.File.Exists(OFD.FileName))
				{
					tbImagePath.Text = OFD.FileName;
					logo.ImageLocation = tbImagePath.Text;
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmWatermark.cbChooseImageFile_Click");
				ProjectData.ClearProjectError();
			}
		}

		/// <summary>A typed or picked opacity moves the trackbar; text outside 1 to 99 leaves it where it is.</summary>
		private void cboOpacity_SelectedIndexChanged(object sender, EventArgs e)
		{
			int intOpacity;
			if (int.TryParse(cboOpacity.Text, out intOpacity) && intOpacity >= tbOpacity.Minimum && intOpacity <= tbOpacity.Maximum)
			{
				tbOpacity.Value = intOpacity;
			}
		}

		private void cboOpacityImage_SelectedIndexChanged(object sender, EventArgs e)
		{
			int intOpacity;
			if (int.TryParse(cboOpacityImage.Text, out intOpacity) && intOpacity >= tbOpacityImage.Minimum && intOpacity <= tbOpacityImage.Maximum)
			{
				tbOpacityImage.Value = intOpacity;
			}
		}
	}
}
