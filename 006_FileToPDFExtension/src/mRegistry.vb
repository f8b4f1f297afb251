' Helpers for reading registry values and classifying file paths by name. IsOutlook64Bit tries a
' fixed list of Office Outlook keys under HKEY_LOCAL_MACHINE through ReadFromRegistry and reads
' the first non-empty Bitness value it finds. ReadSettingFromRegistry builds a per-user key from
' APP_CODE and an optional section, and substitutes a default when the read comes back empty. The
' file-name helpers build on one another: GetFileNameWithoutExtension uses fncGetFileName, and the
' IsXxx checks use GetExtensionNameWithoutDotFromFileName with a lower-cased comparison.
Imports Microsoft.Win32

Public Module mRegistry
    Private Const APP_CODE As String = "FPW"

    Public Function IsOutlook64Bit() As Boolean
        ' Any error jumps to the handler with the result still False, as set on the next line, so
        ' a failed probe reads as "not 64-bit".
        On Error GoTo ErrorHandler
Restart:
        IsOutlook64Bit = False
        Dim strOutlookVersion As String = ""
        Dim strErr As String = ""

        ' Native keys are tried from 14.0 up to 17.0, then Wow6432Node keys from 17.0 down to
        ' 14.0; the first non-empty trimmed value wins and later keys are skipped.
        strOutlookVersion = Trim(ReadFromRegistry(RegistryHive.LocalMachine, "SOFTWARE\Microsoft\Office\14.0\Outlook", "Bitness", strErr))
        If strOutlookVersion = "" Then
            ' ReadFromRegistry fills ErrInfo only while it is still empty, so it is reset before
            ' each probe.
            strErr = ""
            strOutlookVersion = Trim(ReadFromRegistry(RegistryHive.LocalMachine, "SOFTWARE\Microsoft\Office\15.0\Outlook", "Bitness", strErr))
        End If

        If strOutlookVersion = "" Then
            strErr = ""
            strOutlookVersion = Trim(ReadFromRegistry(RegistryHive.LocalMachine, "SOFTWARE\Microsoft\Office\16.0\Outlook", "Bitness", strErr))
        End If

        If strOutlookVersion = "" Then
            strErr = ""
            strOutlookVersion = Trim(ReadFromRegistry(RegistryHive.LocalMachine, "SOFTWARE\Microsoft\Office\17.0\Outlook", "Bitness", strErr))
        End If

        If strOutlookVersion = "" Then
            strErr = ""
            strOutlookVersion = Trim(ReadFromRegistry(RegistryHive.LocalMachine, "SOFTWARE\Wow6432Node\Microsoft\Office\17.0\Outlook", "Bitness", strErr))
        End If

        If strOutlookVersion = "" Then
            strErr = ""
            strOutlookVersion = Trim(ReadFromRegistry(RegistryHive.LocalMachine, "SOFTWARE\Wow6432Node\Microsoft\Office\16.0\Outlook", "Bitness", strErr))
        End If

        If strOutlookVersion = "" Then
            strErr = ""
            strOutlookVersion = Trim(ReadFromRegistry(RegistryHive.LocalMachine, "SOFTWARE\Wow6432Node\Microsoft\Office\15.0\Outlook", "Bitness", strErr))
        End If

        If strOutlookVersion = "" Then
            strErr = ""
            strOutlookVersion = Trim(ReadFromRegistry(RegistryHive.LocalMachine, "SOFTWARE\Wow6432Node\Microsoft\Office\14.0\Outlook", "Bitness", strErr))
        End If

        ' Only an empty result or exactly "x86" gives False; any other value, for example "x64",
        ' gives True.
        If (strOutlookVersion = "") Or (strOutlookVersion = "x86") Then
            IsOutlook64Bit = False
        Else
            IsOutlook64Bit = True
        End If

Exit Function
ErrorHandler:
    Err.Clear()
    Exit Function
End Function
    ''' <summary>
    ''' Settings live under HKEY_CURRENT_USER at Software\...\APP_CODE, or one level deeper when
    ''' strSection is given, e.g. section "UI" gives ...\FPW\UI.
    ''' </summary>
    Public Function ReadSettingFromRegistry(ByVal strSection As String, ByVal strFieldName As String, Optional ByVal byDefaultVal As String = "") As String
        Dim strConfigData As String = Nothing
        Dim strKeyPath As String = Nothing

        If strSection = "" Then
            strKeyPath = "Software\LorsaRix\" & APP_CODE
        Else
            strKeyPath = "Software\LorsaRix\" & APP_CODE & "\" & strSection
        End If

        On Error Resume Next
        ' The error text is passed as a literal, so any message ReadFromRegistry writes is
        ' dropped.
        strConfigData = ReadFromRegistry(Microsoft.Win32.RegistryHive.CurrentUser, strKeyPath, strFieldName, "")
        ' A missing key, a missing value and a stored empty string all look the same here and all
        ' yield byDefaultVal.
        If strConfigData = "" Then
            strConfigData = byDefaultVal
        End If

        ReadSettingFromRegistry = strConfigData
    End Function
    ''' <summary>
    ''' Returns the value as a string, or "" when the key or value is missing. On an exception it
    ''' sets ErrInfo, but only if ErrInfo is empty and nothing has been read yet.
    ''' </summary>
    Public Function ReadFromRegistry(ByVal Hive As RegistryHive, ByVal Key As String,
                                    ByVal ValueName As String, ByRef ErrInfo As String) As String
        On Error GoTo ErrorHandler
        Dim BaseKey As RegistryKey = Nothing
        Dim OpenKey As RegistryKey = Nothing
        Dim strVal As String = ""

        ' A hive not listed here leaves BaseKey as Nothing, so the OpenSubKey call below raises
        ' and control goes to the handler.
        Select Case Hive
            Case Microsoft.Win32.RegistryHive.ClassesRoot
                BaseKey = Microsoft.Win32.Registry.ClassesRoot
            Case Microsoft.Win32.RegistryHive.CurrentConfig
                BaseKey = Microsoft.Win32.Registry.CurrentConfig
            Case Microsoft.Win32.RegistryHive.CurrentUser
                BaseKey = Microsoft.Win32.Registry.CurrentUser
            Case Microsoft.Win32.RegistryHive.LocalMachine
                BaseKey = Microsoft.Win32.Registry.LocalMachine
            Case Microsoft.Win32.RegistryHive.PerformanceData
                BaseKey = Microsoft.Win32.Registry.PerformanceData
            Case Microsoft.Win32.RegistryHive.Users
                BaseKey = Microsoft.Win32.Registry.Users
        End Select

        ' OpenSubKey opens read-only and returns Nothing when the key does not exist, which is
        ' handled below without raising.
        OpenKey = BaseKey.OpenSubKey(Key)
        If Not OpenKey Is Nothing Then
            ' A missing value gives Nothing, which CStr turns into "". A numeric value such as
            ' DWORD 1 becomes "1". A value that cannot be converted raises, and control goes to
            ' the handler.
            strVal = CStr(OpenKey.GetValue(ValueName))
            ' Closed, so that a later read sees what another program wrote meanwhile (Mono keeps an
            ' open key's values as first read).
            OpenKey.Close()
        End If

        ReadFromRegistry = strVal

Exit Function

ErrorHandler:
        ' Keeps any message the caller already put in ErrInfo, and leaves ErrInfo alone if a value
        ' was read before the failure.
        If ErrInfo = "" And strVal = "" Then
            ErrInfo = "No value found for requested registry key"
        End If
        Err.Clear()
    End Function
    ''' <summary>
    ''' Unlike the readers above, this has no error handler, so an exception from OpenSubKey reaches
    ''' the caller.
    ''' </summary>
    Public Function KeyExists(ByVal Hive As RegistryHive, ByVal Key As String) As Boolean


        'Functions         : KeyExists

        'Inputs            : Hive - The Base Branch to search from
        '                    Key - The Key to search.

        'Outputs           : True/False

        'Assumptions       : Err object is not checked.

        Dim Registry As RegistryKey = Nothing
        ' The local variable Registry shadows the Microsoft.Win32.Registry class, which is why the
        ' cases use the fully qualified name.
        Dim BaseKey As RegistryKey = Nothing

        Select Case Hive
            Case Microsoft.Win32.RegistryHive.ClassesRoot
                Registry = Microsoft.Win32.Registry.ClassesRoot
            Case Microsoft.Win32.RegistryHive.CurrentConfig
                Registry = Microsoft.Win32.Registry.CurrentConfig
            Case Microsoft.Win32.RegistryHive.CurrentUser
                Registry = Microsoft.Win32.Registry.CurrentUser
            Case Microsoft.Win32.RegistryHive.LocalMachine
                Registry = Microsoft.Win32.Registry.LocalMachine
            Case Microsoft.Win32.RegistryHive.PerformanceData
                Registry = Microsoft.Win32.Registry.PerformanceData
            Case Microsoft.Win32.RegistryHive.Users
                Registry = Microsoft.Win32.Registry.Users
        End Select

        ' OpenSubKey returns Nothing for a missing key, and that is the only test for existence.
        BaseKey = Registry.OpenSubKey(Key)

        If Not BaseKey Is Nothing Then
            KeyExists = True
        Else
            KeyExists = False
        End If
    End Function

    ''' <summary>
    ''' Returns the text after the last "\" or "/". For "C:\a\b.txt" it returns "b.txt". A path with
    ''' no separator, or one ending in a separator, returns "".
    ''' </summary>
    Public Function fncGetFileName(ByVal strFullPath As String) As String
        On Error GoTo ErrorHandler
Start_Function:
        Dim strToReturn As String = ""
        ' Scans from the end, so the last separator wins. An empty or Nothing path has length 0,
        ' skips the loop and returns "".
        For i As Integer = Len(strFullPath) To 1 Step -1
            If Mid(strFullPath, i, 1) = "\" Or Mid(strFullPath, i, 1) = "/" Then
                strToReturn = Mid(strFullPath, i + 1)
                Exit For
            End If
        Next

End_Function:
        fncGetFileName = strToReturn
Exit Function

ErrorHandler:
        Err.Clear()
        Exit Function
    End Function

    Public Function GetFileNameWithoutExtension(ByVal strFileName As String) As String
        On Error GoTo ErrorHandler
Start_Function:
        Dim intPos As Long
        Dim sToReturn As String = fncGetFileName(strFileName)
        ' A bare name such as "b.txt" has no separator, so the whole input is used instead.
        If sToReturn = "" Then
            sToReturn = strFileName
        End If

        ' Only the text after the last dot is removed: "archive.tar.gz" gives "archive.tar", and
        ' ".hidden" gives "".
        intPos = InStrRev(sToReturn, ".")
        If intPos > 0 Then
            sToReturn = Left(sToReturn, intPos - 1)
        End If
End_Function:
        GetFileNameWithoutExtension = sToReturn
        Exit Function
ErrorHandler:
        Err.Clear()
        Exit Function
    End Function

    Public Function GetExtensionNameWithoutDotFromFileName(ByVal strFileName As String) As String
        On Error GoTo ErrorHandler
Start_Function:
        Dim sToReturn As String = ""
Load_from_file_name:
        Dim intPos As Long
        ' The last dot anywhere in the string is used. "report.PDF" gives "PDF", and a name with
        ' no dot gives "".
        intPos = InStrRev(strFileName, ".")
        If intPos > 0 Then
            ' Takes the characters after the dot, e.g. length 10 with a dot at 7 keeps the last 3
            ' characters.
            sToReturn = Right(strFileName, Len(strFileName) - intPos)
        End If
End_Function:
        GetExtensionNameWithoutDotFromFileName = sToReturn
        Exit Function
ErrorHandler:
        Err.Clear()
        Exit Function
    End Function

    Public Function IsPDFFile(ByVal strFilePath As String) As Boolean
        On Error GoTo ErrorHandler
Start_Function:
        IsPDFFile = False
        Dim strExtension As String = ""
        Dim bReturn As Boolean = False
        ' Lower-casing makes the test case-insensitive, so "A.PDF" counts as a PDF.
        strExtension = LCase(GetExtensionNameWithoutDotFromFileName(strFilePath))
        If strExtension = "pdf" Then
            bReturn = True
        End If
End_Function:
        IsPDFFile = bReturn
        Exit Function
ErrorHandler:
        Err.Clear()
        Exit Function
    End Function

    Public Function IsZIPFile(ByVal strFilePath As String) As Boolean
        On Error GoTo ErrorHandler
Start_Function:
        IsZIPFile = False
        Dim strExtension As String = ""
        Dim bReturn As Boolean = False
        ' Same case-insensitive test as IsPDFFile, but against "zip".
        strExtension = LCase(GetExtensionNameWithoutDotFromFileName(strFilePath))
        If strExtension = "zip" Then
            bReturn = True
        End If
End_Function:
        IsZIPFile = bReturn
        Exit Function
ErrorHandler:
        Err.Clear()
        Exit Function
    End Function

    Public Function IsSupportedFileFormat(ByVal strFilePath As String) As Boolean
        On Error GoTo ErrorHandler
Start_Function:
        IsSupportedFileFormat = False
        Dim strExtension As String = ""
        Dim bReturn As Boolean = False
        ' An existing directory counts as supported whatever its name, and the extension check is
        ' skipped.
        If My.Computer.FileSystem.DirectoryExists(strFilePath) Then
            bReturn = True
            GoTo End_Function
        End If

Load_from_file_name:
        strExtension = LCase(GetExtensionNameWithoutDotFromFileName(strFilePath))
Check_if_extension_supported:
        ' The groups are listed separately only for readability; every group sets True, and only
        ' an extension outside all of them gives False, including the "" that comes back for a
        ' name without a dot.
        Select Case LCase(strExtension)
            Case "docx", "docm", "xml", "doc", "htm", "html", "mht", "mhtml",
            "dotx", "dotm", "dot", "rtf", "txt", "odt", "wpd", "wps", "pdf",
            "log", "vb", "cs", "c", "h", "config", "ini", "css"
                bReturn = True
            Case "xl", "xlsx", "xlsm", "xlsb", "xlam", "xltx", "xltm", "xls", "xlt", "xla",
                    "xlm", "xlw", "odc", "uxdc", "ods", "csv", "prn"
                bReturn = True
            Case "pptx", "ppt", "pptm", "ppsx", "pps", "ppsm", "potx", "pot", "potm", "odp"
                bReturn = True
            Case "bmp", "cut", "dds", "ico", "gif", "jpg", "jpeg", "lbm", "pcd", "pcx", "pic", "png", "psd", "sgi", "tga", "tif", "tiff",
                  "exr", "hdr", "iff", "jng", "ppm", "pgm", "pbm", "pfm", "ras", "wbmp", "xbm", "xpm", "mng", "koa"
                bReturn = True
            Case "raw", "nef", "nrw", "cr2", "crw", "pef", "arw", "srw", "sr2", "orf", "mrw", "mdc", "dcr", "kdc", "mos", "erf", "raf",
                 "3fr", "dng", "mef", "rw2", "x3f", "srf", "ari", "bay", "cri", "cap", "iiq", "eip", "dcs", "drf", "k25", "fff", "ptx",
                 "pxn", "r3d", "rwl", "rwz", "cs1", "cxi", "j6i"
                bReturn = True
            Case "j2k", "jp2", "jb2", "jbig2", "wmf"
                bReturn = True
            Case "zip", "eml", "msg"
                bReturn = True
            Case Else
                bReturn = False
        End Select
End_Function:
        IsSupportedFileFormat = bReturn
        Exit Function
ErrorHandler:
        Err.Clear()
        Exit Function
    End Function

    Public Function IsBannedFileExtension(ByVal strFile As String) As Boolean
        On Error GoTo ErrorHandler
Start_Function:
        IsBannedFileExtension = False
        Dim bReturn As Boolean = False
        ' The extension keeps its original case here; the LCase in the Select below makes the
        ' match case-insensitive.
        Dim strExtension As String = GetExtensionNameWithoutDotFromFileName(strFile)
Check_if_extension_supported:
        Select Case LCase(strExtension)
            Case "bas", "bat", "cer", "cmd", "com", "command", "cpl", "crt", "csh", "dll", "exe", "hex", "hlp", "hta", "inf", "ini", "ins", "isp",
                "js", "jse", "ksh", "lnk", "msi", "mst", "msp"
                bReturn = True
            Case "ocx", "pst", "reg", "tmp", "url", "vbs", "vsmacros", "vst", "vsw", "ws", "wsc", "wsf", "zlo"
                bReturn = True
            ' A file with no extension gets "" from the helper and is therefore not banned.
            Case Else
                bReturn = False
        End Select
End_Function:
        IsBannedFileExtension = bReturn
        Exit Function
ErrorHandler:
        Err.Clear()
        Exit Function
    End Function
End Module
