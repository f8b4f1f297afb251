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
		/// subject naming them, for the user to address and send. A folder's line stands for the PDFs
		/// in it (ToPDF hands on the output folders of several files). Paths that are not there are
		/// left out; with none left no e-mail is made.
		/// </summary>
		public static void AttachPDFsToMail(string strFiles)
		{
			try
			{
				List<string> lstFiles = new List<string>();
				foreach (string strLine in Strings.Split(strFiles, "\r\n"))
				{
					// ToPDF hands on a PDF's working name (x.pdf.tmp) after renaming it to the finished x.pdf.
					string strFile = Strings.Trim(strLine);
					if (!My.MyProject.Computer.FileSystem.FileExists(strFile) && Strings.LCase(Strings.Right(strFile, 8)) == ".pdf.tmp")
					{
						strFile = Strings.Left(strFile, strFile.Length - 4);
					}
					if (Operators.CompareString(strFile, "", false) != 0 && My.MyProject.Computer.FileSystem.FileExists(strFile))
					{
						lstFiles.Add(strFile);
					}
					else if (Operators.CompareString(strFile, "", false) != 0 && My.MyProject.Computer.FileSystem.DirectoryExists(strFile))
					{
						foreach (string strPdf in My.MyProject.Computer.FileSystem.GetFiles(strFile, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "*.pdf"))
						{
							if (!lstFiles.Contains(strPdf))
							{
								lstFiles.Add(strPdf);
							}
						}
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
