Imports System.Windows.Forms

''' <summary>
''' Holds the add-in options and persists them one registry value per setting, always with an empty
''' first argument to WriteSettingToRegistry and ReadSettingFromRegistry. Field initializers only
''' matter until ReadSettings has run, because it assigns almost every field. If a read aborts
''' partway, the fields it has not reached yet also keep their initializers.
''' </summary>
Public Class cSettings
    ''' <summary>
    ''' Saved joined with vbNewLine and split on vbNewLine when read, so an entry containing a line
    ''' break comes back as several entries.
    ''' </summary>
    Public dicBofList As New cSingleList
    ''' <summary>
    ''' Partner list to dicBofList, stored under the key EofList with the same vbNewLine join and
    ''' split, so the same line-break rule applies to its entries.
    ''' </summary>
    Public dicEofList As New cSingleList
    ''' <summary>
    ''' The three template names here and the three Advanced ones below are plain strings.
    ''' ReadSettings gives each an empty default and converts none of them, so reading these keys
    ''' never raises the error that ends ReadSettings early.
    ''' </summary>
    Public DefaultTemplateSecurity1 As String
    Public DefaultTemplateWatermark1 As String
    Public DefaultTemplateBates1 As String
    Public DefaultTemplateSecurityAdvanced As String
    Public DefaultTemplateWatermarkAdvanced As String
    Public DefaultTemplateBatesAdvanced As String

    ''' <summary>
    ''' Read through CInt with default "0", so a stored value that is not a number ends ReadSettings
    ''' at this key.
    ''' </summary>
    Public intAttachmentOutputAdvanced As Integer

    ''' <summary>
    ''' Stored under the key intPageSizeAdvanced, not the field name, and read with default "4".
    ''' </summary>
    Public intPaperSizeAdvanced As Integer
    ''' <summary>
    ''' Stored under the key OrientationAdvanced and read with default "0".
    ''' </summary>
    Public intPaperOrientationAdvanced As Integer
    ''' <summary>
    ''' The initializer 0 matches the "0" default ReadSettings uses, so the value is 0 on first run
    ''' whether or not ReadSettings gets as far as this key.
    ''' </summary>
    Public intCheckNewVersion As Integer = 0
    ''' <summary>
    ''' Starts at 0 as a field, but ReadSettings defaults a missing key to "1". A first run
    ''' therefore ends up with 1 once the read reaches this key.
    ''' </summary>
    Public intContextMenuOnTop As Integer
    Public intEnableImageDpi As Integer
    ''' <summary>
    ''' Both this and intEnableImageDpi default to "0" on read, so a first run holds a DPI value of
    ''' 0 until one is saved.
    ''' </summary>
    Public intImageDPI As Integer
    Public intPdfConformanceLevel As Integer
    ''' <summary>
    ''' Of the four encryption flags, only intEncryptAll defaults to "1" on read. Content, metadata
    ''' and embedded files default to "0".
    ''' </summary>
    Public intEncryptAll As Integer
    Public intEncryptContent As Integer
    Public intEncryptMetadata As Integer
    Public intEncryptEmbeddedFiles As Integer

    ''' <summary>
    ''' Read with default "0". The Advanced variant on the next line has its own key with the same
    ''' default, so the two flags never share a stored value.
    ''' </summary>
    Public intOverwritePageSetup As Integer
    Public intOverwritePageSetupAdvanced As Integer
    ''' <summary>
    ''' Stored as plain digits. Both WriteSettings and ReadSettings pass it to GetSaveAsPdfQuickMode
    ''' to fill intQuickSaveAsPdf, so changing it in memory does not update intQuickSaveAsPdf until
    ''' one of them runs.
    ''' </summary>
    Public intQuickSaveAsPdfDefault As Integer
    Public intQuickForwardAsPdfDefault As Integer
    ''' <summary>
    ''' Not stored in the registry. Both WriteSettings and ReadSettings derive it from
    ''' intQuickSaveAsPdfDefault.
    ''' </summary>
    Public intQuickSaveAsPdf As enPDFExportMode
    ''' <summary>
    ''' Same arrangement as intQuickSaveAsPdf, but derived from intQuickForwardAsPdfDefault through
    ''' GetForwardAsPdfQuickMode. It is never stored either.
    ''' </summary>
    Public intQuickForwardAsPdf As enPDFExportMode
    ''' <summary>
    ''' Stored under the key intPageSize and read with default "4", the same default as
    ''' intPaperSizeAdvanced.
    ''' </summary>
    Public intPaperSize As Integer
    ''' <summary>
    ''' Stored under the key Orientation and read with default "0".
    ''' </summary>
    Public intPaperOrientation As Integer
    ''' <summary>
    ''' Stored under SaveAttachments. This field and the next three use registry keys without the
    ''' int prefix, so a search by field name will not find their keys.
    ''' </summary>
    Public intSaveAttachments As Integer
    Public intExcludeInlineImages As Integer
    Public intExcludeHiddenAttachments As Integer
    ''' <summary>
    ''' Stored under a key whose name differs from the field name. Both methods must keep using that
    ''' same key or the value is lost.
    ''' </summary>
    Public intConvertUnprocessedEmailsAtOutlookStartup As Integer
    ''' <summary>
    ''' After ReadSettings or WriteRegLicense this holds the decrypted text. Only the registry copy
    ''' under "linfo" is encrypted.
    ''' </summary>
    Public strLicenseXML As String
    Public intOverwriteAttachments As Integer
    ''' <summary>
    ''' Stored under ExcludeAttachmentsOutputForAuto, without the int prefix.
    ''' </summary>
    Public intExcludeAttachmentsOutputForAuto As Integer
    ''' <summary>
    ''' With no stored value it becomes yyyy-MM-dd-HH-mm-ss. WriteSettings trims before saving and
    ''' ReadSettings trims after reading.
    ''' </summary>
    Public DateFormatToUse As String
    Public intAppendPDFOption As Integer
    ''' <summary>
    ''' Plain string with an empty default, so an unset language is stored and read back as empty
    ''' text.
    ''' </summary>
    Public AppliedLanguage As String
    Public intEncryptedPdfPolicy As Integer
    ''' <summary>
    ''' The BOF and EOF embed flags both default to "0" and are independent keys.
    ''' </summary>
    Public intEmbedPdfsBOF As Integer
    Public intEmbedPdfsEOF As Integer
    Public intOpenOutputFolder As Integer
    Public intOpenOutputFile As Integer
    ''' <summary>
    ''' Defaults to "0", while intMarkEmailReadAfterAutomation and intByPassConvertedEmails below
    ''' default to "1".
    ''' </summary>
    Public intDeleteAutoProcessedItems As Integer
    Public intMarkEmailReadAfterAutomation As Integer
    Public intByPassConvertedEmails As Integer
    ''' <summary>
    ''' Initializer 1 matches the "1" default ReadSettings uses for the intAddBookmark key, so the
    ''' value is 1 on first run even if ReadSettings stops early.
    ''' </summary>
    Public intAddBookmark As Integer = 1
    Public intOutputToSubFolder As Integer
    Public intOutputEmailPDFToSubFolder As Integer
    Public intEmailAtEnd As Integer
    ''' <summary>
    ''' Read with default "0" after the quick-mode fields are derived. An error there leaves this at
    ''' its previous value.
    ''' </summary>
    Public intExcludeAttachmentPDFs As Integer
    ''' <summary>
    ''' Boolean despite the int prefix. It is written with CStr, giving "True" or "False", and read
    ''' back with CBool.
    ''' </summary>
    Public intAddImageFileNameInPdf As Boolean
    Public intExcelPrintHeadings As Integer
    Public intExcelPrintGridlines As Integer
    Public intExcelCenterHorizontally As Integer
    Public intExcelCenterVertically As Integer
    ''' <summary>
    ''' Naming parts are plain strings stored under their own names. Because no conversion is
    ''' applied, none of these reads can raise the error that ends ReadSettings.
    ''' </summary>
    Public strDefaultNameMail1, strDefaultNameMail2, strDefaultNameMail3, strDefaultNameMail4, strDefaultNameMail5 As String
    ''' <summary>
    ''' One declaration covers the four mail separators and the five appointment parts. As String
    ''' applies to every name in the list, so all nine are String.
    ''' </summary>
    Public strDefaultNameSeparatorMail, strDefaultNameSeparatorMail2, strDefaultNameSeparatorMail3, strDefaultNameSeparatorMail4, _
        strDefaultNameAppointment1, strDefaultNameAppointment2, strDefaultNameAppointment3, strDefaultNameAppointment4, strDefaultNameAppointment5 As String
    Public strDefaultNameSeparatorAppointment, strDefaultNameSeparatorAppointment2, strDefaultNameSeparatorAppointment3, strDefaultNameSeparatorAppointment4 As String
    Public strDefaultNameTask1, strDefaultNameTask2, strDefaultNameTask3, strDefaultNameTask4, strDefaultNameTask5 As String
    Public strDefaultNameSeparatorTask, strDefaultNameSeparatorTask2, strDefaultNameSeparatorTask3, strDefaultNameSeparatorTask4 As String
    ''' <summary>
    ''' Read with default "0", while FlattenFormFields on the next line defaults to "1".
    ''' </summary>
    Public HidePopupMessage As Integer
    Public FlattenFormFields As Integer
    Public intBatchNamingOption As Integer
    ''' <summary>
    ''' strGenericName and strBatchFolderPath are plain strings with empty defaults.
    ''' </summary>
    Public strGenericName As String
    ''' <summary>
    ''' ReadSettings falls back to 2, not to this initializer, when the registry value is missing.
    ''' </summary>
    Public intOverwritePdfOutput As Integer = 1
    Public strBatchFolderPath As String
    ''' <summary>
    ''' Stays Nothing until ReadSettings creates it. WriteSettings dereferences it, so ReadSettings
    ''' must run first.
    ''' </summary>
    Public objMonitoredFolders As cMonitoredFolders
    ''' <summary>
    ''' These three initializers, like the Embed trio further down, start at 0, and ReadSettings
    ''' also defaults them to "0".
    ''' </summary>
    Public intExcludeZIP As Integer = 0
    Public intExcludeMSG As Integer = 0
    Public intExcludeEML As Integer = 0
    ''' <summary>
    ''' Saved joined with commas, so a value that itself contains a comma is split into two entries
    ''' when read back.
    ''' </summary>
    Public Extensions As New cSingleList
    ''' <summary>
    ''' Stored under AttachmentExtensions2 with the same comma join as Extensions, so a comma inside
    ''' an entry splits it the same way.
    ''' </summary>
    Public Extensions2 As New cSingleList
    Public intAddPageNumber As Integer = 0
    ''' <summary>
    ''' Stored under intPageNumberChoice. The initializer is 0 but ReadSettings defaults a missing
    ''' key to "2", so on first run the field changes from 0 to 2 once that key is read.
    ''' </summary>
    Public intPageNumberLocation As Integer = 0
    ''' <summary>
    ''' Stored under intAddFooterCaption, and strTitleCaption under strFooterCaption. Both keys use
    ''' footer wording while the fields use title wording.
    ''' </summary>
    Public intAddTitleCaption As Integer = 0
    Public strTitleCaption As String = ""
    ''' <summary>
    ''' Initializer 0 matches the read default "0".
    ''' </summary>
    Public intTitleCaptionLocation As Integer = 0
    ''' <summary>
    ''' Written early in WriteSettings but read much later in ReadSettings. Only the key name links
    ''' the two calls, not their position.
    ''' </summary>
    Public AddEmailBodyToIndividualPDFAttachment As Integer
    ''' <summary>The options of the batch program's (002) settings dialog.</summary>
    Public intUseImageOriginalSize, intIgnorePassword, intIgnoreStylesInHTMLAttachment, intIncludeMarkup As Integer
    ''' <summary>
    ''' All five default to "0" on read and are written with CStr as digits.
    ''' </summary>
    Public intPDFACompliant, intPDFGrayscale, intPDFOptimizedFor, intDiscardEmailAddresses, intEmbedPasswordProtectedPdfs As Integer
    ''' <summary>
    ''' These attachment names and separators default to empty. The mail, appointment and task
    ''' separators default to "None".
    ''' </summary>
    Public strDefaultNameAttachment1, strDefaultNameAttachment2, strDefaultNameSeparatorAttachment, strDefaultNameSeparatorAttachment2 As String
    Public intAddPageNumberToAppendedPDF As Integer
    Public intAddPagesCountInBookmark As Integer
    ''' <summary>
    ''' Read with default "2", one of the few flags whose missing-key default is neither 0 nor 1.
    ''' </summary>
    Public intConvertNewAttachmentToPdf As Integer
    Public intConvertMsgToPdf As Integer
    Public intMsgSaveAsPdfChoice As Integer
    Public intConvertZipToPdf As Integer
    Public intZipSaveAsPdfChoice As Integer
    Public intDiscardMessageHeaders As Integer
    ''' <summary>
    ''' Defaults to "1" on read, so unsupported attachments are covered by this flag unless a 0 has
    ''' been saved.
    ''' </summary>
    Public intEmbedUnsupportedAttachmentsInOriginalFormat As Integer
    Public RetainExistingBookmarksInCombinedPdf As Integer
    Public intUseMemoFirstPageEmailInPdf As Integer
    ''' <summary>
    ''' Watermark, security and Bates flags each cover five targets. The Embeded spelling is also
    ''' part of their key names, so it must stay identical in both methods.
    ''' </summary>
    Public intWatermarkPdfFileSystem As Integer
    Public intWatermarkPdfForwarded As Integer
    Public intWatermarkPdfAppended As Integer
    Public intWatermarkPdfConverted As Integer
    Public intWatermarkPdfEmbeded As Integer
    Public intSecurityPdfEmbeded As Integer
    Public intSecurityPdfFileSystem As Integer
    Public intSecurityPdfForwarded As Integer
    Public intSecurityPdfAppended As Integer
    Public intSecurityPdfConverted As Integer
    Public intBatesPdfEmbeded As Integer
    Public intBatesPdfFileSystem As Integer
    Public intBatesPdfForwarded As Integer
    Public intBatesPdfAppended As Integer
    Public intBatesPdfConverted As Integer
    ''' <summary>
    ''' Defaults to "0", while intPagesEmail defaults to "1".
    ''' </summary>
    Public int2PagesPDF As Integer
    Public intPagesEmail As Integer
    ''' <summary>
    ''' Defaults to "1". intFileNameTitleLocation also defaults to "1", and
    ''' intPrefixReceivedTimeInBookmarkEntry to "0".
    ''' </summary>
    Public intPrintEmailAttachmentNameInHeader As Integer
    Public intFileNameTitleLocation As Integer
    Public intPrefixReceivedTimeInBookmarkEntry As Integer
    Public intEmbedExemptedAttachmentsToPdf As Integer
    ''' <summary>
    ''' Defaults to "1". Of the three tag strings below, only the second and third have non-empty
    ''' defaults.
    ''' </summary>
    Public intTagToEmbedPDFMode1 As Integer
    Public strTagToEmbeddedPDF1, strTagToEmbeddedPDF2, strTagToEmbeddedPDF3 As String

    Public intExcludeZIPEmbed As Integer = 0
    Public intExcludeMSGEmbed As Integer = 0
    Public intExcludeEMLEmbed As Integer = 0
    ''' <summary>
    ''' Defaults to "1" on read, like intEmbedExemptedAttachmentsToPdf.
    ''' intAdditionalActionPostEmbedPdf defaults to "0".
    ''' </summary>
    Public intStickyMailFlag As Integer
    Public intAdditionalActionPostEmbedPdf As Integer
    ''' <summary>
    ''' strTo, strCC and strFrom start empty and are read with an empty default, so before
    ''' ReadSettings they hold empty text rather than Nothing.
    ''' </summary>
    Public strTo As String = ""
    Public strCC As String = ""
    Public strFrom As String = ""
    ''' <summary>
    ''' Initializer 0 matches its read default. strForwardCompleteTag below starts empty but is read
    ''' with a non-empty default tag.
    ''' </summary>
    Public intTagForwardedEmailAsComplete As Integer = 0
    Public strForwardCompleteTag As String = ""

    ''' <summary>
    ''' Defaults to "0". SignatureReason and SignatureLocation below have fixed non-empty text
    ''' defaults used whenever their keys are absent.
    ''' </summary>
    Public ImprintDateToSign As Integer
    Public SignatureReason As String
    Public SignatureLocation As String
    Public strSignatureImagePath As String
    Public strSignaturePath As String
    Public strSignatureCRTFile As String
    ''' <summary>
    ''' WriteSettings also saves it without fncEncrypt, so the field and the registry value hold the
    ''' same text.
    ''' </summary>
    Public strSignaturePassword As String
    ''' <summary>
    ''' Defaults to "0", while intSignaturePdfFileSystem defaults to "1". The two flags are read
    ''' independently.
    ''' </summary>
    Public intAddSignature As Integer
    Public intSignaturePdfFileSystem As Integer
    Public intSignaturePdfForwarded As Integer
    Public intSignaturePdfAppended As Integer
    Public intSignaturePdfConverted As Integer
    ''' <summary>
    ''' Spelled Embedded here and in its key, unlike the Embeded keys of the watermark, security and
    ''' Bates flags.
    ''' </summary>
    Public intSignaturePdfEmbedded As Integer
    ''' <summary>
    ''' Stored under ApplyAdvancedEncryptionSettings, and intEncryptionAlgorithm under
    ''' EncryptionAlgorithm. Neither key has the int prefix, and the algorithm defaults to "2".
    ''' </summary>
    Public intApplyAdvancedEncryptionSettings As Integer
    Public intEncryptionAlgorithm As Integer
    Public EmbedUniqueIdentifierToPdf As Integer
    ''' <summary>
    ''' IdentifierDigits defaults to 8 and IdentifierStartAt to 1. Both go through CInt, so a
    ''' non-numeric stored value ends ReadSettings.
    ''' </summary>
    Public IdentifierDigits As Integer
    Public IdentifierStartAt As Integer
    Public IdentifierPrefix As String
    Public IdentifierSuffix As String
    ''' <summary>
    ''' Written with CStr and read with CSng, both of which use the current culture. A value such as
    ''' 10.5 saved as "10,5" under one culture may not parse, or may parse differently, after the
    ''' culture changes.
    ''' </summary>
    Public IdentifierFontSize As Single
    ''' <summary>
    ''' IdentifierPlacement and IdentifierPages both default to "0".
    ''' </summary>
    Public IdentifierPlacement As Integer
    ''' <summary>
    ''' Defaults to "Helvetica" when the key is absent.
    ''' </summary>
    Public IdentifierFontName As String
    Public IdentifierPages As Integer
    Public intConversionBatchMode As Integer
    ''' <summary>
    ''' Only used when intConversionBatchMode is not 0. See the PACKET_BATCH_SIZE step in
    ''' ReadSettings and WriteSettings.
    ''' </summary>
    Public intConversionBatchNumber As Integer

    ''' <summary>
    ''' Keeps the plain XML in memory and stores only the fncEncrypt output. ReadSettings reverses
    ''' this with fncDecrypt as its final step.
    ''' </summary>
    Public Sub WriteRegLicense(strXML As String)
        ' Any failure is passed to subGlobalErrorHandler. When that happens, strLicenseXML has
        ' already been updated even though the registry write failed.
        On Error GoTo WriteRegLicense_Error
        ' Assigned before the write so callers see the new licence text at once. ReadSettings
        ' later overwrites it from the registry copy.
        strLicenseXML = strXML
        ' linfo is written only here. WriteSettings never touches it, so saving other options
        ' leaves the stored licence as it was.
        WriteSettingToRegistry("", "linfo", fncEncrypt(strXML))
        ' Clears Err on the success path so no error number from inside this method is left for
        ' the caller to see.
        Err.Clear()
        Exit Sub
WriteRegLicense_Error:
        ' There is no Resume, so after the handler runs the sub simply returns to its caller
        ' without raising the error further.
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "WriteRegLicense")
    End Sub

    ''' <summary>
    ''' Writes every option to the registry, one value at a time. An error jumps to the handler and
    ''' skips all later writes. Values written before the error stay saved, and later keys keep
    ''' their old contents.
    ''' </summary>
    Public Sub WriteSettings()
        ' The license key linfo is not part of this sequence. Keys are written in a fixed order,
        ' and that order decides which ones survive a failure.
        On Error GoTo WriteSettings_Error
        ' The separator must match the one ReadSettings passes to FromString for the same key.
        WriteSettingToRegistry("", "BofList", dicBofList.ToStringValues(vbNewLine))
        ' Same vbNewLine separator as BofList, matching the EofList read.
        WriteSettingToRegistry("", "EofList", dicEofList.ToStringValues(vbNewLine))

        ' Strings are written as they are, with no trimming, unlike DateFormatToUse.
        WriteSettingToRegistry("", "strTo", strTo)
        WriteSettingToRegistry("", "strCC", strCC)
        WriteSettingToRegistry("", "strFrom", strFrom)

        ' Integer flags are written through CStr as plain digit text, for example 1 becomes "1",
        ' which CInt in ReadSettings turns back into the same number.
        WriteSettingToRegistry("", "intTagForwardedEmailAsComplete", CStr(intTagForwardedEmailAsComplete))
        WriteSettingToRegistry("", "strForwardCompleteTag", strForwardCompleteTag)
        ' The order of the template writes differs from the order of the reads. Each key is
        ' independent, so only the key names have to match.
        WriteSettingToRegistry("", "DefaultTemplateWatermark1", DefaultTemplateWatermark1)
        WriteSettingToRegistry("", "DefaultTemplateSecurity1", DefaultTemplateSecurity1)
        WriteSettingToRegistry("", "DefaultTemplateBates1", DefaultTemplateBates1)
        WriteSettingToRegistry("", "DefaultTemplateWatermarkAdvanced", DefaultTemplateWatermarkAdvanced)
        WriteSettingToRegistry("", "DefaultTemplateSecurityAdvanced", DefaultTemplateSecurityAdvanced)
        WriteSettingToRegistry("", "DefaultTemplateBatesAdvanced", DefaultTemplateBatesAdvanced)
        WriteSettingToRegistry("", "intOverwritePageSetup", CStr(intOverwritePageSetup))
        WriteSettingToRegistry("", "intOverwritePageSetupAdvanced", CStr(intOverwritePageSetupAdvanced))
        WriteSettingToRegistry("", "intAttachmentOutputAdvanced", CStr(intAttachmentOutputAdvanced))
        ' The registry key names differ from the field names here and further down (e.g.
        ' OrientationAdvanced, intPageNumberChoice, strFooterCaption, strSPEnc). Renaming a key in
        ' only one of the two methods would lose the stored value.
        WriteSettingToRegistry("", "intPageSizeAdvanced", CStr(intPaperSizeAdvanced))
        ' Written under OrientationAdvanced. ReadSettings reads the same key into
        ' intPaperOrientationAdvanced with default "0".
        WriteSettingToRegistry("", "OrientationAdvanced", CStr(intPaperOrientationAdvanced))
        WriteSettingToRegistry("", "intCheckNewVersion", CStr(intCheckNewVersion))
        WriteSettingToRegistry("", "intContextMenuOnTop", CStr(intContextMenuOnTop))
        ' HidePopupMessage and FlattenFormFields are stored under their own field names.
        WriteSettingToRegistry("", "HidePopupMessage", CStr(HidePopupMessage))
        WriteSettingToRegistry("", "FlattenFormFields", CStr(FlattenFormFields))
        WriteSettingToRegistry("", "intExcelPrintHeadings", CStr(intExcelPrintHeadings))
        WriteSettingToRegistry("", "intExcelPrintGridlines", CStr(intExcelPrintGridlines))
        WriteSettingToRegistry("", "intExcelCenterHorizontally", CStr(intExcelCenterHorizontally))
        WriteSettingToRegistry("", "intExcelCenterVertically", CStr(intExcelCenterVertically))
        ' The naming parts are written as they are. A Nothing field is passed on to
        ' WriteSettingToRegistry unchanged.
        WriteSettingToRegistry("", "strDefaultNameMail1", strDefaultNameMail1)
        WriteSettingToRegistry("", "strDefaultNameMail2", strDefaultNameMail2)
        WriteSettingToRegistry("", "strDefaultNameMail3", strDefaultNameMail3)
        WriteSettingToRegistry("", "strDefaultNameMail4", strDefaultNameMail4)
        WriteSettingToRegistry("", "strDefaultNameMail5", strDefaultNameMail5)
        WriteSettingToRegistry("", "strDefaultNameSeparatorMail", strDefaultNameSeparatorMail)
        WriteSettingToRegistry("", "strDefaultNameSeparatorMail2", strDefaultNameSeparatorMail2)
        WriteSettingToRegistry("", "strDefaultNameSeparatorMail3", strDefaultNameSeparatorMail3)
        WriteSettingToRegistry("", "strDefaultNameSeparatorMail4", strDefaultNameSeparatorMail4)
        WriteSettingToRegistry("", "strDefaultNameAppointment1", strDefaultNameAppointment1)
        WriteSettingToRegistry("", "strDefaultNameAppointment2", strDefaultNameAppointment2)
        WriteSettingToRegistry("", "strDefaultNameAppointment3", strDefaultNameAppointment3)
        WriteSettingToRegistry("", "strDefaultNameAppointment4", strDefaultNameAppointment4)
        WriteSettingToRegistry("", "strDefaultNameAppointment5", strDefaultNameAppointment5)
        WriteSettingToRegistry("", "strDefaultNameSeparatorAppointment", strDefaultNameSeparatorAppointment)
        WriteSettingToRegistry("", "strDefaultNameSeparatorAppointment2", strDefaultNameSeparatorAppointment2)
        WriteSettingToRegistry("", "strDefaultNameSeparatorAppointment3", strDefaultNameSeparatorAppointment3)
        WriteSettingToRegistry("", "strDefaultNameSeparatorAppointment4", strDefaultNameSeparatorAppointment4)

        WriteSettingToRegistry("", "strDefaultNameTask1", strDefaultNameTask1)
        WriteSettingToRegistry("", "strDefaultNameTask2", strDefaultNameTask2)
        WriteSettingToRegistry("", "strDefaultNameTask3", strDefaultNameTask3)
        WriteSettingToRegistry("", "strDefaultNameTask4", strDefaultNameTask4)
        WriteSettingToRegistry("", "strDefaultNameTask5", strDefaultNameTask5)
        WriteSettingToRegistry("", "strDefaultNameSeparatorTask", strDefaultNameSeparatorTask)
        WriteSettingToRegistry("", "strDefaultNameSeparatorTask2", strDefaultNameSeparatorTask2)
        WriteSettingToRegistry("", "strDefaultNameSeparatorTask3", strDefaultNameSeparatorTask3)
        WriteSettingToRegistry("", "strDefaultNameSeparatorTask4", strDefaultNameSeparatorTask4)
        ' Written here and read back much later in ReadSettings. Its place in one method says
        ' nothing about its place in the other.
        WriteSettingToRegistry("", "AddEmailBodyToIndividualPDFAttachment", CStr(AddEmailBodyToIndividualPDFAttachment))
        WriteSettingToRegistry("", "intAddPageNumberToAppendedPDF", CStr(intAddPageNumberToAppendedPDF))

        WriteSettingToRegistry("", "int2PagesPDF", CStr(int2PagesPDF))
        WriteSettingToRegistry("", "intPagesEmail", CStr(intPagesEmail))

        WriteSettingToRegistry("", "intPrintEmailAttachmentNameInHeader", CStr(intPrintEmailAttachmentNameInHeader))
        WriteSettingToRegistry("", "intPrefixReceivedTimeInBookmarkEntry", CStr(intPrefixReceivedTimeInBookmarkEntry))
        WriteSettingToRegistry("", "intFileNameTitleLocation", CStr(intFileNameTitleLocation))


        WriteSettingToRegistry("", "intBatchNamingOption", CStr(intBatchNamingOption))
        WriteSettingToRegistry("", "strGenericName", strGenericName)
        ' Writes the in-memory value, which is 2 after a first-run ReadSettings and 1 only if
        ' ReadSettings never reached this key.
        WriteSettingToRegistry("", "intOverwritePdfOutput", CStr(intOverwritePdfOutput))
        WriteSettingToRegistry("", "strBatchFolderPath", strBatchFolderPath)


        WriteSettingToRegistry("", "intExcludeZIP", CStr(intExcludeZIP))
        WriteSettingToRegistry("", "intExcludeMSG", CStr(intExcludeMSG))
        WriteSettingToRegistry("", "intExcludeEML", CStr(intExcludeEML))

        ' intPaperSize goes under intPageSize and intPaperOrientation under Orientation, the same
        ' keys ReadSettings uses.
        WriteSettingToRegistry("", "intPageSize", CStr(intPaperSize))
        WriteSettingToRegistry("", "Orientation", CStr(intPaperOrientation))
        WriteSettingToRegistry("", "SaveAttachments", CStr(intSaveAttachments))
        WriteSettingToRegistry("", "ExcludeInlineImages", CStr(intExcludeInlineImages))
        WriteSettingToRegistry("", "ExcludeHiddenAttachments", CStr(intExcludeHiddenAttachments))
        ' Key name differs from the field name, matching the key ReadSettings reads for
        ' intConvertUnprocessedEmailsAtOutlookStartup.
        WriteSettingToRegistry("", "ConvertEmailsAtOutlookStartup", CStr(intConvertUnprocessedEmailsAtOutlookStartup))
        WriteSettingToRegistry("", "OutputToSubFolder", CStr(intOutputToSubFolder))
        WriteSettingToRegistry("", "intOutputEmailPDFToSubFolder", CStr(intOutputEmailPDFToSubFolder))
        WriteSettingToRegistry("", "intOverwriteAttachments", CStr(intOverwriteAttachments))
        WriteSettingToRegistry("", "ExcludeAttachmentsOutputForAuto", CStr(intExcludeAttachmentsOutputForAuto))
        WriteSettingToRegistry("", "intEmbedPdfsBOF", CStr(intEmbedPdfsBOF))
        WriteSettingToRegistry("", "intEmbedPdfsEOF", CStr(intEmbedPdfsEOF))
        WriteSettingToRegistry("", "intEncryptedPdfPolicy", CStr(intEncryptedPdfPolicy))
        WriteSettingToRegistry("", "intOpenOutputFolder", CStr(intOpenOutputFolder))
        WriteSettingToRegistry("", "intOpenOutputFile", CStr(intOpenOutputFile))
        WriteSettingToRegistry("", "intDeleteAutoProcessedItems", CStr(intDeleteAutoProcessedItems))
        WriteSettingToRegistry("", "intMarkEmailReadAfterAutomation", CStr(intMarkEmailReadAfterAutomation))
        WriteSettingToRegistry("", "intByPassConvertedEmails", CStr(intByPassConvertedEmails))
        ' Last key before AutoMonitoredFolders, so it is saved even if that next write fails.
        WriteSettingToRegistry("", "intAddBookmark", CStr(intAddBookmark))
        ' Throws if ReadSettings has not created objMonitoredFolders yet. That error ends
        ' WriteSettings, so none of the keys below are written.
        WriteSettingToRegistry("", "AutoMonitoredFolders", objMonitoredFolders.ToStringValues())
        ' Like every key from here on, skipped entirely if the monitored-folders write before it
        ' failed.
        WriteSettingToRegistry("", "AppliedLanguage", AppliedLanguage)
        WriteSettingToRegistry("", "intAppendPDFOption", CStr(intAppendPDFOption))
        ' Trimmed here and again in ReadSettings, so surrounding spaces in a date format never
        ' survive.
        WriteSettingToRegistry("", "DateFormatToUse", Trim(DateFormatToUse))
        ' Stored as "True" or "False", not 1 or 0 like the other flags.
        WriteSettingToRegistry("", "intAddImageFileNameInPdf", CStr(intAddImageFileNameInPdf))
        WriteSettingToRegistry("", "intEmailAtEnd", CStr(intEmailAtEnd))
        ' Both quick-mode defaults are saved before the derived modes are recomputed. If either
        ' write fails, the in-memory modes keep their previous values.
        WriteSettingToRegistry("", "intQuickSaveAsPdfDefault", CStr(intQuickSaveAsPdfDefault))
        WriteSettingToRegistry("", "intQuickForwardAsPdfDefault", CStr(intQuickForwardAsPdfDefault))
        ' Recomputed from the defaults just saved, so the in-memory quick modes match without a
        ' fresh ReadSettings.
        intQuickSaveAsPdf = GetSaveAsPdfQuickMode(intQuickSaveAsPdfDefault)
        intQuickForwardAsPdf = GetForwardAsPdfQuickMode(intQuickForwardAsPdfDefault)
        ' Written after the quick modes are recomputed, so a failure here leaves the modes already
        ' updated in memory.
        WriteSettingToRegistry("", "intExcludeAttachmentPDFs", CStr(intExcludeAttachmentPDFs))
        ' The separator must match the "," used by ReadSettings for AttachmentExtensions.
        WriteSettingToRegistry("", "AttachmentExtensions", Extensions.ToStringValues(","))
        WriteSettingToRegistry("", "AttachmentExtensions2", Extensions2.ToStringValues(","))
        WriteSettingToRegistry("", "intAddPageNumber", CStr(intAddPageNumber))
        ' Saved under intPageNumberChoice, the same key ReadSettings reads into
        ' intPageNumberLocation.
        WriteSettingToRegistry("", "intPageNumberChoice", CStr(intPageNumberLocation))
        ' Caption flag and text go under footer-named keys, and intTitleCaptionLocation keeps its
        ' own name.
        WriteSettingToRegistry("", "intAddFooterCaption", CStr(intAddTitleCaption))
        WriteSettingToRegistry("", "strFooterCaption", strTitleCaption)
        WriteSettingToRegistry("", "intTitleCaptionLocation", CStr(intTitleCaptionLocation))
        WriteSettingToRegistry("", "intAddPagesCountInBookmark", CStr(intAddPagesCountInBookmark))
        WriteSettingToRegistry("", "intConvertNewAttachmentToPdf", CStr(intConvertNewAttachmentToPdf))
        WriteSettingToRegistry("", "intConvertMsgToPdf", CStr(intConvertMsgToPdf))
        WriteSettingToRegistry("", "intMsgSaveAsPdfChoice", CStr(intMsgSaveAsPdfChoice))
        WriteSettingToRegistry("", "intConvertZipToPdf", CStr(intConvertZipToPdf))
        WriteSettingToRegistry("", "intZipSaveAsPdfChoice", CStr(intZipSaveAsPdfChoice))
        WriteSettingToRegistry("", "intDiscardMessageHeaders", CStr(intDiscardMessageHeaders))
        WriteSettingToRegistry("", "intEmbedUnsupportedAttachmentsInOriginalFormat", CStr(intEmbedUnsupportedAttachmentsInOriginalFormat))
        WriteSettingToRegistry("", "RetainExistingBookmarksInCombinedPdf", CStr(RetainExistingBookmarksInCombinedPdf))
        WriteSettingToRegistry("", "intUseMemoFirstPageEmailInPdf", CStr(intUseMemoFirstPageEmailInPdf))
        ' These options sit in the same key space as the add-in's own options. Reading or writing
        ' them through either settings owner affects the same values.
        WriteSettingToRegistry("", "intUseImageOriginalSize", CStr(intUseImageOriginalSize))
        WriteSettingToRegistry("", "intIgnorePassword", CStr(intIgnorePassword))
        WriteSettingToRegistry("", "intIgnoreStylesInHTMLAttachment", CStr(intIgnoreStylesInHTMLAttachment))
        WriteSettingToRegistry("", "intIncludeMarkup", CStr(intIncludeMarkup))
        WriteSettingToRegistry("", "intPDFACompliant", CStr(intPDFACompliant))
        WriteSettingToRegistry("", "intPDFGrayscale", CStr(intPDFGrayscale))
        WriteSettingToRegistry("", "intPDFOptimizedFor", CStr(intPDFOptimizedFor))
        WriteSettingToRegistry("", "intDiscardEmailAddresses", CStr(intDiscardEmailAddresses))
        WriteSettingToRegistry("", "intEmbedPasswordProtectedPdfs", CStr(intEmbedPasswordProtectedPdfs))
        WriteSettingToRegistry("", "strDefaultNameAttachment1", strDefaultNameAttachment1)
        WriteSettingToRegistry("", "strDefaultNameAttachment2", strDefaultNameAttachment2)
        WriteSettingToRegistry("", "strDefaultNameSeparatorAttachment", strDefaultNameSeparatorAttachment)
        WriteSettingToRegistry("", "strDefaultNameSeparatorAttachment2", strDefaultNameSeparatorAttachment2)

        ' The five watermark flags are written in a different order than they are read. Order does
        ' not matter for separate keys.
        WriteSettingToRegistry("", "intWatermarkPdfFileSystem", CStr(intWatermarkPdfFileSystem))
        WriteSettingToRegistry("", "intWatermarkPdfForwarded", CStr(intWatermarkPdfForwarded))
        WriteSettingToRegistry("", "intWatermarkPdfAppended", CStr(intWatermarkPdfAppended))
        WriteSettingToRegistry("", "intWatermarkPdfEmbeded", CStr(intWatermarkPdfEmbeded))
        WriteSettingToRegistry("", "intWatermarkPdfConverted", CStr(intWatermarkPdfConverted))

        WriteSettingToRegistry("", "intSecurityPdfFileSystem", CStr(intSecurityPdfFileSystem))
        WriteSettingToRegistry("", "intSecurityPdfForwarded", CStr(intSecurityPdfForwarded))
        WriteSettingToRegistry("", "intSecurityPdfAppended", CStr(intSecurityPdfAppended))
        WriteSettingToRegistry("", "intSecurityPdfConverted", CStr(intSecurityPdfConverted))
        ' Embeded spelling in the key must match the read in ReadSettings.
        WriteSettingToRegistry("", "intSecurityPdfEmbeded", CStr(intSecurityPdfEmbeded))

        WriteSettingToRegistry("", "intBatesPdfFileSystem", CStr(intBatesPdfFileSystem))
        WriteSettingToRegistry("", "intBatesPdfForwarded", CStr(intBatesPdfForwarded))
        WriteSettingToRegistry("", "intBatesPdfAppended", CStr(intBatesPdfAppended))
        WriteSettingToRegistry("", "intBatesPdfConverted", CStr(intBatesPdfConverted))
        WriteSettingToRegistry("", "intBatesPdfEmbeded", CStr(intBatesPdfEmbeded))

        WriteSettingToRegistry("", "intEmbedExemptedAttachmentsToPdf", CStr(intEmbedExemptedAttachmentsToPdf))
        WriteSettingToRegistry("", "intStickyMailFlag", CStr(intStickyMailFlag))
        WriteSettingToRegistry("", "intAdditionalActionPostEmbedPdf", CStr(intAdditionalActionPostEmbedPdf))

        ' The mode flag and the three tag strings below it are stored as separate keys.
        WriteSettingToRegistry("", "intTagToEmbedPDFMode1", CStr(intTagToEmbedPDFMode1))

        WriteSettingToRegistry("", "strTagToEmbeddedPDF1", strTagToEmbeddedPDF1)
        WriteSettingToRegistry("", "strTagToEmbeddedPDF2", strTagToEmbeddedPDF2)
        WriteSettingToRegistry("", "strTagToEmbeddedPDF3", strTagToEmbeddedPDF3)
        WriteSettingToRegistry("", "intExcludeZIPEmbed", CStr(intExcludeZIPEmbed))
        WriteSettingToRegistry("", "intExcludeMSGEmbed", CStr(intExcludeMSGEmbed))
        WriteSettingToRegistry("", "intExcludeEMLEmbed", CStr(intExcludeEMLEmbed))

        ' Signature paths are written as they are. strSignatureImagePath is written third here but
        ' read first in ReadSettings.
        WriteSettingToRegistry("", "strSignaturePath", strSignaturePath)
        WriteSettingToRegistry("", "strSignatureCRTFile", strSignatureCRTFile)
        WriteSettingToRegistry("", "strSignatureImagePath", strSignatureImagePath)

        WriteSettingToRegistry("", "ImprintDateToSign", CStr(ImprintDateToSign))
        WriteSettingToRegistry("", "SignatureReason", SignatureReason)
        WriteSettingToRegistry("", "SignatureLocation", SignatureLocation)
        ' Stored and read back under the key strSPEnc, not under the field name.
        WriteSettingToRegistry("", "strSPEnc", strSignaturePassword)
        ' intAddSignature is saved separately from the five per-target signature flags that
        ' follow.
        WriteSettingToRegistry("", "intAddSignature", CStr(intAddSignature))
        WriteSettingToRegistry("", "intSignaturePdfFileSystem", CStr(intSignaturePdfFileSystem))
        WriteSettingToRegistry("", "intSignaturePdfForwarded", CStr(intSignaturePdfForwarded))
        WriteSettingToRegistry("", "intSignaturePdfAppended", CStr(intSignaturePdfAppended))
        WriteSettingToRegistry("", "intSignaturePdfConverted", CStr(intSignaturePdfConverted))
        WriteSettingToRegistry("", "intSignaturePdfEmbedded", CStr(intSignaturePdfEmbedded))

        ' Saved without the int prefix, matching the keys ReadSettings uses for these two fields.
        WriteSettingToRegistry("", "ApplyAdvancedEncryptionSettings", CStr(intApplyAdvancedEncryptionSettings))
        WriteSettingToRegistry("", "EncryptionAlgorithm", CStr(intEncryptionAlgorithm))

        ' The conformance level and the four encryption flags are saved as digits.
        WriteSettingToRegistry("", "intPdfConformanceLevel", CStr(intPdfConformanceLevel))
        WriteSettingToRegistry("", "intEncryptAll", CStr(intEncryptAll))
        WriteSettingToRegistry("", "intEncryptContent", CStr(intEncryptContent))
        WriteSettingToRegistry("", "intEncryptMetadata", CStr(intEncryptMetadata))
        WriteSettingToRegistry("", "intEncryptEmbeddedFiles", CStr(intEncryptEmbeddedFiles))

        ' Saved in the same order ReadSettings reads them, though only the key names matter.
        WriteSettingToRegistry("", "intImageDPI", CStr(intImageDPI))
        WriteSettingToRegistry("", "intEnableImageDpi", CStr(intEnableImageDpi))

        WriteSettingToRegistry("", "EmbedUniqueIdentifierToPdf", CStr(EmbedUniqueIdentifierToPdf))
        WriteSettingToRegistry("", "IdentifierDigits", CStr(IdentifierDigits))
        WriteSettingToRegistry("", "IdentifierStartAt", CStr(IdentifierStartAt))
        ' Prefix and suffix are saved untrimmed, so a leading or trailing space is stored too.
        WriteSettingToRegistry("", "IdentifierPrefix", IdentifierPrefix)
        WriteSettingToRegistry("", "IdentifierSuffix", IdentifierSuffix)
        ' Culture-dependent text. See the IdentifierFontSize field.
        WriteSettingToRegistry("", "IdentifierFontSize", CStr(IdentifierFontSize))
        WriteSettingToRegistry("", "IdentifierPlacement", CStr(IdentifierPlacement))
        WriteSettingToRegistry("", "IdentifierFontName", IdentifierFontName)
        WriteSettingToRegistry("", "IdentifierPages", CStr(IdentifierPages))

        ' Saved before PACKET_BATCH_SIZE is updated. If either write fails, the packet size step
        ' below is skipped and PACKET_BATCH_SIZE keeps its old value.
        WriteSettingToRegistry("", "intConversionBatchMode", CStr(intConversionBatchMode))
        WriteSettingToRegistry("", "intConversionBatchNumber", CStr(intConversionBatchNumber))

        ' Mode 0 means a fixed packet size of 10000. Any other mode takes the batch number from
        ' objGlobalSettings, not from this instance. The value just saved takes effect here only
        ' when this object is objGlobalSettings.
        If intConversionBatchMode = 0 Then
            ' Assigns the shared PACKET_BATCH_SIZE, so saving settings also changes the packet
            ' size used by any code that reads it.
            PACKET_BATCH_SIZE = 10000
        Else
            ' Example: mode 1 with objGlobalSettings.intConversionBatchNumber at 50 sets
            ' PACKET_BATCH_SIZE to 50, whatever this instance holds.
            PACKET_BATCH_SIZE = objGlobalSettings.intConversionBatchNumber
        End If

        ' Reached only when every write succeeded. It clears Err so the caller sees no stale
        ' error.
        Err.Clear()
        Exit Sub
WriteSettings_Error:
        ' No Resume follows, so WriteSettings returns normally after the handler and its caller
        ' cannot tell from the return alone that saving stopped early.
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "WriteSettings")
    End Sub

    ''' <summary>
    ''' Loads every option from the registry. A missing value takes the default passed as the third
    ''' argument. A value CInt, CBool or CSng cannot convert (including an empty string) raises an
    ''' error. The handler then takes over, and every field below that point keeps its previous
    ''' value.
    ''' </summary>
    Public Sub ReadSettings()

        ' Keys are read in a fixed order. An error at one key leaves every field read later at its
        ' previous value, which is its initializer on a first call.
        On Error GoTo ReadSettings_Error

        ' The separator must match the one WriteSettings used for BofList and EofList.
        dicBofList.FromString(ReadSettingFromRegistry("", "BofList", ""), vbNewLine)
        ' Uses the same vbNewLine separator as the EofList write.
        dicEofList.FromString(ReadSettingFromRegistry("", "EofList", ""), vbNewLine)
        ' String reads cannot fail conversion, so these three lines never end the read early.
        strTo = ReadSettingFromRegistry("", "strTo", "")
        strCC = ReadSettingFromRegistry("", "strCC", "")
        strFrom = ReadSettingFromRegistry("", "strFrom", "")
        ' Flags like this default to "0" when absent. A stored non-numeric value aborts the rest
        ' of the read.
        intTagForwardedEmailAsComplete = CInt(ReadSettingFromRegistry("", "intTagForwardedEmailAsComplete", "0"))
        ' With no stored value, the tag becomes (FORWARD COMPLETED).
        strForwardCompleteTag = ReadSettingFromRegistry("", "strForwardCompleteTag", "(FORWARD COMPLETED)")
        DefaultTemplateWatermark1 = ReadSettingFromRegistry("", "DefaultTemplateWatermark1", "")
        DefaultTemplateSecurity1 = ReadSettingFromRegistry("", "DefaultTemplateSecurity1", "")
        DefaultTemplateBates1 = ReadSettingFromRegistry("", "DefaultTemplateBates1", "")

        DefaultTemplateWatermarkAdvanced = ReadSettingFromRegistry("", "DefaultTemplateWatermarkAdvanced", "")
        DefaultTemplateSecurityAdvanced = ReadSettingFromRegistry("", "DefaultTemplateSecurityAdvanced", "")

        DefaultTemplateBatesAdvanced = ReadSettingFromRegistry("", "DefaultTemplateBatesAdvanced", "")

        ' Both page setup flags default to "0".
        intOverwritePageSetup = CInt(ReadSettingFromRegistry("", "intOverwritePageSetup", "0"))
        intOverwritePageSetupAdvanced = CInt(ReadSettingFromRegistry("", "intOverwritePageSetupAdvanced", "0"))
        intAttachmentOutputAdvanced = CInt(ReadSettingFromRegistry("", "intAttachmentOutputAdvanced", "0"))
        ' The defaults "4" here and for intPageSize are stored option values. They are not
        ' converted or checked here.
        intPaperSizeAdvanced = CInt(ReadSettingFromRegistry("", "intPageSizeAdvanced", "4"))
        intPaperOrientationAdvanced = CInt(ReadSettingFromRegistry("", "OrientationAdvanced", "0"))
        HidePopupMessage = CInt(ReadSettingFromRegistry("", "HidePopupMessage", "0"))
        ' Defaults to "1". Most other flags in this block default to "0".
        FlattenFormFields = CInt(ReadSettingFromRegistry("", "FlattenFormFields", "1"))
        ' Read with default "4", the same value used for the Advanced page size.
        intPaperSize = CInt(ReadSettingFromRegistry("", "intPageSize", "4"))
        intPaperOrientation = CInt(ReadSettingFromRegistry("", "Orientation", "0"))
        intSaveAttachments = CInt(ReadSettingFromRegistry("", "SaveAttachments", "0"))

        intExcelPrintHeadings = CInt(ReadSettingFromRegistry("", "intExcelPrintHeadings", "0"))
        intExcelPrintGridlines = CInt(ReadSettingFromRegistry("", "intExcelPrintGridlines", "0"))
        intExcelCenterHorizontally = CInt(ReadSettingFromRegistry("", "intExcelCenterHorizontally", "0"))
        intExcelCenterVertically = CInt(ReadSettingFromRegistry("", "intExcelCenterVertically", "0"))

        ' Both subfolder flags default to "1".
        intOutputToSubFolder = CInt(ReadSettingFromRegistry("", "OutputToSubFolder", "1"))
        intOutputEmailPDFToSubFolder = CInt(ReadSettingFromRegistry("", "intOutputEmailPDFToSubFolder", "1"))
        intExcludeInlineImages = CInt(ReadSettingFromRegistry("", "ExcludeInlineImages", "0"))
        intExcludeHiddenAttachments = CInt(ReadSettingFromRegistry("", "ExcludeHiddenAttachments", "0"))
        intConvertUnprocessedEmailsAtOutlookStartup = CInt(ReadSettingFromRegistry("", "ConvertEmailsAtOutlookStartup", "0"))
        ' Still the encrypted registry text at this point. It is only decrypted at the very end,
        ' after every other read has succeeded.
        strLicenseXML = ReadSettingFromRegistry("", "linfo", "")
        ' Read after linfo. If this CInt fails, strLicenseXML is left holding the encrypted text.
        intEncryptedPdfPolicy = CInt(ReadSettingFromRegistry("", "intEncryptedPdfPolicy", "0"))
        intEmbedPdfsBOF = CInt(ReadSettingFromRegistry("", "intEmbedPdfsBOF", "0"))
        intEmbedPdfsEOF = CInt(ReadSettingFromRegistry("", "intEmbedPdfsEOF", "0"))
        AddEmailBodyToIndividualPDFAttachment = CInt(ReadSettingFromRegistry("", "AddEmailBodyToIndividualPDFAttachment", "0"))
        intAddPageNumberToAppendedPDF = CInt(ReadSettingFromRegistry("", "intAddPageNumberToAppendedPDF", "0"))
        intOpenOutputFolder = CInt(ReadSettingFromRegistry("", "intOpenOutputFolder", "0"))
        intOpenOutputFile = CInt(ReadSettingFromRegistry("", "intOpenOutputFile", "0"))
        intDeleteAutoProcessedItems = CInt(ReadSettingFromRegistry("", "intDeleteAutoProcessedItems", "0"))
        ' Defaults to "1", and intByPassConvertedEmails below does the same.
        ' intDeleteAutoProcessedItems above defaults to "0".
        intMarkEmailReadAfterAutomation = CInt(ReadSettingFromRegistry("", "intMarkEmailReadAfterAutomation", "1"))
        intByPassConvertedEmails = CInt(ReadSettingFromRegistry("", "intByPassConvertedEmails", "1"))

        ' Default "1" matches the field initializer.
        intAddBookmark = CInt(ReadSettingFromRegistry("", "intAddBookmark", "1"))
        intOverwriteAttachments = CInt(ReadSettingFromRegistry("", "intOverwriteAttachments", "0"))
        intExcludeAttachmentsOutputForAuto = CInt(ReadSettingFromRegistry("", "ExcludeAttachmentsOutputForAuto", "0"))
        intAppendPDFOption = CInt(ReadSettingFromRegistry("", "intAppendPDFOption", "0"))
        ' Trimmed to match the trimmed value WriteSettings stores.
        DateFormatToUse = Trim(ReadSettingFromRegistry("", "DateFormatToUse", "yyyy-MM-dd-HH-mm-ss"))
        ' Plain string read with an empty default. It is not trimmed, unlike DateFormatToUse.
        AppliedLanguage = ReadSettingFromRegistry("", "AppliedLanguage", "")

        int2PagesPDF = CInt(ReadSettingFromRegistry("", "int2PagesPDF", "0"))
        ' Defaults to "1", while int2PagesPDF defaults to "0".
        intPagesEmail = CInt(ReadSettingFromRegistry("", "intPagesEmail", "1"))

        intPrintEmailAttachmentNameInHeader = CInt(ReadSettingFromRegistry("", "intPrintEmailAttachmentNameInHeader", "1"))
        intPrefixReceivedTimeInBookmarkEntry = CInt(ReadSettingFromRegistry("", "intPrefixReceivedTimeInBookmarkEntry", "0"))
        intFileNameTitleLocation = CInt(ReadSettingFromRegistry("", "intFileNameTitleLocation", "1"))

        ' Read here rather than early, so an error in any earlier key leaves it at its initializer
        ' 0.
        intCheckNewVersion = CInt(ReadSettingFromRegistry("", "intCheckNewVersion", "0"))
        ' Defaults to "1", though the field starts at 0.
        intContextMenuOnTop = CInt(ReadSettingFromRegistry("", "intContextMenuOnTop", "1"))
        ' CBool accepts both "True"/"False" as written by WriteSettings and numeric text such as
        ' the default "1". Any nonzero number reads as True.
        intAddImageFileNameInPdf = CBool(ReadSettingFromRegistry("", "intAddImageFileNameInPdf", "1"))
        intEmailAtEnd = CInt(ReadSettingFromRegistry("", "intEmailAtEnd", "0"))
        ' Both quick-mode defaults use "0". The derived modes below are computed from whatever
        ' these reads return.
        intQuickSaveAsPdfDefault = CInt(ReadSettingFromRegistry("", "intQuickSaveAsPdfDefault", "0"))
        intQuickForwardAsPdfDefault = CInt(ReadSettingFromRegistry("", "intQuickForwardAsPdfDefault", "0"))
        ' Derived after the stored defaults are loaded, so this must stay below the two reads
        ' above it.
        intQuickSaveAsPdf = GetSaveAsPdfQuickMode(intQuickSaveAsPdfDefault)
        intQuickForwardAsPdf = GetForwardAsPdfQuickMode(intQuickForwardAsPdfDefault)
        ' Read after the quick modes are derived. A failure here leaves the derived modes already
        ' updated.
        intExcludeAttachmentPDFs = CInt(ReadSettingFromRegistry("", "intExcludeAttachmentPDFs", "0"))

        'monitored folders

        objMonitoredFolders = New cMonitoredFolders()
        ' A new cMonitoredFolders is created on every read, so folders from a previous read are
        ' dropped. FromString is only called for a non-empty value. With no stored value the
        ' collection stays empty.
        Dim strFolders As String = ReadSettingFromRegistry("", "AutoMonitoredFolders", "")
        If strFolders <> "" Then
            objMonitoredFolders.FromString(strFolders)
        End If
        ' Only the first naming part defaults to "Subject". Parts 2 to 5 default to empty, and
        ' their separators default to "None".
        strDefaultNameMail1 = ReadSettingFromRegistry("", "strDefaultNameMail1", "Subject")
        strDefaultNameMail2 = ReadSettingFromRegistry("", "strDefaultNameMail2", "")
        strDefaultNameMail3 = ReadSettingFromRegistry("", "strDefaultNameMail3", "")
        strDefaultNameMail4 = ReadSettingFromRegistry("", "strDefaultNameMail4", "")
        strDefaultNameMail5 = ReadSettingFromRegistry("", "strDefaultNameMail5", "")
        strDefaultNameSeparatorMail = ReadSettingFromRegistry("", "strDefaultNameSeparatorMail", "None")
        strDefaultNameSeparatorMail2 = ReadSettingFromRegistry("", "strDefaultNameSeparatorMail2", "None")
        strDefaultNameSeparatorMail3 = ReadSettingFromRegistry("", "strDefaultNameSeparatorMail3", "None")
        strDefaultNameSeparatorMail4 = ReadSettingFromRegistry("", "strDefaultNameSeparatorMail4", "None")
        strDefaultNameAppointment1 = ReadSettingFromRegistry("", "strDefaultNameAppointment1", "Subject")
        strDefaultNameAppointment2 = ReadSettingFromRegistry("", "strDefaultNameAppointment2", "")
        strDefaultNameAppointment3 = ReadSettingFromRegistry("", "strDefaultNameAppointment3", "")
        strDefaultNameAppointment4 = ReadSettingFromRegistry("", "strDefaultNameAppointment4", "")
        strDefaultNameAppointment5 = ReadSettingFromRegistry("", "strDefaultNameAppointment5", "")
        strDefaultNameSeparatorAppointment = ReadSettingFromRegistry("", "strDefaultNameSeparatorAppointment", "None")
        strDefaultNameSeparatorAppointment2 = ReadSettingFromRegistry("", "strDefaultNameSeparatorAppointment2", "None")
        strDefaultNameSeparatorAppointment3 = ReadSettingFromRegistry("", "strDefaultNameSeparatorAppointment3", "None")
        strDefaultNameSeparatorAppointment4 = ReadSettingFromRegistry("", "strDefaultNameSeparatorAppointment4", "None")
        strDefaultNameTask1 = ReadSettingFromRegistry("", "strDefaultNameTask1", "Subject")
        strDefaultNameTask2 = ReadSettingFromRegistry("", "strDefaultNameTask2", "")
        strDefaultNameTask3 = ReadSettingFromRegistry("", "strDefaultNameTask3", "")
        strDefaultNameTask4 = ReadSettingFromRegistry("", "strDefaultNameTask4", "")
        strDefaultNameTask5 = ReadSettingFromRegistry("", "strDefaultNameTask5", "")
        strDefaultNameSeparatorTask = ReadSettingFromRegistry("", "strDefaultNameSeparatorTask", "None")
        strDefaultNameSeparatorTask2 = ReadSettingFromRegistry("", "strDefaultNameSeparatorTask2", "None")
        strDefaultNameSeparatorTask3 = ReadSettingFromRegistry("", "strDefaultNameSeparatorTask3", "None")
        strDefaultNameSeparatorTask4 = ReadSettingFromRegistry("", "strDefaultNameSeparatorTask4", "None")

        ' Defaults to "0", and strGenericName and strBatchFolderPath below default to empty.
        intBatchNamingOption = CInt(ReadSettingFromRegistry("", "intBatchNamingOption", "0"))
        strGenericName = ReadSettingFromRegistry("", "strGenericName", "")
        ' Default 2 differs from the field initializer of 1. A first run without this key ends up
        ' with 2.
        intOverwritePdfOutput = CInt(ReadSettingFromRegistry("", "intOverwritePdfOutput", "2"))
        strBatchFolderPath = ReadSettingFromRegistry("", "strBatchFolderPath", "")

        ' All three exclusion flags default to "0", matching their initializers.
        intExcludeZIP = CInt(ReadSettingFromRegistry("", "intExcludeZIP", "0"))
        intExcludeMSG = CInt(ReadSettingFromRegistry("", "intExcludeMSG", "0"))
        intExcludeEML = CInt(ReadSettingFromRegistry("", "intExcludeEML", "0"))

        ' With no stored value, FromString receives an empty string.
        Extensions.FromString(ReadSettingFromRegistry("", "AttachmentExtensions", ""), ",")
        ' Same comma separator as the AttachmentExtensions2 write.
        Extensions2.FromString(ReadSettingFromRegistry("", "AttachmentExtensions2", ""), ",")
        intAddPageNumber = CInt(ReadSettingFromRegistry("", "intAddPageNumber", "0"))
        ' Reads intPageNumberChoice with default "2", although the field initializer is 0.
        intPageNumberLocation = CInt(ReadSettingFromRegistry("", "intPageNumberChoice", "2"))
        ' Footer-named keys fill the title caption fields. strTitleCaption defaults to empty.
        intAddTitleCaption = CInt(ReadSettingFromRegistry("", "intAddFooterCaption", "0"))
        strTitleCaption = ReadSettingFromRegistry("", "strFooterCaption", "")
        intTitleCaptionLocation = CInt(ReadSettingFromRegistry("", "intTitleCaptionLocation", "0"))
        intAddPagesCountInBookmark = CInt(ReadSettingFromRegistry("", "intAddPagesCountInBookmark", "1"))
        ' Default "2" rather than 0 or 1.
        intConvertNewAttachmentToPdf = CInt(ReadSettingFromRegistry("", "intConvertNewAttachmentToPdf", "2"))
        intConvertMsgToPdf = CInt(ReadSettingFromRegistry("", "intConvertMsgToPdf", "0"))
        intMsgSaveAsPdfChoice = CInt(ReadSettingFromRegistry("", "intMsgSaveAsPdfChoice", "0"))
        intConvertZipToPdf = CInt(ReadSettingFromRegistry("", "intConvertZipToPdf", "0"))
        intZipSaveAsPdfChoice = CInt(ReadSettingFromRegistry("", "intZipSaveAsPdfChoice", "0"))
        intDiscardMessageHeaders = CInt(ReadSettingFromRegistry("", "intDiscardMessageHeaders", "0"))
        ' Defaults to "1".
        intEmbedUnsupportedAttachmentsInOriginalFormat = CInt(ReadSettingFromRegistry("", "intEmbedUnsupportedAttachmentsInOriginalFormat", "1"))
        RetainExistingBookmarksInCombinedPdf = CInt(ReadSettingFromRegistry("", "RetainExistingBookmarksInCombinedPdf", "0"))
        intUseMemoFirstPageEmailInPdf = CInt(ReadSettingFromRegistry("", "intUseMemoFirstPageEmailInPdf", "0"))
        intUseImageOriginalSize = CInt(ReadSettingFromRegistry("", "intUseImageOriginalSize", "0"))
        intIgnorePassword = CInt(ReadSettingFromRegistry("", "intIgnorePassword", "0"))
        intIgnoreStylesInHTMLAttachment = CInt(ReadSettingFromRegistry("", "intIgnoreStylesInHTMLAttachment", "0"))
        intIncludeMarkup = CInt(ReadSettingFromRegistry("", "intIncludeMarkup", "0"))
        intPDFACompliant = CInt(ReadSettingFromRegistry("", "intPDFACompliant", "0"))
        intPDFGrayscale = CInt(ReadSettingFromRegistry("", "intPDFGrayscale", "0"))
        intPDFOptimizedFor = CInt(ReadSettingFromRegistry("", "intPDFOptimizedFor", "0"))
        intDiscardEmailAddresses = CInt(ReadSettingFromRegistry("", "intDiscardEmailAddresses", "0"))
        intEmbedPasswordProtectedPdfs = CInt(ReadSettingFromRegistry("", "intEmbedPasswordProtectedPdfs", "0"))
        ' Attachment naming parts and separators default to empty, unlike the "None" separators
        ' above.
        strDefaultNameAttachment1 = ReadSettingFromRegistry("", "strDefaultNameAttachment1", "")
        strDefaultNameAttachment2 = ReadSettingFromRegistry("", "strDefaultNameAttachment2", "")
        strDefaultNameSeparatorAttachment = ReadSettingFromRegistry("", "strDefaultNameSeparatorAttachment", "")
        strDefaultNameSeparatorAttachment2 = ReadSettingFromRegistry("", "strDefaultNameSeparatorAttachment2", "")

        ' Bates, watermark, security and signature defaults are on only for the FileSystem output
        ' (and for Bates and watermark also for Forwarded). The other targets default to off.
        intBatesPdfFileSystem = CInt(ReadSettingFromRegistry("", "intBatesPdfFileSystem", "1"))
        intBatesPdfForwarded = CInt(ReadSettingFromRegistry("", "intBatesPdfForwarded", "1"))
        intBatesPdfAppended = CInt(ReadSettingFromRegistry("", "intBatesPdfAppended", "0"))
        intBatesPdfConverted = CInt(ReadSettingFromRegistry("", "intBatesPdfConverted", "0"))
        intBatesPdfEmbeded = CInt(ReadSettingFromRegistry("", "intBatesPdfEmbeded", "0"))

        intWatermarkPdfFileSystem = CInt(ReadSettingFromRegistry("", "intWatermarkPdfFileSystem", "1"))
        intWatermarkPdfForwarded = CInt(ReadSettingFromRegistry("", "intWatermarkPdfForwarded", "1"))
        intWatermarkPdfAppended = CInt(ReadSettingFromRegistry("", "intWatermarkPdfAppended", "0"))
        intWatermarkPdfEmbeded = CInt(ReadSettingFromRegistry("", "intWatermarkPdfEmbeded", "0"))
        intWatermarkPdfConverted = CInt(ReadSettingFromRegistry("", "intWatermarkPdfConverted", "0"))

        intSecurityPdfFileSystem = CInt(ReadSettingFromRegistry("", "intSecurityPdfFileSystem", "1"))
        intSecurityPdfForwarded = CInt(ReadSettingFromRegistry("", "intSecurityPdfForwarded", "0"))
        intSecurityPdfAppended = CInt(ReadSettingFromRegistry("", "intSecurityPdfAppended", "0"))
        intSecurityPdfConverted = CInt(ReadSettingFromRegistry("", "intSecurityPdfConverted", "0"))
        intSecurityPdfEmbeded = CInt(ReadSettingFromRegistry("", "intSecurityPdfEmbeded", "0"))

        ' Defaults to "1", as does intStickyMailFlag on the next line.
        intEmbedExemptedAttachmentsToPdf = CInt(ReadSettingFromRegistry("", "intEmbedExemptedAttachmentsToPdf", "1"))
        intStickyMailFlag = CInt(ReadSettingFromRegistry("", "intStickyMailFlag", "1"))
        intAdditionalActionPostEmbedPdf = CInt(ReadSettingFromRegistry("", "intAdditionalActionPostEmbedPdf", "0"))

        ' Defaults to "1".
        intTagToEmbedPDFMode1 = CInt(ReadSettingFromRegistry("", "intTagToEmbedPDFMode1", "1"))
        strTagToEmbeddedPDF1 = ReadSettingFromRegistry("", "strTagToEmbeddedPDF1", "")
        ' Only tags 2 and 3 have non-empty defaults. Tag 1 defaults to empty.
        strTagToEmbeddedPDF2 = ReadSettingFromRegistry("", "strTagToEmbeddedPDF2", "All_Attachments")
        strTagToEmbeddedPDF3 = ReadSettingFromRegistry("", "strTagToEmbeddedPDF3", "All_Attachments_and_Email")
        intExcludeZIPEmbed = CInt(ReadSettingFromRegistry("", "intExcludeZIPEmbed", "0"))
        intExcludeMSGEmbed = CInt(ReadSettingFromRegistry("", "intExcludeMSGEmbed", "0"))
        intExcludeEMLEmbed = CInt(ReadSettingFromRegistry("", "intExcludeEMLEmbed", "0"))
        ' Defaults to "0". SignatureReason and SignatureLocation then fall back to fixed text when
        ' their keys are absent.
        ImprintDateToSign = CInt(ReadSettingFromRegistry("", "ImprintDateToSign", "0"))
        SignatureReason = ReadSettingFromRegistry("", "SignatureReason", "Legal agreement between the seller and the buyer about the purchase")
        SignatureLocation = ReadSettingFromRegistry("", "SignatureLocation", "New York, USA")
        strSignatureImagePath = ReadSettingFromRegistry("", "strSignatureImagePath", "")
        strSignaturePath = ReadSettingFromRegistry("", "strSignaturePath", "")
        strSignatureCRTFile = ReadSettingFromRegistry("", "strSignatureCRTFile", "")
        ' Read from strSPEnc and returned as stored. No fncDecrypt is applied to it in this
        ' method.
        strSignaturePassword = ReadSettingFromRegistry("", "strSPEnc", "")


        ' Read before intAddSignature. The order does not matter since neither read depends on the
        ' other.
        intSignaturePdfFileSystem = CInt(ReadSettingFromRegistry("", "intSignaturePdfFileSystem", "1"))
        intAddSignature = CInt(ReadSettingFromRegistry("", "intAddSignature", "0"))
        intSignaturePdfForwarded = CInt(ReadSettingFromRegistry("", "intSignaturePdfForwarded", "0"))
        intSignaturePdfAppended = CInt(ReadSettingFromRegistry("", "intSignaturePdfAppended", "0"))
        intSignaturePdfConverted = CInt(ReadSettingFromRegistry("", "intSignaturePdfConverted", "0"))
        intSignaturePdfEmbedded = CInt(ReadSettingFromRegistry("", "intSignaturePdfEmbedded", "0"))

        intApplyAdvancedEncryptionSettings = CInt(ReadSettingFromRegistry("", "ApplyAdvancedEncryptionSettings", "0"))
        ' Default "2" is a stored option value. It is neither converted nor checked here.
        intEncryptionAlgorithm = CInt(ReadSettingFromRegistry("", "EncryptionAlgorithm", "2"))

        intPdfConformanceLevel = CInt(ReadSettingFromRegistry("", "intPdfConformanceLevel", "0"))
        ' Only this encryption flag defaults to "1".
        intEncryptAll = CInt(ReadSettingFromRegistry("", "intEncryptAll", "1"))
        intEncryptContent = CInt(ReadSettingFromRegistry("", "intEncryptContent", "0"))
        intEncryptMetadata = CInt(ReadSettingFromRegistry("", "intEncryptMetadata", "0"))
        intEncryptEmbeddedFiles = CInt(ReadSettingFromRegistry("", "intEncryptEmbeddedFiles", "0"))

        ' Default "0" for both DPI settings.
        intImageDPI = CInt(ReadSettingFromRegistry("", "intImageDPI", "0"))
        intEnableImageDpi = CInt(ReadSettingFromRegistry("", "intEnableImageDpi", "0"))

        EmbedUniqueIdentifierToPdf = CInt(ReadSettingFromRegistry("", "EmbedUniqueIdentifierToPdf", "0"))
        ' Defaults to 8 digits, with numbering starting at 1.
        IdentifierDigits = CInt(ReadSettingFromRegistry("", "IdentifierDigits", "8"))
        IdentifierStartAt = CInt(ReadSettingFromRegistry("", "IdentifierStartAt", "1"))
        ' The default prefix ends with a space and the default suffix starts with one. These
        ' strings are not trimmed, so the spaces reach whatever uses them.
        IdentifierPrefix = ReadSettingFromRegistry("", "IdentifierPrefix", "%USER% ")
        IdentifierSuffix = ReadSettingFromRegistry("", "IdentifierSuffix", " %NOW%")
        ' Culture-dependent parse. See the IdentifierFontSize field.
        IdentifierFontSize = CSng(ReadSettingFromRegistry("", "IdentifierFontSize", "10"))
        IdentifierPlacement = CInt(ReadSettingFromRegistry("", "IdentifierPlacement", "0"))
        ' Font name defaults to Helvetica and is stored as plain text.
        IdentifierFontName = ReadSettingFromRegistry("", "IdentifierFontName", "Helvetica")
        ' Defaults to "0", like IdentifierPlacement.
        IdentifierPages = CInt(ReadSettingFromRegistry("", "IdentifierPages", "0"))

        ' Defaults give mode 2 and number 150. A first run therefore sets PACKET_BATCH_SIZE to
        ' objGlobalSettings.intConversionBatchNumber, which is 150 when this object is
        ' objGlobalSettings.
        intConversionBatchMode = CInt(ReadSettingFromRegistry("", "intConversionBatchMode", "2"))
        ' Defaults to 150. That value only reaches PACKET_BATCH_SIZE through objGlobalSettings,
        ' not directly from this field.
        intConversionBatchNumber = CInt(ReadSettingFromRegistry("", "intConversionBatchNumber", "150"))

        ' Must come after the two reads above, since it depends on intConversionBatchMode. Mode 0
        ' gives 10000.
        If intConversionBatchMode = 0 Then
            ' Overwrites the shared PACKET_BATCH_SIZE each time settings are read.
            PACKET_BATCH_SIZE = 10000
        Else
            ' Uses objGlobalSettings, so reading into a different cSettings instance still takes
            ' the packet size from the global object.
            PACKET_BATCH_SIZE = objGlobalSettings.intConversionBatchNumber
        End If

        ' Reached only if every read above succeeded. An earlier error leaves strLicenseXML
        ' holding the encrypted registry text. An empty value means no licence is stored, and
        ' fncDecrypt is not called for it.
        If strLicenseXML <> "" Then strLicenseXML = fncDecrypt(strLicenseXML)
        ' Clears Err after a full, successful read.
        Err.Clear()
        Exit Sub
ReadSettings_Error:
        ' With no Resume, ReadSettings returns normally after the handler, leaving the fields set
        ' up to the failing key and the rest unchanged.
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "ReadSettings")
    End Sub

End Class
