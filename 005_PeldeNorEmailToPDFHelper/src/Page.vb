''' <summary>
''' The paper sizes in the order of the settings dialog's paper list; the position is what
''' intPaperSize and intPaperSizeAdvanced store.
''' </summary>
Public NotInheritable Class Page
    Public Enum PageSize
        Letter = 0
        Legal = 1
        A2 = 2
        A3 = 3
        A4 = 4
        A5 = 5
        A6 = 6
        B4 = 7
        B5 = 8
        In_11x17 = 9
    End Enum
End Class
