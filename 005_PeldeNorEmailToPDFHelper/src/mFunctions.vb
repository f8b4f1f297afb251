Imports Microsoft.Win32

''' <summary>
''' Settings in the registry, under HKEY_CURRENT_USER\Software\PeldeNor\(APP_CODE), and small
''' shared functions.
''' </summary>
Public Module mFunctions

    Private Function GetSettingsKeyPath(strSection As String) As String
        GetSettingsKeyPath = "Software\PeldeNor\" & APP_CODE
        If strSection <> "" Then GetSettingsKeyPath = GetSettingsKeyPath & "\" & strSection
    End Function

    ''' <summary>
    ''' An empty section reads the product's own key. A missing value, or one stored as "", gives
    ''' strDefault.
    ''' </summary>
    Public Function ReadSettingFromRegistry(strSection As String, strKey As String, Optional strDefault As String = "") As String
        On Error Resume Next
        Dim strValue As String = mRegistry.ReadFromRegistry(RegistryHive.CurrentUser, GetSettingsKeyPath(strSection), strKey, "")
        If strValue = "" Then strValue = strDefault
        Return strValue
    End Function

    ''' <summary>
    ''' Every value is stored as text, so ReadSettingFromRegistry gives back what was written; an
    ''' unset value (Nothing) is stored as "".
    ''' </summary>
    Public Sub WriteSettingToRegistry(strSection As String, strKey As String, objValue As Object)
        On Error GoTo ErrorHandler
        Using objKey As RegistryKey = Registry.CurrentUser.CreateSubKey(GetSettingsKeyPath(strSection))
            objKey.SetValue(strKey, CStr(objValue) & "")
        End Using
        Exit Sub
ErrorHandler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "mFunctions.WriteSettingToRegistry")
    End Sub

    Public Function fncAppVersion() As String
        Return GetType(mFunctions).Assembly.GetName().Version.ToString()
    End Function

    ''' <summary>
    ''' Int floors the result and Rnd stays below 1, so values run from Lowerbound up to Upperbound
    ''' - 1. GetRandom(1, 6) gives 1 to 5. The generator is reseeded from the timer on every call.
    ''' </summary>
    Public Function GetRandom(ByVal Lowerbound As Integer, ByVal Upperbound As Integer)
        ' Initialize the random-number generator.
        Randomize()
        GetRandom = Int(((Upperbound - Lowerbound) * Rnd()) + Lowerbound)
    End Function

    ''' <summary>
    ''' The text from the first strStart to the next strEnd after it, both included: "a (1) b (2)"
    ''' with "(" and ")" gives "(1)". "" when either is missing.
    ''' </summary>
    Public Function GetContentBetweenTwoPhrasesIncludingPhrases(strText As String, strStart As String, strEnd As String) As String
        Dim intStart As Integer = InStr(strText, strStart)
        If intStart = 0 Then Return ""
        Dim intEnd As Integer = InStr(intStart + Len(strStart), strText, strEnd)
        If intEnd = 0 Then Return ""
        Return Mid(strText, intStart, intEnd + Len(strEnd) - intStart)
    End Function

    ''' <summary>The text after the first strPhrase, or "" when there is none.</summary>
    Public Function GetContentAfterPhrase(strText As String, strPhrase As String) As String
        Dim intPos As Integer = InStr(strText, strPhrase)
        If intPos = 0 Then Return ""
        Return Mid(strText, intPos + Len(strPhrase))
    End Function

    ''' <summary>The text before the first strPhrase, or "" when there is none.</summary>
    Public Function GetContentBeforePhrase(strText As String, strPhrase As String) As String
        Dim intPos As Integer = InStr(strText, strPhrase)
        If intPos = 0 Then Return ""
        Return Left(strText, intPos - 1)
    End Function

    ''' <summary>The text before the last strPhrase, or "" when there is none.</summary>
    Public Function GetContentBeforePhraseRev(strText As String, strPhrase As String) As String
        Dim intPos As Integer = InStrRev(strText, strPhrase)
        If intPos = 0 Then Return ""
        Return Left(strText, intPos - 1)
    End Function

    ''' <summary>
    ''' The text between the last strEnd and the last strStart before it, both left out: "Report
    ''' (3 Pages)" with "(" and " Pages)" gives "3". "" when either is missing.
    ''' </summary>
    Public Function GetContentBetweenTwoPhrasesRev(strText As String, strStart As String, strEnd As String) As String
        Dim intEnd As Integer = InStrRev(strText, strEnd)
        If intEnd = 0 Then Return ""
        Dim intStart As Integer = InStrRev(strText, strStart, intEnd)
        If intStart = 0 Then Return ""
        Return Mid(strText, intStart + Len(strStart), intEnd - intStart - Len(strStart))
    End Function

    ''' <summary>True when the system's interface language is English.</summary>
    Public Function IsEnglishOS() As Boolean
        Return Globalization.CultureInfo.InstalledUICulture.TwoLetterISOLanguageName = "en"
    End Function

    ''' <summary>The full paths of the files in the folder (not its subfolders); none for a missing folder.</summary>
    Public Function GetAllFilesInArrayFromFolder(strFolder As String) As String()
        If Not IO.Directory.Exists(strFolder) Then Return New String() {}
        Return IO.Directory.GetFiles(strFolder)
    End Function
End Module
