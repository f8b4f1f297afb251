using System.ComponentModel;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.ApplicationServices;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic.Devices;

namespace LorsaRix.FileToPDFAutomation.My
{
    /// <summary>
    /// The Visual Basic "My" objects that this program uses: My.Computer (Screen.WorkingArea,
    /// Info.OSVersion, Info.OSPlatform) and My.Application (Info.Version, Info.ProductName,
    /// Info.Copyright). Info reads the attributes of the entry assembly, which the project file
    /// sets (Product, Version, Copyright). Each object is made on first use and then shared.
    /// </summary>
    [StandardModule]
    [HideModuleName]
    internal static class MyProject
    {
        private static MyComputer m_Computer;
        private static MyApplication m_Application;
        private static readonly object m_Lock = new object();

        internal static MyComputer Computer
        {
            get
            {
                lock (m_Lock)
                {
                    if (m_Computer == null)
                    {
                        m_Computer = new MyComputer();
                    }
                    return m_Computer;
                }
            }
        }

        internal static MyApplication Application
        {
            get
            {
                lock (m_Lock)
                {
                    if (m_Application == null)
                    {
                        m_Application = new MyApplication();
                    }
                    return m_Application;
                }
            }
        }
    }

    /// <summary>
    /// My.Computer as the Visual Basic WindowsForms template declares it.
    /// </summary>
    [EditorBrowsable(EditorBrowsableState.Never)]
    internal class MyComputer : Computer
    {
    }

    /// <summary>
    /// My.Application as the Visual Basic WindowsForms template declares it. Only its Info is
    /// used: the program starts its form itself (mMain.Main), not through Run.
    /// </summary>
    [EditorBrowsable(EditorBrowsableState.Never)]
    internal class MyApplication : WindowsFormsApplicationBase
    {
    }
}
