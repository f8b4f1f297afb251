' Modal dialog whose two buttons return OK or Cancel as its DialogResult.
Imports System.Windows.Forms

Public Class fChooseMsg


    Private Sub cmdContinue_Click(sender As Object, e As EventArgs) Handles cmdContinue.Click
        ' Setting DialogResult closes a form shown with ShowDialog and hands this value back to
        ' the caller.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
End Class
