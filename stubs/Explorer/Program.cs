// Stand-in for Windows Explorer, not its code: "explorer.exe <file>" opens the file it is given, as Explorer
// does, which for a program means starting it. The callers build the path with "\", which becomes "/" here.
using System.Diagnostics;
using System.IO;

internal static class Program
{
    private static int Main(string[] args)
    {
        if (args.Length == 0)
            return 1;
        string file = args[0].Replace('\\', Path.DirectorySeparatorChar);
        Process.Start(new ProcessStartInfo(file) { UseShellExecute = true, WorkingDirectory = Path.GetDirectoryName(file) });
        return 0;
    }
}
