/*
 * Gives the licensing code the application's base directory with a trailing separator, and passes
 * other file and conversion calls on to the shared LorsaRix.Common helpers.
 */
using System;





namespace LorsaRix.Licensing {
	static class Util {
		public static string GetCurrentDirectory() {
			return PathSlash(AppDomain.CurrentDomain.BaseDirectory);
		}

		public static string PathSlash(string path) {
			string encoded = Convert.ToString(System.IO.Path.DirectorySeparatorChar);
			// An empty path comes back unchanged, so no lone separator is made; otherwise "C:\app"
			// becomes "C:\app\" on Windows, and a path that already ends with one stays as it is.
			if (path.Length == 0)
				return path;
			if (path.EndsWith(encoded)) {
				return path;
			} else
				return path + encoded;
		}

		public static bool Writable(string path) {
			return LorsaRix.Common.FileUtil.Writable(path);
		}

		public static DateTime cDate(object value) {
			return LorsaRix.Common.ConvertUtil.cDate(value);
		}

		public static int cInt(object value) {
			return LorsaRix.Common.ConvertUtil.cInt(value);
		}

		public static string ExtractPath(string fullPath) {
			return LorsaRix.Common.FileUtil.ExtractPath(fullPath);
		}
	}

}
