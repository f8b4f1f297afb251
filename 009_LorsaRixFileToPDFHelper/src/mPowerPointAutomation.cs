namespace LorsaRix.FileToPDFHelper
{
	static class mPowerPointAutomation
	{
	/// <summary>
	/// Late-bound automation object; null until PowerPoint is started.
	/// </summary>
	public static object objPowerPointApp = null;

	}
}
