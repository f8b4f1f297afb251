/*
 * Shared Redemption state: a late-bound session, a key constant, a loader created when the class
 * is initialised, a bitness flag, and the current Outlook user's name and email.
 */
namespace LorsaRix.FileToPDFHelper
{
	public partial class mRedemption
	{
		public static object objRdoSession = null;

        public const string REDEMPTIONKEY = "YOUR_REDEMPTION_KEY";

        public static cAMTLibLoader RedemptionLoaded = new cAMTLibLoader();
        public static bool Bit64App = false;

		public static string OutlookCurrentUserName;
		public static string OutlookCurrentUserEmail;

		public enum enOutlookCurrentUserInfo
		{
			UserName,
			Email
		}
	}
}
