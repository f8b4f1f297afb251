namespace LorsaRix.FileToPDFHelper
{
	/// <summary>
	/// One row of the phrase table (LangConstant, LangPhrase): 005's row under this library's name.
	/// </summary>
	public class cPhrase : PeldeNor.EmailToPDFHelper.cPhrase
	{
	}
}
