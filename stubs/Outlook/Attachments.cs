// Stands in for Microsoft.Office.Interop.Outlook.Attachments and Attachment (an Outlook item's attachments),
// as read from the item's .msg/.eml file with MsgReader.
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using Stubs.Shared;

namespace Microsoft.Office.Interop.Outlook
{
    public class Attachments : IEnumerable
    {
        private readonly List<Attachment> _attachments;

        internal Attachments(MailMessage message)
        {
            _attachments = message.Attachments.Select(a => new Attachment(a)).ToList();
        }

        public int Count => _attachments.Count;

        /// <summary>The attachment at a position from 1.</summary>
        public Attachment Item(int Index)
        {
            return _attachments[Index - 1];
        }

        public IEnumerator GetEnumerator()
        {
            return _attachments.GetEnumerator();
        }
    }

    public class Attachment
    {
        private readonly MailAttachment _attachment;

        internal Attachment(MailAttachment attachment)
        {
            _attachment = attachment;
        }

        public string FileName => _attachment.FileName;

        /// <summary>Writes the attachment's bytes (an attached item as a .msg file).</summary>
        public void SaveAsFile(string Path)
        {
            _attachment.SaveAsFile(FilePaths.Normalize(Path));
        }
    }
}
