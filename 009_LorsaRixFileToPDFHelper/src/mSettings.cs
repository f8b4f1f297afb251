using System;
using System.Drawing;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.FileToPDFHelper
{
	/// <summary>
	/// The job kind of the converter and the watermark and security settings that the profile
	/// editors write and the converter applies to each PDF.
	/// </summary>
	public partial class mSettings
	{
		/// <summary>
		/// What the converter was started to do. None is the value before anything is chosen.
		/// </summary>
		public enum enActionType
		{
			None = 0,
			// The work of the progress window: convert, append to an existing PDF, PDF/A, optimise,
			// picture-only PDF, e-mail to PDF.
			enPDF,
			enMerge,
			enPDFA,
			enOptimize,
			enPureImage,
			enPeldeNor,
			// How the job was started: command line, print, export, e-mail.
			ActionCLI,
			ActionPrint,
			ActionExport,
			ActionEmail,
			// Where the files came from: files or a folder from Explorer, files and folders
			// together, e-mails with files, a watched folder of the automation service.
			FileExplorer,
			FolderExplorer,
			FilesAndFolders,
			EmailAndFiles,
			AutomatedPDFCreation,
			// Unsupported files get a cover page and are embedded into the PDF.
			Portfolio,
			Unknown,
			// The choices of the options dialog for several files: a PDF per file beside each
			// file, or one PDF in the folder of the first file.
			actSaveMultiplePDFsOriginalFolder,
			actSaveOnePDFOriginalFolder
		}

		/// <summary>
		/// Kept in the watermark profile as its number (TYPE), so the values must not change.
		/// </summary>
		public enum enWatermarkType
		{
			None = 0,
			Image = 1,
			Text = 2,
			WATERMARKTYPE_NONE = None,
			WATERMARKTYPE_IMAGE = Image,
			WATERMARKTYPE_TEXT = Text,
			WATERMARK_FILE_IMAGE = Image,
			// Any File to PDF's names.
			enImageWatermark = Image,
			enTextWatermark = Text,
			WATERMARK_TEXT = Text
		}

		public struct sPDFWatermark
		{
			public enWatermarkType WatermarkType;
			public string WatermarkImagePath;
			public string[] watermarkText;
			public string FontName;
			public bool blnBold;
			public bool blnItalics;
			public Font Font;
			public float watermarkFontSize;
			/// <summary>
			/// Index 0 to 12 of the colour buttons of frmWatermark, and the PDF colour it stands for.
			/// </summary>
			public int intFontColor;
			public iTextSharp.text.BaseColor watermarkFontColor;
			public float watermarkRotation;
			/// <summary>
			/// Opacity in percent, 1 to 99.
			/// </summary>
			public float watermarkFontOpacity;
		}

		public struct sPDFSecurity
		{
			public bool blnOpenPassword;
			public string strOpenPassword;
			public bool blnPermissionsPassword;
			public string strPermissionsPassword;
			public bool blnAllowPrinting;
			public bool blnAllowChanges;
			public bool blnAllowCopy;
			public bool blnAllowAnnotation;
			public bool blnAllowAssembly;
			public bool blnAllowAccessibility;
			public bool blnAllowFormFilling;
		}

		public static enActionType ActionType = enActionType.None;

		/// <summary>
		/// The watermark font in the style chosen, at the size of the editor's sample; a font that
		/// is not installed gives the system's nearest one.
		/// </summary>
		public static Font GetFontObject(string strFontName, bool blnBold, bool blnItalics)
		{
			Font objFont = null;
			try
			{
				FontStyle enStyle = FontStyle.Regular;
				if (blnBold)
				{
					enStyle = enStyle | FontStyle.Bold;
				}
				if (blnItalics)
				{
					enStyle = enStyle | FontStyle.Italic;
				}
				objFont = new Font(strFontName, 12f, enStyle);
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "mSettings.GetFontObject");
				ProjectData.ClearProjectError();
			}
			return objFont;
		}
	}
}
