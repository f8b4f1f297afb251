// Stands in for AddinExpress.MSO.ADXOutlookItemEvents (Add-in Express's base class of an Outlook item's event
// sink). ConnectTo listens to the events the Outlook stand-in's items raise (an attachment about to be
// added, an attachment added) and hands them to the Process* methods the add-in overrides.
using Microsoft.Office.Interop.Outlook;

namespace AddinExpress.MSO
{
    public abstract class ADXOutlookItemEvents
    {
        private ItemEvents_10_Event _events;

        /// <summary>The sink of an item for the given add-in module.</summary>
        protected ADXOutlookItemEvents(ADXAddinModule module)
        {
        }

        /// <summary>The item connected to; Nothing before ConnectTo and after RemoveConnection.</summary>
        public object ItemObj { get; private set; }

        /// <summary>Listens to the item's events (any earlier item is let go first).</summary>
        public void ConnectTo(object item, bool eventClassReleasesComObject)
        {
            RemoveConnection();
            ItemObj = item;
            _events = item as ItemEvents_10_Event;
            if (_events == null)
                return;
            _events.BeforeAttachmentAdd += OnBeforeAttachmentAdd;
            _events.AttachmentAdd += ProcessAttachmentAdd;
        }

        /// <summary>Stops listening to the item.</summary>
        public void RemoveConnection()
        {
            if (_events != null)
            {
                _events.BeforeAttachmentAdd -= OnBeforeAttachmentAdd;
                _events.AttachmentAdd -= ProcessAttachmentAdd;
            }
            _events = null;
            ItemObj = null;
        }

        private void OnBeforeAttachmentAdd(Attachment attachment, ref bool cancel)
        {
            var e = new ADXCancelEventArgs { Cancel = cancel };
            ProcessBeforeAttachmentAdd(attachment, e);
            cancel = e.Cancel;
        }

        public abstract void ProcessAttachmentAdd(object Attachment);
        public abstract void ProcessAttachmentRead(object Attachment);
        public abstract void ProcessAttachmentRemove(object Attachment);
        public abstract void ProcessBeforeAttachmentAdd(object Attachment, ADXCancelEventArgs E);
        public abstract void ProcessBeforeAttachmentPreview(object Attachment, ADXCancelEventArgs E);
        public abstract void ProcessBeforeAttachmentRead(object Attachment, ADXCancelEventArgs E);
        public abstract void ProcessBeforeAttachmentSave(object Attachment, ADXCancelEventArgs E);
        public abstract void ProcessBeforeAttachmentWriteToTempFile(object Attachment, ADXCancelEventArgs E);
        public abstract void ProcessBeforeAutoSave(ADXCancelEventArgs E);
        public abstract void ProcessBeforeCheckNames(ADXCancelEventArgs E);
        public abstract void ProcessBeforeDelete(object Item, ADXCancelEventArgs E);
        public abstract void ProcessBeforeRead();
        public abstract void ProcessAfterWrite();
        public abstract void ProcessClose(ADXCancelEventArgs E);
        public abstract void ProcessCustomAction(object Action, object Response, ADXCancelEventArgs E);
        public abstract void ProcessCustomPropertyChange(string Name);
        public abstract void ProcessForward(object Forward, ADXCancelEventArgs E);
        public abstract void ProcessOpen(ADXCancelEventArgs E);
        public abstract void ProcessPropertyChange(string Name);
        public abstract void ProcessRead();
        public abstract void ProcessReply(object Response, ADXCancelEventArgs E);
        public abstract void ProcessReplyAll(object Response, ADXCancelEventArgs E);
        public abstract void ProcessSend(ADXCancelEventArgs E);
        public abstract void ProcessUnload();
        public abstract void ProcessWrite(ADXCancelEventArgs E);
    }
}
