/*
 * Version strings drawn from the application's assembly version, plus a random integer from the VB
 * random generator.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;

namespace LorsaRix.FileToPDFHelper
{
	public partial class mFunctions
	{
		public static object GetRandom(long Lowerbound, long Upperbound)
		{
			VBMath.Randomize();
			// Rnd is in [0,1), so Int floors into Lowerbound through Upperbound minus one: with 1
			// and 10 the results run from 1 to 9. Randomize reseeds from the timer on every call.
			object argSource = Conversion.Int((Upperbound - Lowerbound) * VBMath.Rnd() + Lowerbound);
			return argSource;
		}

		public static long fileVersionLong()
		{
			long argSource = Conversions.ToLong(Strings.Replace(fncAppVersion(), ".", "", 1, -1, CompareMethod.Binary));
			return argSource;
		}

		public static string fncAppVersion()
		{
			string returnvalue = My.MyProject.Application.Info.Version.ToString();
			if (returnvalue == null)
			{
				returnvalue = "";
			}
			string argSource = returnvalue;
			return argSource;
		}

		public static string fileVersion()
		{
			string argSource = "Version " + My.MyProject.Application.Info.Version.ToString();
			return argSource;
		}
	}
}
