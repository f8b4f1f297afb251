/*
 * Small path and conversion helpers for the licensing code; apart from PathSlash, they forward to
 * Common.FileUtil and Common.ConvertUtil.
 */
using System;
using System.IO;

namespace LorsaRix.Licensing
{
    internal static class Util
    {
        /// <summary>
        /// Returns the application base directory, not the process working directory, ending with a
        /// separator.
        /// </summary>
        public static string GetCurrentDirectory()
        {
            return PathSlash(AppDomain.CurrentDomain.BaseDirectory);
        }

        public static string PathSlash(string path)
        {
            string slash = Convert.ToString(Path.DirectorySeparatorChar);

            // Empty input stays empty rather than becoming a bare separator. On Windows, C:\App
            // becomes C:\App\, and C:\App\ is returned unchanged.
            if (path.Length == 0) return path;

            if (path.EndsWith(slash)) return path;

            return path + slash;
        }

        public static bool Writable(string path)
        {
            return Common.FileUtil.Writable(path);
        }

        public static DateTime cDate(object value)
        {
            return Common.ConvertUtil.cDate(value);
        }

        public static int ToInt32(object value)
        {
            return Common.ConvertUtil.cInt(value);
        }

        public static string ExtractPath(string fullPath)
        {
            return Common.FileUtil.ExtractPath(fullPath);
        }
    }
}
