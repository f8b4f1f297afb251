using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Excel = Microsoft.Office.Interop.Excel;

namespace LorsaRix.FileToPDFHelper
{
	/// <summary>
	/// Excel workbooks to PDF through Excel.
	/// </summary>
	public partial class mExcelAutomation
	{
		private const int xlTypePDF = 0;
		private const int xlQualityStandard = 0;
		private const int xlQualityMinimum = 1;
		private const int xlPortrait = 1;
		private const int xlLandscape = 2;

		/// <summary>
		/// Opens the workbook in Excel, gives every worksheet the paper (a Word paper code of the
		/// settings, 0 keeps the sheet's own) and orientation (0 portrait), and exports it as PDF to
		/// strOutputFile in print quality (intOptimizedFor 0) or screen quality. Returns strOutputFile,
		/// or "" when Excel fails. blnSingleMode does not change an Excel export.
		/// </summary>
		public static string fncConvertExcelDocumentsToPDF(string strSourceFile, string strOutputFile, bool blnSingleMode, int intPaperSize, int intPaperOrientation, int intOptimizedFor)
		{
			string strResult = "";
			Excel.Application objExcel = null;
			try
			{
				objExcel = (Excel.Application)PeldeNor.EmailToPDFHelper.mExcelAutomation.GetExcelObject();
				Excel.Workbook objWorkbook = objExcel.Workbooks.Open(strSourceFile);
				int intExcelPaperSize = GetExcelPaperSize(intPaperSize);
				foreach (Excel.Worksheet objWorksheet in objWorkbook.Worksheets)
				{
					objWorksheet.PageSetup.Orientation = intPaperOrientation == 0 ? xlPortrait : xlLandscape;
					if (intExcelPaperSize > 0)
					{
						objWorksheet.PageSetup.PaperSize = intExcelPaperSize;
					}
				}
				objWorkbook.ExportAsFixedFormat(xlTypePDF, strOutputFile, intOptimizedFor == 0 ? xlQualityStandard : xlQualityMinimum);
				objWorkbook.Close(false);
				if (My.MyProject.Computer.FileSystem.FileExists(strOutputFile))
				{
					strResult = strOutputFile;
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "mExcelAutomation.fncConvertExcelDocumentsToPDF");
				ProjectData.ClearProjectError();
			}
			finally
			{
				if (objExcel != null)
				{
					objExcel.Quit();
				}
			}
			return strResult;
		}

		/// <summary>
		/// Excel's number (XlPaperSize) for a Word paper code of the settings; 0 for none or one Excel lacks.
		/// </summary>
		private static int GetExcelPaperSize(int intWordPaperSize)
		{
			switch (intWordPaperSize)
			{
				case 1: return 17; // 11x17
				case 2: return 1; // Letter
				case 4: return 5; // Legal
				case 5: return 7; // Executive
				case 6: return 8; // A3
				case 7: return 9; // A4
				case 9: return 11; // A5
				case 10: return 12; // B4
				case 11: return 13; // B5
				case 19: return 4; // Ledger
				case 20: return 18; // Note
				case 23: return 3; // Tabloid
				default: return 0;
			}
		}
	}
}
