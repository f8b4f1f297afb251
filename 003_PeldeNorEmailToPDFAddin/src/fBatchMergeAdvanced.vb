''' <summary>
''' On load the form positions itself at the bottom left of the screen's working area. Cancel sets
''' the blnStopProcessing flag, which the sticky PDF form also uses, and then closes.
''' </summary>
Public Class fBatchMergeAdvanced
    Private Sub fBatchMerge_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
10:     On Error GoTo LocalErr
20:     Me.SetDesktopLocation(0, My.Computer.Screen.WorkingArea.Height - Me.Height)
40:     Exit Sub
LocalErr:
50:     subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fBatchMergeAdvanced.fBatchMerge_Load")
    End Sub

    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click
        blnStopProcessing = True
        Close()
    End Sub
End Class
