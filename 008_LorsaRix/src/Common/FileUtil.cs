using System;
using System.IO;

namespace LorsaRix.Common
{
    public static class FileUtil
    {
        /// <summary>
        /// True when a file can be created in the folder: a probe file is written and deleted again.
        /// A missing folder or a denied write gives false.
        /// </summary>
        public static bool Writable(string path)
        {
            try
            {
                string strProbe = Path.Combine(path, Guid.NewGuid().ToString("N") + ".tmp");
                using (File.Create(strProbe)) { }
                File.Delete(strProbe);
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>
        /// The folder part of a full file path, ending in a separator: "C:\App\a.lic" gives "C:\App\".
        /// A name without a folder gives "".
        /// </summary>
        public static string ExtractPath(string fullPath)
        {
            int intPos = fullPath.LastIndexOfAny(new[] { '\\', '/' });
            return intPos < 0 ? "" : fullPath.Substring(0, intPos + 1);
        }
    }
}
