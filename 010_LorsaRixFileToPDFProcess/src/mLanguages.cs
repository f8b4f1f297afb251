/*
 * Holds the converter's user-facing strings. Three update-check messages have fixed English text
 * with bracketed tokens that this module does not fill in. The four LANG_ fields start as null and
 * are set only by LoadLanguages, which reads them from mGenericLang's phrase table for a language
 * index.
 */
using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using LorsaRix.FileToPDFHelper;

namespace LorsaRix.FileToPDFProcess
{
	[StandardModule]
	internal sealed class mLanguages
	{
		public static string CONST_NO_INTERNET_CONNECTION_AVAILABLE = "No Internet Connection available!";

		public static string CONST_NO_NEW_VERSION_AVAILABLE = "No version newer than ([BUILD]) released yet!";

		public static string CONST_NEW_VERSION_AVAILABLE = "A new version of PDF Converter is available ([DATE])! Would you like to download and upgrade to this new version? [LF] NOTE: Shutdown Outlook before running the upgrade!";

		/// <summary>
		/// Because this is a constant, it is never loaded from the phrase table and stays in
		/// English.
		/// </summary>
		public const string LANG_PROGRESS_STATUS = "Progress Status";

		public static string LANG_DOCUMENT_GENERATED_SUCCESS;

		public static string LANG_PLEASE_WAIT_EMBEDDING;

		public static string LANG_PLEASE_WAIT_REQUEST_PROCESSING;

		public static string LANG_PLEASE_WAIT_MERGING;

		/// <summary>
		/// subReadPhrases must fill objPhrases before the key lookups. If a lookup throws, the
		/// fields after it keep their old values, and Erl shows which step was reached; for
		/// example, 50 means LANG_PLEASE_WAIT_REQUEST_PROCESSING failed.
		/// </summary>
		public static void LoadLanguages(int LangIndex = 1)
		{
			int errorLine = 10;
			try
			{
				ProjectData.ClearProjectError();
				errorLine = 20;
				mGenericLang.subReadPhrases(LangIndex);
				errorLine = 30;
				LANG_DOCUMENT_GENERATED_SUCCESS = mGenericLang.objPhrases["LANG_DOCUMENT_GENERATED_SUCCESS"].LangPhrase;
				errorLine = 40;
				LANG_PLEASE_WAIT_EMBEDDING = mGenericLang.objPhrases["LANG_PLEASE_WAIT_EMBEDDING"].LangPhrase;
				errorLine = 50;
				LANG_PLEASE_WAIT_REQUEST_PROCESSING = mGenericLang.objPhrases["LANG_PLEASE_WAIT_REQUEST_PROCESSING"].LangPhrase;
				errorLine = 60;
				LANG_PLEASE_WAIT_MERGING = mGenericLang.objPhrases["LANG_PLEASE_WAIT_MERGING"].LangPhrase;
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex, errorLine);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "mLanguages.LoadLanguages");
				ProjectData.ClearProjectError();
			}
		}
	}
}
