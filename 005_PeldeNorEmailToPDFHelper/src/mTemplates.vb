''' <summary>
''' Where the watermark, security and Bates profiles (*.wprofile, *.sprofile, *.bprofile) are kept.
''' </summary>
Public Module mTemplates

    ''' <summary>
    ''' The Templates folder inside the product's documents folder, created when missing. Returns ""
    ''' when the folder cannot be had.
    ''' </summary>
    Public Function GetTemplatesFolder() As String
        On Error GoTo ErrorHandler
        Dim strFolder As String = GetEPOMyDocumentsFolder()
        If strFolder = "" Then Return ""
        strFolder = fncClearEndSlash(strFolder) & "\Templates\"
        If Not My.Computer.FileSystem.DirectoryExists(strFolder) Then My.Computer.FileSystem.CreateDirectory(strFolder)
        Return strFolder
ErrorHandler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "mTemplates.GetTemplatesFolder")
        Return ""
    End Function

    ''' <summary>
    ''' The inner text of a child element of the profile's root, or "" when the profile lacks it.
    ''' </summary>
    Friend Function GetTemplateValue(xmlRoot As Xml.XmlElement, strName As String) As String
        Dim xmlNode As Xml.XmlNode = xmlRoot.Item(strName)
        If xmlNode Is Nothing Then Return ""
        Return xmlNode.InnerText
    End Function
End Module
