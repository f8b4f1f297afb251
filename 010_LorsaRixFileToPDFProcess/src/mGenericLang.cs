/*
 * Chooses the program's interface language and loads its translated phrases.
 * InitializeLanguagePhrases reads an applied-language name from the registry and maps it to a
 * numeric index with GetLangIndex. If the name is unknown, GetLangIndex falls back to the
 * installed Windows UI culture through GetLocalLang. The index is stored in intLangIndex and
 * passed to mLanguages.LoadLanguages. subReadPhrases parses a tab-separated "LANG" resource and
 * fills the shared objPhrases dictionary from the column that is asked for. Each step catches its
 * own failures, so startup continues with whatever was loaded.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Runtime.InteropServices;

using static LorsaRix.FileToPDFHelper.mFunctions;
using static LorsaRix.FileToPDFHelper.mErrorHandling;

namespace LorsaRix.FileToPDFProcess
{
    [StandardModule]
	public static class mGenericLang
	{
		/// <summary>
		/// Maps a phrase constant (the first field of a resource line) to its cPhrase.
		/// subReadPhrases fills it, and a duplicate constant keeps its first entry because the
		/// second Add throws and the exception is swallowed.
		/// </summary>
		public static System.Collections.Generic.Dictionary<string, cPhrase> objPhrases = new System.Collections.Generic.Dictionary<string, cPhrase>();
        private static string strPreviousLanguage;
		private static string strLanguage;
		public const int LOCALE_USER_DEFAULT = 1024;
        public const int LOCALE_SENGLANGUAGE = 4097;
        public const long LOCALE_ILANGUAGE = 1L;
        public const long LOCALE_IDEFAULTLANGUAGE = 9L;

        [DllImport("kernel32", EntryPoint = "GetLocaleInfoA", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
		public static extern int GetLocaleInfo(int Locale, int LCType, [MarshalAs(UnmanagedType.VBByRefStr)] ref string lpLCData, int cchData);

        [DllImport("kernel32", EntryPoint = "GetSystemDefaultLCID", ExactSpelling = true, CharSet = CharSet.Ansi, SetLastError = true)]
		public static extern int GetSystemDefaultLCID();
		/// <summary>
		/// Holds the index chosen by InitializeLanguagePhrases; if GetLangIndex throws, it keeps
		/// its previous value, which is 0 before the first assignment.
		/// </summary>
		public static int intLangIndex;
		/// <summary>
		/// Runs three independent steps, each in its own try, so a failure in one still lets the
		/// later ones run.
		/// </summary>
		public static void InitializeLanguagePhrases()
		{
            string strApplied = null;
            try
            {
                // If the registry read fails, strApplied stays null, and GetLangIndex then
                // resolves the language from the system UI culture instead.
                strApplied = ReadSettingFromRegistry("", "AppliedLanguage", "");
            }
            catch (Exception)
            {
            }
            try
            {
                intLangIndex = GetLangIndex(strApplied);
            }
            catch (Exception)
            {
            }
            try
            {
                mLanguages.LoadLanguages(intLangIndex);
            }
            catch (Exception)
            {
            }
            // Resets the VB Err object so no error state is left behind after this routine.
            Information.Err().Clear();
        }
		/// <summary>
		/// Matches without regard to case, for example "german" becomes "GERMAN" and gives 7. The
		/// indices 1 to 16 match the ones GetLocalLang returns, and any other name defers to
		/// GetLocalLang.
		/// </summary>
		public static int GetLangIndex(string strLang)
		{
            int result;
            switch (Strings.UCase(strLang))
            {
                case "ENGLISH":
                    result = 1;
                    break;

                case "CHINESE":
                    result = 2;
                    break;

                case "DANISH":
                    result = 3;
                    break;

                case "DUTCH":
                    result = 4;
                    break;

                case "FINNISH":
                    result = 5;
                    break;

                case "FRENCH":
                    result = 6;
                    break;

                case "GERMAN":
                    result = 7;
                    break;

                case "GREEK":
                    result = 8;
                    break;

                case "ITALIAN":
                    result = 9;
                    break;

                case "JAPANESE":
                    result = 10;
                    break;

                case "KOREAN":
                    result = 11;
                    break;

                case "MALAY":
                    result = 12;
                    break;

                case "PORTUGUESE":
                    result = 13;
                    break;

                case "SPANISH":
                    result = 14;
                    break;

                case "SWEDISH":
                    result = 15;
                    break;

                case "TURKISH":
                    result = 16;
                    break;

                default:
                    result = GetLocalLang();
                    break;
            }
            return result;
		}
		/// <summary>
		/// intCol is converted with Conversions.ToInteger, so both 3 and "3" select the fourth
		/// tab-separated field of each line.
		/// </summary>
		public static void subReadPhrases(object intCol)
		{
            try
            {
                string strText = mResources.ExtractResourceTextContent("LANG");
                // Removes a leading character with code 63 ('?') so that the first line's constant
                // is read without it.
                if (Strings.Asc(Strings.Left(strText, 1)) == 63)
                {
                    strText = Strings.Mid(strText, 2);
                }
                string[] arrLines = Strings.Split(strText, "\r\n", -1, CompareMethod.Binary);
                // Stops one short of the last split element, which skips the empty text after a
                // trailing CRLF. For example, "A\tB\r\nC\tD\r\n" splits into three elements with
                // UBound 2, so only indices 0 and 1 are read.
                int intLast = checked(Information.UBound(arrLines, 1) - 1);
                string strPhrase = null;
                for (int i = 0; i <= intLast; i++)
                {
                    string[] arrFields = Strings.Split(arrLines[i], "\t", -1, CompareMethod.Binary);
                    try
                    {
                        strPhrase = arrFields[Conversions.ToInteger(intCol)];
                    }
                    catch (Exception)
                    {
                    }
                    cPhrase objPhrase = new cPhrase();
                    try
                    {
                        // If the chosen column is empty, the phrase falls back to column 1, so an
                        // untranslated entry shows the text from that column.
                        if (Operators.CompareString(strPhrase, "", false) == 0)
                        {
                            strPhrase = arrFields[1];
                        }
                    }
                    catch (Exception)
                    {
                    }
                    objPhrase.LangConstant = arrFields[0];
                    // Doubles every ampersand so that text shown on controls which treat & as a
                    // mnemonic prefix displays it literally. For example, "Save & Close" becomes
                    // "Save && Close".
                    objPhrase.LangPhrase = Strings.Replace(strPhrase, "&", "&&", 1, -1, CompareMethod.Binary);
                    try
                    {
                        objPhrases.Add(objPhrase.LangConstant, objPhrase);
                    }
                    catch (Exception)
                    {
                    }
                }
                Information.Err().Clear();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                // Failures outside the per-line try blocks, such as extracting the resource, are
                // reported under this routine's name. Phrases added before the failure remain in
                // objPhrases.
                subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "subReadPhrases");
                ProjectData.ClearProjectError();
            }
		}
		/// <summary>
		/// Maps the LCID of the installed UI culture to the same indices as GetLangIndex, grouping
		/// regional variants together. For example, LCID 2055 falls in the group that returns 7, as
		/// "GERMAN" does in GetLangIndex.
		/// </summary>
		public static int GetLocalLang()
		{
			int result = 0;
            try
            {
                switch (CultureInfo.InstalledUICulture.LCID)
                {
                    case 3076:
                    case 5124:
                    case 2052:
                    case 4100:
                    case 1028:
                        result = 2;
                        break;

                    case 1030:
                        result = 3;
                        break;

                    case 1043:
                    case 2067:
                        result = 4;
                        break;

                    case 1035:
                        result = 5;
                        break;

                    case 1036:
                    case 2060:
                    case 3084:
                    case 5132:
                    case 4108:
                        result = 6;
                        break;

                    case 1031:
                    case 2055:
                    case 3079:
                    case 5127:
                    case 4103:
                        result = 7;
                        break;

                    case 1032:
                        result = 8;
                        break;

                    case 1040:
                    case 2064:
                        result = 9;
                        break;

                    case 1041:
                        result = 10;
                        break;

                    case 1042:
                        result = 11;
                        break;

                    case 1086:
                    case 2110:
                        result = 12;
                        break;

                    case 1046:
                    case 2070:
                        result = 13;
                        break;

                    case 3082:
                    case 1034:
                    case 11274:
                    case 16394:
                    case 13322:
                    case 9226:
                    case 5130:
                    case 7178:
                    case 12298:
                    case 4106:
                    case 18442:
                    case 2058:
                    case 19466:
                    case 6154:
                    case 10250:
                    case 20490:
                    case 15370:
                    case 17418:
                    case 14346:
                    case 8202:
                        result = 14;
                        break;

                    case 1053:
                    case 2077:
                        result = 15;
                        break;

                    case 1055:
                        result = 16;
                        break;

                    // Any culture that is not listed is treated as index 1, the same index that
                    // "ENGLISH" gives.
                    default:
                        result = 1;
                        break;
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                subGlobalErrorHandler(Information.Err().Description, (long)Information.Err().Number, Information.Erl(), "GetLocalLang");
                ProjectData.ClearProjectError();
            }
            // If reading the culture throws, the error is reported and 0 is returned, which is
            // outside the 1 to 16 range produced by the switch.
            return result;
		}
	}
}
