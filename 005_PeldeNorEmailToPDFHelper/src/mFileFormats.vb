''' <summary>
''' The kinds of file the converter tells apart by their extension (compared in lower case), to
''' choose the program that turns each into PDF.
''' </summary>
Public Module mFileFormats

    Private Function HasExtension(strFile As String, strExtensions As String) As Boolean
        Dim strExtension As String = LCase(GetExtensionNameWithoutDotFromFileName(strFile))
        Return strExtension <> "" And Array.IndexOf(Split(strExtensions, " "), strExtension) >= 0
    End Function

    ''' <summary>Every kind the converter takes: documents, spreadsheets, presentations, images, PDF, zip, msg and eml.</summary>
    Public Function IsSupportedSourceFileFormat(strFile As String) As Boolean
        Return FileToPDFExtension.mRegistry.IsSupportedFileFormat(strFile)
    End Function

    ''' <summary>An extension the user listed in the settings as not to be converted when attachments are saved.</summary>
    Public Function IsExemptedFileFormat(strFile As String) As Boolean
        If objGlobalSettings Is Nothing Then Return False
        Dim strExtension As String = LCase(GetExtensionNameWithoutDotFromFileName(strFile))
        Return objGlobalSettings.Extensions.dicList.Keys.Any(Function(strExempted) LCase(Trim(strExempted)).TrimStart("."c) = strExtension)
    End Function

    ''' <summary>Files that are not converted but merged, expanded or embedded as they are: pdf, zip, msg, eml.</summary>
    Public Function IsWordUnfriendlyFileFormat(strFile As String) As Boolean
        Return HasExtension(strFile, "pdf zip msg eml")
    End Function

    Public Function IsGemBoxDocumentDocs(strFile As String) As Boolean
        Return HasExtension(strFile, "doc dot docx dotx dotm docm txt rtf htm html mhtm mht mhtml odt xml")
    End Function

    ''' <summary>Documents that only Word opens.</summary>
    Public Function IsWordDocs(strFile As String) As Boolean
        Return HasExtension(strFile, "wpd wps")
    End Function

    Public Function IsGemBoxSpreadSheetDocs(strFile As String) As Boolean
        Return HasExtension(strFile, "xls xlt xla xlr xlw xl xlm xlsx xlsm xltm xlam xltx xlsb ods csv prn")
    End Function

    Public Function IsExcelDocs(strFile As String) As Boolean
        Return HasExtension(strFile, "xls xlt xla xlr xlw xl xlm xlsx xlsm xltm xlam xltx xlsb ods odc uxdc csv prn")
    End Function

    Public Function IsGemBoxPresentationDocs(strFile As String) As Boolean
        Return HasExtension(strFile, "ppt pptx")
    End Function

    Public Function IsPowerPointDocs(strFile As String) As Boolean
        Return HasExtension(strFile, "ppt pptx pptm pps ppsx ppsm pot potx potm odp")
    End Function

    Public Function IsImageDocs(strFile As String) As Boolean
        Return HasExtension(strFile, "bmp gif jpg jpeg png tif tiff ico wmf emf j2k jp2 psd pcx tga ppm pgm pbm")
    End Function

    ''' <summary>The picture types of web pages and e-mail bodies, which an e-mail often holds inline.</summary>
    Public Function IsWebImages(strFile As String) As Boolean
        Return HasExtension(strFile, "jpg jpeg png gif")
    End Function

    Public Function IsTiffFile(strFile As String) As Boolean
        Return HasExtension(strFile, "tif tiff")
    End Function

    ''' <summary>Images that System.Drawing reads itself.</summary>
    Public Function IsGDIPlusSupportedImageFormat(strFile As String) As Boolean
        Return HasExtension(strFile, "bmp gif jpg jpeg png tif tiff ico wmf emf")
    End Function

    ''' <summary>Images that the PDF writer (iTextSharp) places as they are.</summary>
    Public Function IsiTextSupportedImageFormat(strFile As String) As Boolean
        Return HasExtension(strFile, "bmp gif jpg jpeg png tif tiff wmf")
    End Function

    Public Function IsHTMLDocs(strFile As String) As Boolean
        Return HasExtension(strFile, "htm html mht mhtml")
    End Function

    ''' <summary>
    ''' The body page that the attachment extraction (ExtractMSGFile) writes for an attached e-mail,
    ''' "name.msg.mhtml".
    ''' </summary>
    Public Function IsOriginalMsgFile(strFile As String) As Boolean
        Return LCase(Right(strFile, Len(".msg.mhtml"))) = ".msg.mhtml"
    End Function

    ''' <summary>The body page of an attached .eml file, "name.eml.mhtml".</summary>
    Public Function IsOriginalEmlFile(strFile As String) As Boolean
        Return LCase(Right(strFile, Len(".eml.mhtml"))) = ".eml.mhtml"
    End Function

    ''' <summary>The attached e-mail's own name from its body page: "mail.msg.mhtml" gives "mail.msg".</summary>
    Public Function GetMSGFileNameFromHTM(strFile As String) As String
        Return Left(strFile, InStrRev(strFile, ".") - 1)
    End Function

    Public Function GetEMLFileNameFromHTM(strFile As String) As String
        Return Left(strFile, InStrRev(strFile, ".") - 1)
    End Function
End Module
