using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.FileToPDFHelper
{
	/// <summary>
	/// The last choices of the options dialog, per kind of input (one file, several files, a zip, a
	/// TIFF), kept in the registry section "UI" of the settings; a value never saved reads as 0 or "".
	/// The watermark and security chosen in the dialog are kept for the rest of the run only.
	/// </summary>
	public class cUISettings
	{
		protected const string UI_SECTION = "UI";

		public int SingleFile_Choice;
		public string SingleFile_CustomFolder = "";
		public int MultipleFiles_Choice;
		public string MultipleFiles_CustomFolder = "";
		public string MultipleFiles_MergedDocName = "";
		public int MultipleFiles_Col_Name;
		public int MultipleFiles_Col_Folder;
		public int MultipleFiles_Col_Size;
		public int MultipleFiles_Col_Modified;
		public int Form_Width;
		public int Form_Height;
		public int intShow_Output_Folder;
		public int ZipFile_Choice;
		public string ZipFile_CustomFolder = "";
		public int TiffFile_Choice;
		public string TiffFile_CustomFolder = "";
		public mSettings.sPDFWatermark PDFWatermark;
		public mSettings.sPDFSecurity PDFSecurity;

		public void ReadUISingleFile()
		{
			SingleFile_Choice = ReadInteger("SingleFile_Choice");
			SingleFile_CustomFolder = mFunctions.ReadSettingFromRegistry(UI_SECTION, "SingleFile_CustomFolder", "");
		}

		public void SaveUISingleFile()
		{
			mFunctions.WriteSettingToRegistry(UI_SECTION, "SingleFile_Choice", SingleFile_Choice);
			mFunctions.WriteSettingToRegistry(UI_SECTION, "SingleFile_CustomFolder", SingleFile_CustomFolder);
		}

		/// <summary>
		/// Besides the choice: the merged PDF's name, the file list's column widths, the dialog's
		/// size and whether the output folder is shown afterwards.
		/// </summary>
		public void ReadUIMultipleFiles()
		{
			MultipleFiles_Choice = ReadInteger("MultipleFiles_Choice");
			MultipleFiles_CustomFolder = mFunctions.ReadSettingFromRegistry(UI_SECTION, "MultipleFiles_CustomFolder", "");
			MultipleFiles_MergedDocName = mFunctions.ReadSettingFromRegistry(UI_SECTION, "MultipleFiles_MergedDocName", "");
			MultipleFiles_Col_Name = ReadInteger("MultipleFiles_Col_Name");
			MultipleFiles_Col_Folder = ReadInteger("MultipleFiles_Col_Folder");
			MultipleFiles_Col_Size = ReadInteger("MultipleFiles_Col_Size");
			MultipleFiles_Col_Modified = ReadInteger("MultipleFiles_Col_Modified");
			Form_Width = ReadInteger("Form_Width");
			Form_Height = ReadInteger("Form_Height");
			intShow_Output_Folder = ReadInteger("intShow_Output_Folder");
		}

		public void SaveUIMultipleFiles()
		{
			mFunctions.WriteSettingToRegistry(UI_SECTION, "MultipleFiles_Choice", MultipleFiles_Choice);
			mFunctions.WriteSettingToRegistry(UI_SECTION, "MultipleFiles_CustomFolder", MultipleFiles_CustomFolder);
			mFunctions.WriteSettingToRegistry(UI_SECTION, "MultipleFiles_MergedDocName", MultipleFiles_MergedDocName);
			mFunctions.WriteSettingToRegistry(UI_SECTION, "MultipleFiles_Col_Name", MultipleFiles_Col_Name);
			mFunctions.WriteSettingToRegistry(UI_SECTION, "MultipleFiles_Col_Folder", MultipleFiles_Col_Folder);
			mFunctions.WriteSettingToRegistry(UI_SECTION, "MultipleFiles_Col_Size", MultipleFiles_Col_Size);
			mFunctions.WriteSettingToRegistry(UI_SECTION, "MultipleFiles_Col_Modified", MultipleFiles_Col_Modified);
			mFunctions.WriteSettingToRegistry(UI_SECTION, "Form_Width", Form_Width);
			mFunctions.WriteSettingToRegistry(UI_SECTION, "Form_Height", Form_Height);
			mFunctions.WriteSettingToRegistry(UI_SECTION, "intShow_Output_Folder", intShow_Output_Folder);
		}

		public void ReadUIZipFile()
		{
			ZipFile_Choice = ReadInteger("ZipFile_Choice");
			ZipFile_CustomFolder = mFunctions.ReadSettingFromRegistry(UI_SECTION, "ZipFile_CustomFolder", "");
		}

		public void SaveUIZipFile()
		{
			mFunctions.WriteSettingToRegistry(UI_SECTION, "ZipFile_Choice", ZipFile_Choice);
			mFunctions.WriteSettingToRegistry(UI_SECTION, "ZipFile_CustomFolder", ZipFile_CustomFolder);
		}

		public void ReadUITiffFile()
		{
			TiffFile_Choice = ReadInteger("TiffFile_Choice");
			TiffFile_CustomFolder = mFunctions.ReadSettingFromRegistry(UI_SECTION, "TiffFile_CustomFolder", "");
		}

		public void SaveUITiffFile()
		{
			mFunctions.WriteSettingToRegistry(UI_SECTION, "TiffFile_Choice", TiffFile_Choice);
			mFunctions.WriteSettingToRegistry(UI_SECTION, "TiffFile_CustomFolder", TiffFile_CustomFolder);
		}

		protected int ReadInteger(string strFieldName)
		{
			string strValue = mFunctions.ReadSettingFromRegistry(UI_SECTION, strFieldName, "");
			if (Information.IsNumeric(strValue))
			{
				return Conversions.ToInteger(strValue);
			}
			return 0;
		}
	}
}
