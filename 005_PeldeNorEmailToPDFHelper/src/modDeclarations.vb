''' <summary>
''' The choices of the settings dialog for attachments added while composing, with the values the
''' settings store.
''' </summary>
Public Module modDeclarations

    ''' <summary>intConvertMsgToPdf / intConvertZipToPdf, checkbox settings.</summary>
    Public Enum enAttachmentPDFExport
        DoNotCreatePDF = 0
        CreatePDF = -1
    End Enum

    ''' <summary>intConvertNewAttachmentToPdf: convert at once, ask first, or do nothing.</summary>
    Public Enum enNewAttachmentToPdf
        Auto = 0
        Ask = 1
        DoNothing = 2
    End Enum

    ''' <summary>
    ''' intMsgSaveAsPdfChoice for an attached .msg/.eml: a PDF portfolio, a PDF of its own for each
    ''' attachment, one PDF with the attachments' pages, the message without its attachments, or
    ''' ask each time.
    ''' </summary>
    Public Enum enAttachmentPDFSaveAsPDFChoice
        ASK_CONFIRMATION = 0
        ASK_CONFIRMATION_SKIP_MERGED_PDF = 1
        ASK_CONFIRMATION_SKIP_MERGED_PDF_ATTACHMENTS_PAGES = 2
        ASK_CONFIRMATION_IGNORE_ATTACHMENTS = 3
        ASK_WHAT_TO_DO = 4
    End Enum
End Module
