// Stands in for Microsoft.Office.Interop.Outlook.Attachments and Attachment (an Outlook item's attachments),
// as read from the item's .msg/.eml file with MsgReader. Adding and deleting change the item, which Save
// writes back.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Stubs.Shared;

namespace Microsoft.Office.Interop.Outlook
{
    public class Attachments : IEnumerable
    {
        private readonly OutlookItem _item;
        private readonly List<Attachment> _attachments;

        internal Attachments(OutlookItem item)
        {
            _item = item;
            _attachments = item.Message.Attachments.Select(a => new Attachment(item, a)).ToList();
        }

        public int Count => _attachments.Count;

        /// <summary>The attachment at a position from 1.</summary>
        public Attachment Item(int Index)
        {
            return _attachments[Index - 1];
        }

        /// <summary>
        /// Attaches a file (by its path) or an item (as an attached item), named DisplayName when one is given,
        /// else by the file's name. Type and Position are not kept. Nothing when an add-in cancelled it.
        /// </summary>
        public Attachment Add(object Source, object Type = null, object Position = null, object DisplayName = null)
        {
            MailAttachment attachment;
            if (Source is OutlookItem item)
            {
                string name = string.IsNullOrEmpty(item.Subject) ? "Untitled" : item.Subject;
                attachment = new MailAttachment(name + ".msg", item.Message);
            }
            else
            {
                string path = FilePaths.Normalize(Convert.ToString(Source));
                string name = DisplayName as string;
                if (string.IsNullOrEmpty(name))
                    name = System.IO.Path.GetFileName(path);
                attachment = new MailAttachment(name, File.ReadAllBytes(path), "", false);
            }
            Attachment added = _item.AddAttachment(attachment);
            if (added != null)
                _attachments.Add(added);
            return added;
        }

        public IEnumerator GetEnumerator()
        {
            return _attachments.GetEnumerator();
        }
    }

    public class Attachment
    {
        private readonly OutlookItem _item;
        private readonly MailAttachment _attachment;

        internal Attachment(OutlookItem item, MailAttachment attachment)
        {
            _item = item;
            _attachment = attachment;
        }

        public string FileName => _attachment.FileName;

        /// <summary>An attached item, or a file's bytes.</summary>
        public OlAttachmentType Type => _attachment.Embedded != null ? OlAttachmentType.olEmbeddeditem : OlAttachmentType.olByValue;

        /// <summary>Writes the attachment's bytes (an attached item as a .msg file).</summary>
        public void SaveAsFile(string Path)
        {
            _attachment.SaveAsFile(FilePaths.Normalize(Path));
        }

        /// <summary>The attachment written to a file of its name in a new temporary folder, as Outlook keeps one.</summary>
        public string GetTemporaryFilePath()
        {
            string folder = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "OutlookAttachments", Guid.NewGuid().ToString("N").Substring(0, 8));
            Directory.CreateDirectory(folder);
            string path = System.IO.Path.Combine(folder, _attachment.FileName);
            _attachment.SaveAsFile(path);
            return path;
        }

        /// <summary>Takes the attachment off its item (Save writes the item without it).</summary>
        public void Delete()
        {
            _item.Message.Attachments.Remove(_attachment);
            _item.Message.Modified = true;
        }
    }
}
