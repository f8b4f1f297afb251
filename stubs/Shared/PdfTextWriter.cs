// Shared by the stand-ins for the Office programs (Word, Excel, and later GemBox and PowerPoint):
// their "export to PDF" writes a document's text through iTextSharp, in Helvetica with WinAnsi encoding,
// so the words appear literally in each page's (decoded) content stream.
using System;
using System.Collections.Generic;
using System.IO;
using iTextSharp.text;
using iTextSharp.text.pdf;

namespace Stubs.Shared
{
    /// <summary>Page size and margins of a run of pages, in points.</summary>
    internal sealed class PageLayout
    {
        public PageLayout(float width, float height, float left, float right, float top, float bottom)
        {
            Width = width;
            Height = height;
            Left = left;
            Right = right;
            Top = top;
            Bottom = bottom;
        }

        public float Width { get; }
        public float Height { get; }
        public float Left { get; }
        public float Right { get; }
        public float Top { get; }
        public float Bottom { get; }
    }

    /// <summary>Text that starts on a new page and flows over as many pages of its layout as it needs.</summary>
    internal sealed class PdfTextSection
    {
        public PdfTextSection(string text, PageLayout layout)
        {
            Text = text ?? "";
            Layout = layout;
        }

        public string Text { get; }
        public PageLayout Layout { get; }
    }

    internal static class PdfTextWriter
    {
        private const float FontSize = 10f;
        private const float Leading = 12f;

        /// <summary>Writes the sections to a new PDF at path (an existing file is replaced).</summary>
        public static void Write(string path, IEnumerable<PdfTextSection> sections)
        {
            var font = new Font(BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.WINANSI, BaseFont.NOT_EMBEDDED), FontSize);
            using (var stream = new FileStream(path, FileMode.Create, FileAccess.Write))
            {
                var document = new Document();
                PdfWriter writer = PdfWriter.GetInstance(document, stream);
                writer.CloseStream = false;
                bool first = true;
                foreach (PdfTextSection section in sections)
                {
                    PageLayout layout = section.Layout;
                    // The size and margins apply from the next page on, so they are set before the page is begun.
                    document.SetPageSize(new Rectangle(layout.Width, layout.Height));
                    document.SetMargins(layout.Left, layout.Right, layout.Top, layout.Bottom);
                    if (first)
                        document.Open();
                    else
                        document.NewPage();
                    first = false;

                    foreach (string line in section.Text.Replace("\r\n", "\n").Replace('\r', '\n').Split('\n'))
                    {
                        // An empty paragraph takes no room, so a blank line gets a space.
                        string shown = line.Replace("\t", "    ");
                        document.Add(new Paragraph(Leading, shown.Length == 0 ? " " : shown, font));
                    }
                }
                if (first)
                {
                    // No section at all: one empty page, since a PDF needs a page.
                    document.Open();
                    document.Add(new Paragraph(" ", font));
                }
                document.Close();
            }
        }
    }
}
