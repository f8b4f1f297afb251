// Stands in for Microsoft.Office.Interop.Excel.Application and Workbooks (the Excel program), created with
// CreateObject("Excel.Application"). The host is not rebuilt: a workbook is the text of its file, one part
// per worksheet (Stubs.Shared.DocumentTextReader), and exporting it writes that text to a PDF.
using System.IO;
using System.Runtime.InteropServices;
using Stubs.Shared;

namespace Microsoft.Office.Interop.Excel
{
    [ProgId("Excel.Application")]
    public class Application
    {
        public Application()
        {
            Workbooks = new Workbooks();
        }

        /// <summary>Excel 2016's version number.</summary>
        public string Version => "16.0";

        /// <summary>Whether the window shows; there is no window.</summary>
        public bool Visible { get; set; }

        public Workbooks Workbooks { get; }

        public double InchesToPoints(double Inches)
        {
            return Inches * 72;
        }

        /// <summary>Ends the program; open workbooks are dropped unsaved.</summary>
        public void Quit()
        {
        }
    }

    public class Workbooks
    {
        internal Workbooks()
        {
        }

        /// <summary>Opens a workbook: .xlsx (one worksheet per sheet), or .csv, .txt, .htm/.html, .xml as one worksheet.</summary>
        public Workbook Open(string Filename)
        {
            string path = FilePaths.Normalize(Filename);
            if (!File.Exists(path))
                throw new FileNotFoundException("The workbook was not found.", Filename);
            return new Workbook(path, DocumentTextReader.ReadParts(path));
        }
    }
}
