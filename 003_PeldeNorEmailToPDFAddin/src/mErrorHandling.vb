' Shows error reports in a shared modal form and can send a report text by email. The first
' subGlobalErrorHandler overload builds a report from the error details plus the app, Outlook and
' OS versions. The second takes prepared text and fills in version tokens. subOpenEmail sends text
' to a fixed report address, through Outlook in add-in mode or through an RDO session otherwise.
Imports Microsoft.Office.Interop

Imports PeldeNor.EmailToPDFHelper.mGlobal ' For all global variables
Imports PeldeNor.EmailToPDFHelper.cAttachmentData

Public Module mErrorHandling

    Public strErrorMessage As String

    ''' <summary>
    ''' Err.Source is read before the On Error statement, because that statement and the later
    ''' Err.Clear reset the Err object. The description and number are passed in as parameters for
    ''' the same reason.
    ''' </summary>
    Public Sub subGlobalErrorHandler(strErrorDescription As String, intErrorNumber As Long, intErrorLine As Integer, strSubRoutine As String)
        'This routine will display the sub routine level error.

        Dim strErrorSource As String = Err.Source

20:     On Error GoTo L1

        ' This local hides the module-level field of the same name, so the built report ends up
        ' only in the form's text box.
        Dim strErrorMessage As String

        'Clear previous error messages
30:     Err.Clear()

        'Build a string to describe the error
40:     strErrorMessage = "Email to PDF for Outlook: " & EmailToPDFHelper.mFunctions.fncAppVersion & vbCrLf
50:     strErrorMessage = strErrorMessage & "In Outlook version: " & EmailToPDFHelper.mOutlookCode.OutlookVersion & vbCrLf
60:     strErrorMessage = strErrorMessage & "At Line: " & intErrorLine & vbCrLf
70:     strErrorMessage = strErrorMessage & "In Function: " & strSubRoutine & vbCrLf
80:     strErrorMessage = strErrorMessage & "Source: " & strErrorSource & vbCrLf
90:     strErrorMessage = strErrorMessage & "Exception Number: " & intErrorNumber & vbCrLf
100:    strErrorMessage = strErrorMessage & "Exception Description: " & strErrorDescription & vbCrLf
110:    strErrorMessage = strErrorMessage & "OS:" & My.Computer.Info.OSVersion & " (" & My.Computer.Info.OSPlatform & ")" & vbCrLf
120:    strErrorMessage = strErrorMessage & "Module Version: " & EmailToPDFHelper.mFunctions.fncAppVersion & vbCrLf & vbCrLf

        'Display the error message
130:    With fErrorReport
140:        .lblBuild.Text = "Build " & EmailToPDFHelper.mOutlookCode.OutlookVersion
150:        .lblTitle.Text = "Email to PDF for Outlook"
160:        .txtReport.Text = strErrorMessage
170:        .ShowDialog()
180:    End With

' L1 clears the handler's own error and resumes at L0 to exit, so a report that cannot be shown is
' dropped silently.
L0:
190:    Exit Sub
        'If error handling code fails we need to simply ignore the error
L1:
        'Clear previous error messages
200:    Err.Clear()

210:    Resume L0

    End Sub

    ''' <summary>
    ''' Replaces the [APP_VERSION] and [OUTLOOK_VERSION] tokens in the supplied text; text without
    ''' those tokens is shown as given.
    ''' </summary>
    Public Sub subGlobalErrorHandler(strToSend As String)

10:     On Error GoTo L1

        Dim strMessage As String

20:     strMessage = strToSend
30:     strMessage = Replace(strMessage, "[APP_VERSION]", EmailToPDFHelper.mFunctions.fncAppVersion)
40:     strMessage = Replace(strMessage, "[OUTLOOK_VERSION]", EmailToPDFHelper.mOutlookCode.OutlookVersion)

        'Display the error message
50:     With fErrorReport
60:         .lblBuild.Text = "Build " & EmailToPDFHelper.mOutlookCode.OutlookVersion
70:         .lblTitle.Text = "Email to PDF for Outlook"
80:         .txtReport.Text = strMessage
90:         .ShowDialog()
100:    End With

L0:
110:    Exit Sub
        'If error handling code fails we need to simply ignore the error
L1:
        'Clear previous error messages
120:    Err.Clear()

130:    Resume L0

    End Sub
    ''' <summary>
    ''' If no RDO session exists, one is started, and the item goes into default folder 4 of that
    ''' session. If the session still cannot be obtained, nothing is sent and no message appears.
    ''' The item is saved before Send.
    ''' </summary>
    Public Sub subOpenEmail(strToSend As String)
        Dim objItem As Object
10:     On Error GoTo L0

20:     If blnAddinMode = True Then
30:         objItem = Nothing
40:         objItem = EmailToPDFHelper.mOutlookCode.oua.CreateItem(Outlook.OlItemType.olMailItem)
50:         With objItem
60:             .To = "errors@peldenor.com"
70:             .Subject = "Exception: Email to PDF for Outlook " & EmailToPDFHelper.mFunctions.fncAppVersion
80:             .Body = strToSend
90:             .Save()
130:            .Send()
140:        End With
150:        objItem = Nothing
160:    Else
170:        Dim objRedMail As Object = Nothing
180:        If EmailToPDFHelper.mRedemption.objRdoSession Is Nothing Then
190:            EmailToPDFHelper.mRedemption.StartRdoSession()
200:        End If

210:        If EmailToPDFHelper.mRedemption.objRdoSession IsNot Nothing Then

220:            objRedMail = EmailToPDFHelper.mRedemption.objRdoSession.GetDefaultFolder(4).Items.Add("IPM.Note")
230:            objRedMail.Recipients.Add("errors@peldenor.com")
240:            objRedMail.Subject = "Exception: Email to PDF for Outlook " & EmailToPDFHelper.mFunctions.fncAppVersion
250:            objRedMail.Body = strToSend
260:            objRedMail.Save()
300:            objRedMail.send()
320:        End If
330:        objRedMail = Nothing

340:    End If
350:    Exit Sub
' A failure in either path ends here, with a message box showing the error number, the Erl line
' and the description.
L0:
360:    MsgBox("Failed to send error email!" & vbCrLf & "Error Number:" & Err.Number & vbCrLf & "Line:" & Erl() & vbCrLf & "Description=" & Err.Description, vbCritical, "Email to PDF for Outlook")
    End Sub

    ''' <summary>
    ''' One form instance is created when the module initialises and is reused for every report.
    ''' </summary>
    Private fErrorReport As frmErrorReport = New frmErrorReport

End Module
