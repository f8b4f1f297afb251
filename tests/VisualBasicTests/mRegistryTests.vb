Imports System.IO
Imports Microsoft.Win32
Imports FileToPDFExtension
Imports Xunit

' Part 006 (FileToPDFExtension.mRegistry): the file-type checks and the registry readers.
' The test run gives the test host a fresh HOME and MONO_REGISTRY_PATH (README), so the
' registry starts empty.
Public Class mRegistryTests

    <Fact>
    Public Sub FileTypeChecks()
        Assert.True(IsSupportedFileFormat("C:\Docs\Report.DOCX"))
        Assert.True(IsSupportedFileFormat("scan.tif"))
        Assert.False(IsSupportedFileFormat("setup.exe"))
        Assert.False(IsSupportedFileFormat("README"))

        Assert.True(IsBannedFileExtension("run.BAT"))
        Assert.False(IsBannedFileExtension("letter.doc"))
        Assert.False(IsBannedFileExtension("Makefile"))

        Assert.True(IsPDFFile("C:\Out\Invoice.PDF"))
        Assert.False(IsPDFFile("invoice.pdf.zip"))
    End Sub

    <Fact>
    Public Sub FolderCountsAsSupportedWhateverItsName()
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".bat")
        Directory.CreateDirectory(strFolder)
        Try
            Assert.True(IsSupportedFileFormat(strFolder))
        Finally
            Directory.Delete(strFolder)
        End Try
    End Sub

    <Fact>
    Public Sub ReadSettingFromRegistryReadsTheProductKeyOrGivesTheDefault()
        Registry.CurrentUser.CreateSubKey("Software\LorsaRix\FPW").SetValue("Language", "German")
        Registry.CurrentUser.CreateSubKey("Software\LorsaRix\FPW\Automations").SetValue("Count", "3")
        Registry.CurrentUser.CreateSubKey("Software\LorsaRix\FPW").SetValue("OutputFolder", "")

        Assert.Equal("German", ReadSettingFromRegistry("", "Language", "English"))
        Assert.Equal("3", ReadSettingFromRegistry("Automations", "Count"))
        Assert.Equal("English", ReadSettingFromRegistry("", "NoSuchValue", "English"))
        Assert.Equal("C:\Out", ReadSettingFromRegistry("", "OutputFolder", "C:\Out"))
        Assert.Equal("", ReadSettingFromRegistry("NoSuchSection", "Count"))
    End Sub

    <Fact>
    Public Sub IsOutlook64BitReadsTheBitnessOfTheInstalledOffice()
        Assert.False(IsOutlook64Bit())

        Dim strKey As String = "SOFTWARE\Microsoft\Office\16.0\Outlook"
        Try
            Registry.LocalMachine.CreateSubKey(strKey).SetValue("Bitness", "x64")
            Assert.True(IsOutlook64Bit())
            Registry.LocalMachine.CreateSubKey(strKey).SetValue("Bitness", "x86")
            Assert.False(IsOutlook64Bit())
        Finally
            Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\Microsoft\Office")
        End Try
    End Sub
End Class
