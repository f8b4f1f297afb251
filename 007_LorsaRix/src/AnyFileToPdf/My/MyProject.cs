using System.Drawing;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.Devices;

namespace LorsaRix.AnyFileToPdf.My
{
    /// <summary>
    /// The Visual Basic "My" object that this program uses: My.Computer, of which only FileSystem is read.
    /// </summary>
    [HideModuleName]
    internal static class MyProject
    {
        internal static readonly Computer Computer = new Computer();
    }
}

namespace LorsaRix.AnyFileToPdf.My.Resources
{
    /// <summary>
    /// The program's file pictures: blank, the icon of a file type the shell has none for. No art is drawn: it is an
    /// empty 16 x 16 picture.
    /// </summary>
    internal static class files
    {
        internal static Image blank
        {
            get { return new Bitmap(16, 16); }
        }
    }
}
