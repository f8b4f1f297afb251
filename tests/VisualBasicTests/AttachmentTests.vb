Imports System.IO
Imports System.Windows.Forms
Imports PeldeNor.EmailToPDFHelper
Imports TestHelpers
Imports Xunit

' Part 005: the attachments of a message saved to a folder (subSaveAttachmentsToFolder, which
' expands attached .msg/.eml and .zip files through ExtractFilesFromMsgEmlZipAttachment), and the
' order dialog of its advanced mode (frmOrder). The message is opened with the Redemption session,
' as the converter opens the items the add-in hands it.
Public Class AttachmentTests

    Private Shared Function OpenMessage(strName As String) As Object
        StartRdoSession()
        Return objRdoSession.GetMessageFromMsgFile(Files.Data(strName))
    End Function

    Private Shared Function ReadReorderList(strFolder As String) As String()
        Return File.ReadAllText(Path.Combine(strFolder, "ReorderList.txt")).Replace("\", "/").Split({vbCrLf}, StringSplitOptions.None)
    End Function

    <Fact>
    Public Sub AttachmentsAreSavedAndAttachedMessagesAndZipsExpanded()
        Using objErrors As New PipeListener("PeldeNor.EPO")
            SettingsDialogTests.ReadStoredSettings()
            Dim strFolder As String = Files.NewFolder()

            Dim strMsgFolder As String = subSaveAttachmentsToFolder(OpenMessage("quarterly.msg"), strFolder, "Quarterly report").Replace("\", "/")
            Assert.Equal(Path.Combine(strFolder, "Quarterly report"), strMsgFolder)
            Assert.Equal("ATTACHMENT TEXT CONTENT", File.ReadAllText(Path.Combine(strMsgFolder, "notes.txt")))
            Assert.Equal("ZIPPED FIGURES TEXT", File.ReadAllText(Path.Combine(strMsgFolder, "figures.zip---figures.txt")))
            Assert.Contains("Subject: Inner mail subject", File.ReadAllText(Path.Combine(strMsgFolder, "Inner mail subject.msg.mhtml")))
            Assert.False(File.Exists(Path.Combine(strMsgFolder, "image001.png")))
            Assert.Equal({strMsgFolder & "/notes.txt", strMsgFolder & "/Inner mail subject.msg.mhtml", strMsgFolder & "/figures.zip---figures.txt"},
                         ReadReorderList(strMsgFolder))

            Dim strEmlFolder As String = subSaveAttachmentsToFolder(OpenMessage("statement.eml"), strFolder, "Statement").Replace("\", "/")
            Assert.Equal("EML ATTACHMENT TEXT", File.ReadAllText(Path.Combine(strEmlFolder, "doc.txt")))
            Assert.Contains("Subject: Forwarded inner", File.ReadAllText(Path.Combine(strEmlFolder, "fwd.eml.mhtml")))
            Assert.Empty(objErrors.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub TheOrderDialogSavesTheChosenOrderAndTheAdvancedSettings()
        Using objErrors As New PipeListener("PeldeNor.EPO")
            SettingsDialogTests.ReadStoredSettings()
            Dim strFolder As String = Files.NewFolder()
            Dim strSaved As String = ""
            Gui.Run(Sub()
                        strSaved = subSaveAttachmentsToFolder(OpenMessage("quarterly.msg"), strFolder, "Quarterly report", blnAdvancedMode:=True).Replace("\", "/")
                    End Sub,
                    Sub(frmDialog)
                        Dim lvFiles As ListView = Gui.Named(Of ListView)(frmDialog, "lvFiles")
                        For Each objItem As ListViewItem In lvFiles.Items
                            objItem.Checked = Not objItem.Text.EndsWith(".zip") And objItem.Text <> "ReorderList.txt"
                        Next
                        Dim objLast As ListViewItem = lvFiles.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "notes.txt")
                        objLast.Selected = True
                        For intMove As Integer = 1 To lvFiles.Items.Count
                            Gui.Named(Of Button)(frmDialog, "cbDown").PerformClick()
                        Next
                        Gui.Named(Of ComboBox)(frmDialog, "cboPaperSize").SelectedIndex = Page.PageSize.Legal
                        Gui.Named(Of RadioButton)(frmDialog, "optOrientationLandscape").Checked = True
                        Gui.Named(Of CheckBox)(frmDialog, "chkOverwritePageSetup").Checked = True
                        Gui.Named(Of Button)(frmDialog, "cmdSave").PerformClick()
                    End Sub)

            Dim arrOrder() As String = ReadReorderList(strSaved)
            Assert.Equal(strSaved & "/notes.txt", arrOrder.Last())
            Assert.DoesNotContain(strSaved & "/figures.zip", arrOrder)
            Assert.Contains(strSaved & "/Inner mail subject.msg.mhtml", arrOrder)
            SettingsDialogTests.ReadStoredSettings()
            Assert.Equal(CInt(Page.PageSize.Legal), objGlobalSettings.intPaperSizeAdvanced)
            Assert.Equal(1, objGlobalSettings.intPaperOrientationAdvanced)
            Assert.NotEqual(0, objGlobalSettings.intOverwritePageSetupAdvanced)
            Assert.Empty(objErrors.Messages)
        End Using
    End Sub
End Class
