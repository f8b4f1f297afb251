/*
 * Shared late-bound Outlook objects, null until assigned, and a message-class string constant.
 */
namespace LorsaRix.FileToPDFHelper
{
	public partial class mOutlookCode
	{
		public static object oua;
		public static object ounCurrNameSpace;
		public const string RECURRINGINST = "IPM.OLE.CLASS.{00061055-0000-0000-C000-000000000046}";
	}
}
