Imports PeldeNor.EmailToPDFHelper

''' <summary>
''' Pictures that the PDF writer cannot take as they are, and the paper sizes of the settings in
''' GemBox's terms.
''' </summary>
Public Module mBestFitImage

    ''' <summary>
    ''' The picture saved again as PNG in the temp folder (the first frame of a multi-frame picture);
    ''' "" when it cannot be read.
    ''' </summary>
    Public Function ProcessImageToPNG(strImagePath As String) As String
        On Error GoTo ErrorHandler
        Dim strPngPath As String = fncClearEndSlash(GetWindowsTempEpoFolder()) & "\" & GenerateRandomString(7) & ".png"
        Using objImage As Image = Image.FromFile(strImagePath)
            objImage.Save(strPngPath, Imaging.ImageFormat.Png)
        End Using
        Return strPngPath
ErrorHandler:
        Err.Clear()
        Return ""
    End Function

    ''' <summary>
    ''' The paper of a position in the settings' paper list (Page.PageSize), A4 for any other value;
    ''' both GemBox.Document's and GemBox.Spreadsheet's page setup take it.
    ''' </summary>
    Public Function GetPdfPageSize_GemBoxLib(intPaperSize As Integer) As GemBox.Document.PaperType
        Select Case intPaperSize
            Case Page.PageSize.Letter : Return GemBox.Document.PaperType.Letter
            Case Page.PageSize.Legal : Return GemBox.Document.PaperType.Legal
            Case Page.PageSize.A2 : Return GemBox.Document.PaperType.A2
            Case Page.PageSize.A3 : Return GemBox.Document.PaperType.A3
            Case Page.PageSize.A5 : Return GemBox.Document.PaperType.A5
            Case Page.PageSize.A6 : Return GemBox.Document.PaperType.A6
            Case Page.PageSize.B4 : Return GemBox.Document.PaperType.B4
            Case Page.PageSize.B5 : Return GemBox.Document.PaperType.B5
            Case Page.PageSize.In_11x17 : Return GemBox.Document.PaperType.Tabloid
            Case Else : Return GemBox.Document.PaperType.A4
        End Select
    End Function
End Module
