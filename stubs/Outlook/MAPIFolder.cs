// Stands in for Microsoft.Office.Interop.Outlook.MAPIFolder and Folders (Outlook's folders): a folder is a
// directory of the store (Stubs.Shared.MailStore), its subfolders are its subdirectories.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using Stubs.Shared;

namespace Microsoft.Office.Interop.Outlook
{
    public class MAPIFolder
    {
        private readonly string _directory;
        private readonly NameSpace _session;

        internal MAPIFolder(string directory, NameSpace session)
        {
            _directory = directory.TrimEnd('/', '\\');
            _session = session;
        }

        public string Name => Path.GetFileName(_directory);

        /// <summary>Full path of the directory.</summary>
        public string EntryID => _directory;

        /// <summary>Directory of the store the folder is in.</summary>
        public string StoreID => MailStore.StoreOf(_directory);

        /// <summary>"\\Store\Folder\Subfolder".</summary>
        public string FolderPath => MailStore.FolderPath(_directory);

        /// <summary>The folder above; for a store's top folder, the namespace.</summary>
        public object Parent
        {
            get
            {
                if (string.Equals(StoreID, _directory, StringComparison.Ordinal))
                    return _session;
                return new MAPIFolder(Path.GetDirectoryName(_directory), _session);
            }
        }

        /// <summary>The kind of item the folder holds, by its name: appointments in Calendar, tasks in Tasks, else mail.</summary>
        public OlItemType DefaultItemType
        {
            get
            {
                switch (Name.ToLowerInvariant())
                {
                    case "calendar": return OlItemType.olAppointmentItem;
                    case "tasks": return OlItemType.olTaskItem;
                    default: return OlItemType.olMailItem;
                }
            }
        }

        /// <summary>The items (.msg and .eml files) in the folder.</summary>
        public Items Items => new Items(_directory, _session);

        public Folders Folders => new Folders(Directory.GetDirectories(_directory)
            .OrderBy(d => d, StringComparer.OrdinalIgnoreCase)
            .Select(d => new MAPIFolder(d, _session)));
    }

    /// <summary>Folders by name (any case) or by position from 1.</summary>
    public class Folders : IEnumerable
    {
        private readonly List<MAPIFolder> _folders;

        internal Folders(IEnumerable<MAPIFolder> folders)
        {
            _folders = folders.ToList();
        }

        public MAPIFolder this[object Index]
        {
            get
            {
                MAPIFolder folder = Index is string name
                    ? _folders.FirstOrDefault(f => string.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase))
                    : _folders.ElementAtOrDefault(Convert.ToInt32(Index) - 1);
                if (folder == null)
                    throw new COMException("The attempted operation failed. An object could not be found.");
                return folder;
            }
        }

        public IEnumerator GetEnumerator()
        {
            return _folders.GetEnumerator();
        }
    }
}
