using System;
using System.Globalization;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.FileToPDFHelper
{
	public partial class mGenericLang
	{
		/// <summary>
		/// The languages of the phrase table by their English names, as GetLangIndex knows them.
		/// </summary>
		private static readonly string[] arrLanguages = { "ENGLISH", "CHINESE", "DANISH", "DUTCH", "FINNISH", "FRENCH", "GERMAN", "GREEK", "ITALIAN", "JAPANESE", "KOREAN", "MALAY", "PORTUGUESE", "SPANISH", "SWEDISH", "TURKISH" };

		/// <summary>
		/// The phrase-table index of the system's interface language (its neutral culture's English
		/// name, as "German" for de-AT); 1 (English) for a language the table does not have, or none.
		/// </summary>
		public static int GetLocalLang()
		{
			int intLocalLang = 1;
			try
			{
				// "de-AT" goes up to "de" (German), "zh-CN" to "zh-Hans" (Chinese (Simplified)).
				CultureInfo objCulture = CultureInfo.InstalledUICulture;
				while (!objCulture.IsNeutralCulture && !objCulture.Equals(CultureInfo.InvariantCulture))
				{
					objCulture = objCulture.Parent;
				}
				string strLanguage = objCulture.EnglishName.Split('(')[0].Trim();
				// Only a name GetLangIndex knows is passed on, so it never comes back here.
				if (Array.IndexOf(arrLanguages, Strings.UCase(strLanguage)) >= 0)
				{
					intLocalLang = GetLangIndex(strLanguage);
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "mGenericLang.GetLocalLang");
				ProjectData.ClearProjectError();
			}
			return intLocalLang;
		}
	}
}
