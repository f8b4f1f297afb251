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
End Module
