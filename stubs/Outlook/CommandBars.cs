// Stands in for Microsoft.Office.Core.CommandBars (Office's menus and ribbon commands, as Outlook's
// Explorer and Inspector windows hand them out). The stand-in host draws no windows, so it has no
// command-bar controls to find and no ribbon command to run.
namespace Microsoft.Office.Core
{
    public class CommandBars
    {
        internal CommandBars()
        {
        }

        /// <summary>Runs a ribbon command; the stand-in has no commands behind the ids, so nothing happens.</summary>
        public void ExecuteMso(string idMso)
        {
        }

        /// <summary>Finds a command-bar control by type and id; there are none, so Nothing.</summary>
        public object FindControl(object Type = null, object Id = null, object Tag = null, object Visible = null, object Recursive = null)
        {
            return null;
        }
    }
}
