''' <summary>
''' Asks for the password of a password-protected PDF; OK gives it, Cancel gives up on the file.
''' </summary>
Public Class frmPassword
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblEnterPassword As New Label With {.Name = "lblEnterPassword", .Location = New Drawing.Point(12, 12), .Size = New Drawing.Size(376, 44)}
    Friend WithEvents tbPassword As New TextBox With {.Name = "tbPassword", .Location = New Drawing.Point(12, 60), .Size = New Drawing.Size(376, 20), .UseSystemPasswordChar = True}
    Friend WithEvents cmdOK As New Button With {.Name = "cmdOK", .Location = New Drawing.Point(208, 92), .Size = New Drawing.Size(88, 26), .Text = "OK", .DialogResult = DialogResult.OK}
    Friend WithEvents cmdCancel As New Button With {.Name = "cmdCancel", .Location = New Drawing.Point(300, 92), .Size = New Drawing.Size(88, 26), .Text = "Cancel", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Me.Controls.AddRange({lblEnterPassword, tbPassword, cmdOK, cmdCancel})
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCancel
        Me.ClientSize = New Drawing.Size(400, 130)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "Password Protected PDF"
    End Sub
End Class
