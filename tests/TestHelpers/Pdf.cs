using System.Text;
using System.Text.RegularExpressions;
using iTextSharp.text.pdf;

namespace TestHelpers
{
    /// <summary>
    /// Reads a PDF's pages and text. The text is taken from the strings that the pages' content
    /// streams show (Tj, TJ, ' and "), which is what the programs write with standard fonts.
    /// </summary>
    public static class Pdf
    {
        private static readonly Regex ShownString = new Regex(@"\((?<s>(?:\\.|[^\\)])*)\)", RegexOptions.Singleline);

        public static int PageCount(string path)
        {
            var reader = new PdfReader(path);
            try { return reader.NumberOfPages; }
            finally { reader.Close(); }
        }

        public static string Text(string path)
        {
            var reader = new PdfReader(path);
            try
            {
                var text = new StringBuilder();
                for (int page = 1; page <= reader.NumberOfPages; page++)
                {
                    string content = Encoding.GetEncoding(1252).GetString(reader.GetPageContent(page));
                    foreach (Match m in ShownString.Matches(content)) text.Append(Unescape(m.Groups["s"].Value));
                    text.Append('\n');
                }
                return text.ToString();
            }
            finally { reader.Close(); }
        }

        private static string Unescape(string s)
        {
            return Regex.Replace(s, @"\\([0-7]{1,3}|.)", m =>
            {
                string e = m.Groups[1].Value;
                if (char.IsDigit(e[0])) return ((char)System.Convert.ToInt32(e, 8)).ToString();
                switch (e) { case "n": return "\n"; case "r": return "\r"; case "t": return "\t"; default: return e; }
            });
        }
    }
}
