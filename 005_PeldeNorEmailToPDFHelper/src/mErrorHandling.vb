''' <summary>
''' Turns error details into one multi-line report, adding the OS name, platform and 64-bit flag,
''' and passes it with a "SHOW_EXCEPTION|" prefix to mInterProcess.subSendMessage. Any failure while
''' doing so is swallowed.
''' </summary>
Public Module mErrorHandling
    Public Sub subGlobalErrorHandler(strErrorDescription As String, intErrorNumber As Long, intErrorLine As Integer, strSubRoutine As String)
        ' Read before Err.Clear below, which would otherwise wipe the source of the error being
        ' reported.
        Dim strErrSource As String = Err.Source
20:     On Error GoTo ErrorHandler

        Dim strError As String
        Dim strData As String

30:     Err.Clear()

40:     strError = "Email to PDF for Outlook: [APP_VERSION]" & vbNewLine
50:     strError = strError & "In Outlook version: [OUTLOOK_VERSION]" & vbNewLine
60:     strError = strError & "At Line: " & intErrorLine & vbNewLine
70:     strError = strError & "In Function: " & strSubRoutine & vbNewLine
80:     strError = strError & "Source: " & strErrSource & vbNewLine
90:     strError = strError & "Exception Number: " & intErrorNumber & vbNewLine
100:    strError = strError & "Exception Description: " & strErrorDescription & vbNewLine
110:    strError = strError & "OS:" & My.Computer.Info.OSVersion & " (" & My.Computer.Info.OSPlatform & ")" & vbNewLine
        strError = strError & "64 Bit:" & Environment.Is64BitOperatingSystem & vbNewLine

120:    strData = ""

130:    strData = "SHOW_EXCEPTION|" & strError

140:    mInterProcess.subSendMessage(strData)

ExitHere:
150:    Exit Sub

' Clears any error raised while building or sending the report and leaves quietly, so reporting
' never raises into the caller's own handler.
ErrorHandler:
160:    Err.Clear()

170:    Resume ExitHere

    End Sub


End Module
