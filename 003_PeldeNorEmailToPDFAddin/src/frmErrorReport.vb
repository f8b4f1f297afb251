''' <summary>
''' The maker's error report (LorsaRix.Common) with a button that e-mails the report to support
''' (mErrorHandling.subOpenEmail) and closes it.
''' </summary>
Public Class frmErrorReport
    Inherits LorsaRix.Common.frmErrorReport

    Friend WithEvents cmdSend As Button

    Public Sub New()
        MyBase.New()
        cmdSend = New Button With {.Name = "cmdSend", .Text = "Send Report", .Location = New Point(cmdClose.Left - 110, cmdClose.Top),
            .Size = cmdClose.Size, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        Controls.Add(cmdSend)
    End Sub

    Private Sub cmdSend_Click(sender As Object, e As EventArgs) Handles cmdSend.Click
        subOpenEmail(txtReport.Text)
        Close()
    End Sub
End Class
