// Stands in for the enumerations of Microsoft.Office.Interop.Word (Word's object model) that the project
// names: the members it names, no more.
namespace Microsoft.Office.Interop.Word
{
    public enum WdExportCreateBookmarks
    {
        wdExportCreateWordBookmarks = 2,
    }
}
