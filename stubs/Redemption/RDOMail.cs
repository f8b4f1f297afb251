// Stands in for Redemption's RDOMail and RDORecipients (a message and its recipients). The message is
// read from a .msg/.eml file with MsgReader; SaveAs writes it as HTML, MHTML, RTF, text, .msg or .eml.
// A new or changed message is stored as MIME (.eml form), the only form this stand-in writes itself.
using System;
using System.IO;
using Stubs.Shared;

namespace Redemption
{
    public class RDOMail
    {
        private string _file;

        internal RDOMail(MailMessage message, string file)
        {
            Message = message;
            _file = file;
        }

        internal MailMessage Message { get; }

        public string Subject
        {
            get => Message.Subject;
            set
            {
                Message.Subject = value ?? "";
                Message.Modified = true;
            }
        }

        /// <summary>The plain-text body; setting it makes the message a plain-text one.</summary>
        public string Body
        {
            get => Message.TextBody;
            set
            {
                Message.BodyText = value ?? "";
                Message.BodyHtml = null;
                Message.BodyRtf = null;
                Message.Modified = true;
            }
        }

        public string HTMLBody => Message.HtmlBody;
        public int BodyFormat => Message.BodyFormat;
        public string SenderName => Message.SenderName;
        public RDOAttachments Attachments => new RDOAttachments(Message);
        public RDORecipients Recipients => new RDORecipients(Message);

        /// <summary>
        /// The decrypted message; this same message when it is not encrypted. The stand-in holds no keys,
        /// so an encrypted message gives Nothing.
        /// </summary>
        public RDOMail GetDecryptedMessage()
        {
            return (Message.SecurityFlags & 1) != 0 ? null : this;
        }

        /// <summary>Replaces the message's content with a message file (type 1031, RFC 822 .eml; a .msg is read too).</summary>
        public void Import(string Path, object Type = null)
        {
            Message.ReplaceWith(MailMessage.Load(Path));
        }

        /// <summary>Writes the message to its file (the one it was made for, or the one it was read from).</summary>
        public void Save()
        {
            string target = _file ?? Message.SourcePath;
            if (target == null || (!Message.Modified && target == Message.SourcePath))
                return;
            File.WriteAllText(target, MailFileWriter.Mime(Message), System.Text.Encoding.ASCII);
            _file = target;
        }

        /// <summary>Writes the message as a file of the given save-as type (see Stubs.Shared.MailFileWriter).</summary>
        public void SaveAs(string Path, object Type = null)
        {
            MailFileWriter.Save(Message, FilePaths.Normalize(Path), Type == null ? MailFileWriter.OlMsg : Convert.ToInt32(Type));
        }

        /// <summary>
        /// Sends the message. There is no mail transport: it goes to the default store's Sent Items as an
        /// .eml file, and leaves the folder it was saved in.
        /// </summary>
        public void Send()
        {
            Message.SentOn = DateTime.Now;
            string sent = MailStore.NewItemPath(MailStore.DefaultFolder(5));
            File.WriteAllText(sent, MailFileWriter.Mime(Message), System.Text.Encoding.ASCII);
            Delete();
            _file = sent;
        }

        /// <summary>Deletes the message's file, when it has one.</summary>
        public void Delete()
        {
            string target = _file ?? Message.SourcePath;
            if (target != null && File.Exists(target))
                File.Delete(target);
        }
    }

    public class RDORecipients
    {
        private readonly MailMessage _message;

        internal RDORecipients(MailMessage message)
        {
            _message = message;
        }

        /// <summary>Adds a "To" recipient by name or address.</summary>
        public void Add(string Name)
        {
            _message.To.Add(Name);
            _message.Modified = true;
        }
    }
}
