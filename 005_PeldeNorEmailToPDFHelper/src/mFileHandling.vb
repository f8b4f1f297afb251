' Shared helpers for host and user details, random names, path and file-name handling, a working
' folder named EPO under the system temp directory, launching the companion process executable,
' and file operations that retry. Most routines use numbered lines with On Error GoTo, so
' subGlobalErrorHandler receives the failing step through Erl(); if that handler returns, the
' function reaches End Function and yields its type's default (Nothing, False or a zero Date). The
' path helpers build on each other: fncClearEndSlash trims one trailing separator,
' fncGetFolderPath and fncGetFileName split a path, and the truncation and overwrite-policy
' functions combine them. GetWindowsTempEpoFolder creates the temp working folder on demand, while
' subDeleteEPOTempFolderCache removes it. GetWindowsTempEpoSubFolder and subExecuteProcess write
' inside that folder.
Imports System.IO
Imports System.Text
Imports System.Globalization

Public Module mFileHandling

    ''' <summary>
    ''' Host name as reported by DNS for the local machine; ComputerUserName below gives the account
    ''' name instead.
    ''' </summary>
    Public Function ComputerName() As String
        Return System.Net.Dns.GetHostName()
    End Function

    ''' <summary>
    ''' Resolves this machine's own host name and returns the first entry of the resulting address
    ''' list as text.
    ''' </summary>
    Public Function IPAddress() As String
        On Error GoTo Err_Handler
10:
        ' Get the IP  
20:
        Dim strHostName As String
40:
        strHostName = System.Net.Dns.GetHostName()

        Dim strIPAddress As String
50:
        ' An empty address list makes AddressList(0) throw, which sends control to the handler, so
        ' the caller gets Nothing.
        strIPAddress = System.Net.Dns.GetHostByName(strHostName).AddressList(0).ToString
70:
        Return strIPAddress

        Exit Function
Err_Handler:
150:
        ' Erl() supplies the numeric label of the last step reached, so the logged location
        ' pinpoints which lookup failed.
        subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "FileModule.IPAddress")
    End Function


    Public Function ComputerUserName() As String
        Return System.Environment.UserName
    End Function

    ''' <summary>
    ''' Builds a string of iLength characters drawn from letters and digits. A length of zero or
    ''' less skips the loop and returns an empty string. iLength is ByRef but is only read.
    ''' </summary>
    Public Function GenerateRandomString(ByRef iLength As Integer) As String
10:
        On Error GoTo Err_Handler
20:
        ' The generator is seeded from the hash of a fresh GUID, not from the clock, so two calls
        ' made within the same tick still get independent sequences.
        Dim oRd As New Random(System.Guid.NewGuid.GetHashCode())
30:
        Dim chars() As Char = "abcdefghijklmnopqrstuvwxyzABCDEFGHIJKLOMNOPQRSTUVWXYZ0123456789".ToCharArray
40:
        Dim strRndstring As String = ""
50:
        For i As Integer = 0 To iLength - 1
60:
            ' Next(0, chars.Length) excludes its upper bound, so every index drawn is valid. With
            ' length 6, as GetWindowsTempEpoSubFolder requests, six picks are appended.
            strRndstring &= CStr(chars(oRd.Next(0, chars.Length)))
70:
        Next
80:
        Return strRndstring

        Exit Function
Err_Handler:
100:
        subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "FileModule.GenerateRandomString")
    End Function

    ''' <summary>
    ''' Guid.ToString uses the default hyphenated format, 32 hex digits in five groups, 36
    ''' characters in all.
    ''' </summary>
    Public Function GenerateGUID() As String
10:
        On Error GoTo Err_Handler
20:
30:
        Dim strGUID As String = System.Guid.NewGuid.ToString
40:
        Return strGUID

        Exit Function
Err_Handler:
60:
        subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "FileHandling.GenerateGUID")
    End Function


    ''' <summary>
    ''' Removes the temp EPO folder and everything under it, using the same path that
    ''' GetWindowsTempEpoFolder builds.
    ''' </summary>
    Public Sub subDeleteEPOTempFolderCache()
10:
        Dim strTempEpoFolder As String = ""
20:
        On Error GoTo Err_Handler
30:
        ' Trimming the temp path's trailing separator first guarantees exactly one backslash
        ' before EPO; a temp path ending in "\" and one without both give "...\Temp\EPO\".
        strTempEpoFolder = fncClearEndSlash(My.Computer.FileSystem.SpecialDirectories.Temp) & "\EPO\"
40:
        If My.Computer.FileSystem.DirectoryExists(strTempEpoFolder) = True Then
50:
            ' From here errors are skipped instead of logged, so a file still locked by another
            ' process does not reach the global handler; the folder may then survive partly.
            On Error Resume Next
60:
            ' OnlyErrorDialogs lets the file system show its own dialog when deletion fails, and
            ' DeletePermanently bypasses the recycle bin.
            My.Computer.FileSystem.DeleteDirectory(strTempEpoFolder, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
70:
            Err.Clear()
80:
        End If
90:
        Exit Sub
Err_Handler:
100:
        subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "FileModule.subDeleteAHOTempFolderCache")
    End Sub

    ''' <summary>
    ''' Terminates every running process whose name matches AppName; GetProcessesByName expects the
    ''' name without the ".exe" extension.
    ''' </summary>
    Public Sub KillAllProcesses(AppName As String)
10:
        On Error GoTo Err_Handler
20:
        Dim allProcesses() As Process
        allProcesses = Diagnostics.Process.GetProcessesByName(AppName)
30:
        For i As Integer = 0 To allProcesses.Count - 1
40:
            allProcesses(i).Kill()
50:
            ' Waiting after each Kill means the process has fully exited before the next one is
            ' handled and before the caller continues. If any Kill or wait throws, the handler
            ' runs and the remaining processes in the array are left untouched.
            allProcesses(i).WaitForExit()
60:
        Next
70:
        Exit Sub
Err_Handler:
80:
        subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "KillAllProcesses")
    End Sub


  ''' <summary>
  ''' True when at least one process with the given name (no ".exe") is running; on an error the
  ''' handler runs and the result is False.
  ''' </summary>
  Public Function IsProcessAppRunning(AppName As String) As Boolean
10:
    On Error GoTo Err_Handler
20:
    Dim AppRunning As Boolean = False
30:
    Dim allProcesses() As Process
    allProcesses = Diagnostics.Process.GetProcessesByName(AppName)
40:
    If allProcesses.Count > 0 Then
50:
      AppRunning = True
60:
    End If
70:
    Return AppRunning

    Exit Function
Err_Handler:
90:
    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "IsProcessAppRunning")
  End Function

  ''' <summary>
  ''' Returns the EPO working folder under the user's temp directory, ending in a backslash, and
  ''' creates it if it is missing; callers trim that slash before appending.
  ''' </summary>
  Public Function GetWindowsTempEpoFolder() As String
10:
        Dim strEpoFolder As String = ""
20:
        On Error GoTo Err_Handler
30:
        strEpoFolder = fncClearEndSlash(My.Computer.FileSystem.SpecialDirectories.Temp) & "\EPO\"
40:
        If My.Computer.FileSystem.DirectoryExists(strEpoFolder) = False Then My.Computer.FileSystem.CreateDirectory(strEpoFolder)
50:
        Return strEpoFolder

        Exit Function
Err_Handler:
70:
        subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "FileModule.GetWindowsTempEpoFolder")
  End Function

    ''' <summary>
    ''' Cuts a name to at most 25 characters without regard to extension;
    ''' "QuarterlyReportForTheBoard.pdf" (30 chars) becomes its first 25 characters.
    ''' </summary>
    Public Function GetFileName25characters(strFileName As String) As String
10:
        On Error GoTo Err_Handler
20:
        Dim ReturnValue As String = ""
30:
        ' Len of Nothing is 0, so a Nothing input takes the Else branch and comes back unchanged.
        If Len(strFileName) > 25 Then
40:
            ReturnValue = Left(strFileName, 25)
50:
        Else
60:
            ReturnValue = strFileName
70:
        End If
80:
        Return ReturnValue

        Exit Function
Err_Handler:
100:
        subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "FileModule.GetFileName25characters")
  End Function

  ''' <summary>
  ''' Same rule as GetFileName25characters with a 50-character limit.
  ''' </summary>
  Public Function GetFileName50characters(strFileName As String) As String
10:
    On Error GoTo Err_Handler
20:
    Dim ReturnValue As String = ""
30:
    If Len(strFileName) > 50 Then
40:
      ReturnValue = Left(strFileName, 50)
50:
    Else
60:
      ReturnValue = strFileName
70:
    End If
80:
    Return ReturnValue

    Exit Function
Err_Handler:
100:
    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "FileModule.GetFileName50characters")
  End Function

  ''' <summary>The first 30 characters of the name, for a progress line; the extension can be cut off.</summary>
  Public Function GetFileName30characters(strFileName As String) As String
    Return Left(strFileName, 30)
  End Function

  ''' <summary>
  ''' Parses a date string, first with CDate under the current culture, then with exact patterns
  ''' taken from that culture. An empty or Nothing input (VB treats Nothing = "" as True) exits
  ''' early and returns the zero Date value.
  ''' </summary>
  Public Function GetCuluturedDate(strDateString As String) As Date
10:
    On Error GoTo Err_Handler
20:
    Dim oDate As Date
30:
    If strDateString = "" Then
      Exit Function
    End If
40:
    ' Resume Next lets the CDate failure be detected through Err.Number, not by jumping to the
    ' handler.
    On Error Resume Next
50:
    oDate = CDate(strDateString)
60:
    If Err.Number <> 0 Then
70:
      Err.Clear()
80:
      ' The handler is restored so a failure of the final ParseExact below is logged, and the
      ' function then returns the zero Date.
      On Error GoTo Err_Handler
90:
      'If CDate fails, it could be due to the "region setting" of the computer
100:
      'approach: see if you can parse the date passed on the machine's current culture information
110:
120:
      ' The patterns come from the current culture, but parsing uses the invariant format info, so
      ' separators and digits are fixed by the pattern itself. For a culture with "dd.MM.yyyy" and
      ' "HH:mm:ss" the combined pattern is "dd.MM.yyyy HH:mm:ss".
      Dim strMyShortDate As String = Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern
130:
      ' Fallback patterns are used only if the culture reports empty ones.
      If strMyShortDate = "" Then strMyShortDate = "M/d/yyyy"
140:
      Dim strMyLongTime As String = Globalization.CultureInfo.CurrentCulture.DateTimeFormat.LongTimePattern
150:
      If strMyLongTime = "" Then strMyLongTime = "h:mm:ss tt"
160:
      Dim strMyDateandTime As String = strMyShortDate & " " & strMyLongTime
170:
      'Try parsing with date & time format
      On Error Resume Next
180:
      ' First tries date plus time; a string holding only a date fails here and is retried with
      ' the short date pattern alone.
      oDate = Date.ParseExact(strDateString, strMyDateandTime, DateTimeFormatInfo.InvariantInfo)
190:
      If Err.Number <> 0 Then
200:
        Err.Clear()
210:
        'If error exists then only date format is passed in date format variable.
        On Error GoTo Err_Handler
220:
        oDate = Date.ParseExact(strDateString, strMyShortDate, DateTimeFormatInfo.InvariantInfo)
230:
      End If
240:
    End If
250:
    Return oDate
260:
    Exit Function
Err_Handler:
270:
    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "FileHandling.GetCuluturedDate")
  End Function

  ''' <summary>
  ''' Removes at most one trailing "/" or "\". "C:\a\" gives "C:\a", "C:\a\\" gives "C:\a\", and a
  ''' drive root "C:\" gives "C:". An empty string is returned as is.
  ''' </summary>
  Public Function fncClearEndSlash(strPath As String) As String
    'Summary:   Clear ending slash if presents in path
    'Inputs:    ByVal strPath    Path string to evaluate
10:
    On Error Resume Next
20:
    If Right(strPath, 1) = "/" Or Right(strPath, 1) = "\" Then
30:
      fncClearEndSlash = Left(strPath, Len(strPath) - 1)
40:
    Else
50:
      fncClearEndSlash = strPath
60:
    End If
70:
    Err.Clear()
  End Function

  ''' <summary>
  ''' Folder of the executing assembly, with a trailing backslash.
  ''' </summary>
  Public Function GetAppFolderPath() As String
10:
    On Error GoTo Err_Handler
20:
    Dim folder As String
    folder = System.Reflection.Assembly.GetExecutingAssembly.CodeBase
30:
    folder = New Uri(folder).LocalPath
40:
    folder = Replace(folder, "/", "\")
50:
    ' fncGetFolderPath keeps the final separator, so the example above yields "C:\App\".
    folder = fncGetFolderPath(folder)
60:
    Return folder

    Exit Function
Err_Handler:
80:
    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "FileModule.GetAppFolderPath")
  End Function

    ''' <summary>
    ''' Starts the companion executable directly with strCommand as its arguments. It looks in
    ''' strPath first and falls back to this assembly's folder when the file is not found there.
    ''' Returns True once Start has not thrown; on failure the handler logs the resolved path and
    ''' whether it exists, and the result is False.
    ''' </summary>
    Public Function subExecuteProcess2(strCommand As String, Optional ByVal strPath As String = "") As Boolean
10:
        On Error GoTo Err_Handler
20:
        Dim AppResult As Boolean = False
30:
        Dim strFile As String = ""
40:
        Dim strCallerEXE As String = ""
50:
        strCallerEXE = "PeldeNor.EmailToPDFProcess"
60:
        Dim strPrefix As String = GetAppFolderPath()
70:
        ' An empty strPath goes straight to the application folder; a non-empty one is tried first
        ' and replaced only when no executable exists there.
        If strPath <> "" Then
80:
            strFile = fncClearEndSlash(strPath) & "\" & strCallerEXE & ".exe"
90:
            If My.Computer.FileSystem.FileExists(strFile) = False Then
100:
                strFile = fncClearEndSlash(strPrefix) & "\" & strCallerEXE & ".exe"
110:
            End If
120:
        Else
130:
            strFile = fncClearEndSlash(strPrefix) & "\" & strCallerEXE & ".exe"
140:
        End If
150:
        Dim ffile As New Process
160:
        ' The working directory is set to the executable's own folder, so relative paths the child
        ' uses resolve next to it.
        ffile.StartInfo.WorkingDirectory = Path.GetDirectoryName(strFile)
170:
        ffile.StartInfo.FileName = strFile
180:
        ffile.StartInfo.WindowStyle = ProcessWindowStyle.Normal
190:
        ffile.StartInfo.Arguments = strCommand
200:
        ffile.StartInfo.UseShellExecute = True
210:
220:
        ffile.Start()
230:
        ' Dispose releases only this Process object's handle; the started program keeps running
        ' and is not waited for.
        ffile.Dispose()
240:
        AppResult = True
250:
260:
270:
        Return AppResult

        Exit Function
Err_Handler:
290:
        subGlobalErrorHandler(Err().Description & vbNewLine & "Path:" & strFile & vbNewLine & CStr(My.Computer.FileSystem.FileExists(strFile)), Err().Number, Erl(), "FileModule.subExecuteProcess2")
    End Function


    ''' <summary>
    ''' Launches the companion executable but hands over strCommand indirectly. The command is
    ''' written to parameters.txt in the temp EPO folder and to the registry value
    ''' ProcessParameters, and the executable is opened through explorer.exe with no arguments. Only
    ''' when neither copy can be confirmed does it fall back to subExecuteProcess2, which passes the
    ''' command on the command line.
    ''' </summary>
    Public Sub subExecuteProcess(strCommand As String, Optional ByVal strPath As String = "")
10:
        On Error GoTo Err_Handler
20:
        Dim strFile As String = ""
30:
        Dim strCallerEXE As String = ""
40:
        strCallerEXE = "PeldeNor.EmailToPDFProcess"
50:
        Dim strPrefix As String = GetAppFolderPath()
60:
        If strPath <> "" Then
70:
            strFile = fncClearEndSlash(strPath) & "\" & strCallerEXE & ".exe"
80:
            If My.Computer.FileSystem.FileExists(strFile) = False Then
90:
                strFile = fncClearEndSlash(strPrefix) & "\" & strCallerEXE & ".exe"
100:
            End If
110:
        Else
120:
            strFile = fncClearEndSlash(strPrefix) & "\" & strCallerEXE & ".exe"
130:
        End If
140:
        On Error GoTo Err_Handler
150:
        Dim strParamFile As String = ""
160:
        ' GetWindowsTempEpoFolder creates the folder if needed, so the file can be written below.
        strParamFile = fncClearEndSlash(GetWindowsTempEpoFolder()) & "\parameters.txt"
170:
        If My.Computer.FileSystem.FileExists(strParamFile) Then
180:
            ' A stale parameters file that cannot be deleted is ignored; WriteAllText below
            ' overwrites it anyway because append is False.
            On Error Resume Next
190:
            FileIO.FileSystem.DeleteFile(strParamFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
200:
            Err.Clear()
210:
        End If
220:
        On Error GoTo Err_Handler
230:
        My.Computer.FileSystem.WriteAllText(strParamFile, strCommand, False)
240:
        WriteSettingToRegistry("", "ProcessParameters", strCommand)
250:
        Dim strParameters As String = ""
260:
        ' Reads the value back just written, trimmed, so the check below confirms the registry
        ' copy is usable.
        strParameters = Trim(ReadSettingFromRegistry("", "ProcessParameters", ""))
270:
        ' Or evaluates both sides; either the file or a non-empty registry value is enough to
        ' choose the explorer launch.
        If My.Computer.FileSystem.FileExists(strParamFile) = True Or strParameters <> "" Then
280:
            ' The path is wrapped in quotes so spaces in folder names do not split it;
            ' explorer.exe opens the file as if double-clicked.
            Diagnostics.Process.Start("explorer.exe", """" & strFile & """")
290:
        Else
300:
            subExecuteProcess2(strCommand, strPath)
310:
        End If
320:
        Exit Sub

Err_Handler:
330:
        subGlobalErrorHandler(Err().Description & vbNewLine & "Path:" & strFile & vbNewLine & CStr(My.Computer.FileSystem.FileExists(strFile)), Err().Number, Erl(), "FileModule.subExecuteProcess")
    End Sub


  ''' <summary>
  ''' Opens a file or URL through the operating system; every error is swallowed, so the caller gets
  ''' no signal if nothing opens.
  ''' </summary>
  Public Sub ExecuteShell(ByVal strFileorURL As String)
10:
    On Error Resume Next
20:
    Diagnostics.Process.Start(strFileorURL)
30:
    Err.Clear()
  End Sub

  ''' <summary>
  ''' Returns the last segment of a path. The separator is searched in the trimmed copy, but the
  ''' text is cut from the original. "C:\a\b" gives "b", while "C:\a\b\" gives "b\", keeping the
  ''' trailing slash; GetTruncatedFullFolderPath relies on that slash and trims it again. A path
  ''' with no backslash is returned whole.
  ''' </summary>
  Public Function GetFolderNameFromPath(strFolderPathTemp As String) As String
10:
    'Summary:   Returns Folder Name from the Last part of Main path
    On Error Resume Next
    Dim strTemp As String
    Dim i As Integer
20:
    strTemp = fncClearEndSlash(strFolderPathTemp)
30:
    i = InStrRev(strTemp, "\")
40:
    strTemp = Right(strFolderPathTemp, Len(strFolderPathTemp) - i)
50:
    Err.Clear()
60:
    GetFolderNameFromPath = strTemp
  End Function

  ''' <summary>
  ''' Turns text such as a mail subject into a file name by deleting characters Windows rejects.
  ''' Backslash, slash and colon are first turned into "-" by ReplaceNameWithValidSymbols, so "Re:
  ''' A/B?" becomes "Re- A-B". Input made only of deleted characters yields an empty string.
  ''' </summary>
  Public Function GetValidWindowsFileName(strRawFileName As String) As String
10:
    'Summary     : Returns a Windows valid file name.
    'Inputs      : String - strRawFileName; Returns - String
20:
    On Error Resume Next
30:
    Dim strValidFileName As String = ReplaceNameWithValidSymbols(strRawFileName)
40:
    strValidFileName = Replace(strValidFileName, "?", "")
50:
    strValidFileName = Replace(strValidFileName, "/", "")
60:
    strValidFileName = Replace(strValidFileName, "\", "")
70:
    strValidFileName = Replace(strValidFileName, "*", "")
80:
    strValidFileName = Replace(strValidFileName, "<", "")
90:
    strValidFileName = Replace(strValidFileName, ">", "")
100:
    strValidFileName = Replace(strValidFileName, "|", "")
110:
    strValidFileName = Replace(strValidFileName, """", "")
120:
    strValidFileName = Replace(strValidFileName, "'", "")
130:
    ' Tabs become spaces rather than being dropped, so words separated by a tab stay apart.
    strValidFileName = Replace(strValidFileName, Chr(9), " ")
140:
    strValidFileName = Replace(strValidFileName, "&", "")
150:
    strValidFileName = Replace(strValidFileName, Chr(34), "")
170:
    Err.Clear()
180:
    GetValidWindowsFileName = strValidFileName
  End Function

  ''' <summary>
  ''' Same cleanup as GetValidWindowsFileName but substitutes "_" instead of deleting, so "a*b|c"
  ''' becomes "a_b_c", and an empty result is replaced with a number.
  ''' </summary>
  Public Function GetValidWindowsFileNameReplaceWithUnderscore(strRawFileName As String) As String
10:
    'Summary     : Returns a Windows valid file name.
    'Inputs      : String - strRawFileName; Returns - String
20:
    On Error Resume Next
30:
    Dim strValidFileName As String = ReplaceNameWithValidSymbols(strRawFileName)
40:
    ' Backslash, slash and colon were already turned into "-" above, so only the remaining
    ' characters reach these underscore replacements.
    strValidFileName = Replace(strValidFileName, "?", "_")
50:
    strValidFileName = Replace(strValidFileName, "/", "_")
60:
    strValidFileName = Replace(strValidFileName, "\", "_")
70:
    strValidFileName = Replace(strValidFileName, "*", "_")
80:
    strValidFileName = Replace(strValidFileName, "<", "_")
90:
    strValidFileName = Replace(strValidFileName, ">", "_")
100:
    strValidFileName = Replace(strValidFileName, "|", "_")
110:
    strValidFileName = Replace(strValidFileName, """", "_")
120:
    strValidFileName = Replace(strValidFileName, "'", "_")
130:
    strValidFileName = Replace(strValidFileName, Chr(9), " ")
140:
    strValidFileName = Replace(strValidFileName, "&", "_")
150:
    strValidFileName = Replace(strValidFileName, Chr(34), "")
160:
    ' Only a name that is empty after all replacements gets a number from GetRandom with bounds
    ' 100000 and 999999, so the caller never receives an empty file name from a non-failing run.
    If strValidFileName = "" Then
      strValidFileName = CStr(GetRandom(100000, 999999))
    End If
170:
    Err.Clear()
180:
    GetValidWindowsFileNameReplaceWithUnderscore = strValidFileName
  End Function

  ''' <summary>
  ''' Maps the path separators and the colon to "-", so "A/B:C\D" becomes "A-B-C-D"; both file-name
  ''' cleaners call this first.
  ''' </summary>
  Public Function ReplaceNameWithValidSymbols(strRawName As String) As String
10:
    On Error Resume Next
20:
    Dim strReturningString As String = strRawName
30:
    strReturningString = Replace(strReturningString, "\", "-")
40:
    strReturningString = Replace(strReturningString, "/", "-")
50:
    strReturningString = Replace(strReturningString, ":", "-")
60:
    Err.Clear()
70:
    ReplaceNameWithValidSymbols = strReturningString
  End Function


  ''' <summary>
  ''' Returns the folder part of a path including its final separator, for example "C:\dir\file.pdf"
  ''' gives "C:\dir\". The loop walks backwards from the last character and stops at the first "\"
  ''' or "/" it meets. Left then keeps everything up to and including that position. A string with
  ''' no separator returns no folder part.
  ''' </summary>
  Public Function fncGetFolderPath(strFilePath As String) As String
10:
    'Summary     : Returns the Folder path from given filePath
20:
    On Error Resume Next
    Dim i As Integer
30:
    For i = Len(strFilePath) To 0 Step -1
40:
      If Mid(strFilePath, i, 1) = "\" Or Mid(strFilePath, i, 1) = "/" Then
50:
        Exit For
60:
      End If
70:
    Next i
80:
    Err.Clear()
90:
    fncGetFolderPath = Left(strFilePath, i)
  End Function


  ''' <summary>
  ''' Returns the text after the last "\" or "/"; "C:\a\b.pdf" gives "b.pdf". Input without a
  ''' separator is returned whole, and a path ending in a separator gives an empty string.
  ''' </summary>
  Public Function fncGetFileName(strFullPath As String) As String
10:
    On Error GoTo Err_Handler
20:
    Dim strTemp As String
    Dim i As Integer
30:
    strTemp = strFullPath
40:
    For i = Len(strFullPath) To 1 Step -1
50:
      If Mid(strFullPath, i, 1) = "\" Or Mid(strFullPath, i, 1) = "/" Then
60:
        strTemp = Mid(strFullPath, i + 1)
70:
        Exit For
      End If
90:
    Next
100:
    Return strTemp

    Exit Function
Err_Handler:
120:
    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "FileModule.fncGetFileName")
  End Function

  ''' <summary>
  ''' Returns the extension with its leading dot and original case; "archive.tar.gz" gives ".gz",
  ''' and "name" or "name." gives "". The dot is searched in the whole string, so for
  ''' "C:\v1.2\readme" the result is ".2\readme".
  ''' </summary>
  Public Function GetExtensionNameFromFileName(strFileName As String) As String
10:
    On Error GoTo Err_Handler
20:
    Dim myExtensionName As String = ""
30:
    Dim lngpos As Integer = 0
40:
    lngpos = InStrRev(strFileName, ".")
50:
    If lngpos > 0 Then
60:
      myExtensionName = Right(strFileName, Len(strFileName) - lngpos)
70:
      If myExtensionName <> "" And lngpos <> 0 Then
        myExtensionName = "." & myExtensionName
      End If
80:
    End If
90:
    Return (myExtensionName)

    Exit Function
Err_Handler:
110:
    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "FileModule.GetExtensionNameFromFileName")
  End Function

  ''' <summary>
  ''' True when the lower-cased extension is jpg, jpeg, png or gif, so "Photo.JPG" counts; a name
  ''' without an extension gives False.
  ''' </summary>
  Public Function IsImageFile(filename As String) As Boolean
10:
    On Error GoTo Err_Handler
20:
    Dim strImage As String = ""
30:
    Dim strFileExtension As String = LCase(GetExtensionNameWithoutDotFromFileName(filename))
    If strFileExtension = "jpg" OrElse strFileExtension = "png" OrElse strFileExtension = "gif" OrElse strFileExtension = "jpeg" Then
40:
      strImage = CStr(True)
50:
    Else
60:
      strImage = CStr(False)
70:
    End If
80:
    Return CBool(strImage)

    Exit Function
Err_Handler:
100:
    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "FileModule.IsImageFile")
  End Function

  ''' <summary>
  ''' Extension without the dot, always lower-cased: "Report.PDF" gives "pdf", and a name with no
  ''' dot gives "".
  ''' </summary>
  Public Function GetExtensionNameWithoutDotFromFileName(strFileName As String) As String
10:
    On Error GoTo Err_Handler
20:
    Dim myExtensionName As String = ""
30:
    Dim lngpos As Integer = 0
50:
    lngpos = InStrRev(strFileName, ".")
    If lngpos > 0 Then
60:
      myExtensionName = Right(strFileName, Len(strFileName) - lngpos)
    End If
90:
    Return LCase(myExtensionName)

    Exit Function
Err_Handler:
110:
    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "FileModule.GetExtensionNameWithoutDotFromFileName")
  End Function

  ''' <summary>
  ''' Creates and returns a fresh working folder, EPO\ followed by six random letters or digits and
  ''' a trailing backslash.
  ''' </summary>
  Public Function GetWindowsTempEpoSubFolder() As String
10:
    On Error GoTo Err_Handler
20:
    Dim strRetval As String = ""
30:
    strRetval = GetWindowsTempEpoFolder()
40:
    ' An empty or Nothing base (a failed GetWindowsTempEpoFolder) skips creation and is returned
    ' as is.
    If strRetval <> "" Then
50:
      strRetval = fncClearEndSlash(strRetval) & "\" & GenerateRandomString(6) & "\"
60:
      ' If the random name happens to exist already, the existing folder is reused rather than a
      ' new name drawn.
      If My.Computer.FileSystem.DirectoryExists(strRetval) = False Then My.Computer.FileSystem.CreateDirectory(strRetval)
70:
    End If
80:
    Return strRetval

    Exit Function
Err_Handler:
100:
    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "FileModule.GetWindowsTempEpoSubFolder")
  End Function

  Public Function TrimServerDisplayName(ByVal strURL As String) As String
    Dim ReturnValue As String = LCase(strURL)
    ReturnValue = Replace(ReturnValue, "http://", "")
    ReturnValue = Replace(ReturnValue, "https://", "")
    Return fncClearEndSlash(ReturnValue)
  End Function

  ''' <summary>
  ''' Counts non-overlapping matches of strFind in strText; "aaaa" with "aa" gives 2. Either string
  ''' empty returns 0 through Exit Function.
  ''' </summary>
  Public Function StringCountOccurrences(strText As String, strFind As String, Optional lngCompare As Microsoft.VisualBasic.CompareMethod = vbBinaryCompare) As Integer
    If Len(strText) = 0 OrElse Len(strFind) = 0 Then Exit Function

    Dim endPos As Integer = 1
    Dim found As Integer = 0

    Do
      endPos = InStr(endPos, strText, strFind, lngCompare)
      If endPos > 0 Then
        found += 1
        ' Searching resumes just past the match, which prevents overlap and guarantees progress;
        ' once the position passes the end, InStr returns 0 and the loop stops.
        endPos += Len(strFind)
      End If
    Loop While endPos <> 0

    StringCountOccurrences = found

  End Function

  ''' <summary>
  ''' Keeps only the text after the last "---" and lower-cases it, so "Mail---Invoice.PDF" gives
  ''' "invoice.pdf"; a name without "---" is returned whole, lower-cased.
  ''' </summary>
  Public Function getFileNameWithoutInnerAttachmentSpace(ByVal strFileName As String) As String
10:
    On Error GoTo Err_Handler
20:
    Dim strRetval As String = strFileName
30:
    Dim lngpos As Integer = 0
40:
    lngpos = InStrRev(strFileName, "---")
50:
    If lngpos > 0 Then
60:
      ' InStrRev points at the first dash of the marker; adding 2 moves to its last dash. In the
      ' example that is position 7 of 18, so Right keeps the final 11 characters.
      lngpos += Len("---") - 1
70:
      strRetval = Right(strFileName, Len(strFileName) - lngpos)
80:
    End If
90:
    Return LCase(strRetval)

    Exit Function
Err_Handler:
110:
    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "FileModule.getFileNameWithoutInnerAttachmentSpace")
  End Function

  ''' <summary>
  ''' Finds each img tag with a quoted src in an HTML body and maps the tag text to a local path
  ''' under strParentFolder. For `&lt;img src="images/a.png"&gt;` with parent "C:\out", the key is
  ''' `&lt;img src="images/a.png` and the value is "C:\out\images\a.png". A body without "&lt;img"
  ''' returns Nothing rather than an empty dictionary.
  ''' </summary>
  Public Function GetAllImagesUrlsFromHTML(strBody As String, strParentFolder As String) As Dictionary(Of String, String)
10:
    Dim retVal As New Dictionary(Of String, String)
20:
30:
40:
50:
60:
70:
80:
90:
100:
    Dim lngCount As Long = 0
    Dim i As Long = 0
    Dim lngStartPos As Integer = 0
    Dim lngEndPos As Integer = 0
    Dim strResult As String = ""
    Dim strLocalFile As String = ""
    Dim strOriginalUrl As String = ""
    Dim strResultLocal As String = ""
    Dim lngQuotePos As Integer = 0
    Dim strResultEndQuote As String = ""
    ' All searching runs on a lower-cased copy, so both the keys and the built paths come out
    ' lower-case and tag matching ignores case.
    Dim strImageTag As String = LCase(strBody)
    Dim strNewFilePath As String = ""
110:
120:
130:
    On Error GoTo Err_Handler
    ' The number of "<img" occurrences fixes how many times the loop below searches.
    lngCount = StringCountOccurrences(strImageTag, "<img")
140:
    lngStartPos = 1
150:
    ' From here errors are skipped, so a malformed tag leaves that entry out instead of stopping
    ' the scan.
    On Error Resume Next
160:
    If lngCount > 0 Then
170:
      For i = 1 To lngCount
180:
        lngStartPos = InStr(lngStartPos, strImageTag, "<img")
190:
        ' Double-quoted src is tried first; only if none is found after this tag is a
        ' single-quoted one looked for, and the matching closing quote is remembered.
        lngQuotePos = InStr(lngStartPos, strImageTag, "src=""")
200:
        strResultEndQuote = """"
210:
        If lngQuotePos = 0 Then
220:
          lngQuotePos = InStr(lngStartPos, strImageTag, "src='")
230:
          strResultEndQuote = "'"
240:
        End If
250:
        If lngQuotePos > 0 Then
260:
          lngEndPos = InStr(lngQuotePos, strImageTag, strResultEndQuote)
270:
          If lngEndPos > 0 Then
280:
            ' The first quote found from the src position is the opening one; the next match of
            ' the same quote closes the value.
            Dim lngEndPos2 As Integer = InStr(lngEndPos + 1, strImageTag, strResultEndQuote)
290:
            If lngEndPos2 > 0 Then
300:
              strLocalFile = Mid(strImageTag, lngEndPos + 1, lngEndPos2 - lngEndPos - 1)
310:
              ' The key runs from "<img" up to, but not including, the closing quote.
              strResultLocal = Mid(strImageTag, lngStartPos, lngEndPos2 - lngStartPos)
320:
              If Not retVal Is Nothing Then
330:
                strNewFilePath = Replace(strLocalFile, "/", "\")
340:
                strNewFilePath = fncClearEndSlash(strParentFolder) & "\" & strNewFilePath
350:
                ' Repeated identical tags keep only the first mapping, so Add never throws on a
                ' duplicate key.
                If Not retVal.ContainsKey(strResultLocal) Then
360:
                  retVal.Add(strResultLocal, strNewFilePath)
370:
                End If
380:
              End If
390:
            End If
400:
          End If
410:
        End If
420:
        ' Moving one past the current "<img" makes the next InStr find the following tag.
        lngStartPos += 1
430:
      Next i
440:
      Return retVal
450:
    End If
460:
    Return Nothing

    Exit Function
Err_Handler:
470:
    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "FileModule.GetAllImagesUrlsFromHTML")
  End Function


  ''' <summary>
  ''' Strips the folder and the last extension: "C:\a\b.c.pdf" gives "b.c". If the path ends in a
  ''' separator, the empty file name falls back to the full input.
  ''' </summary>
  Public Function GetFileNameWithoutExtension(strFileName As String) As String
10:
    On Error GoTo Err_Handler
20:
    'Get Name without extension
30:
    Dim ReturnValue As String = ""
    Dim i As Integer = 0
40:
    ReturnValue = fncGetFileName(strFileName)
50:
    If ReturnValue = "" Then ReturnValue = strFileName
60:
    i = InStrRev(ReturnValue, ".")
70:
    If i > 0 Then
80:
      ReturnValue = Left(ReturnValue, i - 1)
90:
    End If
100:
    Return ReturnValue

    Exit Function
Err_Handler:
120:
    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "FileModule.GetFileNameWithoutExtension")
  End Function

  ''' <summary>
  ''' Cuts at the last dot anywhere in the string and keeps the folder, so "C:\out\a.pdf" gives
  ''' "C:\out\a"; a string without a dot is returned unchanged.
  ''' </summary>
  Public Function GetFilePathWithoutExtensionGeneric(strFileName As String) As String
    On Error GoTo Err_Handler
10:
20:
    'Get Name without extension
50:
    Dim ReturnValue As String = strFileName
60:
    Dim i As Integer = InStrRev(ReturnValue, ".")
    If i > 0 Then
70:
      ReturnValue = Left(ReturnValue, i - 1)
    End If
90:
    Return ReturnValue

    Exit Function
Err_Handler:
45:
    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "FileModule.GetFilePathWithoutExtensionGeneric")
  End Function

  ''' <summary>
  ''' Paths longer than 240 characters keep their folder and extension while the base name is
  ''' shortened to fit. Shorter paths come back unchanged. The folder itself is not shortened here.
  ''' </summary>
  Public Function GetTruncatedFullFilePath(strRawFileName As String) As String
10:
    On Error GoTo Err_Handler
20:
    Dim strFileExtension As String = ""
30:
    Dim strDot As String = ""
40:
    Dim strFileName As String = ""
50:
    Dim strFileName2 As String = ""
60:
    Dim strFolderPath As String = ""
70:
    Dim strTruncatedFilePath As String = ""
80:
    Dim strTruncatedFileName As String = ""
90:
    Dim lngFullPathLength As Integer = 0
100:
    Dim lngFileNameLength As Integer = 0
110:
    Dim lngFolderPathLength As Integer = 0
120:
    lngFullPathLength = Len(strRawFileName)
130:
    If lngFullPathLength > 240 Then
140:
      strFileName = fncGetFileName(strRawFileName)
150:
      strFileExtension = LCase(GetExtensionNameWithoutDotFromFileName(strFileName))
160:
      ' A ".pdf.tmp" name is treated as having the seven-character extension "pdf.tmp", so the
      ' length budget reserves room for both parts.
      If strFileExtension = "tmp" Then
170:
        Dim strCheckPdfTemp As String = ""
180:
        strCheckPdfTemp = Right(strFileName, Len(".pdf.tmp"))
190:
        If strCheckPdfTemp = ".pdf.tmp" Then
200:
          strFileExtension = "pdf.tmp"
210:
        End If
220:
      End If
230:
      strFileName2 = GetFileNameWithoutExtension(strFileName)
240:
      strFolderPath = fncGetFolderPath(strRawFileName)
250:
      lngFolderPathLength = Len(fncClearEndSlash(strFolderPath) & "\")
260:
      ' Budget for the base name is 240 minus folder-with-slash minus dot minus extension. A
      ' folder part of 200 characters with "pdf" leaves 36, giving 200 + 36 + 1 + 3 = 240.
      lngFileNameLength = (240 - lngFolderPathLength) - Len(strFileExtension) - 1
270:
      If lngFileNameLength > 0 Then
280:
        If Len(strFileName2) > lngFileNameLength Then
290:
          strTruncatedFileName = Left(strFileName2, lngFileNameLength)
300:
        Else
310:
          strTruncatedFileName = strFileName2
320:
        End If
330:
      Else
340:
        ' When the folder alone leaves no room, the name is cut to 5 characters and the result may
        ' still be longer than 240.
        strTruncatedFileName = Left(strFileName2, 5)
350:
      End If
360:
      If strFileExtension <> "" Then
370:
        strDot = "." & strFileExtension
380:
      End If
390:
      strTruncatedFilePath = fncClearEndSlash(strFolderPath) & "\" & strTruncatedFileName & strDot
400:
    Else
410:
      strTruncatedFilePath = strRawFileName
420:
    End If
430:
    Return strTruncatedFilePath

    Exit Function
Err_Handler:
450:
    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "FileModule.GetTruncatedFullFilePath")
  End Function

  ''' <summary>
  ''' Shortens only the last folder segment, so the path fits in 248 minus intMinusLength
  ''' characters; the parent folders are kept intact. intMinusLength reserves room for text the
  ''' caller will append, such as a file name.
  ''' </summary>
  Public Function GetTruncatedFullFolderPath(strRawFolderPath As String, Optional intMinusLength As Integer = 0) As String
10:
    On Error GoTo Err_Handler
20:
    Dim strFolderName As String = ""
30:
    Dim strParentFolder As String = ""
40:
    Dim strTruncatedFolderPath As String = ""
50:
    Dim strTruncatedFolderName As String = ""
60:
    Dim lngFullPathLength As Integer = 0
70:
    Dim lngFolderNameLength As Integer = 0
80:
    Dim lngParentFolderLength As Integer = 0
90:
    Dim blnHasEndSlash As Boolean = False
100:
    'intMinusLength gives the required additional space if required to extend output folder path. like adding extension length or appendFileNAme length to truncated file name
110:
    Dim lngMaxAllowedLength As Integer = 248 - intMinusLength
120:
    lngFullPathLength = Len(strRawFolderPath)
130:
    If lngFullPathLength > lngMaxAllowedLength Then
140:
      strFolderName = GetFolderNameFromPath(strRawFolderPath)
150:
      ' The trailing slash is trimmed before taking the parent, so both "C:\p\long" and
      ' "C:\p\long\" yield "C:\p\".
      strParentFolder = fncGetFolderPath(fncClearEndSlash(strRawFolderPath))
160:
      lngParentFolderLength = Len(fncClearEndSlash(strParentFolder) & "\")
170:
      ' One character is set aside for a trailing slash. A raw path with a slash, parent part of
      ' 200 and intMinusLength 0 gives 47, and with the slash re-added the result is 248
      ' characters.
      lngFolderNameLength = lngMaxAllowedLength - lngParentFolderLength - If(Right(strRawFolderPath, 1) = "\", 1, 0)
180:
      If lngFolderNameLength > 0 Then
190:
        If Len(strFolderName) > lngFolderNameLength Then
200:
          strTruncatedFolderName = Left(strFolderName, lngFolderNameLength)
210:
        Else
220:
          strTruncatedFolderName = strFolderName
230:
        End If
240:
      Else
250:
        ' With no room left, the segment is cut to 5 characters and the result may still exceed
        ' the limit.
        strTruncatedFolderName = Left(strFolderName, 5)
260:
      End If
270:
      If Right(strRawFolderPath, 1) = "\" Then
280:
        blnHasEndSlash = True
290:
      End If
300:
      If blnHasEndSlash = False Then
310:
        strTruncatedFolderPath = fncClearEndSlash(strParentFolder) & "\" & strTruncatedFolderName
320:
      Else
330:
        ' GetFolderNameFromPath returned the segment with its trailing slash, and a cut may keep
        ' or drop it; trimming and re-adding one slash gives exactly one either way.
        strTruncatedFolderPath = fncClearEndSlash(strParentFolder) & "\" & fncClearEndSlash(strTruncatedFolderName) & "\"
340:
      End If
350:
    Else
360:
      strTruncatedFolderPath = strRawFolderPath
370:
    End If
380:
    Return strTruncatedFolderPath

    Exit Function
Err_Handler:
400:
    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "FileModule.GetTruncatedFullFolderPath")
  End Function

  ''' <summary>
  ''' Polls once a second, for at most 20 checks (about 20 seconds), until the file appears. The
  ''' result is the file's existence after the wait.
  ''' </summary>
  Public Function SafeWaitForFileExists(ByVal FileName As String) As Boolean

    Dim loopCount As Integer = 0
    While My.Computer.FileSystem.FileExists(FileName) = False AndAlso loopCount < 20
      System.Threading.Thread.Sleep(1000)
      loopCount += 1
    End While

    Return My.Computer.FileSystem.FileExists(FileName)

  End Function

  ''' <summary>
  ''' Tries to delete up to five times, sleeping one second after each of the first four failures.
  ''' The result is whether the file still exists, so True means it was not removed.
  ''' </summary>
  Public Function SafeFileDelete(ByVal FileName As String) As Boolean
10:
    If My.Computer.FileSystem.FileExists(FileName) = True Then
20:
      For i As Integer = 1 To 5
30:
        Try
40:
          My.Computer.FileSystem.DeleteFile(FileName)
50:
          'File successfully deleted, leave the loop
          Exit For
        Catch ex As Exception
70:
          If i = 5 Then
80:
90:
          Else
100:
            System.Threading.Thread.Sleep(1000)
110:
          End If
120:
        End Try
130:
      Next
140:
    End If
150:
    Return My.Computer.FileSystem.FileExists(FileName)
  End Function

  ''' <summary>
  ''' Copies with overwrite, retrying up to five times one second apart; identical source and
  ''' destination strings skip copying. The result is whether the destination exists afterwards,
  ''' which is also True if it already existed.
  ''' </summary>
  Public Function SafeFileCopy(ByVal SourceFileName As String, ByVal destinationFileName As String) As Boolean
    If SourceFileName <> destinationFileName Then
10:
      If My.Computer.FileSystem.FileExists(SourceFileName) Then
20:
        For i As Integer = 1 To 5
30:
          Try
            My.Computer.FileSystem.CopyFile(SourceFileName, destinationFileName, True)
40:
            'File successfully copied, leave the loop
50:
            Exit For
          Catch ex As Exception
70:
            If i = 5 Then
80:
90:
            Else
100:
              System.Threading.Thread.Sleep(1000)
110:
            End If
120:
          End Try
130:
        Next
140:
      End If
    End If
150:
    Return My.Computer.FileSystem.FileExists(destinationFileName)
  End Function

  ''' <summary>
  ''' Renames with up to five attempts one second apart. RenameFile takes a bare new name, not a
  ''' path, so strFinalPDFName must be a file name only. The result is whether the old path still
  ''' exists, so True means the rename did not happen.
  ''' </summary>
  Public Function SafeFileRename(ByVal FileName As String, ByVal strFinalPDFName As String) As Boolean
    If FileName <> strFinalPDFName Then
10:
      If My.Computer.FileSystem.FileExists(FileName) Then
20:
        For i As Integer = 1 To 5
30:
          Try
            My.Computer.FileSystem.RenameFile(FileName, strFinalPDFName)
50:
            'File successfully renamed, leave the loop
            Exit For
          Catch ex As Exception
70:
            If i = 5 Then
80:
90:
            Else
100:
              System.Threading.Thread.Sleep(1000)
110:
            End If
120:
          End Try
130:
        Next
140:
      End If
    End If
150:
    Return My.Computer.FileSystem.FileExists(FileName)
  End Function

  ''' <summary>
  ''' For KeyPress handling, it lets through digits 0 to 9 (codes 48 to 57) and backspace (8). Any
  ''' other key is replaced with Chr(0); because KeyChar is ByRef, the caller's value changes.
  ''' </summary>
  Public Sub AllowOnlyNumericInTextBox(ByRef KeyChar As Char)
    On Error Resume Next
10:
    Dim intAscii As Long = Asc(KeyChar)
20:
    If (intAscii < 48 Or intAscii > 57) And intAscii <> 8 Then
30:
      KeyChar = Chr(0)
40:
    End If
50:
    Err.Clear()
  End Sub


  ''' <summary>
  ''' Same filter, also letting "-" (code 45) through anywhere in the text, not only as a leading
  ''' sign.
  ''' </summary>
  Public Sub AllowOnlyNumericAndMinusInTextBox(ByRef KeyChar As Char)
10:
    On Error Resume Next
20:
    Dim intAscii As Long = Asc(KeyChar)
30:
    If (intAscii < 48 Or intAscii > 57) And intAscii <> 8 And intAscii <> 45 Then
40:
      KeyChar = Chr(0)
50:
    End If
60:
    Err.Clear()
  End Sub

  ''' <summary>
  ''' Same result as GetFilePathWithoutExtensionGeneric; the position is held as Long and converted
  ''' for Left.
  ''' </summary>
  Public Function GetFilePathWithoutExtension2(strFileName As String) As String
    On Error GoTo Err_Handler
10:
20:
    'Get Name without extension
50:
    Dim ReturnValue As String = strFileName
60:
    Dim i As Long = InStrRev(ReturnValue, ".")
    If i > 0 Then
70:
      ReturnValue = Left(ReturnValue, CInt(i - 1))
    End If
90:
    Return ReturnValue

    Exit Function
Err_Handler:
45:
    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "FileModule.GetFilePathWithoutExtension")
  End Function

  ''' <summary>
  ''' Divides by 1024 until the value is below 1024 or the unit reaches TB, then formats with up to
  ''' two decimals. 1536 gives "1.5 KB", and 1023 gives "1023 B". The decimal separator follows the
  ''' current culture.
  ''' </summary>
  Public Function GetSizeReadable(intSize As Long) As String
10:
    On Error GoTo Err_Handler
20:
    Dim Measures() As String = {"B", "KB", "MB", "GB", "TB"}
30:
    Dim order As Integer = 0
40:
    Dim ReturnValue As String = ""
    Dim dblSize As Double = intSize
50:
    While dblSize >= 1024 AndAlso order < Measures.Length - 1
60:
      order += 1
70:
      dblSize = dblSize / 1024
80:
    End While
90:
    ReturnValue = String.Format("{0:0.##} {1}", dblSize, Measures(order))
100:
    Return ReturnValue

    Exit Function
Err_Handler:
120:
    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "FileModule.GetSizeReadable")
  End Function

  ''' <summary>
  ''' Performs the same host-name lookup as IPAddress, and an empty address list leads to the
  ''' handler in the same way.
  ''' </summary>
  Public Function GetIPAddress() As String
10:
    On Error GoTo Err_Handler
20:
30:
    Dim strHostName As String = ""
    Dim strIPAddress As String = ""
40:
    strHostName = System.Net.Dns.GetHostName()
50:
    strIPAddress = System.Net.Dns.GetHostByName(strHostName).AddressList(0).ToString
60:
    Return strIPAddress

    Exit Function
Err_Handler:
80:
    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "FileModule.GetIPAddress")
  End Function

  ''' <summary>
  ''' Opens the file for read/write with no sharing allowed. Any failure, such as a lock held by
  ''' another process or denied access, counts as in use. A missing file returns False. The stream
  ''' is closed at once by Using.
  ''' </summary>
  Public Function IsFileInUse(ByVal sFile As String) As Boolean
    Try
      If My.Computer.FileSystem.FileExists(sFile) Then
        Using fs As New FileStream(sFile, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
        End Using
      End If
    Catch
      Return True
    End Try
    Return False
  End Function

  ''' <summary>
  ''' Bundles a text, a maximum, a flag choosing the inner or outer bar, and an output folder; the
  ''' constructor fills all four, and the flag and folder are optional.
  ''' </summary>
  Public Structure ControlWithText
    Public Text As String
    Public Maximum As Integer
    Public InnerProgressBar As Boolean
    Public OutputFolder As String
    ''' <summary>Which bar a report is for, as the value of InnerProgressBar (False 0, True -1).</summary>
    Public Enum eStatusBar
      outer = 0
      inner = -1
      Entering = inner
    End Enum
    Public Sub New(text As String, max As Integer, Optional InnerBar As Boolean = False, Optional DestinationFolder As String = "")
      Me.Text = text
      Me.Maximum = max
      Me.InnerProgressBar = InnerBar
      Me.OutputFolder = DestinationFolder
    End Sub
  End Structure

  ''' <summary>
  ''' FormD splits accented letters into a base letter plus combining marks, and dropping the
  ''' non-spacing marks leaves the base: "café" gives "cafe". The output stays decomposed rather
  ''' than recomposed. Any error, such as a Nothing input, returns the input unchanged without
  ''' logging.
  ''' </summary>
  Public Function RemoveDiacritics(s As String) As String
10:
    On Error GoTo Err_Handler
20:
    Dim normalizedString As String = s.Normalize(NormalizationForm.FormD)
30:
    Dim stringBuilder As StringBuilder = New StringBuilder()
40:
    For i As Integer = 0 To normalizedString.Length - 1
50:
      Dim c As Char = normalizedString(i)
60:
      If CharUnicodeInfo.GetUnicodeCategory(c) <> UnicodeCategory.NonSpacingMark Then
        stringBuilder.Append(c)
      End If
70:
    Next
80:
    Return stringBuilder.ToString()

    Exit Function
Err_Handler:
100:
    Err.Clear()
110:
    Return s
  End Function

  ''' <summary>
  ''' Decides the output path when a file already exists, following the monitored folder's
  ''' intOverwritePdfOutput setting. A value of 0 deletes the old file and reuses the path. A value
  ''' of 1 renames the old file to a backup and reuses the path. A value of 2 returns a numbered new
  ''' path, and any other value leaves the path unchanged.
  ''' </summary>
  Public Function GetFileNamePathAfterOverwritePolicy(strSavedFilePath As String, objMonitoredFolder As cMonitoredFolder) As String
10:
    On Error GoTo Err_Handler
20:
    Dim ReturnValue As String = strSavedFilePath
30:
    If My.Computer.FileSystem.FileExists(ReturnValue) Then
40:
      Select Case objMonitoredFolder.intOverwritePdfOutput
        Case 0 'delete existing file
50:
          On Error Resume Next
60:
          ' A failed delete is ignored, so the returned path may still name an existing file.
          My.Computer.FileSystem.DeleteFile(ReturnValue)
70:
          Err.Clear()
80:
        Case 1 'Rename existing file
90:
          Dim strNewName As String = ""
100:
          ' The backup name always ends in ".pdf": for "C:\out\inv.pdf" it is "inv_BAK.pdf", or
          ' "inv_BAK001.pdf" if that already exists.
          Dim strFileName As String = String.Format("{0}_{1}.{2}", System.IO.Path.GetFileNameWithoutExtension(ReturnValue), "BAK", "pdf")
110:
          strNewName = fncClearEndSlash(fncGetFolderPath(ReturnValue)) + "\" + strFileName
120:
          strNewName = GetFileNamePathWithoutOverwriting(strNewName)
130:
          strFileName = fncGetFileName(strNewName)
140:
          On Error Resume Next
150:
          ' Only the bare name is passed because RenameFile requires a name without a folder.
          My.Computer.FileSystem.RenameFile(ReturnValue, strFileName)
160:
          If Err.Number <> 0 Then
170:
            Err.Clear()
180:
            ' If the old file cannot be renamed, a numbered free name is returned instead, so the
            ' existing file is not overwritten.
            ReturnValue = GetFileNamePathWithoutOverwriting(ReturnValue)
190:
          End If
200:
        Case 2 'create new file
210:
          ReturnValue = GetFileNamePathWithoutOverwriting(ReturnValue)
220:
      End Select
    End If
230:
    Return ReturnValue
240:
    Exit Function
Err_Handler:
250:
    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "FileModule.GetFileNamePathAfterOverwritePolicyAuto")

  End Function

  ''' <summary>
  ''' Applies the same three-way policy as the overload above, but takes the setting from
  ''' objGlobalSettings instead of a monitored folder.
  ''' </summary>
  Public Function GetFileNamePathAfterOverwritePolicy(strSavedFilePath As String) As String
10:
    On Error GoTo Err_Handler
20:
    Dim ReturnValue As String = strSavedFilePath
30:
    If My.Computer.FileSystem.FileExists(ReturnValue) Then
40:
      Select Case objGlobalSettings.intOverwritePdfOutput
        Case 0 'delete existing file
50:
          On Error Resume Next
60:
          My.Computer.FileSystem.DeleteFile(ReturnValue)
70:
          Err.Clear()
80:
        Case 1 'Rename existing file
90:
          Dim strNewName As String = ""
100:
          Dim strFileName As String = String.Format("{0}_{1}.{2}", System.IO.Path.GetFileNameWithoutExtension(ReturnValue), "BAK", "pdf")
110:
          strNewName = fncClearEndSlash(fncGetFolderPath(ReturnValue)) + "\" + strFileName
120:
          strNewName = GetFileNamePathWithoutOverwriting(strNewName)
130:
          strFileName = fncGetFileName(strNewName)
140:
          On Error Resume Next
150:
          My.Computer.FileSystem.RenameFile(ReturnValue, strFileName)
160:
          If Err.Number <> 0 Then
170:
            Err.Clear()
180:
            ReturnValue = GetFileNamePathWithoutOverwriting(ReturnValue)
190:
          End If
200:
        Case 2 'create new file
210:
          ReturnValue = GetFileNamePathWithoutOverwriting(ReturnValue)
220:
      End Select
    End If
230:
    Return ReturnValue
240:
    Exit Function
Err_Handler:
250:
    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "FileModule.GetFileNamePathAfterOverwritePolicy")

  End Function

  ''' <summary>
  ''' Returns the path unchanged if no file exists there. Otherwise it tries numbered names: "a.pdf"
  ''' becomes "a001.pdf", then "a002.pdf", and so on. There is no upper bound on the counter.
  ''' </summary>
  Public Function GetFileNamePathWithoutOverwriting(strSavedFilePath As String) As String
10:
    On Error GoTo Err_Handler
20:
    Dim ReturnValue As String = strSavedFilePath
30:
    Dim strExt As String = GetExtensionNameWithoutDotFromFileName(strSavedFilePath)
40:
    ' The extension comes back lower-cased, so "A.PDF" leads to "A001.pdf".
    If strExt <> "" Then strExt = "." + strExt
50:
    Dim lngIndex As Integer = 0
60:
    Dim strFilename As String = ""
70:
    Dim strFolder As String = ""
80:
    Dim strIndex As String = ""
90:
    strFolder = fncGetFolderPath(strSavedFilePath)
100:
    strFilename = GetFileNameWithoutExtension(strSavedFilePath)
110:
    While My.Computer.FileSystem.FileExists(ReturnValue)
120:
      lngIndex += 1
130:
      strIndex = CStr(lngIndex)
140:
      ' Indexes are zero-padded to three digits; from 1000 on they are used as is, for example
      ' "a1000.pdf".
      If Len(strIndex) = 1 Then
150:
        strIndex = "00" + strIndex
160:
      ElseIf Len(strIndex) = 2 Then
170:
        strIndex = "0" + strIndex
180:
      End If
190:
      ReturnValue = fncClearEndSlash(strFolder) + "\" + strFilename + strIndex + strExt
200:
    End While
210:
    Return ReturnValue

    Exit Function
Err_Handler:
230:
    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "FileModule.GetFileNamePathWithoutOverwriting")
  End Function


End Module
