using System;
using iTextSharp.text;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PeldeNorTemplates = PeldeNor.EmailToPDFHelper.mTemplatesWatermark;

namespace LorsaRix.FileToPDFHelper
{
	/// <summary>
	/// Reads the watermark profiles (.wprofile) that frmWatermark.SaveTemplateWatermark writes. The
	/// format is the e-mail helper's (005): root F2PDF with TYPE, IMAGE, CONTENT, FONT, BOLD, ITALIC,
	/// SIZE, COLOR, ROTATION and OPACITY, so 005's reader reads it.
	/// </summary>
	public partial class mTemplatesWatermark
	{
		/// <summary>
		/// The watermark of the profile; TYPE is the number of mSettings.enWatermarkType. A missing
		/// or unreadable file gives an empty watermark of type None.
		/// </summary>
		public static mSettings.sPDFWatermark LoadTemplateWatermark(string strTemplateFile)
		{
			mSettings.sPDFWatermark PDFWatermark = new mSettings.sPDFWatermark();
			try
			{
				PeldeNor.EmailToPDFHelper.mSecurityWatermark.sPDFWatermark objProfile = PeldeNorTemplates.LoadTemplateWatermark(strTemplateFile);
				PDFWatermark.WatermarkType = (mSettings.enWatermarkType)(int)objProfile.WatermarkType;
				PDFWatermark.WatermarkImagePath = objProfile.WatermarkImagePath;
				PDFWatermark.watermarkText = objProfile.watermarkText;
				PDFWatermark.FontName = objProfile.FontName;
				PDFWatermark.blnBold = objProfile.blnBold;
				PDFWatermark.blnItalics = objProfile.blnItalics;
				PDFWatermark.watermarkFontSize = objProfile.watermarkFontSize;
				PDFWatermark.intFontColor = objProfile.intFontColor;
				PDFWatermark.watermarkFontColor = GetWatermarkFontColorObjectFromIndex(objProfile.intFontColor);
				PDFWatermark.watermarkRotation = objProfile.watermarkRotation;
				PDFWatermark.watermarkFontOpacity = objProfile.watermarkFontOpacity;
				if (!string.IsNullOrEmpty(PDFWatermark.FontName))
				{
					PDFWatermark.Font = mSettings.GetFontObject(PDFWatermark.FontName, PDFWatermark.blnBold, PDFWatermark.blnItalics);
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "mTemplatesWatermark.LoadTemplateWatermark");
				ProjectData.ClearProjectError();
			}
			return PDFWatermark;
		}

		/// <summary>
		/// The PDF colour of frmWatermark's colour button: 0 black, 1 blue, 2 cyan, 3 dark gray, 4
		/// gray, 5 green, 6 light gray, 7 magenta, 8 orange, 9 pink, 10 red, 11 white, 12 yellow; any
		/// other index gives black. 005 holds the list.
		/// </summary>
		public static BaseColor GetWatermarkFontColorObjectFromIndex(int intColorIndex)
		{
			GemBox.Pdf.Content.PdfColor objColor = PeldeNorTemplates.GetFontColorObjectFromIndexGembox(intColorIndex);
			return new BaseColor((float)objColor.Red, (float)objColor.Green, (float)objColor.Blue);
		}
	}
}
