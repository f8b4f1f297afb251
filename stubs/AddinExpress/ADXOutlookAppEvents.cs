// Stands in for AddinExpress.MSO.ADXOutlookAppEvents (Add-in Express's component that hands on the events of
// Outlook's application, explorers and inspectors). It listens to the Outlook stand-in
// (Microsoft.Office.Interop.Outlook.Application) that the module's HostApplication holds, from the module's
// OnConnection to its OnDisconnection.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using Microsoft.Office.Interop.Outlook;

namespace AddinExpress.MSO
{
    public delegate void ADXOlExplorer_EventHandler(object sender, object explorer);
    public delegate void ADXOlInspector_EventHandler(object sender, object inspector, string folderName);
    public delegate void ADXOlItemSend_EventHandler(object sender, ADXOlItemSendEventArgs e);

    public class ADXOutlookAppEvents : Component
    {
        private Application _application;

        /// <summary>What undoes each subscription made since Connect.</summary>
        private readonly List<System.Action> _unsubscribe = new List<System.Action>();

        public event ADXOlExplorer_EventHandler ExplorerActivate;
        public event ADXOlExplorer_EventHandler ExplorerSelectionChange;
        public event ADXOlExplorer_EventHandler ExplorerClose;
        public event ADXOlInspector_EventHandler NewInspector;
        public event ADXOlInspector_EventHandler InspectorClose;
        public event EventHandler Quit;
        public event ADXOlItemSend_EventHandler ItemSend;

        public ADXOutlookAppEvents(IContainer container)
        {
            container.Add(this);
        }

        /// <summary>Starts listening to the application, its open explorers and the inspectors opened from now on.</summary>
        internal void Connect(object hostApplication)
        {
            _application = hostApplication as Application;
            if (_application == null)
                return;
            var applicationEvents = (ApplicationEvents_11_Event)_application;
            applicationEvents.ItemSend += OnItemSend;
            applicationEvents.Quit += OnQuit;
            _application.Inspectors.NewInspector += OnNewInspector;
            _unsubscribe.Add(() =>
            {
                applicationEvents.ItemSend -= OnItemSend;
                applicationEvents.Quit -= OnQuit;
                _application.Inspectors.NewInspector -= OnNewInspector;
            });
            foreach (Explorer explorer in _application.Explorers)
                Listen(explorer);
        }

        internal void Disconnect()
        {
            foreach (System.Action unsubscribe in _unsubscribe)
                unsubscribe();
            _unsubscribe.Clear();
            _application = null;
        }

        private void Listen(Explorer explorer)
        {
            var events = (ExplorerEvents_10_Event)explorer;
            ExplorerEvents_10_ActivateEventHandler activate = () => ExplorerActivate?.Invoke(this, explorer);
            ExplorerEvents_10_SelectionChangeEventHandler selectionChange = () => ExplorerSelectionChange?.Invoke(this, explorer);
            ExplorerEvents_10_CloseEventHandler close = () => ExplorerClose?.Invoke(this, explorer);
            events.Activate += activate;
            events.SelectionChange += selectionChange;
            events.Close += close;
            _unsubscribe.Add(() =>
            {
                events.Activate -= activate;
                events.SelectionChange -= selectionChange;
                events.Close -= close;
            });
        }

        private void OnNewInspector(Inspector inspector)
        {
            string folderName = inspector.FolderName;
            var events = (InspectorEvents_10_Event)inspector;
            InspectorEvents_10_CloseEventHandler close = () => InspectorClose?.Invoke(this, inspector, folderName);
            events.Close += close;
            _unsubscribe.Add(() => events.Close -= close);
            NewInspector?.Invoke(this, inspector, folderName);
        }

        private void OnItemSend(object item, ref bool cancel)
        {
            var e = new ADXOlItemSendEventArgs(item) { Cancel = cancel };
            ItemSend?.Invoke(this, e);
            cancel = e.Cancel;
        }

        private void OnQuit()
        {
            Quit?.Invoke(this, EventArgs.Empty);
        }
    }
}
