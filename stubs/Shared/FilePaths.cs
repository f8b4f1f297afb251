// Shared by all stand-ins: file paths as the project's Windows-minded code hands them over.
using System.IO;

namespace Stubs.Shared
{
    internal static class FilePaths
    {
        /// <summary>
        /// The full path as Mono sees it. The project builds paths with "\"; with MONO_IOMAP=all Mono's file
        /// calls map them, but path arithmetic (parents, comparisons) needs them as "/" first.
        /// </summary>
        public static string Normalize(string path)
        {
            if (path == null)
                return null;
            if (Path.DirectorySeparatorChar == '/')
                path = path.Replace('\\', '/');
            return Path.GetFullPath(path);
        }
    }
}
