// Test harness, not part of the product: runs a program of bin/ (its own Main, with this process's
// command line as the program's command line), and from a watcher thread writes every window the
// program opens to a log (type, caption, and the message of a message box, or the texts of its
// controls) and answers it by a script. Set by environment variables:
//   PROGRAMHOST_RUN     the program's exe in bin/
//   PROGRAMHOST_LOG     the log file, one line a window
//   PROGRAMHOST_SCRIPT  optional; lines "match|name=text|name=text|click=name": the first line whose
//                       match is in the window's type or caption sets the named controls' texts (or
//                       checks a check box or radio button with "true") and clicks the named button
//                       (a control is named by its Name, or by the text it shows);
//                       each line answers one window, so lines with the same match answer in turn.
//                       A step "wait=text" holds the line (and the log) until a control shows text.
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
    private static readonly HashSet<Form> Seen = new HashSet<Form>();
    private static List<string> script = new List<string>();
    private static string log;

    [STAThread]
    private static int Main(string[] args)
    {
        string exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Environment.GetEnvironmentVariable("PROGRAMHOST_RUN"));
        log = Environment.GetEnvironmentVariable("PROGRAMHOST_LOG");
        string scriptFile = Environment.GetEnvironmentVariable("PROGRAMHOST_SCRIPT");
        if (!string.IsNullOrEmpty(scriptFile)) script = File.ReadAllLines(scriptFile).ToList();
        new Thread(Watch) { IsBackground = true }.Start();
        return AppDomain.CurrentDomain.ExecuteAssembly(exe, args);
    }

    private static void Watch()
    {
        while (true)
        {
            Thread.Sleep(300);
            Form[] forms;
            try { forms = Application.OpenForms.Cast<Form>().ToArray(); }
            catch (InvalidOperationException) { continue; }
            foreach (Form form in forms)
            {
                try
                {
                    if (!form.IsHandleCreated || !form.Visible || Seen.Contains(form)) continue;
                    form.Invoke((Action)(() => Answer(form)));
                }
                catch (Exception) { }
            }
        }
    }

    private static void Answer(Form form)
    {
        string line = script.FirstOrDefault(l => l.Length > 0 && (form.GetType().Name + "|" + form.Text).Contains(l.Split('|')[0]));
        string wait = line?.Split('|').FirstOrDefault(step => step.StartsWith("wait="));
        if (wait != null && !All(form).Any(c => c.Text.Contains(wait.Substring(5)))) return;
        Seen.Add(form);
        FieldInfo messageField = form.GetType().GetField("msgbox_text", BindingFlags.Instance | BindingFlags.NonPublic);
        string text = messageField != null ? (string)messageField.GetValue(form) : string.Join(" / ", All(form).Select(c => c is ProgressBar ? ((ProgressBar)c).Value + "/" + ((ProgressBar)c).Maximum : c.Text).Where(t => t != ""));
        File.AppendAllText(log, form.GetType().Name + "|" + form.Text + "|" + text.Replace("\r", "").Replace("\n", " ") + Environment.NewLine);

        if (line == null)
        {
            if (messageField != null) form.Close();
            return;
        }
        script.Remove(line);
        foreach (string step in line.Split('|').Skip(1).Where(step => step != wait))
        {
            string name = step.Substring(0, step.IndexOf('=')), value = step.Substring(step.IndexOf('=') + 1);
            if (name == "click")
            {
                // Queued, so that a dialog the click opens does not hold up the watcher.
                form.BeginInvoke((Action)((Button)All(form).First(c => c.Name == value || c.Text == value)).PerformClick);
                continue;
            }
            Control control = All(form).First(c => c.Name == name || c.Text == name);
            if (control is CheckBox) ((CheckBox)control).Checked = value == "true";
            else if (control is RadioButton) ((RadioButton)control).Checked = value == "true";
            else control.Text = value;
        }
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
