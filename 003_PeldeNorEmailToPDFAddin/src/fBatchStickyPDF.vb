' Hands the Outlook items selected in the active explorer to ProcessItemsStickyPDF, together with
' the current folder's StoreID, the form's progress bar and ePDFStickyType. During the run,
' Process swaps itself for Cancel and disables Exit. Afterwards it restores them, releases the
' selection and closes the form. Cancel sets blnStopProcessing and swaps the buttons back.
Imports Microsoft.Office.Interop.Outlook
Imports PeldeNor.EmailToPDFHelper
Imports PeldeNor.EmailToPDFHelper.mGlobal

Public Class fBatchStickyPDF

    ''' <summary>
    ''' The field is public so it can be set before processing, and if it is left unset, enUnknown
    ''' is passed on.
    ''' </summary>
    Public ePDFStickyType As enPDFExportMode = enPDFExportMode.enUnknown

    Private Sub subEnableControls(blnEnable As Boolean)
        cmdExit.Enabled = blnEnable
    End Sub

    Private Sub cmdExit_Click(sender As Object, e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub
    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click
        blnStopProcessing = True
        cmdProcess.Visible = True
        cmdCancel.Visible = False
    End Sub

    ''' <summary>
    ''' Errors are ignored here. With no explorer the selection stays Nothing. A failed StoreID read
    ''' leaves the string Nothing, which VB compares equal to an empty string. Either way nothing is
    ''' processed, but the form still closes.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As System.EventArgs) Handles cmdProcess.Click
10:     Dim objSelection As Object = Nothing
20:     Dim objMAPIFolder As MAPIFolder = Nothing
30:     Dim objExplorer As Explorer = Nothing
40:     Dim strStoreID As String

50:     On Error Resume Next
        blnStopProcessing = False
60:     objExplorer = oua.ActiveExplorer()
70:     objSelection = objExplorer.Selection
80:     Err.Clear()
90:     If objSelection Is Nothing = False Then
100:        On Error Resume Next
110:        objMAPIFolder = objExplorer.CurrentFolder
120:        If objMAPIFolder Is Nothing Then ReleaseCOM(objSelection, True) : Exit Sub
130:        strStoreID = objMAPIFolder.StoreID
140:        Err.Clear()
150:        If strStoreID <> "" Then
160:            lblWarning.Visible = False
170:            cmdProcess.Visible = False
180:            cmdCancel.Visible = True
190:            subEnableControls(False)
200:            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
210:            ProcessItemsStickyPDF(objSelection, strStoreID, pb, ePDFStickyType)
220:            Me.Cursor = System.Windows.Forms.Cursors.Default
230:            subEnableControls(True)
240:            cmdProcess.Visible = True
250:            cmdCancel.Visible = False
260:        End If
270:    End If
280:    ReleaseCOM(objSelection, True)
290:    objSelection = Nothing
300:    objMAPIFolder = Nothing
320:    objExplorer = Nothing
330:    Me.Close()
    End Sub

    Private Sub fBatchStickyPDF_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        lblContinue.Text = LANG_PROCESS_CONTINUE
        cmdProcess.Text = LANG_PROCESS
        cmdExit.Text = LANG_EXIT

    End Sub
End Class
