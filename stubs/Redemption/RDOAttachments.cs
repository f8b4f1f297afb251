// Stands in for Redemption's RDOAttachments and RDOAttachment (a message's attachments, with their MAPI
// fields), as read from the message's .msg/.eml file with MsgReader.
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using Stubs.Shared;

namespace Redemption
{
    public class RDOAttachments : IEnumerable
    {
        private readonly List<RDOAttachment> _attachments;

        internal RDOAttachments(MailMessage message)
        {
            _attachments = message.Attachments.Select(a => new RDOAttachment(a)).ToList();
        }

        public int Count => _attachments.Count;

        /// <summary>The attachment at a position from 1.</summary>
        public RDOAttachment Item(int Index)
        {
            return _attachments[Index - 1];
        }

        public IEnumerator GetEnumerator()
        {
            return _attachments.GetEnumerator();
        }
    }

    public class RDOAttachment
    {
        private const int PidTagAttachContentIdA = 0x3712001E;
        private const int PidTagAttachContentIdW = 0x3712001F;
        private const int PidTagAttachmentHidden = 0x7FFE000B;

        private readonly MailAttachment _attachment;

        internal RDOAttachment(MailAttachment attachment)
        {
            _attachment = attachment;
        }

        public string FileName => _attachment.FileName;

        /// <summary>
        /// A MAPI property of the attachment by tag. The stand-in keeps two: the content id (the "cid:" name
        /// an HTML body uses) and the hidden flag; any other tag gives Nothing, as an unset property does.
        /// </summary>
        public object Fields(int PropTag)
        {
            switch (PropTag)
            {
                case PidTagAttachContentIdA:
                case PidTagAttachContentIdW:
                    return _attachment.ContentId;
                case PidTagAttachmentHidden:
                    return _attachment.Hidden;
                default:
                    return null;
            }
        }

        /// <summary>Writes the attachment's bytes (an attached item as a .msg file).</summary>
        public void SaveAsFile(string Path)
        {
            _attachment.SaveAsFile(FilePaths.Normalize(Path));
        }
    }
}
