' Event handlers on the settings form manage template profile files kept in the templates folder:
' security profiles (.sprofile) are removed here, and Bates profiles (.bprofile) are created,
' edited or deleted. The delete handlers build the file path from the list box's selected name,
' delete the file if it exists, then call LoadTemplatesToComboBox(True) to refresh the lists.
' Create and edit open frmBates modally in settings mode. Errors route to subGlobalErrorHandler
' with the numbered line from Erl.
Option Compare Text

Imports PeldeNor.EmailToPDFHelper

Partial Public Class fSettings
    Inherits System.Windows.Forms.Form

#Region "Settings - Security"
    ''' <summary>
    ''' With no selection, SelectedItem is Nothing, which VB treats as equal to "", so nothing
    ''' happens; selecting "Default" targets the templates folder's Default.sprofile.
    ''' </summary>
    Private Sub cbRemoveSecurity_Click(sender As System.Object, e As System.EventArgs) Handles cbRemoveSecurity.Click

10:     On Error GoTo lError

20:     Dim lstrSelectedProfile As String = ""
30:     Dim lstrPath As String = ""

40:     lstrSelectedProfile = lbTemplatesSecurity.SelectedItem

50:     If lstrSelectedProfile <> "" Then
60:         lstrPath = fncClearEndSlash(GetTemplatesFolder) & "\" & lstrSelectedProfile & ".sprofile"

70:         If My.Computer.FileSystem.FileExists(lstrPath) Then
80:             My.Computer.FileSystem.DeleteFile(lstrPath)
90:         End If

100:        LoadTemplatesToComboBox(True)
110:    End If
120:    Exit Sub
' Erl() reports the last numbered label reached, so the handler names the failing step.
lError:
130:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.cbRemoveSecurity_Click")
    End Sub
#End Region

#Region "Settings - Bates & Footer"
    ''' <summary>
    ''' Enabling follows the checkbox, so the page number group is editable only while numbering is
    ''' on.
    ''' </summary>
    Private Sub chkAddPageNumber_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkAddPageNumber.CheckedChanged
        gbPageNumber.Enabled = chkAddPageNumber.Checked
    End Sub
    Private Sub chkAddFooterCaption_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkAddFooterCaption.CheckedChanged
        tbFooterCaption.Enabled = chkAddFooterCaption.Checked
    End Sub

    ''' <summary>
    ''' The selected name tells frmBates which template to load. An OK result triggers no further
    ''' action here.
    ''' </summary>
    Private Sub cbEditBates_Click(sender As System.Object, e As System.EventArgs) Handles cbEditBates.Click
10:     On Error GoTo lError
20:     Dim lstrNameToEdit As String = ""
30:     lstrNameToEdit = lbTemplatesBates.SelectedItem
40:
50:     If lstrNameToEdit <> "" Then
60:         Dim ofrmBates As New frmBates
70:         ofrmBates.TemplateNameToEdit = lstrNameToEdit
80:         ofrmBates.blnSettingsMode = True
90:         If ofrmBates.ShowDialog() = DialogResult.OK Then
100:
            End If
110:        On Error Resume Next
120:        ofrmBates.Close()
130:        ofrmBates = Nothing
140:        Err.Clear()
150:    End If
160:    Exit Sub
lError:
170:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.cbEditBates_Click")
    End Sub

    ''' <summary>
    ''' An empty TemplateNameToEdit opens frmBates for a new template. The lists reload only when
    ''' the dialog returns OK.
    ''' </summary>
    Private Sub cbNewBates_Click(sender As System.Object, e As System.EventArgs) Handles cbNewBates.Click
10:     On Error GoTo lError
20:     Dim ofrmBates As New frmBates
30:     ofrmBates.TemplateNameToEdit = ""
40:     ofrmBates.blnSettingsMode = True
50:     If ofrmBates.ShowDialog() = DialogResult.OK Then
60:         LoadTemplatesToComboBox(True)
70:     End If
80:     On Error Resume Next
90:     ofrmBates.Close()
100:    ofrmBates = Nothing
110:    Err.Clear()
120:    Exit Sub
lError:
130:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.cbNewBates_Click")
    End Sub

    Private Sub cbDeleteBates_Click(sender As System.Object, e As System.EventArgs) Handles cbDeleteBates.Click
10:     On Error GoTo lError
20:     Dim lstrSelectedProfile As String = ""
30:     Dim lstrPath As String = ""

40:     lstrSelectedProfile = lbTemplatesBates.SelectedItem

50:     If lstrSelectedProfile <> "" Then
60:         lstrPath = fncClearEndSlash(GetTemplatesFolder) & "\" & lstrSelectedProfile & ".bprofile"

70:         If My.Computer.FileSystem.FileExists(lstrPath) Then
                ' A failed deletion is ignored and the lists still reload. Resume Next stays
                ' active afterwards, so errors from the reload also skip lError.
                On Error Resume Next
80:             My.Computer.FileSystem.DeleteFile(lstrPath)
                Err.Clear()
90:         End If

100:        LoadTemplatesToComboBox(True)
110:    End If
120:    Exit Sub
lError:
130:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.cbDeleteBates_Click")
    End Sub
#End Region

End Class
