using System;
using System.Collections.Generic;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.FileToPDFHelper
{
	/// <summary>
	/// Hands the PDFs to the user's e-mail program, Outlook (mOutlookCode.oua), through its automation.
	/// </summary>
	public partial class mAttachFilesToEmail
	{
		private const int olMailItem = 0;

		/// <summary>
		/// Opens a new Outlook e-mail with the files attached (one path a line, CRLF between), its
		/// subject naming them, for the user to address and send. Paths of files that are not there
		/// are left out; with none left no e-mail is made.
		/// </summary>
		public static void AttachPDFsToMail(string strFiles)
		{
			try
			{
				List<string> lstFiles = new List<string>();
				foreach (string strFile in Strings.Split(strFiles, "\r\n"))
				{
					if (Operators.CompareString(Strings.Trim(strFile), "", false) != 0 && My.MyProject.Computer.FileSystem.FileExists(Strings.Trim(strFile)))
					{
						lstFiles.Add(Strings.Trim(strFile));
					}
				}
				if (lstFiles.Count == 0)
				{
					return;
				}
				if (mOutlookCode.oua == null)
				{
					mOutlookCode.oua = Interaction.CreateObject("Outlook.Application");
				}
				object objMail = NewLateBinding.LateGet(mOutlookCode.oua, null, "CreateItem", new object[] { olMailItem }, null, null, null);
				object objAttachments = NewLateBinding.LateGet(objMail, null, "Attachments", new object[0], null, null, null);
				List<string> lstNames = new List<string>();
				foreach (string strFile in lstFiles)
				{
					NewLateBinding.LateCall(objAttachments, null, "Add", new object[] { strFile }, null, null, null, true);
					lstNames.Add(mFileHandling.fncGetFileName(strFile));
				}
				NewLateBinding.LateSet(objMail, null, "Subject", new object[] { "Emailing: " + string.Join(", ", lstNames) }, null, null);
				NewLateBinding.LateCall(objMail, null, "Display", new object[0], null, null, null, true);
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "mAttachFilesToEmail.AttachPDFsToMail");
				ProjectData.ClearProjectError();
			}
		}
	}
}
