// Stands in for Microsoft.Office.Interop.Outlook.Application (the Outlook program), created with
// CreateObject("Outlook.Application") or New. The host is not rebuilt: there are no windows, and the
// one MAPI namespace is the directory-based store of Stubs.Shared.MailStore.
using System;
using System.Runtime.InteropServices;

namespace Microsoft.Office.Interop.Outlook
{
    [ProgId("Outlook.Application")]
    public class Application
    {
        private readonly NameSpace _session;
        private readonly Explorer _explorer = new Explorer();

        public Application()
        {
            _session = new NameSpace(this);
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

        /// <summary>The window of the item displayed last; Nothing when no item was displayed.</summary>
        public Inspector ActiveInspector()
        {
            return LastInspector;
        }

        /// <summary>The active window: the last item's inspector, else the main window.</summary>
        public object ActiveWindow()
        {
            return (object)LastInspector ?? _explorer;
        }

        internal Inspector LastInspector { get; set; }
    }

    /// <summary>Outlook's main window; drawn nowhere.</summary>
    public class Explorer
    {
        internal Explorer()
        {
        }

        public string Caption => "Outlook";

        public Microsoft.Office.Core.CommandBars CommandBars { get; } = new Microsoft.Office.Core.CommandBars();

        /// <summary>Brings the window to the front; there is no window, so nothing happens.</summary>
        public void Activate()
        {
        }
    }

    /// <summary>The window of a displayed item; drawn nowhere.</summary>
    public class Inspector
    {
        private readonly OutlookItem _item;

        internal Inspector(OutlookItem item)
        {
            _item = item;
        }

        public string Caption => _item.Subject;

        public Microsoft.Office.Core.CommandBars CommandBars { get; } = new Microsoft.Office.Core.CommandBars();
    }
}
