// Example host of the Outlook add-in 003 (PeldeNor.EmailToPDFAddin, class DEOAddinModule). Outlook and
// Add-in Express are not to be had here; this program does Outlook's part with their stand-ins (stubs/Outlook,
// stubs/AddinExpress) and no more: it loads the add-in, puts the mail files it is given into the Inbox and the
// selection, clicks one of the add-in's ribbon or menu controls, waits for the work to end and quits.
//
//   OutlookHost.exe [--click <control>[=<index>]] [--folder] [--none] [--reply "<pipe message>"]...
//                   [--attach <file>]... [--out <file>] [--timeout <seconds>] [<file.msg|file.eml> ...]
//
//   <control>     a ribbon or menu control by its field name in DEOAddinModule (cmdSaveAsPDF); for a
//                 drop-down (cmbDefaultBates), =<index> chooses its item at that index (from 0)
//   --folder      the control is clicked on the Inbox (folder menu): the folder is its context
//   --none        the files go into the Inbox but the selection stays empty
//   --reply       sent on the add-in's pipe PeldeNor.EPO after start-up, as the converter 001 sends it
//   --attach      after the replies, a new mail is opened and the files are attached to it, as the user does
//   --out         a text file of what the run left: "control|<field>|<visible>|<caption>" after the
//                 selection change, then "dropdown|<field>|<selected index>|<item>|<item>...",
//                 "item|<entry ID>" for each file put into the Inbox, and
//                 "inspector|<subject>|<to>|<cc>|<attachment;attachment>" for each item window opened
//                 during the run (closed or not), as its item was at the end; after the add-in is
//                 unloaded, "pipe after finalize|<True/False>" (whether its pipe still listens 5 s later)
//   --timeout     how long the work may take (default 120 s); exit code 1 when it took longer (a dialog
//                 still open 10 s after that ends the program with exit code 1)
//
// The work has ended when no converter (PeldeNor.EmailToPDFProcess.exe, or the explorer.exe that starts it)
// of this user's home folder runs and no window of the add-in is open, for two seconds running.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using AddinExpress.MSO;
using Microsoft.Office.Interop.Outlook;
using PeldeNor.EmailToPDFAddin;
using OutlookApplication = Microsoft.Office.Interop.Outlook.Application;
using WinFormsApplication = System.Windows.Forms.Application;

internal static class Program
{
    private static readonly string[] WorkerPrograms = { "PeldeNor.EmailToPDFProcess.exe", "explorer.exe" };
    private const string SilentClientType = "frmSilentClient";

    [STAThread]
    private static int Main(string[] args)
    {
        string click = null, outFile = null;
        bool onFolder = false, noSelection = false;
        int timeoutSeconds = 120;
        var replies = new List<string>();
        var attachments = new List<string>();
        var files = new List<string>();
        for (int i = 0; i < args.Length; i++)
        {
            switch (args[i])
            {
                case "--click": click = args[++i]; break;
                case "--folder": onFolder = true; break;
                case "--none": noSelection = true; break;
                case "--reply": replies.Add(args[++i]); break;
                case "--attach": attachments.Add(args[++i]); break;
                case "--out": outFile = args[++i]; break;
                case "--timeout": timeoutSeconds = int.Parse(args[++i]); break;
                default: files.Add(args[i]); break;
            }
        }
        DateTime deadline = DateTime.Now.AddSeconds(timeoutSeconds);
        // A dialog left open holds the click, so the time limit is also kept from outside the message loop.
        var watchdog = new System.Threading.Timer(state => Environment.Exit(1), null, TimeSpan.FromSeconds(timeoutSeconds + 10), Timeout.InfiniteTimeSpan);
        SynchronizationContext.SetSynchronizationContext(new WindowsFormsSynchronizationContext());

        // Outlook starts with its mail in the Inbox.
        var outlook = new OutlookApplication();
        MAPIFolder inbox = outlook.Session.GetDefaultFolder(OlDefaultFolders.olFolderInbox);
        var items = new List<object>();
        foreach (string file in files)
        {
            string stored = Path.Combine(inbox.EntryID, Path.GetFileName(file));
            File.Copy(file, stored, true);
            items.Add(outlook.Session.GetItemFromID(stored));
        }
        Explorer explorer = outlook.ActiveExplorer();
        explorer.CurrentFolder = inbox;
        var opened = new List<Inspector>();
        outlook.Inspectors.NewInspector += inspector => opened.Add(inspector);

        // Outlook loads the add-in and builds its ribbon; the add-in starts up on its startup window's timer.
        var addin = new DEOAddinModule { HostApplication = outlook };
        addin.OnConnection();
        addin.CreateRibbon("Microsoft.Outlook.Explorer");
        addin.OnStartupComplete();
        PumpUntil(() => !Windows().Any(f => f.GetType().Name == SilentClientType && f.Visible), deadline);

        // The user selects the items (or none) in the main window.
        explorer.ClearSelection();
        if (!noSelection)
            foreach (object item in items)
                explorer.AddToSelection(item);
        explorer.Activate();
        List<string> controls = Controls(addin).Select(c => "control|" + c.Key + "|" + c.Value.Visible + "|" + c.Value.Caption).ToList();

        var sender = new Thread(() => replies.ForEach(PeldeNor.EmailToPDFHelper.mInterProcess.subSendMessage));
        sender.Start();
        PumpUntil(() => !sender.IsAlive, deadline);

        if (attachments.Count > 0)
        {
            var mail = (MailItem)outlook.CreateItem(OlItemType.olMailItem);
            mail.Display();
            foreach (string file in attachments)
                mail.Attachments.Add(file);
        }

        if (click != null)
            Click(addin, click, onFolder ? (object)inbox : explorer);
        bool ended = PumpUntilWorkEnds(deadline);

        if (outFile != null)
            File.WriteAllLines(outFile, controls.Concat(DropDowns(addin))
                .Concat(items.Select(item => "item|" + ((OutlookItem)item).EntryID))
                .Concat(opened.Select(Describe)), new UTF8Encoding(false));

        // Outlook closes.
        outlook.Quit();
        addin.OnDisconnection();
        if (outFile != null)
            File.AppendAllLines(outFile, new[] { "pipe after finalize|" + !PumpUntil(() => !PipeListens(), DateTime.Now.AddSeconds(5)) });
        watchdog.Dispose();
        return ended ? 0 : 1;
    }

    /// <summary>Clicks the control of that field name, or chooses a drop-down's item ("name=index").</summary>
    private static void Click(DEOAddinModule addin, string click, object context)
    {
        string[] parts = click.Split('=');
        ADXRibbonCustomControl control;
        if (!Controls(addin).TryGetValue(parts[0], out control))
            throw new ArgumentException("DEOAddinModule has no ribbon control " + parts[0] + ".");
        if (control is ADXRibbonDropDown dropDown)
            dropDown.PerformAction(int.Parse(parts[1]), context);
        else
            ((ADXRibbonClickableControl)control).PerformClick(context);
    }

    /// <summary>The add-in's ribbon and menu controls by field name (VB's WithEvents fields are properties).</summary>
    private static SortedDictionary<string, ADXRibbonCustomControl> Controls(DEOAddinModule addin)
    {
        var controls = new SortedDictionary<string, ADXRibbonCustomControl>(StringComparer.Ordinal);
        const BindingFlags members = BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic;
        foreach (PropertyInfo property in typeof(DEOAddinModule).GetProperties(members))
            if (typeof(ADXRibbonCustomControl).IsAssignableFrom(property.PropertyType) && property.GetIndexParameters().Length == 0)
                controls[property.Name] = (ADXRibbonCustomControl)property.GetValue(addin);
        foreach (FieldInfo field in typeof(DEOAddinModule).GetFields(members))
            if (typeof(ADXRibbonCustomControl).IsAssignableFrom(field.FieldType) && !field.Name.StartsWith("_", StringComparison.Ordinal))
                controls[field.Name] = (ADXRibbonCustomControl)field.GetValue(addin);
        return controls;
    }

    private static IEnumerable<string> DropDowns(DEOAddinModule addin)
    {
        return Controls(addin).Where(c => c.Value is ADXRibbonDropDown).Select(c =>
        {
            var dropDown = (ADXRibbonDropDown)c.Value;
            return string.Join("|", new[] { "dropdown", c.Key, dropDown.SelectedItemIndex.ToString() }.Concat(dropDown.Items.Select(item => item.Caption)));
        });
    }

    private static string Describe(Inspector inspector)
    {
        var item = (OutlookItem)inspector.CurrentItem;
        var attachments = new List<string>();
        foreach (Attachment attachment in item.Attachments)
            attachments.Add(attachment.FileName);
        return "inspector|" + item.Subject + "|" + item.To + "|" + item.CC + "|" + string.Join(";", attachments);
    }

    /// <summary>True when the add-in's pipe PeldeNor.EPO still takes a connection.</summary>
    private static bool PipeListens()
    {
        try
        {
            using (var client = new System.IO.Pipes.NamedPipeClientStream(".", "PeldeNor.EPO", System.IO.Pipes.PipeDirection.Out))
                client.Connect(1000);
            return true;
        }
        catch (TimeoutException)
        {
            return false;
        }
    }

    /// <summary>Runs the message loop until the condition holds or the deadline passes.</summary>
    private static bool PumpUntil(Func<bool> condition, DateTime deadline)
    {
        while (!condition())
        {
            if (DateTime.Now > deadline)
                return false;
            WinFormsApplication.DoEvents();
            Thread.Sleep(50);
        }
        return true;
    }

    /// <summary>Runs the message loop until no converter runs and no window of the add-in is open, for two seconds.</summary>
    private static bool PumpUntilWorkEnds(DateTime deadline)
    {
        DateTime quietSince = DateTime.Now;
        return PumpUntil(() =>
        {
            if (ConverterRuns() || Windows().Any(f => f.Visible && f.GetType().Name != SilentClientType))
                quietSince = DateTime.Now;
            return DateTime.Now - quietSince > TimeSpan.FromSeconds(2);
        }, deadline);
    }

    private static Form[] Windows()
    {
        return WinFormsApplication.OpenForms.Cast<Form>().ToArray();
    }

    /// <summary>True while a converter process started for this home folder (as the add-in starts them) runs.</summary>
    private static bool ConverterRuns()
    {
        string home = "HOME=" + Environment.GetEnvironmentVariable("HOME");
        foreach (string process in Directory.GetDirectories("/proc"))
        {
            try
            {
                string commandLine = File.ReadAllText(Path.Combine(process, "cmdline"));
                if (!WorkerPrograms.Any(program => commandLine.Contains(program)))
                    continue;
                if (File.ReadAllText(Path.Combine(process, "environ")).Split('\0').Contains(home))
                    return true;
            }
            catch (IOException)
            {
                // The process ended while being looked at.
                continue;
            }
            catch (UnauthorizedAccessException)
            {
                // Another user's process.
                continue;
            }
        }
        return false;
    }
}
