// Stands in for Microsoft.Office.Interop.Outlook.NameSpace and Recipient (Outlook's MAPI session and its
// address resolution) over the directory-based store of Stubs.Shared.MailStore: entry IDs are full paths.
using System;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using Stubs.Shared;

namespace Microsoft.Office.Interop.Outlook
{
    public class NameSpace
    {
        internal NameSpace(Application application)
        {
            Application = application;
        }

        internal Application Application { get; }

        /// <summary>The stores, each as its top folder.</summary>
        public Folders Folders => new Folders(MailStore.Stores().Select(store => new MAPIFolder(store, this)));

        /// <summary>The mail accounts: one for each store, named as the store.</summary>
        public Accounts Accounts => new Accounts(MailStore.Stores().Select(store => new Account(Path.GetFileName(store))));

        public MAPIFolder GetDefaultFolder(OlDefaultFolders FolderType)
        {
            return new MAPIFolder(MailStore.DefaultFolder((int)FolderType), this);
        }

        /// <summary>The item stored in the file the entry ID names (the store ID is not needed).</summary>
        public object GetItemFromID(string EntryIDItem, object EntryIDStore = null)
        {
            return OutlookItem.Create(MailMessage.Load(EntryIDItem), this);
        }

        /// <summary>The folder whose directory the entry ID names; it must lie in a store.</summary>
        public MAPIFolder GetFolderFromID(string EntryIDFolder, object EntryIDStore = null)
        {
            string directory = FilePaths.Normalize(EntryIDFolder);
            if (!Directory.Exists(directory) || MailStore.StoreOf(directory) == null)
                throw new COMException("The folder could not be found: " + EntryIDFolder);
            return new MAPIFolder(directory, this);
        }

        public Recipient CreateRecipient(string RecipientName)
        {
            return new Recipient(RecipientName);
        }

        /// <summary>A default folder of another mailbox: the store that has the recipient's name.</summary>
        public MAPIFolder GetSharedDefaultFolder(Recipient Recipient, OlDefaultFolders FolderType)
        {
            string store = MailStore.Stores().FirstOrDefault(s => string.Equals(Path.GetFileName(s), Recipient.Name, StringComparison.OrdinalIgnoreCase));
            if (store == null)
                throw new COMException("No mailbox is known for " + Recipient.Name + ".");
            return new MAPIFolder(MailStore.DefaultFolder((int)FolderType, store), this);
        }

        /// <summary>Lets the user choose a folder of the stores; Nothing when cancelled or outside the stores.</summary>
        public MAPIFolder PickFolder()
        {
            using (var dialog = new FolderBrowserDialog { SelectedPath = MailStore.DefaultStore, ShowNewFolderButton = false, Description = "Select Folder" })
            {
                if (dialog.ShowDialog() != DialogResult.OK || MailStore.StoreOf(dialog.SelectedPath) == null)
                    return null;
                return new MAPIFolder(FilePaths.Normalize(dialog.SelectedPath), this);
            }
        }

        /// <summary>The address entry of a one-off entry ID (as PropertyAccessor gives for a sender), in hex.</summary>
        public AddressEntry GetAddressEntryFromID(string ID)
        {
            OneOffEntryId.Decode(ID, out string name, out string address);
            return new AddressEntry(name, address);
        }
    }

    /// <summary>A recipient by name; it resolves to itself as an SMTP address.</summary>
    public class Recipient
    {
        internal Recipient(string name)
        {
            Name = name ?? "";
        }

        internal string Name { get; }

        /// <summary>One-off entry ID of the name taken as the address, in hex.</summary>
        public string EntryID => OneOffEntryId.ToHex(OneOffEntryId.Encode(Name, Name));

        /// <summary>True for an e-mail address or the name of a store (a mailbox); there is no address book.</summary>
        public bool Resolve()
        {
            return Name.Contains("@") || MailStore.Stores().Any(s => string.Equals(Path.GetFileName(s), Name, StringComparison.OrdinalIgnoreCase));
        }
    }
}
