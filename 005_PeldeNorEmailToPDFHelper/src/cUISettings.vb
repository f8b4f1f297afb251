''' <summary>
''' The last choices of the batch program's (002) export dialog, kept in the registry section "UI"
''' of the settings: the PDF type (0 a PDF per e-mail, 1 all e-mails in one PDF), the attachment
''' option of each type and the destination folder. A value never saved reads as 0 or "".
''' </summary>
Public Class cUISettings
    Private Const UI_SECTION As String = "UI"

    Public FolderPdfType As Integer
    Public FolderAttachmentOptionsEach As Integer
    Public FolderAttachmentOptionsCombine As Integer
    Public FolderDestinationFolder As String = ""

    Public Sub ReadUICommon()
        On Error GoTo ErrorHandler
        FolderPdfType = CInt(ReadSettingFromRegistry(UI_SECTION, "FolderPdfType", "0"))
        FolderAttachmentOptionsEach = CInt(ReadSettingFromRegistry(UI_SECTION, "FolderAttachmentOptionsEach", "0"))
        FolderAttachmentOptionsCombine = CInt(ReadSettingFromRegistry(UI_SECTION, "FolderAttachmentOptionsCombine", "0"))
        FolderDestinationFolder = ReadSettingFromRegistry(UI_SECTION, "FolderDestinationFolder", "")
        Exit Sub
ErrorHandler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "cUISettings.ReadUICommon")
    End Sub

    Public Sub SaveUICommon()
        On Error GoTo ErrorHandler
        WriteSettingToRegistry(UI_SECTION, "FolderPdfType", CStr(FolderPdfType))
        WriteSettingToRegistry(UI_SECTION, "FolderAttachmentOptionsEach", CStr(FolderAttachmentOptionsEach))
        WriteSettingToRegistry(UI_SECTION, "FolderAttachmentOptionsCombine", CStr(FolderAttachmentOptionsCombine))
        WriteSettingToRegistry(UI_SECTION, "FolderDestinationFolder", FolderDestinationFolder)
        Exit Sub
ErrorHandler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "cUISettings.SaveUICommon")
    End Sub
End Class
