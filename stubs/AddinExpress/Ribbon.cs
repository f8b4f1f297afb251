// Stands in for the ribbon controls of AddinExpress.MSO (Add-in Express's components that describe an Office
// ribbon: tabs, groups, buttons, menus, drop-downs, context menus). No ribbon is drawn: the controls keep
// what the add-in sets (captions, visibility, the tree of controls, drop-down items), and the program that
// hosts the add-in clicks them with PerformClick (PerformAction for a drop-down), as Office would when the
// user clicks, handing the clicked-on object (the explorer, a folder) as the control's Context.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace AddinExpress.MSO
{
    /// <summary>The ribbons a control shows on (Office's ribbon ids as flags).</summary>
    [Flags]
    public enum ADXRibbons
    {
    }

    public enum ADXRibbonXControlSize
    {
        ADXRibbonXControlSizeRegular = 0,
        ADXRibbonXControlSizeLarge = 1,
    }

    public enum ADXRibbonXItemSize
    {
        ADXRibbonXItemSizeNormal = 0,
        ADXRibbonXItemSizeLarge = 1,
    }

    /// <summary>The control Office hands to a callback: its id and what the user clicked on.</summary>
    public interface IRibbonControl
    {
        string Id { get; }
        object Context { get; }
    }

    public delegate void ADXRibbonOnAction_EventHandler(object sender, IRibbonControl control, bool pressed);
    public delegate void ADXRibbonDropDownOnAction_EventHandler(object sender, IRibbonControl control, string selectedId, int selectedIndex);

    public abstract class ADXRibbonCustomControl : Component
    {
        protected ADXRibbonCustomControl(IContainer container)
        {
            container.Add(this);
        }

        public string Id { get; set; } = "";
        public string IdMso { get; set; } = "";
        public string Caption { get; set; } = "";
        public bool Visible { get; set; } = true;
        public ADXRibbons Ribbons { get; set; }
        public int Image { get; set; } = -1;
        public ImageList ImageList { get; set; }
        public Color ImageTransparentColor { get; set; }
        public string ImageMso { get; set; } = "";
        public string ScreenTip { get; set; } = "";
        public string SuperTip { get; set; } = "";
        public ADXRibbonXControlSize Size { get; set; }
        public ADXRibbonXItemSize ItemSize { get; set; }
        public string SizeString { get; set; } = "";
        public string InsertBeforeId { get; set; } = "";
        public string InsertBeforeIdMso { get; set; } = "";

        /// <summary>The controls inside this one (a tab's groups, a group's or menu's controls).</summary>
        public ADXRibbonControls Controls { get; } = new ADXRibbonControls();

        /// <summary>Raised when the add-in asks the host to read the control's state again.</summary>
        public event EventHandler Invalidated;

        /// <summary>Tells the host that the control's state (captions, visibility) has changed.</summary>
        public void Invalidate()
        {
            Invalidated?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>What the callbacks receive: this control's id and the object the user clicked on.</summary>
        protected IRibbonControl CallbackControl(object context)
        {
            return new RibbonControl(Id, context);
        }

        private sealed class RibbonControl : IRibbonControl
        {
            public RibbonControl(string id, object context)
            {
                Id = id;
                Context = context;
            }

            public string Id { get; }
            public object Context { get; }
        }
    }

    public class ADXRibbonControls : IEnumerable<ADXRibbonCustomControl>
    {
        private readonly List<ADXRibbonCustomControl> _controls = new List<ADXRibbonCustomControl>();

        public int Count => _controls.Count;

        public ADXRibbonCustomControl this[int index] => _controls[index];

        public void Add(ADXRibbonCustomControl control)
        {
            _controls.Add(control);
        }

        public IEnumerator<ADXRibbonCustomControl> GetEnumerator()
        {
            return _controls.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }
    }

    /// <summary>A control the user clicks.</summary>
    public abstract class ADXRibbonClickableControl : ADXRibbonCustomControl
    {
        protected ADXRibbonClickableControl(IContainer container) : base(container)
        {
        }

        public event ADXRibbonOnAction_EventHandler OnClick;

        /// <summary>Clicks the control; context is what the user clicked on (the explorer, a folder).</summary>
        public void PerformClick(object context)
        {
            OnClick?.Invoke(this, CallbackControl(context), false);
        }
    }

    public class ADXRibbonTab : ADXRibbonCustomControl
    {
        public ADXRibbonTab(IContainer container) : base(container)
        {
        }

        /// <summary>The contextual tab set the tab belongs to (e.g. "OutlookItem.TabSetAttachments").</summary>
        public string Context { get; set; } = "";
    }

    public class ADXRibbonGroup : ADXRibbonCustomControl
    {
        public ADXRibbonGroup(IContainer container) : base(container)
        {
        }
    }

    public class ADXRibbonButton : ADXRibbonClickableControl
    {
        public ADXRibbonButton(IContainer container) : base(container)
        {
        }
    }

    public class ADXRibbonSplitButton : ADXRibbonClickableControl
    {
        public ADXRibbonSplitButton(IContainer container) : base(container)
        {
        }
    }

    public class ADXRibbonMenu : ADXRibbonCustomControl
    {
        public ADXRibbonMenu(IContainer container) : base(container)
        {
        }
    }

    public class ADXRibbonSeparator : ADXRibbonCustomControl
    {
        public ADXRibbonSeparator(IContainer container) : base(container)
        {
        }
    }

    public class ADXRibbonMenuSeparator : ADXRibbonCustomControl
    {
        public ADXRibbonMenuSeparator(IContainer container) : base(container)
        {
        }
    }

    /// <summary>A context menu of the host (its names, e.g. "Outlook.Explorer.ContextMenuFolder").</summary>
    public class ADXRibbonContextMenu : ADXRibbonCustomControl
    {
        public ADXRibbonContextMenu(IContainer container) : base(container)
        {
        }

        public List<string> ContextMenuNames { get; } = new List<string>();
    }

    /// <summary>A drop-down list of items; choosing one raises OnAction.</summary>
    public class ADXRibbonDropDown : ADXRibbonCustomControl
    {
        public ADXRibbonDropDown(IContainer container) : base(container)
        {
        }

        public List<ADXRibbonItem> Items { get; } = new List<ADXRibbonItem>();

        public int SelectedItemIndex { get; set; } = -1;

        public event ADXRibbonDropDownOnAction_EventHandler OnAction;

        /// <summary>Chooses the item at index (from 0), as the user does in the list.</summary>
        public void PerformAction(int index, object context)
        {
            SelectedItemIndex = index;
            OnAction?.Invoke(this, CallbackControl(context), Items[index].Id, index);
        }
    }

    public class ADXRibbonItem : Component
    {
        public ADXRibbonItem(IContainer container)
        {
            container.Add(this);
            Id = "adxRibbonItem_" + Guid.NewGuid().ToString("N");
        }

        public string Id { get; set; }
        public string Caption { get; set; } = "";
    }
}
