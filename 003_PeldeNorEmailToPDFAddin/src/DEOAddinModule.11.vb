' Ribbon click handlers start PDF exports, and a small class watches a folder for new items. The
' folder handlers act only when the ribbon control's context is an Outlook folder. They pass that
' folder and an export mode to SaveFolderItemsAsPdf. cMonitoringFolder reacts to each item added
' to its collection by handing it, with its stored folder path, to ProcessItemToDocument. Every
' handler sends errors to subGlobalErrorHandler with the numbered line from Erl and a routine
' label.
Imports AddinExpress.MSO
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports PeldeNor.EmailToPDFHelper.mGlobal
Imports PeldeNor.EmailToPDFHelper
Partial Public Class DEOAddinModule
       Inherits AddinExpress.MSO.ADXAddinModule


       Private Sub cmdCombineAttachmentsOnlyIntoOnePDF_C_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles cmdCombineAttachmentsOnlyIntoOnePDF_C.OnClick
10:         On Error GoTo errHandle
           ' Unlike the folder handlers below, this one calls no IsValidCall check and needs no
           ' ribbon context.
           ExportSelectedItemsSingleMode(17, enPDFExportMode.combineAttachments_C, False)
110:        Exit Sub
errHandle:
120:        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "OutlookCode.cmdCombineAttachmentsOnlyIntoOnePDF_C_OnClick")


       End Sub

       Private Sub cmdSaveAttachmentsToOwnPdfs_F_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles cmdSaveAttachmentsToOwnPdfs_F.OnClick
10:         On Error GoTo errHandle
20:         If Not IsValidCall() Then Exit Sub
           ' Context is typed Object because its type depends on where the ribbon control sits, so
           ' a context that is not a folder makes the click do nothing.
           Dim v As Object

30:         v = Nothing
40:         v = control.Context
50:         If v IsNot Nothing Then
60:             If TypeOf v Is Outlook.MAPIFolder Then
70:                 SaveFolderItemsAsPdf(CType(v, Outlook.MAPIFolder), enPDFExportMode.saveAttachmentsToOwnPDFs_F, False)
80:             End If
90:         End If
100:        Exit Sub
errHandle:
110:        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "OutlookCode.cmdSaveAttachmentsToOwnPdfs_F_OnClick")

       End Sub

       Private Sub cmdCombineAttachmentsOnlyIntoOnePDF_F_OnClick(sender As Object, control As IRibbonControl, pressed As Boolean) Handles cmdCombineAttachmentsOnlyIntoOnePDF_F.OnClick
10:         On Error GoTo errHandle
20:         If Not IsValidCall() Then Exit Sub
           Dim v As Object
30:         v = Nothing
40:         v = control.Context
50:         If v IsNot Nothing Then
60:             If TypeOf v Is Outlook.MAPIFolder Then
70:                 SaveFolderItemsAsPdf(CType(v, Outlook.MAPIFolder), enPDFExportMode.combineAttachments_F, False)
80:             End If
90:         End If
100:        Exit Sub
errHandle:
110:        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "OutlookCode.cmdCombineAttachmentsOnlyIntoOnePDF_F_OnClick")
       End Sub

   End Class


   Public Class cMonitoringFolder
       ''' <summary>
       ''' WithEvents lets the Handles clause hook ItemAdd, so assigning a collection here starts
       ''' the monitoring.
       ''' </summary>
       Public WithEvents ouiMailItems As Outlook.Items
       ''' <summary>
       ''' Defaults to an empty string, which is passed on as is if no path is ever set.
       ''' </summary>
       Public strFolderPath As String = ""
       ''' <summary>
       ''' An error on one added item is reported and the handler returns, so later additions still
       ''' fire.
       ''' </summary>
       Private Sub ouiMailItems_ItemAdd(ByVal Item As Object) Handles ouiMailItems.ItemAdd
10:         On Error GoTo errHandle
20:         Call ProcessItemToDocument(Item, strFolderPath)
30:         Exit Sub
errHandle:
40:         subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "MonitorOpenFolder.Items.Add")
       End Sub
   End Class
