' Shows a small progress window that runs email-to-PDF conversion on a BackgroundWorker started
' when the form loads. The worker first initializes watermark security, then runs batch or single
' processing depending on WorkMode, passing itself so that work can report progress. Each report
' carries a ControlWithText in UserState, which selects whether the outer or the inner bar and
' label are updated. When the work completes, the form returns OK and closes, and errors in each
' handler go to the global error handler with a step number.
Imports PeldeNor.EmailToPDFHelper
Imports System.ComponentModel

Public Class fProgress

    Public SQL As String = ""

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        ' This method has no line labels, so lErl records the last step reached and is passed to
        ' the error handler in place of Erl().
        Dim lErl = 10
        On Error GoTo ErrorHandler

        lErl = 20
        InitializeWatermarkSecurity()

        lErl = 30
        Select Case WorkMode
            Case eBatchMode.Batch
                lErl = 60
                ProcesEmailsToPdfs(BackgroundWorker1, e)
                lErl = 70
            Case eBatchMode.Single
                lErl = 80
                ProcessEmailToPdf(BackgroundWorker1, e)
                lErl = 90
            Case Else
                lErl = 100
        End Select
        lErl = 110

        Exit Sub
ErrorHandler:
        mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, lErl, "fOutlookAlert.BackgroundWorker1_DoWork")
        lErl = 120
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As System.EventArgs) Handles cmdCancel.Click
        BackgroundWorker1.CancelAsync()
        BackgroundWorker1.Dispose()
        Me.Close()
    End Sub

    Private Sub fOutlookAlert_Load(sender As Object, e As EventArgs) Handles MyBase.Load

10:
        On Error GoTo ErrorHandler

20:
        ' Anchors the form in the bottom-right corner: a 1920x1040 working area and a 300x120 form
        ' give location (1620, 920).
        Me.SetDesktopLocation(My.Computer.Screen.WorkingArea.Width - Me.Width, My.Computer.Screen.WorkingArea.Height - Me.Height)

40:
        BackgroundWorker1.RunWorkerAsync()

50:
        Exit Sub
ErrorHandler:
60:
        mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fOutlookAlert.fOutlookAlert_Load")
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged

10:
        On Error GoTo ErrorHandler

20:
        If TypeOf (e.UserState) Is ControlWithText Then
30:
            Dim o As ControlWithText = e.UserState
40:
            Select Case o.InnerProgressBar
                Case ControlWithText.eStatusBar.outer
50:
                    ' Maximum is set before Value so that the new value is checked against the new
                    ' range.
                    pb.Maximum = o.Maximum

60:
                    pb.Value = e.ProgressPercentage
70:
                    pb2.Visible = False
80:
                    lblStatusInner.Visible = False
90:
                    lblStatusParent.Text = o.Text
210:
                    ' The title shows the percentage: a value of 3 of 8 gives 37.5, which CInt
                    ' rounds to 38.
                    Me.Text = "Progress Status (" & CInt(pb.Value / pb.Maximum * 100) & " %)"
                Case ControlWithText.eStatusBar.inner
230:
                    pb2.Maximum = o.Maximum
240:
                    pb2.Visible = True
250:
                    pb2.Value = e.ProgressPercentage
260:
                    lblStatusInner.Text = o.Text
270:
                    lblStatusInner.Visible = True
            End Select
        End If

290:
        Exit Sub
ErrorHandler:
300:
        mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fOutlookAlert.BackgroundWorker1_ProgressChanged")
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        cmdCancel.Visible = False
        BackgroundWorker1.Dispose()
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

End Class
