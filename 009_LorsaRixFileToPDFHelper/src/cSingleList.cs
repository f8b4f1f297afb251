namespace LorsaRix.FileToPDFHelper
{
	/// <summary>
	/// A list of unique strings (key and value the same trimmed text): the automation service's
	/// list (008) with FromString, ToStringValues, FromListBox and ToListBox, under this library's name.
	/// </summary>
	public class cSingleList : LorsaRix.FileToPDFAutomation.cSingleList
	{
	}
}
