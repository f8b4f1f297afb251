// Stands in for Microsoft.Office.Interop.Outlook.PropertyAccessor (MAPI properties of an item by their
// "http://schemas.microsoft.com/mapi/proptag/0x..." names). A .msg file gives any property it holds; an
// .eml file those a store would derive from its MIME: the message class, the security flags and the icon
// index (numbers as the MAPI reference lists them). The sender's entry ID is a one-off entry ID, the only
// kind the stand-in's address book knows.
using System;
using System.Globalization;
using System.Linq;
using System.Runtime.InteropServices;
using Stubs.Shared;

namespace Microsoft.Office.Interop.Outlook
{
    public class PropertyAccessor
    {
        private const string ProptagPrefix = "http://schemas.microsoft.com/mapi/proptag/0x";
        private const uint PidTagSenderEntryId = 0x0C190102;
        private const uint PidTagMessageClass = 0x001A001F;
        private const uint PidTagSecurityFlags = 0x6E010003;
        private const uint PidTagIconIndex = 0x10800003;
        private const int IconReadMail = 0x100;
        private const int IconEncryptedMail = 0x110;
        private const int IconSmimeSignedMail = 0x111;

        private readonly MailMessage _message;

        internal PropertyAccessor(MailMessage message)
        {
            _message = message;
        }

        public object GetProperty(string SchemaName)
        {
            if (SchemaName == null || !SchemaName.StartsWith(ProptagPrefix, StringComparison.OrdinalIgnoreCase)
                || !uint.TryParse(SchemaName.Substring(ProptagPrefix.Length), NumberStyles.HexNumber, CultureInfo.InvariantCulture, out uint tag))
                throw new COMException("The property \"" + SchemaName + "\" is not a MAPI property tag.");

            object value = null;
            if (tag == PidTagSenderEntryId)
                value = OneOffEntryId.Encode(_message.SenderName, _message.SenderEmail);
            else if (_message.IsMsgFile && !_message.Modified)
                value = MsgStorage.ReadProperty(_message.SourcePath, _message.StoragePath, tag);
            else if (tag == PidTagMessageClass)
                value = _message.MessageClass;
            else if (tag == PidTagSecurityFlags && _message.SecurityFlags != 0)
                value = _message.SecurityFlags;
            else if (tag == PidTagIconIndex)
                value = (_message.SecurityFlags & 1) != 0 ? IconEncryptedMail : (_message.SecurityFlags & 2) != 0 ? IconSmimeSignedMail : IconReadMail;

            if (value == null)
                throw new COMException("The property \"" + SchemaName + "\" is unknown or cannot be found.");
            return value;
        }

        /// <summary>Binary value as hexadecimal text.</summary>
        public string BinaryToString(object Value)
        {
            return string.Concat(((byte[])Value).Select(b => b.ToString("X2")));
        }
    }
}
