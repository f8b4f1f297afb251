''' <summary>
''' PowerPoint to PDF through PowerPoint's automation, as mExcelAutomation does for Excel.
''' </summary>
Public Module mPowerPointAutomation
    Private Const ppSaveAsPDF As Integer = 32
    Private objPowerPointApp As Object = Nothing

    ''' <summary>
    ''' Saves the presentation as strOutputFile (".pdf" added when missing, named by the overwrite
    ''' policy) and returns that path; Nothing when PowerPoint cannot be had or the export fails.
    ''' </summary>
    Public Function PowerPointAppToPdf(strPresentationPath As String, strOutputFile As String) As String
        On Error GoTo ErrorHandler
        If objPowerPointApp Is Nothing Then objPowerPointApp = CreateObject("PowerPoint.Application")
        If LCase(Right(strOutputFile, 4)) <> ".pdf" Then strOutputFile = strOutputFile & ".pdf"
        strOutputFile = GetFileNamePathAfterOverwritePolicy(GetTruncatedFullFilePath(strOutputFile))
        Dim objPresentation As Object = objPowerPointApp.Presentations.Open(strPresentationPath, True, False, False)
        objPresentation.SaveAs(strOutputFile, ppSaveAsPDF)
        objPresentation.Close()
        ReleaseCOM(objPresentation, False)
        If My.Computer.FileSystem.FileExists(strOutputFile) Then Return strOutputFile
        Return Nothing
ErrorHandler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "MSOfficePowerPoint.PowerPointAppToPdf")
        Return Nothing
    End Function

    ''' <summary>
    ''' The batch program's form of PowerPointAppToPdf: intFormat 17 (PDF) is the only format, and
    ''' blnDeleteSource removes the source afterwards.
    ''' </summary>
    Public Function fncConvertPowerPointDocumentsToPDF(strPresentationPath As String, strOutputFile As String, intFormat As Integer, blnDeleteSource As Boolean) As String
        fncConvertPowerPointDocumentsToPDF = PowerPointAppToPdf(strPresentationPath, strOutputFile)
        If blnDeleteSource Then SafeFileDelete(strPresentationPath)
    End Function

    Public Sub ShutdownPowerPoint()
        On Error Resume Next
        If objPowerPointApp Is Nothing Then Exit Sub
        objPowerPointApp.Quit()
        ReleaseCOM(objPowerPointApp, True)
        objPowerPointApp = Nothing
        Err.Clear()
    End Sub
End Module
