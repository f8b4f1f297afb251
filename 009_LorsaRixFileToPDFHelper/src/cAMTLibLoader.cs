namespace LorsaRix.FileToPDFHelper
{
	/// <summary>
	/// Loader of the Redemption library for mRedemption. Redemption's classes are reached by their
	/// ProgIds (Redemption.RDOSession), so making the loader is all the loading there is.
	/// </summary>
	public class cAMTLibLoader
	{
	}
}
