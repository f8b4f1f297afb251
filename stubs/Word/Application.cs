// Stands in for Microsoft.Office.Interop.Word.Application (the Word program), created with
// CreateObject("Word.Application") or New. The host is not rebuilt: a document is the text of its file
// (Stubs.Shared.DocumentTextReader), and exporting it writes that text to a PDF.
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using Stubs.Shared;

namespace Microsoft.Office.Interop.Word
{
    [ProgId("Word.Application")]
    public class Application
    {
        public Application()
        {
            Documents = new Documents();
        }

        /// <summary>Word 2016's version number.</summary>
        public string Version => "16.0";

        /// <summary>Whether the window shows; there is no window.</summary>
        public bool Visible { get; set; }

        /// <summary>WdAlertLevel; there are no alerts to show.</summary>
        public int DisplayAlerts { get; set; } = -1;

        public bool ScreenUpdating { get; set; } = true;

        public Documents Documents { get; }

        /// <summary>Closes the open documents and ends the program.</summary>
        public void Quit(object SaveChanges = null, object OriginalFormat = null, object RouteDocument = null)
        {
            Documents.CloseAll();
        }
    }

    public class Documents
    {
        private readonly List<Document> _open = new List<Document>();

        internal Documents()
        {
        }

        /// <summary>Opens a document: .txt, .htm/.html, .mht, .rtf, .docx, .xml, or a .doc holding RTF/HTML.</summary>
        public Document Open(string FileName, object ConfirmConversions = null)
        {
            string path = FilePaths.Normalize(FileName);
            if (!File.Exists(path))
                throw new FileNotFoundException("The document was not found.", FileName);
            var document = new Document(this, DocumentTextReader.ReadText(path));
            _open.Add(document);
            return document;
        }

        internal void Closed(Document document)
        {
            _open.Remove(document);
        }

        internal void CloseAll()
        {
            _open.Clear();
        }
    }
}
