''' <summary>
''' One row of the phrase table: the name of the language variable and its text in the chosen
''' language.
''' </summary>
Public Class cPhrase
    Public LangConstant As String
    Public LangPhrase As String
End Class
