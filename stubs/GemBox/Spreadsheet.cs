// Stand-in for GemBox.Spreadsheet (a commercial library that no registry serves), as far as its callers convert
// workbooks to PDF. Nothing is laid out: Load reads the text of each worksheet of an .xlsx (or one sheet of a
// .csv or text file) with the shared DocumentTextReader, a row a line with tab-separated cells; Save to PDF
// writes each worksheet from a new page with its paper, orientation and margins and its left header or footer
// (OfficePdf). Centring, headings, gridlines and fitting to pages are kept but not drawn.
using System.Collections.Generic;
using System.Linq;
using GemBox.Document;

namespace GemBox.Spreadsheet
{
    public static class SpreadsheetInfo
    {
        /// <summary>Any key is accepted; the stand-in has no free-mode limits.</summary>
        public static void SetLicense(string serialKey) { }
    }

    /// <summary>Which format Load reads the file as; each static property gives new options.</summary>
    public class LoadOptions
    {
        private LoadOptions(string extension) { Extension = extension; }

        internal string Extension { get; }

        public static LoadOptions XlsDefault => new LoadOptions(".xls");
        public static LoadOptions XlsxDefault => new LoadOptions(".xlsx");
        public static LoadOptions XlsbDefault => new LoadOptions(".xlsb");
        public static LoadOptions OdsDefault => new LoadOptions(".ods");
        public static LoadOptions CsvDefault => new LoadOptions(".csv");
        public static LoadOptions XmlDefault => new LoadOptions(".xml");
        public static LoadOptions TxtDefault => new LoadOptions(".txt");
    }

    public enum SelectionType { EntireFile }

    public sealed class PdfSaveOptions
    {
        /// <summary>Kept only: every worksheet is written.</summary>
        public SelectionType SelectionType { get; set; }

        public PdfConformanceLevel ConformanceLevel { get; set; }

        /// <summary>Kept only: the stand-in writes no pictures.</summary>
        public int ImageDpi { get; set; }
    }

    /// <summary>A worksheet's print settings; margins are Excel's defaults (0.7 inch at the sides, 0.75 at top and bottom).</summary>
    public sealed class ExcelPrintOptions
    {
        public bool HorizontalCentered { get; set; }
        public bool VerticalCentered { get; set; }
        public bool PrintHeadings { get; set; }
        public bool PrintGridlines { get; set; }
        public PaperType PaperType { get; set; }
        public bool Portrait { get; set; } = true;
        public bool FitToPage { get; set; }
        public int FitWorksheetWidthToPages { get; set; }
        public int FitWorksheetHeightToPages { get; set; }

        internal Stubs.Shared.PageLayout Layout => OfficePdf.Layout(PaperType, !Portrait, 50.4, 50.4, 54, 54);
    }

    public sealed class HeaderFooterSection
    {
        public string Content { get; set; }
    }

    public sealed class HeaderFooterSections
    {
        public HeaderFooterSection LeftSection { get; } = new HeaderFooterSection();

        internal IEnumerable<PageLine> Lines => string.IsNullOrEmpty(LeftSection.Content)
            ? Enumerable.Empty<PageLine>()
            : new[] { new PageLine((page, pages) => LeftSection.Content, 0) };
    }

    public sealed class PageHeaderFooter
    {
        public HeaderFooterSections Header { get; } = new HeaderFooterSections();
        public HeaderFooterSections Footer { get; } = new HeaderFooterSections();
    }

    public sealed class SheetHeaderFooter
    {
        public PageHeaderFooter DefaultPage { get; } = new PageHeaderFooter();
    }

    public sealed class ExcelWorksheet
    {
        internal ExcelWorksheet(string name, string text)
        {
            Name = name;
            Text = text;
        }

        public string Name { get; }
        internal string Text { get; }
        public ExcelPrintOptions PrintOptions { get; } = new ExcelPrintOptions();
        public SheetHeaderFooter HeadersFooters { get; } = new SheetHeaderFooter();
    }

    /// <summary>A workbook read as text, a worksheet per sheet.</summary>
    public sealed class ExcelFile
    {
        private ExcelFile(IEnumerable<ExcelWorksheet> worksheets) { Worksheets = worksheets.ToList(); }

        public IList<ExcelWorksheet> Worksheets { get; }

        public static ExcelFile Load(string path) => Load(path, null);

        public static ExcelFile Load(string path, LoadOptions options) =>
            new ExcelFile(OfficePdf.ReadParts(path, options?.Extension).Select(p => new ExcelWorksheet(p.Name, p.Text)));

        /// <summary>Writes every worksheet as PDF, each from a new page with its own print settings.</summary>
        public void Save(string path, PdfSaveOptions options) =>
            OfficePdf.Save(path, Worksheets.Select(w => new OfficeSection(w.Text, w.PrintOptions.Layout,
                w.HeadersFooters.DefaultPage.Header.Lines, w.HeadersFooters.DefaultPage.Footer.Lines)).ToList(),
                options?.ConformanceLevel ?? PdfConformanceLevel.Nonconforming);
    }
}
