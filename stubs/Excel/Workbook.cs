// Stands in for Microsoft.Office.Interop.Excel's Workbook, Sheets, Worksheet and PageSetup (a workbook and
// the page layout of its worksheets). Each worksheet is text; its paper size, orientation and margins are
// honoured when the workbook is exported to PDF through iTextSharp; print options are kept, not drawn.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using iTextSharp.text;
using Stubs.Shared;

namespace Microsoft.Office.Interop.Excel
{
    public class Workbook
    {
        private const int xlTypePDF = 0;

        private readonly string _path;
        private readonly List<Worksheet> _worksheets;

        internal Workbook(string path, IEnumerable<TextPart> sheets)
        {
            _path = path;
            _worksheets = sheets.Select(s => new Worksheet(s.Text)).ToList();
        }

        public Sheets Worksheets => new Sheets(_worksheets);

        /// <summary>Whether the workbook counts as saved; the stand-in never changes the workbook's file.</summary>
        public bool Saved { get; set; } = true;

        /// <summary>
        /// Exports every worksheet, each from a new page with its own page setup. Of the options only the
        /// type counts (0, PDF).
        /// </summary>
        public void ExportAsFixedFormat(object Type, object Filename = null, object Quality = null, object IncludeDocProperties = null,
            object IgnorePrintAreas = null, object From = null, object To = null, object OpenAfterPublish = null)
        {
            if (Convert.ToInt32(Type) != xlTypePDF)
                throw new NotSupportedException("The stand-in exports to PDF only.");
            WritePdf(Convert.ToString(Filename));
        }

        /// <summary>Saves under another name: a .pdf name gets the PDF export, any other a copy of the workbook's file.</summary>
        public void SaveAs(string Filename, object FileFormat = null)
        {
            string target = FilePaths.Normalize(Filename);
            if (string.Equals(Path.GetExtension(target), ".pdf", StringComparison.OrdinalIgnoreCase))
                WritePdf(Filename);
            else if (target != _path)
                File.Copy(_path, target, true);
        }

        /// <summary>Closes the workbook; its file is left as it was.</summary>
        public void Close(object SaveChanges = null, object Filename = null, object RouteWorkbook = null)
        {
        }

        private void WritePdf(string fileName)
        {
            PdfTextWriter.Write(FilePaths.Normalize(fileName), _worksheets.Select(w => new PdfTextSection(w.Text, w.PageSetup.Layout)));
        }
    }

    public class Sheets : IEnumerable
    {
        private readonly List<Worksheet> _worksheets;

        internal Sheets(List<Worksheet> worksheets)
        {
            _worksheets = worksheets;
        }

        public IEnumerator GetEnumerator()
        {
            return _worksheets.GetEnumerator();
        }
    }

    public class Worksheet
    {
        internal Worksheet(string text)
        {
            Text = text;
        }

        internal string Text { get; }

        public PageSetup PageSetup { get; } = new PageSetup();
    }

    /// <summary>
    /// Page setup of a worksheet, in points. PaperSize takes Excel's paper numbers (as 005 names them:
    /// 1 Letter, 5 Legal, 8 A3, 9 A4, 11 A5, 12 B4, 13 B5, 17 11x17); Orientation 1 is portrait, 2 landscape.
    /// A new worksheet is A4 portrait with 0.75-inch margins. The centring, heading, gridline and scaling
    /// options are kept as given; the stand-in prints plain text, so they change nothing.
    /// </summary>
    public class PageSetup
    {
        private const int xlLandscape = 2;

        private int _paperSize = 9;

        internal PageSetup()
        {
            LeftMargin = RightMargin = TopMargin = BottomMargin = 54;
        }

        public int PaperSize
        {
            get => _paperSize;
            set
            {
                Paper(value);
                _paperSize = value;
            }
        }

        public int Orientation { get; set; } = 1;
        public double LeftMargin { get; set; }
        public double RightMargin { get; set; }
        public double TopMargin { get; set; }
        public double BottomMargin { get; set; }
        public double HeaderMargin { get; set; } = 21.6;
        public double FooterMargin { get; set; } = 21.6;
        public object CenterHorizontally { get; set; } = false;
        public object CenterVertically { get; set; } = false;
        public object PrintHeadings { get; set; } = false;
        public object PrintGridlines { get; set; } = false;
        public object Zoom { get; set; } = 100;
        public object FitToPagesWide { get; set; } = 1;
        public object FitToPagesTall { get; set; } = 1;

        internal PageLayout Layout
        {
            get
            {
                Rectangle paper = Paper(_paperSize);
                bool landscape = Orientation == xlLandscape;
                return new PageLayout(landscape ? paper.Height : paper.Width, landscape ? paper.Width : paper.Height,
                    (float)LeftMargin, (float)RightMargin, (float)TopMargin, (float)BottomMargin);
            }
        }

        private static Rectangle Paper(int xlPaperSize)
        {
            switch (xlPaperSize)
            {
                case 1: return PageSize.Letter;
                case 5: return PageSize.Legal;
                case 8: return PageSize.A3;
                case 9: return PageSize.A4;
                case 11: return PageSize.A5;
                case 12: return PageSize.B4;
                case 13: return PageSize.B5;
                case 17: return PageSize._11X17;
                default: throw new ArgumentOutOfRangeException(nameof(PaperSize), xlPaperSize, "Paper size not known to the stand-in.");
            }
        }
    }
}
