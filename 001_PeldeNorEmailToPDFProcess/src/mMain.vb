' Holds the shared state of the partial mMain module: a toolbar caption, run-mode flags, file
' paths, message identifiers, chosen PDF export modes and PDF watermark, security and Bates
' settings. Public and Friend members are reachable from other project code, Private ones only
' from this partial module.
#Region "Imports"

Imports PeldeNor.EmailToPDFHelper

Imports AMTFIWrapper64

Imports GemBox.Email

#End Region ' Imports

Partial Public Module mMain
#Region "Constants"

    Public Const TOOLBARNAME As String = "Email to PDF for Outlook (Process)"

#End Region ' Constants

#Region "Variables"

    Private blnAdvancedMode As Boolean ' Set if run in advanced mode from script
    Public blnAutoMode As Boolean ' Set if run in auto mlde
    Public blnForward As Boolean = False

    Public blnMergeItemsToPDF As Boolean = False

    Private strXMLIndexFile As String = ""
    Private strXMLIndexContent As String = ""
    Private strEmailSubjectFromAddin As String = ""
    Private strAttachmentPrefix As String = ""

    ''' <summary>
    ''' Defaults differ: both export modes start as Unknown, while the sticky mode starts as None.
    ''' </summary>
    Friend intChosenPDFExportFile As mGlobal.enPDFExportMode = mGlobal.enPDFExportMode.Unknown
    Private intChosenPDFExportFileChild As mGlobal.enPDFExportMode = mGlobal.enPDFExportMode.Unknown
    Private intChosenPDFStickyFile As mGlobal.enPDFExportMode = mGlobal.enPDFExportMode.None
    Private AttachmentFileName As String = ""
    Public SourceFile As String = ""
    Private strAttachmentsTempFolderPath As String = ""
    Private EmailEntryID As String = ""
    Private EmailStoreID As String = ""
    Private blnAppendToExistingPDF As Boolean = False
    ''' <summary>
    ''' No initializer, so this holds Nothing, not an empty string, until assigned.
    ''' </summary>
    Private strSourceExtension As String
    Private OriginDestinationFile As String = ""
    Private intOriginFileFormat As Integer
    Public frmOutlookAlert As fOutlookAlert = New fOutlookAlert()

    ''' <summary>
    ''' Assigning Nothing gives each field its type's default value.
    ''' </summary>
    Public PDFWatermark As mSecurityWatermark.sPDFWatermark = Nothing
    Public PDFSecurity As mSecurityWatermark.sPDFSecurity = Nothing
    Public PDFBates As mSecurityWatermark.sPDFBates = Nothing


    ''' <summary>
    ''' Uninitialized, so both start at their type's default value.
    ''' </summary>
    Public WorkMode As mMain.eBatchMode
    Public PdfMode As mMain.ePdfMode
    Public strProcessedLogs As String = ""

#End Region ' Variables

End Module ' mMain
