' Maps Outlook ribbon and context-menu buttons onto a few shared PDF routines, fixing one
' enPDFExportMode value in each call. The buttons form families by where they appear: explorer
' ribbon, inspector window, item context menu and folder context menu. The family decides which
' routine runs: AttachPDFBackToEmail, AddToExistingPdfFile, ExportSelectedItemsSingleMode or
' MergeMode, subSaveToFile, subAttachAndForward, AttachAndForward variants, SaveFolderItemsAsPdf
' or ConvertFolderToOnePdf. The mode decides what ends up in the PDF. Most handlers use On Error
' GoTo HandleErr and pass Err.Description, Err.Number, Erl and a label string to
' subGlobalErrorHandler, so a failure is reported inside the add-in instead of reaching Add-in
' Express. The context-menu embed buttons also read the class's strInlineEntryID and
' strInlineStoreID, whose values are set elsewhere in the class.
Imports Microsoft.Office.Interop.Outlook
Imports AddinExpress.MSO
Imports PeldeNor.EmailToPDFHelper.mGlobal

Partial Public Class DEOAddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

#Region "Command Properties"
#End Region


#Region "Comand Click"

#Region "Inspector Explorer Restore Ribbon Embed Click"

#Region "Inspector Embed Selected Attachments"

    ''' <summary>
    ''' Inspector embed button that calls AttachPDFBackToEmail in MergedAttachmentsOnly mode with an
    ''' empty entry ID and store ID. The context-menu embed buttons below instead pass
    ''' strInlineEntryID and strInlineStoreID, so the ID pair is what separates the inspector and
    ''' context versions of the same mode.
    ''' </summary>
    Private Sub cmdEmbedInspectorPDF_MergedAttachments_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles cmdEmbedInspectorPDF_MergedAttachments.OnClick
10:     On Error GoTo HandleErr

        'Multiple
        Call AttachPDFBackToEmail(enPDFExportMode.MergedAttachmentsOnly, "", "")

110:    Exit Sub
' Reached only through the On Error jump, because the Exit Sub just above stops a successful run
' from falling into this reporting code.
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdEmbedInspectorPDF_MergedAttachments_OnClick")
    End Sub

#End Region

#Region "Inspector Embed Email With Attachments"
    ''' <summary>
    ''' Inspector embed with MergedEmailAndAttachments. The call has the same shape as the
    ''' merged-attachments button above, with empty IDs, and only the mode value differs.
    ''' </summary>
    Private Sub cmdEmbedInspectorPDF_MergedEmailAttachments_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles cmdEmbedInspectorPDF_MergedEmailAttachments.OnClick

10:     On Error GoTo HandleErr

        'Multiple
        Call AttachPDFBackToEmail(enPDFExportMode.MergedEmailAndAttachments, "", "")

110:    Exit Sub
' The label string is fixed per method, so the shared handler can tell which button failed even
' though every handler reports the same way.
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdEmbedInspectorPDF_MergedEmailAttachments_OnClick")
    End Sub

#End Region

#Region "Contect Embed Selected Attachments Individual"
    ''' <summary>
    ''' Handles cmdEmbedAttachmentsPDF_Individual by requesting IndividualPdfs. It hands
    ''' AttachPDFBackToEmail the stored strInlineEntryID and strInlineStoreID, not empty strings, so
    ''' whatever those fields hold at click time decides the item processed.
    ''' </summary>
    Private Sub AdxRibbonButton8_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdEmbedAttachmentsPDF_Individual.OnClick
10:     On Error GoTo HandleErr

        'single
        Call AttachPDFBackToEmail(enPDFExportMode.IndividualPdfs, strInlineEntryID, strInlineStoreID)

110:    Exit Sub
' The reported label is the method name AdxRibbonButton8_OnClick, not the control name, so that is
' the name to search logs for.
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.AdxRibbonButton8_OnClick")
    End Sub

#End Region

#Region "Contect Embed Selected Attachments Multiple"
    ''' <summary>
    ''' Handles cmdEmbedAttachmentsPDF_MergedAttachments in MergedAttachmentsOnly mode. It reads the
    ''' same stored ID pair as the individual button above, so all three context embed buttons act
    ''' on one shared pair of values.
    ''' </summary>
    Private Sub AdxRibbonButton9_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdEmbedAttachmentsPDF_MergedAttachments.OnClick
10:     On Error GoTo HandleErr

        'Multiple
        Call AttachPDFBackToEmail(enPDFExportMode.MergedAttachmentsOnly, strInlineEntryID, strInlineStoreID)

110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.AdxRibbonButton9_OnClick")
    End Sub

#End Region

#Region "Contect Embed Selected Attachments Multiple"
    ''' <summary>
    ''' Third context embed button, using MergedEmailAndAttachments. Together, AdxRibbonButton8, 9
    ''' and 10 cover the individual, attachments-only and email-plus-attachments modes over the same
    ''' ID pair.
    ''' </summary>
    Private Sub AdxRibbonButton10_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdEmbedAttachmentsPDF_MergedEmailAttachments.OnClick
10:     On Error GoTo HandleErr

        'Multiple
        Call AttachPDFBackToEmail(enPDFExportMode.MergedEmailAndAttachments, strInlineEntryID, strInlineStoreID)

110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.AdxRibbonButton10_OnClick")
    End Sub

#End Region

#End Region

#Region "Explorer Main Ribbon Embed Click"

#Region "Explorer Embed Selected Attachments As Seperate Items"
    ''' <summary>
    ''' Explorer ribbon version of the individual embed. The mode matches AdxRibbonButton8_OnClick,
    ''' but the IDs are empty, so the two buttons differ only in the ID pair given to
    ''' AttachPDFBackToEmail.
    ''' </summary>
    Private Sub cmdEmbedContextPDF_Individual_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles cmdEmbedContextPDF_Individual.OnClick

10:     On Error GoTo HandleErr

        'single
        Call AttachPDFBackToEmail(enPDFExportMode.IndividualPdfs, "", "")

110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdEmbedContextPDF_Individual_OnClick")
    End Sub

#End Region

#Region "Explorer Embed Email With Attachments"
    ''' <summary>
    ''' Explorer merged email-and-attachments embed, with empty IDs like the inspector button of the
    ''' same mode.
    ''' </summary>
    Private Sub cmdEmbedContextPDF_MergedEmailAttachments_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles cmdEmbedContextPDF_MergedEmailAttachments.OnClick

10:     On Error GoTo HandleErr

        'Multiple
        Call AttachPDFBackToEmail(enPDFExportMode.MergedEmailAndAttachments, "", "")

110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdEmbedContextPDF_MergedEmailAttachments_OnClick")
    End Sub

#End Region

#Region "Explorer Embed Selected Attachments Into Single PDF"
    ''' <summary>
    ''' Explorer merged attachments-only embed, identical in arguments to
    ''' cmdEmbedInspectorPDF_MergedAttachments_OnClick.
    ''' </summary>
    Private Sub cmdEmbedContextPDF_MergedAttachments_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles cmdEmbedContextPDF_MergedAttachments.OnClick

10:     On Error GoTo HandleErr

        'Multiple
        Call AttachPDFBackToEmail(enPDFExportMode.MergedAttachmentsOnly, "", "")

110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdEmbedContextPDF_MergedAttachments_OnClick")
    End Sub

#End Region


#End Region


#Region "Explorer Restore Ribbon Click"

#Region "Reset"
    ''' <summary>
    ''' The explorer, inspector and context reset buttons all call ResetMail with no arguments, so
    ''' any choice of target item is made inside ResetMail. None of these three handlers sets its
    ''' own error trap.
    ''' </summary>
    Private Sub cmdResetMail_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdResetMail.OnClick
        ' Call the reset email procedure
        Call ResetMail()


    End Sub

#End Region

#End Region

#Region "Inspector Restore Ribbon Click"

#Region "Reset"
    Private Sub cmdResetMail_I_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdResetMail_I.OnClick
        Call ResetMail()

    End Sub

#End Region

#End Region

#Region "Context End Of Ribbon Context Item Separate Pdf"

#Region "Reset"
    Private Sub cmdResetContext_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdResetContext.OnClick
        Call ResetMail()

    End Sub

#End Region

#End Region


#Region "Context Action buttons ( 2-10 )"

#Region "Add As Pdf Pages to Existing Pdf File"

    ''' <summary>
    ''' The explorer, context (_C) and inspector (_I) add-to-existing-PDF buttons all make the same
    ''' AddToExistingPdfFile call with AddSelectedOrigonalAttachmentsToExistingPdf. The button's
    ''' location is never passed on, and the mode is the only argument.
    ''' </summary>
    Private Sub cmdAddAsPdfPagesAndAttachments_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdAddAsPdfPagesAndAttachments.OnClick
10:     On Error GoTo HandleErr

        ' The mode is the single argument, so changing this value changes what the existing-PDF
        ' routine adds for this button alone.
        AddToExistingPdfFile(enPDFExportMode.AddSelectedOrigonalAttachmentsToExistingPdf)

110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdAddAsPdfPagesAndAttachments_OnClick")
    End Sub

    ''' <summary>
    ''' Context-menu copy of the add-to-existing-PDF button. The call matches the one above, and
    ''' only the reported label differs.
    ''' </summary>
    Private Sub cmdAddAsPdfPagesAndAttachments_C_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdAddAsPdfPagesAndAttachments_C.OnClick
10:     On Error GoTo HandleErr

        AddToExistingPdfFile(enPDFExportMode.AddSelectedOrigonalAttachmentsToExistingPdf)

110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdAddAsPdfPagesAndAttachments_C_OnClick")
    End Sub

    ''' <summary>
    ''' Inspector copy of the add-to-existing-PDF button. It also calls AddToExistingPdfFile rather
    ''' than an inspector-specific routine.
    ''' </summary>
    Private Sub cmdAddAsPdfPagesAndAttachments_I_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdAddAsPdfPagesAndAttachments_I.OnClick
10:     On Error GoTo HandleErr

        AddToExistingPdfFile(enPDFExportMode.AddSelectedOrigonalAttachmentsToExistingPdf)

110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdAddAsPdfPagesAndAttachments_I_OnClick")
    End Sub

#End Region

#Region "Forward As Pdf With Original Attachments"

    ''' <summary>
    ''' Forward as PDF with original attachments from the explorer. The arguments 17,
    ''' EmailWithOriginalAttachments and False are the same across the explorer, inspector and
    ''' context buttons, so the routine each one calls is the only difference between them.
    ''' </summary>
    Private Sub cmdForwardAsPDFWithOriginalAttachments_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardAsPDFWithOriginalAttachments.OnClick
10:     On Error GoTo HandleErr

        ' The selection-based forward routine is used here and by the _C button below.
        AttachAndForwardSelectedItemsSingleMode(17, enPDFExportMode.EmailWithOriginalAttachments, False)

110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdForwardAsPDFWithOriginalAttachments_OnClick")
    End Sub

    ''' <summary>
    ''' Inspector forward. It passes the same three arguments as the explorer button but sends them
    ''' to subAttachAndForward instead of AttachAndForwardSelectedItemsSingleMode.
    ''' </summary>
    Private Sub cmdForwardAsPDFWithOriginalAttachments_I_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardAsPDFWithOriginalAttachments_I.OnClick
10:     On Error GoTo HandleErr

        subAttachAndForward(17, enPDFExportMode.EmailWithOriginalAttachments, False)

110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdForwardAsPDFWithOriginalAttachments_I_OnClick")
    End Sub


    ''' <summary>
    ''' Context-menu forward. It uses the same routine and arguments as the explorer button, so the
    ''' two behave alike apart from their error label.
    ''' </summary>
    Private Sub cmdForwardAsPDFWithOriginalAttachments_C_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardAsPDFWithOriginalAttachments_C.OnClick
10:     On Error GoTo HandleErr

        'Multiple and Selected Items
        AttachAndForwardSelectedItemsSingleMode(17, enPDFExportMode.EmailWithOriginalAttachments, False)

110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdForwardAsPDFWithOriginalAttachments_C_OnClick")
    End Sub

#End Region

#Region "PDF Qucik Links"

    ''' <summary>
    ''' Opens knowledge-base article 15 through OpenKbArticle. There is no error trap here, so a
    ''' failure in that call is not passed to subGlobalErrorHandler.
    ''' </summary>
    Private Sub kb15_OnClick(ByVal sender As Object, ByVal control As IRibbonControl, ByVal pressed As Boolean) Handles kb15.OnClick
        OpenKbArticle(15)
    End Sub

#End Region

#Region "Save As Pdf Without Attachments and Forward As Pdf wthou Attachments"

#Region "Save"
    ''' <summary>
    ''' Explorer save without attachments, using ExportSelectedItemsSingleMode with
    ''' MergedEmailWOAttachment. The _C button makes the identical call, while the _I and _E buttons
    ''' send the same arguments to subSaveToFile.
    ''' </summary>
    Private Sub cmdSaveAsPdfWithoutAttachments_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdSaveAsPdfWithoutAttachments.OnClick

10:     On Error GoTo HandleErr

        ' The 17 and False arguments match every other single-mode save and forward call in this
        ' class, so only the mode varies across these buttons.
        ExportSelectedItemsSingleMode(17, enPDFExportMode.MergedEmailWOAttachment, False)

110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdSaveAsPdfWithoutAttachments_OnClick")
    End Sub


#End Region

#Region "Forward"
    ''' <summary>
    ''' Explorer forward without attachments. It uses the same selection-based forward routine as
    ''' the original-attachments forward, with MergedEmailWOAttachment in place of
    ''' EmailWithOriginalAttachments.
    ''' </summary>
    Private Sub cmdForwardAsPdfWithoutAttachments_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardAsPdfWithoutAttachments.OnClick
10:     On Error GoTo HandleErr

        AttachAndForwardSelectedItemsSingleMode(17, enPDFExportMode.MergedEmailWOAttachment, False)

110:    Exit Sub
HandleErr:

120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdForwardAsPDFWithOriginalAttachments_OnClick")
    End Sub

#End Region

#Region "Inspector Save"

    ''' <summary>
    ''' Inspector save without attachments. It is routed to subSaveToFile, the same routine that the
    ''' inspector attachments-only buttons further down use.
    ''' </summary>
    Private Sub cmdSaveAsPdfWithoutAttachments_I_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdSaveAsPdfWithoutAttachments_I.OnClick
10:     On Error GoTo HandleErr

        subSaveToFile(17, enPDFExportMode.MergedEmailWOAttachment, False)


110:    Exit Sub
' Shares the error pattern of the other handlers: the label identifies this inspector button to
' subGlobalErrorHandler.
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdSaveAsPdfWithoutAttachments_I_OnClick")
    End Sub
#End Region

#Region "Inspector Forward"

    ''' <summary>
    ''' Inspector forward without attachments, through subAttachAndForward, pairing with the
    ''' inspector save button above.
    ''' </summary>
    Private Sub cmdForwardAsPdfWithoutAttachments_I_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardAsPdfWithoutAttachments_I.OnClick
10:     On Error GoTo HandleErr

        subAttachAndForward(17, enPDFExportMode.MergedEmailWOAttachment, False)


110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdForwardAsPdfWithoutAttachments_I_OnClick")
    End Sub

#End Region

#Region "Context Save"
    ''' <summary>
    ''' The _E save button follows the inspector path (subSaveToFile), not the selection path used
    ''' by the _C button below, although both pass MergedEmailWOAttachment.
    ''' </summary>
    Private Sub cmdSaveAsPdfWithoutAttachments_E_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdSaveAsPdfWithoutAttachments_E.OnClick
10:     On Error GoTo HandleErr

        subSaveToFile(17, enPDFExportMode.MergedEmailWOAttachment, False)

110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdSaveAsPdfWithoutAttachments_E_OnClick")
    End Sub
#End Region

#Region "Context Save"
    ''' <summary>
    ''' Context-menu save without attachments, using the same ExportSelectedItemsSingleMode call as
    ''' the explorer save button.
    ''' </summary>
    Private Sub cmdSaveAsPdfWithoutAttachments_C_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdSaveAsPdfWithoutAttachments_C.OnClick
10:     On Error GoTo HandleErr

        ExportSelectedItemsSingleMode(17, enPDFExportMode.MergedEmailWOAttachment, False)

110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdSaveAsPdfWithoutAttachments_C_OnClick")
    End Sub
#End Region

#Region "Context Forward"
    ''' <summary>
    ''' Context-menu forward without attachments, matching the explorer forward call argument for
    ''' argument.
    ''' </summary>
    Private Sub cmdForwardAsPdfWithoutAttachments_C_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardAsPdfWithoutAttachments_C.OnClick
10:     On Error GoTo HandleErr

        AttachAndForwardSelectedItemsSingleMode(17, enPDFExportMode.MergedEmailWOAttachment, False)

110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdForwardAsPdfWithoutAttachments_C_OnClick")
    End Sub

#End Region

#Region "Folder Save"
    ''' <summary>
    ''' Folder context-menu save. IsValidCall is checked first, and control.Context is the object
    ''' the menu was opened on. Only a MAPIFolder is passed to SaveFolderItemsAsPdf, so Nothing or
    ''' any other object type ends the click with no action and no message.
    ''' </summary>
    Private Sub cmdSaveAsPdfWithoutAttachments_F_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdSaveAsPdfWithoutAttachments_F.OnClick

10:     On Error GoTo HandleErr
        'Just Folder
20:     If IsValidCall() = False Then

            ' Leaves before control.Context is read, and the click is dropped without telling the
            ' user.
            Exit Sub
        End If
30:     Dim objItem As Object = Nothing
40:     objItem = control.Context
50:     If Not objItem Is Nothing Then
60:         If TypeOf objItem Is MAPIFolder Then
70:             Call SaveFolderItemsAsPdf(objItem, enPDFExportMode.MergedEmailWOAttachment, False)
80:         End If
90:     End If
100:    Exit Sub


' Only runtime errors get here; the silent exits for a failed IsValidCall or a non-folder context
' skip this reporting.
HandleErr:

110:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdSaveAsPdfWithoutAttachments_F_OnClick")
    End Sub

#End Region

#End Region

#Region "Combine To One Pdf"

#Region "Save"

#Region "Embed Pdfs Into A Single PDF"

    ''' <summary>
    ''' Combines the selected items into one PDF through ExportSelectedItemsMergeMode. The three
    ''' Save buttons in this group differ only in mode: AddSelectedOrigonalAttachmentsToExistingPdf
    ''' here, then MergedEmailWOAttachment and EmailWithOriginalAttachments below. None of the three
    ''' sets an error trap.
    ''' </summary>
    Private Sub cmdCombineSelectedItemsIntoOnePDF_Embedded_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCombineSelectedItemsIntoOnePDF_Embedded.OnClick
        ExportSelectedItemsMergeMode(enPDFExportMode.AddSelectedOrigonalAttachmentsToExistingPdf, False)
    End Sub

#End Region

#Region "Save As One Pdf of Attachements Only, Not Email"

    ''' <summary>
    ''' Merge-mode save with MergedEmailWOAttachment, the same mode the single-mode
    ''' save-without-attachments buttons use.
    ''' </summary>
    Private Sub cmdCombineSelectedItemsIntoOnePDF_NoAttachments_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCombineSelectedItemsIntoOnePDF_NoAttachments.OnClick
        ExportSelectedItemsMergeMode(enPDFExportMode.MergedEmailWOAttachment, False)
    End Sub

#End Region

#Region "Save Pdfs Outside Outlook"

    ''' <summary>
    ''' Merge-mode save with EmailWithOriginalAttachments.
    ''' </summary>
    Private Sub cmdCombineSelectedItemsIntoOnePDF_Outside_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCombineSelectedItemsIntoOnePDF_Outside.OnClick
        ExportSelectedItemsMergeMode(enPDFExportMode.EmailWithOriginalAttachments, False)
    End Sub

#End Region

#End Region

#Region "Forward"

#Region "Forward Embed Pdfs into One Pdf and add to a new Outlook Item"
    ''' <summary>
    ''' Forward counterparts of the three merge saves. Each one calls
    ''' AttachAndForwardSelectedItemsMergeMode with one of the same three modes, so every save mode
    ''' has a matching forward button.
    ''' </summary>
    Private Sub cmdForwardCombineSelectedItemsIntoOnePDF_Embedded_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardCombineSelectedItemsIntoOnePDF_Embedded.OnClick
10:     On Error GoTo HandleErr

        AttachAndForwardSelectedItemsMergeMode(enPDFExportMode.AddSelectedOrigonalAttachmentsToExistingPdf, False)
110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdForwardCombineSelectedItemsIntoOnePDF_Embedded_OnClick")
    End Sub

#End Region

#Region "Forward Attacahment Pdfs into One Standalone PDF and add to Outlook item"
    ''' <summary>
    ''' Merge-mode forward with EmailWithOriginalAttachments.
    ''' </summary>
    Private Sub cmdForwardCombineSelectedItemsIntoOnePDF_Outside_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardCombineSelectedItemsIntoOnePDF_Outside.OnClick
10:     On Error GoTo HandleErr

        AttachAndForwardSelectedItemsMergeMode(enPDFExportMode.EmailWithOriginalAttachments, False)
110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdForwardCombineSelectedItemsIntoOnePDF_Outside_OnClick")
    End Sub

#End Region

#Region "Forward Attachment Pdf's Into One Standalone PDF and add to Outlook Item Without Attachments"

    ''' <summary>
    ''' Merge-mode forward with MergedEmailWOAttachment.
    ''' </summary>
    Private Sub cmdForwardCombineSelectedItemsIntoOnePDF_NoAttachments_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardCombineSelectedItemsIntoOnePDF_NoAttachments.OnClick
10:     On Error GoTo HandleErr

        AttachAndForwardSelectedItemsMergeMode(enPDFExportMode.MergedEmailWOAttachment, False)
110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdForwardCombineSelectedItemsIntoOnePDF_NoAttachments_OnClick")
    End Sub

#End Region

#End Region


#End Region

#End Region


#Region "Context Merge To One Pdf"

#Region "Save"

#Region "Embed Pdfs Into A Single PDF"
    ''' <summary>
    ''' Context-menu merge save. It makes the same ExportSelectedItemsMergeMode call as the ribbon
    ''' button with this mode, and adds the usual error trap.
    ''' </summary>
    Private Sub cmdCombineSelectedItemsIntoOnePDF_C_Embedded_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCombineSelectedItemsIntoOnePDF_C_Embedded.OnClick
10:     On Error GoTo HandleErr

        ExportSelectedItemsMergeMode(enPDFExportMode.AddSelectedOrigonalAttachmentsToExistingPdf, False)
110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdCombineSelectedItemsIntoOnePDF_C_Embedded_OnClick")
    End Sub

#End Region

#Region "Save As Outside Outlook Files"

    ''' <summary>
    ''' Context-menu merge save with EmailWithOriginalAttachments.
    ''' </summary>
    Private Sub cmdCombineSelectedItemsIntoOnePDF_C_Outside_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCombineSelectedItemsIntoOnePDF_C_Outside.OnClick
10:     On Error GoTo HandleErr


        ExportSelectedItemsMergeMode(enPDFExportMode.EmailWithOriginalAttachments, False)

110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdCombineSelectedItemsIntoOnePDF_C_Outside_OnClick")

    End Sub

#End Region

#Region "Save As Pdf Pages With Embedded Attachments"
    ''' <summary>
    ''' Context-menu merge save that passes MergedEmailWOAttachment, the same mode as
    ''' cmdCombineSelectedItemsIntoOnePDF_NoAttachments_OnClick.
    ''' </summary>
    Private Sub cmdCombineSelectedItemsIntoOnePDF_C_NoAttachments_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCombineSelectedItemsIntoOnePDF_C_NoAttachments.OnClick
10:     On Error GoTo HandleErr

        ExportSelectedItemsMergeMode(enPDFExportMode.MergedEmailWOAttachment, False)
110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdCombineSelectedItemsIntoOnePDF_C_NoAttachments_OnClick")
    End Sub

#End Region

#End Region

#Region "Forward"
#Region "Forward Into New Mail Item"
    ''' <summary>
    ''' Context-menu merge forwards. These three mirror the ribbon forward buttons' calls and modes
    ''' exactly, and only their error labels differ.
    ''' </summary>
    Private Sub cmdForwardCombineSelectedItemsIntoOnePDF_C_Embedded_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardCombineSelectedItemsIntoOnePDF_C_Embedded.OnClick
10:     On Error GoTo HandleErr

        AttachAndForwardSelectedItemsMergeMode(enPDFExportMode.AddSelectedOrigonalAttachmentsToExistingPdf, False)
110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdForwardCombineSelectedItemsIntoOnePDF_C_Embedded_OnClick")
    End Sub

#End Region
#Region "Forward Into New Mail Item"
    ''' <summary>
    ''' Context-menu merge forward with EmailWithOriginalAttachments.
    ''' </summary>
    Private Sub cmdForwardCombineSelectedItemsIntoOnePDF_C_Outside_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardCombineSelectedItemsIntoOnePDF_C_Outside.OnClick
10:     On Error GoTo HandleErr

        AttachAndForwardSelectedItemsMergeMode(enPDFExportMode.EmailWithOriginalAttachments, False)

110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdForwardCombineSelectedItemsIntoOnePDF_C_Outside_OnClick")
    End Sub

#End Region

#Region "Selected Multiple Create Single Pdf of Attachments Only"

    ''' <summary>
    ''' Context-menu merge forward with MergedEmailWOAttachment.
    ''' </summary>
    Private Sub cmdForwardCombineSelectedItemsIntoOnePDF_C_NoAttachments_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardCombineSelectedItemsIntoOnePDF_C_NoAttachments.OnClick
10:     On Error GoTo HandleErr


        AttachAndForwardSelectedItemsMergeMode(enPDFExportMode.MergedEmailWOAttachment, False)

110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdForwardCombineSelectedItemsIntoOnePDF_C_NoAttachments_OnClick")
    End Sub

#End Region

#End Region
#End Region

#Region "Folder Merge To One Pdf"

#Region "Save"

#Region "Embed Attachment Pdfs Into One Pdf and Save With embedded Email Into The Folder"
    ''' <summary>
    ''' Folder merge buttons share the guard pattern of the folder save button: IsValidCall, then a
    ''' check that the context is a MAPIFolder. Each passes the folder to ConvertFolderToOnePdf with
    ''' one of the three merge modes, here AddSelectedOrigonalAttachmentsToExistingPdf.
    ''' </summary>
    Private Sub cmdCombineSelectedItemsIntoOnePDF_F_Embedded_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCombineSelectedItemsIntoOnePDF_F_Embedded.OnClick
10:     On Error GoTo HandleErr
        'Just Folder
20:     If IsValidCall() = False Then

            ' A failed IsValidCall stops the merge before the folder is looked up.
            Exit Sub
        End If
30:     Dim objItem As Object = Nothing
40:     objItem = control.Context
50:     If Not objItem Is Nothing Then
60:         If TypeOf objItem Is MAPIFolder Then
70:             Call ConvertFolderToOnePdf(objItem, enPDFExportMode.AddSelectedOrigonalAttachmentsToExistingPdf, False)
80:         End If
90:     End If
100:    Exit Sub

HandleErr:

110:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdCombineSelectedItemsIntoOnePDF_F_Embedded_OnClick")

    End Sub

#End Region

#Region "Save Pdf Outside Outlook Format"

    ''' <summary>
    ''' Folder merge with EmailWithOriginalAttachments, with the same guard and type check as the
    ''' button above.
    ''' </summary>
    Private Sub cmdCombineSelectedItemsIntoOnePDF_F_Outside_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCombineSelectedItemsIntoOnePDF_F_Outside.OnClick
10:     On Error GoTo HandleErr
        'Just Folder
20:     If IsValidCall() = False Then

            Exit Sub
        End If
30:     Dim objItem As Object = Nothing
40:     objItem = control.Context
50:     If Not objItem Is Nothing Then
60:         If TypeOf objItem Is MAPIFolder Then
70:             Call ConvertFolderToOnePdf(objItem, enPDFExportMode.EmailWithOriginalAttachments, False)
80:         End If
90:     End If
100:    Exit Sub
' Runtime errors from ConvertFolderToOnePdf land here, while a non-folder context exits normally
' before reaching this point.
HandleErr:
110:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdCombineSelectedItemsIntoOnePDF_F_Outside_OnClick")
    End Sub

#End Region

#Region "Attachments Only Created as a Single Pdf Without Attackhements in Folder"
    ''' <summary>
    ''' Folder merge with MergedEmailWOAttachment, which completes the three-mode set for folders.
    ''' </summary>
    Private Sub cmdCombineSelectedItemsIntoOnePDF_F_NoAttachments_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCombineSelectedItemsIntoOnePDF_F_NoAttachments.OnClick
10:     On Error GoTo HandleErr
        'Just Folder
20:     If IsValidCall() = False Then

            Exit Sub
        End If
30:     Dim objItem As Object = Nothing
40:     objItem = control.Context
50:     If Not objItem Is Nothing Then
60:         If TypeOf objItem Is MAPIFolder Then
70:             Call ConvertFolderToOnePdf(objItem, enPDFExportMode.MergedEmailWOAttachment, False)
80:         End If
90:     End If
100:    Exit Sub
HandleErr:
110:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdCombineSelectedItemsIntoOnePDF_F_NoAttachments_OnClick")
    End Sub

#End Region

#End Region


#End Region


#Region "Combine Attachments To One Pdf File Context Only"
    ''' <summary>
    ''' Attachments-only merge from the selection, using ExportSelectedItemsSingleMode with
    ''' AttachmentsOnlyMerged. The inspector twin below sends the same arguments to subSaveToFile.
    ''' </summary>
    Private Sub cmdCombineAttachmentsOnlyIntoOnePDF_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCombineAttachmentsOnlyIntoOnePDF.OnClick
10:     On Error GoTo HandleErr

        ExportSelectedItemsSingleMode(17, enPDFExportMode.AttachmentsOnlyMerged, False)

110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdCombineAttachmentsOnlyIntoOnePDF_OnClick")
    End Sub

#Region "Save Attachments As Pdfs Context Only Multiple"
    ''' <summary>
    ''' Attachments-only, one PDF each, from the selection. The _C button below makes the identical
    ''' call.
    ''' </summary>
    Private Sub cmdSaveAttachmentsToOwnPdfs_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdSaveAttachmentsToOwnPdfs.OnClick
10:     On Error GoTo HandleErr

        ExportSelectedItemsSingleMode(17, enPDFExportMode.AttachmentsOnlyIndividual, False)

110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdSaveAttachmentsToOwnPdfs_OnClick")
    End Sub

    ''' <summary>
    ''' Inspector attachments-only individual save, through subSaveToFile with
    ''' AttachmentsOnlyIndividual.
    ''' </summary>
    Private Sub cmdSaveAttachmentsToOwnPdfs_I_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdSaveAttachmentsToOwnPdfs_I.OnClick
10:     On Error GoTo HandleErr

        subSaveToFile(17, enPDFExportMode.AttachmentsOnlyIndividual, False)

110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdSaveAttachmentsToOwnPdfs_I_OnClick")
    End Sub

    ''' <summary>
    ''' Inspector attachments-only merged save, through subSaveToFile with AttachmentsOnlyMerged.
    ''' </summary>
    Private Sub cmdCombineAttachmentsOnlyIntoOnePDF_I_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCombineAttachmentsOnlyIntoOnePDF_I.OnClick
10:     On Error GoTo HandleErr

        subSaveToFile(17, enPDFExportMode.AttachmentsOnlyMerged, False)

110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdCombineAttachmentsOnlyIntoOnePDF_I_OnClick")
    End Sub

    ''' <summary>
    ''' Context-menu copy of cmdSaveAttachmentsToOwnPdfs_OnClick, with the same routine and
    ''' arguments.
    ''' </summary>
    Private Sub cmdSaveAttachmentsToOwnPdfs_C_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdSaveAttachmentsToOwnPdfs_C.OnClick
10:     On Error GoTo HandleErr

        ExportSelectedItemsSingleMode(17, enPDFExportMode.AttachmentsOnlyIndividual, False)

110:    Exit Sub
HandleErr:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdSaveAttachmentsToOwnPdfs_C_OnClick")
    End Sub

#End Region

#End Region


#End Region

End Class
