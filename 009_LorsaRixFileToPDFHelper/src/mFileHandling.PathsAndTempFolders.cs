using System;
using System.IO;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using PeldeNorFiles = PeldeNor.EmailToPDFHelper.mFileHandling;

namespace LorsaRix.FileToPDFHelper
{
	/// <summary>
	/// Paths and names of the converter's files. The ones the e-mail helper (005) already has are
	/// handed on to it; the converter's own working folders are made here, all below one temp folder
	/// (GetWindowsTempFolder), which is the only place IsTempFolder lets the converter delete.
	/// </summary>
	public partial class mFileHandling
	{
		private const string TEMP_FOLDER_NAME = "LorsaRix FPW";
		private const string CONVERTED_FOLDER_NAME = "Converted";
		private const string PDF_FOLDER_NAME = "PDF";

		/// <summary>
		/// Removes one trailing slash: "C:\a\" gives "C:\a".
		/// </summary>
		public static string fncClearEndSlash(string strPath)
		{
			return PeldeNorFiles.fncClearEndSlash(strPath);
		}

		/// <summary>
		/// The folder of the path with its trailing backslash: "C:\a\b.txt" gives "C:\a\".
		/// </summary>
		public static string fncGetFolderPath(string strFilePath)
		{
			return PeldeNorFiles.fncGetFolderPath(strFilePath);
		}

		/// <summary>
		/// The text after the last "\" or "/"; a bare name is returned whole.
		/// </summary>
		public static string fncGetFileName(string strFullPath)
		{
			return PeldeNorFiles.fncGetFileName(strFullPath);
		}

		public static string GetFileNameWithoutExtension(string strFileName)
		{
			return PeldeNorFiles.GetFileNameWithoutExtension(strFileName);
		}

		/// <summary>
		/// The extension with its dot, as "C:\a\b.pdf" gives ".pdf"; "" when there is none.
		/// </summary>
		public static string GetExtensionNameFromFileName(string strFileName)
		{
			return PeldeNorFiles.GetExtensionNameFromFileName(strFileName);
		}

		/// <summary>
		/// The extension without its dot and in its own letter case, as "b.DOCX" gives "DOCX".
		/// </summary>
		public static string GetExtensionNameWithoutDotFromFileName(string strFileName)
		{
			return FileToPDFExtension.mRegistry.GetExtensionNameWithoutDotFromFileName(strFileName);
		}

		/// <summary>
		/// The path without the extension of its file name: "C:\a.b\c.docx" gives "C:\a.b\c", and a
		/// file name without a dot is kept whole.
		/// </summary>
		public static string GetFilePathWithoutExtension(string strFilePath)
		{
			return fncGetFolderPath(strFilePath) + GetFileNameWithoutExtension(strFilePath);
		}

		/// <summary>
		/// Cuts at the last dot of the whole path, so "C:\out\a.pdf.tmp" gives "C:\out\a.pdf".
		/// </summary>
		public static string GetFilePathWithoutExtensionGeneric(string strFileName)
		{
			return PeldeNorFiles.GetFilePathWithoutExtensionGeneric(strFileName);
		}

		public static string GenerateGUID()
		{
			return PeldeNorFiles.GenerateGUID();
		}

		/// <summary>
		/// Opens the file, folder or address with its default program; a failure is ignored.
		/// </summary>
		public static void ExecuteShell(string strFileorURL)
		{
			PeldeNorFiles.ExecuteShell(strFileorURL);
		}

		/// <summary>
		/// Keeps digits, Backspace and the minus sign; any other key is dropped.
		/// </summary>
		public static void AllowOnlyNumericAndMinusInTextBox(ref char KeyChar)
		{
			PeldeNorFiles.AllowOnlyNumericAndMinusInTextBox(ref KeyChar);
		}

		/// <summary>
		/// The folder of the converter program, ending with a backslash.
		/// </summary>
		public static string GetAppFolderPath()
		{
			return fncClearEndSlash(My.MyProject.Application.Info.DirectoryPath) + "\\";
		}

		/// <summary>
		/// The system's temp folder, ending with a backslash.
		/// </summary>
		public static string fncGetTempPath()
		{
			return fncClearEndSlash(Path.GetTempPath()) + "\\";
		}

		/// <summary>
		/// The converter's own folder in the system's temp folder, made when missing; it ends with a
		/// backslash.
		/// </summary>
		public static string GetWindowsTempFolder()
		{
			string strFolder = fncGetTempPath() + TEMP_FOLDER_NAME + "\\";
			CreateFolder(strFolder);
			return strFolder;
		}

		/// <summary>
		/// A new, empty working folder (a GUID) in the converter's temp folder, ending with a
		/// backslash.
		/// </summary>
		public static string GetTempSubFolder()
		{
			string strFolder = GetWindowsTempFolder() + GenerateGUID() + "\\";
			CreateFolder(strFolder);
			return strFolder;
		}

		/// <summary>
		/// The folder "PDF" inside a working folder, where the PDFs of its files are written before
		/// they are merged or mailed; made when missing, ending with a backslash.
		/// </summary>
		public static string GetTempPDFSubFolder(string strTempFolder)
		{
			string strFolder = fncClearEndSlash(strTempFolder) + "\\" + PDF_FOLDER_NAME + "\\";
			CreateFolder(strFolder);
			return strFolder;
		}

		/// <summary>
		/// True for a folder inside the converter's temp folder, the only folders the converter may
		/// delete when it is done.
		/// </summary>
		public static bool IsTempFolder(string strFolder)
		{
			if (string.IsNullOrEmpty(strFolder))
			{
				return false;
			}
			string strTempFolder = Path.GetFullPath(GetWindowsTempFolder().Replace('\\', Path.DirectorySeparatorChar));
			string strFullFolder = Path.GetFullPath(fncClearEndSlash(strFolder).Replace('\\', Path.DirectorySeparatorChar)) + Path.DirectorySeparatorChar;
			return strFullFolder.StartsWith(strTempFolder, StringComparison.OrdinalIgnoreCase) && strFullFolder.Length > strTempFolder.Length;
		}

		/// <summary>
		/// Copies the file into a new working folder under its own name and returns the copy's path;
		/// "" when the copy fails.
		/// </summary>
		public static string CopyFileToTempFolder(string strSourceFile)
		{
			string strTempFile = GetTempSubFolder() + fncGetFileName(strSourceFile);
			if (SafeFileCopy(strSourceFile, strTempFile))
			{
				return strTempFile;
			}
			return "";
		}

		/// <summary>
		/// The folder named after the file, beside it ("C:\a\report.docx" gives "C:\a\report\"),
		/// made when missing.
		/// </summary>
		public static string GetXSubFolder(string strFilePath)
		{
			string strFolder = fncGetFolderPath(strFilePath) + GetFileNameWithoutExtension(strFilePath) + "\\";
			CreateFolder(strFolder);
			return strFolder;
		}

		/// <summary>
		/// As GetXSubFolder, but inside the watched folder's output folder: "C:\in\a.zip" with
		/// "D:\out" gives "D:\out\a\".
		/// </summary>
		public static string GetXSubFolderAuto(string strFilePath, string strOutputFolder)
		{
			string strFolder = fncClearEndSlash(strOutputFolder) + "\\" + GetFileNameWithoutExtension(strFilePath) + "\\";
			CreateFolder(strFolder);
			return strFolder;
		}

		/// <summary>
		/// The folder "Converted" beside the file, made when missing.
		/// </summary>
		public static string GetConvertedSubFolder(string strFilePath)
		{
			string strFolder = fncGetFolderPath(strFilePath) + CONVERTED_FOLDER_NAME + "\\";
			CreateFolder(strFolder);
			return strFolder;
		}

		/// <summary>
		/// The file name of a merged PDF as the converter writes it first, "name.pdf.tmp" (renamed to
		/// "name.pdf" when the job is done). A typed ".pdf" is not doubled, and an empty name gives
		/// "MergedDocuments.pdf.tmp". intFilesCount, the number of files merged, does not change the name.
		/// </summary>
		public static string EnsureOnePDFFileName(string strFileName, int intFilesCount = 0)
		{
			string strName = Strings.Trim(strFileName);
			if (Strings.LCase(Strings.Right(strName, mGlobal.CONST_PDF_TMP_EXTENSION.Length)) == mGlobal.CONST_PDF_TMP_EXTENSION)
			{
				strName = Strings.Left(strName, strName.Length - mGlobal.CONST_PDF_TMP_EXTENSION.Length);
			}
			if (Strings.LCase(Strings.Right(strName, mGlobal.CONST_PDF_EXTENSION.Length)) == mGlobal.CONST_PDF_EXTENSION)
			{
				strName = Strings.Left(strName, strName.Length - mGlobal.CONST_PDF_EXTENSION.Length);
			}
			if (Strings.Trim(strName) == "")
			{
				strName = GetFileNameWithoutExtension(mGlobal.CONST_MERGED_DOCUMENTS_TITLE);
			}
			return strName + mGlobal.CONST_PDF_TMP_EXTENSION;
		}

		/// <summary>
		/// The name as the user knew it: the extractor writes characters that Windows file names
		/// cannot hold as %XX (see EncodeWindowFileName), and this turns them back.
		/// </summary>
		public static string DecodeWindowFileName(string strFileName)
		{
			try
			{
				return Uri.UnescapeDataString(strFileName);
			}
			catch (Exception)
			{
				return strFileName;
			}
		}

		/// <summary>
		/// The first 30 characters of the name, for a progress line.
		/// </summary>
		public static string GetFileName30characters(string strFileName)
		{
			if (Strings.Len(strFileName) > 30)
			{
				return Strings.Left(strFileName, 30);
			}
			return strFileName;
		}

		/// <summary>
		/// A name that Windows accepts for a file: %, the characters \ / : * ? " &lt; &gt; | and
		/// control characters are written as %XX, which DecodeWindowFileName reads back.
		/// </summary>
		internal static string EncodeWindowFileName(string strFileName)
		{
			System.Text.StringBuilder sbName = new System.Text.StringBuilder();
			foreach (char chrName in strFileName)
			{
				if (chrName == '%' || chrName < ' ' || "\\/:*?\"<>|".IndexOf(chrName) >= 0)
				{
					sbName.Append('%').Append(((int)chrName).ToString("X2"));
				}
				else
				{
					sbName.Append(chrName);
				}
			}
			return sbName.ToString();
		}

		private static void CreateFolder(string strFolder)
		{
			try
			{
				if (!My.MyProject.Computer.FileSystem.DirectoryExists(strFolder))
				{
					My.MyProject.Computer.FileSystem.CreateDirectory(strFolder);
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "mFileHandling.CreateFolder");
				ProjectData.ClearProjectError();
			}
		}
	}
}
