' Connects the add-in's ribbon and context-menu buttons to export, forward and attach routines in
' mMain, opens help articles by number, and handles two Outlook events. Each click handler only
' chooses an export mode and a Boolean flag and passes them on. The mode is either fixed or read
' from objGlobalSettings.intAttachmentOutputAdvanced. Folder-menu handlers first check
' mMain.IsValidCall and take the folder from the clicked control's context. Handler errors go
' through numbered-line On Error blocks to mErrorHandling.subGlobalErrorHandler, while the event
' handlers update the shared canConnect flag and outlookItemEvents object.
Imports System.IO

Imports Outlook = Microsoft.Office.Interop.Outlook
Imports PeldeNor.EmailToPDFHelper
Imports PeldeNor.EmailToPDFHelper.mGlobal


Partial Public Class DEOAddinModule
    Inherits AddinExpress.MSO.ADXAddinModule


    ''' <summary>
    ''' The numeric labels let Erl report the last labelled line reached. A failure inside the mMain
    ''' call, which has no label, is reported as 10 because that is the nearest preceding label.
    ''' </summary>
    Private Sub cmdForwardCombineAttachmentsIntoOnePDF_IA_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles cmdForwardCombineAttachmentsIntoOnePDF_IA.OnClick
10:     On Error GoTo LocalErr

        ' Forwards using the combine-attachments mode, with the numeric argument and True passed
        ' unchanged to mMain.subAttachAndForward.
        mMain.subAttachAndForward(17, enPDFExportMode.enCombineAttachmentsIntoPdf, True)

110:    Exit Sub
' The Exit Sub labelled 110 stops the success path from falling into this handler. The string
' passed below is a fixed location name for the report.
LocalErr:
120:    Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdForwardCombineAttachmentsIntoOnePDF_IA_OnClick")
    End Sub

    Private Sub cmdForwardCombineAllIntoOnePDF_IA_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles cmdForwardCombineAllIntoOnePDF_IA.OnClick
10:     On Error GoTo LocalErr

        ' Same forward call as the previous handler, but in combine-all mode, so only the export
        ' mode differs between the two buttons.
        mMain.subAttachAndForward(17, enPDFExportMode.enCombineAllIntoOnePdf, True)

110:    Exit Sub
LocalErr:
120:    Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdForwardCombineAllIntoOnePDF_IA_OnClick")
    End Sub

    ''' <summary>
    ''' Uses a fixed combine-all mode and passes False, unlike the _CA variant below, which reads
    ''' the mode from settings and passes True.
    ''' </summary>
    Private Sub cmdCombineSelectedItemsIntoOnePDF_C_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles cmdCombineSelectedItemsIntoOnePDF_C.OnClick
10:     On Error GoTo LocalErr

        ' Selection-based export: mMain.ExportSelectedItemsMergeMode receives only the mode and
        ' flag, and nothing from the clicked control.
        mMain.ExportSelectedItemsMergeMode(enPDFExportMode.enCombineAllIntoOnePdf, False)

110:    Exit Sub
LocalErr:
120:    Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdCombineSelectedItemsIntoOnePDF_C_OnClick")
    End Sub

    ''' <summary>
    ''' Derives the export mode from the user's advanced attachment-output setting before exporting
    ''' the selection.
    ''' </summary>
    Private Sub cmdCombineSelectedItemsIntoOnePDF_CA_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles cmdCombineSelectedItemsIntoOnePDF_CA.OnClick
10:     On Error GoTo LocalErr
20:
30:     Dim enExportMode As enPDFExportMode
40:     Select Case objGlobalSettings.intAttachmentOutputAdvanced
            ' Maps setting values 0 to 3 onto four merge modes, and any other value falls back to
            ' combine-all. For example, a stored 2 gives enCombineSeparateAttachmentsIntoEachPdf,
            ' and 7 gives enCombineAllIntoOnePdf.
            Case 0
50:             enExportMode = enPDFExportMode.enCombineAllIntoOnePdf
60:         Case 1
70:             enExportMode = enPDFExportMode.enCombineAllEmailAttachmentsIntoOnePdf
80:         Case 2
90:             enExportMode = enPDFExportMode.enCombineSeparateAttachmentsIntoEachPdf
100:        Case 3
110:            enExportMode = enPDFExportMode.enCombineSeparateAttachmentsIntoEachPdfPlusEmailAsSeparateOne
120:        Case Else
130:            enExportMode = enPDFExportMode.enCombineAllIntoOnePdf
140:    End Select

150:    mMain.ExportSelectedItemsMergeMode(enExportMode, True)


160:    Exit Sub
' Reached only on a runtime error. Erl gives the label of the failing step, for example 150 when
' the export call fails.
LocalErr:
170:    Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdCombineSelectedItemsIntoOnePDF_CA_OnClick")
    End Sub

    Private Sub cmdForwardCombineSelectedItemsIntoOnePDF_C_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles cmdForwardCombineSelectedItemsIntoOnePDF_C.OnClick
10:     On Error GoTo LocalErr

        ' Forward counterpart of the _C export button: fixed combine-all mode and False.
        mMain.AttachAndForwardSelectedItemsMergeMode(enPDFExportMode.enCombineAllIntoOnePdf, False)

110:    Exit Sub
LocalErr:
120:    Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdForwardCombineSelectedItemsIntoOnePDF_C_OnClick")
    End Sub

    ''' <summary>
    ''' Forward counterpart of the _CA export button; the setting is read again at each click, so a
    ''' changed setting applies at once.
    ''' </summary>
    Private Sub cmdForwardCombineSelectedItemsIntoOnePDF_CA_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles cmdForwardCombineSelectedItemsIntoOnePDF_CA.OnClick
10:     On Error GoTo LocalErr
20:
30:     Dim enExportMode As enPDFExportMode
40:     Select Case objGlobalSettings.intAttachmentOutputAdvanced
            ' Same 0 to 3 mapping and combine-all fallback as the export handler above; a change
            ' to one mapping must be copied to the other two places that repeat it.
            Case 0
50:             enExportMode = enPDFExportMode.enCombineAllIntoOnePdf
60:         Case 1
70:             enExportMode = enPDFExportMode.enCombineAllEmailAttachmentsIntoOnePdf
80:         Case 2
90:             enExportMode = enPDFExportMode.enCombineSeparateAttachmentsIntoEachPdf
100:        Case 3
110:            enExportMode = enPDFExportMode.enCombineSeparateAttachmentsIntoEachPdfPlusEmailAsSeparateOne
120:        Case Else
130:            enExportMode = enPDFExportMode.enCombineAllIntoOnePdf
140:    End Select

150:    mMain.AttachAndForwardSelectedItemsMergeMode(enExportMode, True)


160:    Exit Sub
' The location string reported here names this method's forward variant, which tells its errors
' apart from the export variant's.
LocalErr:
170:    Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdForwardCombineSelectedItemsIntoOnePDF_CA_OnClick")
    End Sub

    ''' <summary>
    ''' Picks a fixed help-article address by id and hands it to mFileHandling.ExecuteShell. Being
    ''' Public, it can be called with any id, but the kb buttons in this class pass only 1 to 14, so
    ''' no handler here passes 15.
    ''' </summary>
    Public Sub OpenKbArticle(intID As Integer)
10:     On Error GoTo LocalErr


20:     Dim strUrl As String = ""

30:     Select Case intID

            ' Each id maps to exactly one address. Adding an article means adding a Case here and
            ' a kb button handler that passes the new id.
            Case 1
40:             strUrl = "https://support.vendor.example/kb/what-is-a-pdf-portfolio/"
50:         Case 2
60:             strUrl = "https://support.vendor.example/kb/how-to-create-a-pdf-portfolio-from-an-email-or-files/"
70:         Case 3
80:             strUrl = "https://support.vendor.example/kb/combine-multiple-emails-and-attachments-into-one-pdf/"
90:         Case 4
100:            strUrl = "https://support.vendor.example/kb/converting-attachments-to-pdf/"
110:        Case 5
120:            strUrl = "https://support.vendor.example/kb/what-are-the-types-of-attachment-i-can-produce-pdf-documents-from/"
130:        Case 6
140:            strUrl = "https://support.vendor.example/kb/how-can-i-add-selected-emails-to-an-existing-pdf-file/"
150:        Case 7
160:            strUrl = "https://support.vendor.example/kb/automate-the-export-of-pdfs-from-incoming-emails/"
170:        Case 8
180:            strUrl = "https://support.vendor.example/kb/how-to-create-a-pdf-document-that-requires-a-password-to-open/"
190:        Case 9
200:            strUrl = "https://support.vendor.example/kb/how-to-add-my-name-or-brand-as-watermark-in-my-pdf-documents/"
210:        Case 10
220:            strUrl = "https://support.vendor.example/kb/how-can-i-control-the-quality-and-size-of-the-outputted-pdf-file/"
230:        Case 11
240:            strUrl = "https://support.vendor.example/kb/how-to-manually-reorder-placement-of-attachment-files-within-the-merged-pdf-document/"
250:        Case 12
260:            strUrl = "https://support.vendor.example/kb/how-to-reorder-the-sequence-of-emails-when-combining-into-one-pdf/"
270:        Case 13
280:            strUrl = "https://support.vendor.example/kb/how-to-create-pdf-portfolio-from-multiple-emails/"
290:        Case 14
300:            strUrl = "https://support.vendor.example/kb/convert-outlook-folder-to-pdf/"
310:        Case 15
320:            strUrl = "https://support.vendor.example/kb/how-to-combine-email-and-attachments-into-one-pdf-file/"

330:    End Select


340:    mFileHandling.ExecuteShell(strUrl)

350:    Exit Sub
' The reported location starts with "AddinModule" rather than the "OutlookCode" prefix the click
' handlers use, which matters when searching error logs.
LocalErr:
360:    Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "AddinModule.OpenKbArticle")
    End Sub


    ''' <summary>
    ''' The kb handlers have no error block of their own because OpenKbArticle traps its own errors.
    ''' </summary>
    Private Sub kb1_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles kb1.OnClick
        Call OpenKbArticle(1)
    End Sub

    ''' <summary>
    ''' Opens article 2; the number is the only thing that differs between kb handlers.
    ''' </summary>
    Private Sub kb2_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles kb2.OnClick
        Call OpenKbArticle(2)
    End Sub

    Private Sub kb3_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles kb3.OnClick
        Call OpenKbArticle(3)
    End Sub

    Private Sub kb4_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles kb4.OnClick
        Call OpenKbArticle(4)
    End Sub

    Private Sub kb5_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles kb5.OnClick
        Call OpenKbArticle(5)
    End Sub

    Private Sub kb6_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles kb6.OnClick
        Call OpenKbArticle(6)
    End Sub

    Private Sub kb7_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles kb7.OnClick
        Call OpenKbArticle(7)
    End Sub

    Private Sub kb8_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles kb8.OnClick
        Call OpenKbArticle(8)
    End Sub

    Private Sub kb9_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles kb9.OnClick
        Call OpenKbArticle(9)
    End Sub

    Private Sub kb10_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles kb10.OnClick
        Call OpenKbArticle(10)
    End Sub

    Private Sub kb11_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles kb11.OnClick
        Call OpenKbArticle(11)
    End Sub

    Private Sub kb12_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles kb12.OnClick
        Call OpenKbArticle(12)
    End Sub

    ''' <summary>
    ''' Clears canConnect once Outlook reports no explorers after an explorer closes.
    ''' </summary>
    Private Sub adxOutlookEvents_ExplorerClose(sender As Object, explorer As Object) Handles adxOutlookEvents.ExplorerClose
        ' Starts at 0 so that a failure reading the count is treated the same as having no
        ' explorers.
        Dim nExpls As Integer = 0
        ' Declared outside the Try so the Finally block can release it.
        Dim ols As Outlook._Explorers = Nothing

        ' Any exception is swallowed: a failure in either step leaves nExpls at 0, so canConnect
        ' becomes False.
        Try
            ' Reading Explorers creates a COM wrapper that must be released explicitly below.
            ols = OutlookApp.Explorers
            ' Count is read before the release; after ReleaseComObject the wrapper can no longer
            ' be used.
            nExpls = ols.Count
        Catch
            ' do nothing
        Finally
            ' The null check covers the case where reading OutlookApp.Explorers itself threw,
            ' leaving nothing to release.
            If Not ols Is Nothing Then
                ' Releasing in Finally frees the Explorers wrapper on both the success path and
                ' the exception path.
                System.Runtime.InteropServices.Marshal.ReleaseComObject(ols)
            End If
        End Try

        ' For example, if two explorers remain open the count is 2 and canConnect is left
        ' unchanged.
        If nExpls = 0 Then
            ' The flag is only ever cleared here, never set, so setting it back to True is left to
            ' other code.
            canConnect = False
        End If
    End Sub

    ''' <summary>
    ''' Runs for every item Outlook sends, whatever its type, and tears down the module's item-event
    ''' connection if one exists.
    ''' </summary>
    Private Sub adxOutlookEvents_ItemSend(ByVal sender As Object, ByVal e As AddinExpress.MSO.ADXOlItemSendEventArgs) Handles adxOutlookEvents.ItemSend
        ' The null check allows a send with no tracked item, where there is nothing to disconnect.
        If outlookItemEvents IsNot Nothing Then
            outlookItemEvents.RemoveConnection()
        End If
    End Sub

    Private Sub cmdCombineEmailsIntoPdfPortfolio_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles cmdCombineEmailsIntoPdfPortfolio.OnClick
10:     On Error GoTo LocalErr

        ' False selects the non-forward portfolio path; the forward buttons below pass True to the
        ' same method.
        mMain.CombineEmailsToPdfPortfolio(False)


110:    Exit Sub
LocalErr:
120:    Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdCombineEmailsIntoPdfPortfolio_OnClick")
    End Sub

    ''' <summary>
    ''' Two separate buttons, this one and the _C variant, both call the portfolio routine with
    ''' True, so the buttons behave the same.
    ''' </summary>
    Private Sub cmdForwardCombineSelectedItemsIntoPdfPortfolio_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles cmdForwardCombineSelectedItemsIntoPdfPortfolio.OnClick
10:     On Error GoTo LocalErr

        mMain.CombineEmailsToPdfPortfolio(True)

110:    Exit Sub
LocalErr:
120:    Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdForwardCombineSelectedItemsIntoPdfPortfolio_OnClick")
    End Sub

    Private Sub cmdForwardCombineSelectedItemsIntoPdfPortfolio_C_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles cmdForwardCombineSelectedItemsIntoPdfPortfolio_C.OnClick
10:     On Error GoTo LocalErr

        ' Same call as the handler above; only the button that raises it and the reported location
        ' differ.
        mMain.CombineEmailsToPdfPortfolio(True)

110:    Exit Sub
LocalErr:
120:    Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdForwardCombineSelectedItemsIntoPdfPortfolio_C_OnClick")
    End Sub

    Private Sub cmdCombineEmailsIntoPdfPortfolio_C_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles cmdCombineEmailsIntoPdfPortfolio_C.OnClick
10:     On Error GoTo LocalErr

        ' Same call as cmdCombineEmailsIntoPdfPortfolio_OnClick, wired to the _C button.
        mMain.CombineEmailsToPdfPortfolio(False)

110:    Exit Sub
LocalErr:
120:    Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdCombineEmailsIntoPdfPortfolio_C_OnClick")
    End Sub

    ''' <summary>
    ''' Opens article 13, the last kb handler before the folder-menu handlers.
    ''' </summary>
    Private Sub kb13_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles kb13.OnClick
        Call OpenKbArticle(13)
    End Sub

    ''' <summary>
    ''' Folder context-menu handler: exports a whole folder as a portfolio, but only when the
    ''' context is an Outlook folder.
    ''' </summary>
    Private Sub cmdSaveAsPDFPortfolio_F_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles cmdSaveAsPDFPortfolio_F.OnClick
10:     On Error GoTo LocalErr

20:     If Not mMain.IsValidCall() Then Exit Sub

30:     Dim objTag As Object = Nothing

40:     objTag = control.Context

50:     If objTag IsNot Nothing Then

60:         If TypeOf (objTag) Is Outlook.MAPIFolder Then

70:             mMain.SaveFolderItemsAsPdf(objTag, enPDFExportMode.enSavePdfPortfolio, False)

80:         End If

90:         objTag = Nothing
100:    End If

110:    Exit Sub
' Errors are reported with the label of the failing step, so 70 means SaveFolderItemsAsPdf itself
' failed.
LocalErr:
120:    Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdSaveAsPDFPortfolio_F_OnClick")
    End Sub

    ''' <summary>
    ''' Checks the same conditions as the portfolio folder handler, then saves each folder item as a
    ''' separate PDF.
    ''' </summary>
    Private Sub cmdSaveAsSeparatePDFs_F_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles cmdSaveAsSeparatePDFs_F.OnClick
10:     On Error GoTo LocalErr

20:     If Not mMain.IsValidCall() Then Exit Sub

30:     Dim objTag As Object = Nothing

40:     objTag = control.Context

50:     If objTag IsNot Nothing Then

60:         If TypeOf (objTag) Is Outlook.MAPIFolder Then

70:             mMain.SaveFolderItemsAsPdf(objTag, enPDFExportMode.enSeparate, False)


80:         End If

90:     End If

100:    Exit Sub
' Labels here run to 110 rather than 120 because this method has one fewer numbered step.
LocalErr:
110:    Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdSaveAsSeparatePDFs_F_OnClick")
    End Sub


    ''' <summary>
    ''' Same folder gate; the combine-attachments mode is the only change from the two folder
    ''' handlers above.
    ''' </summary>
    Private Sub cmdCombineAttachmentsIntoOnePDF_F_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles cmdCombineAttachmentsIntoOnePDF_F.OnClick
10:     On Error GoTo LocalErr

20:     If Not mMain.IsValidCall() Then Exit Sub

30:     Dim objTag As Object = Nothing

40:     objTag = control.Context

50:     If objTag IsNot Nothing Then

60:         If TypeOf (objTag) Is Outlook.MAPIFolder Then

70:             mMain.SaveFolderItemsAsPdf(objTag, enPDFExportMode.enCombineAttachmentsIntoPdf, False)


80:         End If

90:     End If

100:    Exit Sub
' Reports this handler's own name so folder-export failures can be traced to the button.
LocalErr:
110:    Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdCombineAttachmentsIntoOnePDF_F_OnClick")
    End Sub

    ''' <summary>
    ''' Folder export in combine-all mode through SaveFolderItemsAsPdf.
    ''' </summary>
    Private Sub cmdCombineAllIntoOnePDF_F_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles cmdCombineAllIntoOnePDF_F.OnClick
10:     On Error GoTo LocalErr

20:     If Not mMain.IsValidCall() Then Exit Sub


30:     Dim objTag As Object = Nothing

40:     objTag = control.Context

50:     If objTag IsNot Nothing Then

60:         If TypeOf (objTag) Is Outlook.MAPIFolder Then

70:             mMain.SaveFolderItemsAsPdf(objTag, enPDFExportMode.enCombineAllIntoOnePdf, False)


80:         End If

90:     End If


100:    Exit Sub
' Reached only when IsValidCall, reading the context, or the export throws.
LocalErr:
110:    Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdCombineAllIntoOnePDF_F_OnClick")
    End Sub

    ''' <summary>
    ''' Unlike the folder handlers above, this one calls mMain.ConvertFolderToOnePdf rather than
    ''' SaveFolderItemsAsPdf, with combine-all mode and False.
    ''' </summary>
    Private Sub cmdCombineSelectedItemsIntoOnePDF_F_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles cmdCombineSelectedItemsIntoOnePDF_F.OnClick
10:     On Error GoTo LocalErr

20:     If Not mMain.IsValidCall() Then Exit Sub


30:     Dim objTag As Object = Nothing

40:     objTag = control.Context

50:     If objTag IsNot Nothing Then

60:         If TypeOf (objTag) Is Outlook.MAPIFolder Then

70:             mMain.ConvertFolderToOnePdf(objTag, enPDFExportMode.enCombineAllIntoOnePdf, False)

80:         End If

90:     End If


100:    Exit Sub
' Error label 70 here points into ConvertFolderToOnePdf.
LocalErr:
110:    Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdCombineSelectedItemsIntoOnePDF_F_OnClick")
    End Sub

    ''' <summary>
    ''' Portfolio mode through ConvertFolderToOnePdf; the portfolio button at the top of the folder
    ''' group uses SaveFolderItemsAsPdf.
    ''' </summary>
    Private Sub cmdCombineEmailsIntoPdfPortfolio_F_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles cmdCombineEmailsIntoPdfPortfolio_F.OnClick
10:     On Error GoTo LocalErr

20:     If Not mMain.IsValidCall() Then Exit Sub


30:     Dim objTag As Object = Nothing

40:     objTag = control.Context

50:     If objTag IsNot Nothing Then

60:         If TypeOf (objTag) Is Outlook.MAPIFolder Then

70:             mMain.ConvertFolderToOnePdf(objTag, enPDFExportMode.enSavePdfPortfolio, False)


80:         End If

90:     End If


100:    Exit Sub
' Location name for this ConvertFolderToOnePdf portfolio path.
LocalErr:
110:    Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdCombineEmailsIntoPdfPortfolio_F_OnClick")
    End Sub

    ''' <summary>
    ''' Opens article 14, the highest id any button in this class passes.
    ''' </summary>
    Private Sub kb14_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles kb14.OnClick
        Call OpenKbArticle(14)
    End Sub

    ''' <summary>
    ''' Folder counterpart of the _CA selection handlers: it passes the folder gate, reads the mode
    ''' from settings, and calls ConvertFolderToOnePdf with True.
    ''' </summary>
    Private Sub cmdCombineSelectedItemsIntoOnePDF_FA_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles cmdCombineSelectedItemsIntoOnePDF_FA.OnClick
10:     On Error GoTo LocalErr

20:     If Not mMain.IsValidCall() Then Exit Sub
30:
40:     Dim objTag As Object = Nothing

50:     objTag = control.Context

60:     If objTag IsNot Nothing Then

70:         If TypeOf (objTag) Is Outlook.MAPIFolder Then

80:             Dim enExportMode As enPDFExportMode
90:             Select Case objGlobalSettings.intAttachmentOutputAdvanced
                    ' Third copy of the setting mapping. For example, a stored 3 gives
                    ' enCombineSeparateAttachmentsIntoEachPdfPlusEmailAsSeparateOne, and a
                    ' negative value falls back to combine-all.
                    Case 0
100:                    enExportMode = enPDFExportMode.enCombineAllIntoOnePdf
110:                Case 1
120:                    enExportMode = enPDFExportMode.enCombineAllEmailAttachmentsIntoOnePdf
130:                Case 2
140:                    enExportMode = enPDFExportMode.enCombineSeparateAttachmentsIntoEachPdf
150:                Case 3
160:                    enExportMode = enPDFExportMode.enCombineSeparateAttachmentsIntoEachPdfPlusEmailAsSeparateOne
170:                Case Else
180:                    enExportMode = enPDFExportMode.enCombineAllIntoOnePdf
190:            End Select

200:            mMain.ConvertFolderToOnePdf(objTag, enExportMode, True)

210:        End If

220:    End If


230:    Exit Sub
' Labels run to 240 here because the mode selection adds numbered steps.
LocalErr:
240:    Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdCombineSelectedItemsIntoOnePDF_FA_OnClick")
    End Sub

    ''' <summary>
    ''' Exports the selection with separate-attachment PDFs through ExportSelectedItemsSingleMode,
    ''' passing the same fixed number as the forward handlers.
    ''' </summary>
    Private Sub cmdSaveAsPdfOriginalAttachments_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles cmdSaveAsPdfOriginalAttachments.OnClick
10:     On Error GoTo LocalErr

        ' Unlike the merge-mode exports, this call also takes the numeric first argument.
        mMain.ExportSelectedItemsSingleMode(17, enPDFExportMode.enCombineSeparateAttachmentsIntoEachPdf, False)

110:    Exit Sub
LocalErr:
120:    Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdSaveAsPdfOriginalAttachments_OnClick")
    End Sub

    ''' <summary>
    ''' Identical call to the handler above, raised by the _C variant of the button.
    ''' </summary>
    Private Sub cmdSaveAsPdfOriginalAttachments_C_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles cmdSaveAsPdfOriginalAttachments_C.OnClick
10:     On Error GoTo LocalErr

        mMain.ExportSelectedItemsSingleMode(17, enPDFExportMode.enCombineSeparateAttachmentsIntoEachPdf, False)


110:    Exit Sub
LocalErr:
120:    Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdSaveAsPdfOriginalAttachments_C_OnClick")
    End Sub

    ''' <summary>
    ''' The _I and _E buttons go to mMain.subSaveToFile instead of ExportSelectedItemsSingleMode,
    ''' with the same three arguments.
    ''' </summary>
    Private Sub cmdSaveAsPdfOriginalAttachments_I_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles cmdSaveAsPdfOriginalAttachments_I.OnClick
10:     On Error GoTo LocalErr

        mMain.subSaveToFile(17, enPDFExportMode.enCombineSeparateAttachmentsIntoEachPdf, False)


110:    Exit Sub
LocalErr:
120:    Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdSaveAsPdfOriginalAttachments_I_OnClick")
    End Sub

    Private Sub cmdSaveAsPdfOriginalAttachments_E_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles cmdSaveAsPdfOriginalAttachments_E.OnClick
10:     On Error GoTo LocalErr

        ' Same call as the _I handler; only the button and the reported location differ.
        mMain.subSaveToFile(17, enPDFExportMode.enCombineSeparateAttachmentsIntoEachPdf, False)


110:    Exit Sub
LocalErr:
120:    Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdSaveAsPdfOriginalAttachments_E_OnClick")
    End Sub

    ''' <summary>
    ''' Folder variant of saving original attachments: it goes through the IsValidCall and
    ''' MAPIFolder checks, then SaveFolderItemsAsPdf in separate-attachments mode.
    ''' </summary>
    Private Sub cmdSaveAsPdfOriginalAttachments_F_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles cmdSaveAsPdfOriginalAttachments_F.OnClick
10:     On Error GoTo LocalErr

20:     If Not mMain.IsValidCall() Then Exit Sub

30:     Dim objTag As Object = Nothing

40:     objTag = control.Context

50:     If objTag IsNot Nothing Then

60:         If TypeOf (objTag) Is Outlook.MAPIFolder Then

70:             mMain.SaveFolderItemsAsPdf(objTag, enPDFExportMode.enCombineSeparateAttachmentsIntoEachPdf, False)

80:         End If

90:     End If

100:    Exit Sub
' Location name for this folder save path.
LocalErr:
110:    Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdSaveAsPdfOriginalAttachments_F_OnClick")
    End Sub

    ''' <summary>
    ''' Attaches the produced PDF back onto the email in separate mode. The two string arguments are
    ''' passed unchanged by every AttachPDFBackToEmail caller here.
    ''' </summary>
    Private Sub cmdStickyPDFRibbon_Individual_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles cmdStickyPDFRibbon_Individual.OnClick
10:     On Error GoTo LocalErr

        mMain.AttachPDFBackToEmail(enPDFExportMode.enSeparate, "", "")

110:    Exit Sub
LocalErr:
120:    Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdStickyPDFRibbon_Individual_OnClick")
    End Sub

    ''' <summary>
    ''' Despite its method name, this handler is wired to cmdStickyPDFRibbon_MergedAttachments and
    ''' uses combine-attachments mode.
    ''' </summary>
    Private Sub cmdStickyPDFRibbon_MergedEmailAttachments_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles cmdStickyPDFRibbon_MergedAttachments.OnClick
10:     On Error GoTo LocalErr

        mMain.AttachPDFBackToEmail(enPDFExportMode.enCombineAttachmentsIntoPdf, "", "")

110:    Exit Sub
LocalErr:
120:    Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdStickyPDFRibbon_MergedEmailAttachments_OnClick")
    End Sub

    ''' <summary>
    ''' Wired to cmdStickyPDFRibbon_MergedEmailAttachments, and uses combine-all mode.
    ''' </summary>
    Private Sub AdxRibbonButton16_OnClick_1(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles cmdStickyPDFRibbon_MergedEmailAttachments.OnClick
10:     On Error GoTo LocalErr

        mMain.AttachPDFBackToEmail(enPDFExportMode.enCombineAllIntoOnePdf, "", "")

110:    Exit Sub
LocalErr:
120:    Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.AdxRibbonButton16_OnClick_1")
    End Sub


    ''' <summary>
    ''' Makes the same call as cmdStickyPDFRibbon_Individual_OnClick, so the two buttons behave the
    ''' same apart from the reported location.
    ''' </summary>
    Private Sub cmdEmbedInspectorPDF_Individual_OnClick(sender As Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles cmdEmbedInspectorPDF_Individual.OnClick
10:     On Error GoTo LocalErr

        mMain.AttachPDFBackToEmail(enPDFExportMode.enSeparate, "", "")


110:    Exit Sub
LocalErr:
120:    Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdEmbedInspectorPDF_Individual_OnClick")
    End Sub


End Class
