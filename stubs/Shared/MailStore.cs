// Shared by the stand-ins for Outlook and Redemption: the mail store. Instead of MAPI stores there are
// directories: under the root, each directory is a store ("Personal Folders"), each directory below a
// store is a folder, and the .msg and .eml files in a folder are its items. An item's entry ID is its
// file's full path, a folder's entry ID its directory's full path, and a store's ID its directory.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

namespace Stubs.Shared
{
    internal static class MailStore
    {
        public const string DefaultStoreName = "Personal Folders";

        /// <summary>Directory that holds the stores: "Outlook" in the user's local application data.</summary>
        public static string Root => Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "Outlook");

        /// <summary>Directory of the default store, made when missing.</summary>
        public static string DefaultStore
        {
            get
            {
                string store = Path.Combine(Root, DefaultStoreName);
                Directory.CreateDirectory(store);
                return store;
            }
        }

        /// <summary>Directories of all stores (the default store always among them).</summary>
        public static IList<string> Stores()
        {
            string defaultStore = DefaultStore;
            return Directory.GetDirectories(Root).OrderBy(d => d == defaultStore ? 0 : 1).ThenBy(d => d, StringComparer.OrdinalIgnoreCase).ToList();
        }

        /// <summary>
        /// Name of a default folder by Outlook's OlDefaultFolders number (Redemption uses the same numbers);
        /// null for a number this store does not keep.
        /// </summary>
        public static string DefaultFolderName(int folderType)
        {
            switch (folderType)
            {
                case 3: return "Deleted Items";
                case 4: return "Outbox";
                case 5: return "Sent Items";
                case 6: return "Inbox";
                case 16: return "Drafts";
                default: return null;
            }
        }

        /// <summary>Directory of a default folder in the given store (default store when null), made when missing.</summary>
        public static string DefaultFolder(int folderType, string store = null)
        {
            string name = DefaultFolderName(folderType);
            if (name == null)
                throw new ArgumentException("Default folder " + folderType + " is not kept by this stand-in.");
            string folder = Path.Combine(store ?? DefaultStore, name);
            Directory.CreateDirectory(folder);
            return folder;
        }

        /// <summary>The store directory a directory belongs to; null when it lies outside the stores.</summary>
        public static string StoreOf(string directory)
        {
            string root = FilePaths.Normalize(Root).TrimEnd('/', '\\');
            string full = FilePaths.Normalize(directory).TrimEnd('/', '\\');
            if (!full.StartsWith(root + Path.DirectorySeparatorChar, StringComparison.Ordinal))
                return null;
            string relative = full.Substring(root.Length + 1);
            int separator = relative.IndexOf(Path.DirectorySeparatorChar);
            return Path.Combine(root, separator < 0 ? relative : relative.Substring(0, separator));
        }

        /// <summary>Outlook's folder path of a directory: "\\Store\Folder\Subfolder".</summary>
        public static string FolderPath(string directory)
        {
            string root = FilePaths.Normalize(Root).TrimEnd('/', '\\');
            string relative = FilePaths.Normalize(directory).TrimEnd('/', '\\').Substring(root.Length + 1);
            return "\\\\" + relative.Replace(Path.DirectorySeparatorChar, '\\');
        }

        /// <summary>A new file name for a message saved into a folder.</summary>
        public static string NewItemPath(string folder)
        {
            return Path.Combine(folder, DateTime.Now.ToString("yyyyMMdd-HHmmss") + "-" + Guid.NewGuid().ToString("N").Substring(0, 8) + ".eml");
        }
    }
}
