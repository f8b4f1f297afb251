// Stand-in for GemBox.Pdf's document model (GemBox.Pdf: PdfDocument, its pages, load and save options),
// a commercial library that no registry serves. The work is done by iTextSharp (iTextSharp.LGPLv2.Core):
// a document is kept as unencrypted PDF bytes plus a list of pages, each page naming the bytes and page number
// it comes from and holding the drawings still to be stamped on it; outlines, embedded files and document
// information are kept as objects. Flush writes all of it into new bytes (PdfCopy when the pages changed,
// then one PdfStamper pass); Save adds encryption and the signature in a last pass.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using GemBox.Pdf.Content;
using GemBox.Pdf.Forms;
using GemBox.Pdf.Security;
using iTextSharp.text;
using iTextSharp.text.pdf;
using System.util;

namespace GemBox.Pdf
{
    public static class ComponentInfo
    {
        /// <summary>Any key is accepted; the stand-in has no free-mode limits.</summary>
        public static void SetLicense(string serialKey) { }
    }

    public enum PdfPageMode { UseNone, UseOutlines, UseAttachments }

    public sealed class InvalidPdfPasswordException : Exception
    {
        public InvalidPdfPasswordException(string message) : base(message) { }
    }

    public sealed class PdfLoadingEncryptedEventArgs : EventArgs
    {
        private readonly byte[] bytes;

        internal PdfLoadingEncryptedEventArgs(byte[] bytes) { this.bytes = bytes; }

        internal PdfReader Reader { get; private set; }
        internal string Password { get; private set; }

        /// <summary>Tries the password (the open password or the permissions password); true when it opens the file.</summary>
        public bool SetPassword(string password)
        {
            try
            {
                Reader = new PdfReader(bytes, PdfPasswordEncryption.Bytes(password));
                Password = password;
                return true;
            }
            catch (BadPasswordException)
            {
                return false;
            }
        }
    }

    public sealed class PdfLoadOptions
    {
        /// <summary>Kept only: an encrypted file always asks for its password when it is loaded.</summary>
        public bool AuthorizationOnDocumentOpen { get; set; }

        /// <summary>Raised when the file needs a password to open; the handler calls SetPassword.</summary>
        public event EventHandler<PdfLoadingEncryptedEventArgs> LoadingEncrypted;

        internal void OnLoadingEncrypted(PdfLoadingEncryptedEventArgs e) => LoadingEncrypted?.Invoke(this, e);
    }

    public sealed class PdfSaveOptions
    {
        internal PdfPasswordEncryption Encryption { get; set; }

        /// <summary>Encrypts the saved file with passwords; the returned object holds the settings.</summary>
        public PdfPasswordEncryption SetPasswordEncryption()
        {
            Encryption = new PdfPasswordEncryption();
            return Encryption;
        }
    }

    /// <summary>Title, author and so on; only what the caller sets is written (over what the file had).</summary>
    public sealed class PdfDocumentInformation
    {
        internal readonly Dictionary<string, string> Changes = new Dictionary<string, string>();

        public string Title { get => Get("Title"); set => Changes["Title"] = value; }
        public string Author { get => Get("Author"); set => Changes["Author"] = value; }
        public string Subject { get => Get("Subject"); set => Changes["Subject"] = value; }
        public string Keywords { get => Get("Keywords"); set => Changes["Keywords"] = value; }

        public DateTime? CreationDate
        {
            get => creationDate;
            set
            {
                creationDate = value;
                Changes["CreationDate"] = value.HasValue ? new PdfDate(value.Value).ToString() : null;
            }
        }

        private DateTime? creationDate;

        private string Get(string key) => Changes.TryGetValue(key, out string value) ? value : null;
    }

    public sealed class PdfViewerPreferences
    {
        internal PdfPageMode? NonFullScreen;

        public PdfPageMode NonFullScreenPageMode { get => NonFullScreen ?? PdfPageMode.UseNone; set => NonFullScreen = value; }
    }

    public sealed class PdfDocument : IDisposable
    {
        private readonly List<PdfPage> pages = new List<PdfPage>();
        private readonly string path;
        private byte[] data;        // the document as last loaded or flushed, never encrypted
        private int dataPageCount;
        private PdfPageMode? pageMode;
        private PdfInteractiveForm form;

        public PdfDocument()
        {
            Pages = new PdfPages(this, pages);
            Outlines = new PdfOutlineCollection();
            EmbeddedFiles = new PdfEmbeddedFileCollection();
            Info = new PdfDocumentInformation();
            ViewerPreferences = new PdfViewerPreferences();
            SaveOptions = new PdfSaveOptions();
        }

        private PdfDocument(string path, byte[] bytes, PdfReader reader, string password) : this()
        {
            this.path = path;
            if (reader.IsEncrypted())
            {
                // Saving keeps the file's protection unless the caller sets new encryption.
                SaveOptions.Encryption = PdfPasswordEncryption.FromReader(reader, password);
                bool full = PdfReader.AllowOpenWithFullPermissions;
                PdfReader.AllowOpenWithFullPermissions = true;
                try
                {
                    var decrypted = new MemoryStream();
                    new PdfStamper(reader, decrypted).Close();
                    bytes = decrypted.ToArray();
                    reader = new PdfReader(bytes);
                }
                finally
                {
                    PdfReader.AllowOpenWithFullPermissions = full;
                }
            }
            Bind(bytes, reader);
            Outlines.Read(SimpleBookmark.GetBookmark(reader), n => n >= 1 && n <= pages.Count ? pages[n - 1] : null);
            EmbeddedFiles.Read(reader);
        }

        public PdfPages Pages { get; }
        public PdfOutlineCollection Outlines { get; }
        public PdfEmbeddedFileCollection EmbeddedFiles { get; }
        public PdfDocumentInformation Info { get; }
        public PdfViewerPreferences ViewerPreferences { get; }
        public PdfSaveOptions SaveOptions { get; }

        public PdfPageMode PageMode { get => pageMode ?? PdfPageMode.UseNone; set => pageMode = value; }

        /// <summary>The interactive form of the document as last loaded or flushed.</summary>
        public PdfInteractiveForm Form => form ?? (form = new PdfInteractiveForm(this, data));

        /// <summary>The signature field that Save signs (set by PdfSignatureField.Sign).</summary>
        internal PdfSignatureField PendingSignature { get; set; }

        /// <summary>
        /// Opens a PDF file. An encrypted file raises options.LoadingEncrypted until a password works;
        /// without one, InvalidPdfPasswordException.
        /// </summary>
        public static PdfDocument Load(string path, PdfLoadOptions options)
        {
            byte[] bytes = File.ReadAllBytes(path);
            PdfReader reader;
            string password = null;
            try
            {
                reader = new PdfReader(bytes);
            }
            catch (BadPasswordException)
            {
                var e = new PdfLoadingEncryptedEventArgs(bytes);
                options?.OnLoadingEncrypted(e);
                if (e.Reader == null)
                    throw new InvalidPdfPasswordException("The password of '" + path + "' is missing or incorrect.");
                reader = e.Reader;
                password = e.Password;
            }
            return new PdfDocument(path, bytes, reader, password);
        }

        /// <summary>Saves over the file the document was loaded from, with the document's save options.</summary>
        public void Save()
        {
            if (path == null)
                throw new InvalidOperationException("The document was not loaded from a file.");
            Save(path, SaveOptions);
        }

        public void Save(string fileName, PdfSaveOptions options)
        {
            byte[] bytes = Flush();
            PdfPasswordEncryption encryption = options?.Encryption;
            PdfSignatureField signature = PendingSignature;
            if (encryption != null || signature != null)
            {
                var output = new MemoryStream();
                var reader = new PdfReader(bytes);
                PdfStamper stamper = signature != null ? PdfStamper.CreateSignature(reader, output, '\0') : new PdfStamper(reader, output);
                encryption?.Apply(stamper);
                signature?.Apply(stamper, pages.IndexOf(signature.Page) + 1);
                stamper.Close();
                bytes = output.ToArray();
            }
            File.WriteAllBytes(fileName, bytes);
        }

        public void Close()
        {
            pages.Clear();
            data = null;
            form = null;
            PendingSignature = null;
        }

        public void Dispose() => Close();

        /// <summary>Writes pending drawings when a page of this document is about to be copied.</summary>
        internal void FlushIfPending()
        {
            if (pages.Any(p => p.HasPendingWork))
                Flush();
        }

        /// <summary>The document with every change applied, as unencrypted PDF bytes; the pages then refer to them.</summary>
        internal byte[] Flush()
        {
            bool unchangedPages = data != null && pages.Count == dataPageCount
                && pages.Select((p, i) => p.Source == data && p.Number == i + 1).All(same => same);
            var reader = new PdfReader(unchangedPages ? data : Assemble());

            // The stamper reads the page mode and viewer preferences from the catalog when it is made.
            if (pageMode.HasValue)
                reader.Catalog.Put(PdfName.Pagemode, ModeName(pageMode.Value));
            if (ViewerPreferences.NonFullScreen.HasValue)
            {
                PdfDictionary preferences = reader.Catalog.GetAsDict(PdfName.Viewerpreferences) ?? new PdfDictionary();
                preferences.Put(PdfName.Nonfullscreenpagemode, ModeName(ViewerPreferences.NonFullScreen.Value));
                reader.Catalog.Put(PdfName.Viewerpreferences, preferences);
            }

            var output = new MemoryStream();
            // Drawings are in the page's content coordinates (callers turn them with PdfPage.Transform themselves).
            var stamper = new PdfStamper(reader, output) { RotateContents = false };
            for (int i = 0; i < pages.Count; i++)
                pages[i].Stamp(stamper, i + 1);
            PdfInteractiveForm.Stamp(stamper, form?.Refreshed, pages.SelectMany(p => p.FlattenedFields).ToList());
            stamper.Outlines = Outlines.ToBookmarks(page => pages.IndexOf(page) + 1);
            EmbeddedFiles.Write(reader.Catalog, stamper.Writer);
            if (Info.Changes.Count > 0)
                stamper.MoreInfo = new NullValueDictionary<string, string>(Info.Changes);
            stamper.Close();

            byte[] bytes = output.ToArray();
            Bind(bytes, new PdfReader(bytes));
            return data;
        }

        /// <summary>Makes the bytes the document's own and points its pages at them.</summary>
        private void Bind(byte[] bytes, PdfReader reader)
        {
            data = bytes;
            dataPageCount = reader.NumberOfPages;
            if (pages.Count == 0)
            {
                for (int n = 1; n <= reader.NumberOfPages; n++)
                    pages.Add(new PdfPage(this, data, n, reader.GetCropBox(n), reader.GetPageRotation(n)));
            }
            else
            {
                for (int i = 0; i < pages.Count; i++)
                    pages[i].Rebind(data, i + 1);
            }
            form = null;    // read again from the new bytes when asked for
        }

        /// <summary>New bytes holding the pages in their current order (a document needs at least one page).</summary>
        private byte[] Assemble()
        {
            var output = new MemoryStream();
            var document = new iTextSharp.text.Document();
            var copy = new PdfCopy(document, output);
            document.Open();
            var readers = new Dictionary<byte[], PdfReader>();
            IEnumerable<PdfPage> list = pages.Count > 0 ? pages : new[] { PdfPage.Blank(this) };
            foreach (PdfPage page in list)
            {
                if (!readers.TryGetValue(page.Source, out PdfReader reader))
                    readers[page.Source] = reader = new PdfReader(page.Source);
                copy.AddPage(copy.GetImportedPage(reader, page.Number));
            }
            document.Close();
            return output.ToArray();
        }

        private static PdfName ModeName(PdfPageMode mode)
        {
            switch (mode)
            {
                case PdfPageMode.UseOutlines: return PdfName.Useoutlines;
                case PdfPageMode.UseAttachments: return PdfName.Useattachments;
                default: return PdfName.Usenone;
            }
        }
    }

    /// <summary>The pages of a document, in order.</summary>
    public sealed class PdfPages : IEnumerable<PdfPage>
    {
        private readonly PdfDocument document;
        private readonly List<PdfPage> list;

        internal PdfPages(PdfDocument document, List<PdfPage> list)
        {
            this.document = document;
            this.list = list;
        }

        public int Count => list.Count;
        public PdfPage this[int index] => list[index];

        /// <summary>The page tree's children; here the same collection.</summary>
        public PdfPages Kids => this;

        /// <summary>Adds an empty Letter page.</summary>
        public PdfPage Add()
        {
            PdfPage page = PdfPage.Blank(document);
            list.Add(page);
            return page;
        }

        /// <summary>Adds a copy of a page (of this or another document) at the end.</summary>
        public PdfPage AddClone(PdfPage page)
        {
            page.Document.FlushIfPending();
            PdfPage clone = page.CloneFor(document);
            list.Add(clone);
            return clone;
        }

        /// <summary>
        /// Adds copies of all the pages at the end and returns them. The outlines of the source document come
        /// along (after the ones already there), pointing at the copies.
        /// </summary>
        public PdfPages AddClone(PdfPages pages)
        {
            pages.document.FlushIfPending();
            var clones = pages.list.Select(p => p.CloneFor(document)).ToList();
            list.AddRange(clones);
            document.Outlines.CopyFrom(pages.document.Outlines, page =>
            {
                int index = pages.list.IndexOf(page);
                return index >= 0 ? clones[index] : null;
            });
            return new PdfPages(document, clones);
        }

        public IEnumerator<PdfPage> GetEnumerator() => list.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>A rectangle in PDF points.</summary>
    public struct PdfRectangle
    {
        internal PdfRectangle(double left, double bottom, double right, double top)
        {
            Left = left;
            Bottom = bottom;
            Right = right;
            Top = top;
        }

        public double Left { get; }
        public double Bottom { get; }
        public double Right { get; }
        public double Top { get; }
        public double Width => Right - Left;
        public double Height => Top - Bottom;
    }

    public sealed class PdfPage
    {
        private static readonly Lazy<byte[]> blankLetter = new Lazy<byte[]>(() =>
        {
            var output = new MemoryStream();
            var pdf = new iTextSharp.text.Document(new Rectangle(612, 792));
            PdfWriter writer = PdfWriter.GetInstance(pdf, output);
            pdf.Open();
            writer.PageEmpty = false;
            pdf.NewPage();
            pdf.Close();
            return output.ToArray();
        });
        private readonly List<Action<PdfContentByte>> operations = new List<Action<PdfContentByte>>();
        private readonly int rotation;

        internal PdfPage(PdfDocument document, byte[] source, int number, Rectangle cropBox, int rotation)
        {
            Document = document;
            Source = source;
            Number = number;
            CropBox = new PdfRectangle(cropBox.Left, cropBox.Bottom, cropBox.Right, cropBox.Top);
            this.rotation = ((rotation % 360) + 360) % 360;
            Content = new PdfContent(this);
        }

        internal PdfDocument Document { get; }
        internal byte[] Source { get; private set; }
        internal int Number { get; private set; }
        internal List<string> FlattenedFields { get; } = new List<string>();
        internal bool HasPendingWork => operations.Count > 0 || FlattenedFields.Count > 0;

        public PdfRectangle CropBox { get; }
        public PdfContent Content { get; }

        /// <summary>The size of the page as shown (width and height swap on a page turned by 90 or 270 degrees).</summary>
        public PdfSize Size => rotation % 180 == 0 ? new PdfSize(CropBox.Width, CropBox.Height) : new PdfSize(CropBox.Height, CropBox.Width);

        /// <summary>Maps the page's content coordinates to the page as shown: the crop box's corner to 0,0, then the page's turn.</summary>
        public PdfMatrix Transform
        {
            get
            {
                double w = CropBox.Width, h = CropBox.Height, x0 = CropBox.Left, y0 = CropBox.Bottom;
                switch (rotation)
                {
                    case 90: return new PdfMatrix(0, -1, 1, 0, -y0, w + x0);
                    case 180: return new PdfMatrix(-1, 0, 0, -1, w + x0, h + y0);
                    case 270: return new PdfMatrix(0, 1, -1, 0, h + y0, -x0);
                    default: return new PdfMatrix(1, 0, 0, 1, -x0, -y0);
                }
            }
        }

        internal void AddOperation(Action<PdfContentByte> operation) => operations.Add(operation);

        internal void Stamp(PdfStamper stamper, int number)
        {
            if (operations.Count == 0)
                return;
            PdfContentByte canvas = stamper.GetOverContent(number);
            foreach (Action<PdfContentByte> operation in operations)
                operation(canvas);
        }

        internal void Rebind(byte[] source, int number)
        {
            Source = source;
            Number = number;
            operations.Clear();
            FlattenedFields.Clear();
        }

        internal PdfPage CloneFor(PdfDocument target) =>
            new PdfPage(target, Source, Number, new Rectangle((float)CropBox.Left, (float)CropBox.Bottom, (float)CropBox.Right, (float)CropBox.Top), rotation);

        /// <summary>An empty Letter page (612 x 792 points), from a one-page PDF made once.</summary>
        internal static PdfPage Blank(PdfDocument document) => new PdfPage(document, blankLetter.Value, 1, new Rectangle(612, 792), 0);
    }
}
