using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Win32;

namespace LorsaRix.FileToPDFHelper
{
	/// <summary>
	/// Settings in the registry, under HKEY_CURRENT_USER\Software\LorsaRix\FPW (APP_CODE), where the
	/// Explorer extension (006) and the automation service (008) read them too.
	/// </summary>
	public partial class mFunctions
	{
		/// <summary>
		/// An empty section reads the product's own key. A missing value, or one stored as "", gives
		/// byDefaultVal. 006's reader does the reading.
		/// </summary>
		public static string ReadSettingFromRegistry(string strSection, string strFieldName, string byDefaultVal = "")
		{
			return FileToPDFExtension.mRegistry.ReadSettingFromRegistry(strSection, strFieldName, byDefaultVal);
		}

		/// <summary>
		/// Every value is stored as text, so ReadSettingFromRegistry gives back what was written; an
		/// unset value (null) is stored as "".
		/// </summary>
		public static void WriteSettingToRegistry(string strSection, string strFieldName, object objValue)
		{
			try
			{
				string strKeyPath = "Software\\LorsaRix\\" + mGlobal.APP_CODE;
				if (Operators.CompareString(strSection, "", false) != 0)
				{
					strKeyPath = strKeyPath + "\\" + strSection;
				}
				using (RegistryKey objKey = Registry.CurrentUser.CreateSubKey(strKeyPath))
				{
					objKey.SetValue(strFieldName, Conversions.ToString(objValue) + "");
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "mFunctions.WriteSettingToRegistry");
				ProjectData.ClearProjectError();
			}
		}
	}
}
