''' <summary>
''' The tray popup (mPipes.PopupMessage): a small window at the lower right of the screen with a
''' title and a message, which closes itself after a few seconds or when clicked.
''' </summary>
Public Class frmPopupMessage
    Inherits System.Windows.Forms.Form

    Private lblTitle As Label
    Private WithEvents lblMessage As Label
    Private WithEvents timerClose As Timer

    Public Sub New()
        lblTitle = New Label With {.Name = "lblTitle", .Location = New Point(8, 8), .Size = New Size(304, 18), .Font = New Font(Font, FontStyle.Bold)}
        lblMessage = New Label With {.Name = "lblMessage", .Location = New Point(8, 30), .Size = New Size(304, 62)}
        timerClose = New Timer With {.Interval = 8000}
        Controls.AddRange({lblTitle, lblMessage})
        ClientSize = New Size(320, 100)
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        StartPosition = FormStartPosition.Manual
        ShowInTaskbar = False
        TopMost = True
    End Sub

    ''' <summary>
    ''' Shows the message (again, in place of the one shown) for eight seconds.
    ''' </summary>
    Public Sub PopupSystrayBalloonInteractive(strMsg As String, strTitle As String)
10:     On Error GoTo L0
20:     Text = strTitle
30:     lblTitle.Text = strTitle
40:     lblMessage.Text = strMsg
70:     SetDesktopLocation(Screen.PrimaryScreen.WorkingArea.Right - Width, Screen.PrimaryScreen.WorkingArea.Bottom - Height)
80:     timerClose.Stop()
90:     Show()
100:    timerClose.Start()
110:    Exit Sub
L0:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmPopupMessage.PopupSystrayBalloonInteractive")
    End Sub

    Private Sub frmPopupMessage_Click(sender As Object, e As EventArgs) Handles Me.Click, lblMessage.Click
        Hide()
    End Sub

    Private Sub timerClose_Tick(sender As Object, e As EventArgs) Handles timerClose.Tick
        timerClose.Stop()
        Hide()
    End Sub
End Class
