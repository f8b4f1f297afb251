// Stand-in for GemBox.Document (a commercial library that no registry serves), as far as its callers convert
// documents to PDF. Nothing is laid out: Load reads the document's text (txt, htm/html, mht, rtf, docx, xml,
// a .doc holding RTF or HTML) with the shared DocumentTextReader into one section; the page setup (paper,
// orientation, margins) and the header and footer paragraphs (text and page-number fields) that the caller
// sets are kept, and Save to PDF writes the text with them (OfficePdf). Pictures are not read, so a section
// has none.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace GemBox.Document
{
    public static class ComponentInfo
    {
        /// <summary>Any key is accepted; the stand-in has no free-mode limits.</summary>
        public static void SetLicense(string serialKey) { }
    }

    /// <summary>Paper sizes (OfficePdf.PaperSize gives their points); GemBox.Spreadsheet's print options use the same type.</summary>
    public enum PaperType { Letter, Legal, A2, A3, A4, A5, A6, B4, B5, Tabloid }

    public enum Orientation { Portrait, Landscape }

    public enum PdfConformanceLevel { Nonconforming, PdfA1a, PdfA1b, PdfA2a, PdfA2b, PdfA2u, PdfA3a, PdfA3b, PdfA3u }

    public enum PdfBookmarksCreateOptions { DocumentStructure }

    [Flags]
    public enum PdfPermissions
    {
        None = 0,
        AllowPrint = 0x4,
        AllowEditContent = 0x8,
        AllowCopy = 0x10,
        AllowEditAnnotations = 0x20,
        AllowScreenReaderAccess = 0x200,
        AllowAssembly = 0x400,
        AllowFaithfulPrint = 0x800,
    }

    public enum HeaderFooterType { HeaderDefault, FooterDefault }

    public enum HorizontalAlignment { Left, Center, Right }

    public enum ElementType { Picture }

    public enum FieldType { Page, NumPages }

    /// <summary>Which format Load reads the file as; each static property gives new options.</summary>
    public class LoadOptions
    {
        private LoadOptions(string extension) { Extension = extension; }

        internal string Extension { get; }
        /// <summary>Kept only: the stand-in keeps text and nothing else.</summary>
        public bool PreserveUnsupportedFeatures { get; set; } = true;

        public static LoadOptions DocxDefault => new LoadOptions(".docx");
        public static LoadOptions DocDefault => new LoadOptions(".doc");
        public static LoadOptions TxtDefault => new LoadOptions(".txt");
        public static LoadOptions RtfDefault => new LoadOptions(".rtf");
        public static LoadOptions HtmlDefault => new LoadOptions(".html");
        public static LoadOptions OdtDefault => new LoadOptions(".odt");
        public static LoadOptions XmlDefault => new LoadOptions(".xml");
    }

    public sealed class PdfSaveOptions
    {
        public PdfConformanceLevel ConformanceLevel { get; set; }

        /// <summary>Kept only: the stand-in writes no pictures.</summary>
        public int ImageDpi { get; set; }

        /// <summary>Kept only: text is read without its heading structure, so no bookmarks are made.</summary>
        public PdfBookmarksCreateOptions BookmarksCreateOptions { get; set; }
    }

    public struct Size
    {
        public Size(double width, double height)
        {
            Width = width;
            Height = height;
        }

        public double Width { get; }
        public double Height { get; }
    }

    public abstract class Element
    {
        /// <summary>The element's text on a page of a document of pages pages (fields show the numbers).</summary>
        internal abstract string Text(int page, int pages);
    }

    public abstract class Block : Element { }

    public abstract class Inline : Element { }

    public sealed class PictureLayout
    {
        public Size Size { get; set; }
    }

    public sealed class Picture : Inline
    {
        private Picture() { }

        public PictureLayout Layout { get; } = new PictureLayout();

        internal override string Text(int page, int pages) => "";
    }

    public sealed class Run : Inline
    {
        private readonly string text;

        public Run(DocumentModel document, string text) { this.text = text ?? ""; }

        internal override string Text(int page, int pages) => text;
    }

    public sealed class Field : Inline
    {
        private readonly FieldType type;

        public Field(DocumentModel document, FieldType fieldType) { type = fieldType; }

        internal override string Text(int page, int pages) => (type == FieldType.Page ? page : pages).ToString();
    }

    public sealed class ParagraphFormat
    {
        public HorizontalAlignment Alignment { get; set; }
    }

    public sealed class Paragraph : Block
    {
        private readonly Inline[] inlines;

        public Paragraph(DocumentModel document, string text) : this(document, new Run(document, text)) { }

        public Paragraph(DocumentModel document, params Inline[] inlines) { this.inlines = inlines ?? new Inline[0]; }

        public ParagraphFormat ParagraphFormat { get; set; } = new ParagraphFormat();

        internal override string Text(int page, int pages) => string.Concat(inlines.Select(i => i.Text(page, pages)));
    }

    public sealed class HeaderFooter
    {
        public HeaderFooter(DocumentModel document, HeaderFooterType headerFooterType, params Block[] blocks)
        {
            HeaderFooterType = headerFooterType;
            Blocks = new List<Block>(blocks ?? new Block[0]);
        }

        public HeaderFooterType HeaderFooterType { get; }
        public List<Block> Blocks { get; }

        internal IEnumerable<PageLine> Lines => Blocks.Select(block => new PageLine(block.Text,
            block is Paragraph paragraph ? (int)paragraph.ParagraphFormat.Alignment : 0));
    }

    public sealed class HeaderFooterCollection
    {
        private readonly Dictionary<HeaderFooterType, HeaderFooter> items = new Dictionary<HeaderFooterType, HeaderFooter>();

        /// <summary>The header or footer of that type, Nothing when there is none.</summary>
        public HeaderFooter this[HeaderFooterType type] => items.TryGetValue(type, out HeaderFooter item) ? item : null;

        /// <summary>Adds the header or footer, replacing one of the same type.</summary>
        public void Add(HeaderFooter headerFooter) => items[headerFooter.HeaderFooterType] = headerFooter;
    }

    public sealed class PageMargins
    {
        public double Top { get; set; } = 72;
        public double Bottom { get; set; } = 72;
        public double Left { get; set; } = 72;
        public double Right { get; set; } = 72;
    }

    /// <summary>Paper, orientation and margins in points; a new document has Letter, portrait, one-inch margins.</summary>
    public sealed class PageSetup
    {
        public PaperType PaperType { get; set; }
        public Orientation Orientation { get; set; }
        public PageMargins PageMargins { get; } = new PageMargins();

        public double PageWidth => Orientation == Orientation.Landscape ? OfficePdf.PaperSize(PaperType).Height : OfficePdf.PaperSize(PaperType).Width;
        public double PageHeight => Orientation == Orientation.Landscape ? OfficePdf.PaperSize(PaperType).Width : OfficePdf.PaperSize(PaperType).Height;
    }

    public sealed class Section
    {
        internal Section(string text) { Text = text; }

        internal string Text { get; }
        public PageSetup PageSetup { get; } = new PageSetup();
        public HeaderFooterCollection HeadersFooters { get; } = new HeaderFooterCollection();

        /// <summary>The section's elements of the given types; the stand-in reads text only, so it has no pictures.</summary>
        public IEnumerable<Element> GetChildElements(bool recursively, params ElementType[] elementTypes) => Enumerable.Empty<Element>();

        internal OfficeSection ToOfficeSection()
        {
            PageMargins m = PageSetup.PageMargins;
            return new OfficeSection(Text, OfficePdf.Layout(PageSetup.PaperType, PageSetup.Orientation == Orientation.Landscape, m.Left, m.Right, m.Top, m.Bottom),
                HeadersFooters[HeaderFooterType.HeaderDefault]?.Lines, HeadersFooters[HeaderFooterType.FooterDefault]?.Lines);
        }
    }

    public sealed class SectionCollection : IEnumerable<Section>
    {
        private readonly List<Section> list;

        internal SectionCollection(IEnumerable<Section> sections) { list = sections.ToList(); }

        public int Count => list.Count;
        public IEnumerator<Section> GetEnumerator() => list.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>A document read as text, in one section.</summary>
    public sealed class DocumentModel
    {
        private DocumentModel(string text) { Sections = new SectionCollection(new[] { new Section(text) }); }

        public SectionCollection Sections { get; }

        public static DocumentModel Load(string path) => Load(path, null);

        public static DocumentModel Load(string path, LoadOptions options) =>
            new DocumentModel(string.Join(Environment.NewLine + Environment.NewLine, OfficePdf.ReadParts(path, options?.Extension).Select(p => p.Text)));

        /// <summary>Writes the document's text as PDF, each section with its page setup, header and footer.</summary>
        public void Save(string path, PdfSaveOptions options) =>
            OfficePdf.Save(path, Sections.Select(s => s.ToOfficeSection()).ToList(), options?.ConformanceLevel ?? PdfConformanceLevel.Nonconforming);
    }
}
