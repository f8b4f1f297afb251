// Stand-in for GemBox.Presentation (a commercial library that no registry serves), as far as its callers
// convert presentations to PDF. Nothing is laid out: Load reads the text of each slide of a .pptx with the
// shared DocumentTextReader, and Save to PDF writes each slide's text on its own landscape 10 x 7.5 inch pages
// (OfficePdf). A .ppt of PowerPoint 97-2003 cannot be read.
using System.Collections.Generic;
using System.Linq;
using GemBox.Document;

namespace GemBox.Presentation
{
    public static class ComponentInfo
    {
        /// <summary>Any key is accepted; the stand-in has no free-mode limits.</summary>
        public static void SetLicense(string serialKey) { }
    }

    /// <summary>Which format Load reads the file as; each static property gives new options.</summary>
    public class LoadOptions
    {
        private LoadOptions(string extension) { Extension = extension; }

        internal string Extension { get; }

        public static LoadOptions Pptx => new LoadOptions(".pptx");
        public static LoadOptions Ppt => new LoadOptions(".ppt");
    }

    public sealed class PdfSaveOptions
    {
        public PdfConformanceLevel ConformanceLevel { get; set; }

        /// <summary>Kept only: the stand-in writes no pictures.</summary>
        public int ImageDpi { get; set; }
    }

    /// <summary>A presentation read as text, a part per slide.</summary>
    public sealed class PresentationDocument
    {
        private readonly IList<string> slides;

        private PresentationDocument(IEnumerable<string> slides) { this.slides = slides.ToList(); }

        public static PresentationDocument Load(string path) => Load(path, null);

        public static PresentationDocument Load(string path, LoadOptions options) =>
            new PresentationDocument(OfficePdf.ReadParts(path, options?.Extension).Select(p => p.Text));

        public void Save(string path, PdfSaveOptions options) =>
            OfficePdf.Save(path, slides.Select(text => new OfficeSection(text, new Stubs.Shared.PageLayout(720, 540, 36, 36, 36, 36), null, null)).ToList(),
                options?.ConformanceLevel ?? PdfConformanceLevel.Nonconforming);
    }
}
