Imports System.IO
Imports PeldeNor.EmailToPDFHelper
Imports TestHelpers
Imports Xunit

' Part 005: Word and Excel to PDF (WordAppToPdf, ExcelAppToPdf), through the Word and Excel
' stand-ins that CreateObject finds, as the converter 001 calls them.
Public Class OfficeConversionTests

    <Fact>
    Public Sub WordAppToPdfWritesTheDocumentsTextNamedByTheOverwritePolicy()
        Using objErrors As New PipeListener("PeldeNor.EPO")
            SettingsDialogTests.ReadStoredSettings()
            objGlobalSettings.intOverwritePdfOutput = 1
            Dim strFolder As String = Files.NewFolder()
            Dim strHtml As String = Path.Combine(strFolder, "memo.html")
            File.WriteAllText(strHtml, "<html><body><p>Board minutes of March</p></body></html>")

            Dim strFirst As String = WordAppToPdf(strHtml, Path.Combine(strFolder, "Minutes"))
            Assert.Equal(Path.Combine(strFolder, "Minutes.pdf"), strFirst.Replace("\", "/"))
            Assert.Contains("Board minutes of March", Pdf.Text(strFirst))

            File.WriteAllText(strHtml, "<html><body><p>Board minutes of April</p></body></html>")
            Dim strSecond As String = WordAppToPdf(strHtml, Path.Combine(strFolder, "Minutes"))
            ShutdownWord()
            Assert.Equal(strFirst, strSecond)
            Assert.Contains("Board minutes of April", Pdf.Text(strSecond))
            Assert.Contains("Board minutes of March", Pdf.Text(Path.Combine(strFolder, "Minutes_BAK.pdf")))
            Assert.Empty(objErrors.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub ExcelAppToPdfWritesTheSheetsTextAndRemovesTheSource()
        Using objErrors As New PipeListener("PeldeNor.EPO")
            SettingsDialogTests.ReadStoredSettings()
            Dim strFolder As String = Files.NewFolder()
            Dim strCsv As String = Path.Combine(strFolder, "figures.csv")
            File.WriteAllText(strCsv, "Region,Sales" & vbCrLf & "North,1200" & vbCrLf)

            Dim strPdf As String = ExcelAppToPdf(strCsv, Path.Combine(strFolder, "Figures"))
            ShutdownExcel()
            Assert.Equal(Path.Combine(strFolder, "Figures.pdf"), strPdf.Replace("\", "/"))
            Assert.Contains("North", Pdf.Text(strPdf))
            Assert.Contains("1200", Pdf.Text(strPdf))
            Assert.False(File.Exists(strCsv))
            Assert.Empty(objErrors.Messages)
        End Using
    End Sub
End Class
