Imports Microsoft.Win32
Imports PeldeNor.EmailToPDFHelper
Imports Xunit

' Part 005: the settings store (cSettings), one registry value per setting under
' HKCU\Software\PeldeNor\DEO.
Public Class SettingsStoreTests

    <Fact>
    Public Sub WriteSettingsAndReadSettingsRoundTripTheSettingsFoldersAndLicence()
        SettingsDialogTests.ReadStoredSettings()
        With objGlobalSettings
            .strForwardCompleteTag = "(SENT AS PDF)"
            .intPaperSize = Page.PageSize.A3
            .dicBofList.FromString("/letters/cover.pdf" & vbNewLine & "/letters/terms.pdf", vbNewLine)
            Dim objFolder As New cMonitoredFolder
            objFolder.strFolderPath = "\\Personal Folders\Inbox\Invoices"
            objFolder.strDestinationFolder = "/archive/invoices"
            objFolder.intPDFType = enPDFExportMode.MergeAllAttachmentsAndEmail
            objFolder.strName1 = "Subject"
            objFolder.strSeparator = "-"
            .objMonitoredFolders.dicList.Add(objFolder.strFolderPath, objFolder)
            .WriteSettings()
            .WriteRegLicense("<Data><key>EPO-1234-PRO</key></Data>")
        End With

        Dim strStored As String = CStr(Registry.CurrentUser.OpenSubKey("Software\PeldeNor\DEO").GetValue("linfo"))
        Assert.DoesNotContain("EPO-1234-PRO", strStored)

        SettingsDialogTests.ReadStoredSettings()
        With objGlobalSettings
            Assert.Equal("(SENT AS PDF)", .strForwardCompleteTag)
            Assert.Equal(CInt(Page.PageSize.A3), .intPaperSize)
            Assert.Equal({"/letters/cover.pdf", "/letters/terms.pdf"}, .dicBofList.dicList.Values)
            Assert.Equal("<Data><key>EPO-1234-PRO</key></Data>", .strLicenseXML)
            Dim objFolder As cMonitoredFolder = .objMonitoredFolders.dicList("\\Personal Folders\Inbox\Invoices")
            Assert.Equal("/archive/invoices", objFolder.strDestinationFolder)
            Assert.Equal(enPDFExportMode.MergeAllAttachmentsAndEmail, objFolder.intPDFType)
            Assert.Equal("Subject", objFolder.strName1)
            Assert.Equal("-", objFolder.strSeparator)
        End With
    End Sub
End Class
