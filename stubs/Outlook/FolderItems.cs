// Stands in for Microsoft.Office.Interop.Outlook.Items (the items of a folder): the .msg and .eml files of the
// folder's directory, in name order. ItemAdd is raised for a file that arrives in the directory (watched with
// a FileSystemWatcher), on the thread that subscribed when it has a message loop.
using System;
using System.Collections;
using System.IO;
using System.Linq;
using System.Threading;
using Stubs.Shared;

namespace Microsoft.Office.Interop.Outlook
{
    public delegate void ItemsEvents_ItemAddEventHandler(object Item);

    public class Items : IEnumerable
    {
        private readonly string _directory;
        private readonly NameSpace _session;
        private ItemsEvents_ItemAddEventHandler _itemAdd;
        private FileSystemWatcher _watcher;
        private SynchronizationContext _context;

        internal Items(string directory, NameSpace session)
        {
            _directory = directory;
            _session = session;
        }

        private string[] Files => Directory.GetFiles(_directory)
            .Where(f => f.EndsWith(".msg", StringComparison.OrdinalIgnoreCase) || f.EndsWith(".eml", StringComparison.OrdinalIgnoreCase))
            .OrderBy(f => f, StringComparer.OrdinalIgnoreCase).ToArray();

        public int Count => Files.Length;

        /// <summary>The item at a position from 1.</summary>
        public object this[object Index] => _session.GetItemFromID(Files[Convert.ToInt32(Index) - 1]);

        public IEnumerator GetEnumerator()
        {
            return Files.Select(f => _session.GetItemFromID(f)).ToList().GetEnumerator();
        }

        /// <summary>Raised with the new item when a .msg or .eml file arrives in the folder.</summary>
        public event ItemsEvents_ItemAddEventHandler ItemAdd
        {
            add
            {
                _itemAdd += value;
                if (_watcher != null)
                    return;
                _context = SynchronizationContext.Current;
                _watcher = new FileSystemWatcher(_directory);
                _watcher.Created += (sender, e) => Arrived(e.FullPath);
                _watcher.Renamed += (sender, e) => Arrived(e.FullPath);
                _watcher.EnableRaisingEvents = true;
            }
            remove
            {
                _itemAdd -= value;
                if (_itemAdd != null || _watcher == null)
                    return;
                _watcher.Dispose();
                _watcher = null;
            }
        }

        private void Arrived(string path)
        {
            if (!path.EndsWith(".msg", StringComparison.OrdinalIgnoreCase) && !path.EndsWith(".eml", StringComparison.OrdinalIgnoreCase))
                return;
            if (_context != null)
                _context.Post(state => RaiseItemAdd(path), null);
            else
                RaiseItemAdd(path);
        }

        /// <summary>Reads the new file once its writer is done with it (tried for up to five seconds).</summary>
        private void RaiseItemAdd(string path)
        {
            object item = null;
            for (int attempt = 0; attempt < 50 && item == null; attempt++)
            {
                try
                {
                    item = _session.GetItemFromID(path);
                }
                catch (IOException)
                {
                    Thread.Sleep(100);
                }
            }
            if (item != null)
                _itemAdd?.Invoke(item);
        }
    }
}
