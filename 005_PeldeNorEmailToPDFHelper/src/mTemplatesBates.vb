''' <summary>
''' Reads the Bates numbering profiles that frmBates.SaveTemplateBates writes.
''' </summary>
Public Module mTemplatesBates

    ''' <summary>
    ''' Reads a .bprofile (root BATES: DIGITS, START, PREFIX, SUFFIX, FONT, SIZE, PLACEMENT). The
    ''' profile name is taken from the file name. A missing or unreadable file gives an empty
    ''' profile.
    ''' </summary>
    Public Function LoadTemplateBates(strTemplateFile As String) As sPDFBates
        On Error GoTo ErrorHandler
        Dim PDFBates As New sPDFBates
        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.Load(strTemplateFile)
        Dim xmlRoot As Xml.XmlElement = xmlDoc.DocumentElement
        PDFBates.batesDigits = CInt(fNZ(GetTemplateValue(xmlRoot, "DIGITS"), vbInteger))
        PDFBates.batesStartAt = CInt(fNZ(GetTemplateValue(xmlRoot, "START"), vbInteger))
        PDFBates.batesPrefix = GetTemplateValue(xmlRoot, "PREFIX")
        PDFBates.batesSuffix = GetTemplateValue(xmlRoot, "SUFFIX")
        PDFBates.FontName = GetTemplateValue(xmlRoot, "FONT")
        PDFBates.batesFontSize = CSng(fNZ(GetTemplateValue(xmlRoot, "SIZE"), vbDouble))
        PDFBates.batesPlacement = CInt(fNZ(GetTemplateValue(xmlRoot, "PLACEMENT"), vbInteger))
        PDFBates.BatesTemplateName = IO.Path.GetFileNameWithoutExtension(strTemplateFile)
        Return PDFBates
ErrorHandler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "mTemplatesBates.LoadTemplateBates")
        Return New sPDFBates
    End Function
End Module
