// Test harness, not part of the product: runs a program of bin/ (its own Main, with this process's
// command line as the program's command line), and from a watcher thread writes every window the
// program opens to a log (type, caption, and the message of a message box, or the texts of its
// controls) and answers it by a script. Set by environment variables:
//   PROGRAMHOST_RUN     the program's exe in bin/
//   PROGRAMHOST_LOG     the log file, one line a window
//   PROGRAMHOST_SCRIPT  optional; lines "match|name=text|name=text|click=name": the first line whose
//                       match is in the window's type or caption sets the named controls' texts (or
//                       checks a check box or radio button with "true") and clicks the named button,
//                       link label or menu item (a control is named by its Name or by the text it
//                       shows, a menu item by the window's property that holds it; in Mono's file
//                       dialogs, by the field of the dialog that holds it, e.g. fileNameComboBox, or its
//                       text field, e.g. the folder dialog's selectedPath);
//                       each line answers one window, so lines with the same match answer in turn
//                       (the same window again once the dialog its click opened has closed). A list
//                       view's "name=text" selects the item showing text, a tab control's the page.
//                       A step "wait=text" holds the line (and the log) until a control shows text;
//                       a step "close=" closes the window (its title bar's close box); a step
//                       "sleep=ms" holds the window's thread that long; a step "drop.name=path;path" drops
//                       those files on the named control (its DragDrop, as Explorer's drag does); a step
//                       "log=" logs the window again with the rows of its list views ("type|caption|rows",
//                       a row's columns joined by "; "); a step "column.name=n" clicks the header of the
//                       named list view's column n (from 0); a step "checked.name=text" checks the named list
//                       view's item showing text and unchecks the others; a step "copy=file;folder" copies the file into
//                       the folder (as mail arriving in a mail folder of the Outlook stand-in); a step
//                       "icons=" logs the window's notify icons ("type|caption|text; visible; icon WxH").
//                       A window no line matches is left to the program, except a message box,
//                       which is closed with its default button.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;

internal static class ProgramHost
{
    private static readonly HashSet<Form> Seen = new HashSet<Form>(), Busy = new HashSet<Form>();
    private static readonly FieldInfo ShownRaised = typeof(Form).GetField("shown_raised", BindingFlags.Instance | BindingFlags.NonPublic);
    private static List<string> script = new List<string>();
    private static string log;

    [STAThread]
    private static int Main(string[] args)
    {
        string exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Environment.GetEnvironmentVariable("PROGRAMHOST_RUN"));
        log = Environment.GetEnvironmentVariable("PROGRAMHOST_LOG");
        string scriptFile = Environment.GetEnvironmentVariable("PROGRAMHOST_SCRIPT");
        if (!string.IsNullOrEmpty(scriptFile)) script = File.ReadAllLines(scriptFile).ToList();
        // In the add-in's host, a window's handle used from a thread other than its own fails, as under
        // a debugger on Windows. Not in the other programs: Mono also counts a modal dialog shown on a
        // worker thread as such a use, when it disables the other threads' windows.
        Control.CheckForIllegalCrossThreadCalls = Path.GetFileName(exe) == "OutlookHost.exe";
        new Thread(Watch) { IsBackground = true }.Start();
        return AppDomain.CurrentDomain.ExecuteAssembly(exe, args);
    }

    private static void Watch()
    {
        while (true)
        {
            Thread.Sleep(100);
            Form[] forms;
            try { forms = Application.OpenForms.Cast<Form>().ToArray(); }
            catch (InvalidOperationException) { continue; }
            foreach (Form form in forms)
            {
                try
                {
                    lock (Busy) if (!form.IsHandleCreated || !form.Visible || Busy.Contains(form)) continue;
                    // A window already logged is visited again only while a script line may answer it.
                    if (Seen.Contains(form) && Match(form) == null) continue;
                    form.Invoke((Action)(() => Answer(form)));
                }
                catch (Exception) { }
            }
        }
    }

    /// <summary>
    /// Logs a window the first time it is seen and answers it with the next script line that matches
    /// it. A window whose click is still running (it opened a dialog) waits; after that, a further
    /// line may answer it again.
    /// </summary>
    private static void Answer(Form form)
    {
        string line = Match(form);
        // A window is answered only once its Load has run and it has been shown (Mono's Form notes
        // that in shown_raised): Load may still set the controls that the line sets.
        if (line != null && !(bool)ShownRaised.GetValue(form)) return;
        string wait = line?.Split('|').FirstOrDefault(step => step.StartsWith("wait="));
        if (wait != null && !All(form).Any(c => c.Text.Contains(wait.Substring(5)))) return;
        if (Seen.Add(form))
        {
            FieldInfo messageField = form.GetType().GetField("msgbox_text", BindingFlags.Instance | BindingFlags.NonPublic);
            string text = messageField != null ? (string)messageField.GetValue(form) : string.Join(" / ", All(form).Select(c => c is ProgressBar ? ((ProgressBar)c).Value + "/" + ((ProgressBar)c).Maximum : c.Text).Where(t => t != ""));
            File.AppendAllText(log, form.GetType().Name + "|" + form.Text + "|" + text.Replace("\r", "").Replace("\n", " ") + Environment.NewLine);
            if (line == null && messageField != null) form.Close();
        }
        if (line == null) return;
        lock (script) script.Remove(line);
        foreach (string step in line.Split('|').Skip(1).Where(step => step != wait))
        {
            string name = step.Substring(0, step.IndexOf('=')), value = step.Substring(step.IndexOf('=') + 1);
            if (name == "click")
            {
                // Queued, so that a dialog the click opens does not hold up the watcher. A link
                // label is clicked on its first link.
                object target = (object)All(form).FirstOrDefault(c => c.Name == value || c.Text == value)
                    ?? form.GetType().GetProperty(value, BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic).GetValue(form);
                lock (Busy) Busy.Add(form);
                form.BeginInvoke((Action)(() =>
                {
                    if (target is LinkLabel) typeof(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(target, new object[] { new LinkLabelLinkClickedEventArgs(((LinkLabel)target).Links[0]) });
                    else if (target is ToolStripItem) ((ToolStripItem)target).PerformClick();
                    else ((Button)target).PerformClick();
                    lock (Busy) Busy.Remove(form);
                }));
                continue;
            }
            if (name == "sleep")
            {
                Thread.Sleep(int.Parse(value));
                continue;
            }
            if (name == "log")
            {
                IEnumerable<string> rows = All(form).OfType<ListView>().SelectMany(view => view.Items.Cast<ListViewItem>())
                    .Select(item => string.Join("; ", item.SubItems.Cast<ListViewItem.ListViewSubItem>().Select(sub => sub.Text)));
                File.AppendAllText(log, form.GetType().Name + "|" + form.Text + "|" + string.Join(" / ", rows) + Environment.NewLine);
                continue;
            }
            if (name == "icons")
            {
                IEnumerable<string> icons = form.GetType().GetFields(BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic)
                    .Where(field => field.FieldType == typeof(NotifyIcon)).Select(field => (NotifyIcon)field.GetValue(form)).Where(icon => icon != null)
                    .Select(icon => icon.Text + "; " + (icon.Visible ? "visible" : "hidden") + "; " + (icon.Icon == null ? "no icon" : "icon " + icon.Icon.Width + "x" + icon.Icon.Height));
                File.AppendAllText(log, form.GetType().Name + "|" + form.Text + "|" + string.Join(" / ", icons) + Environment.NewLine);
                continue;
            }
            if (name == "copy")
            {
                string[] paths = value.Split(';');
                File.Copy(paths[0], Path.Combine(paths[1], Path.GetFileName(paths[0])), true);
                continue;
            }
            if (name.StartsWith("column."))
            {
                var view = (ListView)All(form).First(c => c.Name == name.Substring(7));
                typeof(ListView).GetMethod("OnColumnClick", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(view, new object[] { new ColumnClickEventArgs(int.Parse(value)) });
                continue;
            }
            if (name.StartsWith("checked."))
            {
                foreach (ListViewItem item in ((ListView)All(form).First(c => c.Name == name.Substring(8))).Items) item.Checked = item.Text == value;
                continue;
            }
            if (name.StartsWith("drop."))
            {
                Control dropTarget = All(form).First(c => c.Name == name.Substring(5));
                var files = new DataObject(DataFormats.FileDrop, value.Split(';'));
                typeof(Control).GetMethod("OnDragDrop", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(dropTarget, new object[] { new DragEventArgs(files, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy) });
                continue;
            }
            if (name == "close")
            {
                form.BeginInvoke((Action)form.Close);
                continue;
            }
            Control control = All(form).FirstOrDefault(c => c.Name == name || c.Text == name) ?? OwnersField(form, name, value);
            if (control == null) continue;
            if (control is CheckBox) ((CheckBox)control).Checked = value == "true";
            else if (control is RadioButton) ((RadioButton)control).Checked = value == "true";
            else if (control is ListView) foreach (ListViewItem item in ((ListView)control).Items) item.Selected = item.Text == value;
            else if (control is TabControl) ((TabControl)control).SelectedTab = ((TabControl)control).TabPages.Cast<TabPage>().First(page => page.Text == value);
            else control.Text = value;
        }
    }

    /// <summary>The first script line whose match is in the window's type or caption.</summary>
    private static string Match(Form form)
    {
        lock (script) return script.FirstOrDefault(l => l.Length > 0 && (form.GetType().Name + "|" + form.Text).Contains(l.Split('|')[0]));
    }

    /// <summary>
    /// The control that the window's owner (Mono's file or folder dialog behind its window) holds in the named
    /// field; a text field (the folder dialog's selectedPath) is set to the value instead, and null returned.
    /// </summary>
    private static Control OwnersField(Form form, string name, string value)
    {
        object owner = form.GetType().GetField("owner", BindingFlags.Instance | BindingFlags.NonPublic)?.GetValue(form);
        for (Type type = owner?.GetType(); type != null; type = type.BaseType)
        {
            FieldInfo field = type.GetField(name, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.DeclaredOnly);
            if (field != null && field.FieldType == typeof(string))
            {
                field.SetValue(owner, value);
                return null;
            }
            if (field != null) return (Control)field.GetValue(owner);
        }
        throw new InvalidOperationException(form.Text + " has no control " + name);
    }

    private static IEnumerable<Control> All(Control parent)
    {
        foreach (Control child in parent.Controls)
        {
            yield return child;
            foreach (Control grandChild in All(child)) yield return grandChild;
        }
    }
}
