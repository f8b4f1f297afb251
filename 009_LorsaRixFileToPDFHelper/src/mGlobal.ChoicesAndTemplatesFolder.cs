using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.FileToPDFHelper
{
	public partial class mGlobal
	{
		/// <summary>
		/// The settings' "E-mails with files" choice (intEmailChoice); 2 is the portfolio.
		/// </summary>
		public enum enEmailChoice
		{
			PDFIntoIndividualPDFs = 0,
			PDFMergedIntoOnePDF = 1
		}

		/// <summary>
		/// The settings' MSG/EML choice (intMSGChoice): 0 own PDFs, 1 one PDF, 2 portfolio, and 3
		/// the e-mail alone, without its attachments.
		/// </summary>
		public enum enMSGChoice
		{
			PDFEmailOnly = 3
		}

		/// <summary>
		/// The settings' TIFF choice (intTiFFChoice): 0 a PDF for each page, 1 one PDF.
		/// </summary>
		public enum enTiFFChoice
		{
			SingleTIFFPage = 0
		}

		/// <summary>
		/// The folder of the watermark and security profiles, "Templates" in the product's folder of
		/// the user's documents, made when missing. The path ends with a backslash; "" when the
		/// folder cannot be had.
		/// </summary>
		public static string GetTemplatesFolder()
		{
			string strFolder = "";
			try
			{
				strFolder = mFileHandling.fncClearEndSlash(My.MyProject.Computer.FileSystem.SpecialDirectories.MyDocuments) + "\\" + APP_TITLE + "\\Templates\\";
				if (!My.MyProject.Computer.FileSystem.DirectoryExists(strFolder))
				{
					My.MyProject.Computer.FileSystem.CreateDirectory(strFolder);
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "mGlobal.GetTemplatesFolder");
				ProjectData.ClearProjectError();
				strFolder = "";
			}
			return strFolder;
		}
	}
}
