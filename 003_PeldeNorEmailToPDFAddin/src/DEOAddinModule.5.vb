' Keeps the add-in's Outlook ribbon in line with the license state, the current language strings
' and the explorer selection. SetExplorerButtonsLicenseVisibility sets the caption of every
' export, forward, combine and help command from mLanguages, mGlobal or literal text. It then
' adjusts the register and support commands to the license flags and redraws the whole ribbon. The
' ExplorerSelectionChange handler counts the selected items and records multi-item mode in
' mVariables.blnMultipleItemsModeExplorer. It then either hides the combine commands through the
' two HideAll routines or passes that flag to the ShowRelevantButtons routines. Each routine sends
' runtime errors to mErrorHandling.subGlobalErrorHandler along with Erl() and a location string.
Imports AddinExpress.MSO
Imports AddinExpress.OL
Imports Outlook = Microsoft.Office.Interop.Outlook

Imports System.ComponentModel
Imports AddinExpress.XL
Imports PeldeNor.EmailToPDFHelper

Imports System.Runtime.InteropServices.Marshal

Partial Public Class DEOAddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Refreshes captions and visibility for the whole ribbon. The purchase button shows only when
    ''' blnEval is True and blnRegistered is False. For example, an evaluation copy that is already
    ''' registered gives True And False, so the button is hidden. The enterprise check near the end
    ''' must stay after the caption block. When the copy is not an evaluation, it overwrites the
    ''' help popup and register captions set earlier with LANG_REGISTER. The final InvalidateRibbon
    ''' makes Outlook query every control again, so the new captions and visibility show up during
    ''' the running session.
    ''' </summary>
    Private Sub SetExplorerButtonsLicenseVisibility()
        'The visibility of the buttons can change during the ongoing Outlook session. You can specify the module behavior here.
10:     On Error GoTo L0
20:     cmdPurchaseNowRibbon.Visible = (mLicense.blnEval = True) And (mLicense.blnRegistered = False)

30:     cmdSaveAsPDF.Invalidate()
40:     cmdForwardAsPDF.Invalidate()
50:     cmdAppendToPDF.Invalidate()
60:     cmdEmbedPDF.Invalidate()
70:     cmdAutomaticExport.Invalidate()
80:     cmdSettings.Invalidate()
90:     cmbDefaultWatermark.Invalidate()
100:    cmbDefaultSecurity.Invalidate()
110:    cmbDefaultBates.Invalidate()

        'RIBBON UI TEXT
120:    cmdSaveAsPDF.Caption = mLanguages.LANG_EXPORT_AS


130:    cmdCombineSelectedItemsIntoOnePDF.Caption = mLanguages.LANG_MERGE_TO_SINGLE + " (with Attachments as Pages)"
140:    cmdCombineSelectedItemsIntoOnePDF_Embedded.Caption = mLanguages.LANG_MERGE_TO_SINGLE + " (with Attachments Embedded)"
150:    cmdCombineSelectedItemsIntoOnePDF_Outside.Caption = mLanguages.LANG_MERGE_TO_SINGLE + " (with Attachments Outside)"
160:    cmdCombineSelectedItemsIntoOnePDF_NoAttachments.Caption = mLanguages.LANG_MERGE_TO_SINGLE + " (without Attachments)"
170:    cmdCombineSelectedItemsIntoOnePDFA.Caption = mLanguages.LANG_MERGE_TO_SINGLE + " (Advanced...)"

180:    cmdForwardCombineSelectedItemsIntoOnePDF_C.Caption = mLanguages.LANG_MERGE_TO_SINGLE + " (with Attachments as Pages)"
190:    cmdForwardCombineSelectedItemsIntoOnePDF_C_Embedded.Caption = mLanguages.LANG_MERGE_TO_SINGLE + " (with Attachments Embedded)"
200:    cmdForwardCombineSelectedItemsIntoOnePDF_C_Outside.Caption = mLanguages.LANG_MERGE_TO_SINGLE + " (with Attachments Outside)"
210:    cmdForwardCombineSelectedItemsIntoOnePDF_C_NoAttachments.Caption = mLanguages.LANG_MERGE_TO_SINGLE + " (without Attachments)"
220:    cmdForwardCombineSelectedItemsIntoOnePDF_CA.Caption = mLanguages.LANG_MERGE_TO_SINGLE + " (Advanced...)"

230:    cmdCombineSelectedItemsIntoOnePDF_C.Caption = mLanguages.LANG_MERGE_TO_SINGLE + " (with Attachments as Pages)"
240:    cmdCombineSelectedItemsIntoOnePDF_C_Embedded.Caption = mLanguages.LANG_MERGE_TO_SINGLE + " (with Attachments Embedded)"
250:    cmdCombineSelectedItemsIntoOnePDF_C_Outside.Caption = mLanguages.LANG_MERGE_TO_SINGLE + " (with Attachments Outside)"
260:    cmdCombineSelectedItemsIntoOnePDF_C_NoAttachments.Caption = mLanguages.LANG_MERGE_TO_SINGLE + " (without Attachments)"
270:    cmdCombineSelectedItemsIntoOnePDF_CA.Caption = mLanguages.LANG_MERGE_TO_SINGLE + " (Advanced...)"

280:    cmdForwardAsPDF.Caption = mLanguages.LANG_FORWARD_AS


290:    cmdAppendToPDF.Caption = mLanguages.LANG_APPEND_TO_EXISTING_PDF
300:    cmdAutomaticExport.Caption = mLanguages.LANG_AUTOMATION
310:    cmdSettings.Caption = mLanguages.LANG_OUTPUT_SETTINGS
320:    dnHelpPopup.Caption = mLanguages.LANG_HELP
330:    cmdHelpPDF.Caption = mLanguages.LANG_HELP_TOPICS
340:    cmdRegisterRibbon.Caption = mLanguages.LANG_LICENSE_INFORMATION
350:    cmdVideoTourRibbon.Caption = mLanguages.LANG_VIDEO_TOUR
360:    cmdProductPageRibbon.Caption = mLanguages.LANG_HOME_PAGE
370:    cmdAboutRibbon.Caption = mLanguages.LANG_ABOUT
380:    cmdPurchaseNowRibbon.Caption = mLanguages.LANG_PURCHASE_NOW
390:    cmdCheckNewVersion.Caption = mLanguages.CONST_CHECK_FOR_NEW_VERSION


400:    cmdSaveAsPDFPortfolio.Caption = mLanguages.LANG_SAVE_AS_PDF_PORTFOLIO
410:    cmdSaveAsPdfOriginalAttachments.Caption = mGlobal.LANG_SAVE_AS_PDF_WITH_ORIGINAL_ATTACHMENTS_AS_FILES
420:    cmdForwardAsPDFWithOriginalAttachments_C.Caption = mGlobal.LANG_FOWARD_AS_PDF_WITH_ORIGINAL_ATTACHMENTS_AS_FILES
430:    cmdForwardAsPDFWithOriginalAttachments.Caption = mGlobal.LANG_FOWARD_AS_PDF_WITH_ORIGINAL_ATTACHMENTS_AS_FILES
440:    cmdForwardAsPDFWithOriginalAttachments_I.Caption = mGlobal.LANG_FOWARD_AS_PDF_WITH_ORIGINAL_ATTACHMENTS_AS_FILES
450:    cmdForwardAsPDFPortfolio.Caption = mLanguages.LANG_FORWARD_AS_PDF_PORTFOLIO

460:    cmdForwardAsSeparatePDFs.Caption = mLanguages.LANG_FORWARD_AS_SEPARATE_PDFS
470:    cmdAddAsPdfPages.Caption = mLanguages.LANG_AS_PDF_PAGES
480:    cmdAddAsAttachmentPdfFile.Caption = mLanguages.LANG_AS_ATTACHMENT_PDF_FILE
490:    cmdAddAsAttachmentMsgFile.Caption = mLanguages.LANG_AS_ATTACHMENT_MSG_FILE
500:    cmdAddAsOriginalAttachments.Caption = mLanguages.LANG_AS_ORIGINAL_ATTACHMENTS


510:    cmdSaveAsPDFPortfolio_C.Caption = mLanguages.LANG_SAVE_AS_PDF_PORTFOLIO
520:    cmdForwardAsPDFPortfolio_C.Caption = mLanguages.LANG_FORWARD_AS_PDF_PORTFOLIO
530:    cmdForwardAsSeparatePDFs_C.Caption = mLanguages.LANG_FORWARD_AS_SEPARATE_PDFS
540:    cmdSaveAsPdfOriginalAttachments_C.Caption = mGlobal.LANG_SAVE_AS_PDF_WITH_ORIGINAL_ATTACHMENTS_AS_FILES
550:    cmdAddAsPdfPages_C.Caption = mLanguages.LANG_AS_PDF_PAGES
560:    cmdAddAsAttachmentPdfFile_C.Caption = mLanguages.LANG_AS_ATTACHMENT_PDF_FILE
570:    cmdAddAsAttachmentMsgFile_C.Caption = mLanguages.LANG_AS_ATTACHMENT_MSG_FILE
580:    cmdAddAsOriginalAttachments_C.Caption = mLanguages.LANG_AS_ORIGINAL_ATTACHMENTS
590:    cmdSaveAsPDFPortfolio_I.Caption = mLanguages.LANG_SAVE_AS_PDF_PORTFOLIO
600:    cmdForwardAsPDFPortfolio_I.Caption = mLanguages.LANG_FORWARD_AS_PDF_PORTFOLIO
610:    cmdForwardAsSeparatePDFs_I.Caption = mLanguages.LANG_FORWARD_AS_SEPARATE_PDFS
620:    cmdSaveAsPdfOriginalAttachments_I.Caption = mGlobal.LANG_SAVE_AS_PDF_WITH_ORIGINAL_ATTACHMENTS_AS_FILES
630:    cmdAddAsPdfPages_I.Caption = mLanguages.LANG_AS_PDF_PAGES
640:    cmdAddAsAttachmentPdfFile_I.Caption = mLanguages.LANG_AS_ATTACHMENT_PDF_FILE
650:    cmdAddAsAttachmentMsgFile_I.Caption = mLanguages.LANG_AS_ATTACHMENT_MSG_FILE
660:    cmdAddAsOriginalAttachments_I.Caption = mLanguages.LANG_AS_ORIGINAL_ATTACHMENTS

670:    cmdCombineAllIntoOnePDF_F.Caption = "Combine item and attachments to one PDF"
680:    cmdSaveAsPDF_F.Caption = mLanguages.LANG_EXPORT_AS_PDF
690:    cmdSaveAsSeparatePDFs_F.Caption = mLanguages.LANG_OUTPUT_INDIVIDUAL_PDF
700:    cmdSaveAsPDFPortfolio_F.Caption = mLanguages.LANG_SAVE_AS_PDF_PORTFOLIO
710:    cmdSaveAsPdfOriginalAttachments_F.Caption = mGlobal.LANG_SAVE_AS_PDF_WITH_ORIGINAL_ATTACHMENTS_AS_FILES
720:    cmdCombineEmailsIntoPdfPortfolio_F.Caption = "Combine all items to one PDF (Portfolio)"
730:    cmdCombineSelectedItemsIntoOnePDF_FA.Caption = "Combine all items to one PDF (Advanced...)"
740:    cmdCombineSelectedItemsIntoOnePDF_F.Caption = "Combine all items to one PDF (with Attachments as Pages)"
        ' These three combine captions are literal English text, not language strings, so they are
        ' not translated. They also have no numeric label, so an error on them is reported by
        ' Erl() under the last labelled statement before them.
        cmdCombineSelectedItemsIntoOnePDF_F_Embedded.Caption = "Combine all items to one PDF (with Attachments Embedded)"
        ' This caption uses the same literal text and has no numeric label, so Erl() reports an
        ' error here under the label above.
        cmdCombineSelectedItemsIntoOnePDF_F_Outside.Caption = "Combine all items to one PDF (with Attachments Outside)"
        ' This caption is handled the same way as the two lines above it.
        cmdCombineSelectedItemsIntoOnePDF_F_NoAttachments.Caption = "Combine all items to one PDF (without Attachments)"
750:    cmdSaveAsSeparatePDFs_F.Caption = mLanguages.LANG_OUTPUT_INDIVIDUAL_PDF
760:    cmdCombineAttachmentsIntoOnePDF_F.Caption = mLanguages.LANG_MERGE_ALL_ATTACHMENTS_TO_SINGLE_PDF

770:    dnExportPopupAttachments1.Caption = mLanguages.LANG_EXPORT_AS
780:    cmdSaveAsSeparatePDFs_E.Caption = mLanguages.LANG_OUTPUT_INDIVIDUAL_PDF
790:    cmdSaveAsPDFPortfolio_E.Caption = mLanguages.LANG_SAVE_AS_PDF_PORTFOLIO
800:    cmdSaveAsPdfOriginalAttachments_E.Caption = mGlobal.LANG_SAVE_AS_PDF_WITH_ORIGINAL_ATTACHMENTS_AS_FILES

810:    cmdSaveAsSeparatePDFs.Caption = mLanguages.LANG_OUTPUT_INDIVIDUAL_PDF
820:    cmdCombineAttachmentsIntoOnePDF_E.Caption = mLanguages.LANG_CONVERT_MERGED_ATTACHMENTS_PDF_EMBED
830:    cmdCombineAllIntoOnePDF_E.Caption = mLanguages.LANG_CONVERT_MERGED_ALL_PDF_EMBED

840:    cmdCombineAttachmentsIntoOnePDF_EA.Caption = mLanguages.LANG_CONVERT_MERGED_ATTACHMENTS_PDF_EMBED + " (Advanced...)"
850:    cmdCombineAllIntoOnePDF_EA.Caption = mLanguages.LANG_CONVERT_MERGED_ALL_PDF_EMBED + " (Advanced...)"


860:    cmdSaveAsPDF_C.Caption = mLanguages.LANG_EXPORT_AS_PDF
870:    cmdSaveAsSeparatePDFs_C.Caption = mLanguages.LANG_OUTPUT_INDIVIDUAL_PDF
880:    cmdSaveAsSeparatePDFs_I.Caption = mLanguages.LANG_OUTPUT_INDIVIDUAL_PDF

890:    cmdSaveAsPDF_F.Caption = mLanguages.LANG_EXPORT_AS_PDF
900:    cmdSaveAsSeparatePDFs_F.Caption = mLanguages.LANG_OUTPUT_INDIVIDUAL_PDF
910:    cmdSaveAsPDFPortfolio_F.Caption = mLanguages.LANG_SAVE_AS_PDF_PORTFOLIO
920:    cmdSaveAsPdfOriginalAttachments_F.Caption = mGlobal.LANG_SAVE_AS_PDF_WITH_ORIGINAL_ATTACHMENTS_AS_FILES

930:    cmdCombineAttachmentsIntoOnePDF_C.Caption = mLanguages.LANG_CONVERT_MERGED_ATTACHMENTS_PDF_EMBED
940:    cmdCombineAllIntoOnePDF_C.Caption = mLanguages.LANG_CONVERT_MERGED_ALL_PDF_EMBED

950:    cmdCombineAttachmentsIntoOnePDF_CA.Caption = mLanguages.LANG_CONVERT_MERGED_ATTACHMENTS_PDF_EMBED + " (Advanced...)"
960:    cmdCombineAllIntoOnePDF_CA.Caption = mLanguages.LANG_CONVERT_MERGED_ALL_PDF_EMBED + " (Advanced...)"


970:    cmdForwardAsPDF_C.Caption = mLanguages.LANG_FORWARD_AS_PDF
980:    cmdForwardCombineAttachmentsIntoOnePDF_C.Caption = mGlobal.LANG_FORWARD_COMBINE_ATTACHMENTS_TO_ONE_PDF
990:    cmdForwardCombineAllIntoOnePDF_C.Caption = mLanguages.LANG_CONVERT_MERGED_ALL_PDF_EMBED
1000:   cmdAppendToPDF_C.Caption = mLanguages.LANG_APPEND_TO_EXISTING_PDF
1010:   cmdAppendToPDF_C.Caption = mLanguages.LANG_APPEND_TO_EXISTING_PDF
1020:   cmdAutomaticExport.Caption = mLanguages.LANG_AUTOMATION

1030:   cmdSaveAsPDF_I.Caption = mLanguages.LANG_EXPORT_AS
1040:   cmdSaveAsSeparatePDFs_I.Caption = mLanguages.LANG_OUTPUT_INDIVIDUAL_PDF
1050:   cmdCombineAttachmentsIntoOnePDF_I.Caption = mLanguages.LANG_MERGE_ALL_ATTACHMENTS_TO_SINGLE_PDF
1060:   cmdCombineAllIntoOnePDF_I.Caption = mLanguages.LANG_CONVERT_MERGED_ALL_PDF_EMBED

1070:   cmdCombineAttachmentsIntoOnePDF_IA.Caption = mLanguages.LANG_MERGE_ALL_ATTACHMENTS_TO_SINGLE_PDF + " (Advanced...)"
1080:   cmdCombineAllIntoOnePDF_IA.Caption = mLanguages.LANG_CONVERT_MERGED_ALL_PDF_EMBED + " (Advanced...)"

1090:   cmdForwardAsPDF_I.Caption = mLanguages.LANG_FORWARD_AS
1100:   cmdForwardCombineAttachmentsIntoOnePDF_I.Caption = mGlobal.LANG_FORWARD_COMBINE_ATTACHMENTS_TO_ONE_PDF
1110:   cmdForwardCombineAllIntoOnePDF_I.Caption = mLanguages.LANG_CONVERT_MERGED_ALL_PDF_EMBED
1120:   cmdForwardCombineAttachmentsIntoOnePDF_IA.Caption = mGlobal.LANG_FORWARD_COMBINE_ATTACHMENTS_TO_ONE_PDF + " (Advanced...)"
1130:   cmdForwardCombineAllIntoOnePDF_IA.Caption = mLanguages.LANG_CONVERT_MERGED_ALL_PDF_EMBED + " (Advanced...)"
1140:   cmdAppendToPDF_I.Caption = mLanguages.LANG_APPEND_TO_EXISTING_PDF

1150:   If (mLicense.IsEnterpriseLicense = True) And (mLicense.IsEnterpriseSetup = True) Then
1160:       cmdRegisterRibbon.Visible = False
1170:       cmdSupportSubscription.Visible = False
1180:   Else
1190:       cmdSupportSubscription.Visible = True
1200:       If mLicense.blnEval = False Then
1210:           dnHelpPopup.Caption = mLanguages.LANG_REGISTER
1220:           cmdRegisterRibbon.Caption = mLanguages.LANG_REGISTER
1230:       End If
1240:   End If
1250:   InvalidateRibbon()

1260:   Exit Sub
' Error target for the whole routine. It passes the error description, the error number, the last
' numeric label reached (from Erl()) and a fixed location string to the shared handler, then
' leaves the routine.
L0:
1270:   mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "Toolbar.Explorer.SetExplorerButtonsLicenseVisibility")
    End Sub

    ''' <summary>
    ''' Runs on every explorer selection change and picks one of three branches from the item count.
    ''' With zero items, the combine commands are hidden and multi-item mode is cleared. With one
    ''' item, the mode is cleared and the relevant buttons are shown only if the first item can
    ''' actually be fetched. With two or more, the mode is set and True is passed to both
    ''' ShowRelevantButtons routines. For example, selecting three mails gives lngCount = 3, which
    ''' takes the last branch. Because any failure while reading the selection leaves lngCount at 0,
    ''' an unreadable selection is handled like an empty one.
    ''' </summary>
    Private Sub adxOutlookEvents_ExplorerSelectionChange(sender As Object, explorer As Object) Handles adxOutlookEvents.ExplorerSelectionChange
10:     On Error GoTo L0
20:     On Error Resume Next

        ' Stays 0 when the selection or its Count cannot be read, which sends the handler into the
        ' no-selection branch.
        Dim lngCount As Integer

        ' Late-bound, so Count and the indexed item access are resolved at run time against the
        ' Outlook Selection object.
        Dim objSelection As Object
        ' Holds the first selected item only long enough to check that it can be fetched.
        Dim objItem As Object

        ' Read while Resume Next is active, so failing to get the current folder does not stop the
        ' handler.
        Dim objCurFolder As Outlook.MAPIFolder
30:     objCurFolder = explorer.CurrentFolder

60:     objItem = Nothing
        ' Both references start as Nothing. With Resume Next active, a failed fetch leaves them
        ' Nothing instead of holding an earlier object, and the Is Nothing test relies on that.
        objSelection = Nothing

70:     On Error Resume Next
80:     lngCount = 0
        ' If this read fails, the Count read that follows also fails under Resume Next, and
        ' lngCount keeps its reset value of 0.
        objSelection = explorer.Selection
90:     lngCount = objSelection.Count
100:    Err.Clear()

110:    On Error GoTo L0

120:    If lngCount = 0 Then        'no selection
130:        Call ExportToFile_HideAll()
140:        Call ForwardAsAttachment_HideAll()

150:        mVariables.blnMultipleItemsModeExplorer = False

160:    ElseIf lngCount = 1 Then        'single item selected
170:        mVariables.blnMultipleItemsModeExplorer = False

180:        On Error Resume Next
190:        objItem = objSelection(1)      'this code creates an error if we catch the explorer during mail sending process
200:        Err.Clear()

210:        If Not objItem Is Nothing Then
220:            Call ExportToFile_ShowRelevantButtons(False)
230:            Call ForwardAsAttachment_ShowRelevantButtons(False)
240:        End If

250:        objItem = Nothing
260:    Else        'multiple items selected
270:        mVariables.blnMultipleItemsModeExplorer = True
280:        Call ExportToFile_ShowRelevantButtons(mVariables.blnMultipleItemsModeExplorer)
290:        Call ForwardAsAttachment_ShowRelevantButtons(mVariables.blnMultipleItemsModeExplorer)
300:    End If

        ' Drops the reference to the Outlook selection before the handler exits normally.
        objSelection = Nothing
310:
320:    Exit Sub
' Error target reached only after the GoTo L0 switch that follows the count. It reports the error
' with Erl() and the SelectionChange location string.
L0:
330:    mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "Toolbar.Explorer.SelectionChange")
    End Sub

    ''' <summary>
    ''' Hides the export-side commands that merge the selection into one PDF or a portfolio, in both
    ''' the plain and _C variants. The selection handler calls it when nothing is selected. The
    ''' second On Error statement replaces Resume Next, so a failing Visible assignment jumps to L0
    ''' and is reported instead of being skipped silently.
    ''' </summary>
    Private Sub ExportToFile_HideAll()
10:     On Error Resume Next
20:     On Error GoTo L0

30:     cmdCombineSelectedItemsIntoOnePDF_C.Visible = False
40:     cmdCombineSelectedItemsIntoOnePDF_C_Embedded.Visible = False
50:     cmdCombineSelectedItemsIntoOnePDF_C_Outside.Visible = False
60:     cmdCombineSelectedItemsIntoOnePDF_C_NoAttachments.Visible = False
70:     cmdCombineSelectedItemsIntoOnePDF_CA.Visible = False

80:     cmdCombineSelectedItemsIntoOnePDF.Visible = False
90:     cmdCombineSelectedItemsIntoOnePDF_Embedded.Visible = False
100:    cmdCombineSelectedItemsIntoOnePDF_Outside.Visible = False
110:    cmdCombineSelectedItemsIntoOnePDF_NoAttachments.Visible = False

120:    cmdCombineSelectedItemsIntoOnePDFA.Visible = False

130:    cmdCombineEmailsIntoPdfPortfolio.Visible = False
140:    cmdCombineEmailsIntoPdfPortfolio_C.Visible = False

150:    Exit Sub
' Reports errors from the hide sequence under the ExportToFile_HideAll location and stops the
' remaining hides.
L0:
160:    mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "Toolbar.Explorer.ExportToFile_HideAll")
    End Sub

    ''' <summary>
    ''' Does for the forward-as-attachment combine and portfolio commands what ExportToFile_HideAll
    ''' does for the export side, and is called with it when the selection is empty. The error mode
    ''' is again switched to GoTo L0, so the first failing assignment ends the routine through the
    ''' handler.
    ''' </summary>
    Private Sub ForwardAsAttachment_HideAll()
10:     On Error Resume Next
20:     On Error GoTo L0
30:     cmdForwardCombineSelectedItemsIntoOnePDF_C.Visible = False
40:     cmdForwardCombineSelectedItemsIntoOnePDF_C_Embedded.Visible = False
50:     cmdForwardCombineSelectedItemsIntoOnePDF_C_Outside.Visible = False
60:     cmdForwardCombineSelectedItemsIntoOnePDF_C_NoAttachments.Visible = False
70:     cmdForwardCombineSelectedItemsIntoOnePDF_CA.Visible = False

80:     cmdForwardCombineSelectedItemsIntoOnePDF.Visible = False
90:     cmdForwardCombineSelectedItemsIntoOnePDF_Embedded.Visible = False
100:    cmdForwardCombineSelectedItemsIntoOnePDF_Outside.Visible = False
110:    cmdForwardCombineSelectedItemsIntoOnePDF_NoAttachments.Visible = False
120:    cmdForwardCombineSelectedItemsIntoOnePDFA.Visible = False


130:    cmdForwardCombineSelectedItemsIntoPdfPortfolio.Visible = False
140:    cmdForwardCombineSelectedItemsIntoPdfPortfolio_C.Visible = False
150:    cmdForwardCombineSelectedItemsIntoPdfPortfolio_C.Visible = False

160:    Exit Sub
' Reports errors from the forward hide sequence under the ForwardAsAttachment_HideAll location,
' passing the error number and Erl() to the shared handler.
L0:
170:    mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "Toolbar.Explorer.ForwardAsAttachment_HideAll")
    End Sub


End Class
