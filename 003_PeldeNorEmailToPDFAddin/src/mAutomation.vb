' Scans each configured monitored Outlook folder for recent items not yet marked as saved to PDF,
' and passes each one to mMain.ProcessItemToDocument. CheckForUnprocessedMailsForPDFOutput walks
' the global folder list. For each folder, SearchUnprocessedItemsInOutlookFolderForPdfOuptut
' queries a MAPI table for entry IDs and processes the items one by one while a progress form is
' shown. fncOldDaysDate and GetLeadingZeroFormat build the cutoff date string that the query
' compares against.
Imports Microsoft.Office.Interop
Imports PeldeNor.EmailToPDFHelper.mGlobal ' For all global variables

Public Module mAutomation

    ''' <summary>
    ''' Does nothing when the monitored folder collection is missing or empty. Each folder scan has
    ''' its own error handler, so a failure in one folder is reported and the loop goes on to the
    ''' next folder.
    ''' </summary>
    Public Sub CheckForUnprocessedMailsForPDFOutput()
10:     On Error GoTo L0

30:     If objGlobalSettings.objMonitoredFolders IsNot Nothing Then
40:         If objGlobalSettings.objMonitoredFolders.dicList.Count > 0 Then
50:             For Each objMonitored As EmailToPDFHelper.cMonitoredFolder In objGlobalSettings.objMonitoredFolders.dicList.Values
60:                 SearchUnprocessedItemsInOutlookFolderForPdfOuptut(objMonitored)
70:             Next

80:         End If
90:     End If

100:    Exit Sub
L0:
110:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "Main.CheckForUnprocessedMailsForPDFOutput")
    End Sub
    ''' <summary>
    ''' Folder lookup runs under Resume Next, so an unknown path leaves outFolder as Nothing and the
    ''' scan is skipped. Mail folders filter on ReceivedTime and other folder types on CreationTime,
    ''' so an item older than the cutoff is never picked up, even if it is unprocessed. Each row's
    ''' entry ID is reopened with the folder's StoreID, then processed, closed and released. Errors
    ''' on any one item are cleared, so the loop moves on to the next row.
    ''' </summary>
    Private Sub SearchUnprocessedItemsInOutlookFolderForPdfOuptut(objMonitored As EmailToPDFHelper.cMonitoredFolder)
10:     On Error GoTo L0

20:     Dim colMapiTables As Object
30:     Dim outFolder As Outlook.MAPIFolder = Nothing
40:     Dim TempTable As String = ""
50:     Dim objMapi As Object = Nothing
60:     Dim objRs As Object = Nothing
70:     Dim strEntryId As String = ""
80:     Dim objapp As Object = Nothing
90:     Dim DefDateFieldName As String = ""
100:    Dim frmP As frmProgress = New frmProgress
110:    Dim currValue As Integer = 0

120:    On Error Resume Next
130:    outFolder = EmailToPDFHelper.mOutlookCode.funcFolderFromPath(objMonitored.strFolderPath, False)
140:    Err.Clear()
150:    On Error GoTo L0

160:    If outFolder IsNot Nothing Then
170:        colMapiTables = EmailToPDFHelper.mRedemption.RedemptionLoaded.MAPITable

180:        If colMapiTables IsNot Nothing Then
190:            colMapiTables.Item = outFolder.Items

200:            Dim folderpath As String = objMonitored.strDestinationFolder

210:            If outFolder.DefaultItemType = Outlook.OlItemType.olMailItem Then
220:                DefDateFieldName = "ReceivedTime"
230:            Else
240:                DefDateFieldName = "CreationTime"
250:            End If

260:            TempTable = "Select EntryID from Folder where " & DefDateFieldName & " > '" & fncOldDaysDate(7) & "' and BillingInformation <> 'SavedAsPDF'"

270:            objRs = colMapiTables.ExecSQL(TempTable)


280:            If objRs IsNot Nothing Then
290:                If objRs.RecordCount > 0 Then
300:                    frmP.pb.Maximum = objRs.RecordCount
310:                    frmP.pb.Minimum = 0
320:                    frmP.pb.Visible = True
330:                    frmP.Show()

340:                    While Not objRs.EOF
350:                        currValue = currValue + 1
360:                        frmP.pb.Value = currValue


370:                        strEntryId = objRs.Fields("EntryID").Value

380:                        If strEntryId <> "" Then
390:                            On Error Resume Next
400:                            objMapi = EmailToPDFHelper.mOutlookCode.ounCurrNameSpace.GetItemFromID(strEntryId, outFolder.StoreID)
410:                            Err.Clear()

420:                            On Error GoTo L0
430:                            If objMapi IsNot Nothing Then
440:                                mMain.ProcessItemToDocument(objMapi, objMonitored.strFolderPath)

450:                            End If
460:                            On Error Resume Next
470:                            objMapi.Close(1)
480:                            EmailToPDFHelper.mOutlookCode.ReleaseCOM(objMapi, True)
490:                            objMapi = Nothing


500:                            Err.Clear()
510:                        End If
520:                        objRs.MoveNext()
530:                    End While

540:                    frmP.Close()

550:                End If

560:                objRs.Close()
570:                objRs = Nothing
580:            End If

590:        End If

600:    End If

610:    frmP = Nothing
620:    objMapi = Nothing
630:    colMapiTables = Nothing

640:    EmailToPDFHelper.mOutlookCode.ReleaseCOM(outFolder, True)
650:    outFolder = Nothing

660:    objRs = Nothing
670:    Exit Sub
L0:
680:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "Main.SearchUnprocessedItemsInOutlookFolderForPdfOuptut")
        ' GoTo -1 clears the exception being handled, which lets the Resume Next below take effect
        ' inside this handler. Without it, a failing Close here would end the sub before the
        ' cleanup finishes.
        On Error GoTo -1
        On Error Resume Next
        frmP.Close()
        If objRs IsNot Nothing Then objRs.Close()
        objRs = Nothing
    End Sub
    ''' <summary>
    ''' Returns the day intDays before now as "yyyy-MM-dd 00:00". Because the time is always
    ''' midnight, the cutoff covers the whole of that first day. Month and day are zero-padded, so
    ''' month 3 becomes "03", which keeps the string in a fixed-width form.
    ''' </summary>
    Public Function fncOldDaysDate(intDays As Integer) As String
10:     Dim CutDate As Date
20:     On Error GoTo L0

30:     CutDate = DateAdd(DateInterval.Day, -intDays, Now)

40:     fncOldDaysDate = Year(CutDate) & "-" & GetLeadingZeroFormat(Month(CutDate)) & "-" & GetLeadingZeroFormat(DateAndTime.Day(CutDate)) & " " & "00:00"

50:     Exit Function
L0:
60:     Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fDueDate.fncTodayStart")
    End Function

    ''' <summary>
    ''' Pads only a value of length one: "7" becomes "07", "12" stays "12", and an empty string is
    ''' returned unchanged. Integer month and day arguments arrive converted to String.
    ''' </summary>
    Public Function GetLeadingZeroFormat(ByVal strValue As String) As String
10:     On Error GoTo L0

        'Returns a string with a 0 before the date or month value if less than 10.
20:     Dim strRet As String

30:     strRet = strValue
40:     If Len(strRet) = 1 Then
            strRet = "0" & strRet
        End If

50:     GetLeadingZeroFormat = strRet
60:     Exit Function
L0:
70:     Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "CaseForm.GetLeadingZeroFormat")
    End Function

End Module
