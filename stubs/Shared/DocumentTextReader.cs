// Shared by the stand-ins for the Office programs (Word, Excel, and later GemBox and PowerPoint):
// reads the plain text of a document file. Nothing is rendered; only the words are kept.
using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;
using System.Xml.Linq;

namespace Stubs.Shared
{
    /// <summary>One named piece of a document's text: a worksheet of a workbook, a slide, or the whole document.</summary>
    internal sealed class TextPart
    {
        public TextPart(string name, string text)
        {
            Name = name;
            Text = text;
        }

        public string Name { get; }
        public string Text { get; }
    }

    internal static class DocumentTextReader
    {
        /// <summary>
        /// Text of the file in parts: one per worksheet (.xlsx), one per slide (.pptx), otherwise one part.
        /// The type comes from the extension; .doc and unknown extensions are recognised by their content.
        /// Throws NotSupportedException for binary formats it cannot read (.doc/.xls/.ppt of Office 97-2003).
        /// </summary>
        public static IList<TextPart> ReadParts(string path)
        {
            string name = Path.GetFileNameWithoutExtension(path);
            switch (Path.GetExtension(path).ToLowerInvariant())
            {
                case ".xlsx":
                case ".xlsm":
                    return ReadXlsx(path);
                case ".pptx":
                    return ReadPptx(path);
                case ".docx":
                case ".docm":
                    return new[] { new TextPart(name, ReadDocx(path)) };
                default:
                    return new[] { new TextPart(name, ReadText(path)) };
            }
        }

        /// <summary>All the text of the file; parts are separated by a blank line.</summary>
        public static string ReadText(string path)
        {
            string ext = Path.GetExtension(path).ToLowerInvariant();
            switch (ext)
            {
                case ".xlsx":
                case ".xlsm":
                case ".pptx":
                case ".docx":
                case ".docm":
                    return string.Join(Environment.NewLine + Environment.NewLine, ReadParts(path).Select(p => p.Text));
            }

            byte[] bytes = File.ReadAllBytes(path);
            string text = DecodeText(bytes);
            switch (ext)
            {
                case ".txt":
                case ".csv":
                case ".xml":
                    return text;
                case ".htm":
                case ".html":
                    return HtmlToText(text);
                case ".rtf":
                    return RtfToText(text);
                case ".mht":
                case ".mhtml":
                    // Outlook's "Save as HTML" may be given a .mhtml name; then the file is plain HTML.
                    return LooksLikeHtml(text) ? HtmlToText(text) : MhtToText(bytes);
                default:
                    return SniffedText(bytes, text);
            }
        }

        /// <summary>A .doc (or a file of an unknown type) read by what it holds: RTF, HTML, MIME or plain text.</summary>
        private static string SniffedText(byte[] bytes, string text)
        {
            if (bytes.Length >= 4 && bytes[0] == 0xD0 && bytes[1] == 0xCF && bytes[2] == 0x11 && bytes[3] == 0xE0)
                throw new NotSupportedException("Binary Office 97-2003 documents are not read by this stand-in.");
            if (bytes.Take(4096).Contains((byte)0))
                throw new NotSupportedException("The file is not a text document.");
            string start = text.TrimStart();
            if (start.StartsWith("{\\rtf", StringComparison.Ordinal))
                return RtfToText(text);
            if (LooksLikeHtml(text))
                return HtmlToText(text);
            if (start.StartsWith("MIME-Version:", StringComparison.OrdinalIgnoreCase))
                return MhtToText(bytes);
            return text;
        }

        private static bool LooksLikeHtml(string text)
        {
            string start = text.TrimStart().ToLowerInvariant();
            return start.StartsWith("<!doctype html") || start.StartsWith("<html") || start.StartsWith("<head") || start.StartsWith("<body");
        }

        /// <summary>UTF-8 (with or without a byte-order mark), UTF-16 with a mark, otherwise Windows-1252.</summary>
        public static string DecodeText(byte[] bytes)
        {
            if (bytes.Length >= 2 && ((bytes[0] == 0xFF && bytes[1] == 0xFE) || (bytes[0] == 0xFE && bytes[1] == 0xFF)))
                return new StreamReader(new MemoryStream(bytes), true).ReadToEnd();
            try
            {
                string text = new UTF8Encoding(false, true).GetString(bytes);
                return text.Length > 0 && text[0] == '\uFEFF' ? text.Substring(1) : text;
            }
            catch (DecoderFallbackException)
            {
                return Encoding.GetEncoding(1252).GetString(bytes);
            }
        }

        /// <summary>
        /// Visible text of an HTML page: head, scripts and styles dropped, block ends made line breaks,
        /// table cells separated by tabs, tags removed and entities decoded.
        /// </summary>
        public static string HtmlToText(string html)
        {
            if (string.IsNullOrEmpty(html))
                return "";
            const RegexOptions opts = RegexOptions.IgnoreCase | RegexOptions.Singleline;
            string s = Regex.Replace(html, @"<!--.*?-->", "", opts);
            s = Regex.Replace(s, @"<(head|script|style|title)\b.*?</\1\s*>", "", opts);
            s = Regex.Replace(s, @"[\r\n\t ]+", " ");
            s = Regex.Replace(s, @"<br\b[^>]*>", "\n", opts);
            s = Regex.Replace(s, @"</?(p|div|tr|li|ul|ol|table|h[1-6]|blockquote|pre|hr)\b[^>]*>", "\n", opts);
            s = Regex.Replace(s, @"</t[dh]\s*>", "\t", opts);
            s = Regex.Replace(s, @"<[^>]*>", "");
            s = WebUtility.HtmlDecode(s).Replace('\u00A0', ' ');
            var lines = s.Split('\n').Select(l => l.Trim(' ', '\t'));
            s = string.Join("\n", lines);
            s = Regex.Replace(s, @"\n{3,}", "\n\n");
            return s.Trim('\n').Replace("\n", Environment.NewLine);
        }

        /// <summary>Text of an RTF document, through RtfPipe's HTML conversion.</summary>
        public static string RtfToText(string rtf)
        {
            if (string.IsNullOrEmpty(rtf))
                return "";
            return HtmlToText(RtfPipe.Rtf.ToHtml(new RtfPipe.RtfSource(new StringReader(rtf)), null));
        }

        /// <summary>Text of a MIME web archive: its HTML part, else its plain-text part.</summary>
        private static string MhtToText(byte[] bytes)
        {
            var message = MsgReader.Mime.Message.Load(new MemoryStream(bytes));
            if (message.HtmlBody != null)
                return HtmlToText(message.HtmlBody.GetBodyAsText());
            if (message.TextBody != null)
                return message.TextBody.GetBodyAsText();
            return "";
        }

        // --- Office Open XML: the parts are zip entries holding XML; elements are matched by local name. ---

        private static XDocument LoadEntry(ZipArchive zip, string entryName)
        {
            ZipArchiveEntry entry = zip.GetEntry(entryName);
            if (entry == null)
                return null;
            using (Stream stream = entry.Open())
                return XDocument.Load(stream);
        }

        private static IEnumerable<XElement> Named(XContainer node, string localName)
        {
            return node.Descendants().Where(e => e.Name.LocalName == localName);
        }

        /// <summary>Paragraphs of a text body; within one, runs are joined and tabs and breaks kept.</summary>
        private static string ParagraphsText(XContainer body, string paragraph)
        {
            var lines = new List<string>();
            foreach (XElement p in Named(body, paragraph))
            {
                var line = new StringBuilder();
                foreach (XElement e in p.Descendants())
                {
                    switch (e.Name.LocalName)
                    {
                        case "t": line.Append(e.Value); break;
                        case "tab": line.Append('\t'); break;
                        case "br":
                        case "cr": line.Append(Environment.NewLine); break;
                    }
                }
                lines.Add(line.ToString());
            }
            return string.Join(Environment.NewLine, lines);
        }

        private static string ReadDocx(string path)
        {
            using (ZipArchive zip = ZipFile.OpenRead(path))
            {
                XDocument doc = LoadEntry(zip, "word/document.xml");
                if (doc == null)
                    throw new NotSupportedException("The file is not a Word document.");
                return ParagraphsText(doc, "p");
            }
        }

        private static IList<TextPart> ReadPptx(string path)
        {
            using (ZipArchive zip = ZipFile.OpenRead(path))
            {
                var slides = zip.Entries
                    .Select(e => Regex.Match(e.FullName, @"^ppt/slides/slide(\d+)\.xml$"))
                    .Where(m => m.Success)
                    .OrderBy(m => int.Parse(m.Groups[1].Value));
                return slides.Select(m => new TextPart("Slide " + m.Groups[1].Value, ParagraphsText(LoadEntry(zip, m.Value), "p"))).ToList();
            }
        }

        /// <summary>One part per worksheet, in workbook order: one line per row, cells separated by tabs.</summary>
        private static IList<TextPart> ReadXlsx(string path)
        {
            using (ZipArchive zip = ZipFile.OpenRead(path))
            {
                XDocument workbook = LoadEntry(zip, "xl/workbook.xml");
                if (workbook == null)
                    throw new NotSupportedException("The file is not an Excel workbook.");

                var targets = new Dictionary<string, string>();
                XDocument rels = LoadEntry(zip, "xl/_rels/workbook.xml.rels");
                if (rels != null)
                {
                    foreach (XElement rel in Named(rels, "Relationship"))
                    {
                        string target = (string)rel.Attribute("Target") ?? "";
                        targets[(string)rel.Attribute("Id") ?? ""] = target.StartsWith("/") ? target.TrimStart('/') : "xl/" + target;
                    }
                }

                var shared = new List<string>();
                XDocument sst = LoadEntry(zip, "xl/sharedStrings.xml");
                if (sst != null)
                    shared.AddRange(Named(sst, "si").Select(si => string.Concat(Named(si, "t").Select(t => t.Value))));

                var parts = new List<TextPart>();
                foreach (XElement sheet in Named(workbook, "sheet"))
                {
                    string id = sheet.Attributes().FirstOrDefault(a => a.Name.LocalName == "id")?.Value ?? "";
                    XDocument data = targets.TryGetValue(id, out string entry) ? LoadEntry(zip, entry) : null;
                    var rows = new List<string>();
                    if (data != null)
                    {
                        foreach (XElement row in Named(data, "row"))
                            rows.Add(string.Join("\t", row.Elements().Where(c => c.Name.LocalName == "c").Select(c => CellText(c, shared))));
                    }
                    parts.Add(new TextPart((string)sheet.Attribute("name") ?? "Sheet", string.Join(Environment.NewLine, rows)));
                }
                return parts;
            }
        }

        private static string CellText(XElement cell, IList<string> shared)
        {
            string type = (string)cell.Attribute("t");
            string value = cell.Elements().FirstOrDefault(e => e.Name.LocalName == "v")?.Value ?? "";
            switch (type)
            {
                case "s":
                    return int.TryParse(value, out int index) && index >= 0 && index < shared.Count ? shared[index] : "";
                case "inlineStr":
                    return string.Concat(Named(cell, "t").Select(t => t.Value));
                case "b":
                    return value == "1" ? "TRUE" : "FALSE";
                default:
                    return value;
            }
        }
    }
}
