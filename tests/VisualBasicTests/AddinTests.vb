Imports System.IO
Imports Microsoft.Win32
Imports PeldeNor.EmailToPDFHelper
Imports TestHelpers
Imports Xunit

' Part 003: the Outlook add-in in its example host (examples/OutlookHost), which loads it with the
' Outlook and Add-in Express stand-ins, puts the e-mails into the Inbox and the selection, clicks a
' control and quits. The test harness logs and answers the add-in's windows; --out lists what the
' run left (controls, drop-downs, items, open mail windows).
Public Class AddinTests
    Implements IDisposable
    Private Const HOST As String = "OutlookHost.exe"

    Public Class HostRun
        Public Windows As List(Of String)
        Public Lines As List(Of String)
    End Class

    ''' <summary>Fresh settings; only the three (empty) profiles of the template drop-downs in the templates folder.</summary>
    Friend Shared Sub NewSession()
        Registry.CurrentUser.DeleteSubKeyTree("Software\PeldeNor\DEO", False)
        SettingsDialogTests.ReadStoredSettings()
        RemoveProfiles()
        Dim strTemplates As String = mTemplates.GetTemplatesFolder()
        For Each strProfile As String In {"Confidential.wprofile", "Locked.sprofile", "Numbered.bprofile"}
            File.WriteAllText(strTemplates & strProfile, "")
        Next
    End Sub

    Private Shared Sub RemoveProfiles()
        For Each strFile As String In Directory.GetFiles(mTemplates.GetTemplatesFolder().Replace("\", "/"), "*profile")
            File.Delete(strFile)
        Next
    End Sub

    ''' <summary>The empty profiles would not load in the other parts' tests.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        RemoveProfiles()
    End Sub

    Friend Shared Function Start(lstScript As IEnumerable(Of String), ParamArray arrArguments() As String) As HostRun
        Dim strOut As String = Files.NewFolder() & "/host.txt"
        Dim intExit As Integer
        Dim objRun As New HostRun With {.Windows = Programs.Run(HOST, lstScript, 240, intExit, {"--out", strOut}.Concat(arrArguments).ToArray())}
        Assert.Equal(0, intExit)
        objRun.Lines = File.ReadAllLines(strOut).ToList()
        Return objRun
    End Function

    <Fact>
    Public Sub StartupBuildsTheRibbonListsTheProfilesAndStartsTheTrial()
        NewSession()
        Dim objRun As HostRun = Start(Nothing, Files.Data("quarterly.msg"))
        Assert.StartsWith("frmSilentClient|", objRun.Windows(0))
        Assert.DoesNotContain(objRun.Windows, Function(w) w.StartsWith("fLicense|"))
        Assert.Contains("control|cmdSaveAsPDF|True|Save as PDF", objRun.Lines)
        Assert.Contains("control|cmdPurchaseNowRibbon|True|Purchase Now", objRun.Lines)
        Assert.Contains(objRun.Lines, Function(l) l.StartsWith("dropdown|cmbDefaultWatermark|") And l.EndsWith("|Confidential"))
        Assert.Contains(objRun.Lines, Function(l) l.StartsWith("dropdown|cmbDefaultSecurity|") And l.EndsWith("|Locked"))
        Assert.Contains(objRun.Lines, Function(l) l.StartsWith("dropdown|cmbDefaultBates|") And l.EndsWith("|Numbered"))
        ' The first run wrote the trial's record: the licence text with the trial's first day.
        SettingsDialogTests.ReadStoredSettings()
        ' Quit and AddinFinalize ended the pipe server.
        Assert.Contains("pipe after finalize|False", objRun.Lines)
        Assert.Matches("<license>Email to PDF for OutlookEPO\.v11\.0\.128;\d{4}-\d\d-\d\d;\d{4}-\d\d-\d\d</license>", objGlobalSettings.strLicenseXML)
    End Sub

    <Fact>
    Public Sub AnExpiredTrialShowsTheLicenceWindow()
        NewSession()
        Dim strInstalled As String = Format(Directory.GetCreationTime(Programs.BinFolder), "yyyy-MM-dd")
        objGlobalSettings.WriteRegLicense("<tblReg><Data><license>Email to PDF for OutlookEPO.v11.0.128;" & strInstalled & ";" &
                                          Format(Today.AddDays(-40), "yyyy-MM-dd") & "</license><key /><user /><dateactivated /></Data></tblReg>")
        ' Save as PDF on the selected mail shows the licence window again and writes nothing.
        Dim strPdf As String = Files.NewFolder() & "/Late.pdf"
        Dim objRun As HostRun = Start({"fLicense|close=", "fLicense|close=", "DialogForm|fileNameComboBox=" & strPdf & "|click=Save"},
                                      "--click", "cmdSaveAsPDF", Files.Data("quarterly.msg"))
        Assert.Contains(objRun.Windows, Function(w) w.StartsWith("fLicense|Register|") And w.Contains("You have 0 days left"))
        Assert.Equal(2, objRun.Windows.Where(Function(w) w.StartsWith("fLicense|")).Count())
        Assert.DoesNotContain(objRun.Windows, Function(w) w.StartsWith("DialogForm|"))
        Assert.False(File.Exists(strPdf))
    End Sub

    <Fact>
    Public Sub SettingsOpensTheDialogAndTheDropDownsSaveTheDefaultProfiles()
        NewSession()
        Dim objRun As HostRun = Start({"fSettings|click=cmdSave"}, "--click", "cmdSettings", Files.Data("quarterly.msg"))
        Assert.Contains(objRun.Windows, Function(w) w.StartsWith("fSettings|Output Settings|"))
        ' A new session each time: this process reads the stored settings once per session.
        For Each arrCase As String() In {({"cmbDefaultWatermark=1", "DefaultTemplateWatermark1", "Confidential"}),
                                         ({"cmbDefaultSecurity=1", "DefaultTemplateSecurity1", "Locked"}),
                                         ({"cmbDefaultBates=1", "DefaultTemplateBates1", "Numbered"})}
            NewSession()
            Start(Nothing, "--click", arrCase(0), Files.Data("quarterly.msg"))
            Assert.Equal(arrCase(2), ReadSettingFromRegistry("", arrCase(1), ""))
        Next
    End Sub

    <Fact>
    Public Sub TheSelectionDecidesWhichButtonsShow()
        NewSession()
        ' Nothing selected: no combine buttons.
        Dim objRun As HostRun = Start(Nothing, "--none", Files.Data("quarterly.msg"))
        Assert.Contains("control|cmdCombineSelectedItemsIntoOnePDF|False|Combine selected Items to One PDF (with Attachments as Pages)", objRun.Lines)
        Assert.Contains("control|cmdForwardCombineSelectedItemsIntoPdfPortfolio|False|Combine selected Emails to a PDF Portfolio", objRun.Lines)
        ' One item: the item's own advanced buttons, no combine buttons.
        objRun = Start(Nothing, Files.Data("quarterly.msg"))
        Assert.Contains("control|cmdCombineAllIntoOnePDFA|True|Combine Item and Attachments to One PDF (Advanced...)", objRun.Lines)
        Assert.Contains("control|cmdCombineSelectedItemsIntoOnePDF|False|Combine selected Items to One PDF (with Attachments as Pages)", objRun.Lines)
        ' Several items: the combine and portfolio buttons instead.
        objRun = Start(Nothing, Files.Data("quarterly.msg"), Files.Data("statement.eml"))
        Assert.Contains("control|cmdCombineAllIntoOnePDFA|False|Combine Item and Attachments to One PDF (Advanced...)", objRun.Lines)
        Assert.Contains("control|cmdCombineSelectedItemsIntoOnePDF|True|Combine selected Items to One PDF (with Attachments as Pages)", objRun.Lines)
        Assert.Contains("control|cmdForwardCombineSelectedItemsIntoPdfPortfolio|True|Combine selected items to one PDF (Portfolio)", objRun.Lines)
    End Sub

    <Fact>
    Public Sub TheConvertersReplyOnThePipeShowsThePopup()
        NewSession()
        Dim objRun As HostRun = Start(Nothing, "--reply", "PDF_GENERATED|/tmp/Out/Report.pdf", "--reply", "0", Files.Data("quarterly.msg"))
        Assert.Contains("frmPopupMessage|Email to PDF for Outlook|Email to PDF for Outlook / PDF generated successfully at: /tmp/Out/Report.pdf", objRun.Windows)
    End Sub

    <Fact>
    Public Sub TheConvertersRepliesMakeTheMailsAndAnErrorIsReportedByMail()
        NewSession()
        Dim strFolder As String = Files.NewFolder()
        Dim strItem As String = Environment.GetEnvironmentVariable("HOME") & "/.local/share/Outlook/Personal Folders/Inbox/quarterly.msg"
        For Each strName As String In {"New.pdf", "Embedded.pdf", "Forwarded.pdf"}
            File.WriteAllText(strFolder & "/" & strName, "%PDF-1.4")
        Next
        File.WriteAllText(strFolder & "/new.txt", strFolder & "/New.pdf")
        File.WriteAllText(strFolder & "/original.txt", strFolder & "/Embedded.pdf|" & strItem & "||")
        File.WriteAllText(strFolder & "/forward.txt", strFolder & "/Forwarded.pdf||Quarterly report||")
        Dim objRun As HostRun = Start({"frmErrorReport|click=Send Report"},
                                      "--reply", "ATTACH_FILES_TO_NEW_MAIL|" & strFolder & "/new.txt",
                                      "--reply", "ATTACH_FILES_TO_ORIGINAL_MAIL|" & strFolder & "/original.txt",
                                      "--reply", "ATTACH_PDFS_TO_FORWARD_MAIL|" & strFolder & "/forward.txt",
                                      "--reply", "SHOW_EXCEPTION|The converter failed", Files.Data("quarterly.msg"))
        ' A new mail with the file; the forward mail with the PDF and the subject.
        Assert.Contains("inspector||||New.pdf", objRun.Lines)
        Assert.Contains("inspector|Quarterly report|||Forwarded.pdf", objRun.Lines)
        ' The PDF added to the original item, which is flagged and marked.
        Dim strStored As String = File.ReadAllText(strItem)
        Assert.Contains("filename=""Embedded.pdf""", strStored)
        Assert.Contains("X-Flag-Status: 1", strStored)
        Assert.Contains("X-Billing-Information: DEO", strStored)
        ' The error report, sent to support through Outlook.
        Assert.Contains(objRun.Windows, Function(w) w.StartsWith("frmErrorReport|") And w.Contains("The converter failed"))
        Dim strSent As String = Environment.GetEnvironmentVariable("HOME") & "/.local/share/Outlook/Personal Folders/Sent Items"
        Assert.Contains(Directory.GetFiles(strSent), Function(f) File.ReadAllText(f).Contains("To: errors@peldenor.com") And
                                                                File.ReadAllText(f).Contains("Subject: Exception: Email to PDF for Outlook"))
    End Sub

    <Fact>
    Public Sub ANewerVersionIsOfferedAndTheSupportSubscriptionOpens()
        NewSession()
        Dim objRun As HostRun
        Using objFeed As New FeedServer("99.0.0.0|2026-12-01|99.0 build 7|Faster merging")
            objRun = Start({"frmUpdates|click=cmdNo"}, "--click", "cmdCheckNewVersion", Files.Data("quarterly.msg"))
        End Using
        Assert.Contains(objRun.Windows, Function(w) w.StartsWith("frmUpdates|New Version Available|") And w.Contains("99.0 build 7 (2026-12-01)"))
        objRun = Start(Nothing, "--click", "cmdSupportSubscription", Files.Data("quarterly.msg"))
        Assert.DoesNotContain(objRun.Windows, Function(w) w.StartsWith("frmErrorReport|"))
    End Sub
End Class
