' Keeps the add-in's ribbon in step with Outlook: it sets captions and visibility of the export
' and forward menu buttons for single or multiple selection, and sends ribbon clicks to the
' export, forward, settings and link routines. It also tracks each open or selected mail,
' appointment or task item. An OutlookItemEventsClass wrapper is stored in dicOutlookItemEvents,
' keyed by the item's EntryID or a fallback key. Connecting happens on selection or inspector open
' and disconnecting on inspector close, so both sides must derive the same key for an entry to be
' found and removed. Last, it fills the watermark combo box from template files.
Imports Microsoft.Office.Interop.Outlook
Imports Microsoft.Office.Interop
Imports Microsoft.Win32

Imports PeldeNor.EmailToPDFHelper
Imports PeldeNor.EmailToPDFAddin.mMain
Imports System.Runtime.InteropServices
Imports AddinExpress.MSO
Imports System.Collections.ObjectModel

Partial Public Class DEOAddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

#Region "Functions/Subs"

    ''' <summary>
    ''' Sets the export menu captions from the LANG_ constants, then shows or hides buttons by
    ''' selection mode. The single-item "Advanced" combine buttons appear only when blnMultipleMode
    ''' is False. The "combine selected items" and Portfolio buttons, in both the plain and _C
    ''' variants, appear only when it is True. For example, with True,
    ''' cmdCombineAttachmentsIntoOnePDFA is hidden and cmdCombineSelectedItemsIntoOnePDF_C is shown.
    ''' </summary>
    Private Sub ExportToFile_ShowRelevantButtons(ByVal blnMultipleMode As Boolean)
10:     On Error GoTo ErrorHandler

20:     cmdSaveAsSeparatePDFs.Caption = LANG_OUTPUT_INDIVIDUAL_PDF
30:     cmdCombineAttachmentsIntoOnePDF.Caption = LANG_MERGE_ALL_ATTACHMENTS_TO_SINGLE_PDF
40:     cmdCombineAllIntoOnePDF.Caption = LANG_CONVERT_MERGED_ALL_PDF_EMBED

50:     cmdCombineAttachmentsIntoOnePDFA.Caption = LANG_MERGE_ALL_ATTACHMENTS_TO_SINGLE_PDF + " (Advanced...)"
60:     cmdCombineAllIntoOnePDFA.Caption = LANG_CONVERT_MERGED_ALL_PDF_EMBED + " (Advanced...)"
70:     cmdCombineAttachmentsIntoOnePDFA.Visible = Not blnMultipleMode
80:     cmdCombineAllIntoOnePDFA.Visible = Not blnMultipleMode


90:     cmdCombineSelectedItemsIntoOnePDF.Caption = LANG_MERGE_TO_SINGLE + " (with Attachments as Pages)"
100:    cmdCombineSelectedItemsIntoOnePDF_Embedded.Caption = LANG_MERGE_TO_SINGLE + " (with Attachments Embedded)"
110:    cmdCombineSelectedItemsIntoOnePDF_Outside.Caption = LANG_MERGE_TO_SINGLE + " (with Attachments Outside)"
120:    cmdCombineSelectedItemsIntoOnePDF_NoAttachments.Caption = LANG_MERGE_TO_SINGLE + " (without Attachments)"
130:    cmdCombineSelectedItemsIntoOnePDFA.Caption = LANG_MERGE_TO_SINGLE + " (Advanced...)"

        'Add
140:    cmdCombineSelectedItemsIntoOnePDF_C.Caption = LANG_MERGE_TO_SINGLE + " (with Attachments as Pages)"
150:    cmdCombineSelectedItemsIntoOnePDF_C_Embedded.Caption = LANG_MERGE_TO_SINGLE + " (with Attachments Embedded)"
160:    cmdCombineSelectedItemsIntoOnePDF_C_Outside.Caption = LANG_MERGE_TO_SINGLE + " (with Attachments Outside)"
170:    cmdCombineSelectedItemsIntoOnePDF_C_NoAttachments.Caption = LANG_MERGE_TO_SINGLE + " (without Attachments)"
180:    cmdCombineSelectedItemsIntoOnePDF_CA.Caption = LANG_MERGE_TO_SINGLE + " (Advanced...)"

190:    cmdCombineSelectedItemsIntoOnePDF.Visible = blnMultipleMode
200:    cmdCombineSelectedItemsIntoOnePDF_Embedded.Visible = blnMultipleMode
210:    cmdCombineSelectedItemsIntoOnePDF_Outside.Visible = blnMultipleMode
220:    cmdCombineSelectedItemsIntoOnePDF_NoAttachments.Visible = blnMultipleMode
230:    cmdCombineSelectedItemsIntoOnePDFA.Visible = blnMultipleMode

240:    cmdCombineEmailsIntoPdfPortfolio.Caption = "Combine selected items to one PDF (Portfolio)"
250:    cmdCombineEmailsIntoPdfPortfolio.Visible = blnMultipleMode

        'Add
260:    cmdCombineEmailsIntoPdfPortfolio_C.Caption = "Combine selected items to one PDF (Portfolio)"
270:    cmdCombineEmailsIntoPdfPortfolio_C.Visible = blnMultipleMode

        'Add (multiple+single)
280:    cmdCombineAttachmentsIntoOnePDF_CA.Visible = Not blnMultipleMode
290:    cmdCombineAllIntoOnePDF_CA.Visible = Not blnMultipleMode

300:    cmdCombineSelectedItemsIntoOnePDF_C.Visible = blnMultipleMode
310:    cmdCombineSelectedItemsIntoOnePDF_C_Embedded.Visible = blnMultipleMode
320:    cmdCombineSelectedItemsIntoOnePDF_C_Outside.Visible = blnMultipleMode
330:    cmdCombineSelectedItemsIntoOnePDF_C_NoAttachments.Visible = blnMultipleMode
340:    cmdCombineSelectedItemsIntoOnePDF_CA.Visible = blnMultipleMode


350:    If mGenericLang.intLangIndex = 1 Then 'EN
360:        cmdCombineAllIntoOnePDF_C.Caption = "Combine item and attachments to one PDF"
370:        cmdCombineAllIntoOnePDF_CA.Caption = "Combine item and attachments to one PDF (Advanced...)"
380:    End If

390:    Exit Sub
' Any failure jumps here and then leaves through End Sub, so buttons after the failing step keep
' their old caption and visibility; Erl supplies the numeric label of the failing line.
ErrorHandler:
400:    mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "Toolbar.Explorer.ExportToFile_ShowRelevantButtons")
    End Sub

    ''' <summary>
    ''' Mirrors the export version for the forward menu: single-item "Advanced" buttons show only
    ''' outside multiple mode, and the combine-selected and Portfolio buttons only inside it. The
    ''' English-only override at the end sets just the _C combine-all caption here, not its Advanced
    ''' variant.
    ''' </summary>
    Private Sub ForwardAsAttachment_ShowRelevantButtons(ByVal blnMultipleMode As Boolean)
10:     On Error Resume Next 'ignore cmdRibbon inexistent.

20:     On Error GoTo ErrorHandler


30:     cmdForwardAsSeparatePDFs.Caption = LANG_FORWARD_AS_SEPARATE_PDFS
40:     cmdForwardCombineAttachmentsIntoOnePDF.Caption = LANG_FORWARD_COMBINE_ATTACHMENTS_TO_ONE_PDF
50:     cmdForwardCombineAttachmentsIntoOnePDFA.Caption = LANG_FORWARD_COMBINE_ATTACHMENTS_TO_ONE_PDF + " (Advanced...)"
60:     cmdForwardCombineAllIntoOnePDF.Caption = LANG_CONVERT_MERGED_ALL_PDF_EMBED
70:     cmdForwardCombineAllIntoOnePDFA.Caption = LANG_CONVERT_MERGED_ALL_PDF_EMBED + " (Advanced...)"
80:     cmdForwardCombineAttachmentsIntoOnePDFA.Visible = Not blnMultipleMode
90:     cmdForwardCombineAllIntoOnePDFA.Visible = Not blnMultipleMode

        'Add
100:    cmdForwardCombineAttachmentsIntoOnePDF_CA.Visible = Not blnMultipleMode
110:    cmdForwardCombineAllIntoOnePDF_CA.Visible = Not blnMultipleMode

120:    cmdForwardCombineSelectedItemsIntoOnePDF_C.Visible = blnMultipleMode
130:    cmdForwardCombineSelectedItemsIntoOnePDF_C_Embedded.Visible = blnMultipleMode
140:    cmdForwardCombineSelectedItemsIntoOnePDF_C_Outside.Visible = blnMultipleMode
150:    cmdForwardCombineSelectedItemsIntoOnePDF_C_NoAttachments.Visible = blnMultipleMode
160:    cmdForwardCombineSelectedItemsIntoOnePDF_CA.Visible = blnMultipleMode

170:    cmdForwardCombineSelectedItemsIntoOnePDF_C.Caption = LANG_MERGE_TO_SINGLE + " (with Attachments as Pages)"
180:    cmdForwardCombineSelectedItemsIntoOnePDF_C_Embedded.Caption = LANG_MERGE_TO_SINGLE + " (with Attachments Embedded)"
190:    cmdForwardCombineSelectedItemsIntoOnePDF_C_Outside.Caption = LANG_MERGE_TO_SINGLE + " (with Attachments Outside)"
200:    cmdForwardCombineSelectedItemsIntoOnePDF_C_NoAttachments.Caption = LANG_MERGE_TO_SINGLE + " (without Attachments)"
210:    cmdForwardCombineSelectedItemsIntoOnePDF_CA.Caption = LANG_MERGE_TO_SINGLE + " (Advanced...)"


220:    cmdForwardCombineSelectedItemsIntoOnePDF.Caption = LANG_MERGE_TO_SINGLE + " (with Attachments as Pages)"
230:    cmdForwardCombineSelectedItemsIntoOnePDF_Embedded.Caption = LANG_MERGE_TO_SINGLE + " (with Attachments Embedded)"
240:    cmdForwardCombineSelectedItemsIntoOnePDF_Outside.Caption = LANG_MERGE_TO_SINGLE + " (with Attachments Outside)"
250:    cmdForwardCombineSelectedItemsIntoOnePDF_NoAttachments.Caption = LANG_MERGE_TO_SINGLE + " (without Attachments)"
260:    cmdForwardCombineSelectedItemsIntoOnePDFA.Caption = LANG_MERGE_TO_SINGLE + " (Advanced...)"
270:    cmdForwardCombineSelectedItemsIntoOnePDF.Visible = blnMultipleMode
280:    cmdForwardCombineSelectedItemsIntoOnePDF_Embedded.Visible = blnMultipleMode
290:    cmdForwardCombineSelectedItemsIntoOnePDF_Outside.Visible = blnMultipleMode
300:    cmdForwardCombineSelectedItemsIntoOnePDF_NoAttachments.Visible = blnMultipleMode
310:    cmdForwardCombineSelectedItemsIntoOnePDFA.Visible = blnMultipleMode

320:    cmdForwardCombineSelectedItemsIntoPdfPortfolio.Caption = "Combine selected items to one PDF (Portfolio)"

        'Add
330:    cmdForwardCombineSelectedItemsIntoPdfPortfolio_C.Caption = "Combine selected items to one PDF (Portfolio)"
340:    cmdForwardCombineSelectedItemsIntoPdfPortfolio.Visible = blnMultipleMode
        'Add
350:    cmdForwardCombineSelectedItemsIntoPdfPortfolio_C.Visible = blnMultipleMode

360:    Err.Clear()
370:    If mGenericLang.intLangIndex = 1 Then 'EN
380:        cmdForwardCombineAllIntoOnePDF_C.Caption = "Combine item and attachments to one PDF"
390:    End If


400:    Exit Sub
' Reports with the same location prefix as the export routine, so logs distinguish the two by the
' routine name only.
ErrorHandler:
410:    mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "Toolbar.Explorer.ForwardAsAttachment_ShowRelevantButtons")
    End Sub


    ''' <summary>
    ''' Hooks an event wrapper onto the item when exactly one item is selected in an explorer; the
    ''' wrapper stays registered until DisconnectItemFromOutlook finds the same key.
    ''' </summary>
    Private Sub ConnectToSelectedItem(ByVal explorer As Object)
        ' The dictionary is created elsewhere; until then nothing is tracked and no COM object is
        ' touched.
        If dicOutlookItemEvents Is Nothing Then Exit Sub

        ' Declared outside the Try so the Finally block can release it on every exit path.
        Dim olSelection As Selection = Nothing
        Dim strItemId As String = ""

        Try
            ' TryCast gives Nothing for a non-explorer argument, and the next line then throws;
            ' with no Catch, the exception leaves this method after Finally runs.
            Dim olExplorer As _Explorer = TryCast(explorer, _Explorer)
            olSelection = olExplorer.Selection


            ' With zero or several items selected, for example 3, nothing is connected; the
            ' Finally block still releases the selection.
            If olSelection.Count <> 1 Then Exit Sub

            Dim olSelect As Object
            ' Outlook collections are 1-based, so Item(1) is the first and only selected item.
            olSelect = olSelection.Item(1)

            ' Or evaluates all three TypeOf checks; only mail, appointment and task items are
            ' tracked.
            If TypeOf olSelect Is _MailItem Or TypeOf olSelect Is _AppointmentItem Or TypeOf olSelect Is _TaskItem Then
                ' Late-bound read of EntryID, which works for any of the three item types.
                strItemId = olSelect.EntryID
                ' An item that has never been saved has an empty EntryID.
                If strItemId = "" Then
                    ' A fresh GUID gives the entry a unique key, but a later call cannot rebuild
                    ' it; the inspector routines use Subject plus received time as their fallback
                    ' instead.
                    strItemId = mFileHandling.GenerateGUID()
                End If


                'Connect the selected item only when it is not connected yet
                If dicOutlookItemEvents.ContainsKey(strItemId) = False Then
                    ' The field outlookItemEvents is overwritten on each new connection; the
                    ' dictionary entry is what keeps each wrapper reachable.
                    outlookItemEvents = New OutlookItemEventsClass(Me)
                    ' The wrapper takes the item here, so the item is not released in this branch.
                    outlookItemEvents.ConnectTo(olSelect, True)
                    ' Added only after ConnectTo returns, so a failed connection leaves no
                    ' dictionary entry.
                    dicOutlookItemEvents.Add(strItemId, outlookItemEvents)
                End If
            Else
                ' Untracked item types are released at once because nothing else holds them.
                System.Runtime.InteropServices.Marshal.ReleaseComObject(olSelect)
            End If

        Finally
            ' Runs on every path, including the early Exit Sub for a selection count other than 1.
            If olSelection IsNot Nothing Then
                Marshal.ReleaseComObject(olSelection)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Same connection logic as ConnectToSelectedItem, but for the item open in an inspector.
    ''' Reading EntryID runs under Resume Next, so a failing read leaves the key empty and nothing
    ''' is connected. An empty EntryID falls back to Subject &amp; received time, for example
    ''' "Invoice" &amp; the received time, which DisconnectItemFromOutlook recomputes the same way
    ''' on close.
    ''' </summary>
    Private Sub ConnectToInspectorItem(ByVal inspector As Object)
10:     On Error GoTo ErrorHandler

20:     If dicOutlookItemEvents Is Nothing Then Exit Sub


30:     Dim olSelect As Object = Nothing
40:     Dim strItemId As String = ""
50:     Dim myInspector As _Inspector = TryCast(inspector, _Inspector)

60:     olSelect = myInspector.CurrentItem


70:     If TypeOf olSelect Is _MailItem Or TypeOf olSelect Is _AppointmentItem Or TypeOf olSelect Is _TaskItem Then
80:         On Error Resume Next
90:         strItemId = olSelect.EntryID
100:        If Err.Number = 0 Then
110:            If strItemId = "" Then
120:                strItemId = olSelect.Subject & GetReceivedTimeFromItem(olSelect)
130:            End If
140:        End If
150:        Err.Clear()
160:        On Error GoTo ErrorHandler

170:        If strItemId <> "" Then
                'Connect the item only when it is not connected yet
180:            If dicOutlookItemEvents.ContainsKey(strItemId) = False Then
190:                outlookItemEvents = New OutlookItemEventsClass(Me)
200:                outlookItemEvents.ConnectTo(olSelect, True)
210:                dicOutlookItemEvents.Add(strItemId, outlookItemEvents)
220:            End If
230:        End If
240:    End If

250:    Exit Sub
' Unexpected failures outside the guarded EntryID read end here, and the item stays unconnected.
ErrorHandler:
260:    mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "Toolbar.ConnectToInspectorItem")
    End Sub


    ''' <summary>
    ''' Fires when an inspector window closes, so its tracked item is unhooked before the window
    ''' goes away.
    ''' </summary>
    Private Sub adxOutlookEvents_InspectorClose(ByVal sender As Object, ByVal inspector As Object, ByVal folderName As String) Handles adxOutlookEvents.InspectorClose
        ' Passes the inspector itself; CurrentItem is read again inside to rebuild the key.
        DisconnectItemFromOutlook(inspector)
    End Sub

    ''' <summary>
    ''' Rebuilds the key with the same rules as ConnectToInspectorItem. If the key is found, it
    ''' removes the wrapper's connection and the dictionary entry, then closes and releases the
    ''' item. If no entry matches, the item is still closed and released.
    ''' </summary>
    Private Sub DisconnectItemFromOutlook(ByVal inspector As Object)
10:     On Error GoTo ErrorHandler
20:     On Error Resume Next

30:     If dicOutlookItemEvents Is Nothing Then Exit Sub

40:     Dim olSelect As Object = Nothing
50:     Dim strItemId As String = ""
60:     Dim myInspector As _Inspector = TryCast(inspector, _Inspector)
70:     olSelect = myInspector.CurrentItem

80:     If TypeOf olSelect Is _MailItem Or TypeOf olSelect Is _AppointmentItem Or TypeOf olSelect Is _TaskItem Then
90:         On Error Resume Next
100:        strItemId = olSelect.EntryID
110:        If Err.Number = 0 Then
120:            On Error GoTo ErrorHandler
130:            If strItemId = "" Then
                    ' Must match the fallback built in ConnectToInspectorItem exactly, or the
                    ' entry is not found and its wrapper stays registered.
                    strItemId = olSelect.Subject & GetReceivedTimeFromItem(olSelect)
                End If
140:            If strItemId <> "" Then
                    'Disconnect the selected item
150:                If dicOutlookItemEvents.ContainsKey(strItemId) = True Then
160:                    outlookItemEvents = dicOutlookItemEvents(strItemId)
170:                    If outlookItemEvents IsNot Nothing Then
180:                        outlookItemEvents.RemoveConnection()
190:                        outlookItemEvents = Nothing
200:                    End If
210:                    dicOutlookItemEvents.Remove(strItemId)
220:                End If
230:            End If
240:        End If
250:        Err.Clear()
260:    End If


        'Added Feb 1, 2019, to fix issue 607
        On Error Resume Next
        ' 1 is olDiscard in Outlook's OlInspectorClose values, so the item is closed without
        ' saving; any failure here is ignored under Resume Next.
        olSelect.Close(1)
        'End of issue 607

270:    mOutlookCode.ReleaseCOM(olSelect, True)
280:    olSelect = Nothing

290:    Err.Clear()

300:    Exit Sub

' Reached only from code running under GoTo ErrorHandler, which in this routine covers only the
' EntryID fallback and dictionary steps.
ErrorHandler:
310:    mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "Toolbar.DisconnectItemFromOutlook")
    End Sub

#End Region

#Region "Functions/Subs - Add in Ribbon Events"

    'EXPORT COMBINE into 1 PDF selected items
    Private Sub cmdExportRibbonMergeAllPDF_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCombineSelectedItemsIntoOnePDF.OnClick
        ' Merges all selected items into one PDF, with attachments added as pages.
        ExportSelectedItemsMergeMode(enPDFExportMode.AttachmentsAndMessageBodyToSinglePDFEmbedPages, False)
    End Sub

    'EXPORT AS PDF selected emails - Quick PDF with Standard settings
    Private Sub dnExportPopup_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdSaveAsPDF.OnClick
        ' The export mode comes from the user's saved quick-save setting, not from this button.
        ExportSelectedItemsSingleMode(enObjectCategory.ActionQuickSaveAsPDF, objGlobalSettings.intQuickSaveAsPdf, False)
    End Sub

    'FORWARD AS PDF selected items - Quick PDF with Standard settings 
    Private Sub dnForwardPopup_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardAsPDF.OnClick
        ' Forwarding uses its own quick setting, intQuickForwardAsPdf, separate from the
        ' quick-save one.
        AttachAndForwardSelectedItemsSingleMode(enObjectCategory.ActionQuickSaveAsPDF, objGlobalSettings.intQuickForwardAsPdf, False)
    End Sub

    ''' <summary>
    ''' Starts the automatic export routine from the ribbon.
    ''' </summary>
    Private Sub cmdAutomationExportRibbon_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdAutomaticExport.OnClick
        ' Runs AutomationDocuments with no arguments, so it works from its own settings rather
        ' than the current selection.
        AutomationDocuments()
    End Sub

    ''' <summary>
    ''' Opens the settings dialog.
    ''' </summary>
    Private Sub cmdSettings_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdSettings.OnClick
        ' Any change to the default watermark there is shown in the combo box only once
        ' UpdateWatermarkComboBox runs again.
        ShowSettings()
    End Sub

    ''' <summary>
    ''' Opens the registration dialog.
    ''' </summary>
    Private Sub cmdRegisterRibbon_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdRegisterRibbon.OnClick
        ' Calls ShowRegister with no arguments.
        ShowRegister()
    End Sub

    ''' <summary>
    ''' Opens the help PDF.
    ''' </summary>
    Private Sub cmdHelpPDF_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdHelpPDF.OnClick
        ' Calls OpenHelpPDFFile with no arguments.
        OpenHelpPDFFile()
    End Sub

    ''' <summary>
    ''' The ribbon link buttons delegate to mUrl, one method per button.
    ''' </summary>
    Private Sub cmdPurchaseNowRibbon_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdPurchaseNowRibbon.OnClick
        ' Calls mUrl.PurchaseUrl.
        mUrl.PurchaseUrl()
    End Sub

    ''' <summary>
    ''' Delegates to mUrl for the video link.
    ''' </summary>
    Private Sub cmdVideoTourRibbon_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdVideoTourRibbon.OnClick
        ' Calls mUrl.VideoUrl.
        mUrl.VideoUrl()
    End Sub

    ''' <summary>
    ''' Delegates to mUrl for the product page link.
    ''' </summary>
    Private Sub cmdProductPageRibbon_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdProductPageRibbon.OnClick
        ' Calls mUrl.ProductUrl.
        mUrl.ProductUrl()
    End Sub

    ''' <summary>
    ''' Opens the About dialog.
    ''' </summary>
    Private Sub cmdAboutRibbon_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdAboutRibbon.OnClick
        ' Calls ShowAbout with no arguments.
        ShowAbout()
    End Sub

    ''' <summary>
    ''' Inspector buttons act on the open item, not the explorer selection, and pass
    ''' enPDFExportMode.None.
    ''' </summary>
    Private Sub cmdExportPopupInspector_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdSaveAsPDF_I.OnClick
        ' Same quick-save category as the explorer button, but routed through subSaveToFile.
        subSaveToFile(enObjectCategory.ActionQuickSaveAsPDF, enPDFExportMode.None, False)
    End Sub

    ''' <summary>
    ''' Inspector counterpart of the quick forward button, also passing enPDFExportMode.None.
    ''' </summary>
    Private Sub cmdPopupForwardInspector_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardAsPDF_I.OnClick
        ' Routed through subAttachAndForward rather than the explorer's selection routine.
        subAttachAndForward(enObjectCategory.ActionQuickSaveAsPDF, enPDFExportMode.None, False)
    End Sub

    ''' <summary>
    ''' Appends the open item to an existing PDF, using the mode that adds message body and
    ''' attachments as pages.
    ''' </summary>
    Private Sub cmdAppendInspectorPDF_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdAddAsPdfPages_I.OnClick
        ' The mode is fixed here, not taken from settings.
        AddToExistingPdfFile(enPDFExportMode.AttachmentsAndMessageBodyToSinglePDFEmbedPages)
    End Sub

#End Region

#Region "Functions/Subs - NEW Ribbon/Simplified version"

    ''' <summary>
    ''' Rebuilds the watermark list: a blank first item, then one item per .wprofile file in the
    ''' templates folder, then it selects the saved default. For example, files A.wprofile, B.txt
    ''' and C.WPROFILE give " ", "A" and "C"; LCase makes the extension test case-insensitive. A
    ''' missing folder leaves the list empty, and an empty folder leaves only the blank item.
    ''' </summary>
    Public Sub UpdateWatermarkComboBox()
10:     On Error GoTo ErrorHandler

20:     cmbDefaultWatermark.Items.Clear()

30:     Dim strTemplatePath As String = PeldeNor.EmailToPDFHelper.mTemplates.GetTemplatesFolder
40:     Dim colFiles As ReadOnlyCollection(Of String) = Nothing

50:     If strTemplatePath = "" Then Exit Sub
60:     If My.Computer.FileSystem.DirectoryExists(strTemplatePath) = False Then Exit Sub

70:     Dim adxItem As Object = Nothing
80:     adxItem = New ADXRibbonItem(components)
90:     adxItem.caption = " "
100:    cmbDefaultWatermark.Items.Add(adxItem)

110:    Dim strShortFileName As String = ""

120:    colFiles = My.Computer.FileSystem.GetFiles(strTemplatePath)
130:    If colFiles Is Nothing Then Exit Sub
140:    If colFiles.Count = 0 Then Exit Sub

150:    For Each strPath As String In colFiles
160:        strShortFileName = mFileHandling.GetFileNameWithoutExtension(strPath)
170:        If LCase(Microsoft.VisualBasic.Right(strPath, Len(".wprofile"))) = ".wprofile" Then
180:            adxItem = New ADXRibbonItem(components)
190:            adxItem.Caption = strShortFileName
200:            cmbDefaultWatermark.Items.Add(adxItem)
210:        End If
220:    Next


230:    If objGlobalSettings Is Nothing Then
            ' Settings are created and loaded here when no other code has loaded them yet, so the
            ' saved default is available.
            objGlobalSettings = New PeldeNor.EmailToPDFHelper.cSettings
            ' Loads the saved values before DefaultTemplateWatermark1 is read below.
            objGlobalSettings.ReadSettings()
        End If

240:    If Trim(objGlobalSettings.DefaultTemplateWatermark1) <> "" Then
250:        cmbDefaultWatermark.SelectedItemIndex = GetIndexWatermarkIndex(objGlobalSettings.DefaultTemplateWatermark1)
260:    Else
270:        cmbDefaultWatermark.SelectedItemIndex = 0
280:    End If

290:    Exit Sub
' A failure partway through leaves the list partly filled and the selection unchanged.
ErrorHandler:
300:    mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "Toolbar.Explorer.UpdateWatermarkComboBox")
    End Sub

#End Region

End Class
