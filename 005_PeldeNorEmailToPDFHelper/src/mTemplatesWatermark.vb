''' <summary>
''' Reads the watermark profiles that frmWatermark.SaveTemplateWatermark writes.
''' </summary>
Public Module mTemplatesWatermark

    ''' <summary>
    ''' Reads a .wprofile (root F2PDF: TYPE, IMAGE, CONTENT, FONT, BOLD, ITALIC, SIZE, COLOR,
    ''' ROTATION, OPACITY). CONTENT holds the text lines joined by CR-LF. A missing or unreadable
    ''' file gives an empty watermark of type None.
    ''' </summary>
    Public Function LoadTemplateWatermark(strTemplateFile As String) As sPDFWatermark
        On Error GoTo ErrorHandler
        Dim PDFWatermark As New sPDFWatermark
        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.Load(strTemplateFile)
        Dim xmlRoot As Xml.XmlElement = xmlDoc.DocumentElement
        PDFWatermark.WatermarkType = CInt(fNZ(GetTemplateValue(xmlRoot, "TYPE"), vbInteger))
        PDFWatermark.WatermarkImagePath = GetTemplateValue(xmlRoot, "IMAGE")
        PDFWatermark.watermarkText = Split(GetTemplateValue(xmlRoot, "CONTENT"), vbCrLf)
        PDFWatermark.FontName = GetTemplateValue(xmlRoot, "FONT")
        PDFWatermark.blnBold = CInt(fNZ(GetTemplateValue(xmlRoot, "BOLD"), vbInteger)) <> 0
        PDFWatermark.blnItalics = CInt(fNZ(GetTemplateValue(xmlRoot, "ITALIC"), vbInteger)) <> 0
        PDFWatermark.watermarkFontSize = CSng(fNZ(GetTemplateValue(xmlRoot, "SIZE"), vbDouble))
        PDFWatermark.intFontColor = CInt(fNZ(GetTemplateValue(xmlRoot, "COLOR"), vbInteger))
        PDFWatermark.watermarkFontColor = GetFontColorObjectFromIndexGembox(PDFWatermark.intFontColor)
        PDFWatermark.watermarkRotation = CSng(fNZ(GetTemplateValue(xmlRoot, "ROTATION"), vbDouble))
        PDFWatermark.watermarkFontOpacity = CSng(fNZ(GetTemplateValue(xmlRoot, "OPACITY"), vbDouble))
        Return PDFWatermark
ErrorHandler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "mTemplatesWatermark.LoadTemplateWatermark")
        Return New sPDFWatermark
    End Function

    ''' <summary>
    ''' The PDF colour of an index of frmWatermark's colour buttons, 0 black to 12 yellow; any other
    ''' index gives black.
    ''' </summary>
    Public Function GetFontColorObjectFromIndexGembox(intColorIndex As Integer) As GemBox.Pdf.Content.PdfColor
        Dim arrColors() As Drawing.Color = {Drawing.Color.Black, Drawing.Color.Blue, Drawing.Color.Cyan, Drawing.Color.DarkGray,
            Drawing.Color.Gray, Drawing.Color.Green, Drawing.Color.LightGray, Drawing.Color.Magenta, Drawing.Color.Orange,
            Drawing.Color.Pink, Drawing.Color.Red, Drawing.Color.White, Drawing.Color.Yellow}
        Dim objColor As Drawing.Color = Drawing.Color.Black
        If intColorIndex >= 0 And intColorIndex <= UBound(arrColors) Then objColor = arrColors(intColorIndex)
        Return GemBox.Pdf.Content.PdfColor.FromRgb(objColor.R / 255, objColor.G / 255, objColor.B / 255)
    End Function
End Module
