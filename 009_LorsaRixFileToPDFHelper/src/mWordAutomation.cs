using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Net;
using System.Text;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PeldeNorWord = PeldeNor.EmailToPDFHelper.mWordAutomation;
using Word = Microsoft.Office.Interop.Word;

namespace LorsaRix.FileToPDFHelper
{
	/// <summary>
	/// Word documents to PDF through Word, and the unpacking of zip archives and e-mails (.msg, .eml)
	/// before their contents are converted. An e-mail becomes its body, written as an HTML page
	/// "name.msg.htm" (or "name.eml.htm") in a working folder of its own, and its attachments, written
	/// into the folder the caller gives.
	/// </summary>
	public partial class mWordAutomation
	{
		/// <summary>
		/// The largest page, in points, that a picture is fitted to (005's limits).
		/// </summary>
		public const float CONST_POINTS_MAX_WIDTH = PeldeNorWord.CONST_POINTS_MAX_WIDTH;
		public const float CONST_POINTS_MAX_HEIGHT = PeldeNorWord.CONST_POINTS_MAX_HEIGHT;

		private const string MSG_BODY_EXTENSION = ".msg.htm";
		private const string EML_BODY_EXTENSION = ".eml.htm";
		private const int wdExportFormatPDF = 17;
		private const int wdExportOptimizeForPrint = 0;
		private const int wdExportOptimizeForOnScreen = 1;

		public static bool IsMsgFile(string strFile)
		{
			return PeldeNorWord.IsMsgFile(strFile);
		}

		public static bool IsEmlFile(string strFile)
		{
			return PeldeNorWord.IsEmlFile(strFile);
		}

		public static bool IsZipFile(string strFile)
		{
			return PeldeNorWord.IsZipFile(strFile);
		}

		/// <summary>
		/// True for the body page that ExtractMSGFile wrote for an e-mail, "name.msg.htm".
		/// </summary>
		public static bool IsOriginalMsgFile(string strFile)
		{
			return Strings.LCase(Strings.Right(strFile, MSG_BODY_EXTENSION.Length)) == MSG_BODY_EXTENSION;
		}

		public static bool IsOriginalEmlFile(string strFile)
		{
			return Strings.LCase(Strings.Right(strFile, EML_BODY_EXTENSION.Length)) == EML_BODY_EXTENSION;
		}

		/// <summary>
		/// The e-mail's own file name from the name of its body page: "mail.msg.htm" gives "mail.msg".
		/// </summary>
		public static string GetMSGFileNameFromHTM(string strFile)
		{
			return Strings.Left(strFile, Strings.Len(strFile) - ".htm".Length);
		}

		public static string GetEMLFileNameFromHTM(string strFile)
		{
			return Strings.Left(strFile, Strings.Len(strFile) - ".htm".Length);
		}

		/// <summary>
		/// Unpacks the archive into strOutputFolder, keeping its folders. Unless the files go into a
		/// portfolio (where they are embedded as they are), an archive or e-mail inside it is unpacked
		/// in its place too. intLocalPDFType, when not None, is the mode for this archive instead of
		/// the job's. With the mode Undefined the archive's files become the job's files: each
		/// supported one is added to PDFParameters.dicFiles with its folder inside the archive ("" at
		/// the top) as OutputFile. Returns strOutputFolder, or "" when nothing was unpacked.
		/// blnComposeMode, blnProcessInnerFile and strParentFolder are taken for the callers and do
		/// not change the unpacking.
		/// </summary>
		public static string ExtractZipFile(string strZipFile, string strOutputFolder, mGlobal.enPDFExportMode intPDFType, bool blnComposeMode, mGlobal.enPDFExportMode intLocalPDFType = mGlobal.enPDFExportMode.None, bool blnProcessInnerFile = false, string strParentFolder = "")
		{
			string strResult = "";
			try
			{
				strResult = ExtractZipFile3(strZipFile, strOutputFolder, intPDFType, blnComposeMode, intLocalPDFType);
				if (intPDFType == mGlobal.enPDFExportMode.Undefined & Operators.CompareString(strResult, "", false) != 0)
				{
					RegisterExtractedFiles(strOutputFolder, "");
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "mWordAutomation.ExtractZipFile");
				ProjectData.ClearProjectError();
			}
			return strResult;
		}

		/// <summary>
		/// ExtractZipFile without adding the files to the job: the caller lists the folder itself.
		/// </summary>
		public static string ExtractZipFile3(string strZipFile, string strOutputFolder, mGlobal.enPDFExportMode intPDFType, bool blnComposeMode, mGlobal.enPDFExportMode intLocalPDFType = mGlobal.enPDFExportMode.None)
		{
			string strResult = "";
			try
			{
				string strFolder = mFileHandling.fncClearEndSlash(strOutputFolder);
				using (ZipArchive objArchive = ZipFile.OpenRead(strZipFile))
				{
					foreach (ZipArchiveEntry objEntry in objArchive.Entries)
					{
						string strTarget = strFolder + "\\" + objEntry.FullName.Replace("/", "\\");
						if (Operators.CompareString(objEntry.Name, "", false) == 0)
						{
							// An entry without a name is a folder of the archive.
							CreateFolder(strTarget);
							continue;
						}
						CreateFolder(mFileHandling.fncGetFolderPath(strTarget));
						objEntry.ExtractToFile(ToLocalPath(strTarget), true);
						if (IsInnerFileToUnpack(strTarget, intPDFType, intLocalPDFType))
						{
							UnpackInnerFile(strTarget, intPDFType, intLocalPDFType);
						}
					}
				}
				strResult = strOutputFolder;
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "mWordAutomation.ExtractZipFile3");
				ProjectData.ClearProjectError();
			}
			return strResult;
		}

		/// <summary>
		/// Writes the e-mail's body page into a working folder of its own and its attachments into
		/// strOutputFolder (a new working folder when it is empty, handed back). Returns the body
		/// page's path, or "" when the e-mail cannot be read. An archive or e-mail attached is unpacked
		/// as ExtractZipFile does. intAttachmentCount is not handed back here; the overload that takes
		/// it by reference does. blnComposeMode and blnRootCall do not change the result.
		/// </summary>
		public static string ExtractMSGFile3(string strMSGFile, ref string strOutputFolder, mGlobal.enPDFExportMode intPDFType, bool blnComposeMode, int intAttachmentCount = 0, mGlobal.enPDFExportMode intLocalPDFType = mGlobal.enPDFExportMode.None, bool blnRootCall = false)
		{
			return ExtractMSGFile3(strMSGFile, ref strOutputFolder, intPDFType, blnComposeMode, ref intAttachmentCount, intLocalPDFType, blnRootCall);
		}

		/// <summary>
		/// As the other overload, and intAttachmentCount receives the number of attachments written.
		/// </summary>
		public static string ExtractMSGFile3(string strMSGFile, ref string strOutputFolder, mGlobal.enPDFExportMode intPDFType, bool blnComposeMode, ref int intAttachmentCount, mGlobal.enPDFExportMode intLocalPDFType = mGlobal.enPDFExportMode.None, bool blnRootCall = false)
		{
			string strBodyFile = "";
			try
			{
				if (Operators.CompareString(Strings.Trim(strOutputFolder), "", false) == 0)
				{
					strOutputFolder = mFileHandling.fncClearEndSlash(mFileHandling.GetTempSubFolder());
				}
				strBodyFile = mFileHandling.GetTempSubFolder() + mFileHandling.fncGetFileName(strMSGFile) + ".htm";
				using (MsgReader.Outlook.Storage.Message objMessage = new MsgReader.Outlook.Storage.Message(ToLocalPath(strMSGFile)))
				{
					intAttachmentCount = WriteMsgMessage(objMessage, strBodyFile, strOutputFolder, intPDFType, intLocalPDFType);
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "mWordAutomation.ExtractMSGFile3");
				ProjectData.ClearProjectError();
				strBodyFile = "";
			}
			return strBodyFile;
		}

		public static string ExtractMSGFile(string strMSGFile, ref string strOutputFolder, mGlobal.enPDFExportMode intPDFType, bool blnComposeMode, int intAttachmentCount = 0, mGlobal.enPDFExportMode intLocalPDFType = mGlobal.enPDFExportMode.None, bool blnRootCall = false)
		{
			return ExtractMSGFile3(strMSGFile, ref strOutputFolder, intPDFType, blnComposeMode, ref intAttachmentCount, intLocalPDFType, blnRootCall);
		}

		/// <summary>
		/// ExtractMSGFile3 for a MIME e-mail (.eml); the attachments go into strOutputFolder as given.
		/// </summary>
		public static string ExtractEmlFile3(string strEmlFile, string strOutputFolder, mGlobal.enPDFExportMode intPDFType, bool blnComposeMode, int intAttachmentCount = 0, mGlobal.enPDFExportMode intLocalPDFType = mGlobal.enPDFExportMode.None, bool blnRootCall = false)
		{
			return ExtractEmlFile3(strEmlFile, strOutputFolder, intPDFType, blnComposeMode, ref intAttachmentCount, intLocalPDFType, blnRootCall);
		}

		public static string ExtractEmlFile3(string strEmlFile, string strOutputFolder, mGlobal.enPDFExportMode intPDFType, bool blnComposeMode, ref int intAttachmentCount, mGlobal.enPDFExportMode intLocalPDFType = mGlobal.enPDFExportMode.None, bool blnRootCall = false)
		{
			string strBodyFile = "";
			try
			{
				strBodyFile = mFileHandling.GetTempSubFolder() + mFileHandling.fncGetFileName(strEmlFile) + ".htm";
				MsgReader.Mime.Message objMessage = MsgReader.Mime.Message.Load(new FileInfo(ToLocalPath(strEmlFile)));
				intAttachmentCount = WriteEmlMessage(objMessage, strBodyFile, strOutputFolder, intPDFType, intLocalPDFType);
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "mWordAutomation.ExtractEmlFile3");
				ProjectData.ClearProjectError();
				strBodyFile = "";
			}
			return strBodyFile;
		}

		public static string ExtractEmlFile(string strEmlFile, string strOutputFolder, mGlobal.enPDFExportMode intPDFType, bool blnComposeMode, int intAttachmentCount = 0, mGlobal.enPDFExportMode intLocalPDFType = mGlobal.enPDFExportMode.None, bool blnRootCall = false)
		{
			return ExtractEmlFile3(strEmlFile, strOutputFolder, intPDFType, blnComposeMode, ref intAttachmentCount, intLocalPDFType, blnRootCall);
		}

		/// <summary>
		/// Opens the document in Word, sets the paper (a Word paper code, 0 keeps the document's own)
		/// and orientation (0 portrait), and exports it as PDF to strOutputFile, optimised for print
		/// (intOptimizedFor 0) or the screen. Returns strOutputFile, or "" when Word fails. The fit
		/// sizes and blnSingleMode do not change a Word export.
		/// </summary>
		public static string fncConvertRTF2WordDocuments(string strSourceFile, string strOutputFile, bool blnSingleMode, int intPaperSize, int intPaperOrientation, float sngFitWidth, float sngFitHeight, int intOptimizedFor)
		{
			string strResult = "";
			Word.Application objWord = null;
			try
			{
				objWord = (Word.Application)PeldeNorWord.GetWordObject();
				Word.Document objDocument = objWord.Documents.Open(strSourceFile);
				foreach (Word.Section objSection in objDocument.Sections)
				{
					objSection.PageSetup.Orientation = intPaperOrientation == 0 ? 0 : 1;
					if (intPaperSize > 0)
					{
						objSection.PageSetup.PaperSize = intPaperSize;
					}
				}
				objDocument.ExportAsFixedFormat(strOutputFile, wdExportFormatPDF, false, intOptimizedFor == 0 ? wdExportOptimizeForPrint : wdExportOptimizeForOnScreen);
				objDocument.Close(false);
				if (My.MyProject.Computer.FileSystem.FileExists(strOutputFile))
				{
					strResult = strOutputFile;
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "mWordAutomation.fncConvertRTF2WordDocuments");
				ProjectData.ClearProjectError();
			}
			finally
			{
				if (objWord != null)
				{
					objWord.Quit(false);
				}
			}
			return strResult;
		}

		/// <summary>
		/// The body page and the attachments of an Outlook e-mail; returns the number of attachments
		/// written. An e-mail attached to it becomes a body page of its own among the attachments.
		/// </summary>
		private static int WriteMsgMessage(MsgReader.Outlook.Storage.Message objMessage, string strBodyFile, string strOutputFolder, mGlobal.enPDFExportMode intPDFType, mGlobal.enPDFExportMode intLocalPDFType)
		{
			int intCount = 0;
			string strBody = objMessage.BodyHtml;
			if (string.IsNullOrEmpty(strBody))
			{
				strBody = TextToHtml(objMessage.BodyText);
			}
			foreach (object objAttachment in objMessage.Attachments)
			{
				if (objAttachment is MsgReader.Outlook.Storage.Attachment objFile)
				{
					string strName = mFileHandling.EncodeWindowFileName(objFile.FileName ?? "attachment");
					// A picture the body shows (cid:) goes beside the body page, not among the attachments.
					if (!string.IsNullOrEmpty(objFile.ContentId) && strBody.IndexOf("cid:" + objFile.ContentId, StringComparison.OrdinalIgnoreCase) >= 0)
					{
						File.WriteAllBytes(ToLocalPath(mFileHandling.fncGetFolderPath(strBodyFile) + strName), objFile.Data ?? new byte[0]);
						strBody = ReplaceText(strBody, "cid:" + objFile.ContentId, strName);
						continue;
					}
					string strTarget = GetFreeFileName(strOutputFolder, strName);
					File.WriteAllBytes(ToLocalPath(strTarget), objFile.Data ?? new byte[0]);
					if (IsInnerFileToUnpack(strTarget, intPDFType, intLocalPDFType))
					{
						UnpackInnerFile(strTarget, intPDFType, intLocalPDFType);
					}
					intCount += 1;
				}
				else if (objAttachment is MsgReader.Outlook.Storage.Message objInner)
				{
					string strName = mFileHandling.EncodeWindowFileName(string.IsNullOrEmpty(objInner.Subject) ? "Untitled" : objInner.Subject);
					string strInnerBody = GetFreeFileName(strOutputFolder, strName + MSG_BODY_EXTENSION);
					WriteMsgMessage(objInner, strInnerBody, strOutputFolder, intPDFType, intLocalPDFType);
					intCount += 1;
				}
			}
			List<string> lstTo = SplitRecipients(objMessage.GetEmailRecipients(MsgReader.Outlook.RecipientType.To, false, false));
			List<string> lstCc = SplitRecipients(objMessage.GetEmailRecipients(MsgReader.Outlook.RecipientType.Cc, false, false));
			string strFrom = objMessage.Sender == null ? "" : Address(objMessage.Sender.DisplayName, objMessage.Sender.Email);
			WriteBodyPage(strBodyFile, objMessage.Subject, strFrom, objMessage.SentOn.HasValue ? objMessage.SentOn.Value.LocalDateTime.ToString() : "", lstTo, lstCc, strBody);
			return intCount;
		}

		/// <summary>
		/// WriteMsgMessage for a MIME e-mail; an attached e-mail is written as its .eml file.
		/// </summary>
		private static int WriteEmlMessage(MsgReader.Mime.Message objMessage, string strBodyFile, string strOutputFolder, mGlobal.enPDFExportMode intPDFType, mGlobal.enPDFExportMode intLocalPDFType)
		{
			int intCount = 0;
			string strBody = objMessage.HtmlBody == null ? TextToHtml(objMessage.TextBody == null ? "" : objMessage.TextBody.GetBodyAsText()) : objMessage.HtmlBody.GetBodyAsText();
			foreach (MsgReader.Mime.MessagePart objPart in objMessage.Attachments)
			{
				string strName = objPart.FileName;
				if (string.IsNullOrEmpty(strName))
				{
					strName = string.Equals(objPart.ContentType.MediaType, "message/rfc822", StringComparison.OrdinalIgnoreCase) ? "Untitled.eml" : "attachment";
				}
				strName = mFileHandling.EncodeWindowFileName(strName);
				if (!string.IsNullOrEmpty(objPart.ContentId) && strBody.IndexOf("cid:" + objPart.ContentId, StringComparison.OrdinalIgnoreCase) >= 0)
				{
					File.WriteAllBytes(ToLocalPath(mFileHandling.fncGetFolderPath(strBodyFile) + strName), objPart.Body ?? new byte[0]);
					strBody = ReplaceText(strBody, "cid:" + objPart.ContentId, strName);
					continue;
				}
				string strTarget = GetFreeFileName(strOutputFolder, strName);
				File.WriteAllBytes(ToLocalPath(strTarget), objPart.Body ?? new byte[0]);
				if (IsInnerFileToUnpack(strTarget, intPDFType, intLocalPDFType))
				{
					UnpackInnerFile(strTarget, intPDFType, intLocalPDFType);
				}
				intCount += 1;
			}
			MsgReader.Mime.Header.MessageHeader objHeaders = objMessage.Headers;
			string strFrom = objHeaders.From == null ? "" : Address(objHeaders.From.DisplayName, objHeaders.From.Address);
			WriteBodyPage(strBodyFile, objHeaders.Subject, strFrom, objHeaders.DateSent == default(DateTimeOffset) ? "" : objHeaders.DateSent.LocalDateTime.ToString(), objHeaders.To.Select(objTo => Address(objTo.DisplayName, objTo.Address)).ToList(), objHeaders.Cc.Select(objCc => Address(objCc.DisplayName, objCc.Address)).ToList(), strBody);
			return intCount;
		}

		/// <summary>
		/// The body page: a table of the message headers (From, Sent, To, Cc, Subject) above the
		/// body, unless the settings discard the headers; with intDiscardEmailAddresses the people
		/// are shown by name only.
		/// </summary>
		private static void WriteBodyPage(string strBodyFile, string strSubject, string strFrom, string strSent, List<string> lstTo, List<string> lstCc, string strBody)
		{
			StringBuilder sbHeader = new StringBuilder();
			if (mGlobal.objGlobalSettings == null || mGlobal.objGlobalSettings.intDiscardMessageHeaders == 0)
			{
				sbHeader.Append("<table border=\"0\" cellpadding=\"2\">");
				AppendHeaderRow(sbHeader, "From", strFrom);
				AppendHeaderRow(sbHeader, "Sent", strSent);
				AppendHeaderRow(sbHeader, "To", string.Join("; ", lstTo));
				AppendHeaderRow(sbHeader, "Cc", string.Join("; ", lstCc));
				AppendHeaderRow(sbHeader, "Subject", strSubject);
				sbHeader.Append("</table><hr/>");
			}
			string strPage;
			int intBodyStart = strBody.IndexOf("<body", StringComparison.OrdinalIgnoreCase);
			if (intBodyStart >= 0 && strBody.IndexOf('>', intBodyStart) > 0)
			{
				int intInsertAt = strBody.IndexOf('>', intBodyStart) + 1;
				strPage = strBody.Substring(0, intInsertAt) + sbHeader.ToString() + strBody.Substring(intInsertAt);
			}
			else
			{
				strPage = "<html><head><meta charset=\"utf-8\"><title>" + WebUtility.HtmlEncode(strSubject ?? "") + "</title></head><body>" + sbHeader.ToString() + strBody + "</body></html>";
			}
			File.WriteAllText(ToLocalPath(strBodyFile), strPage, Encoding.UTF8);
		}

		private static void AppendHeaderRow(StringBuilder sbHeader, string strLabel, string strValue)
		{
			if (Operators.CompareString(Strings.Trim(strValue), "", false) != 0)
			{
				sbHeader.Append("<tr><td><b>" + strLabel + ":</b></td><td>" + WebUtility.HtmlEncode(strValue) + "</td></tr>");
			}
		}

		/// <summary>
		/// "Name &lt;address&gt;", or the name alone when the settings discard e-mail addresses (the
		/// address when there is no name).
		/// </summary>
		private static string Address(string strName, string strAddress)
		{
			strName = Strings.Trim(strName ?? "");
			strAddress = Strings.Trim(strAddress ?? "");
			bool blnDiscardAddresses = mGlobal.objGlobalSettings != null && mGlobal.objGlobalSettings.intDiscardEmailAddresses != 0;
			if (strName == "" || strName == strAddress)
			{
				return blnDiscardAddresses && strName == "" ? "" : strAddress;
			}
			if (blnDiscardAddresses || strAddress == "")
			{
				return strName;
			}
			return strName + " <" + strAddress + ">";
		}

		private static List<string> SplitRecipients(string strRecipients)
		{
			List<string> lstRecipients = new List<string>();
			foreach (string strRecipient in Strings.Split(strRecipients ?? "", ";"))
			{
				string strOne = Strings.Trim(strRecipient);
				if (strOne == "")
				{
					continue;
				}
				int intOpen = strOne.LastIndexOf('<');
				if (intOpen >= 0 && strOne.EndsWith(">"))
				{
					lstRecipients.Add(Address(strOne.Substring(0, intOpen).Trim().Trim('"'), strOne.Substring(intOpen + 1, strOne.Length - intOpen - 2)));
				}
				else
				{
					lstRecipients.Add(strOne.Contains("@") ? Address("", strOne) : strOne);
				}
			}
			return lstRecipients;
		}

		private static string TextToHtml(string strText)
		{
			return "<html><head><meta charset=\"utf-8\"></head><body><pre style=\"font-family:inherit;white-space:pre-wrap\">" + WebUtility.HtmlEncode(strText ?? "") + "</pre></body></html>";
		}

		private static string ReplaceText(string strText, string strFind, string strReplacement)
		{
			return Strings.Replace(strText, strFind, strReplacement, 1, -1, CompareMethod.Text);
		}

		/// <summary>
		/// An archive or e-mail found inside another is unpacked in its place, except for a
		/// portfolio, where the original files are embedded as they are.
		/// </summary>
		private static bool IsInnerFileToUnpack(string strFile, mGlobal.enPDFExportMode intPDFType, mGlobal.enPDFExportMode intLocalPDFType)
		{
			mGlobal.enPDFExportMode intMode = intLocalPDFType == mGlobal.enPDFExportMode.None ? intPDFType : intLocalPDFType;
			return intMode != mGlobal.enPDFExportMode.Portfolio && (IsZipFile(strFile) || IsMsgFile(strFile) || IsEmlFile(strFile));
		}

		/// <summary>
		/// Replaces the archive or e-mail by its contents in the same folder (which the caller lists):
		/// an archive's files, or an e-mail's body page and attachments, beside it.
		/// </summary>
		private static void UnpackInnerFile(string strFile, mGlobal.enPDFExportMode intPDFType, mGlobal.enPDFExportMode intLocalPDFType)
		{
			string strFolder = mFileHandling.fncClearEndSlash(mFileHandling.fncGetFolderPath(strFile));
			if (IsZipFile(strFile))
			{
				ExtractZipFile3(strFile, strFolder, intPDFType, false, intLocalPDFType);
			}
			else
			{
				int intCount = 0;
				string strBodyFile = IsMsgFile(strFile) ? ExtractMSGFile3(strFile, ref strFolder, intPDFType, false, ref intCount, intLocalPDFType) : ExtractEmlFile3(strFile, strFolder, intPDFType, false, ref intCount, intLocalPDFType);
				if (Operators.CompareString(strBodyFile, "", false) == 0)
				{
					return;
				}
				// The body page moves from its working folder to where the e-mail was.
				string strTarget = GetFreeFileName(strFolder, mFileHandling.fncGetFileName(strBodyFile));
				File.Move(ToLocalPath(strBodyFile), ToLocalPath(strTarget));
			}
			mFileHandling.SafeFileDelete(strFile);
		}

		/// <summary>
		/// Adds every supported file below the folder to the job, its folder inside the archive as
		/// OutputFile.
		/// </summary>
		private static void RegisterExtractedFiles(string strFolder, string strRelativeFolder)
		{
			DirectoryInfo objFolder = new DirectoryInfo(ToLocalPath(strFolder));
			foreach (FileInfo objFile in objFolder.GetFiles())
			{
				string strFile = mFileHandling.fncClearEndSlash(strFolder) + "\\" + objFile.Name;
				if (mFileExtension.IsFileExtensionSupported(strFile) && !mMain.PDFParameters.dicFiles.ContainsKey(strFile))
				{
					mMain.cFileInfo objFileInfo = new mMain.cFileInfo();
					objFileInfo.SourceFile = strFile;
					objFileInfo.OutputFile = strRelativeFolder;
					mMain.PDFParameters.dicFiles.Add(strFile, objFileInfo);
				}
			}
			foreach (DirectoryInfo objSubFolder in objFolder.GetDirectories())
			{
				string strSubFolder = strRelativeFolder == "" ? objSubFolder.Name : strRelativeFolder + "\\" + objSubFolder.Name;
				RegisterExtractedFiles(mFileHandling.fncClearEndSlash(strFolder) + "\\" + objSubFolder.Name, strSubFolder);
			}
		}

		/// <summary>
		/// strName in the folder, or "name_2.ext", "name_3.ext" ... when a file of that name is there.
		/// </summary>
		private static string GetFreeFileName(string strFolder, string strName)
		{
			string strTarget = mFileHandling.fncClearEndSlash(strFolder) + "\\" + strName;
			int intNumber = 1;
			while (My.MyProject.Computer.FileSystem.FileExists(strTarget))
			{
				intNumber += 1;
				strTarget = mFileHandling.fncClearEndSlash(strFolder) + "\\" + mFileHandling.GetFileNameWithoutExtension(strName) + "_" + intNumber.ToString() + mFileHandling.GetExtensionNameFromFileName(strName);
			}
			return strTarget;
		}

		private static void CreateFolder(string strFolder)
		{
			if (!My.MyProject.Computer.FileSystem.DirectoryExists(strFolder))
			{
				My.MyProject.Computer.FileSystem.CreateDirectory(strFolder);
			}
		}

		/// <summary>
		/// The path as this system writes it: the converter builds paths with "\".
		/// </summary>
		private static string ToLocalPath(string strPath)
		{
			return strPath.Replace('\\', Path.DirectorySeparatorChar);
		}
	}
}
