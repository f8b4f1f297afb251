// Shared by the stand-ins for Outlook and Redemption: the e-mail behind an item, read with MsgReader
// from an Outlook .msg file or a MIME .eml file, or made new (and then written as MIME).
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using MsgReader.Mime.Header;

namespace Stubs.Shared
{
    internal sealed class MailMessage
    {
        private const uint PidTagMessageClass = 0x001A001F;

        /// <summary>File the message was read from; null for a new message.</summary>
        public string SourcePath { get; private set; }

        /// <summary>True when SourcePath is an Outlook .msg (compound) file, false for MIME.</summary>
        public bool IsMsgFile { get; private set; }

        /// <summary>Inside a .msg file, the storages that lead to an embedded message; empty for the file's own.</summary>
        public IList<string> StoragePath { get; private set; } = new string[0];

        /// <summary>Set when a property was changed after reading, so the source file no longer matches.</summary>
        public bool Modified { get; set; }

        public string MessageClass { get; set; } = "IPM.Note";
        public string Subject { get; set; } = "";
        public string SenderName { get; set; } = "";
        public string SenderEmail { get; set; } = "";
        public List<string> To { get; } = new List<string>();
        public List<string> Cc { get; } = new List<string>();
        public List<string> Categories { get; } = new List<string>();
        public DateTime? SentOn { get; set; }
        public DateTime? ReceivedOn { get; set; }
        public DateTime CreationTime { get; set; } = DateTime.Now;
        public string BodyText { get; set; }
        public string BodyHtml { get; set; }
        public string BodyRtf { get; set; }
        public List<MailAttachment> Attachments { get; } = new List<MailAttachment>();

        /// <summary>Outlook's follow-up flag (0 none, 1 complete, 2 marked) and billing text, kept in X- headers.</summary>
        public int FlagStatus { get; set; }
        public string BillingInformation { get; set; } = "";

        /// <summary>Security flags as MAPI keeps them: 1 encrypted, 2 signed.</summary>
        public int SecurityFlags { get; set; }

        /// <summary>Start of an appointment, and whether it recurs.</summary>
        public DateTime? AppointmentStart { get; set; }
        public bool IsRecurring { get; set; }

        /// <summary>Outlook's body format: 1 plain text, 2 HTML, 3 rich text.</summary>
        public int BodyFormat
        {
            get
            {
                if (!string.IsNullOrEmpty(BodyHtml))
                    return 2;
                if (!string.IsNullOrEmpty(BodyRtf))
                    return 3;
                return 1;
            }
        }

        /// <summary>The plain-text body, derived from the HTML or RTF body when there is no text one.</summary>
        public string TextBody
        {
            get
            {
                if (!string.IsNullOrEmpty(BodyText))
                    return BodyText;
                if (!string.IsNullOrEmpty(BodyHtml))
                {
                    // Outlook's text form of an HTML body shows an inline picture as "[cid:...]".
                    string html = Regex.Replace(BodyHtml, @"<img\b[^>]*?src\s*=\s*[""']?cid:([^""'\s>]+)[^>]*>", "[cid:$1]", RegexOptions.IgnoreCase);
                    return DocumentTextReader.HtmlToText(html);
                }
                if (!string.IsNullOrEmpty(BodyRtf))
                    return DocumentTextReader.RtfToText(BodyRtf);
                return "";
            }
        }

        /// <summary>The HTML body; a plain or RTF message gets its text in a minimal page.</summary>
        public string HtmlBody
        {
            get
            {
                if (!string.IsNullOrEmpty(BodyHtml))
                    return BodyHtml;
                return "<html><body>" + MailFileWriter.TextToHtml(TextBody) + "</body></html>";
            }
        }

        /// <summary>Reads a .msg or .eml file, told apart by content rather than by name.</summary>
        public static MailMessage Load(string path)
        {
            path = FilePaths.Normalize(path);
            if (!File.Exists(path))
                throw new FileNotFoundException("The message file was not found.", path);
            if (MsgStorage.IsCompoundFile(path))
            {
                using (var msg = new MsgReader.Outlook.Storage.Message(path))
                    return FromMsg(msg, path, new string[0]);
            }
            MailMessage message = FromMime(MsgReader.Mime.Message.Load(new FileInfo(path)));
            message.SourcePath = path;
            if (message.CreationTime == default(DateTime))
                message.CreationTime = File.GetCreationTime(path);
            return message;
        }

        private static MailMessage FromMsg(MsgReader.Outlook.Storage.Message msg, string file, IList<string> storagePath)
        {
            var message = new MailMessage
            {
                SourcePath = file,
                IsMsgFile = true,
                StoragePath = storagePath,
                Subject = msg.Subject ?? "",
                SenderName = msg.Sender?.DisplayName ?? "",
                SenderEmail = msg.Sender?.Email ?? "",
                SentOn = msg.SentOn?.LocalDateTime,
                ReceivedOn = msg.ReceivedOn?.LocalDateTime,
                BodyText = msg.BodyText,
                BodyHtml = msg.BodyHtml,
                BodyRtf = msg.BodyRtf,
            };
            message.CreationTime = msg.CreationTime?.LocalDateTime ?? message.SentOn ?? File.GetCreationTime(file);
            message.To.AddRange(Split(msg.GetEmailRecipients(MsgReader.Outlook.RecipientType.To, false, false)));
            message.Cc.AddRange(Split(msg.GetEmailRecipients(MsgReader.Outlook.RecipientType.Cc, false, false)));
            message.Categories.AddRange(msg.Categories ?? (IEnumerable<string>)new string[0]);
            message.MessageClass = MsgStorage.ReadProperty(file, storagePath, PidTagMessageClass) as string ?? ClassOf(msg.Type);
            if (msg.Type.ToString().StartsWith("EmailEncrypted", StringComparison.Ordinal))
                message.SecurityFlags = 1;
            else if (msg.Type.ToString().StartsWith("EmailClearSigned", StringComparison.Ordinal))
                message.SecurityFlags = 2;
            if (msg.Appointment != null)
            {
                message.AppointmentStart = msg.Appointment.Start?.LocalDateTime;
                message.IsRecurring = !string.IsNullOrEmpty(msg.Appointment.RecurrencePattern);
            }

            // Embedded messages are matched to their attachment storages by order.
            IList<string> embeddedStorages = MsgStorage.EmbeddedAttachmentStorages(file, storagePath);
            int embeddedIndex = 0;
            foreach (object item in msg.Attachments)
            {
                if (item is MsgReader.Outlook.Storage.Attachment attachment)
                {
                    message.Attachments.Add(new MailAttachment(attachment.FileName ?? "", attachment.Data ?? new byte[0],
                        attachment.ContentId ?? "", attachment.Hidden));
                }
                else if (item is MsgReader.Outlook.Storage.Message embedded && embeddedIndex < embeddedStorages.Count)
                {
                    var path = new List<string>(storagePath) { embeddedStorages[embeddedIndex++], MsgStorage.EmbeddedMessageStorage };
                    MailMessage inner = FromMsg(embedded, file, path);
                    string name = string.IsNullOrEmpty(inner.Subject) ? "Untitled" : inner.Subject;
                    message.Attachments.Add(new MailAttachment(name + ".msg", inner));
                }
            }
            return message;
        }

        private static MailMessage FromMime(MsgReader.Mime.Message mime)
        {
            MessageHeader headers = mime.Headers;
            var message = new MailMessage
            {
                Subject = headers.Subject ?? "",
                SenderName = headers.From?.DisplayName ?? "",
                SenderEmail = headers.From?.Address ?? "",
                SentOn = headers.DateSent == default(DateTimeOffset) ? (DateTime?)null : headers.DateSent.LocalDateTime,
                BodyText = mime.TextBody?.GetBodyAsText(),
                BodyHtml = mime.HtmlBody?.GetBodyAsText(),
            };
            message.ReceivedOn = message.SentOn;
            message.CreationTime = message.SentOn ?? default(DateTime);
            if (int.TryParse(headers.UnknownHeaders[MailFileWriter.FlagStatusHeader], out int flagStatus))
                message.FlagStatus = flagStatus;
            message.BillingInformation = headers.UnknownHeaders[MailFileWriter.BillingInformationHeader] ?? "";
            if (string.IsNullOrEmpty(message.SenderName))
                message.SenderName = message.SenderEmail;
            message.To.AddRange(headers.To.Select(Display));
            message.Cc.AddRange(headers.Cc.Select(Display));
            message.Categories.AddRange(headers.Keywords);

            // S/MIME: "application/(x-)pkcs7-mime" is encrypted unless its smime-type says signed-data.
            string mediaType = (headers.ContentType?.MediaType ?? "").ToLowerInvariant();
            string smimeType = headers.ContentType?.Parameters["smime-type"] ?? "";
            bool opaqueSigned = smimeType.Equals("signed-data", StringComparison.OrdinalIgnoreCase);
            if ((mediaType.EndsWith("pkcs7-mime", StringComparison.Ordinal) && !opaqueSigned) || mediaType == "multipart/encrypted")
            {
                message.SecurityFlags = 1;
                message.MessageClass = "IPM.Note.SMIME";
            }
            else if (mediaType == "multipart/signed" || opaqueSigned)
            {
                message.SecurityFlags = 2;
                message.MessageClass = "IPM.Note.SMIME.MultipartSigned";
            }

            string html = message.BodyHtml ?? "";
            foreach (MsgReader.Mime.MessagePart part in mime.Attachments)
            {
                string name = part.FileName ?? "";
                bool isMessage = string.Equals(part.ContentType?.MediaType, "message/rfc822", StringComparison.OrdinalIgnoreCase);
                if (isMessage && !name.EndsWith(".eml", StringComparison.OrdinalIgnoreCase))
                    name += ".eml";
                string contentId = part.ContentId ?? "";
                // MIME has no "hidden" flag: an inline part that the HTML body shows counts as hidden, as Outlook marks it.
                bool hidden = part.IsInline && contentId.Length > 0 && html.IndexOf("cid:" + contentId, StringComparison.OrdinalIgnoreCase) >= 0;
                message.Attachments.Add(new MailAttachment(name, part.Body ?? new byte[0], contentId, hidden));
            }
            return message;
        }

        private static string Display(RfcMailAddress address)
        {
            if (string.IsNullOrEmpty(address.DisplayName) || address.DisplayName == address.Address)
                return address.Address ?? address.Raw;
            return address.DisplayName + " <" + address.Address + ">";
        }

        private static IEnumerable<string> Split(string recipients)
        {
            return (recipients ?? "").Split(';').Select(r => r.Trim()).Where(r => r.Length > 0);
        }

        /// <summary>The message class MsgReader's type stands for, when the file does not state one.</summary>
        private static string ClassOf(MsgReader.Outlook.MessageType type)
        {
            string name = type.ToString();
            if (name.StartsWith("Appointment", StringComparison.Ordinal))
                return name == "Appointment" ? "IPM.Appointment" : "IPM.Schedule.Meeting.Request";
            if (name.StartsWith("Task", StringComparison.Ordinal))
                return "IPM.Task";
            switch (name)
            {
                case "Contact": return "IPM.Contact";
                case "StickyNote": return "IPM.StickyNote";
                case "Journal": return "IPM.Activity";
                default: return "IPM.Note";
            }
        }

        /// <summary>A new, empty message of the given class (nothing is written until it is saved).</summary>
        public static MailMessage CreateNew(string messageClass)
        {
            return new MailMessage { MessageClass = string.IsNullOrEmpty(messageClass) ? "IPM.Note" : messageClass, Modified = true };
        }

        /// <summary>Replaces this message's content with that of another file, keeping nothing of the old one.</summary>
        public void ReplaceWith(MailMessage other)
        {
            SourcePath = other.SourcePath;
            IsMsgFile = other.IsMsgFile;
            StoragePath = other.StoragePath;
            Modified = other.Modified;
            MessageClass = other.MessageClass;
            Subject = other.Subject;
            SenderName = other.SenderName;
            SenderEmail = other.SenderEmail;
            To.Clear();
            To.AddRange(other.To);
            Cc.Clear();
            Cc.AddRange(other.Cc);
            Categories.Clear();
            Categories.AddRange(other.Categories);
            SentOn = other.SentOn;
            ReceivedOn = other.ReceivedOn;
            CreationTime = other.CreationTime;
            BodyText = other.BodyText;
            BodyHtml = other.BodyHtml;
            BodyRtf = other.BodyRtf;
            Attachments.Clear();
            Attachments.AddRange(other.Attachments);
            SecurityFlags = other.SecurityFlags;
            FlagStatus = other.FlagStatus;
            BillingInformation = other.BillingInformation;
            AppointmentStart = other.AppointmentStart;
            IsRecurring = other.IsRecurring;
        }
    }

    /// <summary>An attachment of a message: a file's bytes, or an embedded .msg message.</summary>
    internal sealed class MailAttachment
    {
        private readonly byte[] _data;

        public MailAttachment(string fileName, byte[] data, string contentId, bool hidden)
        {
            FileName = fileName;
            _data = data;
            ContentId = contentId;
            Hidden = hidden;
        }

        public MailAttachment(string fileName, MailMessage embedded)
        {
            FileName = fileName;
            Embedded = embedded;
            ContentId = "";
        }

        public string FileName { get; }

        /// <summary>Content id that an HTML body refers to as "cid:..."; empty when there is none.</summary>
        public string ContentId { get; }

        /// <summary>Outlook's hidden-attachment flag (inline pictures of an HTML body).</summary>
        public bool Hidden { get; }

        /// <summary>The embedded message of an Outlook "attached item"; null for a file attachment.</summary>
        public MailMessage Embedded { get; }

        /// <summary>The file's bytes (empty for an embedded message).</summary>
        public byte[] Data => _data ?? new byte[0];

        /// <summary>Writes the attachment as a file: its bytes, or the embedded message as a .msg file.</summary>
        public void SaveAsFile(string path)
        {
            if (Embedded != null)
                MailFileWriter.Save(Embedded, path, MailFileWriter.OlMsgUnicode);
            else
                File.WriteAllBytes(path, Data);
        }
    }
}
