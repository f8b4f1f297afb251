using System;
using Microsoft.VisualBasic;

namespace LorsaRix.FileToPDFHelper
{
	/// <summary>
	/// Which files the converter takes and how it converts them, by extension (any letter case).
	/// Each check takes a path or file name; the group checks also take a bare extension. The
	/// Explorer extension's lists (006 mRegistry) decide what is supported, banned or a PDF.
	/// </summary>
	public partial class mFileExtension
	{
		private static readonly string[] arrExcelExtensions = { "xl", "xlsx", "xlsm", "xlsb", "xlam", "xltx", "xltm", "xls", "xlt", "xla", "xlm", "xlw", "odc", "uxdc", "ods", "csv", "prn" };
		private static readonly string[] arrPowerPointExtensions = { "pptx", "ppt", "pptm", "ppsx", "pps", "ppsm", "potx", "pot", "potm", "odp" };
		private static readonly string[] arrRawExtensions = { "raw", "nef", "nrw", "cr2", "crw", "pef", "arw", "srw", "sr2", "orf", "mrw", "mdc", "dcr", "kdc", "mos", "erf", "raf", "3fr", "dng", "mef", "rw2", "x3f", "srf", "ari", "bay", "cri", "cap", "iiq", "eip", "dcs", "drf", "k25", "fff", "ptx", "pxn", "r3d", "rwl", "rwz", "cs1", "cxi", "j6i" };
		private static readonly string[] arrImageExtensions = { "bmp", "cut", "dds", "ico", "gif", "jpg", "jpeg", "lbm", "pcd", "pcx", "pic", "png", "psd", "sgi", "tga", "tif", "tiff", "exr", "hdr", "iff", "jng", "ppm", "pgm", "pbm", "pfm", "ras", "wbmp", "xbm", "xpm", "mng", "koa", "j2k", "jp2", "jb2", "jbig2", "wmf" };
		/// <summary>
		/// The pictures iTextSharp reads itself.
		/// </summary>
		private static readonly string[] arriTextImageExtensions = { "bmp", "gif", "jpg", "jpeg", "png", "tif", "tiff", "wmf", "j2k", "jp2", "jb2", "jbig2" };
		/// <summary>
		/// Files Word cannot open: a PDF is copied as it is, and archives and e-mails are unpacked first.
		/// </summary>
		private static readonly string[] arrWordUnfriendlyExtensions = { "pdf", "zip", "msg", "eml" };

		/// <summary>
		/// A file the converter can make a PDF of, or take as it is (PDF, archive, e-mail); an
		/// existing folder counts as well, and so does a folder's title page (the HTML ".folder"
		/// file that the converter writes itself), which Word turns into a page.
		/// </summary>
		public static bool IsSupportedSourceFileFormat(string strFile)
		{
			return FileToPDFExtension.mRegistry.IsSupportedFileFormat(strFile) || GetExtension(strFile) == "folder";
		}

		/// <summary>
		/// A supported file that is converted as it is, that is, not an archive or e-mail to unpack first.
		/// </summary>
		public static bool IsSupportedSourceFileFormatForDirectConversion(string strFile)
		{
			return IsSupportedSourceFileFormat(strFile) && !mWordAutomation.IsZipFile(strFile) && !mWordAutomation.IsMsgFile(strFile) && !mWordAutomation.IsEmlFile(strFile);
		}

		/// <summary>
		/// A file of a type the file dialogs offer (mGlobal.SUPPORTED_FILES_FILTER).
		/// </summary>
		public static bool IsFileExtensionSupported(string strFile)
		{
			string strExtension = GetExtension(strFile);
			return strExtension != "" && Array.IndexOf(Strings.Split(Strings.LCase(mGlobal.SUPPORTED_FILES_FILTER), ";"), "*." + strExtension) >= 0;
		}

		public static bool IsBannedFileExtension(string strFile)
		{
			return FileToPDFExtension.mRegistry.IsBannedFileExtension(strFile);
		}

		public static bool IsPdfFile(string strFile)
		{
			return FileToPDFExtension.mRegistry.IsPDFFile(strFile);
		}

		public static bool IsTiffFile(string strFile)
		{
			string strExtension = GetExtension(strFile);
			return strExtension == "tif" || strExtension == "tiff";
		}

		public static bool IsExcelDocs(string strFile)
		{
			return Array.IndexOf(arrExcelExtensions, GetExtension(strFile)) >= 0;
		}

		public static bool IsPowerPointDocs(string strFile)
		{
			return Array.IndexOf(arrPowerPointExtensions, GetExtension(strFile)) >= 0;
		}

		/// <summary>
		/// A picture, camera raw pictures included.
		/// </summary>
		public static bool IsImageDocs(string strFile)
		{
			return Array.IndexOf(arrImageExtensions, GetExtension(strFile)) >= 0 || IsFreeImageRAW(strFile);
		}

		/// <summary>
		/// A camera's raw picture.
		/// </summary>
		public static bool IsFreeImageRAW(string strFile)
		{
			return Array.IndexOf(arrRawExtensions, GetExtension(strFile)) >= 0;
		}

		/// <summary>
		/// A picture a web page shows as it is (jpg, jpeg, png, gif), as the e-mail helper (005) counts them.
		/// </summary>
		public static bool IsWebImages(string strFile)
		{
			return PeldeNor.EmailToPDFHelper.mFileHandling.IsImageFile(strFile);
		}

		public static bool IsiTextSupportedImageFormat(string strFile)
		{
			return Array.IndexOf(arriTextImageExtensions, GetExtension(strFile)) >= 0;
		}

		public static bool IsWordUnfriendlyFileFormat(string strFile)
		{
			return Array.IndexOf(arrWordUnfriendlyExtensions, GetExtension(strFile)) >= 0;
		}

		/// <summary>
		/// The extension in lower case without its dot; a text without a dot is taken as the
		/// extension itself.
		/// </summary>
		private static string GetExtension(string strFile)
		{
			if (Strings.InStr(strFile, ".") == 0)
			{
				return Strings.LCase(Strings.Trim(strFile));
			}
			return Strings.LCase(mFileHandling.GetExtensionNameWithoutDotFromFileName(strFile));
		}
	}
}
