''' <summary>
''' Reads the security profiles that frmSecurity.SaveSecurityTemplate writes.
''' </summary>
Public Module mTemplatesSecurity

    ''' <summary>
    ''' Reads a .sprofile (root F2PDF: ENABLEREADPASSWORD, READPASSWORD, ENABLERESTRICTION,
    ''' EDITPASSWORD, PRINTING, QUALITYPRINT, CHANGES, COPYING, ANNOTATIONS, ASSEMBLY, ACCESSIBILITY,
    ''' FORMS; flags stored as -1 or 0). A missing or unreadable file gives no security.
    ''' </summary>
    Public Function LoadTemplateSecurity(strTemplateFile As String) As sPDFSecurity
        On Error GoTo ErrorHandler
        Dim PDFSecurity As New sPDFSecurity
        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.Load(strTemplateFile)
        Dim xmlRoot As Xml.XmlElement = xmlDoc.DocumentElement
        PDFSecurity.blnOpenPassword = IsFlagSet(xmlRoot, "ENABLEREADPASSWORD")
        PDFSecurity.strOpenPassword = GetTemplateValue(xmlRoot, "READPASSWORD")
        PDFSecurity.blnPermissionsPassword = IsFlagSet(xmlRoot, "ENABLERESTRICTION")
        PDFSecurity.strPermissionsPassword = GetTemplateValue(xmlRoot, "EDITPASSWORD")
        PDFSecurity.blnAllowPrinting = IsFlagSet(xmlRoot, "PRINTING")
        PDFSecurity.blnAllowQualityPrint = IsFlagSet(xmlRoot, "QUALITYPRINT")
        PDFSecurity.blnAllowChanges = IsFlagSet(xmlRoot, "CHANGES")
        PDFSecurity.blnAllowCopy = IsFlagSet(xmlRoot, "COPYING")
        PDFSecurity.blnAllowAnnotation = IsFlagSet(xmlRoot, "ANNOTATIONS")
        PDFSecurity.blnAllowAssembly = IsFlagSet(xmlRoot, "ASSEMBLY")
        PDFSecurity.blnAllowAccessibility = IsFlagSet(xmlRoot, "ACCESSIBILITY")
        PDFSecurity.blnAllowFormFilling = IsFlagSet(xmlRoot, "FORMS")
        Return PDFSecurity
ErrorHandler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "mTemplatesSecurity.LoadTemplateSecurity")
        Return New sPDFSecurity
    End Function

    Private Function IsFlagSet(xmlRoot As Xml.XmlElement, strName As String) As Boolean
        Return CInt(fNZ(GetTemplateValue(xmlRoot, strName), vbInteger)) <> 0
    End Function
End Module
