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

        /// <summary>The titles of the outline (bookmarks), depth first.</summary>
        public static System.Collections.Generic.List<string> Bookmarks(string path)
        {
            var reader = new PdfReader(path);
            try
            {
                var titles = new System.Collections.Generic.List<string>();
                AddTitles(SimpleBookmark.GetBookmark(reader), titles);
                return titles;
            }
            finally { reader.Close(); }
        }

        private static void AddTitles(System.Collections.Generic.IList<System.util.INullValueDictionary<string, object>> bookmarks, System.Collections.Generic.List<string> titles)
        {
            if (bookmarks == null) return;
            foreach (var bookmark in bookmarks)
            {
                titles.Add((string)bookmark["Title"]);
                AddTitles(bookmark["Kids"] as System.Collections.Generic.IList<System.util.INullValueDictionary<string, object>>, titles);
            }
        }

        /// <summary>The names of the files embedded in the PDF (its EmbeddedFiles name tree), opened with the password if one is given.</summary>
        public static System.Collections.Generic.List<string> EmbeddedFiles(string path, string password = null)
        {
            var names = new System.Collections.Generic.List<string>();
            ForEachEmbedded(path, (name, spec) => names.Add(name), password);
            return names;
        }

        /// <summary>Writes the file embedded in the PDF under that name to target.</summary>
        public static void SaveEmbedded(string path, string name, string target)
        {
            ForEachEmbedded(path, (entryName, spec) =>
            {
                if (entryName == name)
                    System.IO.File.WriteAllBytes(target, PdfReader.GetStreamBytes((PrStream)PdfReader.GetPdfObject(spec.GetAsDict(new PdfName("EF")).Get(PdfName.F))));
            });
        }

        /// <summary>Visits each file specification of the PDF's EmbeddedFiles name tree with its file name.</summary>
        private static void ForEachEmbedded(string path, System.Action<string, PdfDictionary> visit, string password = null)
        {
            var reader = Open(path, password);
            try
            {
                PdfDictionary tree = reader.Catalog.GetAsDict(PdfName.Names)?.GetAsDict(PdfName.Embeddedfiles);
                if (tree == null) return;
                foreach (PdfObject entry in PdfNameTree.ReadTree(tree).Values)
                {
                    var spec = (PdfDictionary)PdfReader.GetPdfObject(entry);
                    visit((spec.GetAsString(PdfName.Uf) ?? spec.GetAsString(PdfName.F)).ToUnicodeString(), spec);
                }
            }
            finally { reader.Close(); }
        }

        /// <summary>True when the PDF can be opened only with a password (the open password given opens it).</summary>
        public static bool NeedsPassword(string path, string openPassword)
        {
            try { new PdfReader(path).Close(); return false; }
            catch (BadPasswordException)
            {
                new PdfReader(path, System.Text.Encoding.ASCII.GetBytes(openPassword)).Close();
                return true;
            }
        }

        /// <summary>The names of the signature fields whose signature covers the whole document and verifies.</summary>
        public static System.Collections.Generic.List<string> ValidSignatures(string path, string password)
        {
            var reader = new PdfReader(path, System.Text.Encoding.ASCII.GetBytes(password));
            try
            {
                AcroFields fields = reader.AcroFields;
                return new System.Collections.Generic.List<string>(fields.GetSignatureNames()).FindAll(name => fields.SignatureCoversWholeDocument(name) && fields.VerifySignature(name).Verify());
            }
            finally { reader.Close(); }
        }

        /// <summary>Writes a copy of the PDF that opens only with the password.</summary>
        public static void Lock(string path, string lockedPath, string password)
        {
            var reader = new PdfReader(path);
            try
            {
                using (var output = System.IO.File.Create(lockedPath))
                    PdfEncryptor.Encrypt(reader, output, Encoding.ASCII.GetBytes(password), Encoding.ASCII.GetBytes(password), PdfWriter.AllowPrinting, true);
            }
            finally { reader.Close(); }
        }

        /// <summary>Opens the PDF, with the password if one is given.</summary>
        private static PdfReader Open(string path, string password)
        {
            return password == null ? new PdfReader(path) : new PdfReader(path, System.Text.Encoding.ASCII.GetBytes(password));
        }

        public static string Text(string path, string password = null)
        {
            var reader = Open(path, password);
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
