// Shared by the stand-ins for Outlook and Redemption: "save an item as" a file (HTML, MHTML, RTF, text,
// .msg or MIME .eml), and the MIME form in which this stand-in stores messages it makes or changes.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;

namespace Stubs.Shared
{
    internal static class MailFileWriter
    {
        // Save-as type numbers. Outlook's OlSaveAsType and Redemption share 0-10; the numbers from 1024 up are
        // Redemption's own, as 005 uses them (mWordAutomation.SaveEmailToTempFileRDO, ExtractEmlFile):
        // 1026 RTF and 1028 MHTML where message headers are to be discarded, 1031 the RFC 822 (.eml) form,
        // 1033 HTML.
        public const int OlTxt = 0;
        public const int OlRtf = 1;
        public const int OlMsg = 3;
        public const int OlDoc = 4;
        public const int OlHtml = 5;
        public const int OlMsgUnicode = 9;
        public const int OlMhtml = 10;
        public const int RdoRtfNoHeaders = 1026;
        public const int RdoMhtmlNoHeaders = 1028;
        public const int RdoRfc822 = 1031;
        public const int RdoHtml = 1033;

        /// <summary>Headers in which the stand-in keeps Outlook's flag status and billing information.</summary>
        public const string FlagStatusHeader = "X-Flag-Status";
        public const string BillingInformationHeader = "X-Billing-Information";

        /// <summary>Writes the message to path in the form the save-as type names.</summary>
        public static void Save(MailMessage message, string path, int type)
        {
            switch (type)
            {
                case OlTxt:
                    File.WriteAllText(path, HeaderText(message) + Environment.NewLine + message.TextBody, new UTF8Encoding(true));
                    break;
                case OlRtf:
                    // Outlook's "Word document" form: Word reads RTF under a .doc name.
                case OlDoc:
                    File.WriteAllText(path, Rtf(message, true), Encoding.ASCII);
                    break;
                case RdoRtfNoHeaders:
                    File.WriteAllText(path, Rtf(message, false), Encoding.ASCII);
                    break;
                case OlHtml:
                case RdoHtml:
                    File.WriteAllText(path, Html(message, true, true), new UTF8Encoding(false));
                    break;
                case OlMhtml:
                    File.WriteAllText(path, Mhtml(message, true), Encoding.ASCII);
                    break;
                case RdoMhtmlNoHeaders:
                    File.WriteAllText(path, Mhtml(message, false), Encoding.ASCII);
                    break;
                case OlMsg:
                case OlMsgUnicode:
                    SaveMsg(message, path);
                    break;
                case RdoRfc822:
                    File.WriteAllText(path, Mime(message), Encoding.ASCII);
                    break;
                default:
                    throw new ArgumentException("Save-as type " + type + " is not written by this stand-in.");
            }
        }

        /// <summary>
        /// An unchanged .msg message is copied as it is (an embedded one is lifted out into a file of its own);
        /// a message read from an .eml file keeps its MIME bytes. A new or changed message is written as MIME,
        /// which this stand-in also reads back from a .msg name.
        /// </summary>
        private static void SaveMsg(MailMessage message, string path)
        {
            if (message.SourcePath != null && !message.Modified)
            {
                if (message.IsMsgFile && message.StoragePath.Count > 0)
                {
                    MsgStorage.ExtractEmbedded(message.SourcePath, message.StoragePath, path);
                    return;
                }
                if (!string.Equals(FilePaths.Normalize(message.SourcePath), FilePaths.Normalize(path), StringComparison.Ordinal))
                    File.Copy(message.SourcePath, path, true);
                return;
            }
            File.WriteAllText(path, Mime(message), Encoding.ASCII);
        }

        /// <summary>The header lines Outlook prints above a saved message.</summary>
        private static IList<KeyValuePair<string, string>> Headers(MailMessage message)
        {
            var headers = new List<KeyValuePair<string, string>>();
            string from = message.SenderName;
            if (!string.IsNullOrEmpty(message.SenderEmail) && message.SenderEmail != message.SenderName)
                from = string.IsNullOrEmpty(from) ? message.SenderEmail : from + " <" + message.SenderEmail + ">";
            headers.Add(new KeyValuePair<string, string>("From", from));
            if (message.SentOn.HasValue)
                headers.Add(new KeyValuePair<string, string>("Sent", message.SentOn.Value.ToString("dddd, MMMM d, yyyy h:mm tt", System.Globalization.CultureInfo.InvariantCulture)));
            headers.Add(new KeyValuePair<string, string>("To", string.Join("; ", message.To)));
            if (message.Cc.Count > 0)
                headers.Add(new KeyValuePair<string, string>("Cc", string.Join("; ", message.Cc)));
            headers.Add(new KeyValuePair<string, string>("Subject", message.Subject));
            string[] shown = message.Attachments.Where(a => !a.Hidden).Select(a => a.FileName).ToArray();
            if (shown.Length > 0)
                headers.Add(new KeyValuePair<string, string>("Attachments", string.Join("; ", shown)));
            return headers;
        }

        private static string HeaderText(MailMessage message)
        {
            var text = new StringBuilder();
            foreach (var header in Headers(message))
                text.Append(header.Key).Append(": ").AppendLine(header.Value);
            return text.ToString();
        }

        public static string TextToHtml(string text)
        {
            return WebUtility.HtmlEncode(text ?? "").Replace("\r\n", "\n").Replace("\n", "<br>\n");
        }

        /// <summary>
        /// An HTML page: the header block, then the body (the inside of the message's own body element).
        /// With inlinePictures, "cid:" pictures become data: addresses so the page stands alone.
        /// </summary>
        private static string Html(MailMessage message, bool withHeaders, bool inlinePictures)
        {
            string body;
            string head = "";
            if (!string.IsNullOrEmpty(message.BodyHtml))
            {
                body = message.BodyHtml;
                Match headMatch = Regex.Match(body, @"<head\b[^>]*>(.*?)</head\s*>", RegexOptions.IgnoreCase | RegexOptions.Singleline);
                if (headMatch.Success)
                    head = Regex.Replace(headMatch.Groups[1].Value, @"<title\b.*?</title\s*>", "", RegexOptions.IgnoreCase | RegexOptions.Singleline);
                Match bodyMatch = Regex.Match(body, @"<body\b[^>]*>(.*?)(</body\s*>|$)", RegexOptions.IgnoreCase | RegexOptions.Singleline);
                if (bodyMatch.Success)
                    body = bodyMatch.Groups[1].Value;
                if (inlinePictures)
                {
                    foreach (MailAttachment picture in message.Attachments.Where(a => a.ContentId.Length > 0 && a.Embedded == null))
                    {
                        string data = "data:" + MimeType(picture.FileName) + ";base64," + Convert.ToBase64String(picture.Data);
                        body = Regex.Replace(body, "cid:" + Regex.Escape(picture.ContentId), data.Replace("$", "$$"), RegexOptions.IgnoreCase);
                    }
                }
            }
            else
            {
                body = "<div>" + TextToHtml(message.TextBody) + "</div>";
            }

            var html = new StringBuilder();
            html.Append("<html>\r\n<head>\r\n<meta charset=\"utf-8\">\r\n<title>")
                .Append(WebUtility.HtmlEncode(message.Subject)).Append("</title>\r\n").Append(head).Append("</head>\r\n<body>\r\n");
            if (withHeaders)
            {
                html.Append("<table class=\"MessageHeaders\">\r\n");
                foreach (var header in Headers(message))
                    html.Append("<tr><th align=\"left\" valign=\"top\">").Append(header.Key).Append(":</th><td>")
                        .Append(WebUtility.HtmlEncode(header.Value)).Append("</td></tr>\r\n");
                html.Append("</table>\r\n<hr>\r\n");
            }
            html.Append(body).Append("\r\n</body>\r\n</html>\r\n");
            return html.ToString();
        }

        /// <summary>A MIME web archive: the HTML page, with the message's inline pictures as related parts.</summary>
        private static string Mhtml(MailMessage message, bool withHeaders)
        {
            string boundary = "----=_StandIn_" + Guid.NewGuid().ToString("N");
            var mime = new StringBuilder();
            mime.Append("MIME-Version: 1.0\r\n")
                .Append("Subject: ").Append(EncodeHeader(message.Subject)).Append("\r\n")
                .Append("Content-Type: multipart/related; boundary=\"").Append(boundary).Append("\"; type=\"text/html\"\r\n\r\n");
            mime.Append("--").Append(boundary).Append("\r\n");
            AppendBase64Part(mime, "text/html; charset=\"utf-8\"", null, Encoding.UTF8.GetBytes(Html(message, withHeaders, false)));
            foreach (MailAttachment picture in message.Attachments.Where(a => a.ContentId.Length > 0 && a.Embedded == null))
            {
                mime.Append("--").Append(boundary).Append("\r\n");
                mime.Append("Content-ID: <").Append(picture.ContentId).Append(">\r\n");
                AppendBase64Part(mime, MimeType(picture.FileName) + "; name=\"" + picture.FileName + "\"", null, picture.Data);
            }
            mime.Append("--").Append(boundary).Append("--\r\n");
            return mime.ToString();
        }

        /// <summary>An RFC 822 message: headers, the text and HTML bodies, and the attachments.</summary>
        public static string Mime(MailMessage message)
        {
            string mixed = "----=_StandIn_" + Guid.NewGuid().ToString("N");
            string alternative = "----=_StandIn_" + Guid.NewGuid().ToString("N");
            var mime = new StringBuilder();
            string from = string.IsNullOrEmpty(message.SenderEmail) ? EncodeHeader(message.SenderName) : EncodeHeader(message.SenderName) + " <" + message.SenderEmail + ">";
            if (from.Trim().Length > 0)
                mime.Append("From: ").Append(from).Append("\r\n");
            if (message.To.Count > 0)
                mime.Append("To: ").Append(EncodeHeader(string.Join(", ", message.To))).Append("\r\n");
            if (message.Cc.Count > 0)
                mime.Append("Cc: ").Append(EncodeHeader(string.Join(", ", message.Cc))).Append("\r\n");
            mime.Append("Subject: ").Append(EncodeHeader(message.Subject)).Append("\r\n");
            if (message.Categories.Count > 0)
                mime.Append("Keywords: ").Append(EncodeHeader(string.Join(", ", message.Categories))).Append("\r\n");
            DateTime date = message.SentOn ?? message.CreationTime;
            mime.Append("Date: ").Append(date.ToUniversalTime().ToString("ddd, dd MMM yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture)).Append(" +0000\r\n");
            mime.Append("X-Message-Class: ").Append(message.MessageClass).Append("\r\n");
            if (message.FlagStatus != 0)
                mime.Append(FlagStatusHeader).Append(": ").Append(message.FlagStatus).Append("\r\n");
            if (!string.IsNullOrEmpty(message.BillingInformation))
                mime.Append(BillingInformationHeader).Append(": ").Append(EncodeHeader(message.BillingInformation)).Append("\r\n");
            mime.Append("MIME-Version: 1.0\r\n");
            mime.Append("Content-Type: multipart/mixed; boundary=\"").Append(mixed).Append("\"\r\n\r\n");

            mime.Append("--").Append(mixed).Append("\r\n");
            mime.Append("Content-Type: multipart/alternative; boundary=\"").Append(alternative).Append("\"\r\n\r\n");
            mime.Append("--").Append(alternative).Append("\r\n");
            AppendBase64Part(mime, "text/plain; charset=\"utf-8\"", null, Encoding.UTF8.GetBytes(message.TextBody));
            if (!string.IsNullOrEmpty(message.BodyHtml))
            {
                mime.Append("--").Append(alternative).Append("\r\n");
                AppendBase64Part(mime, "text/html; charset=\"utf-8\"", null, Encoding.UTF8.GetBytes(message.BodyHtml));
            }
            mime.Append("--").Append(alternative).Append("--\r\n");

            foreach (MailAttachment attachment in message.Attachments)
            {
                mime.Append("--").Append(mixed).Append("\r\n");
                if (attachment.ContentId.Length > 0)
                    mime.Append("Content-ID: <").Append(attachment.ContentId).Append(">\r\n");
                string disposition = (attachment.Hidden ? "inline" : "attachment") + "; filename=\"" + EncodeHeader(attachment.FileName) + "\"";
                if (attachment.Embedded != null)
                {
                    // An attached item travels as a message of its own.
                    mime.Append("Content-Type: message/rfc822\r\nContent-Disposition: ").Append(disposition).Append("\r\n\r\n");
                    mime.Append(Mime(attachment.Embedded)).Append("\r\n");
                }
                else
                {
                    AppendBase64Part(mime, MimeType(attachment.FileName) + "; name=\"" + EncodeHeader(attachment.FileName) + "\"", disposition, attachment.Data);
                }
            }
            mime.Append("--").Append(mixed).Append("--\r\n");
            return mime.ToString();
        }

        private static void AppendBase64Part(StringBuilder mime, string contentType, string disposition, byte[] data)
        {
            mime.Append("Content-Type: ").Append(contentType).Append("\r\n");
            if (disposition != null)
                mime.Append("Content-Disposition: ").Append(disposition).Append("\r\n");
            mime.Append("Content-Transfer-Encoding: base64\r\n\r\n");
            mime.Append(Convert.ToBase64String(data, Base64FormattingOptions.InsertLineBreaks)).Append("\r\n");
        }

        /// <summary>A header value as is when it is ASCII, otherwise as an RFC 2047 UTF-8 encoded word.</summary>
        private static string EncodeHeader(string value)
        {
            value = value ?? "";
            if (value.All(c => c >= 32 && c < 127))
                return value;
            return "=?utf-8?B?" + Convert.ToBase64String(Encoding.UTF8.GetBytes(value)) + "?=";
        }

        private static string MimeType(string fileName)
        {
            switch (Path.GetExtension(fileName ?? "").ToLowerInvariant())
            {
                case ".png": return "image/png";
                case ".jpg":
                case ".jpeg": return "image/jpeg";
                case ".gif": return "image/gif";
                case ".bmp": return "image/bmp";
                case ".txt": return "text/plain";
                case ".htm":
                case ".html": return "text/html";
                case ".pdf": return "application/pdf";
                default: return "application/octet-stream";
            }
        }

        /// <summary>RTF text: the header lines in bold (when wanted), then the body's text, one paragraph per line.</summary>
        private static string Rtf(MailMessage message, bool withHeaders)
        {
            var rtf = new StringBuilder();
            rtf.Append(@"{\rtf1\ansi\ansicpg1252\deff0{\fonttbl{\f0\fswiss Arial;}}\f0\fs20").Append("\r\n");
            if (withHeaders)
            {
                foreach (var header in Headers(message))
                    rtf.Append(@"{\b ").Append(RtfEscape(header.Key)).Append(@":} ").Append(RtfEscape(header.Value)).Append("\\par\r\n");
                rtf.Append("\\par\r\n");
            }
            foreach (string line in message.TextBody.Replace("\r\n", "\n").Split('\n'))
                rtf.Append(RtfEscape(line)).Append("\\par\r\n");
            rtf.Append("}\r\n");
            return rtf.ToString();
        }

        private static string RtfEscape(string text)
        {
            var escaped = new StringBuilder();
            foreach (char c in text ?? "")
            {
                if (c == '\\' || c == '{' || c == '}')
                    escaped.Append('\\').Append(c);
                else if (c == '\t')
                    escaped.Append(@"\tab ");
                else if (c < 128)
                    escaped.Append(c);
                else
                    escaped.Append(@"\u").Append((short)c).Append('?');
            }
            return escaped.ToString();
        }
    }
}
