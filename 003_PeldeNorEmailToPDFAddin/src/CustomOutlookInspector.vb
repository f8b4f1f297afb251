Option Explicit On

Imports PeldeNor.EmailToPDFHelper.mGlobal
Imports PeldeNor.EmailToPDFHelper.mFileHandling
Imports PeldeNor.EmailToPDFHelper.mWordAutomation

Namespace CustomOutlookInspector

    ''' <summary>
    ''' Converts an attachment being added to an open item (OutlookItemEventsClass) and has the PDF
    ''' attached in its place when the processor answers ATTACH_FILES_TO_ORIGINAL_MAIL.
    ''' </summary>
    Public Module mCustomOutlookInspector

        ''' <summary>
        ''' Starts the processor with StickyPDF|file or folder|EntryID|StoreID|mode|name. A zip, msg
        ''' or eml is first unpacked into a folder of strTempFolder named after it. An item not yet
        ''' saved is saved, so that the processor's answer can find it by its EntryID.
        ''' </summary>
        Public Sub ConvertToPdf(ByVal strFilePath As String, ByVal strFileName As String, ByVal objItem As Object, ByVal intPDFType As enPDFExportMode, ByVal strTempFolder As String)
            On Error GoTo L0
            Dim strSource As String = strFilePath
            Dim strName As String = GetFileNameWithoutExtension(strFileName)

            If IsZipFile(strFileName) Or IsMsgFile(strFileName) Or IsEmlFile(strFileName) Then
                strSource = fncClearEndSlash(strTempFolder) & "\" & GetValidWindowsFileName(strName)
                My.Computer.FileSystem.CreateDirectory(strSource)
                ' The processor converts the files that ReorderList.txt names, in its order.
                My.Computer.FileSystem.WriteAllText(strSource & "\" & REORDER_FILE, ExtractFilesFromMsgEmlZipAttachment(strFileName, strFilePath, strSource, intPDFType, True), False)
                SafeFileDelete(strFilePath)
            End If

            If (objItem.EntryID & "") = "" Then objItem.Save()

            subExecuteProcess("StickyPDF|" & EncodeFriendlyCommandParameter(strSource) & "|" & objItem.EntryID & "|" & objItem.Parent.StoreID & "|" & CInt(intPDFType) & "|" &
                              EncodeFriendlyCommandParameter(strName), "")
            Exit Sub
L0:
            subGlobalErrorHandler(Err.Description, Err.Number, Erl, "CustomOutlookInspector.ConvertToPdf")
        End Sub

    End Module

End Namespace
