Option Explicit On
Option Strict On

Imports System.IO


Public Module mLog
    Public Function CreateLogFile(ByVal ActionName As String) As String
10:     On Error GoTo ErrorHandler


80:     Exit Function
' Erl reports the numeric statement labels, so without those labels the handler gets 0.
ErrorHandler:
90:     subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "mLog.CreateLogFile")
    End Function

    ''' <summary>
    ''' Allow this routine to be called after the LogFile has been created
    ''' </summary>
    Public Sub WriteLogEntry(ByVal LogFile As String, ByVal LogInfo As String)
        ' The existence check must come before File.Open, because Append mode creates the file. A
        ' new file gets only a "Started on" stamp, and that call's LogInfo is not written.
        Dim logFileExists As Boolean
10:     On Error GoTo ErrorHandler
30:     logFileExists = File.Exists(LogFile)
40:     Using LogWriter As StreamWriter = New StreamWriter(File.Open(LogFile, FileMode.Append))
50:         LogWriter.WriteLine(IIf(logFileExists, Date.Now & " : " & LogInfo, "Started on " & Date.Now))
60:     End Using

80:     Exit Sub
ErrorHandler:
90:     subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "mLog.WriteLogEntry")
    End Sub


    ''' <summary>
    ''' Will return an empty string if a failure occurs
    ''' </summary>
    Private Function GetLogFile(ByVal ActionName As String) As String
          ' The name follows the pattern folder\yyyy-MM-dd-HH-mm-ss - ActionName, then a random
          ' string, then .txt. The random part keeps apart logs for the same action started in the
          ' same second.
          On Error GoTo ErrorHandler

10:       Dim LogFilePath As String = ""
20:       Dim LogFileName As String = ""



50:       LogFilePath = GetEPOMyDocumentsFolder()

60:       If LogFilePath = "" Then Exit Function

100:      LogFileName = mFileHandling.fncClearEndSlash(LogFilePath) & "\" & Now.ToString("yyyy-MM-dd-HH-mm-ss") & " - " & ActionName & " " & GenerateRandomString(5) & ".txt"
110:      Return CStr(fNZ(LogFileName, VariantType.Char))

          Exit Function
ErrorHandler:
130:      subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "mLog.GetLogFile")

    End Function


    ''' <summary>
    ''' Will return an empty string if a failure occurs. Will also create the folder if it does not exist. Only one folder will be created.
    ''' </summary>
    Public Function GetEPOMyDocumentsFolder() As String
         ' The returned path ends in a backslash, which GetLogFile strips before adding the file
         ' name.
         On Error GoTo ErrorHandler

9:       Dim DocumentFolder As String

10:      DocumentFolder = ""

50:      DocumentFolder = CStr(fNZ(My.Computer.FileSystem.SpecialDirectories.MyDocuments, VariantType.Char))

60:      If DocumentFolder = "" Then Exit Function

70:      DocumentFolder = mFileHandling.fncClearEndSlash(DocumentFolder) & "\PeldeNor Email to PDF\"

80:      Err.Clear()

90:      If My.Computer.FileSystem.DirectoryExists(DocumentFolder) = False Then My.Computer.FileSystem.CreateDirectory(DocumentFolder)

110:     Return CStr(fNZ(DocumentFolder, VariantType.Char))

         Exit Function
ErrorHandler:
130:     subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "mLog.GetEPOMyDocumentsFolder")

    End Function

End Module
