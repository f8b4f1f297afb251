// Stands in for Outlook's item types in Microsoft.Office.Interop.Outlook (MailItem, PostItem, MeetingItem,
// AppointmentItem, TaskItem, ContactItem, JournalItem, RecurrencePattern). An item is a .msg or .eml file
// read with MsgReader; its type follows the message class; its EntryID is the file's full path.
using System;
using Stubs.Shared;

namespace Microsoft.Office.Interop.Outlook
{
    /// <summary>What all of the stand-in's item types share.</summary>
    public abstract class OutlookItem
    {
        internal OutlookItem(MailMessage message, NameSpace session)
        {
            Message = message;
            Session = session;
        }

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

        /// <summary>Full path of the item's file.</summary>
        public string EntryID => Message.SourcePath ?? "";

        public string MessageClass => Message.MessageClass;
        public string Subject => Message.Subject;
        public OlBodyFormat BodyFormat => (OlBodyFormat)Message.BodyFormat;
        public DateTime CreationTime => Message.CreationTime;
        public DateTime ReceivedTime => Message.ReceivedOn ?? Message.SentOn ?? Message.CreationTime;
        public Attachments Attachments => new Attachments(Message);
        public PropertyAccessor PropertyAccessor => new PropertyAccessor(Message);

        /// <summary>Writes the item as a file of the given OlSaveAsType (the default being .msg).</summary>
        public void SaveAs(string Path, object Type = null)
        {
            MailFileWriter.Save(Message, FilePaths.Normalize(Path), Type == null ? MailFileWriter.OlMsg : Convert.ToInt32(Type));
        }

        /// <summary>Opens the item's window: it becomes the active inspector (nothing is drawn).</summary>
        public void Display(object Modal = null)
        {
            Session.Application.LastInspector = new Inspector(this);
        }
    }

    public class MailItem : OutlookItem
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

    public class TaskItem : OutlookItem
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
    public class AppointmentItem : OutlookItem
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
