namespace LorsaRix.FileToPDFProcess.My
{
    /// <summary>
    /// The Visual Basic "My" objects that this program uses: My.Computer (FileSystem, Registry,
    /// Screen.WorkingArea, Network.IsAvailable) and My.Application (Info.ProductName, Info.Version,
    /// and its type, whose assembly is this exe: mInterProcess finds the exe's folder through it).
    /// They are the automation service's My objects (008's My/MyProject.cs, compiled into this exe too).
    /// </summary>
    internal static class MyProject
    {
        internal static FileToPDFAutomation.My.MyComputer Computer => FileToPDFAutomation.My.MyProject.Computer;

        internal static FileToPDFAutomation.My.MyApplication Application => FileToPDFAutomation.My.MyProject.Application;
    }
}
