using System;
using LorsaRix.Common;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.FileToPDFHelper
{
	/// <summary>
	/// Reports an unexpected error of the converter in the shared error report window, which the
	/// user can copy for support.
	/// </summary>
	public partial class mErrorHandling
	{
		private static frmErrorReport fErrorReport;

		/// <summary>
		/// The numbers and text are only formatted into the report. A failure while showing it is
		/// dropped, so the handler never throws back into the caller.
		/// </summary>
		public static void subGlobalErrorHandler(string strErrorDescription, long intErrorNumber, int intErrorLine, string module)
		{
			try
			{
				string strErrorMessage = mGlobal.APP_TITLE + ": " + mFunctions.fncAppVersion() + "\r\n";
				strErrorMessage += "At Line: " + Conversions.ToString(intErrorLine) + "\r\n";
				strErrorMessage += "In Function: " + module + "\r\n";
				strErrorMessage += "Exception Number: " + Conversions.ToString(intErrorNumber) + "\r\n";
				strErrorMessage += "Exception Description: " + strErrorDescription + "\r\n";
				strErrorMessage += "OS:" + My.MyProject.Computer.Info.OSVersion + " (" + My.MyProject.Computer.Info.OSPlatform + ")\r\n";

				// One window serves every report; ShowDialog waits until the user closes it.
				if (fErrorReport == null)
				{
					fErrorReport = new frmErrorReport();
				}
				fErrorReport.lblTitle.Text = mGlobal.APP_TITLE;
				fErrorReport.lblBuild.Text = "Build " + mFunctions.fncAppVersion();
				fErrorReport.txtReport.Text = strErrorMessage;
				fErrorReport.ShowDialog();
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				Information.Err().Clear();
				ProjectData.ClearProjectError();
			}
		}
	}
}
