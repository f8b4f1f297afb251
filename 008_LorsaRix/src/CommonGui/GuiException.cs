using System;
using System.Windows.Forms;

namespace LorsaRix.Common.Gui
{
    /// <summary>
    /// Reports an unexpected exception to the user under the program's name.
    /// </summary>
    public static class GuiException
    {
        public static string ProgramName { get; set; } = Application.ProductName;

        public static void HandleException(Exception ex)
        {
            MessageBox.Show(ProgramName + " has met an unexpected error:\r\n\r\n" + ex.Message + "\r\n\r\n" + ex.GetType().FullName + "\r\n" + ex.StackTrace,
                ProgramName, MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
    }
}
