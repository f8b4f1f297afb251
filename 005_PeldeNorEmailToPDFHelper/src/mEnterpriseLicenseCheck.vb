''' <summary>
''' Helpers for mailboxes and folders that need an enterprise license: two functions cut a folder
''' path or a display name down to its mailbox part, and FoldersMonitoredFailed lists the skipped
''' folders in a Yes/No prompt. Errors go to mErrorHandling.subGlobalErrorHandler with the numbered
''' line, and the function then returns its default value.
''' </summary>
Public Module mEnterpriseLicenseCheck
    ''' <summary>
    ''' Removes every "\\" pair, then keeps the text before the first remaining backslash;
    ''' "\\Mailbox - Ann\Inbox" becomes "Mailbox - Ann", and a name without a backslash comes back
    ''' unchanged.
    ''' </summary>
    Private Function GetRootParentName(strFolderPathTemp As String) As String
10:     On Error GoTo ErrorHandler

        Dim strFolderPath As String
        Dim intLastSlash As String

20:     strFolderPath = Replace(strFolderPathTemp, "\\", "")

30:     intLastSlash = InStr(strFolderPath, "\")

40:     If intLastSlash > 0 Then
50:         strFolderPath = Left(strFolderPath, intLastSlash - 1)

        End If

70:     GetRootParentName = strFolderPath

80:     Exit Function

ErrorHandler:
90:     mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "EnterpriseLicenseCheck.GetRootParentName")
    End Function

    ''' <summary>
    ''' InStr returns 0 when " - " is absent, so intSpace is then 3 and the whole name is returned;
    ''' for "Mailbox - Jane Doe" the match is at 8, so reading starts at 11 and gives "Jane Doe".
    ''' </summary>
    Public Function GetFilteredMailboxName(strRootMailboxName As String) As String
10:     On Error GoTo ErrorHandler

        Dim intSpace As Integer
        Dim strMailboxName As String

20:     intSpace = InStr(1, strRootMailboxName, " - ", vbTextCompare) + 3

30:     If intSpace > 3 Then
40:         strMailboxName = Trim(Mid(strRootMailboxName, intSpace))
        Else
60:         strMailboxName = strRootMailboxName
        End If

80:     GetFilteredMailboxName = strMailboxName

90:     Exit Function

ErrorHandler:
100:    mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "EnterpriseLicenseCheck.GetMailbox")
    End Function

    Public Sub FoldersMonitoredFailed(strFolders As String)
10:     On Error GoTo ErrorHandler

        Dim msgResult As MsgBoxResult

110:    msgResult = MsgBox("The following folders/mailboxes were not monitored because they require an enterprise license:" & vbNewLine & vbNewLine & _
                            strFolders & vbNewLine & vbNewLine & "Do you want to upgrade to an enterprise license now?", vbQuestion + vbYesNo, "Email to PDF for Outlook")

120:    If msgResult = MsgBoxResult.Yes Then
            ' Only a Yes answer leads to PurchaseUrl; No just closes the prompt.
            PurchaseUrl()
        End If

150:    Exit Sub

ErrorHandler:
160:    mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "EnterpriseLicenseCheck.FoldersMonitoredFailed")
    End Sub

End Module
