Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports PeldeNor.EmailToPDFHelper
Imports TestHelpers
Imports Xunit

' Part 002: the batch program, started with e-mail files on its command line inside the test
' harness, which answers its export dialog (and the settings and profile editors it opens) and
' logs its windows. The test listens on the add-in's pipe, where the program reports its errors.
Public Class MsgToPdfTests
    Private Const PROGRAM As String = "PeldeNor.MsgToPdf.exe"

    ''' <summary>Fresh settings (the product's key emptied) and a new test folder with Out in it.</summary>
    Private Shared Function NewFolder() As String
        Registry.CurrentUser.DeleteSubKeyTree("Software\PeldeNor\DEO", False)
        SettingsDialogTests.ReadStoredSettings()
        Dim strFolder As String = Files.NewFolder()
        Directory.CreateDirectory(strFolder & "/Out")
        Return strFolder
    End Function

    ''' <summary>Runs the program on quarterly.msg and statement.eml; returns the windows it showed.</summary>
    Private Shared Function Convert(ParamArray arrScript() As String) As List(Of String)
        Using objPipe As New PipeListener("PeldeNor.EPO")
            Dim intExit As Integer
            Dim lstWindows As List(Of String) = Programs.Run(PROGRAM, arrScript, 180, intExit, Files.Data("quarterly.msg"), Files.Data("statement.eml"))
            Assert.Equal(0, intExit)
            Threading.Thread.Sleep(500)
            Assert.DoesNotContain(objPipe.Messages, Function(m) m.StartsWith("SHOW_EXCEPTION"))
            Return lstWindows
        End Using
    End Function

    ''' <summary>The export dialog's answer: the options given, the folder Out, then Convert.</summary>
    Private Shared Function Options(strFolder As String, ParamArray arrOptions() As String) As String
        Return "fSaveAsPdfEmails|" & String.Join("", arrOptions.Select(Function(o) o & "|")) & "tbDestinationFolder=" & strFolder & "/Out|click=cmdConvert"
    End Function

    Private Shared Function FileNames(strFolder As String) As String()
        Return Directory.GetFiles(strFolder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal).ToArray()
    End Function

    <Fact>
    Public Sub EachEmailToItsOwnPdfWithEachAttachmentOption()
        Dim strFolder As String = NewFolder()
        Dim lstWindows As List(Of String) = Convert(Options(strFolder))
        Assert.Equal({"quarterly.pdf", "statement.pdf"}, FileNames(strFolder & "/Out"))
        Assert.Contains("HTMLWORLD", Pdf.Text(strFolder & "/Out/quarterly.pdf"))
        Assert.Contains("EMLHTMLBODY", Pdf.Text(strFolder & "/Out/statement.pdf"))
        Assert.StartsWith("fProgress|", lstWindows(1))

        strFolder = NewFolder()
        Convert(Options(strFolder, "optAttachmentToPdf=true"))
        Assert.Equal({"Inner mail subject.msg---inner.pdf", "Inner mail subject.msg.pdf", "figures.zip---figures.pdf", "notes.pdf", "quarterly.pdf"},
                     FileNames(strFolder & "/Out/quarterly_PDFs"))
        Assert.Contains("ATTACHMENT TEXT CONTENT", Pdf.Text(strFolder & "/Out/quarterly_PDFs/notes.pdf"))
        Assert.Contains("FWDINNERBODY", Pdf.Text(strFolder & "/Out/statement_PDFs/fwd.eml.pdf"))

        strFolder = NewFolder()
        Convert(Options(strFolder, "optExtractAttachment=true"))
        Assert.Equal({"Inner mail subject.msg", "figures.zip", "notes.txt"}, FileNames(strFolder & "/Out/quarterly_Attachments"))
        Assert.Equal("EML ATTACHMENT TEXT", File.ReadAllText(strFolder & "/Out/statement_Attachments/doc.txt").Trim())

        strFolder = NewFolder()
        Convert(Options(strFolder, "optEmbedAttachment=true"))
        Assert.Equal({"figures.zip", "Inner mail subject.msg", "notes.txt"}, Pdf.EmbeddedFiles(strFolder & "/Out/quarterly.pdf").OrderBy(Function(f) f))
        Assert.Equal(1, Pdf.PageCount(strFolder & "/Out/quarterly.pdf"))

        strFolder = NewFolder()
        Convert(Options(strFolder, "optCombineAttachmentsToOnePdf=true"))
        Assert.Equal(1, Pdf.PageCount(strFolder & "/Out/quarterly_PDFs/quarterly.pdf"))
        Dim strText As String = Pdf.Text(strFolder & "/Out/quarterly_PDFs/quarterly_AttachmentsMerged.pdf")
        For Each strExpected As String In {"ATTACHMENT TEXT CONTENT", "INNERBODY", "ZIPPED FIGURES TEXT"}
            Assert.Contains(strExpected, strText)
        Next
        Assert.DoesNotContain("HTMLWORLD", strText)

        strFolder = NewFolder()
        Convert(Options(strFolder, "optCombineEmailAndAttachmentsToOnePdf=true"))
        Assert.Equal({"quarterly.pdf", "statement.pdf"}, FileNames(strFolder & "/Out"))
        Assert.Equal(5, Pdf.PageCount(strFolder & "/Out/quarterly.pdf"))
        Assert.Equal({"Email: Eml subject line", "Attachment: fwd.eml", "Attachment: doc.txt"}, Pdf.Bookmarks(strFolder & "/Out/statement.pdf"))
        Assert.Matches("EMLHTMLBODY[\s\S]*FWDINNERBODY[\s\S]*EML ATTACHMENT TEXT", Pdf.Text(strFolder & "/Out/statement.pdf"))
    End Sub

    <Fact>
    Public Sub AllEmailsCombinedIntoOnePdfWithEachAttachmentOption()
        Dim arrCombine() As String = {"cmbPDF=Combine all emails into one PDF file", "tbOnePdfName=Binder"}
        Dim strFolder As String = NewFolder()
        Convert(Options(strFolder, arrCombine.Concat({"optCombineNone=true"}).ToArray()))
        Assert.Equal({"Binder.pdf"}, FileNames(strFolder & "/Out"))
        Assert.Equal({"Email: Quarterly report", "Email: Eml subject line"}, Pdf.Bookmarks(strFolder & "/Out/Binder.pdf"))
        Assert.Matches("HTMLWORLD[\s\S]*EMLHTMLBODY", Pdf.Text(strFolder & "/Out/Binder.pdf"))

        strFolder = NewFolder()
        Convert(Options(strFolder, arrCombine.Concat({"optCombineAttachmentToPdf=true"}).ToArray()))
        Assert.Equal(8, Pdf.PageCount(strFolder & "/Out/Binder.pdf"))
        Assert.Matches("HTMLWORLD[\s\S]*ATTACHMENT TEXT CONTENT[\s\S]*EMLHTMLBODY[\s\S]*EML ATTACHMENT TEXT", Pdf.Text(strFolder & "/Out/Binder.pdf"))

        strFolder = NewFolder()
        Convert(Options(strFolder, arrCombine.Concat({"optCombineExtractAttachment=true"}).ToArray()))
        Assert.Equal(2, Pdf.PageCount(strFolder & "/Out/Binder.pdf"))
        Assert.Equal({"Inner mail subject.msg", "doc.txt", "figures.zip", "fwd.eml", "notes.txt"}, FileNames(strFolder & "/Out/Binder_Attachments"))

        strFolder = NewFolder()
        Convert(Options(strFolder, arrCombine.Concat({"optCombineEmbedAttachment=true"}).ToArray()))
        Assert.Equal({"Inner mail subject.msg", "doc.txt", "figures.zip", "fwd.eml", "notes.txt"}, Pdf.EmbeddedFiles(strFolder & "/Out/Binder.pdf").OrderBy(Function(f) f, StringComparer.Ordinal))
    End Sub

    <Fact>
    Public Sub TheCustomizeButtonsOpenTheProfileTabsAndTheChosenProfilesAreApplied()
        Dim strFolder As String = NewFolder()
        ' A button of the settings clicks only on the tab shown, so each New proves the tab.
        Convert("fSaveAsPdfEmails|click=cbWatermarkCustomize",
                "fSettings|click=cbNewWatermark", "New Profile|Profile1=Secret|click=OK",
                "PDF Watermark|optText=true|tbTexts=TOP SECRET|click=cmdSave",
                "fSettings|cboTemplatesWatermark1=Secret|click=cmdSave",
                "fSaveAsPdfEmails|click=cbSecurityCustomize",
                "fSettings|click=cbNewSecurity", "New Profile|Profile1=Sealed|click=OK",
                "Password Security|chkRequireOpenPassword=true|tbOpenPassword=open-sesame|click=cmdSave",
                "fSettings|cboTemplatesSecurity1=Sealed|click=cmdSave",
                "fSaveAsPdfEmails|click=cbBatesCustomize",
                "fSettings|click=cbNewBates", "Bates Numbering|tbTemplateName=Stamps|tbDigits=5|tbStart=7|tbPrefix=ST-|click=cmdSave",
                "fSettings|cboTemplatesBates=Stamps|click=cmdSave",
                Options(strFolder))
        Assert.Equal("Stamps", ReadSettingFromRegistry("", "DefaultTemplateBates1"))
        Dim strPdf As String = strFolder & "/Out/quarterly.pdf"
        Assert.True(Pdf.NeedsPassword(strPdf, "open-sesame"))
        Dim strText As String = Pdf.Text(strPdf, "open-sesame")
        Assert.Contains("TOP SECRET", strText)
        Assert.Contains("ST-00007", strText)
    End Sub

    <Fact>
    Public Sub TheSettingsDialogLoadsAndSavesTheSettingsExemptionsAndProfiles()
        NewFolder()
        ' The profile first: the settings editor reads the stored settings, and Mono's registry keeps
        ' what a process read, so the test reads the key only after the program has written it.
        ProfileEditorTests.ClickInSettings({"cbNewWatermark"}, "Old",
                                           Sub(frmEditor)
                                               Gui.Named(Of RadioButton)(frmEditor, "optText").Checked = True
                                               Gui.Named(Of TextBox)(frmEditor, "tbTexts").Text = "OLD"
                                           End Sub)
        With objGlobalSettings
            .intPaperSize = Page.PageSize.A5
            .intAddTitleCaption = 1
            .strTitleCaption = "STORED CAPTION"
            .Extensions.FromString("tmp", ",")
            .WriteSettings()
        End With
        Dim strTemplates As String = GetTemplatesFolder().Replace("\", "/")
        Dim lstWindows As List(Of String) = Convert("fSaveAsPdfEmails|click=cbWatermarkCustomize",
                "fSettings|tabMain=Exemptions|txtNewExtension=xyz,abc|click=cmdAddNewExtension",
                "fSettings|lbExtensions=tmp|click=cmdRemoveExtensions",
                "fSettings|tabMain=Watermark|click=cbNewWatermark", "New Profile|Profile1=Draft|click=OK",
                "PDF Watermark|optText=true|tbTexts=DRAFT ONE|click=cmdSave",
                "fSettings|lbTemplatesWatermark=Draft|click=cbEditWatermark",
                "PDF Watermark|tbTexts=DRAFT TWO|click=cmdSave",
                "fSettings|lbTemplatesWatermark=Old|click=cbRemoveWatermark",
                "fSettings|tbFooterCaption=SAVED CAPTION|click=cmdSave",
                "fSaveAsPdfEmails|click=cmdCancel")
        Assert.Contains("STORED CAPTION", lstWindows.Single(Function(w) w.StartsWith("fSettings|")))
        SettingsDialogTests.ReadStoredSettings()
        Assert.Equal({"abc", "xyz"}, objGlobalSettings.Extensions.dicList.Keys.OrderBy(Function(k) k))
        Assert.Equal("SAVED CAPTION", objGlobalSettings.strTitleCaption)
        Assert.NotEqual(0, objGlobalSettings.intAddTitleCaption)
        Assert.Equal(Page.PageSize.A5, CType(objGlobalSettings.intPaperSize, Page.PageSize))
        Assert.Equal({"DRAFT TWO"}, LoadTemplateWatermark(strTemplates & "/Draft.wprofile").watermarkText)
        Assert.False(File.Exists(strTemplates & "/Old.wprofile"))
    End Sub

    ''' <summary>Mono's file dialog: the name goes in the field fileNameComboBox of the dialog behind the window.</summary>
    Private Shared Sub ChooseFile(frmDialog As Form, strFile As String)
        Dim objOwner As Object = frmDialog.GetType().GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frmDialog)
        Dim objType As Type = objOwner.GetType()
        Do While objType.GetField("fileNameComboBox", BindingFlags.Instance Or BindingFlags.NonPublic) Is Nothing
            objType = objType.BaseType
        Loop
        CType(objType.GetField("fileNameComboBox", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(objOwner), Control).Text = strFile
        Gui.Find(Of Button)(frmDialog, "Open").PerformClick()
    End Sub

    <Fact>
    Public Sub TheExtraPdfListsAreSavedAndPutAroundTheCombinedEmails()
        Dim strFolder As String = NewFolder()
        File.WriteAllText(strFolder & "/cover.txt", "COVER PAGE OF THE BINDER")
        File.WriteAllText(strFolder & "/back.txt", "BACK PAGE OF THE BINDER")
        Dim arrPdfs() As String = {WordAppToPdf(strFolder & "\cover.txt", strFolder & "\cover"), WordAppToPdf(strFolder & "\back.txt", strFolder & "\back")}
        ' Nothing in the program opens fAddPdf, so the dialog is shown here as it stands: once to add
        ' the start PDF, once more (showing it again) to add the end PDF.
        For Each strList As String In {"Bof", "Eof"}
            Dim intList As Integer = If(strList = "Bof", 0, 1)
            Gui.Run(Sub()
                        Using frm As New PeldeNor.MsgToPdf.fAddPdf
                            frm.Show()
                            Assert.Equal(intList, Gui.Named(Of ListView)(frm, "lbBOF").Items.Count)
                            Gui.Named(Of Button)(frm, "cmdAdd" & strList).PerformClick()
                            Gui.Named(Of Button)(frm, "cmdSave").PerformClick()
                        End Using
                    End Sub,
                    Sub(frmDialog) ChooseFile(frmDialog, arrPdfs(intList).Replace("\", "/")))
        Next
        SettingsDialogTests.ReadStoredSettings()
        Assert.Equal({strFolder & "/cover.pdf"}, objGlobalSettings.dicBofList.dicList.Values)
        Assert.Equal({strFolder & "/back.pdf"}, objGlobalSettings.dicEofList.dicList.Values)

        ' The switches of the lists are the settings dialog's (005).
        objGlobalSettings.intEmbedPdfsBOF = enPDFToEmbed.epteEmbed
        objGlobalSettings.intEmbedPdfsEOF = enPDFToEmbed.epteEmbed
        objGlobalSettings.WriteSettings()
        Convert(Options(strFolder, "cmbPDF=Combine all emails into one PDF file", "tbOnePdfName=Binder"))
        Assert.Equal(4, Pdf.PageCount(strFolder & "/Out/Binder.pdf"))
        Assert.Matches("^COVER PAGE OF THE BINDER[\s\S]*HTMLWORLD[\s\S]*EMLHTMLBODY[\s\S]*BACK PAGE OF THE BINDER\s*$", Pdf.Text(strFolder & "/Out/Binder.pdf"))
    End Sub

    <Fact>
    Public Sub AMissingDestinationIsRefusedAndAfterTheTrialThePremiumOptionsAreOff()
        Dim strFolder As String = NewFolder()
        Dim lstWindows As List(Of String) = Convert("fSaveAsPdfEmails|tbDestinationFolder=|click=cmdConvert",
                "fSaveAsPdfEmails|wait=Destination folder is required|tbDestinationFolder=" & strFolder & "/Missing|click=cmdConvert",
                "fSaveAsPdfEmails|wait=Destination folder does not exists!|click=cmdCancel")
        Assert.Contains("Premium feature: free for 30 more days of the trial", lstWindows.Single())
        Assert.False(Directory.Exists(strFolder & "/Missing"))
        Assert.Equal("", ReadSettingFromRegistry("UI", "FolderDestinationFolder"))

        ' The trial began 40 days ago; the attachment option and watermark kept from then are not applied.
        strFolder = NewFolder()
        ProfileEditorTests.ClickInSettings({"cbNewWatermark"}, "Expired",
                                           Sub(frmEditor)
                                               Gui.Named(Of RadioButton)(frmEditor, "optText").Checked = True
                                               Gui.Named(Of TextBox)(frmEditor, "tbTexts").Text = "TRIAL WATERMARK"
                                           End Sub)
        objGlobalSettings.DefaultTemplateWatermark1 = "Expired"
        objGlobalSettings.WriteSettings()
        WriteSettingToRegistry("UI", "FolderAttachmentOptionsEach", 1)
        Dim strStart As String = Format(Today.AddDays(-40), "yyyy-MM-dd")
        objGlobalSettings.WriteRegLicense("<tblReg><Data><license>Email to PDF for OutlookEPO.v11.0.128;" & strStart & ";" & strStart & "</license></Data></tblReg>")
        lstWindows = Convert(Options(strFolder))
        Assert.Contains("The trial period is over! A license is required for the premium features.", lstWindows(0))
        Assert.Equal({"quarterly.pdf", "statement.pdf"}, FileNames(strFolder & "/Out"))
        Assert.Empty(Directory.GetDirectories(strFolder & "/Out"))
        Assert.DoesNotContain("TRIAL WATERMARK", Pdf.Text(strFolder & "/Out/quarterly.pdf"))
        Assert.Equal("0", ReadSettingFromRegistry("UI", "FolderAttachmentOptionsEach"))
    End Sub
End Class
