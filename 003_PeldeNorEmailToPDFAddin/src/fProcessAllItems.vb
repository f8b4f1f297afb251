' Lets the user choose whether the items already in newly monitored Outlook folders should be
' converted to PDF, and converts them on a BackgroundWorker if so. The caller fills
' objNewFoldersList and calls PromptToProcess to load the list and learn whether there is anything
' to show, then shows the form. Proceed starts the worker, whose DoWork walks each folder and
' splits its items into batches by the global batch mode. Each batch is written as an XML job file
' in the Windows temp folder and handed to an external helper process. Progress returns through
' ReportProgress as ControlWithText objects, and RunWorkerCompleted closes the form with an OK
' result.
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports PeldeNor.EmailToPDFHelper
Imports PeldeNor.EmailToPDFHelper.mGlobal
Imports PeldeNor.EmailToPDFHelper.mFileHandling
Imports PeldeNor.EmailToPDFHelper.mOutlookCode
Imports PeldeNor.EmailToPDFHelper.mWordAutomation
Imports PeldeNor.EmailToPDFHelper.mLanguages

''' <summary>
''' Displayed message to option on what to do, if there are new Outlook folders being added for auto generation
''' </summary>
''' <remarks></remarks>
Public Class fProcessAllItems
    ''' <summary>
    ''' Folders to offer for processing, held in its dicList; it must be assigned before
    ''' PromptToProcess or the worker run, since both read dicList without a null check.
    ''' </summary>
    Public objNewFoldersList As cMonitoredFolders

    ''' <summary>
    ''' Triggers on click for cmdProceed
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdProceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProceed.Click
        On Error GoTo Err_Header

        ' Clears any earlier warning so that, once an option is chosen, the old prompt does not
        ' stay on screen.
        lblWarning.Text = ""

        ' With neither option chosen, a prompt is shown and the form stays open, so nothing runs
        ' until the user picks one.
        If optNew1.Checked = False And optNew2.Checked = False Then
            lblWarning.Text = LANG_CHOOSE_OPTION_TO_CONTINUE
            lblWarning.Visible = True
            Exit Sub
        End If

        ' The second option only closes the form without converting anything; the first starts the
        ' background run.
        If optNew2.Checked = True Then
            Close()
        Else
            lblWarning.Visible = True
            pb.Visible = True
            ' Disabling Proceed stops a second click from calling RunWorkerAsync while the worker
            ' is busy, which BackgroundWorker rejects with an exception; the processing routines
            ' enable it again when each folder finishes.
            cmdProceed.Enabled = False
            BackgroundWorker1.RunWorkerAsync()
        End If

        Exit Sub
Err_Header:
        ' Errors go to the shared handler with the line number from Erl and the method name, and
        ' the click then ends.
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fProcessAllItems.cmdProceed_Click")

    End Sub

#Region "Convert Processing"

    ''' <summary>
    ''' If Users decide to process the items in the Folders, then execute this function to get the items to convert
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PrepareEmailsforConversion(ByRef e As System.ComponentModel.DoWorkEventArgs)

        ' Runs on the worker thread. Folders are handled one after another in dictionary order; a
        ' cancel request is checked before each folder and stops the loop, and each item routine
        ' checks it as well, so a cancel also takes effect inside the current folder.
        On Error GoTo Err_Header


        Dim objMonitorFolder As cMonitoredFolder
        Dim oufCurrentFolder As Outlook.MAPIFolder = Nothing

        Dim strText As String = ""
        Dim intFolderCount As Integer = 0

        ' The option is read through fncOnWindowThread because this code runs on the worker
        ' thread, and WinForms controls belong to the thread that created them.
        If fncOnWindowThread(optNew1, "Checked") = True Then
            If Me.objNewFoldersList.dicList.Count > 0 Then

                For Each objMonitorFolder In Me.objNewFoldersList.dicList.Values
                    intFolderCount = intFolderCount + 1
                    If BackgroundWorker1.CancellationPending = True Then
                        e.Cancel = True
                        Exit For
                    Else
                        strText = "Processing Outlook Folder : " & intFolderCount & " of " & Me.objNewFoldersList.dicList.Count
                        ' Folder progress is sent with the third ControlWithText argument True,
                        ' which ProgressChanged routes to lblItems only, leaving the progress bar
                        ' for item counts; the second of three folders shows "Processing Outlook
                        ' Folder : 2 of 3".
                        BackgroundWorker1.ReportProgress(intFolderCount, New ControlWithText(strText, objNewFoldersList.dicList.Count, True, ""))
                        If objMonitorFolder.strFolderPath <> "" Then
                            ' A folder path that cannot be resolved must not end the whole run, so
                            ' errors from the lookup are swallowed; a failed lookup leaves
                            ' oufCurrentFolder Nothing and that folder is skipped.
                            On Error Resume Next
                            oufCurrentFolder = funcFolderFromPath(objMonitorFolder.strFolderPath, False)
                            Err.Clear()
                            On Error GoTo Err_Header

                            If oufCurrentFolder Is Nothing = False Then
                                ' Modes 0 and 1 both write each batch as its own job file and
                                ' launch the helper for every batch; mode 2 chains the batches
                                ' behind a single launched file. Any other value converts nothing
                                ' for the folder.
                                Select Case objGlobalSettings.intConversionBatchMode
                                    Case 0
                                        ProcessAllItemsToOwnDocumentsAsynchronous(oufCurrentFolder, objMonitorFolder, e)
                                    Case 1
                                        ProcessAllItemsToOwnDocumentsAsynchronous(oufCurrentFolder, objMonitorFolder, e)
                                    Case 2
                                        ProcessAllItemsToOwnDocuments(oufCurrentFolder, objMonitorFolder, e)
                                End Select
                            End If

                            ' Reset after each folder so that a failed lookup for the next folder
                            ' cannot leave this folder's object in place and process it a second
                            ' time.
                            oufCurrentFolder = Nothing
                        End If
                    End If
                Next

            End If
        End If

        ReleaseCOM(oufCurrentFolder, True)
        oufCurrentFolder = Nothing

        Exit Sub
Err_Header:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fProcessAllItems.PrepareEmailsforConversion")
    End Sub

#Region "Batch"


    ''' <summary>
    ''' Main Processing routine for asynchronous processing, Collect XML details to pass to WordHelper and let it run asynchronously
    ''' </summary>
    ''' <param name="oufCurrentFolder"></param>
    ''' <param name="objFolderSetting"></param>
    ''' <remarks></remarks>
    Private Sub ProcessAllItemsToOwnDocumentsAsynchronous(ByVal oufCurrentFolder As Outlook.MAPIFolder, _
                                            ByVal objFolderSetting As cMonitoredFolder, ByRef e As System.ComponentModel.DoWorkEventArgs)

        ' Builds one XmlDocument per batch with a ConvertFile entry for each unconverted supported
        ' item, saves it to a random temp file and launches the helper on it straight away, then
        ' goes on to prepare the next batch.
        On Error GoTo Err_Header

        Dim i As Integer, j As Integer
        Dim intCount As Integer

        Dim ouiItem As Object = Nothing

        Dim objXML As System.Xml.XmlDocument = Nothing
        Dim objRootElement As System.Xml.XmlElement

        Dim strBatchFilePath As String

        Dim intTotalItemsCount As Integer = 0
        Dim intProcessedCount As Integer

        On Error GoTo Err_Header

        blnStopProcessing = False

        Dim strDestinalFolderPath As String = objFolderSetting.strDestinationFolder

        If oufCurrentFolder Is Nothing = False Then
            Dim colfiles As cSingleList
            Dim objItemsCol As Object = Nothing
            ' Items is read once here for the count; the loop below fetches each item through
            ' oufCurrentFolder.Items again by its 1-based position.
            objItemsCol = oufCurrentFolder.Items
            If objItemsCol Is Nothing = False Then
                intCount = objItemsCol.Count
                If intCount > 0 Then

                    fncOnWindowThread(pb, "Visible", True)
                    fncOnWindowThread(lblWarning, "Text", LANG_PLEASE_WAIT)

                    '========================================================================
                    '20130604: Asynchronous Changes
                    'Decimal are rounded up to handle decimals, Ceiling to cillback the max int value
                    Dim objDecimal As Decimal = intCount / PACKET_BATCH_SIZE
                    ' The number of batches is the item count divided by PACKET_BATCH_SIZE,
                    ' rounded up; with 250 items and a batch size of 100, 2.5 rounds up to 3
                    ' batches.
                    Dim intBatch As Integer = Convert.ToInt32(Decimal.Ceiling(objDecimal))

                    '================================================================
                    'Batch Changes

                    Dim intAddZero As Integer
                    Dim strText As String = ""
                    For j = 1 To intBatch

                        ' A fresh document is made for each batch, so entries from one batch never
                        ' reach another batch's file.
                        objXML = New System.Xml.XmlDocument

                        objRootElement = objXML.CreateElement("DocumentProcess")

                        ' A batch takes every item when there is only one batch, the remainder for
                        ' the last batch, and a full batch otherwise. For 250 items in batches of
                        ' 100, batches 1 and 2 take 100 each and batch 3 takes 250 - 100 * 2 = 50.
                        If intBatch = 1 Then
                            intAddZero = intCount
                        ElseIf j = intBatch Then
                            intAddZero = (intCount - (PACKET_BATCH_SIZE * (j - 1)))
                        Else
                            intAddZero = PACKET_BATCH_SIZE
                        End If

                        ' Per-batch record of destination paths already used, so duplicate
                        ' document names are only detected among items of the same batch.
                        colfiles = New cSingleList

                        For i = 1 To intAddZero
                            If BackgroundWorker1.CancellationPending = True Then
                                e.Cancel = True
                                Exit For
                            Else
                                ' Position in the whole folder, offset by the items of earlier
                                ' batches; with batches of 100, item 5 of batch 2 is folder item
                                ' 105. The same number serves as the progress value against
                                ' intCount, so the bar fills once across all batches.
                                intProcessedCount = i + intTotalItemsCount
                                strText = "Preparing Email : " & intProcessedCount & " of " & intCount
                                BackgroundWorker1.ReportProgress(intProcessedCount, New ControlWithText(strText, intCount, False, ""))

                                ouiItem = oufCurrentFolder.Items.Item(intProcessedCount)

                                ' Items flagged by an earlier run are skipped, so running the same
                                ' folder again only queues items that have not been converted yet.
                                If IsAlreadyAutoConvertedEmail(ouiItem) = False Then

                                    ' The flag is set once the item is added to the job, before
                                    ' the helper has converted it; an item that could not be saved
                                    ' stays unflagged, so a later run tries it again.
                                    If ProcessMailToTempProcessAllItems(intProcessedCount, ouiItem, objXML, objRootElement, intAddZero, strDestinalFolderPath, colfiles, objFolderSetting) Then
                                        SetAutoProcessFlag(ouiItem)
                                    End If

                                End If

                                ' Each item is closed without saving and its COM reference is
                                ' released before the next one is fetched, so the folder's items
                                ' are not all held open at once. Errors here are ignored so that
                                ' one item's cleanup cannot end the folder through Err_Header.
                                On Error Resume Next
                                ouiItem.Close(Outlook.OlInspectorClose.olDiscard)
                                ReleaseCOM(ouiItem, True)
                                ouiItem = Nothing
                                Err.Clear()
                                On Error GoTo Err_Header
                            End If
                        Next

                        ' Advances by the planned batch size, not by the number of items actually
                        ' visited.
                        intTotalItemsCount = intTotalItemsCount + intAddZero

                        '==============================
                        'Clear
                        colfiles.dicList.Clear()
                        colfiles = Nothing

                        'Batch Changes
                        '====================================
                        'Save XML
                        objXML.AppendChild(objRootElement)

                        ' Each batch goes to its own file, named with a fresh random
                        ' seven-character string in the helper's temp folder.
                        strBatchFilePath = fncClearEndSlash(GetWindowsTempEpoFolder) & "\" & GenerateRandomString(7) & ".xml"
                        objXML.Save(strBatchFilePath)

                        If My.Computer.FileSystem.FileExists(strBatchFilePath) Then
                            ' The helper is launched only if the save produced a file. The
                            ' argument string starts with the encoded job path, followed by
                            ' pipe-separated fields that include the folder's PDF type. A batch
                            ' with no ConvertFile entries, for example when all its items were
                            ' already converted, is still saved and launched.
                            subExecuteProcess(EncodeFriendlyCommandParameter(strBatchFilePath) & "|0|" & CStr(objFolderSetting.intPDFType) & "|0|0|1||", "")

                        End If

                        ' A cancel ends the run with the batch it stopped in, whose items are
                        ' already flagged; the later batches are not started.
                        If e.Cancel Then Exit For

                    Next

                End If

                ReleaseCOM(objItemsCol, True)
                objItemsCol = Nothing

            End If
        End If


' Reached after normal completion and, through GoTo, after an error. Either way the label shows
' the success text, the bar is hidden, Proceed is enabled again and any item still held is
' released.
Err_End:
        objXML = Nothing
        objRootElement = Nothing

        '================================
        'Clear Batch 
        '================================
        fncOnWindowThread(lblWarning, "Text", LANG_SUCCESS_PROCESS)
        fncOnWindowThread(pb, "Visible", False)
        fncOnWindowThread(cmdProceed, "Enabled", True)

        ReleaseCOM(ouiItem, True)
        ouiItem = Nothing
        Exit Sub
Err_Header:
        ' The error is reported and cleanup then runs through Err_End, so an error on one item
        ' ends the rest of this folder while PrepareEmailsforConversion goes on with the next
        ' folder.
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fBatchExport.ProcessAllItemsToOwnDocuments")
        GoTo Err_End

    End Sub

#End Region


    ''' <summary>
    ''' Create a running XML for the files to be passed across to Word in batches and generate PDF from them based on the count set
    ''' </summary>
    ''' <param name="oufCurrentFolder"></param>
    ''' <param name="objFolderSetting"></param>
    ''' <remarks></remarks>
    Private Sub ProcessAllItemsToOwnDocuments(ByVal oufCurrentFolder As Outlook.MAPIFolder, _
                                            ByVal objFolderSetting As cMonitoredFolder, ByRef e As System.ComponentModel.DoWorkEventArgs)

        ' In this mode the helper is launched only on the first batch's job file. That file lists
        ' the paths of all later batch files and the folder's total item count; the later files
        ' are saved but are never launched themselves.
        On Error GoTo Err_Header

        Dim i As Integer, j As Integer
        Dim intCount As Integer

        Dim ouiItem As Object = Nothing

        Dim objXML As System.Xml.XmlDocument = Nothing
        Dim objRootElement As System.Xml.XmlElement

        Dim strBatchFilePath As String
        Dim objElement2 As System.Xml.XmlNode

        Dim intTotalItemsCount As Integer = 0
        Dim intProcessedCount As Integer

        'Batch Changes
        Dim objXMLDict As New Dictionary(Of Integer, String)

        Dim objRootPageElement As System.Xml.XmlNode
        Dim objPageResultsNode As System.Xml.XmlNode
        Dim objPageResultNode As System.Xml.XmlNode

        On Error GoTo Err_Header

        blnStopProcessing = False

        Dim strDestinalFolderPath As String = objFolderSetting.strDestinationFolder

        If oufCurrentFolder Is Nothing = False Then
            Dim colfiles As cSingleList
            Dim objItemsCol As Object = Nothing
            objItemsCol = oufCurrentFolder.Items
            If objItemsCol Is Nothing = False Then
                intCount = objItemsCol.Count
                If intCount > 0 Then

                    fncOnWindowThread(pb, "Visible", True)

                    fncOnWindowThread(lblWarning, "Text", LANG_PLEASE_WAIT)

                    '========================================================================
                    '20130604: Asynchronous Changes
                    'Decimal are rounded up to handle decimals, Ceiling to cillback the max int value
                    Dim objDecimal As Decimal = intCount / PACKET_BATCH_SIZE
                    ' Uses the same batch count as the asynchronous mode: the item count over
                    ' PACKET_BATCH_SIZE, rounded up.
                    Dim intBatch As Integer = Convert.ToInt32(Decimal.Ceiling(objDecimal))

                    '================================================================
                    'Batch Changes

                    objXMLDict = New Dictionary(Of Integer, String)
                    Dim intAddZero As Integer
                    Dim strText As String = ""

                    ' Paths for batches 2 onward are fixed up front so that the first file can
                    ' list them before they are written. The batch number is appended to the
                    ' random name, so batch 3 gets a seven-character random string followed by 3
                    ' and ".xml".
                    If intBatch > 1 Then
                        For j = 2 To intBatch
                            strText = fncClearEndSlash(GetWindowsTempEpoFolder) & "\" & GenerateRandomString(7) & CStr(j) & ".xml"
                            objXMLDict.Add(j, strText)
                        Next
                    End If

                    strText = ""

                    For j = 1 To intBatch

                        objXML = New System.Xml.XmlDocument

                        objRootElement = objXML.CreateElement("DocumentProcess")

                        If intBatch = 1 Then
                            intAddZero = intCount
                        ElseIf j = intBatch Then
                            intAddZero = (intCount - (PACKET_BATCH_SIZE * (j - 1)))
                        Else
                            intAddZero = PACKET_BATCH_SIZE
                        End If

                        colfiles = New cSingleList


                        For i = 1 To intAddZero
                            ' On cancel the inner loop ends but the batch loop carries on. Each
                            ' remaining batch sees CancellationPending at its first item, so its
                            ' file is still saved at the listed path, with no ConvertFile entries.
                            If BackgroundWorker1.CancellationPending = True Then
                                e.Cancel = True
                                Exit For
                            Else
                                intProcessedCount = i + intTotalItemsCount

                                strText = "Preparing Email : " & intProcessedCount & " of " & intCount
                                BackgroundWorker1.ReportProgress(intProcessedCount, New ControlWithText(strText, intCount, False, ""))

                                ouiItem = oufCurrentFolder.Items.Item(intProcessedCount)

                                If IsAlreadyAutoConvertedEmail(ouiItem) = False Then

                                    If ProcessMailToTempProcessAllItems(intProcessedCount, ouiItem, objXML, objRootElement, intAddZero, strDestinalFolderPath, colfiles, objFolderSetting) Then
                                        SetAutoProcessFlag(ouiItem)
                                    End If

                                End If

                                On Error Resume Next
                                ouiItem.Close(Outlook.OlInspectorClose.olDiscard)
                                ReleaseCOM(ouiItem, True)
                                ouiItem = Nothing
                                Err.Clear()
                                On Error GoTo Err_Header
                            End If
                        Next

                        intTotalItemsCount = intTotalItemsCount + intAddZero

                        '==============================
                        'Clear
                        colfiles.dicList.Clear()
                        colfiles = Nothing

                        'Batch Changes
                        '=======================================
                        'Check if First batch then Create XML outside for total number of PDF files

                        If j = 1 Then
                            'Add XML for Collection of pdf files name
                            objPageResultsNode = objRootElement.AppendChild(objXML.CreateElement("XmlPageFiles"))

                            ' Only the first batch records the list of later job files and the
                            ' total count. That count is intCount, which includes items skipped as
                            ' already converted or unsupported.
                            For Each strBatchFilePath In objXMLDict.Values
                                objPageResultNode = objPageResultsNode.AppendChild(objXML.CreateElement("XmlPageFile"))
                                objPageResultNode.InnerText = strBatchFilePath
                            Next

                            'Add Converted Items Count
                            objElement2 = objRootElement.AppendChild(objXML.CreateElement("TotalItemsCount"))
                            objElement2.InnerText = CStr(intCount)

                            '====================================
                            'Save XML
                            objXML.AppendChild(objRootElement)

                            ' The first file is saved and the helper launched right after batch 1
                            ' is prepared, before the later batch files exist on disk.
                            strBatchFilePath = fncClearEndSlash(GetWindowsTempEpoFolder) & "\" & GenerateRandomString(7) & ".xml"
                            objXML.Save(strBatchFilePath)

                            If My.Computer.FileSystem.FileExists(strBatchFilePath) Then
                                subExecuteProcess(EncodeFriendlyCommandParameter(strBatchFilePath) & "|0|" & CStr(objFolderSetting.intPDFType) & "|0|0|1||", "")
                            End If
                        Else
                            ' Each later batch is saved to the path reserved for its number,
                            ' without launching the helper.
                            strBatchFilePath = objXMLDict(j)

                            objXML.AppendChild(objRootElement)
                            objXML.Save(strBatchFilePath)
                        End If

                        'Batch Changes
                        'End Generate XML
                        '================================================================================
                    Next

                    '===================================================
                    'Clear Dict

                    objXMLDict.Clear()
                    objXMLDict = Nothing

                End If

                ReleaseCOM(objItemsCol, True)
                objItemsCol = Nothing

            End If
        End If


' The same shared exit path as in the asynchronous routine: it runs after success or after an
' error, shows the success text and enables Proceed again.
Err_End:
        objXML = Nothing
        objRootElement = Nothing

        '================================
        'Clear Batch 
        objRootPageElement = Nothing
        objPageResultNode = Nothing
        objPageResultsNode = Nothing
        '================================

        fncOnWindowThread(lblWarning, "Text", LANG_SUCCESS_PROCESS)
        fncOnWindowThread(pb, "Visible", False)
        fncOnWindowThread(cmdProceed, "Enabled", True)

        ReleaseCOM(ouiItem, True)
        ouiItem = Nothing
        Exit Sub
Err_Header:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fBatchExport.ProcessAllItemsToOwnDocuments")
        GoTo Err_End

    End Sub

    ''' <summary>
    ''' Exports message to a Word document
    ''' </summary>
    ''' <param name="i"></param>
    ''' <param name="ouiItem"></param>
    ''' <param name="objXML"></param>
    ''' <param name="objRootElement"></param>
    ''' <param name="intTotalItems"></param>
    ''' <param name="strDestinalFolderPath"></param>
    ''' <param name="colFiles"></param>
    ''' <param name="objFolderSetting"></param>
    ''' <returns>False when the item could not be saved or an error occurred, so it is not flagged as converted</returns>
    ''' <remarks>Does not close the opened Window. Allows multiple windows to be open and created</remarks>
    Private Function ProcessMailToTempProcessAllItems(ByVal i As Integer, ByVal ouiItem As Object, ByVal objXML As Object, _
                                                 ByVal objRootElement As System.Xml.XmlElement, ByVal intTotalItems As Integer, _
                                                 ByVal strDestinalFolderPath As String, ByVal colFiles As cSingleList, _
                                                 ByVal objFolderSetting As cMonitoredFolder) As Boolean

        ' Adds one ConvertFile element to the batch XML for a supported item, after saving the
        ' item through SaveDocumentFromSpecfiedPath with format 17, the same value written into
        ' Format. objXML is taken as Object, so its CreateElement calls are late-bound.
        On Error GoTo Err_Header

        Dim strDocumentName As String
        Dim objXMLElement As System.Xml.XmlNode = Nothing
        Dim objXMLsubElement As System.Xml.XmlNode = Nothing
        Dim strPrefix As String = ""
        Dim strFilePath As String

        Dim strAttachmentTempFolder As String
        Dim strDestinationFile As String = ""
        Dim strTempDestinalFolderPath As String = ""
        Dim strTempPathSource As String = ""

        ' Unsupported item types or message classes skip to the end and still return True, so the
        ' caller flags them too and later runs skip them.
        If IsSupportedOutlookItemType(ouiItem) = True Then
            If IsSupportedMessageClass(ouiItem.MessageClass) = True Then

                strDocumentName = GetAutoDefaultNameForDocument(ouiItem, objFolderSetting)

                strFilePath = fncClearEndSlash(strDestinalFolderPath) & "\" & GetValidWindowsFileName(strDocumentName)
                ' When the name clashes within the batch, the item's folder position is appended,
                ' so a second "Report" at position 7 becomes "Report7". The check uses the same
                ' path form that is stored in colFiles below.
                If colFiles.dicList.ContainsKey(strFilePath) Then
                    strDocumentName = strDocumentName & i
                End If

                ' A blank name falls back to "Unnamed" plus the position, for example "Unnamed12".
                ' This step runs after the clash check, so that check was made on the blank name's
                ' path.
                If strDocumentName = "" Then strDocumentName = "Unnamed" & CStr(i)

                strPrefix = fncGetFileName(strDocumentName)

                strDestinationFile = fncClearEndSlash(strDestinalFolderPath) & "\" & GetValidWindowsFileName(strDocumentName)
                strTempDestinalFolderPath = fncClearEndSlash(strDestinationFile)

                strAttachmentTempFolder = ""

                strTempPathSource = SaveDocumentFromSpecfiedPath(ouiItem, strTempDestinalFolderPath, 17, False, False, False, True, False, strAttachmentTempFolder, objFolderSetting.intPDFType, False, Nothing, intTotalItems)
                ' An empty path means the item was not saved. Leaving here returns the default
                ' False, so no entry is written and the item stays unflagged.
                If strTempPathSource = "" Then Exit Function

                ' One ConvertFile entry is written per supported item that was saved. Other items
                ' add nothing, so a batch file can hold fewer entries than intTotalItems.
                objXMLElement = objRootElement.AppendChild(objXML.CreateElement("ConvertFile"))

                'Check if  prefix
                objXMLsubElement = objXMLElement.AppendChild(objXML.CreateElement("Format"))
                objXMLsubElement.InnerText = CStr(17)

                objXMLsubElement = objXMLElement.AppendChild(objXML.CreateElement("SourceFile"))
                objXMLsubElement.InnerText = strTempPathSource

                objXMLsubElement = objXMLElement.AppendChild(objXML.CreateElement("DestinationFile"))
                objXMLsubElement.InnerText = strTempDestinalFolderPath
                'Save with Email Name

                objXMLsubElement = objXMLElement.AppendChild(objXML.CreateElement("AttachmentTempFolder"))
                objXMLsubElement.InnerText = strAttachmentTempFolder

                objXMLsubElement = objXMLElement.AppendChild(objXML.CreateElement("AttachmentPrefix"))
                objXMLsubElement.InnerText = strPrefix


                ' The path is recorded only after the entry is written, so items that failed to
                ' save do not reserve a name.
                If colFiles.dicList.ContainsKey(strTempDestinalFolderPath) = False Then
                    colFiles.dicList.Add(strTempDestinalFolderPath, strTempDestinalFolderPath)
                End If

            End If
        End If

        ' Reached only after a successful save or for a skipped item type; the error handler falls
        ' through to End Function and returns False.
        ProcessMailToTempProcessAllItems = True
Err_End:
        Exit Function
Err_Header:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fProcessAllItems.ProcessMailToTemp")

    End Function

#End Region

    ''' <summary>
    ''' Form displayed to show list of new folders that are being added for auto generation
    ''' </summary>
    ''' <returns>Boolean. True if options need to be shown, else false</returns>
    ''' <remarks></remarks>
    Public Function PromptToProcess() As Boolean

        On Error GoTo Err_Header

        Dim objMonitorFolder As cMonitoredFolder
        ' Each new folder path is listed. With none, the list and the options are disabled and the
        ' function returns False, so the caller need not show the form.
        If Me.objNewFoldersList.dicList.Count > 0 Then
            For Each objMonitorFolder In Me.objNewFoldersList.dicList.Values
                lstNew.Items.Add(objMonitorFolder.strFolderPath)
            Next
        Else
            lblNew.Enabled = False
            lblNew2.Enabled = False
            lstNew.Enabled = False
            optNew1.Enabled = False
            optNew2.Enabled = False
        End If

        ' The result is decided by the list contents rather than by dicList, so it matches what
        ' the user would see.
        If lstNew.Items.Count = 0 Then
            PromptToProcess = False
        Else
            PromptToProcess = True
        End If

        Exit Function
Err_Header:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fProcessAllItems.PromptToProcess")

    End Function

    ''' <summary>
    ''' Triggers on Form load
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub fProcessAllItems_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        On Error GoTo Err_Header

        ' Places the form at the left edge with its bottom on the bottom of the working area; a
        ' 1040-pixel working area and a 300-pixel form give y = 740.
        Me.SetDesktopLocation(0, My.Computer.Screen.WorkingArea.Height - Me.Height)

        Me.Text = LANG_WHAT_DO_YOU_WANT_TO_DO
        lblNew.Text = LANG_NEW_FOLDERS_FOR_AUTO_DOC
        cmdProceed.Text = LANG_PROCEED
        cmdCancel.Text = LANG_CANCEL
        lblNew2.Text = LANG_NEW_FOLDERS_FOR_AUTO_DOC2
        optNew1.Text = LANG_PROCESS_ITEMS_IN_FOLDER
        optNew2.Text = LANG_optNothing

        Exit Sub
Err_Header:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fProcessAllItems.fProcessAllItems_Load")
    End Sub

    ''' <summary>
    ''' Starts the processing for all the items on the folders
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' Runs on a thread-pool thread. All conversion work and progress reporting start here, and
        ' RunWorkerCompleted fires once this returns.
        PrepareEmailsforConversion(e)
    End Sub

    ''' <summary>
    ''' Update the Progress Bar
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        On Error GoTo Err_Header

        ' Runs on the UI thread. InnerProgressBar False carries item progress for the bar, the
        ' title and lblWarning; True carries folder progress for lblItems only.
        If TypeOf (e.UserState) Is ControlWithText Then

            Dim objControl As ControlWithText = CType(e.UserState, ControlWithText)
            If objControl.InnerProgressBar = False Then
                pb.Maximum = objControl.Maximum
                pb.Value = e.ProgressPercentage

                ' The percentage is value over maximum times 100, rounded by CInt; item 30 of 120
                ' shows "Progress Status (25 %)".
                Me.Text = "Progress Status" & " (" & CInt((pb.Value / pb.Maximum) * 100) & " %)"
                lblWarning.Text = objControl.Text
            Else
                lblItems.Text = objControl.Text
            End If
        End If

        Exit Sub
Err_Header:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fProcessAllItems.BackgroundWorker1_ProgressChanged")

    End Sub

    ''' <summary>
    ''' Triggers on completion of the entire Background processing
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' Closes with DialogResult OK whether the run finished, was cancelled or stopped on an
        ' error.
        BackgroundWorker1.Dispose()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Close the window
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Requests a cancel, which the worker sees at its next folder or item check, then closes
        ' the form straight away without waiting for the worker.
        BackgroundWorker1.CancelAsync()
        BackgroundWorker1.Dispose()
        Me.Close()
    End Sub
End Class
