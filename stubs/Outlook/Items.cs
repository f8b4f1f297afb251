// Stands in for Outlook's item types in Microsoft.Office.Interop.Outlook (MailItem, PostItem, MeetingItem,
// AppointmentItem, TaskItem, ContactItem, JournalItem, RecurrencePattern). An item is a .msg or .eml file
// read with MsgReader; its type follows the message class; its EntryID is the file's full path. A new item
// (Application.CreateItem) has no file until Save or Display puts it into Drafts; Send files it in Sent Items; a
// changed item is saved as MIME (.eml form) into its own file.
using System;
using System.IO;
using System.Linq;
using Stubs.Shared;

namespace Microsoft.Office.Interop.Outlook
{
    public delegate void ItemEvents_10_BeforeAttachmentAddEventHandler(Attachment Attachment, ref bool Cancel);
    public delegate void ItemEvents_10_AttachmentAddEventHandler(Attachment Attachment);

    /// <summary>The events of an item that the stand-in raises.</summary>
    public interface ItemEvents_10_Event
    {
        event ItemEvents_10_BeforeAttachmentAddEventHandler BeforeAttachmentAdd;
        event ItemEvents_10_AttachmentAddEventHandler AttachmentAdd;
    }

    public interface _MailItem
    {
    }

    public interface _AppointmentItem
    {
    }

    public interface _TaskItem
    {
    }

    /// <summary>What all of the stand-in's item types share.</summary>
    public abstract class OutlookItem : ItemEvents_10_Event
    {
        /// <summary>The item's file; null until a new item is saved.</summary>
        private string _file;

        internal OutlookItem(MailMessage message, NameSpace session)
        {
            Message = message;
            Session = session;
            _file = message.SourcePath;
        }

        public event ItemEvents_10_BeforeAttachmentAddEventHandler BeforeAttachmentAdd;
        public event ItemEvents_10_AttachmentAddEventHandler AttachmentAdd;

        internal MailMessage Message { get; }
        internal NameSpace Session { get; }

        /// <summary>The item of the type its message class calls for.</summary>
        internal static OutlookItem Create(MailMessage message, NameSpace session)
        {
            string messageClass = message.MessageClass.ToUpperInvariant();
            if (messageClass.StartsWith("IPM.APPOINTMENT", StringComparison.Ordinal))
                return new AppointmentItem(message, session);
            if (messageClass.StartsWith("IPM.SCHEDULE.MEETING", StringComparison.Ordinal))
                return new MeetingItem(message, session);
            if (messageClass.StartsWith("IPM.TASK", StringComparison.Ordinal))
                return new TaskItem(message, session);
            if (messageClass.StartsWith("IPM.CONTACT", StringComparison.Ordinal))
                return new ContactItem(message, session);
            if (messageClass.StartsWith("IPM.ACTIVITY", StringComparison.Ordinal))
                return new JournalItem(message, session);
            if (messageClass.StartsWith("IPM.POST", StringComparison.Ordinal))
                return new PostItem(message, session);
            return new MailItem(message, session);
        }

        /// <summary>Full path of the item's file; empty for an item not saved yet.</summary>
        public string EntryID => _file ?? "";

        public string MessageClass => Message.MessageClass;

        public string Subject
        {
            get => Message.Subject;
            set
            {
                Message.Subject = value ?? "";
                Message.Modified = true;
            }
        }

        /// <summary>The "To" recipients, separated by ";".</summary>
        public string To
        {
            get => string.Join("; ", Message.To);
            set => SetRecipients(Message.To, value);
        }

        /// <summary>The "Cc" recipients, separated by ";".</summary>
        public string CC
        {
            get => string.Join("; ", Message.Cc);
            set => SetRecipients(Message.Cc, value);
        }

        /// <summary>The plain-text body; setting it makes the item a plain-text one.</summary>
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

        /// <summary>The account the item is sent from (its address becomes the sender's).</summary>
        public Account SendUsingAccount { get; set; }

        /// <summary>The name the item is sent on behalf of (it becomes the sender's name).</summary>
        public string SentOnBehalfOfName { get; set; } = "";

        public OlFlagStatus FlagStatus
        {
            get => (OlFlagStatus)Message.FlagStatus;
            set
            {
                Message.FlagStatus = (int)value;
                Message.Modified = true;
            }
        }

        public string BillingInformation
        {
            get => Message.BillingInformation;
            set
            {
                Message.BillingInformation = value ?? "";
                Message.Modified = true;
            }
        }

        /// <summary>Whether the item is marked unread (not kept in its file).</summary>
        public bool UnRead { get; set; }

        /// <summary>The folder the item is stored in; Nothing for an item not saved yet.</summary>
        public MAPIFolder Parent => _file == null ? null : new MAPIFolder(Path.GetDirectoryName(_file), Session);

        /// <summary>Name of the folder (directory) the item's file is in; empty for an item not saved yet.</summary>
        internal string FolderName => _file == null ? "" : Path.GetFileName(Path.GetDirectoryName(_file));
        public OlBodyFormat BodyFormat => (OlBodyFormat)Message.BodyFormat;
        public string SenderName => Message.SenderName;
        public string SenderEmailAddress => Message.SenderEmail;

        /// <summary>When the item was sent; Outlook's "none" date (1 January 4501) for an item not sent.</summary>
        public DateTime SentOn => Message.SentOn ?? new DateTime(4501, 1, 1);

        /// <summary>The item's categories, separated by ", ".</summary>
        public string Categories => string.Join(", ", Message.Categories);
        public DateTime CreationTime => Message.CreationTime;
        public DateTime ReceivedTime => Message.ReceivedOn ?? Message.SentOn ?? Message.CreationTime;
        public Attachments Attachments => new Attachments(this);
        public PropertyAccessor PropertyAccessor => new PropertyAccessor(Message);

        /// <summary>Writes the item as a file of the given OlSaveAsType (the default being .msg).</summary>
        public void SaveAs(string Path, object Type = null)
        {
            MailFileWriter.Save(Message, FilePaths.Normalize(Path), Type == null ? MailFileWriter.OlMsg : Convert.ToInt32(Type));
        }

        /// <summary>
        /// Opens the item's window: it becomes the active inspector (nothing is drawn). A new item is kept in
        /// Drafts, as Outlook keeps an open window's item after the program that opened it has ended.
        /// </summary>
        public void Display(object Modal = null)
        {
            Session.Application.Inspectors.Open(new Inspector(this));
            if (_file == null)
                Save();
        }

        /// <summary>Writes the item into its file; a new item goes into the default store's Drafts.</summary>
        public void Save()
        {
            if (_file == null)
                _file = MailStore.NewItemPath(MailStore.DefaultFolder(16));
            else if (!Message.Modified)
                return;
            File.WriteAllText(_file, MailFileWriter.Mime(Message), System.Text.Encoding.ASCII);
        }

        /// <summary>
        /// Sends the item: after the application's ItemSend (which may cancel it), it is filed in the default
        /// store's Sent Items, from the account or on behalf of the name set, and leaves Drafts. There is no
        /// mail transport.
        /// </summary>
        public void Send()
        {
            if (Session.Application.CancelSend(this))
                return;
            if (SendUsingAccount != null)
            {
                Message.SenderName = SendUsingAccount.DisplayName;
                Message.SenderEmail = SendUsingAccount.SmtpAddress;
            }
            if (SentOnBehalfOfName.Length > 0)
                Message.SenderName = SentOnBehalfOfName;
            Message.SentOn = DateTime.Now;
            string sent = MailStore.NewItemPath(MailStore.DefaultFolder(5));
            File.WriteAllText(sent, MailFileWriter.Mime(Message), System.Text.Encoding.ASCII);
            if (_file != null && File.Exists(_file))
                File.Delete(_file);
            _file = sent;
        }

        /// <summary>
        /// Deletes the item: a stored item moves to its store's Deleted Items (and is removed for good from
        /// there); a new item is discarded.
        /// </summary>
        public void Delete()
        {
            if (_file == null || !File.Exists(_file))
                return;
            string store = MailStore.StoreOf(Path.GetDirectoryName(_file));
            string deletedItems = store == null ? null : MailStore.DefaultFolder(3, store);
            if (deletedItems == null || string.Equals(Path.GetDirectoryName(_file), deletedItems, StringComparison.Ordinal))
                File.Delete(_file);
            else
                File.Move(_file, Path.Combine(deletedItems, Path.GetFileName(_file)));
            _file = null;
        }

        /// <summary>Closes the item's window (saving it first with olSave).</summary>
        public void Close(OlInspectorClose SaveMode)
        {
            Inspector inspector = Session.Application.Inspectors.Cast<Inspector>().FirstOrDefault(i => i.CurrentItem == this);
            if (inspector != null)
                inspector.Close(SaveMode);
            else if (SaveMode == OlInspectorClose.olSave)
                Save();
        }

        /// <summary>
        /// Adds an attachment: ItemEvents' BeforeAttachmentAdd may cancel it (then Nothing is returned),
        /// else it is added and AttachmentAdd raised.
        /// </summary>
        internal Attachment AddAttachment(MailAttachment attachment)
        {
            var added = new Attachment(this, attachment);
            bool cancel = false;
            BeforeAttachmentAdd?.Invoke(added, ref cancel);
            if (cancel)
                return null;
            Message.Attachments.Add(attachment);
            Message.Modified = true;
            AttachmentAdd?.Invoke(added);
            return added;
        }

        private void SetRecipients(System.Collections.Generic.List<string> recipients, string value)
        {
            recipients.Clear();
            recipients.AddRange((value ?? "").Split(';').Select(r => r.Trim()).Where(r => r.Length > 0));
            Message.Modified = true;
        }
    }

    public class MailItem : OutlookItem, _MailItem
    {
        internal MailItem(MailMessage message, NameSpace session) : base(message, session)
        {
        }
    }

    public class PostItem : OutlookItem
    {
        internal PostItem(MailMessage message, NameSpace session) : base(message, session)
        {
        }
    }

    public class MeetingItem : OutlookItem
    {
        internal MeetingItem(MailMessage message, NameSpace session) : base(message, session)
        {
        }
    }

    public class TaskItem : OutlookItem, _TaskItem
    {
        internal TaskItem(MailMessage message, NameSpace session) : base(message, session)
        {
        }
    }

    public class ContactItem : OutlookItem
    {
        internal ContactItem(MailMessage message, NameSpace session) : base(message, session)
        {
        }
    }

    public class JournalItem : OutlookItem
    {
        internal JournalItem(MailMessage message, NameSpace session) : base(message, session)
        {
        }
    }

    /// <summary>
    /// An appointment. A file holds a single appointment or the master of a series; occurrences exist
    /// only as GetOccurrence makes them.
    /// </summary>
    public class AppointmentItem : OutlookItem, _AppointmentItem
    {
        private readonly OlRecurrenceState _state;
        private readonly DateTime _start;

        internal AppointmentItem(MailMessage message, NameSpace session) : base(message, session)
        {
            _state = message.IsRecurring ? OlRecurrenceState.olApptMaster : OlRecurrenceState.olApptNotRecurring;
            _start = message.AppointmentStart ?? message.CreationTime;
        }

        private AppointmentItem(AppointmentItem master, DateTime start) : base(master.Message, master.Session)
        {
            _state = OlRecurrenceState.olApptOccurrence;
            _start = start;
        }

        public DateTime Start => _start;
        public bool IsRecurring => Message.IsRecurring;
        public OlRecurrenceState RecurrenceState => _state;

        public RecurrencePattern GetRecurrencePattern()
        {
            if (!IsRecurring)
                throw new InvalidOperationException("The appointment does not recur.");
            return new RecurrencePattern(this);
        }

        internal AppointmentItem Occurrence(DateTime start)
        {
            return new AppointmentItem(this, start);
        }
    }

    /// <summary>
    /// The pattern of a recurring appointment. The stand-in does not read the recurrence rules, so the one
    /// occurrence it can be sure of is the first: the series' own start.
    /// </summary>
    public class RecurrencePattern
    {
        private readonly AppointmentItem _master;

        internal RecurrencePattern(AppointmentItem master)
        {
            _master = master;
        }

        public AppointmentItem GetOccurrence(DateTime StartDate)
        {
            if (StartDate != _master.Start)
                throw new InvalidOperationException("No occurrence of the series is known at " + StartDate + ".");
            return _master.Occurrence(StartDate);
        }
    }
}
