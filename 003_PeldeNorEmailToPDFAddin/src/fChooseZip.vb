' Modal dialog whose Continue and Cancel buttons return OK or Cancel through DialogResult.
Imports System.Windows.Forms

Public Class fChooseZip


    Private Sub cmdContinue_Click(sender As Object, e As EventArgs) Handles cmdContinue.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' Assigning Cancel also closes the form when ShowDialog opened it.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub
End Class
