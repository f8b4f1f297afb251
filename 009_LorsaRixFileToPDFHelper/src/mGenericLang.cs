/*
 * Language selection support: a shared phrase dictionary, Win32 imports for locale lookup, and a
 * mapping from an English language name to a numeric language index. GetLangIndex uses a fixed
 * table of sixteen names and falls back to GetLocalLang for anything else, so an unrecognised name
 * yields whatever index that method returns. intLangIndex holds an index for shared use, and
 * nothing in this class assigns it.
 */
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using Microsoft.VisualBasic;

namespace LorsaRix.FileToPDFHelper
{
	public partial class mGenericLang
	{
		/// <summary>
		/// Phrases keyed by string, shared by the whole process. It starts empty, and nothing in
		/// this class adds entries.
		/// </summary>
		public static Dictionary<string, cPhrase> objPhrases = new Dictionary<string, cPhrase>();
		private static string strPreviousLanguage;
		private static string strLanguage;

		/// <summary>
		/// ANSI GetLocaleInfo. The caller passes a string already sized to hold cchData characters,
		/// which VBByRefStr marshals as a writable buffer and copies back. The return value is the
		/// count written, or 0 on failure.
		/// </summary>
		[DllImport("kernel32", EntryPoint = "GetLocaleInfoA", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
		public static extern int GetLocaleInfo(int Locale, int LCType, [MarshalAs(UnmanagedType.VBByRefStr)] ref string lpLCData, int cchData);
		/// <summary>
		/// Win32 values for the call above: the user-default locale and the LCTYPE for the
		/// language's English name.
		/// </summary>
		public const int LOCALE_USER_DEFAULT = 0x400;
		public const int LOCALE_SENGLANGUAGE = 0x1001;
		public const long LOCALE_ILANGUAGE = 1;
		public const long LOCALE_IDEFAULTLANGUAGE = 9;
		[DllImport("kernel32.dll", EntryPoint = "GetSystemDefaultLCID", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
		public static extern int GetSystemDefaultLCID();
		
		public static int intLangIndex;
		/// <summary>
		/// Matching ignores case because the input is upper-cased first, so "german" and "German"
		/// both give 7. The indices run from 1 to 16: English is 1, and the rest follow the
		/// alphabetical order of their English names, from Chinese at 2 through Turkish at 16.
		/// </summary>
		public static int GetLangIndex(string strLang)
		{
            int GetLangIndexRet = 0;
            int intlangIndex = default;
            switch (Strings.UCase(strLang))
            {
                case "ENGLISH":
                {
                    intlangIndex = 1;
                    break;
                }
                case "SPANISH":
                {
                    intlangIndex = 14;
                    break;
                }
                case "DUTCH":
                {
                    intlangIndex = 4;
                    break;
                }
                case "FRENCH":
                {
                    intlangIndex = 6;
                    break;
                }
                case "GERMAN":
                {
                    intlangIndex = 7;
                    break;
                }
                case "ITALIAN":
                {
                    intlangIndex = 9;
                    break;
                }
                case "CHINESE":
                {
                    intlangIndex = 2;
                    break;
                }
                case "TURKISH":
                {
                    intlangIndex = 16;
                    break;
                }
                case "DANISH":
                {
                    intlangIndex = 3;
                    break;
                }
                case "GREEK":
                {
                    intlangIndex = 8;
                    break;
                }
                case "KOREAN":
                {
                    intlangIndex = 11;
                    break;
                }
                case "JAPANESE":
                {
                    intlangIndex = 10;
                    break;
                }
                case "MALAY":
                {
                    intlangIndex = 12;
                    break;
                }
                case "PORTUGUESE":
                {
                    intlangIndex = 13;
                    break;
                }
                case "SWEDISH":
                {
                    intlangIndex = 15;
                    break;
                }
                case "FINNISH":
                {
                    intlangIndex = 5;
                    break;
                }
                default:
                {
                    // Any other name, including an empty one, takes the index from GetLocalLang.
                    intlangIndex = GetLocalLang();
                    break;
                }
            }
            GetLangIndexRet = intlangIndex;
            return GetLangIndexRet; 
        }
	}
}
