// Stand-in for GemBox.Pdf's outlines (bookmarks) and embedded files (GemBox.Pdf: PdfOutline,
// PdfFileSpecification and their collections), a commercial library that no registry serves. Both are kept
// as objects by the document and written by iTextSharp when it is flushed: outlines through
// PdfStamper.Outlines, embedded files as the catalog's Names/EmbeddedFiles name tree.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.util;
using iTextSharp.text.pdf;

namespace GemBox.Pdf
{
    public enum PdfDestinationViewType { FitPage }

    public sealed class PdfOutline
    {
        internal PdfOutline(string title)
        {
            Title = title;
            Outlines = new PdfOutlineCollection();
        }

        public string Title { get; set; }
        public PdfOutlineCollection Outlines { get; }
        internal PdfPage Page { get; private set; }

        /// <summary>Makes the outline open the page (shown whole).</summary>
        public void SetDestination(PdfPage page, PdfDestinationViewType viewType) => Page = page;
    }

    public sealed class PdfOutlineCollection
    {
        private readonly List<PdfOutline> list = new List<PdfOutline>();

        public int Count => list.Count;

        public void RemoveAt(int index) => list.RemoveAt(index);

        public PdfOutline AddLast(string title)
        {
            var outline = new PdfOutline(title);
            list.Add(outline);
            return outline;
        }

        /// <summary>Adds copies of other outlines, their pages mapped by pageOf (an unmapped page leaves no destination).</summary>
        internal void CopyFrom(PdfOutlineCollection other, Func<PdfPage, PdfPage> pageOf)
        {
            foreach (PdfOutline outline in other.list.ToList())
            {
                PdfOutline copy = AddLast(outline.Title);
                if (outline.Page != null && pageOf(outline.Page) != null)
                    copy.SetDestination(pageOf(outline.Page), PdfDestinationViewType.FitPage);
                copy.Outlines.CopyFrom(outline.Outlines, pageOf);
            }
        }

        /// <summary>Takes the bookmarks iTextSharp read; a destination "n ..." opens page n.</summary>
        internal void Read(IList<INullValueDictionary<string, object>> bookmarks, Func<int, PdfPage> pageAt)
        {
            if (bookmarks == null)
                return;
            foreach (INullValueDictionary<string, object> bookmark in bookmarks)
            {
                PdfOutline outline = AddLast(bookmark.TryGetValue("Title", out object title) ? title as string ?? "" : "");
                if (bookmark.TryGetValue("Page", out object page) && page is string destination
                    && int.TryParse(destination.Split(' ')[0], out int number) && pageAt(number) != null)
                    outline.SetDestination(pageAt(number), PdfDestinationViewType.FitPage);
                if (bookmark.TryGetValue("Kids", out object kids))
                    outline.Outlines.Read(kids as IList<INullValueDictionary<string, object>>, pageAt);
            }
        }

        /// <summary>The outlines as iTextSharp bookmarks; numberOf gives a page's number, 0 when it is not in the document.</summary>
        internal IList<INullValueDictionary<string, object>> ToBookmarks(Func<PdfPage, int> numberOf)
        {
            var bookmarks = new List<INullValueDictionary<string, object>>();
            foreach (PdfOutline outline in list)
            {
                var bookmark = new NullValueDictionary<string, object> { ["Title"] = outline.Title ?? "" };
                int number = outline.Page != null ? numberOf(outline.Page) : 0;
                if (number > 0)
                {
                    bookmark["Action"] = "GoTo";
                    bookmark["Page"] = number + " Fit";
                }
                if (outline.Outlines.Count > 0)
                    bookmark["Kids"] = outline.Outlines.ToBookmarks(numberOf);
                bookmarks.Add(bookmark);
            }
            return bookmarks;
        }
    }

    public sealed class PdfEmbeddedFile
    {
        private readonly byte[] content;

        internal PdfEmbeddedFile(byte[] content) { this.content = content; }

        internal byte[] Content => content;

        public Stream OpenRead() => new MemoryStream(content, false);
    }

    public sealed class PdfFileSpecification
    {
        internal PdfFileSpecification(string name, string description, byte[] content)
        {
            Name = name;
            Description = description;
            EmbeddedFile = new PdfEmbeddedFile(content);
        }

        public string Name { get; set; }
        public string Description { get; set; }
        public PdfEmbeddedFile EmbeddedFile { get; }
    }

    /// <summary>The document's embedded files (attachments), keyed by name.</summary>
    public sealed class PdfEmbeddedFileCollection : IEnumerable<KeyValuePair<string, PdfFileSpecification>>
    {
        private readonly List<PdfFileSpecification> list = new List<PdfFileSpecification>();

        public int Count => list.Count;

        /// <summary>Embeds the file; its name is the file's name.</summary>
        public KeyValuePair<string, PdfFileSpecification> Add(string fileName)
        {
            var specification = new PdfFileSpecification(Path.GetFileName(fileName), null, File.ReadAllBytes(fileName));
            list.Add(specification);
            return new KeyValuePair<string, PdfFileSpecification>(specification.Name, specification);
        }

        public IEnumerator<KeyValuePair<string, PdfFileSpecification>> GetEnumerator() =>
            list.Select(s => new KeyValuePair<string, PdfFileSpecification>(s.Name, s)).ToList().GetEnumerator();

        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();

        internal void Read(PdfReader reader)
        {
            PdfDictionary tree = reader.Catalog.GetAsDict(PdfName.Names)?.GetAsDict(PdfName.Embeddedfiles);
            if (tree == null)
                return;
            foreach (KeyValuePair<string, PdfObject> entry in PdfNameTree.ReadTree(tree))
            {
                var specification = PdfReader.GetPdfObject(entry.Value) as PdfDictionary;
                var stream = PdfReader.GetPdfObject(specification?.GetAsDict(PdfName.EF)?.Get(PdfName.F)) as PrStream;
                if (stream == null)
                    continue;
                string name = (specification.GetAsString(PdfName.Uf) ?? specification.GetAsString(PdfName.F))?.ToUnicodeString() ?? entry.Key;
                string description = specification.GetAsString(PdfName.Desc)?.ToUnicodeString();
                list.Add(new PdfFileSpecification(name, description, PdfReader.GetStreamBytes(stream)));
            }
        }

        /// <summary>Replaces the catalog's embedded-files name tree with these files (keys made unique).</summary>
        internal void Write(PdfDictionary catalog, PdfWriter writer)
        {
            PdfDictionary names = catalog.GetAsDict(PdfName.Names);
            names?.Remove(PdfName.Embeddedfiles);
            if (list.Count == 0)
                return;
            if (names == null)
                catalog.Put(PdfName.Names, names = new PdfDictionary());

            var tree = new NullValueDictionary<string, PdfObject>();
            foreach (PdfFileSpecification specification in list)
            {
                string name = string.IsNullOrEmpty(specification.Name) ? "attachment" : specification.Name;
                var file = iTextSharp.text.pdf.PdfFileSpecification.FileEmbedded(writer, name, name, specification.EmbeddedFile.Content);
                file.Put(PdfName.Uf, new PdfString(name, PdfObject.TEXT_UNICODE));
                if (specification.Description != null)
                    file.Put(PdfName.Desc, new PdfString(specification.Description, PdfObject.TEXT_UNICODE));
                string key = name;
                for (int n = 2; tree.ContainsKey(key); n++)
                    key = name + " (" + n + ")";
                tree[key] = writer.AddToBody(file).IndirectReference;
            }
            names.Put(PdfName.Embeddedfiles, writer.AddToBody(PdfNameTree.WriteTree(tree, writer)).IndirectReference);
        }
    }
}
