// Stands in for Microsoft.Office.Interop.PowerPoint.Application (the PowerPoint program), created with
// CreateObject("PowerPoint.Application"). The host is not rebuilt: a presentation is the text of its
// file, one part per slide (Stubs.Shared.DocumentTextReader), and saving it as PDF writes that text, a
// landscape page per slide.
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using Stubs.Shared;

namespace Microsoft.Office.Interop.PowerPoint
{
    [ProgId("PowerPoint.Application")]
    public class Application
    {
        public Application()
        {
            Presentations = new Presentations();
        }

        public Presentations Presentations { get; }

        /// <summary>Ends the program; open presentations are dropped.</summary>
        public void Quit()
        {
        }
    }

    public class Presentations
    {
        internal Presentations()
        {
        }

        /// <summary>Opens a presentation (.pptx, or a text or HTML file as one slide); the window flags are accepted and ignored.</summary>
        public Presentation Open(string FileName, object ReadOnly = null, object Untitled = null, object WithWindow = null)
        {
            string path = FilePaths.Normalize(FileName);
            if (!File.Exists(path))
                throw new FileNotFoundException("The presentation was not found.", FileName);
            return new Presentation(path);
        }
    }

    public class Presentation
    {
        /// <summary>PowerPoint's ppSaveAsPDF, the only format the stand-in writes.</summary>
        private const int SaveAsPdf = 32;

        private readonly string _path;

        internal Presentation(string path)
        {
            _path = path;
        }

        /// <summary>Saves the presentation as PDF (format 32): the text of each slide on a landscape A4 page.</summary>
        public void SaveAs(string FileName, int FileFormat = SaveAsPdf, object EmbedTrueTypeFonts = null)
        {
            if (FileFormat != SaveAsPdf)
                throw new COMException("The stand-in saves presentations only as PDF.");
            var slide = new PageLayout(842, 595, 36, 36, 36, 36);
            PdfTextWriter.Write(FilePaths.Normalize(FileName), DocumentTextReader.ReadParts(_path).Select(part => new PdfTextSection(part.Text, slide)));
        }

        public void Close()
        {
        }
    }
}
