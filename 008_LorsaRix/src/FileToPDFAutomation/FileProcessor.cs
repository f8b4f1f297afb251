/*
 * Watches one directory for newly created files and hands each qualifying file, as a quoted
 * command line, to mm.startAppp. The constructor turns the extension list into the watcher's
 * filter pattern. Watch starts raising events, and Cease stops and disposes the watcher. OnCreated
 * applies the extension check whenever more than one extension is configured, and ss drops names
 * starting with "~$" and files with a "tmp" or empty extension. Errors in both handlers are
 * reported through mErrorHandling.subGlobalErrorHandler and go no further.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;

using System.ComponentModel;

using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

using mm = LorsaRix.FileToPDFAutomation.mMain;


namespace LorsaRix.FileToPDFAutomation
{
    public class FileProcessor
    {

        private FileSystemWatcher watcher;
        private string directoryToWatch;
        private cSingleList dicExtensions;
        private string filters;

        public FileProcessor(string path, cSingleList Extensions)
        {
            this.watcher = new FileSystemWatcher();
            this.directoryToWatch = path;
            this.dicExtensions = Extensions;

            // FileSystemWatcher.Filter holds a single pattern, so only a one-entry list is pushed
            // down to the watcher, e.g. {"pdf"} gives "*.pdf"; with no entries or with several,
            // e.g. {"docx","xlsx"}, every file passes and OnCreated does the check.
            if (dicExtensions.dicList.Count == 0)
            {
                filters = "*.*";
            }
            else if (dicExtensions.dicList.Count == 1)
            {
                filters = dicExtensions.ToFilter();
            }
            else
            {
                filters = "*.*";
            }
        }

        public void Watch()
        {
            this.watcher.Path = directoryToWatch;
            // Only file-name changes are watched, which covers files appearing in the directory.
            this.watcher.NotifyFilter = NotifyFilters.FileName;
            this.watcher.Filter = filters;
            this.watcher.Created += new FileSystemEventHandler(OnCreated);
            // Events start from here and arrive on thread-pool threads, so OnCreated and ss run
            // off the thread that called Watch.
            this.watcher.EnableRaisingEvents = true;

        }

        public void Cease()
        {
            this.watcher.EnableRaisingEvents = false;
            // The instance has no other watcher, so it cannot watch again after Cease.
            this.watcher.Dispose();
        }


        private void OnCreated(object sender, FileSystemEventArgs e)
        {
            try
            {

                // With one extension the watcher pattern has already filtered, and with none
                // everything is accepted, so only this branch checks extensions.
                if (dicExtensions.dicList.Count > 1)
                {
                    string eext = "";

                    eext = Strings.LCase(mHelper.GetExtensionNameWithoutDotFromFileName(e.FullPath));
                    if (dicExtensions.dicList.ContainsKey(eext))
                    {
                        ss(e.FullPath);
                    }
                    else if (dicExtensions.dicList.Keys.Any(k => Strings.LCase(k) == eext))
                    {
                        ss(e.FullPath);
                    }
                }
                else
                {
                    ss(e.FullPath);
                }

            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex, 0);
                // Reporting here keeps the exception from escaping the event handler.
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Conversions.ToLong(Information.Err().Number), Information.Erl(), "FileProcessor.OnCreated");
                ProjectData.ClearProjectError();
            }
        }

        private void ss(string filename)
        {
            try
            {
                string fname = "";
                string fext = "";

                fname = mHelper.fncGetFileName(filename);
                fext = Strings.LCase(mHelper.GetExtensionNameWithoutDotFromFileName(filename));

                if (fname != "" && Strings.Left(fname, 2) == "~$") //our tmp starters
                {

                }
                else if ((fext == "tmp" | fext == ""))//if it's still being added and unavailable for us to use yet then do nothing.
                {

                }
                else
                {
                    string strCommandLine = "";
                    string q = "\"";
                    List<string> lstParams = new List<string>();
                    lstParams.Add(filename); //file to inspect
                    lstParams.Add("6");

                    strCommandLine = "";
                    // Each parameter is wrapped in quotes with a space on each side, e.g.
                    // C:\in\a.docx gives ` "C:\in\a.docx"  "6" `.
                    for (int j = 0, loopTo = checked(lstParams.Count - 1); checked(j <= loopTo); j++)
                    {
                        strCommandLine += string.Format(" {0}{1}{0} ", q, lstParams[j]);
                    }

                    mm.startAppp(strCommandLine);
                }


            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex, 0);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Conversions.ToLong(Information.Err().Number), Information.Erl(), "FileProcessor.OnCreated");
                ProjectData.ClearProjectError();
            }
        }
    }


}
