''' <summary>
''' Modal dialog that reports the user's choice: each button sets DialogResult, which closes a form
''' shown with ShowDialog.
''' </summary>
Public Class fCombineAll
    Private Sub cmdContinue_Click(sender As Object, e As EventArgs) Handles cmdContinue.Click
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

End Class
