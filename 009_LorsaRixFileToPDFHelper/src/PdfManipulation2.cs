using System;
using System.IO;
using iTextSharp.text;
using iTextSharp.text.pdf;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.FileToPDFHelper
{
	/// <summary>
	/// Pictures to PDF, one page a picture (each page of a multi-page TIFF its own page), and the
	/// cover page of a portfolio. The e-mail helper's PdfManipulation2 (005) places the pictures;
	/// this class gives it the paper of the converter's settings, which are Word paper codes.
	/// </summary>
	public class PdfManipulation2
	{
		private readonly PeldeNor.EmailToPDFHelper.PdfManipulation2 objPictures = new PeldeNor.EmailToPDFHelper.PdfManipulation2();

		/// <summary>
		/// The picture on one page of the paper and orientation (0 portrait) given, fitted within
		/// the margins, or on a page of its own size when intOriginalSize is not 0. True when the
		/// PDF was written.
		/// </summary>
		public bool ImageToPDF(string strImagePath, string strOutputFile, string strImageName, int intOriginalSize, int intPaperSize, int intPaperOrientation)
		{
			string strWritten = objPictures.ImageToPDF(strImagePath, strOutputFile, strImageName, intOriginalSize, GetPageSizeIndex(intPaperSize), intPaperOrientation);
			return Operators.CompareString(strWritten, "", false) != 0 && My.MyProject.Computer.FileSystem.FileExists(strOutputFile);
		}

		/// <summary>
		/// ImageToPDF for every page of a TIFF; returns strOutputFile, or "" when it fails.
		/// </summary>
		public string ConvertMultipageTifftoPdf(string strTiffPath, string strOutputFile, int intOriginalSize, int intPaperSize, int intPaperOrientation)
		{
			return objPictures.ConvertMultipageTifftoPdf(strTiffPath, strOutputFile, intOriginalSize, GetPageSizeIndex(intPaperSize), intPaperOrientation);
		}

		/// <summary>
		/// Writes a one-page PDF of the page size given: the title, then "Source: " and the source
		/// file's name when there is one, then the text (a portfolio's list of files).
		/// </summary>
		public void CreateBlankPdf(Rectangle objPageSize, string strOutputFile, string strTitle, string strSourceFileName, string strText)
		{
			try
			{
				Document objDocument = new Document(objPageSize, 36, 36, 36, 36);
				using (FileStream objOutput = new FileStream(strOutputFile.Replace('\\', Path.DirectorySeparatorChar), FileMode.Create))
				{
					PdfWriter.GetInstance(objDocument, objOutput);
					objDocument.AddTitle(Strings.Trim(Strings.Replace(strTitle, "\r\n", " ")));
					objDocument.Open();
					objDocument.Add(new Paragraph(strTitle, FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 14)));
					if (Operators.CompareString(strSourceFileName, "", false) != 0)
					{
						objDocument.Add(new Paragraph("Source: " + strSourceFileName, FontFactory.GetFont(FontFactory.HELVETICA, 11)));
					}
					objDocument.Add(new Paragraph(strText, FontFactory.GetFont(FontFactory.HELVETICA, 11)));
					objDocument.Close();
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "PdfManipulation2.CreateBlankPdf");
				ProjectData.ClearProjectError();
			}
		}

		/// <summary>
		/// The position in 005's paper list (Letter, Legal, A2, A3, A4, A5, A6, B4, B5, Tabloid) of a
		/// Word paper code; -1, which 005 takes as A4, for a paper not in that list.
		/// </summary>
		private static int GetPageSizeIndex(int intWordPaperSize)
		{
			switch (intWordPaperSize)
			{
				case 2: return 0; // Letter
				case 4: return 1; // Legal
				case 6: return 3; // A3
				case 7: return 4; // A4
				case 9: return 5; // A5
				case 10: return 7; // B4
				case 11: return 8; // B5
				case 1: // 11x17
				case 23: return 9; // Tabloid, the same size
				default: return -1;
			}
		}
	}
}
