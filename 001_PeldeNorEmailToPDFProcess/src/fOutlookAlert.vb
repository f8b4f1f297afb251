Imports System.ComponentModel
Imports PeldeNor.EmailToPDFHelper

''' <summary>
''' The progress window of every route: it runs the worker of the current WorkMode on its
''' BackgroundWorker, shows the reports of the outer bar (items) and of the inner bar
''' (attachments, pages), cancels the run on Cancel and closes when the work is done.
''' </summary>
Public Class fOutlookAlert

    Private Sub fOutlookAlert_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error GoTo ErrorHandler
        ' Bottom-right of the working area, out of the way of the user's windows.
        Me.SetDesktopLocation(My.Computer.Screen.WorkingArea.Right - Me.Width, My.Computer.Screen.WorkingArea.Bottom - Me.Height)
        BackgroundWorker1.RunWorkerAsync()
        Exit Sub
ErrorHandler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fOutlookAlert.fOutlookAlert_Load")
    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        On Error GoTo ErrorHandler
        Select Case WorkMode
            Case eBatchMode.eSinglePDF
                ProcessSinglePdfConversion(BackgroundWorker1, e)
            Case eBatchMode.eBatchPDF
                ProcessMultipleConversionToPdfs(BackgroundWorker1, e)
            Case eBatchMode.eConvertAttachmentToPdf
                ProcessAttachmentToPdfConversion(BackgroundWorker1, e)
            Case eBatchMode.eBatchPDFEmbed
                ProcessMultipleConversionToPdfEmbed(BackgroundWorker1, e)
            Case eBatchMode.eSinglePDFEmbed
                ProcessSinglePdfEmbedding(BackgroundWorker1, e)
            Case eBatchMode.eSingleMergeAttachmentsOnlyToOnePdf
                ' The attachments each to their own PDF, or all merged into one PDF.
                If intChosenPDFExportFile = mGlobal.enPDFExportMode.AttachmentToIndividualPdfOnly Then
                    ProcessSingleAttachmentsToPdfOnly(BackgroundWorker1, e)
                Else
                    SingleMergeAllAttachmentsOnlyToOnePdf(BackgroundWorker1, e)
                End If
        End Select
        Exit Sub
ErrorHandler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fOutlookAlert.BackgroundWorker1_DoWork")
    End Sub

    ''' <summary>
    ''' The percentage argument is the count done, ControlWithText.Maximum the total; a report for
    ''' the outer bar hides the inner one until its next report.
    ''' </summary>
    Private Sub BackgroundWorker1_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        On Error GoTo ErrorHandler
        If Not TypeOf e.UserState Is ControlWithText Then Exit Sub
        Dim objProgress As ControlWithText = e.UserState
        Dim pbBar As ProgressBar = If(objProgress.InnerProgressBar, pb2, pb)
        pbBar.Maximum = Math.Max(objProgress.Maximum, e.ProgressPercentage)
        pbBar.Value = Math.Max(e.ProgressPercentage, 0)
        If objProgress.InnerProgressBar Then
            lblStatusInner.Text = objProgress.Text
        Else
            lblStatusParent.Text = objProgress.Text
            Me.Text = "Progress Status (" & CInt(pb.Value / Math.Max(pb.Maximum, 1) * 100) & " %)"
        End If
        pb2.Visible = objProgress.InnerProgressBar
        lblStatusInner.Visible = objProgress.InnerProgressBar
        Exit Sub
ErrorHandler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fOutlookAlert.BackgroundWorker1_ProgressChanged")
    End Sub

    ''' <summary>
    ''' Asks the worker to stop; the routines stop at their next item and the window closes when the
    ''' worker has ended.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        cmdCancel.Enabled = False
        lblStatusParent.Text = "Cancelling..."
        BackgroundWorker1.CancelAsync()
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Me.DialogResult = If(e.Cancelled, DialogResult.Cancel, DialogResult.OK)
        Me.Close()
    End Sub
End Class
