using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PowerPoint = Microsoft.Office.Interop.PowerPoint;

namespace LorsaRix.FileToPDFHelper
{
	/// <summary>
	/// PowerPoint presentations to PDF through PowerPoint, started once (objPowerPointApp) and kept
	/// for the next presentation.
	/// </summary>
	public partial class mPowerPointAutomation
	{
		private const int ppSaveAsPDF = 32;

		/// <summary>
		/// Opens the presentation read-only and without a window, and saves it as PDF to
		/// strOutputFile. Returns strOutputFile, or "" when PowerPoint fails. blnSingleMode does not
		/// change a PowerPoint export.
		/// </summary>
		public static string fncConvertPowerPointDocumentsToPDF(string strSourceFile, string strOutputFile, bool blnSingleMode)
		{
			string strResult = "";
			try
			{
				if (objPowerPointApp == null)
				{
					objPowerPointApp = Interaction.CreateObject("PowerPoint.Application");
				}
				PowerPoint.Presentation objPresentation = ((PowerPoint.Application)objPowerPointApp).Presentations.Open(strSourceFile, true, false, false);
				objPresentation.SaveAs(strOutputFile, ppSaveAsPDF);
				objPresentation.Close();
				if (My.MyProject.Computer.FileSystem.FileExists(strOutputFile))
				{
					strResult = strOutputFile;
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "mPowerPointAutomation.fncConvertPowerPointDocumentsToPDF");
				ProjectData.ClearProjectError();
			}
			return strResult;
		}
	}
}
