''' <summary>
''' Update prompt: Yes sets DialogResult to Yes, ending a modal dialog, while No closes it, which
''' yields Cancel when shown modally.
''' </summary>
Public Class frmUpdates
    Private Sub cmdYes_Click(sender As System.Object, e As System.EventArgs) Handles cmdYes.Click
        Me.DialogResult = Windows.Forms.DialogResult.Yes
    End Sub

    Private Sub cmdNo_Click(sender As System.Object, e As System.EventArgs) Handles cmdNo.Click
        Me.Close()
    End Sub

    Private Sub frmUpdates_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.TopMost = False
    End Sub
End Class
