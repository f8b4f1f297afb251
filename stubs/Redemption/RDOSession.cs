// Stands in for Redemption's RDOSession, RDOFolder and RDOItems (Redemption: MAPI access without Outlook's
// security prompts), created with CreateObject("Redemption.RDOSession"). There is no MAPI profile to log on
// to: messages are .msg/.eml files read with MsgReader, folders the directories of Stubs.Shared.MailStore,
// and a message's entry ID is its file's full path (the same as the Outlook stand-in's).
using System.IO;
using System.Runtime.InteropServices;
using Stubs.Shared;

namespace Redemption
{
    [ProgId("Redemption.RDOSession")]
    public class RDOSession
    {
        /// <summary>Ends the session; there is no MAPI session behind it, so there is nothing to close.</summary>
        public void Logoff()
        {
        }

        /// <summary>The message stored in a .msg file (an .eml file under that name is read too).</summary>
        public RDOMail GetMessageFromMsgFile(string FileName, object CreateNew = null)
        {
            return new RDOMail(MailMessage.Load(FileName), null);
        }

        /// <summary>A new, empty message that Save writes to the named file.</summary>
        public RDOMail CreateMessageFromMsgFile(string FileName, object MessageClass = null, object FileFormat = null)
        {
            return new RDOMail(MailMessage.CreateNew(MessageClass as string), FilePaths.Normalize(FileName));
        }

        /// <summary>The message whose file the entry ID names (the store ID is not needed).</summary>
        public RDOMail GetMessageFromID(string EntryIDMessage, object EntryIDStore = null, object Flags = null)
        {
            return new RDOMail(MailMessage.Load(EntryIDMessage), null);
        }

        /// <summary>A default folder of the default store, by Outlook's folder number (4 is the Outbox).</summary>
        public RDOFolder GetDefaultFolder(int FolderType)
        {
            return new RDOFolder(MailStore.DefaultFolder(FolderType));
        }
    }

    public class RDOFolder
    {
        private readonly string _directory;

        internal RDOFolder(string directory)
        {
            _directory = directory;
        }

        public RDOItems Items => new RDOItems(_directory);
    }

    public class RDOItems
    {
        private readonly string _directory;

        internal RDOItems(string directory)
        {
            _directory = directory;
        }

        /// <summary>A new message of the given class in the folder; Save writes it there as an .eml file.</summary>
        public RDOMail Add(object Type = null)
        {
            return new RDOMail(MailMessage.CreateNew(Type as string), MailStore.NewItemPath(_directory));
        }
    }
}
