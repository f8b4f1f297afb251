Imports System.IO
Imports System.Windows.Forms
Imports PeldeNor.EmailToPDFHelper
Imports TestHelpers
Imports Xunit

' Part 005: the watermark, security and Bates profile editors opened from the settings dialog:
' New (a name, then the editor) writes (templates)\name.wprofile / .sprofile / .bprofile, Edit
' loads the profile back into the editor, Remove deletes it; the loaders read what the editors wrote.
Public Class ProfileEditorTests

    ''' <summary>
    ''' Shows the settings dialog and clicks each of the buttons given, answering the profile-name box
    ''' with strProfile and handing every editor that opens to onEditor.
    ''' </summary>
    Friend Shared Sub ClickInSettings(arrButtons() As String, strProfile As String, onEditor As Action(Of Form))
        SettingsDialogTests.ReadStoredSettings()
        Gui.Run(Sub()
                    Using frm As New fSettings
                        frm.Show()
                        For Each strButton As String In arrButtons
                            Dim lbProfiles As ListBox = Gui.All(frm).OfType(Of ListBox)().FirstOrDefault(Function(lb) lb.Items.Contains(strProfile))
                            If lbProfiles IsNot Nothing Then lbProfiles.SelectedItem = strProfile
                            ' The page of the button is chosen in the list on the left, as a user does.
                            Dim cmdButton As Button = Gui.Named(Of Button)(frm, strButton)
                            Dim objPage As Control = cmdButton
                            Do Until TypeOf objPage Is TabPage
                                objPage = objPage.Parent
                            Loop
                            Gui.Named(Of ListView)(frm, "lvMains").Items(objPage.Parent.Controls.IndexOf(objPage)).Selected = True
                            cmdButton.PerformClick()
                        Next
                    End Using
                End Sub,
                Sub(frmDialog)
                    If frmDialog.Text = "New Profile" Then
                        Gui.All(frmDialog).OfType(Of TextBox)().First().Text = strProfile
                        Gui.Find(Of Button)(frmDialog, "OK").PerformClick()
                    Else
                        onEditor(frmDialog)
                        Gui.Named(Of Button)(frmDialog, "cmdSave").PerformClick()
                    End If
                End Sub)
    End Sub

    Private Shared Function ProfilePath(strName As String) As String
        Return Path.Combine(GetTemplatesFolder().Replace("\", "/"), strName)
    End Function

    <Fact>
    Public Sub WatermarkProfileNewEditRemove()
        Using objErrors As New PipeListener("PeldeNor.EPO")
            ClickInSettings({"cbNewWatermark"}, "Confidential",
                            Sub(frmEditor)
                                Gui.Named(Of RadioButton)(frmEditor, "optText").Checked = True
                                Gui.Named(Of TextBox)(frmEditor, "tbTexts").Text = "CONFIDENTIAL" & vbCrLf & "Do not copy"
                                Gui.Named(Of RadioButton)(frmEditor, "optRED").Checked = True
                                Gui.Named(Of CheckBox)(frmEditor, "chkBold").Checked = True
                            End Sub)
            Dim objWatermark As sPDFWatermark = LoadTemplateWatermark(ProfilePath("Confidential.wprofile"))
            Assert.Equal(enWatermarkType.Text, objWatermark.WatermarkType)
            Assert.Equal({"CONFIDENTIAL", "Do not copy"}, objWatermark.watermarkText)
            Assert.Equal(10, objWatermark.intFontColor)
            Assert.True(objWatermark.blnBold)

            Dim strShownText As String = ""
            ClickInSettings({"cbEditWatermark"}, "Confidential",
                            Sub(frmEditor)
                                strShownText = Gui.Named(Of TextBox)(frmEditor, "tbTexts").Text
                                Gui.Named(Of TextBox)(frmEditor, "tbTexts").Text = "DRAFT"
                            End Sub)
            Assert.Equal("CONFIDENTIAL" & vbCrLf & "Do not copy", strShownText)
            Assert.Equal({"DRAFT"}, LoadTemplateWatermark(ProfilePath("Confidential.wprofile")).watermarkText)
            Assert.Empty(objErrors.Messages)

            ' A save that fails, here with the size emptied, keeps the profile; a valid size then saves.
            Dim blnKept As Boolean = False
            ClickInSettings({"cbEditWatermark"}, "Confidential",
                            Sub(frmEditor)
                                Gui.Named(Of ComboBox)(frmEditor, "cboSize").Text = ""
                                Gui.Named(Of Button)(frmEditor, "cmdSave").PerformClick()
                                blnKept = File.Exists(ProfilePath("Confidential.wprofile"))
                                Gui.Named(Of ComboBox)(frmEditor, "cboSize").Text = "40"
                            End Sub)
            Assert.True(blnKept)

            ClickInSettings({"cbRemoveWatermark"}, "Confidential", Nothing)
            Assert.False(File.Exists(ProfilePath("Confidential.wprofile")))
        End Using
    End Sub

    <Fact>
    Public Sub SecurityProfileNewEditRemove()
        Using objErrors As New PipeListener("PeldeNor.EPO")
            ClickInSettings({"cbNewSecurity"}, "Locked",
                            Sub(frmEditor)
                                Gui.Named(Of CheckBox)(frmEditor, "chkRequireOpenPassword").Checked = True
                                Gui.Named(Of TextBox)(frmEditor, "tbOpenPassword").Text = "open-sesame"
                                Gui.Named(Of CheckBox)(frmEditor, "chkRestrictPDF").Checked = True
                                Gui.Named(Of TextBox)(frmEditor, "tbPermissionsPassword").Text = "owner-only"
                                Gui.Named(Of CheckBox)(frmEditor, "chkAllowPrinting").Checked = True
                                Gui.Named(Of CheckBox)(frmEditor, "chkAllowCopy").Checked = False
                            End Sub)
            Dim objSecurity As sPDFSecurity = LoadTemplateSecurity(ProfilePath("Locked.sprofile"))
            Assert.True(objSecurity.blnOpenPassword)
            Assert.Equal("open-sesame", objSecurity.strOpenPassword)
            Assert.Equal("owner-only", objSecurity.strPermissionsPassword)
            Assert.True(objSecurity.blnAllowPrinting)
            Assert.False(objSecurity.blnAllowCopy)

            Dim strShownPassword As String = ""
            ClickInSettings({"cbEditSecurity"}, "Locked",
                            Sub(frmEditor) strShownPassword = Gui.Named(Of TextBox)(frmEditor, "tbOpenPassword").Text)
            Assert.Equal("open-sesame", strShownPassword)

            ClickInSettings({"cbRemoveSecurity"}, "Locked", Nothing)
            Assert.False(File.Exists(ProfilePath("Locked.sprofile")))
            Assert.Empty(objErrors.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub BatesProfileNewEditRemove()
        Using objErrors As New PipeListener("PeldeNor.EPO")
            ClickInSettings({"cbNewBates"}, "Exhibits",
                            Sub(frmEditor)
                                Gui.Named(Of TextBox)(frmEditor, "tbDigits").Text = "6"
                                Gui.Named(Of TextBox)(frmEditor, "tbStart").Text = "100"
                                Gui.Named(Of TextBox)(frmEditor, "tbPrefix").Text = "EX-"
                                Gui.Named(Of RadioButton)(frmEditor, "optBottomMiddle").Checked = True
                            End Sub)
            Dim objBates As sPDFBates = LoadTemplateBates(ProfilePath("Exhibits.bprofile"))
            Assert.Equal(6, objBates.batesDigits)
            Assert.Equal(100, objBates.batesStartAt)
            Assert.Equal("EX-", objBates.batesPrefix)
            Assert.Equal(enBatesPlacement.BottomCenter, objBates.batesPlacement)
            Assert.Equal("Exhibits", objBates.BatesTemplateName)

            Dim strShownPrefix As String = ""
            ClickInSettings({"cbEditBates"}, "Exhibits",
                            Sub(frmEditor) strShownPrefix = Gui.Named(Of TextBox)(frmEditor, "tbPrefix").Text)
            Assert.Equal("EX-", strShownPrefix)

            ClickInSettings({"cbDeleteBates"}, "Exhibits", Nothing)
            Assert.False(File.Exists(ProfilePath("Exhibits.bprofile")))
            Assert.Empty(objErrors.Messages)
        End Using
    End Sub
End Class
