using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.FileToPDFHelper
{
	/// <summary>
	/// The converter's settings, one registry value each under HKEY_CURRENT_USER\Software\LorsaRix\FPW,
	/// named as the field. Check boxes are kept as -1 (on) or 0 (off). The watched folders are the
	/// value AutomationsList, one row a folder, which the automation service (008) reads too.
	/// </summary>
	public class cSettings
	{
		public int intMSGChoice;
		public int intZIPChoice;
		public int intTiFFChoice;
		public int intEmailChoice;
		public int intNamingScheme;
		public int intEmbedUnsupportedFilesInOriginalFormat;
		public int intIncludeSubFolders;
		public int intInsertFolderTitlePage;
		public int intZipFileToPDFSubfolder;
		public int intZipFileToPDFOpenFolder;
		public int intPaperSize;
		public int intPaperOrientation;
		public int intPDFOptimizedFor;
		public bool intOriginalSize;
		public int intPrintFileNameInHeader;
		public int intPrintFileNameLocation;
		public int intShowContextMenuQuickPDF = -1;
		public int intShowContextMenuAppendPDF = -1;
		public int intShowContextMenuEmailPDF = -1;
		public int intIgnorePassword;
		public int intEmbedPasswordProtectedPdfs;
		public int intIncludeMarkup;
		public int intAddPageNumber;
		public int intPageNumberLocation;
		public int intAddFooterCaption;
		public string strFooterCaption = "";
		public int intFilterFileExtension;
		public int intAddBookmark;
		public int intWatermarkPdfFileSystem;
		public int intWatermarkPdfEmailed;
		public int intWatermarkPdfAppended;
		public int intWatermarkAutoPdf;
		public int intSecurityPdfFileSystem;
		public int intSecurityPdfEmailed;
		public int intSecurityPdfAppended;
		public int intSecurityAutoPdf;
		public int intPDFACompliant;
		public int intPDFGrayscale;
		public int intDiscardMessageHeaders;
		public int intDiscardEmailAddresses;
		public int intEnableAutomation;
		public string DateFormatToUse = "yyyyMMdd";
		public string DefaultTemplateWatermark = "";
		public string DefaultTemplateSecurity = "";
		public string EmailOnePDFName = "MergedDocuments";
		public string EmailPortfolioName = "Portfolio";
		public cAutomations objAutomationList = new cAutomations();
		/// <summary>Any File to PDF: the extensions its settings exempt from conversion, and its licence record.</summary>
		public cSingleList Extensions = new cSingleList();
		public string strLicenseXML = "";

		// Any File to PDF's names of these settings.
		public string DefaultTemplateWatermark1 { get { return DefaultTemplateWatermark; } set { DefaultTemplateWatermark = value; } }
		public string DefaultTemplateSecurity1 { get { return DefaultTemplateSecurity; } set { DefaultTemplateSecurity = value; } }
		public bool intUseImageOriginalSize { get { return intOriginalSize; } set { intOriginalSize = value; } }
		public int intEmbedUnsupportedAttachmentsInOriginalFormat { get { return intEmbedUnsupportedFilesInOriginalFormat; } set { intEmbedUnsupportedFilesInOriginalFormat = value; } }

		/// <summary>
		/// Reads every setting; one that was never written keeps the value the field starts with.
		/// </summary>
		public void ReadSettings()
		{
			try
			{
				intMSGChoice = ReadInteger("intMSGChoice", intMSGChoice);
				intZIPChoice = ReadInteger("intZIPChoice", intZIPChoice);
				intTiFFChoice = ReadInteger("intTiFFChoice", intTiFFChoice);
				intEmailChoice = ReadInteger("intEmailChoice", intEmailChoice);
				intNamingScheme = ReadInteger("intNamingScheme", intNamingScheme);
				intEmbedUnsupportedFilesInOriginalFormat = ReadInteger("intEmbedUnsupportedFilesInOriginalFormat", intEmbedUnsupportedFilesInOriginalFormat);
				intIncludeSubFolders = ReadInteger("intIncludeSubFolders", intIncludeSubFolders);
				intInsertFolderTitlePage = ReadInteger("intInsertFolderTitlePage", intInsertFolderTitlePage);
				intZipFileToPDFSubfolder = ReadInteger("intZipFileToPDFSubfolder", intZipFileToPDFSubfolder);
				intZipFileToPDFOpenFolder = ReadInteger("intZipFileToPDFOpenFolder", intZipFileToPDFOpenFolder);
				intPaperSize = ReadInteger("intPaperSize", intPaperSize);
				intPaperOrientation = ReadInteger("intPaperOrientation", intPaperOrientation);
				intPDFOptimizedFor = ReadInteger("intPDFOptimizedFor", intPDFOptimizedFor);
				intOriginalSize = ReadInteger("intOriginalSize", intOriginalSize ? -1 : 0) != 0;
				intPrintFileNameInHeader = ReadInteger("intPrintFileNameInHeader", intPrintFileNameInHeader);
				intPrintFileNameLocation = ReadInteger("intPrintFileNameLocation", intPrintFileNameLocation);
				intShowContextMenuQuickPDF = ReadInteger("intShowContextMenuQuickPDF", intShowContextMenuQuickPDF);
				intShowContextMenuAppendPDF = ReadInteger("intShowContextMenuAppendPDF", intShowContextMenuAppendPDF);
				intShowContextMenuEmailPDF = ReadInteger("intShowContextMenuEmailPDF", intShowContextMenuEmailPDF);
				intIgnorePassword = ReadInteger("intIgnorePassword", intIgnorePassword);
				intEmbedPasswordProtectedPdfs = ReadInteger("intEmbedPasswordProtectedPdfs", intEmbedPasswordProtectedPdfs);
				intIncludeMarkup = ReadInteger("intIncludeMarkup", intIncludeMarkup);
				intAddPageNumber = ReadInteger("intAddPageNumber", intAddPageNumber);
				intPageNumberLocation = ReadInteger("intPageNumberLocation", intPageNumberLocation);
				intAddFooterCaption = ReadInteger("intAddFooterCaption", intAddFooterCaption);
				strFooterCaption = mFunctions.ReadSettingFromRegistry("", "strFooterCaption", strFooterCaption);
				intFilterFileExtension = ReadInteger("intFilterFileExtension", intFilterFileExtension);
				intAddBookmark = ReadInteger("intAddBookmark", intAddBookmark);
				intWatermarkPdfFileSystem = ReadInteger("intWatermarkPdfFileSystem", intWatermarkPdfFileSystem);
				intWatermarkPdfEmailed = ReadInteger("intWatermarkPdfEmailed", intWatermarkPdfEmailed);
				intWatermarkPdfAppended = ReadInteger("intWatermarkPdfAppended", intWatermarkPdfAppended);
				intWatermarkAutoPdf = ReadInteger("intWatermarkAutoPdf", intWatermarkAutoPdf);
				intSecurityPdfFileSystem = ReadInteger("intSecurityPdfFileSystem", intSecurityPdfFileSystem);
				intSecurityPdfEmailed = ReadInteger("intSecurityPdfEmailed", intSecurityPdfEmailed);
				intSecurityPdfAppended = ReadInteger("intSecurityPdfAppended", intSecurityPdfAppended);
				intSecurityAutoPdf = ReadInteger("intSecurityAutoPdf", intSecurityAutoPdf);
				intPDFACompliant = ReadInteger("intPDFACompliant", intPDFACompliant);
				intPDFGrayscale = ReadInteger("intPDFGrayscale", intPDFGrayscale);
				intDiscardMessageHeaders = ReadInteger("intDiscardMessageHeaders", intDiscardMessageHeaders);
				intDiscardEmailAddresses = ReadInteger("intDiscardEmailAddresses", intDiscardEmailAddresses);
				intEnableAutomation = ReadInteger("intEnableAutomation", intEnableAutomation);
				DateFormatToUse = mFunctions.ReadSettingFromRegistry("", "DateFormatToUse", DateFormatToUse);
				DefaultTemplateWatermark = mFunctions.ReadSettingFromRegistry("", "DefaultTemplateWatermark", DefaultTemplateWatermark);
				DefaultTemplateSecurity = mFunctions.ReadSettingFromRegistry("", "DefaultTemplateSecurity", DefaultTemplateSecurity);
				EmailOnePDFName = mFunctions.ReadSettingFromRegistry("", "EmailOnePDFName", EmailOnePDFName);
				EmailPortfolioName = mFunctions.ReadSettingFromRegistry("", "EmailPortfolioName", EmailPortfolioName);
				objAutomationList.FromText(mFunctions.ReadSettingFromRegistry("", "AutomationsList", ""));
				Extensions.FromString(mFunctions.ReadSettingFromRegistry("", "Extensions", ""));
				strLicenseXML = mFunctions.ReadSettingFromRegistry("", "strLicenseXML", strLicenseXML);
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "cSettings.ReadSettings");
				ProjectData.ClearProjectError();
			}
		}

		/// <summary>
		/// Writes every setting back, so the next ReadSettings (and the automation service) sees it.
		/// </summary>
		public void WriteSettings()
		{
			try
			{
				mFunctions.WriteSettingToRegistry("", "intMSGChoice", intMSGChoice);
				mFunctions.WriteSettingToRegistry("", "intZIPChoice", intZIPChoice);
				mFunctions.WriteSettingToRegistry("", "intTiFFChoice", intTiFFChoice);
				mFunctions.WriteSettingToRegistry("", "intEmailChoice", intEmailChoice);
				mFunctions.WriteSettingToRegistry("", "intNamingScheme", intNamingScheme);
				mFunctions.WriteSettingToRegistry("", "intEmbedUnsupportedFilesInOriginalFormat", intEmbedUnsupportedFilesInOriginalFormat);
				mFunctions.WriteSettingToRegistry("", "intIncludeSubFolders", intIncludeSubFolders);
				mFunctions.WriteSettingToRegistry("", "intInsertFolderTitlePage", intInsertFolderTitlePage);
				mFunctions.WriteSettingToRegistry("", "intZipFileToPDFSubfolder", intZipFileToPDFSubfolder);
				mFunctions.WriteSettingToRegistry("", "intZipFileToPDFOpenFolder", intZipFileToPDFOpenFolder);
				mFunctions.WriteSettingToRegistry("", "intPaperSize", intPaperSize);
				mFunctions.WriteSettingToRegistry("", "intPaperOrientation", intPaperOrientation);
				mFunctions.WriteSettingToRegistry("", "intPDFOptimizedFor", intPDFOptimizedFor);
				mFunctions.WriteSettingToRegistry("", "intOriginalSize", intOriginalSize ? -1 : 0);
				mFunctions.WriteSettingToRegistry("", "intPrintFileNameInHeader", intPrintFileNameInHeader);
				mFunctions.WriteSettingToRegistry("", "intPrintFileNameLocation", intPrintFileNameLocation);
				mFunctions.WriteSettingToRegistry("", "intShowContextMenuQuickPDF", intShowContextMenuQuickPDF);
				mFunctions.WriteSettingToRegistry("", "intShowContextMenuAppendPDF", intShowContextMenuAppendPDF);
				mFunctions.WriteSettingToRegistry("", "intShowContextMenuEmailPDF", intShowContextMenuEmailPDF);
				mFunctions.WriteSettingToRegistry("", "intIgnorePassword", intIgnorePassword);
				mFunctions.WriteSettingToRegistry("", "intEmbedPasswordProtectedPdfs", intEmbedPasswordProtectedPdfs);
				mFunctions.WriteSettingToRegistry("", "intIncludeMarkup", intIncludeMarkup);
				mFunctions.WriteSettingToRegistry("", "intAddPageNumber", intAddPageNumber);
				mFunctions.WriteSettingToRegistry("", "intPageNumberLocation", intPageNumberLocation);
				mFunctions.WriteSettingToRegistry("", "intAddFooterCaption", intAddFooterCaption);
				mFunctions.WriteSettingToRegistry("", "strFooterCaption", strFooterCaption);
				mFunctions.WriteSettingToRegistry("", "intFilterFileExtension", intFilterFileExtension);
				mFunctions.WriteSettingToRegistry("", "intAddBookmark", intAddBookmark);
				mFunctions.WriteSettingToRegistry("", "intWatermarkPdfFileSystem", intWatermarkPdfFileSystem);
				mFunctions.WriteSettingToRegistry("", "intWatermarkPdfEmailed", intWatermarkPdfEmailed);
				mFunctions.WriteSettingToRegistry("", "intWatermarkPdfAppended", intWatermarkPdfAppended);
				mFunctions.WriteSettingToRegistry("", "intWatermarkAutoPdf", intWatermarkAutoPdf);
				mFunctions.WriteSettingToRegistry("", "intSecurityPdfFileSystem", intSecurityPdfFileSystem);
				mFunctions.WriteSettingToRegistry("", "intSecurityPdfEmailed", intSecurityPdfEmailed);
				mFunctions.WriteSettingToRegistry("", "intSecurityPdfAppended", intSecurityPdfAppended);
				mFunctions.WriteSettingToRegistry("", "intSecurityAutoPdf", intSecurityAutoPdf);
				mFunctions.WriteSettingToRegistry("", "intPDFACompliant", intPDFACompliant);
				mFunctions.WriteSettingToRegistry("", "intPDFGrayscale", intPDFGrayscale);
				mFunctions.WriteSettingToRegistry("", "intDiscardMessageHeaders", intDiscardMessageHeaders);
				mFunctions.WriteSettingToRegistry("", "intDiscardEmailAddresses", intDiscardEmailAddresses);
				mFunctions.WriteSettingToRegistry("", "intEnableAutomation", intEnableAutomation);
				mFunctions.WriteSettingToRegistry("", "DateFormatToUse", DateFormatToUse);
				mFunctions.WriteSettingToRegistry("", "DefaultTemplateWatermark", DefaultTemplateWatermark);
				mFunctions.WriteSettingToRegistry("", "DefaultTemplateSecurity", DefaultTemplateSecurity);
				mFunctions.WriteSettingToRegistry("", "EmailOnePDFName", EmailOnePDFName);
				mFunctions.WriteSettingToRegistry("", "EmailPortfolioName", EmailPortfolioName);
				mFunctions.WriteSettingToRegistry("", "AutomationsList", objAutomationList.ToText());
				mFunctions.WriteSettingToRegistry("", "Extensions", Extensions.ToStringValues());
				mFunctions.WriteSettingToRegistry("", "strLicenseXML", strLicenseXML);
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "cSettings.WriteSettings");
				ProjectData.ClearProjectError();
			}
		}

		/// <summary>
		/// The folder last chosen in the "combine all" save dialog; "" before the first one.
		/// </summary>
		public string GetLastCombineAllDialogDirectory()
		{
			return mFunctions.ReadSettingFromRegistry("", "LastCombineAllDialogDirectory", "");
		}

		public void SaveLastCombineAllDialogDirectory(string strFolder)
		{
			mFunctions.WriteSettingToRegistry("", "LastCombineAllDialogDirectory", strFolder);
		}

		/// <summary>
		/// A stored value that is not a number counts as never written.
		/// </summary>
		private int ReadInteger(string strFieldName, int intDefault)
		{
			string strValue = mFunctions.ReadSettingFromRegistry("", strFieldName, "");
			if (Information.IsNumeric(strValue))
			{
				return Conversions.ToInteger(strValue);
			}
			return intDefault;
		}
	}
}
