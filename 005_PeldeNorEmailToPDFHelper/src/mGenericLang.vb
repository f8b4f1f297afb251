''' <summary>
''' The interface language. The phrase table LANG (embedded, one row per language variable: the
''' variable's name, then its text in English, Chinese, Danish, Dutch, Finnish, French, German, Greek,
''' Italian, Japanese, Korean, Malay, Portuguese, Spanish, Swedish and Turkish, separated by TAB)
''' fills mLanguages; an empty or missing cell takes the English text.
''' </summary>
Public Module mGenericLang
    Public objPhrases As New Dictionary(Of String, cPhrase)
    ''' <summary>Column of the applied language in the phrase table, 1 for English.</summary>
    Public intLangIndex As Integer = 1

    ''' <summary>The languages in the order of the settings dialog's list and of the table's columns.</summary>
    Private ReadOnly arrLanguages() As String = {"English", "Chinese", "Danish", "Dutch", "Finnish", "French", "German", "Greek",
        "Italian", "Japanese", "Korean", "Malay", "Portuguese", "Spanish", "Swedish", "Turkish"}

    ''' <summary>
    ''' Loads the language stored in the settings (AppliedLanguage); none or an unknown one gives
    ''' English.
    ''' </summary>
    Public Sub InitializeLanguagePhrases()
        On Error GoTo ErrorHandler
        intLangIndex = Array.IndexOf(arrLanguages, StrConv(ReadSettingFromRegistry("", "AppliedLanguage", "English"), VbStrConv.ProperCase)) + 1
        If intLangIndex < 1 Then intLangIndex = 1
        LoadLanguages(intLangIndex)
        Exit Sub
ErrorHandler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "mGenericLang.InitializeLanguagePhrases")
    End Sub

    ''' <summary>
    ''' Reads the phrase table into objPhrases, taking column intCol for each phrase.
    ''' </summary>
    Public Sub subReadPhrases(intCol As Integer)
        On Error GoTo ErrorHandler
        Dim strTable As String
        Using objReader As New IO.StreamReader(GetType(mGenericLang).Assembly.GetManifestResourceStream("LANG"))
            strTable = objReader.ReadToEnd()
        End Using
        objPhrases.Clear()
        For Each strLine As String In Split(strTable, vbCrLf)
            Dim arrFields() As String = Split(strLine, vbTab)
            If UBound(arrFields) < 1 Then Continue For
            Dim objPhrase As New cPhrase
            objPhrase.LangConstant = arrFields(0)
            objPhrase.LangPhrase = arrFields(1)
            If intCol <= UBound(arrFields) AndAlso arrFields(intCol) <> "" Then objPhrase.LangPhrase = arrFields(intCol)
            objPhrases(objPhrase.LangConstant) = objPhrase
        Next
        Exit Sub
ErrorHandler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "mGenericLang.subReadPhrases")
    End Sub
End Module
