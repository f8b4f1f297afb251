// Stands in for AddinExpress.MSO.ADXAddinModule (Add-in Express's base class of an Office COM add-in) and
// the event arguments it hands out. Outlook is not rebuilt, so the program that loads the add-in (here
// examples/OutlookHost) plays Outlook's part: it sets HostApplication and calls OnConnection,
// CreateRibbon, OnStartupComplete and OnDisconnection, as Office calls a COM add-in's connection
// interface. The ADXOutlookAppEvents components of the module are connected to the host's
// Outlook.Application at OnConnection and disconnected at OnDisconnection.
using System;
using System.ComponentModel;
using System.Linq;
using System.Runtime.InteropServices;
using Microsoft.Win32;

namespace AddinExpress.MSO
{
    public enum ADXOfficeHostApp
    {
        ohaOutlook = 4,
    }

    public delegate void ADXRibbonBeforeCreate_EventHandler(object sender, string ribbonId);

    public class ADXAddinModule : Component
    {
        /// <summary>Registry key under which Office looks for the add-ins of a host application.</summary>
        private const string OutlookAddinsKey = @"Software\Microsoft\Office\Outlook\Addins\";

        /// <summary>Raised when the host has loaded the add-in.</summary>
        public event EventHandler AddinInitialize;

        /// <summary>Raised when the host has finished starting.</summary>
        public event EventHandler AddinStartupComplete;

        /// <summary>Raised when the host unloads the add-in.</summary>
        public event EventHandler AddinFinalize;

        /// <summary>Raised before the host asks for the ribbon of the given ribbon id.</summary>
        public event ADXRibbonBeforeCreate_EventHandler OnRibbonBeforeCreate;

        public ADXAddinModule()
        {
            CurrentInstance = this;
        }

        /// <summary>The module the host loaded last.</summary>
        public static ADXAddinModule CurrentInstance { get; private set; }

        /// <summary>The host application's object (Outlook.Application), set by the host before OnConnection.</summary>
        public object HostApplication { get; set; }

        public string AddinName { get; set; } = "";
        public string Description { get; set; } = "";
        public bool DisplayAlerts { get; set; }
        public ADXOfficeHostApp SupportedApps { get; set; }

        /// <summary>The container that holds the module's components (ribbon controls, event components).</summary>
        public virtual IContainer GetContainer()
        {
            return Container;
        }

        /// <summary>Takes the module's ribbon controls out of the host: they are hidden.</summary>
        public virtual void UninstallControls()
        {
            foreach (ADXRibbonCustomControl control in Components<ADXRibbonCustomControl>())
                control.Visible = false;
        }

        /// <summary>
        /// Registers the add-in with Office: the host's add-in key under the type's ProgId, with its name,
        /// description and LoadBehavior 3 (load at start-up).
        /// </summary>
        public static void ADXRegister(Type t)
        {
            var module = (ADXAddinModule)Activator.CreateInstance(t);
            using (RegistryKey key = Registry.CurrentUser.CreateSubKey(OutlookAddinsKey + ProgIdOf(t)))
            {
                key.SetValue("FriendlyName", module.AddinName);
                key.SetValue("Description", module.Description);
                key.SetValue("LoadBehavior", 3, RegistryValueKind.DWord);
            }
        }

        /// <summary>Removes the add-in's key that ADXRegister wrote.</summary>
        public static void ADXUnregister(Type t)
        {
            Registry.CurrentUser.DeleteSubKeyTree(OutlookAddinsKey + ProgIdOf(t), false);
        }

        private static string ProgIdOf(Type t)
        {
            var progId = (ProgIdAttribute)Attribute.GetCustomAttribute(t, typeof(ProgIdAttribute));
            return progId != null ? progId.Value : t.FullName;
        }

        /// <summary>The host has loaded the add-in: the Outlook events are connected, AddinInitialize is raised.</summary>
        public void OnConnection()
        {
            foreach (ADXOutlookAppEvents events in Components<ADXOutlookAppEvents>())
                events.Connect(HostApplication);
            AddinInitialize?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>The host is about to build the ribbon of the given id (e.g. "Microsoft.Outlook.Explorer").</summary>
        public void CreateRibbon(string ribbonId)
        {
            OnRibbonBeforeCreate?.Invoke(this, ribbonId);
        }

        /// <summary>The host has finished starting.</summary>
        public void OnStartupComplete()
        {
            AddinStartupComplete?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>The host unloads the add-in: AddinFinalize is raised, then the Outlook events are disconnected.</summary>
        public void OnDisconnection()
        {
            AddinFinalize?.Invoke(this, EventArgs.Empty);
            foreach (ADXOutlookAppEvents events in Components<ADXOutlookAppEvents>())
                events.Disconnect();
        }

        private T[] Components<T>()
        {
            IContainer container = GetContainer();
            return container == null ? new T[0] : container.Components.OfType<T>().ToArray();
        }
    }

    public class ADXCancelEventArgs : EventArgs
    {
        public bool Cancel { get; set; }
    }

    /// <summary>The item Outlook is about to send; Cancel keeps it from being sent.</summary>
    public class ADXOlItemSendEventArgs : ADXCancelEventArgs
    {
        public ADXOlItemSendEventArgs(object item)
        {
            Item = item;
        }

        public object Item { get; }
    }
}
