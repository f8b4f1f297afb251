using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;

namespace TestHelpers
{
    /// <summary>
    /// Runs window code on a thread of its own, as a program's UI thread, and reads what the
    /// windows show.
    /// </summary>
    public static class Gui
    {
        public static void Run(Action action)
        {
            Exception error = null;
            var thread = new Thread(() =>
            {
                try { action(); }
                catch (Exception ex) { error = ex; }
            });
            thread.SetApartmentState(ApartmentState.STA);
            thread.Start();
            if (!thread.Join(TimeSpan.FromSeconds(60))) throw new TimeoutException("The window code did not end.");
            if (error != null) throw new Exception("The window code failed.", error);
        }

        /// <summary>
        /// Calls onDialog, from the UI thread's message loop, for each window that opens while
        /// action runs (a modal dialog or a message box); onDialog closes it.
        /// </summary>
        public static void Run(Action action, Action<Form> onDialog)
        {
            Run(() =>
            {
                var seen = new HashSet<Form>();
                var timer = new System.Windows.Forms.Timer { Interval = 200 };
                timer.Tick += (sender, e) =>
                {
                    foreach (Form frm in Application.OpenForms.Cast<Form>().ToList())
                    {
                        if (frm.Visible && frm.Modal && seen.Add(frm)) onDialog(frm);
                    }
                };
                timer.Start();
                try { action(); }
                finally { timer.Dispose(); }
            });
        }

        /// <summary>The message of a message box, or the caption of any other window.</summary>
        public static string MessageText(Form frm)
        {
            FieldInfo field = frm.GetType().GetField("msgbox_text", BindingFlags.Instance | BindingFlags.NonPublic);
            return field != null ? (string)field.GetValue(frm) : frm.Text;
        }

        public static IEnumerable<Control> All(Control parent)
        {
            foreach (Control ctl in parent.Controls)
            {
                yield return ctl;
                foreach (Control child in All(ctl)) yield return child;
            }
        }

        public static string Texts(Control parent)
        {
            return string.Join("\n", All(parent).Select(c => c.Text));
        }

        public static T Find<T>(Control parent, string text) where T : Control
        {
            return All(parent).OfType<T>().First(c => c.Text == text);
        }

        /// <summary>The control with the designer name given (its Name property).</summary>
        public static T Named<T>(Control parent, string name) where T : Control
        {
            return All(parent).OfType<T>().First(c => c.Name == name);
        }
    }
}
