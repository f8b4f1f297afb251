// Stands in for Microsoft.Office.Interop.Word's Document, Sections, Section, Range, InlineShapes and
// PageSetup (a Word document and its page layout). The document is its text in one section; its page
// size, orientation and margins are kept and honoured when it is exported to PDF through iTextSharp.
using System;
using System.Collections;
using System.Collections.Generic;
using iTextSharp.text;
using Stubs.Shared;

namespace Microsoft.Office.Interop.Word
{
    public class Document
    {
        private const int wdExportFormatPDF = 17;
        private const int wdFormatPDF = 17;

        private readonly Documents _documents;
        private readonly string _text;
        private readonly Section _section = new Section();

        internal Document(Documents documents, string text)
        {
            _documents = documents;
            _text = text;
        }

        public Sections Sections => new Sections(_section);

        /// <summary>Whether the document counts as saved; the stand-in never changes the document's file.</summary>
        public bool Saved { get; set; } = true;

        /// <summary>
        /// Exports the document as a PDF with the section's page setup. Of the options only the format
        /// counts (17, PDF); the whole document is exported, and a text-only document has no bookmarks.
        /// </summary>
        public void ExportAsFixedFormat(string OutputFileName, object ExportFormat, object OpenAfterExport = null, object OptimizeFor = null,
            object Range = null, object From = null, object To = null, object Item = null, object IncludeDocProps = null, object KeepIRM = null,
            object CreateBookmarks = null, object DocStructureTags = null, object BitmapMissingFonts = null, object UseISO19005_1 = null)
        {
            if (Convert.ToInt32(ExportFormat) != wdExportFormatPDF)
                throw new NotSupportedException("The stand-in exports to PDF only.");
            WritePdf(OutputFileName);
        }

        /// <summary>Saves the document in another format; the stand-in writes PDF (17) only.</summary>
        public void SaveAs(string FileName, object FileFormat = null)
        {
            if (FileFormat == null || Convert.ToInt32(FileFormat) != wdFormatPDF)
                throw new NotSupportedException("The stand-in saves as PDF only.");
            WritePdf(FileName);
        }

        /// <summary>Closes the document; its file is left as it was.</summary>
        public void Close(object SaveChanges = null, object OriginalFormat = null, object RouteDocument = null)
        {
            _documents.Closed(this);
        }

        private void WritePdf(string fileName)
        {
            PdfTextWriter.Write(FilePaths.Normalize(fileName), new[] { new PdfTextSection(_text, _section.PageSetup.Layout) });
        }
    }

    public class Sections : IEnumerable
    {
        private readonly List<Section> _sections;

        internal Sections(params Section[] sections)
        {
            _sections = new List<Section>(sections);
        }

        public IEnumerator GetEnumerator()
        {
            return _sections.GetEnumerator();
        }
    }

    public class Section
    {
        internal Section()
        {
        }

        public PageSetup PageSetup { get; } = new PageSetup();

        public Range Range { get; } = new Range();
    }

    public class Range
    {
        internal Range()
        {
        }

        /// <summary>Pictures in the text; the stand-in keeps text only, so there are none.</summary>
        public InlineShapes InlineShapes { get; } = new InlineShapes();
    }

    public class InlineShapes : IEnumerable
    {
        internal InlineShapes()
        {
        }

        public IEnumerator GetEnumerator()
        {
            yield break;
        }
    }

    /// <summary>
    /// Page size and margins in points. PaperSize takes Word's paper numbers (as 005 names them: 1 11x17,
    /// 2 Letter, 4 Legal, 5 Executive, 6 A3, 7 A4, 9 A5, 10 B4, 11 B5, 19 Ledger, 23 Tabloid, 41 custom);
    /// Orientation 0 is portrait, 1 landscape. A new document is A4 portrait with one-inch margins.
    /// </summary>
    public class PageSetup
    {
        private const int wdPaperCustom = 41;
        private const int wdOrientLandscape = 1;

        private int _paperSize;
        private int _orientation;

        internal PageSetup()
        {
            PaperSize = 7;
            LeftMargin = RightMargin = TopMargin = BottomMargin = 72f;
        }

        public int PaperSize
        {
            get => _paperSize;
            set
            {
                if (value != wdPaperCustom)
                {
                    Rectangle paper = Paper(value);
                    bool landscape = _orientation == wdOrientLandscape;
                    PageWidth = landscape ? paper.Height : paper.Width;
                    PageHeight = landscape ? paper.Width : paper.Height;
                }
                _paperSize = value;
            }
        }

        /// <summary>Turning the page swaps its width and height.</summary>
        public int Orientation
        {
            get => _orientation;
            set
            {
                if (value != _orientation)
                {
                    float width = PageWidth;
                    PageWidth = PageHeight;
                    PageHeight = width;
                }
                _orientation = value;
            }
        }

        public float PageWidth { get; set; }
        public float PageHeight { get; set; }
        public float LeftMargin { get; set; }
        public float RightMargin { get; set; }
        public float TopMargin { get; set; }
        public float BottomMargin { get; set; }

        /// <summary>Binding space added to the left margin.</summary>
        public float Gutter { get; set; }

        internal PageLayout Layout => new PageLayout(PageWidth, PageHeight, LeftMargin + Gutter, RightMargin, TopMargin, BottomMargin);

        private static Rectangle Paper(int wdPaperSize)
        {
            switch (wdPaperSize)
            {
                case 1: return PageSize._11X17;
                case 2: return PageSize.Letter;
                case 4: return PageSize.Legal;
                case 5: return PageSize.Executive;
                case 6: return PageSize.A3;
                case 7: return PageSize.A4;
                case 9: return PageSize.A5;
                case 10: return PageSize.B4;
                case 11: return PageSize.B5;
                case 19: return PageSize.Ledger;
                case 23: return PageSize.Tabloid;
                default: throw new ArgumentOutOfRangeException(nameof(PaperSize), wdPaperSize, "Paper size not known to the stand-in.");
            }
        }
    }
}
