''' <summary>
''' Progress of the check for unprocessed items of the monitored folders (mAutomation): the bar pb
''' counts the items.
''' </summary>
Public Class frmProgress
    Inherits System.Windows.Forms.Form

    Public pb As ProgressBar

    Public Sub New()
        pb = New ProgressBar With {.Name = "pb", .Location = New Point(12, 12), .Size = New Size(360, 20)}
        Controls.Add(pb)
        ClientSize = New Size(384, 44)
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        StartPosition = FormStartPosition.CenterScreen
        ShowInTaskbar = False
        Text = "Email to PDF for Outlook"
    End Sub
End Class
