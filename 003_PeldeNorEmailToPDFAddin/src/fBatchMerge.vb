' Runs an Outlook item merge on a background worker and shows its progress. Loading places the
' form at the bottom left and starts the worker. DoWork passes the worker to MergeItemsInOnePDF,
' whose progress reports drive the bar and the caption. When the work completes, the form closes
' with an OK result.
Imports PeldeNor.EmailToPDFHelper.mFileHandling
Imports System.ComponentModel

Public Class fBatchMerge

    ''' <summary>
    ''' Errors go to the global handler with their Erl line label instead of escaping the worker
    ''' thread.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
10:     On Error GoTo LocalErr
20:     MergeItemsInOnePDF(BackgroundWorker1, e)
30:     Exit Sub
LocalErr:
40:     subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fBatchMerge.BackgroundWorker1_DoWork")
    End Sub
    ''' <summary>
    ''' Only ControlWithText updates with InnerProgressBar False move the bar. ProgressPercentage is
    ''' used as an absolute position against Maximum, so 10 of 40 shows 25 %.
    ''' </summary>
    Private Sub BackgroundWorker1_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        Dim objControlWithText As ControlWithText
10:     On Error GoTo LocalErr
20:     If TypeOf e.UserState Is ControlWithText Then
30:         objControlWithText = e.UserState
40:         If objControlWithText.InnerProgressBar = False Then
                pb.Visible = True
                lblWarning.Visible = True
50:             pb.Maximum = objControlWithText.Maximum
60:             pb.Value = e.ProgressPercentage
70:             Me.Text = "Preparing Outlook items...  (" & CInt((pb.Value / pb.Maximum) * 100) & " %)"
80:             lblWarning.Text = objControlWithText.Text
90:         End If
100:    End If
110:    Exit Sub
LocalErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fBatchMerge.BackgroundWorker1_ProgressChanged")
    End Sub

    ''' <summary>
    ''' The form closes with OK whether the work finished, failed or was cancelled, because the
    ''' event args are not examined.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        cmdCancel.Visible = False
        BackgroundWorker1.Dispose()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub fBatchMerge_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
10:     On Error GoTo LocalErr
20:     Me.SetDesktopLocation(0, My.Computer.Screen.WorkingArea.Height - Me.Height)
        lblWarning.Text = ""
        lblWarning.Visible = True
        pb.Visible = True
30:     BackgroundWorker1.RunWorkerAsync()
40:     Exit Sub
LocalErr:
50:     subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fBatchMerge.fBatchMerge_Load")
    End Sub

    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click
        ' CancelAsync only requests cancellation, and the form closes without waiting for DoWork
        ' to stop.
        BackgroundWorker1.CancelAsync()
        BackgroundWorker1.Dispose()
        Me.Close()
    End Sub

End Class
