// Stands in for Microsoft.Office.Interop.Outlook.Application (the Outlook program), created with
// CreateObject("Outlook.Application") or New. The host is not rebuilt: there are no windows, and the
// one MAPI namespace is the directory-based store of Stubs.Shared.MailStore. The program that hosts an
// add-in plays the user: it selects items (Explorer.AddToSelection), opens them (Display), and quits.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using Stubs.Shared;

namespace Microsoft.Office.Interop.Outlook
{
    public delegate void ApplicationEvents_11_ItemSendEventHandler(object Item, ref bool Cancel);
    public delegate void ApplicationEvents_11_QuitEventHandler();

    /// <summary>The application's events (apart from its methods of the same names, as in Outlook's interop).</summary>
    public interface ApplicationEvents_11_Event
    {
        event ApplicationEvents_11_ItemSendEventHandler ItemSend;
        event ApplicationEvents_11_QuitEventHandler Quit;
    }

    public interface _Application
    {
        NameSpace GetNamespace(string Type);
        Explorers Explorers { get; }
        object CreateItem(OlItemType ItemType);
        Explorer ActiveExplorer();
        Inspector ActiveInspector();
    }

    [ProgId("Outlook.Application")]
    public class Application : _Application, ApplicationEvents_11_Event
    {
        private readonly NameSpace _session;
        private readonly Explorer _explorer;
        private ApplicationEvents_11_ItemSendEventHandler _itemSend;
        private ApplicationEvents_11_QuitEventHandler _quit;

        public Application()
        {
            _session = new NameSpace(this);
            _explorer = new Explorer(this);
            Explorers = new Explorers();
            Explorers.Add(_explorer);
        }

        event ApplicationEvents_11_ItemSendEventHandler ApplicationEvents_11_Event.ItemSend
        {
            add => _itemSend += value;
            remove => _itemSend -= value;
        }

        event ApplicationEvents_11_QuitEventHandler ApplicationEvents_11_Event.Quit
        {
            add => _quit += value;
            remove => _quit -= value;
        }

        /// <summary>The open main windows.</summary>
        public Explorers Explorers { get; }

        /// <summary>The open item windows.</summary>
        public Inspectors Inspectors { get; } = new Inspectors();

        /// <summary>A new, unsaved item of the given type.</summary>
        public object CreateItem(OlItemType ItemType)
        {
            string messageClass;
            switch (ItemType)
            {
                case OlItemType.olAppointmentItem: messageClass = "IPM.Appointment"; break;
                case OlItemType.olTaskItem: messageClass = "IPM.Task"; break;
                case OlItemType.olPostItem: messageClass = "IPM.Post"; break;
                default: messageClass = "IPM.Note"; break;
            }
            return OutlookItem.Create(MailMessage.CreateNew(messageClass), _session);
        }

        /// <summary>Ends Outlook: the Quit event is raised.</summary>
        public void Quit()
        {
            _quit?.Invoke();
        }

        /// <summary>Raises ItemSend before an item is sent; true when a handler cancelled the sending.</summary>
        internal bool CancelSend(object item)
        {
            bool cancel = false;
            _itemSend?.Invoke(item, ref cancel);
            return cancel;
        }

        /// <summary>Outlook 2016's version number.</summary>
        public string Version => "16.0.0.0";

        public NameSpace Session => _session;

        /// <summary>The "MAPI" namespace, the only kind there is.</summary>
        public NameSpace GetNamespace(string Type)
        {
            if (!string.Equals(Type, "MAPI", StringComparison.OrdinalIgnoreCase))
                throw new ArgumentException("Only the MAPI namespace exists.", nameof(Type));
            return _session;
        }

        /// <summary>The main window (there is always one).</summary>
        public Explorer ActiveExplorer()
        {
            return _explorer;
        }

        /// <summary>The window of the item displayed last; Nothing when no item window is open.</summary>
        public Inspector ActiveInspector()
        {
            return Inspectors.Last;
        }

        /// <summary>The active window: the last item's inspector, else the main window.</summary>
        public object ActiveWindow()
        {
            return (object)Inspectors.Last ?? _explorer;
        }
    }

    public interface _Explorers
    {
        int Count { get; }
    }

    /// <summary>The open main windows.</summary>
    public class Explorers : _Explorers, IEnumerable
    {
        private readonly List<Explorer> _explorers = new List<Explorer>();

        internal Explorers()
        {
        }

        public int Count => _explorers.Count;

        internal void Add(Explorer explorer)
        {
            _explorers.Add(explorer);
        }

        internal void Remove(Explorer explorer)
        {
            _explorers.Remove(explorer);
        }

        public IEnumerator GetEnumerator()
        {
            return _explorers.ToArray().GetEnumerator();
        }
    }

    public delegate void InspectorsEvents_NewInspectorEventHandler(Inspector Inspector);

    /// <summary>The open item windows; the last one opened is the active one.</summary>
    public class Inspectors : IEnumerable
    {
        private readonly List<Inspector> _inspectors = new List<Inspector>();

        internal Inspectors()
        {
        }

        public event InspectorsEvents_NewInspectorEventHandler NewInspector;

        public int Count => _inspectors.Count;

        internal Inspector Last => _inspectors.Count == 0 ? null : _inspectors[_inspectors.Count - 1];

        internal void Open(Inspector inspector)
        {
            _inspectors.Add(inspector);
            NewInspector?.Invoke(inspector);
        }

        internal void Remove(Inspector inspector)
        {
            _inspectors.Remove(inspector);
        }

        public IEnumerator GetEnumerator()
        {
            return _inspectors.ToArray().GetEnumerator();
        }
    }

    public delegate void ExplorerEvents_10_ActivateEventHandler();
    public delegate void ExplorerEvents_10_SelectionChangeEventHandler();
    public delegate void ExplorerEvents_10_CloseEventHandler();

    public interface ExplorerEvents_10_Event
    {
        event ExplorerEvents_10_ActivateEventHandler Activate;
        event ExplorerEvents_10_SelectionChangeEventHandler SelectionChange;
        event ExplorerEvents_10_CloseEventHandler Close;
    }

    public interface _Explorer
    {
        Selection Selection { get; }
        MAPIFolder CurrentFolder { get; set; }
        object ActiveInlineResponse { get; }
    }

    /// <summary>Outlook's main window; drawn nowhere. It shows a folder (the Inbox at first) and a selection of items.</summary>
    public class Explorer : _Explorer, ExplorerEvents_10_Event
    {
        private readonly Application _application;
        private readonly List<object> _selection = new List<object>();
        private MAPIFolder _currentFolder;
        private ExplorerEvents_10_ActivateEventHandler _activate;
        private ExplorerEvents_10_SelectionChangeEventHandler _selectionChange;
        private ExplorerEvents_10_CloseEventHandler _close;

        internal Explorer(Application application)
        {
            _application = application;
        }

        event ExplorerEvents_10_ActivateEventHandler ExplorerEvents_10_Event.Activate
        {
            add => _activate += value;
            remove => _activate -= value;
        }

        event ExplorerEvents_10_SelectionChangeEventHandler ExplorerEvents_10_Event.SelectionChange
        {
            add => _selectionChange += value;
            remove => _selectionChange -= value;
        }

        event ExplorerEvents_10_CloseEventHandler ExplorerEvents_10_Event.Close
        {
            add => _close += value;
            remove => _close -= value;
        }

        public string Caption => "Outlook";

        public Microsoft.Office.Core.CommandBars CommandBars { get; } = new Microsoft.Office.Core.CommandBars();

        /// <summary>The items selected in the window.</summary>
        public Selection Selection => new Selection(_selection);

        /// <summary>The folder the window shows; the default Inbox until another is set.</summary>
        public MAPIFolder CurrentFolder
        {
            get => _currentFolder ?? (_currentFolder = _application.Session.GetDefaultFolder(OlDefaultFolders.olFolderInbox));
            set => _currentFolder = value;
        }

        /// <summary>A reply being written in the reading pane; there is no reading pane, so Nothing.</summary>
        public object ActiveInlineResponse => null;

        /// <summary>Adds an item to the selection; SelectionChange is raised.</summary>
        public void AddToSelection(object Item)
        {
            _selection.Add(Item);
            _selectionChange?.Invoke();
        }

        /// <summary>Empties the selection; SelectionChange is raised.</summary>
        public void ClearSelection()
        {
            _selection.Clear();
            _selectionChange?.Invoke();
        }

        /// <summary>Brings the window to the front: the Activate event is raised.</summary>
        public void Activate()
        {
            _activate?.Invoke();
        }

        /// <summary>Closes the window: it leaves the Explorers and the Close event is raised.</summary>
        public void Close()
        {
            _application.Explorers.Remove(this);
            _close?.Invoke();
        }
    }

    /// <summary>The selected items, from 1.</summary>
    public class Selection : IEnumerable
    {
        private readonly object[] _items;

        internal Selection(IEnumerable<object> items)
        {
            _items = new List<object>(items).ToArray();
        }

        public int Count => _items.Length;

        public object this[object Index] => _items[Convert.ToInt32(Index) - 1];

        public IEnumerator GetEnumerator()
        {
            return _items.GetEnumerator();
        }
    }

    public delegate void InspectorEvents_10_CloseEventHandler();

    public interface InspectorEvents_10_Event
    {
        event InspectorEvents_10_CloseEventHandler Close;
    }

    public interface _Inspector
    {
        object CurrentItem { get; }
    }

    /// <summary>The window of a displayed item; drawn nowhere.</summary>
    public class Inspector : _Inspector, InspectorEvents_10_Event
    {
        private readonly OutlookItem _item;
        private InspectorEvents_10_CloseEventHandler _close;

        internal Inspector(OutlookItem item)
        {
            _item = item;
        }

        event InspectorEvents_10_CloseEventHandler InspectorEvents_10_Event.Close
        {
            add => _close += value;
            remove => _close -= value;
        }

        public string Caption => _item.Subject;

        public object CurrentItem => _item;

        public Microsoft.Office.Core.CommandBars CommandBars { get; } = new Microsoft.Office.Core.CommandBars();

        /// <summary>Name of the folder the item is stored in; empty for an item not saved yet.</summary>
        internal string FolderName => _item.FolderName;

        /// <summary>Closes the window, saving the item first with olSave; the Close event is raised.</summary>
        public void Close(OlInspectorClose SaveMode)
        {
            if (SaveMode == OlInspectorClose.olSave)
                _item.Save();
            _item.Session.Application.Inspectors.Remove(this);
            _close?.Invoke();
        }
    }
}
