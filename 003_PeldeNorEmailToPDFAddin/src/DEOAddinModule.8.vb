' Connects the add-in's ribbon, context-menu, inspector and attachment-menu controls to shared
' export, forward and append routines, and connects three combo boxes that set default templates.
' Each click handler only chooses a routine, an enPDFExportMode value and a boolean flag. The real
' work happens in the called routines, so adding or changing a button comes down to picking that
' triple. The two advanced handlers first read intAttachmentOutputAdvanced from objGlobalSettings
' to choose the mode, and the combo handlers write into that same objGlobalSettings and persist
' it. Most handlers use On Error GoTo with numeric line labels, so Erl() can tell
' subGlobalErrorHandler where inside the handler a failure happened.
#Region "Imports"
Imports AddinExpress.MSO
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports Microsoft.Office.Interop.Access
Imports Microsoft.Office.Interop.Access.Dao
Imports Microsoft.Office.Core
Imports MSXML2
Imports stdole
Imports AddinExpress.MSO.Internal
Imports System.Environment
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.ComTypes
Imports PeldeNor.EmailToPDFHelper.mGlobal
Imports PeldeNor.EmailToPDFHelper
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.AccessControl
Imports AddinExpress.MSO.AddinExpress.MSO
Imports System.Runtime.CompilerServices

#End Region

Partial Public Class DEOAddinModule
    Inherits AddinExpress.MSO.ADXAddinModule


    ''' <summary>
    ''' This context-menu export of email plus attachments passes the flag False to
    ''' ExportSelectedItemsSingleMode, while cmdExportContextPDF_MergedEmailAttachments2_OnClick
    ''' sends the same mode with True. The call line has no label of its own, so if the routine
    ''' raises, Erl() reports 10, the last label passed before the error.
    ''' </summary>
    Private Sub cmdExportContextPDF_MergedEmailAttachments_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCombineAllIntoOnePDF_C.OnClick
10:     On Error GoTo errHandler
        '17/01/2019 used by Context Menu
        ExportSelectedItemsSingleMode(17, enPDFExportMode.CurrentEmailAndAttachmentsIntoOnePDF, False)
110:    Exit Sub
' Execution reaches this label only through On Error GoTo, because the normal path leaves at label
' 110 first. The final string argument only identifies the source to subGlobalErrorHandler and
' does not affect control flow.
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdExportContextPDF_MergedEmailAttachments_OnClick")
    End Sub

    ''' <summary>
    ''' This handler and the next two share AttachAndForwardSelectedItemsSingleMode with the flag
    ''' False and differ only in the mode they pass. This one asks for the email alone as separate
    ''' PDFs.
    ''' </summary>
    Private Sub cmdForwardContextPDF_Individual_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardAsSeparatePDFs_C.OnClick
10:     On Error GoTo errHandler
        AttachAndForwardSelectedItemsSingleMode(17, enPDFExportMode.CurrentEmailOnlySeparatePdfs, False)
110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdForwardContextPDF_Individual_OnClick")
    End Sub


    ''' <summary>
    ''' This handler passes the merged-attachments mode with the flag False.
    ''' cmdForwardCombineAttachmentsIntoOnePDF_CA_OnClick passes the identical mode with the flag
    ''' True, so the two differ only in that flag.
    ''' </summary>
    Private Sub cmdForwardContextPDF_MergedAttachments_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardCombineAttachmentsIntoOnePDF_C.OnClick
10:     On Error GoTo errHandler
        AttachAndForwardSelectedItemsSingleMode(17, enPDFExportMode.CurrentEmailAttachmentsIntoOnePDF, False)
110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdForwardContextPDF_MergedAttachments_OnClick")
    End Sub

    ''' <summary>
    ''' This handler passes the mode that merges the email and its attachments.
    ''' cmdForwardCombineAllIntoOnePDF_CA_OnClick and cmdForwardCombineAllIntoOnePDFA_OnClick make
    ''' the same call with the flag True.
    ''' </summary>
    Private Sub cmdForwardContextPDF_MergedEmailAttachments_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardCombineAllIntoOnePDF_C.OnClick
10:     On Error GoTo errHandler
        AttachAndForwardSelectedItemsSingleMode(17, enPDFExportMode.CurrentEmailAndAttachmentsIntoOnePDF, False)
110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdForwardContextPDF_MergedEmailAttachments_OnClick")
    End Sub


    ''' <summary>
    ''' This context-menu append is the only AddToExistingPdfFile caller here that passes
    ''' CurrentEmailAndAttachmentsIntoOnePDF. Every other append button passes PDFPortfolio,
    ''' SaveAsMsgCompact or SaveAsMsgCompactAndOriginalAttachmentsOnly.
    ''' </summary>
    Private Sub cmdAddToExistingPDFContext_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdAddAsPdfPages_C.OnClick
10:     On Error GoTo errHandler
        AddToExistingPdfFile(enPDFExportMode.CurrentEmailAndAttachmentsIntoOnePDF)
110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdAddToExistingPDFContext_OnClick")
    End Sub

    Private Sub dnExportPopupAttachments1_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles dnExportPopupAttachments1.OnClick
10:     On Error GoTo errHandler
        ' The mode argument here is the literal -1 rather than a named enPDFExportMode member, so
        ' subSaveToFile must accept that raw value from this caller.
        subSaveToFile(17, -1, False)
110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.dnExportPopupAttachments1_OnClick")
    End Sub

#Region "Menu Item methods"
    ''' <summary>
    ''' This handler has no On Error trap, so a failure inside subCheckUpgrade is not routed to
    ''' subGlobalErrorHandler. It propagates out of the event handler to the hosting framework
    ''' instead.
    ''' </summary>
    Private Sub cmdCheckNewVersion_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCheckNewVersion.OnClick
        Call subCheckUpgrade(False)
    End Sub

    ''' <summary>
    ''' This ribbon handler makes exactly the same ExportSelectedItemsSingleMode call, with the same
    ''' mode and the flag True, as cmdExportContextPDF_MergedAttachments2_OnClick. Any change to one
    ''' entry point should be mirrored in the other.
    ''' </summary>
    Private Sub cmdExportRibbonPDF_MergedAttachments2_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCombineAttachmentsIntoOnePDFA.OnClick
10:     On Error GoTo errHandler
        'used in ribbon
        ExportSelectedItemsSingleMode(17, enPDFExportMode.CurrentEmailAttachmentsIntoOnePDF, True)
110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdExportRibbonPDF_MergedAttachments2_OnClick")
    End Sub

    Private Sub cmdExportRibbonPDF_MergedEmailAttachments2_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCombineAllIntoOnePDFA.OnClick
10:     On Error GoTo errHandler
        ' This call is identical to the one in
        ' cmdExportContextPDF_MergedEmailAttachments2_OnClick. It differs from
        ' cmdExportContextPDF_MergedEmailAttachments_OnClick only by the flag True.
        ExportSelectedItemsSingleMode(17, enPDFExportMode.CurrentEmailAndAttachmentsIntoOnePDF, True)
110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdExportRibbonPDF_MergedEmailAttachments2_OnClick")
    End Sub

    Private Sub cmdExportInspectorPDF_MergedAttachments2_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCombineAttachmentsIntoOnePDF_IA.OnClick
10:     On Error GoTo errHandler
        ' The inspector and attachment-menu handlers go through subSaveToFile instead of
        ' ExportSelectedItemsSingleMode. This call matches
        ' cmdExportAttachmentsPDF_MergedAttachments2_OnClick exactly.
        subSaveToFile(17, enPDFExportMode.CurrentEmailAttachmentsIntoOnePDF, True)
110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdExportInspectorPDF_MergedAttachments2_OnClick")
    End Sub

    Private Sub cmdExportInspectorPDF_MergedEmailAttachments2_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCombineAllIntoOnePDF_IA.OnClick
10:     On Error GoTo errHandler
        ' The email-and-attachments variant of the subSaveToFile call matches
        ' cmdExportAttachmentsPDF_MergedEmailAttachments2_OnClick argument for argument.
        subSaveToFile(17, enPDFExportMode.CurrentEmailAndAttachmentsIntoOnePDF, True)
110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdExportInspectorPDF_MergedEmailAttachments2_OnClick")
    End Sub

    Private Sub cmdExportContextPDF_MergedAttachments2_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCombineAttachmentsIntoOnePDF_CA.OnClick
10:     On Error GoTo errHandler
        'used by ContextMenu
        ExportSelectedItemsSingleMode(17, enPDFExportMode.CurrentEmailAttachmentsIntoOnePDF, True)
110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdExportContextPDF_MergedAttachments2_OnClick")
    End Sub


    Private Sub cmdExportContextPDF_MergedEmailAttachments2_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCombineAllIntoOnePDF_CA.OnClick
10:     On Error GoTo errHandler
        ' This is the same call as the ribbon handler
        ' cmdExportRibbonPDF_MergedEmailAttachments2_OnClick, so the context menu and the ribbon
        ' produce the same result.
        ExportSelectedItemsSingleMode(17, enPDFExportMode.CurrentEmailAndAttachmentsIntoOnePDF, True)
110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdExportContextPDF_MergedEmailAttachments2_OnClick")
    End Sub


    Private Sub cmdExportAttachmentsPDF_MergedAttachments2_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCombineAttachmentsIntoOnePDF_EA.OnClick
10:     On Error GoTo errHandler
        ' The attachment-menu handlers reuse the inspector's subSaveToFile call unchanged,
        ' including the flag True.
        subSaveToFile(17, enPDFExportMode.CurrentEmailAttachmentsIntoOnePDF, True)
110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdExportAttachmentsPDF_MergedAttachments2_OnClick")
    End Sub

    Private Sub cmdExportAttachmentsPDF_MergedEmailAttachments2_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCombineAllIntoOnePDF_EA.OnClick
10:     On Error GoTo errHandler
        ' This call matches cmdExportInspectorPDF_MergedEmailAttachments2_OnClick, so both
        ' controls behave identically.
        subSaveToFile(17, enPDFExportMode.CurrentEmailAndAttachmentsIntoOnePDF, True)
110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdExportAttachmentsPDF_MergedEmailAttachments2_OnClick")
    End Sub

    ''' <summary>
    ''' This handler stores the chosen Bates template as a default. If objGlobalSettings is Nothing
    ''' it exits before anything else runs, and an index of -1 also leaves the old default in place.
    ''' Otherwise GetIndexBatesText converts the index to text, the text is assigned, and only then
    ''' does WriteSettings persist it. Skipping that last step would change only the in-memory
    ''' value. For example, index 2 stores GetIndexBatesText(2) in DefaultTemplateBates1 and writes
    ''' it out.
    ''' </summary>
    Private Sub cmbDefaultBates_OnAction(sender As Object, Control As AddinExpress.MSO.IRibbonControl, selectedId As String, selectedIndex As Integer) Handles cmbDefaultBates.OnAction
10:     On Error GoTo errHandler
        'the ToolstripComboBox automatically updates based upon the selected index !!

20:     If objGlobalSettings Is Nothing Then Exit Sub
        ' An index of -1 means no item is selected, so nothing is passed to GetIndexBatesText and
        ' no settings are written.
        If selectedIndex = -1 Then
            Exit Sub
        End If

30:     objGlobalSettings.DefaultTemplateBates1 = GetIndexBatesText(selectedIndex)
40:     objGlobalSettings.WriteSettings()

50:     Exit Sub
errHandler:
60:     subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "Main.cmbDefaultBates_OnAction")
    End Sub

    ''' <summary>
    ''' This handler follows the same guard, assign, then write order as the Bates handler, but it
    ''' goes through GetIndexSecurityText into DefaultTemplateSecurity1. A Nothing settings object
    ''' or a -1 index leaves the stored security default unchanged.
    ''' </summary>
    Private Sub cmbDefaultSecurity_OnAction(sender As Object, Control As AddinExpress.MSO.IRibbonControl, selectedId As String, selectedIndex As Integer) Handles cmbDefaultSecurity.OnAction
10:     On Error GoTo errHandler
        'the ToolstripComboBox automatically updates based upon the selected index !!

20:     If objGlobalSettings Is Nothing Then Exit Sub
        If selectedIndex = -1 Then
            Exit Sub
        End If

30:     objGlobalSettings.DefaultTemplateSecurity1 = GetIndexSecurityText(selectedIndex)
40:     objGlobalSettings.WriteSettings()

50:     Exit Sub
errHandler:
60:     subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "Main.cmbDefaultSecurity_OnAction")
    End Sub

    ''' <summary>
    ''' This is the watermark counterpart. The chosen index is turned into text by
    ''' GetIndexWatermarkText, stored in DefaultTemplateWatermark1, and persisted by WriteSettings
    ''' only after that assignment.
    ''' </summary>
    Private Sub cmbDefaultWatermark_OnAction(sender As Object, Control As AddinExpress.MSO.IRibbonControl, selectedId As String, selectedIndex As Integer) Handles cmbDefaultWatermark.OnAction
10:     On Error GoTo errHandler
        'the ToolstripComboBox automatically updates based upon the selected index !!


20:     If objGlobalSettings Is Nothing Then Exit Sub
        If selectedIndex = -1 Then
            Exit Sub
        End If


30:     objGlobalSettings.DefaultTemplateWatermark1 = GetIndexWatermarkText(selectedIndex)
40:     objGlobalSettings.WriteSettings()
50:     Exit Sub
errHandler:
60:     subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "Main.cmbDefaultWatermark_OnAction")
    End Sub

    Private Sub cmdSupportSubscription_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdSupportSubscription.OnClick
        ' As in cmdCheckNewVersion_OnClick, no error trap surrounds this call, so its failures
        ' bypass subGlobalErrorHandler.
        subCheckSupportSubscription()
    End Sub

    ''' <summary>
    ''' Here the call line carries its own label, 30, so an error raised inside
    ''' ExportSelectedItemsSingleMode is reported with Erl() 30 rather than 10.
    ''' cmdSaveAsPDFPortfolio_C_OnClick makes the identical call from the context menu.
    ''' </summary>
    Private Sub cmdSaveAsPDFPortfolio_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdSaveAsPDFPortfolio.OnClick
10:     On Error GoTo errHandler
20:     'used in ribbon
30:     ExportSelectedItemsSingleMode(17, enPDFExportMode.PDFPortfolio, False)

40:     Exit Sub
errHandler:
50:     subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "Main.cmdSaveAsPDFPortfolio_OnClick")
    End Sub

    ''' <summary>
    ''' This ribbon portfolio forward matches cmdForwardAsPDFPortfolio_C_OnClick exactly. The
    ''' inspector version, cmdForwardAsPDFPortfolio_I_OnClick, uses subAttachAndForward instead.
    ''' </summary>
    Private Sub cmdForwardAsPDFPortfolio_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardAsPDFPortfolio.OnClick
10:     On Error GoTo errHandler
        'used by Ribbon
        AttachAndForwardSelectedItemsSingleMode(17, enPDFExportMode.PDFPortfolio, False)
110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdForwardAsPDFPortfolio_OnClick")
    End Sub

    ''' <summary>
    ''' This handler forwards in merge mode with a fixed mode and the flag False.
    ''' cmdForwardCombineSelectedItemsIntoOnePDFA_OnClick instead reads the mode from settings and
    ''' calls ForwardSelectedItemsMergeModeAdvanced.
    ''' </summary>
    Private Sub cmdForwardCombineSelectedItemsIntoOnePDF_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardCombineSelectedItemsIntoOnePDF.OnClick
10:     On Error GoTo errHandler
        'used in Ribbon
        AttachAndForwardSelectedItemsMergeMode(enPDFExportMode.CurrentEmailAndAttachmentsIntoOnePDF, False)
110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdForwardCombineSelectedItemsIntoOnePDF_OnClick")
    End Sub

    ''' <summary>
    ''' The three ribbon "add as" handlers all call AddToExistingPdfFile and differ only in mode.
    ''' The same three modes are repeated in the _C and _I handlers, so a mode change must be made
    ''' in all three groups.
    ''' </summary>
    Private Sub cmdAddAsAttachmentPdfFile_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdAddAsAttachmentPdfFile.OnClick
10:     On Error GoTo errHandler
        'used by Ribbon

        AddToExistingPdfFile(enPDFExportMode.PDFPortfolio) 'DO NOT CHANGE

110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdAddAsAttachmentPdfFile_OnClick")
    End Sub

    Private Sub cmdAddAsAttachmentMsgFile_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdAddAsAttachmentMsgFile.OnClick
10:     On Error GoTo errHandler
        ' SaveAsMsgCompact is passed identically by cmdAddAsAttachmentMsgFile_C_OnClick and
        ' cmdAddAsAttachmentMsgFile_I_OnClick.
        AddToExistingPdfFile(enPDFExportMode.SaveAsMsgCompact) 'DO NOT CHANGE 'FIX 1.0.0.2	Only messages are added (NOT attachments) 
110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdAddAsAttachmentMsgFile_OnClick")
    End Sub

    Private Sub cmdAddAsOriginalAttachments_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdAddAsOriginalAttachments.OnClick
10:     On Error GoTo errHandler
        ' This mode is shared with the _C and _I handlers for original attachments.
        AddToExistingPdfFile(enPDFExportMode.SaveAsMsgCompactAndOriginalAttachmentsOnly) 'DO NOT CHANGE
110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdAddAsOriginalAttachments_OnClick")
    End Sub

#End Region

    ''' <summary>
    ''' This attachment-menu portfolio save calls subSaveToFile exactly as
    ''' cmdSaveAsPDFPortfolio_I_OnClick does.
    ''' </summary>
    Private Sub cmdSaveAsPDFPortfolio_E_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdSaveAsPDFPortfolio_E.OnClick
10:     On Error GoTo errHandler
        'used in ribbon
        subSaveToFile(17, enPDFExportMode.PDFPortfolio, False)

110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdSaveAsPDFPortfolio_E_OnClick")
    End Sub

    ''' <summary>
    ''' This is the same ExportSelectedItemsSingleMode call as cmdSaveAsPDFPortfolio_OnClick. Its
    ''' call line is labelled 20, so errors from the routine report Erl() 20.
    ''' </summary>
    Private Sub cmdSaveAsPDFPortfolio_C_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdSaveAsPDFPortfolio_C.OnClick
10:     On Error GoTo errHandler
        'used in ribbon
20:     ExportSelectedItemsSingleMode(17, enPDFExportMode.PDFPortfolio, False)
30:     Exit Sub
errHandler:
40:     subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdSaveAsPDFPortfolio_C_OnClick")
    End Sub

    ''' <summary>
    ''' This call is identical to the ribbon's cmdForwardAsPDFPortfolio_OnClick.
    ''' </summary>
    Private Sub cmdForwardAsPDFPortfolio_C_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardAsPDFPortfolio_C.OnClick
10:     On Error GoTo errHandler
        'used by Context Menu
        AttachAndForwardSelectedItemsSingleMode(17, enPDFExportMode.PDFPortfolio, False)

110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdForwardAsPDFPortfolio_C_OnClick")
    End Sub

    ''' <summary>
    ''' The context-menu copy of the ribbon's PDFPortfolio append makes the same
    ''' AddToExistingPdfFile call.
    ''' </summary>
    Private Sub cmdAddAsAttachmentPdfFile_C_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdAddAsAttachmentPdfFile_C.OnClick
10:     On Error GoTo errHandler
        'used by context menu
        AddToExistingPdfFile(enPDFExportMode.PDFPortfolio) 'DO NOT CHANGE
110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdAddAsAttachmentPdfFile_C_OnClick")
    End Sub

    Private Sub cmdAddAsAttachmentMsgFile_C_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdAddAsAttachmentMsgFile_C.OnClick
10:     On Error GoTo errHandler
        ' The context-menu copy of the SaveAsMsgCompact append is also repeated for the inspector.
        AddToExistingPdfFile(enPDFExportMode.SaveAsMsgCompact) 'DO NOT CHANGE
110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdAddAsAttachmentMsgFile_C_OnClick")
    End Sub

    Private Sub cmdAddAsOriginalAttachments_C_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdAddAsOriginalAttachments_C.OnClick
10:     On Error GoTo errHandler
        ' The context-menu copy of the original-attachments append mirrors the ribbon and
        ' inspector handlers.
        AddToExistingPdfFile(enPDFExportMode.SaveAsMsgCompactAndOriginalAttachmentsOnly) 'DO NOT CHANGE
110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdAddAsOriginalAttachments_C_OnClick")
    End Sub

    ''' <summary>
    ''' The inspector portfolio save calls subSaveToFile, while the ribbon and context-menu
    ''' portfolio saves call ExportSelectedItemsSingleMode.
    ''' </summary>
    Private Sub cmdSaveAsPDFPortfolio_I_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdSaveAsPDFPortfolio_I.OnClick
10:     On Error GoTo errHandler
        'used in ribbon
        subSaveToFile(17, enPDFExportMode.PDFPortfolio, False)
110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdSaveAsPDFPortfolio_I_OnClick")
    End Sub

    ''' <summary>
    ''' The inspector portfolio forward goes through subAttachAndForward. The ribbon and
    ''' context-menu portfolio forwards use AttachAndForwardSelectedItemsSingleMode with the same
    ''' mode and flag.
    ''' </summary>
    Private Sub cmdForwardAsPDFPortfolio_I_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardAsPDFPortfolio_I.OnClick
10:     On Error GoTo errHandler
        'used by Inspector
        subAttachAndForward(17, enPDFExportMode.PDFPortfolio, False)

110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdForwardAsPDFPortfolio_I_OnClick")
    End Sub

    Private Sub cmdAddAsAttachmentPdfFile_I_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdAddAsAttachmentPdfFile_I.OnClick
10:     On Error GoTo errHandler
        ' The inspector copy of the PDFPortfolio append is identical to the ribbon and
        ' context-menu handlers.
        AddToExistingPdfFile(enPDFExportMode.PDFPortfolio) 'DO NOT CHANGE
110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdAddAsAttachmentPdfFile_I_OnClick")
    End Sub

    Private Sub cmdAddAsAttachmentMsgFile_I_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdAddAsAttachmentMsgFile_I.OnClick
10:     On Error GoTo errHandler
        ' The inspector copy of the SaveAsMsgCompact append is identical to its ribbon and
        ' context-menu counterparts.
        AddToExistingPdfFile(enPDFExportMode.SaveAsMsgCompact) 'DO NOT CHANGE
110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdAddAsAttachmentMsgFile_I_OnClick")
    End Sub

    Private Sub cmdAddAsOriginalAttachments_I_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdAddAsOriginalAttachments_I.OnClick
10:     On Error GoTo errHandler
        ' The inspector copy of the original-attachments append has the same mode as its ribbon
        ' and context-menu counterparts.
        AddToExistingPdfFile(enPDFExportMode.SaveAsMsgCompactAndOriginalAttachmentsOnly) 'DO NOT CHANGE
110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdAddAsOriginalAttachments_I_OnClick")
    End Sub

    ''' <summary>
    ''' This handler maps intAttachmentOutputAdvanced to a mode: 0 gives
    ''' CurrentEmailAndAttachmentsIntoOnePDF, 1 gives EmailAttachmentsIntoOnePDF, 2 gives
    ''' CurrentEmailAsForwardAndAttachmentsIntoOnePDF, and 3 gives
    ''' CurrentEmailAsForwardOnlyMsgAndAttachmentsIntoOnePDF. Any other value, such as 5 or -1,
    ''' falls back to the mode for 0. For example, a setting of 2 results in
    ''' ExportSelectedItemsMergeModeAdvanced(CurrentEmailAsForwardAndAttachmentsIntoOnePDF). If
    ''' objGlobalSettings is Nothing, reading it raises an error, which errHandler reports with
    ''' Erl() 40.
    ''' </summary>
    Private Sub cmdCombineSelectedItemsIntoOnePDFAdvanced_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCombineSelectedItemsIntoOnePDFA.OnClick
10:     On Error GoTo errHandler
20:     'used in Ribbon 
30:     'Note: logic has to be kept in sync with cmdForwardCombineSelectedItemsIntoOnePDFA_OnClick

        ' The variable mode is assigned only inside the Select Case. Because of the Case Else
        ' branch, every path sets it before label 150 uses it.
        Dim mode As enPDFExportMode

40:     Select Case objGlobalSettings.intAttachmentOutputAdvanced

            Case 0
50:             mode = enPDFExportMode.CurrentEmailAndAttachmentsIntoOnePDF
            Case 1
70:             mode = enPDFExportMode.EmailAttachmentsIntoOnePDF
            Case 2
90:             mode = enPDFExportMode.CurrentEmailAsForwardAndAttachmentsIntoOnePDF
            Case 3
110:            mode = enPDFExportMode.CurrentEmailAsForwardOnlyMsgAndAttachmentsIntoOnePDF
            ' The fallback keeps an unexpected stored setting from leaving mode at its default
            ' value, and makes it behave like setting 0.
            Case Else
130:            mode = enPDFExportMode.CurrentEmailAndAttachmentsIntoOnePDF
        End Select

150:    ExportSelectedItemsMergeModeAdvanced(mode) 'CHECKED
160:    Exit Sub
errHandler:
170:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdCombineSelectedItemsIntoOnePDFAdvanced_OnClick")
    End Sub

    ''' <summary>
    ''' This ribbon handler makes exactly the same AttachAndForwardSelectedItemsSingleMode call as
    ''' cmdForwardCombineAttachmentsIntoOnePDF_CA_OnClick. Differing from the flag-False context
    ''' handler cmdForwardContextPDF_MergedAttachments_OnClick only in that flag.
    ''' </summary>
    Private Sub cmdForwardCombineAttachmentsIntoOnePDFA_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardCombineAttachmentsIntoOnePDFA.OnClick
10:     On Error GoTo errHandler
        'used in ribbon
        'Note: logic has to be kept in sync with cmbExportAttachmentOptions_OnChange
        AttachAndForwardSelectedItemsSingleMode(17, enPDFExportMode.CurrentEmailAttachmentsIntoOnePDF, True) 'CHECKED

110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdForwardCombineAttachmentsIntoOnePDFA_OnClick")
    End Sub

    ''' <summary>
    ''' This call is identical to cmdForwardCombineAllIntoOnePDF_CA_OnClick and uses the flag True,
    ''' whereas cmdForwardContextPDF_MergedEmailAttachments_OnClick passes False.
    ''' </summary>
    Private Sub cmdForwardCombineAllIntoOnePDFA_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardCombineAllIntoOnePDFA.OnClick
10:     On Error GoTo errHandler
        'used in Ribbon
        'Note: logic has to be kept in sync with cmbExportAttachmentOptions_OnChange
        AttachAndForwardSelectedItemsSingleMode(17, enPDFExportMode.CurrentEmailAndAttachmentsIntoOnePDF, True) 'CHECKED

110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdForwardCombineAllIntoOnePDFA_OnClick")
    End Sub

    ''' <summary>
    ''' The Select Case below must stay value for value the same as in
    ''' cmdCombineSelectedItemsIntoOnePDFAdvanced_OnClick, including the fallback to the mode for 0.
    ''' The two handlers differ only in their final call. Here a setting of 1 results in
    ''' ForwardSelectedItemsMergeModeAdvanced(EmailAttachmentsIntoOnePDF).
    ''' </summary>
    Private Sub cmdForwardCombineSelectedItemsIntoOnePDFA_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardCombineSelectedItemsIntoOnePDFA.OnClick
10:     On Error GoTo errHandler
20:     'used in Ribbon

        ' As in the export twin, Case Else ensures mode is assigned before label 150.
        Dim mode As enPDFExportMode

40:     Select Case objGlobalSettings.intAttachmentOutputAdvanced

            Case 0
50:             mode = enPDFExportMode.CurrentEmailAndAttachmentsIntoOnePDF
            Case 1
70:             mode = enPDFExportMode.EmailAttachmentsIntoOnePDF
            Case 2
90:             mode = enPDFExportMode.CurrentEmailAsForwardAndAttachmentsIntoOnePDF
            Case 3
110:            mode = enPDFExportMode.CurrentEmailAsForwardOnlyMsgAndAttachmentsIntoOnePDF
            ' Unknown stored values fall back to the mode for 0, so the forward and export buttons
            ' resolve any setting to the same mode.
            Case Else
130:            mode = enPDFExportMode.CurrentEmailAndAttachmentsIntoOnePDF
        End Select

150:    ForwardSelectedItemsMergeModeAdvanced(mode) 'CHECKED

160:    Exit Sub

errHandler:
170:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdForwardCombineSelectedItemsIntoOnePDFA_OnClick")
    End Sub

    ''' <summary>
    ''' This context-menu copy of cmdForwardCombineAttachmentsIntoOnePDFA_OnClick has the same
    ''' routine, mode and flag True.
    ''' </summary>
    Private Sub cmdForwardCombineAttachmentsIntoOnePDF_CA_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardCombineAttachmentsIntoOnePDF_CA.OnClick
10:     On Error GoTo errHandler
        'used by ContextMenu
        'Note: logic has to be kept in sync with cmbExportAttachmentOptions_OnChange
        AttachAndForwardSelectedItemsSingleMode(17, enPDFExportMode.CurrentEmailAttachmentsIntoOnePDF, True) 'CHECKED

110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdForwardCombineAttachmentsIntoOnePDF_CA_OnClick")
    End Sub

    ''' <summary>
    ''' This context-menu copy of cmdForwardCombineAllIntoOnePDFA_OnClick makes the same call, so
    ''' all three entry points for merging email and attachments on forward with the flag True stay
    ''' identical.
    ''' </summary>
    Private Sub cmdForwardCombineAllIntoOnePDF_CA_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardCombineAllIntoOnePDF_CA.OnClick
10:     On Error GoTo errHandler
        'used by ContextMenu
        'Note: logic has to be kept in sync with cmbExportAttachmentOptions_OnChange
        AttachAndForwardSelectedItemsSingleMode(17, enPDFExportMode.CurrentEmailAndAttachmentsIntoOnePDF, True) 'CHECKED

110:    Exit Sub
errHandler:
120:    subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "OutlookCode.cmdForwardCombineAllIntoOnePDF_CA_OnClick")
    End Sub


End Class
