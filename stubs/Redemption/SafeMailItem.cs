// Stands in for Redemption's SafeMailItem (an Outlook item read without Outlook's security prompts),
// created with CreateObject("Redemption.SafeMailItem") and given its item through Item: an item of the
// Outlook stand-in or a Redemption RDOMail, both of which read their message from a file.
using System;
using System.Runtime.InteropServices;
using Microsoft.Office.Interop.Outlook;
using Stubs.Shared;

namespace Redemption
{
    [ProgId("Redemption.SafeMailItem")]
    public class SafeMailItem
    {
        private object _item;
        private MailMessage _message;

        public object Item
        {
            get => _item;
            set
            {
                if (value is OutlookItem outlookItem)
                    _message = outlookItem.Message;
                else if (value is RDOMail rdoMail)
                    _message = rdoMail.Message;
                else
                    throw new ArgumentException("The item is not an Outlook item.");
                _item = value;
            }
        }

        public string Body => Current.TextBody;
        public string HTMLBody => Current.HtmlBody;
        public string SenderName => Current.SenderName;
        public RDOAttachments Attachments => new RDOAttachments(Current);

        private MailMessage Current => _message ?? throw new InvalidOperationException("No item has been given.");
    }
}
