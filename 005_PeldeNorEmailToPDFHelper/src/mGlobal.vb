Imports System.Windows.Forms

Public Module mGlobal
    Public Const TOOLBARNAME As String = "Email to PDF for Outlook"

    Public objGlobalSettings As cSettings
    Public blnAddinMode As Boolean = False
    Public ContextMenuOnTop As Integer = 1
    Public Const InnerAttachmentSpace As String = "---"

    Public Const EXEMPTED_FILE = "ExtLst.txt"
    Public Const REORDER_FILE = "ReorderList.txt"
    Public Const APP_TITLE As String = "PeldeNor Email to PDF"
    Public Const EXPORT_WORD_PDF As String = " Adobe Portable (*.pdf)"
    ''' <summary>
    ''' Same MAPI string namespace as strFieldtagWithoutQuote but opening with a double-quote
    ''' character; change both together.
    ''' </summary>
    Public Const strFieldtag As String = """http://schemas.microsoft.com/mapi/string/{00020329-0000-0000-C000-000000000046}"
    Public Const strFieldtagWithoutQuote As String = "http://schemas.microsoft.com/mapi/string/{00020329-0000-0000-C000-000000000046}"

    ''' <summary>
    ''' Only None and IndividualPDF have explicit values; the rest count up from 0, so
    ''' MergeAllAttachments is 1 and AttachmentToIndividualPdfOnly is 10. Inserting or reordering
    ''' members changes every later value.
    ''' </summary>
    Public Enum enPDFExportMode
        None = -1
        IndividualPDF = 0
        MergeAllAttachments 'Option
        MergeAllAttachmentsAndEmail 'Option
        Portfolio
        EmailToPdfWithOriginalAttachments
        EmailToPdfWithoutAttachments
        MSGfile
        EmbedAttachments
        EmailBodyToPdfPageAndEmbedAttachments
        MergeAllAttachmentsOnly
        AttachmentToIndividualPdfOnly

        ' The names the converter, the add-in and the batch program use for these modes; the
        ' value is what travels on the command line, so names of the same mode share it.

        ' -1 no mode chosen / not yet known (batch: -1 = use the quick default); eIncludeBatesNumber is only a default-parameter flag
        Unknown = None
        enUnknown = None
        eIncludeBatesNumber = None

        ' 0 email as PDF, each attachment to its own PDF (sticky: attachments to individual PDFs)
        SaveAsSeparatePDFs = IndividualPDF
        CurrentEmailOnlySeparatePdfs = IndividualPDF
        enSeparate = IndividualPDF
        IndividualPdfs = IndividualPDF
        fileOwnPDF = IndividualPDF
        IndividualPDFWithAttachments = IndividualPDF
        PDF_INDIVIDUALLY_ONLY = IndividualPDF
        TagBasedEmbeddedPDF1 = IndividualPDF
        NeitherSaveNorAttach = IndividualPDF
        MergedAttachmentsToPDF = IndividualPDF

        ' 1 email as PDF, attachments combined into one other PDF (sticky: attachments merged into one PDF)
        CombineAttachmentsIntoOnePDF = MergeAllAttachments
        CurrentEmailAttachmentsIntoOnePDF = MergeAllAttachments
        enCombineAttachmentsIntoPdf = MergeAllAttachments
        MergedAttachmentsOnly = MergeAllAttachments
        SinglePDFWithAttachments = MergeAllAttachments
        ConvertWithoutAutomaticNames = MergeAllAttachments
        enSinglePDFPages = MergeAllAttachments
        TagBasedEmbeddedPDF2 = MergeAllAttachments
        SaveAsAttachmentsPDF = MergeAllAttachments

        ' 2 email and attachments as pages of one PDF (sticky: email + attachments into one PDF)
        CombineAllIntoOnePDF = MergeAllAttachmentsAndEmail
        CurrentEmailAndAttachmentsIntoOnePDF = MergeAllAttachmentsAndEmail
        enCombineAllIntoOnePdf = MergeAllAttachmentsAndEmail
        AttachmentsAndMessageBodyToSinglePDFEmbedPages = MergeAllAttachmentsAndEmail
        MergedEmailAndAttachments = MergeAllAttachmentsAndEmail
        msgOnePDF = MergeAllAttachmentsAndEmail
        IndividualPDFWithNoAttachment = MergeAllAttachmentsAndEmail
        enEmailFormatPDFPortfolio = MergeAllAttachmentsAndEmail
        SeperateFilePerEmail = MergeAllAttachmentsAndEmail
        TagBasedEmbeddedPDF3 = MergeAllAttachmentsAndEmail
        AppendToEmbeddedPDF = MergeAllAttachmentsAndEmail
        SaveAsRawAttachments = MergeAllAttachmentsAndEmail

        ' 3 email as PDF with the original attachments embedded (PDF Portfolio)
        PDFPortfolio = Portfolio
        enSavePdfPortfolio = Portfolio
        msgSaveAsPDFPortfolio = Portfolio
        InMemory = Portfolio
        MergeAttsSeparatedDontConvert = Portfolio
        enPDFPortfolio = Portfolio
        PdfAttachmentOnly1 = Portfolio

        ' 4 email as PDF, original attachments saved / forwarded outside as files (enNoImageSub: naming flag only)
        EmailWithOriginalAttachments = EmailToPdfWithOriginalAttachments
        enCombineSeparateAttachmentsIntoEachPdf = EmailToPdfWithOriginalAttachments
        CurrentEmailAsForwardAndAttachmentsIntoOnePDF = EmailToPdfWithOriginalAttachments
        ConvertWithAutomaticNames = EmailToPdfWithOriginalAttachments
        enWorkflow = EmailToPdfWithOriginalAttachments
        PdfImagesAllInOne = EmailToPdfWithOriginalAttachments
        enNoImageSub = EmailToPdfWithOriginalAttachments

        ' 5 email as PDF without attachments (003 "pdfOnly" is this same identifier: VB ignores case)
        MergedEmailWOAttachment = EmailToPdfWithoutAttachments
        CurrentEmailAsForwardOnlyMsgAndAttachmentsIntoOnePDF = EmailToPdfWithoutAttachments
        enCombineSeparateAttachmentsIntoEachPdfPlusEmailAsSeparateOne = EmailToPdfWithoutAttachments
        PDFOnly = EmailToPdfWithoutAttachments
        UserChoice = EmailToPdfWithoutAttachments
        enPDFSinglePortfolio = EmailToPdfWithoutAttachments

        ' 6 the email itself as an unconverted .msg/.eml file (append "As MSG", portfolio "Embed Email as MSG")
        SaveAsMsgCompact = MSGfile
        enPDFPages = MSGfile
        PdfImagesPerEmail = MSGfile
        SaveAsEML = MSGfile

        ' 7 the original attachments embedded unconverted (append "As Original Attachments")
        SaveAsMsgCompactAndOriginalAttachmentsOnly = EmbedAttachments
        enSkipPDF = EmbedAttachments
        SinglePdfPerImage = EmbedAttachments

        ' 8 email (and emails) as PDF pages, original attachments embedded
        AddSelectedOrigonalAttachmentsToExistingPdf = EmailBodyToPdfPageAndEmbedAttachments
        EmailAttachmentsIntoOnePDF = EmailBodyToPdfPageAndEmbedAttachments
        enCombineAllEmailAttachmentsIntoOnePdf = EmailBodyToPdfPageAndEmbedAttachments
        enPDFAttachmentPortfolio = EmailBodyToPdfPageAndEmbedAttachments
        PdfImagesText = EmailBodyToPdfPageAndEmbedAttachments

        ' 9 attachments only, combined into one PDF, no email
        AttachmentsOnlyMerged = MergeAllAttachmentsOnly
        combineAttachments_C = MergeAllAttachmentsOnly
        combineAttachments_F = MergeAllAttachmentsOnly
        SaveAttachmentOnlyAtOnce = MergeAllAttachmentsOnly
        stlPdfAttachmentsOnly = MergeAllAttachmentsOnly
        enSinglePDFPagesExport = MergeAllAttachmentsOnly

        ' 10 attachments only, each to its own PDF, no email
        AttachmentsOnlyIndividual = AttachmentToIndividualPdfOnly
        saveAttachmentsToOwnPDFs_F = AttachmentToIndividualPdfOnly
        SaveAttachmentOnly = AttachmentToIndividualPdfOnly
        odUnsupportedAttachmentsOnly = AttachmentToIndividualPdfOnly
        PDF_INDIVIDUALLY_ONLY_AND_DELETE_ATTACHMENT = AttachmentToIndividualPdfOnly
        enPDFAttachmentSinglePortfolio = AttachmentToIndividualPdfOnly

        ' 11 new: several items / all files of a folder or zip merged into one PDF (001 merge/append fallback)
        SinglePDF = 11
        fileSinglePDF = SinglePDF
    End Enum
    Public Const STICKY_PDF_NAME_MERGED As String = "All_Attachments"
    Public Const STICKY_PDF_NAME_MERGED_EMAIL As String = "All_Attachments_and_Email"
    Public Const STICKY_PDF_NAME As String = "_Converted"
    Public Const APP_CODE As String = "DEO"
    Public Const DOCUMENTPROCESSOR As String = "PeldeNor.EmailToPDFProcess"
    Public Const HELPCHM As String = "EmailToPDF.pdf"
    Public Const PASSWORD_EXT = ".PASSWORD"
    Public blnDebugMode As Boolean = False
    Public Const CONST_MAX_ITEMS_FOR_ONE_PDF As Integer = 10000
    Public Const LANG_COMBINE_ALL_INTO_ONE_PDF As String = "Combine item and attachments to one PDF"
    Public Const LANG_COMBINE_ITEMS_TO_PDF_PORTFOLIO As String = "Combine selected items to one PDF (Portfolio)"
    Public Const LANG_COMBINE_INTO_PDF_PORTFOLIO As String = "Combine all items to one PDF (Portfolio)"
    Public Const LANG_COMBINE_INTO_ONE_PDF As String = "Combine all items to one PDF"
    Public IsEnterpriseSetup As Boolean = False
    Public LANG_FORWARD_COMBINE_ATTACHMENTS_TO_ONE_PDF As String = "Foward as PDF and combine attachments as another PDF"
    Public LANG_FOWARD_AS_PDF_WITH_ORIGINAL_ATTACHMENTS_AS_FILES As String = "Forward as PDF with attachments outside as original files"
    Public LANG_SAVE_AS_PDF_WITH_ORIGINAL_ATTACHMENTS_AS_FILES As String = "Save as PDF with attachments saved outside as original files"

    ''' <summary>
    ''' Maps a save-as quick-mode list position (0 to 7) to an export mode. The positions are not in
    ''' enum order, so the list and this Select must change together.
    ''' </summary>
    Public Function GetSaveAsPdfQuickMode(intIndex As Integer) As enPDFExportMode
        On Error GoTo ErrorHandle
        Select Case intIndex
            Case 0
                Return enPDFExportMode.Portfolio
            Case 1
                Return enPDFExportMode.EmailToPdfWithOriginalAttachments
            Case 2
                Return enPDFExportMode.IndividualPDF
            Case 3
                Return enPDFExportMode.EmailToPdfWithoutAttachments
            Case 4
                Return enPDFExportMode.AttachmentToIndividualPdfOnly
            Case 5
                Return enPDFExportMode.MergeAllAttachments
            Case 6
                Return enPDFExportMode.MergeAllAttachmentsAndEmail
            Case 7
                Return enPDFExportMode.MergeAllAttachmentsOnly
        End Select
        ' Nothing converts to the enum's zero value, so an index outside 0 to 7, or an error,
        ' yields IndividualPDF rather than None.
        Return Nothing
ErrorHandle:
        mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "MSOffice.GetSaveAsPdfQuickMode")
        Return Nothing
    End Function
    ''' <summary>
    ''' The forward list has only positions 0 to 5, and positions 4 and 5 mean different modes than
    ''' in the save list.
    ''' </summary>
    Public Function GetForwardAsPdfQuickMode(intIndex As Integer) As enPDFExportMode
        On Error GoTo ErrorHandle
        Select Case intIndex
            Case 0
                Return enPDFExportMode.Portfolio
            Case 1
                Return enPDFExportMode.EmailToPdfWithOriginalAttachments
            Case 2
                Return enPDFExportMode.IndividualPDF
            Case 3
                Return enPDFExportMode.EmailToPdfWithoutAttachments
            Case 4
                Return enPDFExportMode.MergeAllAttachments
            Case 5
                Return enPDFExportMode.MergeAllAttachmentsAndEmail
        End Select
        ' As in the save mapping, an unmatched index falls back to IndividualPDF.
        Return Nothing
ErrorHandle:
        mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "MSOffice.GetForwardAsPdfQuickMode")
        Return Nothing
    End Function

    ''' <summary>A checkbox setting: checked is stored as -1, unchecked as 0.</summary>
    Public Enum enYesNo
        eyNo = 0
        eyYes = -1
    End Enum

    ''' <summary>intEmbedPdfsBOF / intEmbedPdfsEOF: whether the start or end PDF list is added.</summary>
    Public Enum enPDFToEmbed
        epteNone = 0
        epteEmbed = -1
    End Enum

    ''' <summary>
    ''' intEncryptedPdfPolicy, for a password-protected PDF attachment when merging: prompt for its
    ''' password and merge its pages, embed it as an attachment, or leave it out.
    ''' </summary>
    Public Enum enPDFAttachmentPolicy
        eapPromptPassword = 0
        eapAlwaysAttach = 1
        eapEmbedSecure = 2
    End Enum

    ''' <summary>FlattenFormFields, a checkbox setting.</summary>
    Public Enum enApplyFlattenFormFields
        enApplyFlattenFormFieldsNo = 0
        enApplyFlattenFormFieldsYes = -1
    End Enum

    ''' <summary>The output format codes that the export routines take; 17 is PDF.</summary>
    Public Enum enObjectCategory
        ActionQuickSaveAsPDF = 17
    End Enum
End Module
