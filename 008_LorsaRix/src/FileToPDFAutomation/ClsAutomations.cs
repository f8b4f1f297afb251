/*
 * Turns a block of text with one automation per line and tab-separated fields into a dictionary of
 * automation entries keyed by source folder. cAutomations.FromText splits the text into lines and
 * fields, builds a cAutomation for each line, and keeps only active entries whose folder has not
 * been seen yet. Each cAutomation holds its folder, an extension list filled from a
 * comma-separated field, and an active flag.
 */
using System;
using System.Collections.Generic;

namespace LorsaRix.FileToPDFAutomation
{
    public class cAutomation
    {
        public string SourceFolder;
        public cSingleList Extensions;
        public bool IsActive;

        public cAutomation()
        {
            Extensions = new cSingleList();
        }
    }

    public class cAutomations
    {
        /// <summary>
        /// Keyed by SourceFolder with the default ordinal, case-sensitive comparer, so folders that
        /// differ only in letter case become separate keys.
        /// </summary>
        public Dictionary<string, cAutomation> dicList;

        public cAutomations()
        {
            dicList = new Dictionary<string, cAutomation>();
        }

        public void FromText(string StringToParse)
        {
            try
            {
                string[] strPathEntries;
                cAutomation objAutomation;

                strPathEntries = Microsoft.VisualBasic.Strings.Split(StringToParse, "\r\n", -1);
                // The dictionary is replaced before parsing, so earlier entries are dropped; if an
                // exception stops the loop, it keeps only the entries added before the failing
                // line.
                dicList = new Dictionary<string, cAutomation>();

                foreach (var strPathEntry in strPathEntries)
                {
                    var strFileInfo = Microsoft.VisualBasic.Strings.Split(Microsoft.VisualBasic.CompilerServices.Conversions.ToString(strPathEntry), "\t", -1);

                    // A line with no tab, such as the empty string after a trailing CRLF, ends
                    // parsing, and any lines after it are ignored.
                    if (Microsoft.VisualBasic.Information.UBound(strFileInfo, 1) == 0)
                        break;

                    objAutomation = new cAutomation();
                    cAutomation argobjAutomation = objAutomation;

                    argobjAutomation.SourceFolder = Microsoft.VisualBasic.CompilerServices.Conversions.ToString(strFileInfo[0]);
                    argobjAutomation.Extensions.FromString(Microsoft.VisualBasic.CompilerServices.Conversions.ToString(mHelper.NullSafeValue(strFileInfo[1], Microsoft.VisualBasic.VariantType.Char)), ",");

                    // Field 3 is the active flag and field 2 is not read. For example,
                    // C:\In<TAB>pdf,doc<TAB>x<TAB>1 gives folder C:\In, extension text pdf,doc and
                    // active true. A line with fewer than four fields throws and goes to the
                    // catch.
                    argobjAutomation.IsActive = Microsoft.VisualBasic.CompilerServices.Conversions.ToInteger(strFileInfo[3]) != 0;

                    if (!dicList.ContainsKey(objAutomation.SourceFolder) & objAutomation.IsActive)
                    {
                        dicList.Add(objAutomation.SourceFolder, objAutomation);
                    }
                }

                objAutomation = null;
            }
            catch (Exception exc)
            {
                Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(exc);
                mErrorHandling.subGlobalErrorHandler(Microsoft.VisualBasic.Information.Err().Description, Microsoft.VisualBasic.Information.Err().Number, Microsoft.VisualBasic.Information.Erl(), "cAutomations.FromText");
                Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
        }

    }
}
