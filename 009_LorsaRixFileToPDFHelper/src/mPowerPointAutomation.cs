/*
 * Holds one shared late-bound PowerPoint application object, null until set.
 */
namespace LorsaRix.FileToPDFHelper
{
	public partial class mPowerPointAutomation
	{
	public static object objPowerPointApp = null;

	}
}
