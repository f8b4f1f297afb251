Imports System.Windows.Forms
Imports PeldeNor.EmailToPDFHelper
Imports TestHelpers
Imports Xunit

' Part 005: the output settings dialog (fSettings) over the settings store (cSettings). Each test
' listens on the add-in's pipe, where the part reports its errors, and expects no report.
Public Class SettingsDialogTests

    Friend Shared Sub ReadStoredSettings()
        objGlobalSettings = New cSettings
        objGlobalSettings.ReadSettings()
    End Sub

    <Fact>
    Public Sub SettingsDialogShowsTheStoredSettingsAndSaveWritesThem()
        Using objErrors As New PipeListener("PeldeNor.EPO")
            WriteSettingToRegistry("", "intConversionBatchMode", 1)
            WriteSettingToRegistry("", "intConversionBatchNumber", 300)
            WriteSettingToRegistry("", "strTo", "records@example.com")
            ReadStoredSettings()

            Gui.Run(Sub()
                        Using frm As New fSettings
                            frm.Show()
                            Assert.Equal("300", Gui.Named(Of TextBox)(frm, "tbBatchNumber").Text)
                            Assert.True(Gui.Named(Of RadioButton)(frm, "optProcessingInBatchAsync").Checked)
                            Assert.Equal("records@example.com", Gui.Named(Of TextBox)(frm, "tbForwardTo").Text)
                            Gui.Named(Of TextBox)(frm, "tbBatchNumber").Text = "500"
                            Gui.Named(Of RadioButton)(frm, "optProcessingInBatchSync").Checked = True
                            Gui.Named(Of Button)(frm, "cmdSave").PerformClick()
                            Assert.Equal(DialogResult.OK, frm.DialogResult)
                        End Using
                    End Sub)

            Assert.Equal("500", ReadSettingFromRegistry("", "intConversionBatchNumber"))
            Assert.Equal("2", ReadSettingFromRegistry("", "intConversionBatchMode"))
            ReadStoredSettings()
            Gui.Run(Sub()
                        Using frm As New fSettings
                            frm.Show()
                            Assert.Equal("500", Gui.Named(Of TextBox)(frm, "tbBatchNumber").Text)
                            Assert.True(Gui.Named(Of RadioButton)(frm, "optProcessingInBatchSync").Checked)
                        End Using
                    End Sub)
            Assert.Empty(objErrors.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub SaveRefusesABatchSizeOutside25To10000AndAMissingCertificate()
        WriteSettingToRegistry("", "intConversionBatchNumber", 300)
        ReadStoredSettings()
        Dim lstMessages As New List(Of String)
        Dim blnSaved As Boolean = False
        Gui.Run(Sub()
                    Using frm As New fSettings
                        frm.Show()
                        Gui.Named(Of RadioButton)(frm, "optProcessingInBatchAsync").Checked = True
                        For Each strSize As String In {"24", "10001"}
                            Gui.Named(Of TextBox)(frm, "tbBatchNumber").Text = strSize
                            Gui.Named(Of Button)(frm, "cmdSave").PerformClick()
                        Next
                        Gui.Named(Of TextBox)(frm, "tbBatchNumber").Text = "25"
                        Gui.Named(Of TextBox)(frm, "tbSignaturePath").Text = "/no/such/folder/signature.pfx"
                        Gui.Named(Of TextBox)(frm, "tbSignaturePassword").Text = "secret"
                        Gui.Named(Of Button)(frm, "cmdSave").PerformClick()
                        blnSaved = frm.DialogResult = DialogResult.OK
                    End Using
                End Sub,
                Sub(frmMessage)
                    lstMessages.Add(Gui.MessageText(frmMessage))
                    frmMessage.Close()
                End Sub)

        Assert.False(blnSaved)
        Assert.Equal(3, lstMessages.Count)
        Assert.StartsWith("The value for batch number should between 25 and 10000", lstMessages(0))
        Assert.StartsWith("The value for batch number should between 25 and 10000", lstMessages(1))
        Assert.StartsWith("The specified digital signature file does not exists.", lstMessages(2))
        Assert.Equal("300", ReadSettingFromRegistry("", "intConversionBatchNumber"))
    End Sub
End Class
