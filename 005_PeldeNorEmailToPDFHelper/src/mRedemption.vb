''' <summary>
''' The Redemption session that reads and writes messages without Outlook's security prompts, and
''' the "safe" wrappers of Outlook items.
''' </summary>
Public Module mRedemption
    Public objRdoSession As Object = Nothing

    ''' <summary>
    ''' Creates the session once; later calls reuse it. False when Redemption is not available.
    ''' </summary>
    Public Function StartRdoSession() As Boolean
        On Error GoTo ErrorHandler
        If objRdoSession Is Nothing Then objRdoSession = CreateObject("Redemption.RDOSession")
        Return objRdoSession IsNot Nothing
ErrorHandler:
        objRdoSession = Nothing
        Err.Clear()
        Return False
    End Function

    ''' <summary>
    ''' Logs the session off and releases it; blnGCCollect also collects the released objects.
    ''' </summary>
    Public Sub subShutdownRdoSession(blnGCCollect As Boolean)
        On Error Resume Next
        If objRdoSession Is Nothing Then Exit Sub
        objRdoSession.Logoff()
        ReleaseCOM(objRdoSession, blnGCCollect)
        objRdoSession = Nothing
        Err.Clear()
    End Sub

    ''' <summary>
    ''' A Redemption SafeMailItem over the Outlook item; Nothing when none can be made.
    ''' </summary>
    Public Function GetSafeObject(objItem As Object) As Object
        On Error GoTo ErrorHandler
        Dim objSafeItem As Object = CreateObject("Redemption.SafeMailItem")
        objSafeItem.Item = objItem
        Return objSafeItem
ErrorHandler:
        Err.Clear()
        Return Nothing
    End Function

    Public Function GetSafeBody(objSafeItem As Object) As String
        On Error Resume Next
        GetSafeBody = ""
        GetSafeBody = objSafeItem.Body
        Err.Clear()
    End Function

    ''' <summary>
    ''' The plain text body when blnPlainText is True, else the HTML body; "" when it cannot be read.
    ''' </summary>
    Public Function GetSafeBodyFromOutlookItem(objItem As Object, blnPlainText As Boolean) As String
        On Error Resume Next
        GetSafeBodyFromOutlookItem = ""
        Dim objSafeItem As Object = GetSafeObject(objItem)
        If blnPlainText Then
            GetSafeBodyFromOutlookItem = objSafeItem.Body
        Else
            GetSafeBodyFromOutlookItem = objSafeItem.HTMLBody
        End If
        Err.Clear()
    End Function

    Public Function GetSenderNameFromEmail(objItem As Object) As String
        On Error Resume Next
        GetSenderNameFromEmail = ""
        GetSenderNameFromEmail = GetSafeObject(objItem).SenderName
        Err.Clear()
    End Function

    ''' <summary>
    ''' Saves the e-mail as an HTML page (strHTMLFilePath, or a new page in the temp folder when it is
    ''' "") whose inline pictures, the "cid:" references to attachments with a content id, point at
    ''' copies saved in the folder "(page)_files" beside it, so that Word shows them. Returns the
    ''' page's path; "" when the e-mail cannot be saved.
    ''' </summary>
    Public Function ReplaceinlineImageCIDToFilePath(objItem As Object, strHTMLFilePath As String) As String
        On Error GoTo ErrorHandler
        If strHTMLFilePath = "" Then strHTMLFilePath = fncClearEndSlash(GetWindowsTempEpoFolder()) & "\" & GenerateGUID() & ".htm"
        objItem.SaveAs(strHTMLFilePath, 5)
        Dim strHTML As String = My.Computer.FileSystem.ReadAllText(strHTMLFilePath)
        Dim strImagesFolder As String = GetFilePathWithoutExtensionGeneric(strHTMLFilePath) & "_files"
        Dim blnReplaced As Boolean = False
        For Each objAttachment As Object In GetSafeObject(objItem).Attachments
            Dim strContentId As String = Trim(objAttachment.Fields(&H3712001E) & "")
            If strContentId <> "" And InStr(strHTML, "cid:" & strContentId) > 0 Then
                Dim strImagePath As String = strImagesFolder & "\" & GetValidWindowsFileName(objAttachment.FileName)
                My.Computer.FileSystem.CreateDirectory(strImagesFolder)
                objAttachment.SaveAsFile(strImagePath)
                strHTML = Replace(strHTML, "cid:" & strContentId, strImagePath)
                blnReplaced = True
            End If
        Next
        If blnReplaced Then My.Computer.FileSystem.WriteAllText(strHTMLFilePath, strHTML, False)
        Return strHTMLFilePath
ErrorHandler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "mRedemption.ReplaceinlineImageCIDToFilePath")
        Return ""
    End Function

    ''' <summary>
    ''' Redemption objects made when asked for: MAPITable runs an SQL query (ExecSQL) over the
    ''' items it is given. Nothing when Redemption is not available.
    ''' </summary>
    Public Class RedemptionLoaded
        Public Shared ReadOnly Property MAPITable As Object
            Get
                On Error Resume Next
                MAPITable = CreateObject("Redemption.MAPITable")
                Err.Clear()
            End Get
        End Property
    End Class
End Module
