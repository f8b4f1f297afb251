using System.Drawing;
using System.IO;
using System.Reflection;

namespace LorsaRix.FileToPDFProcess.My.Resources
{
    /// <summary>
    /// The pictures of My.Resources that the forms show. No art is shipped with the program, so
    /// each one is empty (null): the buttons and pictures show no image.
    /// </summary>
    internal static class Resources
    {
        internal static Bitmap blank => null;

        internal static Bitmap folder_add => null;

        internal static Bitmap folder_explore => null;

        internal static Bitmap folder_home => null;

        internal static Bitmap folder_star => null;

        internal static Bitmap mail_attach_3 => null;
    }

    /// <summary>
    /// The language table that mGenericLang.subReadPhrases reads: one CRLF-ended line per phrase,
    /// the key and then the 16 languages of GetLangIndex, separated by tabs. Only English is
    /// filled in; an empty cell falls back to the English column.
    /// </summary>
    internal static class LANG
    {
        internal static string DEO2
        {
            get
            {
                using (Stream objStream = Assembly.GetExecutingAssembly().GetManifestResourceStream("LorsaRix.FileToPDFProcess.My.Resources.LANG.DEO2"))
                using (StreamReader objReader = new StreamReader(objStream))
                {
                    return objReader.ReadToEnd();
                }
            }
        }
    }
}
