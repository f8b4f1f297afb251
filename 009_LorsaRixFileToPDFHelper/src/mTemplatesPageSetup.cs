namespace LorsaRix.FileToPDFHelper
{
	/// <summary>
	/// The page setup of the settings: the paper is kept as a Word paper code (mGlobal.GetWordPaperSize).
	/// </summary>
	public partial class mTemplatesPageSetup
	{
		/// <summary>
		/// The name the settings' paper list shows for a paper code; "" for none.
		/// </summary>
		public static string GetPaperSizeNameFromIndex(int intPaperSize)
		{
			switch (intPaperSize)
			{
				case 2: return "Letter";
				case 23: return "Tabloid";
				case 19: return "Ledger";
				case 4: return "Legal";
				case 5: return "Executive";
				case 6: return "A3";
				case 7: return "A4";
				case 9: return "A5";
				case 10: return "B4";
				case 11: return "B5";
				case 20: return "Note";
				case 1: return "11x17";
				default: return "";
			}
		}
	}
}
