// Shared by the stand-ins for GemBox.Document, GemBox.Spreadsheet and GemBox.Presentation (commercial libraries
// that no registry serves): reading a file's text with the shared DocumentTextReader, and saving text sections
// as PDF with the shared PdfTextWriter, each section with its page setup, then stamping header and footer lines
// (with page numbers) and the PDF/A identification with iTextSharp.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using iTextSharp.text;
using iTextSharp.text.pdf;
using Stubs.Shared;

namespace GemBox
{
    /// <summary>A header or footer line: its text for a page number and page count, and 0 left, 1 centre, 2 right.</summary>
    internal sealed class PageLine
    {
        public PageLine(Func<int, int, string> text, int alignment)
        {
            Text = text;
            Alignment = alignment;
        }

        public Func<int, int, string> Text { get; }
        public int Alignment { get; }
    }

    /// <summary>Text that starts on a new page, with its layout, header lines and footer lines.</summary>
    internal sealed class OfficeSection
    {
        public OfficeSection(string text, PageLayout layout, IEnumerable<PageLine> header, IEnumerable<PageLine> footer)
        {
            Section = new PdfTextSection(text, layout);
            Header = header?.ToList() ?? new List<PageLine>();
            Footer = footer?.ToList() ?? new List<PageLine>();
        }

        public PdfTextSection Section { get; }
        public IList<PageLine> Header { get; }
        public IList<PageLine> Footer { get; }
    }

    internal static class OfficePdf
    {
        private const float HeaderFontSize = 9f;

        /// <summary>Width and height in points of a paper type, upright.</summary>
        public static (float Width, float Height) PaperSize(Document.PaperType paper)
        {
            switch (paper)
            {
                case Document.PaperType.Legal: return (612, 1008);
                case Document.PaperType.A2: return (1190.55f, 1683.78f);
                case Document.PaperType.A3: return (841.89f, 1190.55f);
                case Document.PaperType.A4: return (595.28f, 841.89f);
                case Document.PaperType.A5: return (419.53f, 595.28f);
                case Document.PaperType.A6: return (297.64f, 419.53f);
                case Document.PaperType.B4: return (708.66f, 1000.63f);
                case Document.PaperType.B5: return (498.9f, 708.66f);
                case Document.PaperType.Tabloid: return (792, 1224);
                default: return (612, 792);
            }
        }

        public static PageLayout Layout(Document.PaperType paper, bool landscape, double left, double right, double top, double bottom)
        {
            (float width, float height) = PaperSize(paper);
            return landscape
                ? new PageLayout(height, width, (float)left, (float)right, (float)top, (float)bottom)
                : new PageLayout(width, height, (float)left, (float)right, (float)top, (float)bottom);
        }

        /// <summary>
        /// The file's text parts (DocumentTextReader). When the load options name an Office Open XML format
        /// (formatExtension) that the file's own extension does not say, a copy named with that extension is read.
        /// </summary>
        public static IList<TextPart> ReadParts(string path, string formatExtension)
        {
            string extension = Path.GetExtension(path).ToLowerInvariant();
            var openXml = new[] { ".docx", ".docm", ".xlsx", ".xlsm", ".pptx" };
            if (formatExtension == null || openXml.Contains(extension) || !openXml.Contains(formatExtension) || !IsZip(path))
                return DocumentTextReader.ReadParts(path);
            string copy = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + formatExtension);
            File.Copy(path, copy);
            try
            {
                return DocumentTextReader.ReadParts(copy);
            }
            finally
            {
                File.Delete(copy);
            }
        }

        private static bool IsZip(string path)
        {
            using (FileStream stream = File.OpenRead(path))
                return stream.ReadByte() == 'P' && stream.ReadByte() == 'K';
        }

        /// <summary>Writes the sections to a PDF at path, with their headers and footers and the conformance level's identification.</summary>
        public static void Save(string path, IList<OfficeSection> sections, Document.PdfConformanceLevel conformance)
        {
            // Each section is written on its own, so that its pages are known for its header and footer.
            var output = new MemoryStream();
            var document = new iTextSharp.text.Document();
            var copy = new PdfCopy(document, output);
            document.Open();
            var sectionOfPage = new List<OfficeSection>();
            foreach (OfficeSection section in sections.DefaultIfEmpty(new OfficeSection("", Layout(Document.PaperType.Letter, false, 72, 72, 72, 72), null, null)))
            {
                string temp = Path.GetTempFileName();
                try
                {
                    PdfTextWriter.Write(temp, new[] { section.Section });
                    var reader = new PdfReader(File.ReadAllBytes(temp));
                    for (int n = 1; n <= reader.NumberOfPages; n++)
                    {
                        copy.AddPage(copy.GetImportedPage(reader, n));
                        sectionOfPage.Add(section);
                    }
                }
                finally
                {
                    File.Delete(temp);
                }
            }
            document.Close();

            var result = new MemoryStream();
            var stamper = new PdfStamper(new PdfReader(output.ToArray()), result);
            BaseFont font = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.WINANSI, BaseFont.NOT_EMBEDDED);
            int pages = sectionOfPage.Count;
            for (int n = 1; n <= pages; n++)
            {
                OfficeSection section = sectionOfPage[n - 1];
                PageLayout layout = section.Section.Layout;
                PdfContentByte canvas = stamper.GetOverContent(n);
                // Headers hang from half the top margin, footers stand on half the bottom margin.
                float y = layout.Height - Math.Max(layout.Top / 2, 12) - HeaderFontSize;
                foreach (PageLine line in section.Header)
                {
                    Show(canvas, font, line, n, pages, layout, y);
                    y -= HeaderFontSize * 1.2f;
                }
                y = Math.Max(layout.Bottom / 2, 12) + (section.Footer.Count - 1) * HeaderFontSize * 1.2f;
                foreach (PageLine line in section.Footer)
                {
                    Show(canvas, font, line, n, pages, layout, y);
                    y -= HeaderFontSize * 1.2f;
                }
            }
            byte[] xmp = Xmp(conformance);
            if (xmp != null)
                stamper.XmpMetadata = xmp;
            stamper.Close();
            File.WriteAllBytes(path, result.ToArray());
        }

        private static void Show(PdfContentByte canvas, BaseFont font, PageLine line, int page, int pages, PageLayout layout, float y)
        {
            string text = line.Text(page, pages);
            if (string.IsNullOrEmpty(text))
                return;
            int align = line.Alignment == 1 ? Element.ALIGN_CENTER : line.Alignment == 2 ? Element.ALIGN_RIGHT : Element.ALIGN_LEFT;
            float x = line.Alignment == 1 ? (layout.Left + layout.Width - layout.Right) / 2 : line.Alignment == 2 ? layout.Width - layout.Right : layout.Left;
            canvas.BeginText();
            canvas.SetFontAndSize(font, HeaderFontSize);
            canvas.ShowTextAligned(align, text, x, y, 0);
            canvas.EndText();
        }

        /// <summary>
        /// XMP metadata identifying the PDF/A part and conformance (nothing for Nonconforming). Only the
        /// identification is written: the standard fonts stay unembedded, so a validator would still object.
        /// </summary>
        private static byte[] Xmp(Document.PdfConformanceLevel level)
        {
            if (level == Document.PdfConformanceLevel.Nonconforming)
                return null;
            string name = level.ToString();              // PdfA1a ... PdfA3u
            string part = name.Substring(4, 1), conformance = name.Substring(5, 1).ToUpperInvariant();
            string xml = "<?xpacket begin=\"\uFEFF\" id=\"W5M0MpCehiHzreSzNTczkc9d\"?>"
                + "<x:xmpmeta xmlns:x=\"adobe:ns:meta/\"><rdf:RDF xmlns:rdf=\"http://www.w3.org/1999/02/22-rdf-syntax-ns#\">"
                + "<rdf:Description rdf:about=\"\" xmlns:pdfaid=\"http://www.aiim.org/pdfa/ns/id/\">"
                + "<pdfaid:part>" + part + "</pdfaid:part><pdfaid:conformance>" + conformance + "</pdfaid:conformance>"
                + "</rdf:Description></rdf:RDF></x:xmpmeta><?xpacket end=\"w\"?>";
            return new System.Text.UTF8Encoding(false).GetBytes(xml);
        }
    }
}
