using System;
using System.Linq;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

// The modules of Any File to PDF's helper library. Each is the one copy in LorsaRix.FileToPDFHelper (009), or in
// the converter LorsaRix.FileToPDFProcess (010) and PeldeNor.EmailToPDFHelper (005) where that holds the routine,
// under the names Any File to PDF calls; what only Any File to PDF keeps is written here.
namespace LorsaRix.AnyFileToPdfHelper
{
	/// <summary>
	/// The settings, the conversion job (PDFParameters with its cFileInfo entries) and Any File to PDF's own state.
	/// </summary>
	public class mGlobal : FileToPDFHelper.mMain
	{
		/// <summary>
		/// What the export options dialog is asked for; the first two are also its list's positions.
		/// </summary>
		public enum ePdfExportMode
		{
			eConvertEachFileToOwnPdf = 0,
			eCombineFilesInOnePdf = 1,
			AppendToPdf = 2,
			InsertAsCoverPage = 3,
			// The main window's names.
			Individually = eConvertEachFileToOwnPdf,
			MergedInOnePDF = eCombineFilesInOnePdf
		}

		public static bool blnMergeAllFilesToOnePdf;

		// The watermark and security of the job, and whether one is to be applied, are the job's and the converter's:
		// the converter's finishing step (mPdfMerger.ProcessWatermarkPasswordAction) reads them there.
		public static FileToPDFHelper.mSettings.sPDFWatermark PDFWatermark
		{
			get { return PDFParameters.PDFWatermark; }
			set { PDFParameters.PDFWatermark = value; }
		}

		public static FileToPDFHelper.mSettings.sPDFSecurity PDFSecurity
		{
			get { return PDFParameters.PDFSecurity; }
			set { PDFParameters.PDFSecurity = value; }
		}

		public static bool blnPasswordOrWatermarkAction
		{
			get { return FileToPDFProcess.mMain.blnPasswordOrWatermarkAction; }
			set { FileToPDFProcess.mMain.blnPasswordOrWatermarkAction = value; }
		}
	}

	public class mFileHandling : FileToPDFHelper.mFileHandling
	{
		public static string GetFileNamePathWithoutOverwriting(string strFilePath)
		{
			return PeldeNor.EmailToPDFHelper.mFileHandling.GetFileNamePathWithoutOverwriting(strFilePath);
		}

		public static bool IsOutlook64Bit()
		{
			return PeldeNor.EmailToPDFHelper.mOutlookCode.IsOutlook64Bit();
		}

		public static bool IsCurrentAppRunningIn64Bit()
		{
			return Environment.Is64BitProcess;
		}

		/// <summary>
		/// The path cut to 250 characters, the name kept and its extension with it, so that it stays under the
		/// length Windows allows for a file path.
		/// </summary>
		public static string GetFileName250characters(string strFilePath)
		{
			if (Strings.Len(strFilePath) <= 250)
			{
				return strFilePath;
			}
			string strExtension = GetExtensionNameFromFileName(strFilePath);
			return Strings.Left(GetFilePathWithoutExtension(strFilePath), 250 - Strings.Len(strExtension)) + strExtension;
		}

		public static void AllowOnlyNumericAndMinusInTextBox(ref char KeyChar)
		{
			PeldeNor.EmailToPDFHelper.mFileHandling.AllowOnlyNumericAndMinusInTextBox(ref KeyChar);
		}
	}

	public class mFileFormats : FileToPDFHelper.mFileExtension
	{
	}

	/// <summary>
	/// The type Windows shows for a file: the description of its extension's file type in the registry, else
	/// "<EXT> File".
	/// </summary>
	public class mFileTypeInfo
	{
		public static string GetFileTypeInfo(string strFile)
		{
			string strExtension = mFileHandling.GetExtensionNameFromFileName(strFile);
			try
			{
				using (Microsoft.Win32.RegistryKey objExtension = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(strExtension))
				{
					string strProgId = Conversions.ToString(objExtension?.GetValue(""));
					if (!string.IsNullOrEmpty(strProgId))
					{
						using (Microsoft.Win32.RegistryKey objType = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(strProgId))
						{
							string strDescription = Conversions.ToString(objType?.GetValue(""));
							if (!string.IsNullOrEmpty(strDescription))
							{
								return strDescription;
							}
						}
					}
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				ProjectData.ClearProjectError();
			}
			return Strings.UCase(Strings.Mid(strExtension, 2)) + " File";
		}
	}

	public class mWordAutomation : FileToPDFHelper.mWordAutomation
	{
		// The extraction routines under the parameter names Any File to PDF gives them.
		public static string ExtractZipFile3(string strZipFile, string strOutputFolder, mGlobal.enPDFExportMode intPDFType, bool useDefaultExportSettings, mGlobal.enPDFExportMode intLocalPDFExportMode)
		{
			return FileToPDFHelper.mWordAutomation.ExtractZipFile3(strZipFile, strOutputFolder, intPDFType, useDefaultExportSettings, intLocalPDFExportMode);
		}

		public static string ExtractMSGFile3(string strMSGFile, ref string strOutputFolder, mGlobal.enPDFExportMode intPDFType, bool useDefaultExportSettings, int intPDFOutputDepth, mGlobal.enPDFExportMode intLocalPDFExportMode)
		{
			return FileToPDFHelper.mWordAutomation.ExtractMSGFile3(strMSGFile, ref strOutputFolder, intPDFType, useDefaultExportSettings, intPDFOutputDepth, intLocalPDFExportMode);
		}

		public static string ExtractEmlFile3(string strEmlFile, string strOutputFolder, mGlobal.enPDFExportMode intPDFType, bool useDefaultExportSettings, int intEMLOutputDepth, mGlobal.enPDFExportMode intLocalPDFExportMode)
		{
			return FileToPDFHelper.mWordAutomation.ExtractEmlFile3(strEmlFile, strOutputFolder, intPDFType, useDefaultExportSettings, intEMLOutputDepth, intLocalPDFExportMode);
		}

		public static void ShutdownWord()
		{
			PeldeNor.EmailToPDFHelper.mWordAutomation.ShutdownWord();
		}
	}

	public class mExcelAutomation : FileToPDFHelper.mExcelAutomation
	{
		public static string fncConvertExcelDocumentsToPDF(string strSourceFile, string strOutputFile, bool blnSingleMode, int intPaperSize, int intPaperOrientation, int intPDFOptimizedFor)
		{
			return FileToPDFHelper.mExcelAutomation.fncConvertExcelDocumentsToPDF(strSourceFile, strOutputFile, blnSingleMode, intPaperSize, intPaperOrientation, intOptimizedFor: intPDFOptimizedFor);
		}

		public static void ShutdownExcel()
		{
			PeldeNor.EmailToPDFHelper.mExcelAutomation.ShutdownExcel();
		}
	}

	public class mPowerPointAutomation : FileToPDFHelper.mPowerPointAutomation
	{
		public static void ShutdownPowerPoint()
		{
			PeldeNor.EmailToPDFHelper.mPowerPointAutomation.ShutdownPowerPoint();
		}
	}

	public class mRedemption : FileToPDFHelper.mRedemption
	{
		public static void ReleaseCOM(ref object objCOM, bool blnCollectGarbage)
		{
			PeldeNor.EmailToPDFHelper.mOutlookCode.ReleaseCOM(ref objCOM, blnCollectGarbage);
		}

		public static void subShutdownRdoSession()
		{
			PeldeNor.EmailToPDFHelper.mRedemption.subShutdownRdoSession(true);
		}
	}

	/// <summary>The converter's finishing steps of a PDF: cover note, embedded files, watermark and password.</summary>
	public class mPdfMerger : FileToPDFHelper.mPDFMerger
	{
		public static string WriteCoverNotePdfPortfolio(string strOutputFile, string strSourceFile, string[] strFiles)
		{
			return FileToPDFProcess.mMain.WriteCoverNotePdfPortfolio(strOutputFile, strSourceFile, strFiles);
		}

		public static void EmbedUnsupportedAttachmentsToPdf(string strAttachmentsTempFolderPath, string OriginDestinationFile)
		{
			FileToPDFProcess.mMain.EmbedUnsupportedAttachmentsToPdf(strAttachmentsTempFolderPath, OriginDestinationFile);
		}

		public static string ProcessWatermarkPasswordAction(string strOutputPDFFile, bool blnDeleteTempFile = true)
		{
			return FileToPDFProcess.mMain.ProcessWatermarkPasswordAction(strOutputPDFFile, blnDeleteTempFile);
		}
	}

	public class mBestFitImage
	{
		public static string ProcessImageToPNG(string strImagePath, ref int bestFitWidth, ref int bestFitHeight, int intOriginalSizeImage = -2, int intPaperSize = -2)
		{
			return FileToPDFProcess.mBestFitImage.ProcessImageToPNG(strImagePath, ref bestFitWidth, ref bestFitHeight, intOriginalSizeImage, intPaperSize);
		}
	}

	/// <summary>The watermark and security profiles: their types and the folder they are kept in.</summary>
	public class mSecurityWatermark : FileToPDFHelper.mSettings
	{
		public static string GetTemplatesFolder()
		{
			return FileToPDFHelper.mGlobal.GetTemplatesFolder();
		}
	}

	public class mTemplatesWatermark : FileToPDFHelper.mTemplatesWatermark
	{
	}

	public class mTemplatesSecurity : FileToPDFHelper.mTemplatesSecurity
	{
	}

	public class mSettings : FileToPDFHelper.mSettings
	{
		/// <summary>Word's paper sizes in the order of Any File to PDF's paper list.</summary>
		private static readonly int[] arrPaperSizes = { 2, 23, 19, 4, 5, 6, 7, 9, 10, 11, 17, 1, 0 };

		/// <summary>The position in the paper list of a Word paper size; the last (empty) one when it is not listed.</summary>
		public static int GetSelectedIndexFromPaperSize(int intPaperSize)
		{
			int intIndex = Array.IndexOf(arrPaperSizes, intPaperSize);
			return intIndex < 0 ? arrPaperSizes.Length - 1 : intIndex;
		}

		public static int GetWordPaperSizeFromSelectedIndex(int intIndex)
		{
			return intIndex >= 0 && intIndex < arrPaperSizes.Length ? arrPaperSizes[intIndex] : 0;
		}
	}

	public class mFunctions : FileToPDFHelper.mFunctions
	{
		public static object fNZ(object varValue, VariantType intType)
		{
			return PeldeNor.EmailToPDFHelper.mCommonCodes.fNZ(varValue, intType);
		}
	}

	public class mErrorHandling : FileToPDFHelper.mErrorHandling
	{
	}

	public class mListViewFunctions : FileToPDFHelper.mListViewFunctions
	{
	}

	public class mUrl : FileToPDFHelper.mUrl
	{
		public static void KnowledgeBaseUrl()
		{
			KbUrl();
		}
	}

	public class FileAssociatedIcon : FileToPDFHelper.FileAssociatedIcon
	{
	}

	public class PdfManipulation2 : FileToPDFHelper.PdfManipulation2
	{
		/// <summary>The PDF made of the picture, or "" when it could not be made.</summary>
		public new string ImageToPDF(string strImagePath, string strOutputFile, string strImageName, int intOriginalSize, int intPaperSize, int intPaperOrientation)
		{
			return base.ImageToPDF(strImagePath, strOutputFile, strImageName, intOriginalSize, intPaperSize, intPaperOrientation) ? strOutputFile : "";
		}
	}

	public class cSettings : FileToPDFHelper.cSettings
	{
	}

	public class mTemplatesPageSetup : FileToPDFHelper.mTemplatesPageSetup
	{
	}
}

namespace LorsaRix.AnyFileToPdfHelper
{
	/// <summary>
	/// The main window's layout and the last folders chosen, kept in the registry section "UI" with the converter's
	/// choices; a value never saved reads as 0 or "".
	/// </summary>
	public class cUISettings : FileToPDFHelper.cUISettings
	{
		public int Col_File;
		public int Col_Type;
		public int Col_Created;
		public int Col_Modified;
		public int Col_Size;
		public int Col_Folder;
		public int WindowState;
		public string SortingColumnName = "";
		public string SortingColumnOrder = "";
		public string EmailDestinationFolder = "";
		public string strPSTFolder = "";
		public string FolderDestinationFolder = "";

		private static readonly string[] arrIntegers = { "Col_File", "Col_Type", "Col_Created", "Col_Modified", "Col_Size", "Col_Folder", "WindowState", "Form_Width", "Form_Height" };
		private static readonly string[] arrStrings = { "SortingColumnName", "SortingColumnOrder", "EmailDestinationFolder", "strPSTFolder", "FolderDestinationFolder" };

		public void ReadUICommon()
		{
			foreach (string strField in arrIntegers)
				GetType().GetField(strField).SetValue(this, ReadInteger(strField));
			foreach (string strField in arrStrings)
				GetType().GetField(strField).SetValue(this, FileToPDFHelper.mFunctions.ReadSettingFromRegistry(UI_SECTION, strField, ""));
		}

		public void SaveUICommon()
		{
			foreach (string strField in arrIntegers.Concat(arrStrings))
				FileToPDFHelper.mFunctions.WriteSettingToRegistry(UI_SECTION, strField, GetType().GetField(strField).GetValue(this));
		}
	}
}

namespace LorsaRix.AnyFileToPdfHelper
{
	/// <summary>The settings' security profile editor: the converter's, always in its settings mode.</summary>
	public class frmSecurity : FileToPDFProcess.frmSecurity
	{
		public frmSecurity()
		{
			blnSettingsMode = true;
		}
	}

	/// <summary>
	/// Any File to PDF's own licence record, kept in the settings (strLicenseXML): the first start's date, from which
	/// the 14-day trial counts, and the key of a registered copy (none is ever accepted here). After the trial a batch
	/// takes 10 files and no watermark or password is applied.
	/// </summary>
	public class mLicense
	{
		private const int TRIAL_DAYS = 14;
		public static bool blnRegistered;
		private static bool blnTrialOver;

		/// <summary>Writes the record of the first start: today's date, with no key (only a registration would add one).</summary>
		public static void subMarkItem(bool blnRegisteredCopy)
		{
			System.Xml.XmlDocument objRecord = new System.Xml.XmlDocument();
			System.Xml.XmlElement objData = (System.Xml.XmlElement)objRecord.AppendChild(objRecord.CreateElement("tblReg")).AppendChild(objRecord.CreateElement("Data"));
			objData.AppendChild(objRecord.CreateElement("license")).InnerText = DateTime.Today.ToString("yyyy-MM-dd");
			objData.AppendChild(objRecord.CreateElement("key"));
			mGlobal.objGlobalSettings.strLicenseXML = objRecord.OuterXml;
			mGlobal.objGlobalSettings.WriteSettings();
		}

		/// <summary>Reads the record: registered when it holds a key, the trial over 14 days after its date.</summary>
		public static void subGetLicense()
		{
			try
			{
				System.Xml.XmlDocument objRecord = new System.Xml.XmlDocument();
				objRecord.LoadXml(mGlobal.objGlobalSettings.strLicenseXML);
				blnRegistered = Strings.Trim(objRecord.SelectSingleNode("//key")?.InnerText) != "";
				DateTime dtFirstStart;
				blnTrialOver = !DateTime.TryParse(objRecord.SelectSingleNode("//license")?.InnerText, out dtFirstStart) || DateTime.Today > dtFirstStart.AddDays(TRIAL_DAYS);
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				blnRegistered = false;
				blnTrialOver = true;
				ProjectData.ClearProjectError();
			}
		}

		public static bool IsTrialOver()
		{
			return !blnRegistered && blnTrialOver;
		}

		public static void subNagUpgradeToPaidVersion()
		{
			if (MessageBox.Show("The trial is over: the free edition converts 10 files at a time. Buy the full version now?", "LorsaRix AnyFile to PDF Converter", MessageBoxButtons.YesNo, MessageBoxIcon.Information) == DialogResult.Yes)
			{
				mUrl.PurchaseUrl();
			}
		}

		/// <summary>The support subscription belongs to a registered copy; it is shown on the vendor's site.</summary>
		public static void subCheckSupportSubscription()
		{
			if (!blnRegistered)
			{
				MessageBox.Show("This copy is not registered, so it has no support subscription.", "LorsaRix AnyFile to PDF Converter", MessageBoxButtons.OK, MessageBoxIcon.Information);
				return;
			}
			mUrl.PurchaseUrl();
		}
	}
}
