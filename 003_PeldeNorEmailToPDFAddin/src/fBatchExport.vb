' Exports Outlook items, either every item of a supplied folder or the active explorer's current
' selection, as documents, in packets handed to a separate conversion process. The form's load
' handler picks a naming scheme by folder item type, the Proceed button validates input and starts
' BackgroundWorker1, and the worker walks the items one at a time through ProcessMailToTemp.
' ProcessMailToTemp saves each item to a temporary file and appends a ConvertFile entry to the
' packet's XML document. Each packet's XML is saved to the temp folder and launched through
' subExecuteProcess, either one process per packet or one process for the first packet that lists
' the later packet files. The naming fields set by the button, and blnGenericName and colFiles set
' by the worker, are shared with ProcessMailToTemp, so the button must run before the worker.
Option Explicit On

Imports PeldeNor.EmailToPDFHelper.mGlobal
Imports PeldeNor.EmailToPDFHelper.mFileHandling
Imports PeldeNor.EmailToPDFHelper.mWordAutomation
Imports PeldeNor.EmailToPDFHelper.mOutlookCode
Imports PeldeNor.EmailToPDFHelper.mLanguages
Imports PeldeNor.EmailToPDFHelper.mDeriveNameFromOutlookItem
Imports Outlook = Microsoft.Office.Interop.Outlook

Public Class fBatchExport

    ' Variables
    Private strSavedFilePath As String
    ''' <summary>
    ''' Destination path without extension for the item currently being processed, rebuilt for each
    ''' item in ProcessMailToTemp.
    ''' </summary>
    Private DestinationPath As String
    Private strDestinationFilePath As String
    ''' <summary>
    ''' Output format and PDF export mode are public so the caller sets them before showing the
    ''' form; both are copied into every ConvertFile entry and into the process parameters.
    ''' </summary>
    Public intDocumentFormat As typExportToFile
    Public intPDFType As enPDFExportMode
    Private blnStopProcessing As Boolean
    Private blnGenericName As Boolean
    ''' <summary>
    ''' When True, items are written to the temp folder instead of a chosen folder, the folder
    ''' checks are skipped, and subSetUI shows the forward group.
    ''' </summary>
    Public blnForward As Boolean

    ' Outlook variables - used for batch export
    Private intItemType As Outlook.OlItemType

    ''' <summary>
    ''' When set by the caller, every item in this folder is exported; when left Nothing, the worker
    ''' exports the active explorer's selection instead.
    ''' </summary>
    Public oufFolder As Outlook.MAPIFolder = Nothing
    Private oufExplorer As Outlook.Explorer = Nothing
    ''' <summary>
    ''' The five name parts and four separators come from the per-item-type default naming settings
    ''' in cmdProcess_Click and are read on the worker thread by ProcessMailToTemp to build
    ''' metadata-based names.
    ''' </summary>
    Private strOutputFileName1 As String = ""
    Private strOutputFileName2 As String = ""
    Private strOutputFileName3 As String = ""
    Private strOutputFileName4 As String = ""
    Private strOutputFileName5 As String = ""
    Private strSep As String = ""
    Private strSep2 As String = ""
    Private strSep3 As String = ""
    Private strSep4 As String = ""

    ''' <summary>
    ''' Names already used in the current packet; a new collection is made for every packet, so
    ''' uniqueness suffixes only apply within one packet.
    ''' </summary>
    Private colFiles As Collection = Nothing


    Private Sub fBatchExport_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        On Error GoTo L1
        Dim iTopLeftX As Integer = 0
        Dim iTopLeftY As Integer = 0
        ' Places the form at the bottom-left corner of the screen's working area.
        SetDesktopLocation(iTopLeftX, My.Computer.Screen.WorkingArea.Height - Me.Height)

        Dim blnFound As Boolean
        With Me
            .Text = LANG_BATCH_EXPORT
            .lblSpecifyFolder.Text = LANG_SPECIFY_FOLDER_TO_SAVE_DOCS
            .lblSpecifyFolder2.Text = LANG_SPECIFY_FOLDER_TO_SAVE_DOCS
            .lblNamingScheme.Text = LANG_NAMING_SCHEME
            .lblNamingScheme2.Text = LANG_NAMING_SCHEME
            .optNamingGeneric.Text = LANG_GENERIC_NAME
            .optNamingMetadata.Text = LANG_USE_OUTLOOK_METADATA
            .cmdProcess.Text = LANG_PROCEED
            .cmdCancel.Text = LANG_CANCEL
        End With

        ' Identify and set the appropriate item type
        blnFound = False
        ' With no folder supplied, the explorer's current folder is borrowed only to learn the
        ' item type; blnFound marks it so it can be dropped again below.
        If oufFolder Is Nothing Then
            blnFound = True
            ' Get explorer object from active inspector
            On Error Resume Next

            oufExplorer = oua.ActiveExplorer
            oufFolder = oufExplorer.CurrentFolder
            Err.Clear()

        End If
        On Error GoTo L1

        If Not oufFolder Is Nothing Then
            ' Post folders use the mail naming scheme; any other folder type leaves intItemType at
            ' its default value, which is olMailItem (0).
            Select Case oufFolder.DefaultItemType
                Case Outlook.OlItemType.olMailItem, Outlook.OlItemType.olPostItem
                    intItemType = Outlook.OlItemType.olMailItem
                Case Outlook.OlItemType.olAppointmentItem
                    intItemType = Outlook.OlItemType.olAppointmentItem
                Case Outlook.OlItemType.olTaskItem
                    intItemType = Outlook.OlItemType.olTaskItem
            End Select
        End If

        ' Load previous batch export settings
        With objGlobalSettings
            Me.txtDestinationFolder.Text = .strBatchFolderPath
            Me.txtGenericName.Text = .strGenericName
            ' Option 0 means generic naming, any other value means metadata naming, matching what
            ' the worker saves.
            If .intBatchNamingOption = 0 Then
                Me.optNamingGeneric.Checked = True
                ' The handlers are called directly because setting Checked to its current value
                ' raises no CheckedChanged event, and txtGenericName's enabled state must still
                ' match the option.
                Me.optNamingGeneric_CheckedChanged(Nothing, Nothing)
            Else
                Me.optNamingMetadata.Checked = True
                Me.optNamingMetadata_CheckedChanged(Nothing, Nothing)
            End If
        End With

        If blnFound Then

            ' Resets the borrowed folder so the worker sees Nothing and exports the selection
            ' rather than the whole current folder.
            oufFolder = Nothing

        End If

        oufExplorer = Nothing


        Exit Sub
L1:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fBatchExport.Form_Load")
    End Sub

    Private Sub cmdBrowse_Click(sender As Object, e As System.EventArgs) Handles cmdBrowse.Click
        On Error GoTo L0


        ' Fills the destination box only when the user confirms the dialog; cancelling keeps the
        ' previous path.
        FBD.Description = LANG_CHOOSE_FOLDER_TO_STORE
        FBD.ShowNewFolderButton = True
        Dim result As DialogResult = FBD.ShowDialog()


        If (result = Windows.Forms.DialogResult.OK) Then

            Me.txtDestinationFolder.Text = FBD.SelectedPath

        End If


        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fBatchExport.cmdBrowse_Click")
    End Sub
    ''' <summary>
    ''' Enables or disables the input controls; the generic name box is enabled only when enabling
    ''' and the generic option is checked, so it is always disabled first.
    ''' </summary>
    Private Sub subEnableControls(blnEnable As Boolean)
        On Error GoTo L0

        ' The worker's calls are done on the window's thread.
        If Me.IsHandleCreated AndAlso Me.InvokeRequired Then
            ' Re-enters this same method through Invoke on the window's thread and exits, so the
            ' control changes below only ever run there.
            Me.Invoke(New Action(Of Boolean)(AddressOf subEnableControls), blnEnable)
            Exit Sub
        End If

        With Me
            .txtGenericName.Enabled = False
            .cmdBrowse.Enabled = blnEnable
            .optNamingGeneric.Enabled = blnEnable
            .optNamingMetadata.Enabled = blnEnable
            If blnEnable Then
                If .optNamingGeneric.Checked Then
                    .txtGenericName.Enabled = True
                End If
            End If
        End With


        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fBatchExport.subEnableControls")
    End Sub
    Private Sub cmdProcess_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcess.Click
        On Error GoTo L0

        lblWarning.Visible = False

        ' A forwarded export writes to the temp folder, so the destination folder is required and
        ' must exist only when not forwarding.
        If Me.blnForward = False Then
            If Me.txtDestinationFolder.Text = "" Then
                lblWarning.Text = LANG_CHOOSE_VALID_FOLDER
                lblWarning.Visible = True
                Exit Sub
            End If

            ' fncClearEndSlash is applied to the typed path before the existence check.
            If Not My.Computer.FileSystem.DirectoryExists(fncClearEndSlash(Me.txtDestinationFolder.Text)) Then
                lblWarning.Text = LANG_CHOOSE_VALID_FOLDER
                lblWarning.Visible = True
                Exit Sub
            End If
        End If

        If Me.optNamingGeneric.Checked = True Then
            If Me.txtGenericName.Text = "" Then
                lblWarning.Text = LANG_INPUT_GENERIC_NAME_INFO
                lblWarning.Visible = True
                Exit Sub
            End If
        Else
            ' Copies the naming parts for the folder's item type into the form fields that
            ' ProcessMailToTemp reads later on the worker thread.
            Select Case intItemType
                Case Outlook.OlItemType.olMailItem, Outlook.OlItemType.olPostItem
                    strOutputFileName1 = objGlobalSettings.strDefaultNameMail1
                    strOutputFileName2 = objGlobalSettings.strDefaultNameMail2
                    strOutputFileName3 = objGlobalSettings.strDefaultNameMail3
                    strOutputFileName4 = objGlobalSettings.strDefaultNameMail4
                    strOutputFileName5 = objGlobalSettings.strDefaultNameMail5
                    strSep = objGlobalSettings.strDefaultNameSeparatorMail
                    strSep2 = objGlobalSettings.strDefaultNameSeparatorMail2
                    strSep3 = objGlobalSettings.strDefaultNameSeparatorMail3
                    strSep4 = objGlobalSettings.strDefaultNameSeparatorMail4
                Case Outlook.OlItemType.olTaskItem
                    strOutputFileName1 = objGlobalSettings.strDefaultNameTask1
                    strOutputFileName2 = objGlobalSettings.strDefaultNameTask2
                    strOutputFileName3 = objGlobalSettings.strDefaultNameTask3
                    strOutputFileName4 = objGlobalSettings.strDefaultNameTask4
                    strOutputFileName5 = objGlobalSettings.strDefaultNameTask5
                    strSep = objGlobalSettings.strDefaultNameSeparatorTask
                    strSep2 = objGlobalSettings.strDefaultNameSeparatorTask2
                    strSep3 = objGlobalSettings.strDefaultNameSeparatorTask3
                    strSep4 = objGlobalSettings.strDefaultNameSeparatorTask4
                Case Outlook.OlItemType.olAppointmentItem
                    strOutputFileName1 = objGlobalSettings.strDefaultNameAppointment1
                    strOutputFileName2 = objGlobalSettings.strDefaultNameAppointment2
                    strOutputFileName3 = objGlobalSettings.strDefaultNameAppointment3
                    strOutputFileName4 = objGlobalSettings.strDefaultNameAppointment4
                    strOutputFileName5 = objGlobalSettings.strDefaultNameAppointment5
                    strSep = objGlobalSettings.strDefaultNameSeparatorAppointment
                    strSep2 = objGlobalSettings.strDefaultNameSeparatorAppointment2
                    strSep3 = objGlobalSettings.strDefaultNameSeparatorAppointment3
                    strSep4 = objGlobalSettings.strDefaultNameSeparatorAppointment4
            End Select
            ' Metadata naming needs at least one non-empty name part; if all five are empty the
            ' export does not start.
            If strOutputFileName1 = "" And strOutputFileName2 = "" And strOutputFileName3 = "" And strOutputFileName4 = "" And strOutputFileName5 = "" Then
                lblWarning.Text = LANG_CHOOSE_ATLEAST_ONE_NAMING_SCHEME
                lblWarning.Visible = True
                Exit Sub
            End If
        End If
        ' We can now set it to empty since we have selected a particular
        ' folder for an extra validation.
        lblWarning.Text = ""
        lblWarning.Visible = True

        ' Disabled so the worker cannot be started twice, because RunWorkerAsync fails while the
        ' worker is still busy; the worker re-enables it when it finishes.
        cmdProcess.Enabled = False
        BackgroundWorker1.RunWorkerAsync()


        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fBatchExport.cmdProcess_Click")
    End Sub

    ''' <summary>
    ''' Runs on the worker thread; splits the items into packets of PACKET_BATCH_SIZE and launches a
    ''' separate conversion process for each packet as soon as its XML is saved.
    ''' </summary>
    Private Sub PrepareEmailsforConversionAsynchronous(ByRef e As System.ComponentModel.DoWorkEventArgs)
        Dim iItemCount, iFinalItemCount, iTotalPackets, iCounter, iCounter2, iPacketNumber As Integer
        Dim oFirstOutlookItem As Object = Nothing
        Dim oCount As Object = Nothing
        Dim objXML As Xml.XmlDocument = Nothing
        Dim objRootElement As Xml.XmlElement = Nothing
        Dim objDetailsElement As Xml.XmlElement = Nothing
        Dim objPageElement As Xml.XmlElement = Nothing
        Dim objXRow As Xml.XmlNode = Nothing
        Dim objXCol As Xml.XmlNode = Nothing
        Dim strXMLFilePath As String
        Dim strDestinalFolderPath As String
        Dim blnRunAsPerUser As Boolean = False

        On Error GoTo L3

        If Me.blnForward = False Then
            ' Control values are read through fncOnWindowThread because this code runs on the
            ' worker thread; a forwarded export uses the temp folder instead of the typed folder.
            strDestinalFolderPath = fncOnWindowThread(txtDestinationFolder, "Text")
        Else
            strDestinalFolderPath = fncClearEndSlash(GetWindowsTempEpoFolder())
        End If

        blnGenericName = False
        ' Sets the shared flag ProcessMailToTemp uses to choose between generic and metadata
        ' names.
        If fncOnWindowThread(optNamingGeneric, "Checked") Then
            blnGenericName = True
        End If

        subEnableControls(False)

        ' Check if oufFolder was passed
        If Not oufFolder Is Nothing Then
            ' oCount holds either the folder's Items or the explorer's Selection; both are read
            ' through the same Count and 1-based Item calls.
            oCount = oufFolder.Items
        Else  ' Use selection
            ' Get explorer object from active inspector
            On Error Resume Next

            oufExplorer = oua.ActiveExplorer
            oCount = oufExplorer.Selection
            Err.Clear()
        End If

        On Error GoTo L3

        If Not oCount Is Nothing Then

            ' The chosen folder and naming option are saved before any item is processed, so they
            ' are kept even if the export is cancelled or fails.
            With objGlobalSettings
                .strBatchFolderPath = fncOnWindowThread(txtDestinationFolder, "Text")
                If blnGenericName Then
                    .intBatchNamingOption = 0 ' 0 for generic name
                    .strGenericName = fncOnWindowThread(txtGenericName, "Text")
                Else
                    .intBatchNamingOption = 1 ' 1 for use of metadata
                End If
                .WriteSettings()
            End With

            iItemCount = oCount.Count
            fncOnWindowThread(pb, "Visible", True)
            fncOnWindowThread(lblWarning, "Text", "Please wait... working...")
            fncOnWindowThread(lblWarning, "Visible", True)

            fncOnWindowThread(pb, "Visible", True)


            ' Packet count is rounded up; for example, if PACKET_BATCH_SIZE were 100 and there
            ' were 250 items, 2.5 rounds up to 3 packets. No items gives 0 packets, and the loop
            ' does not run.
            Dim decBatch As Decimal = iItemCount / PACKET_BATCH_SIZE
            Dim iTotalBatch As Integer = Math.Ceiling(decBatch)

            Dim strProgress As String = ""
            Dim iArchiveItemCount As Integer = 0

            For X = 1 To iTotalBatch
                objXML = New Xml.XmlDocument
                objRootElement = objXML.CreateElement("DocumentProcess")


                ' Every packet but the last holds PACKET_BATCH_SIZE items and the last holds the
                ' remainder; with 250 items and a size of 100 the packets hold 100, 100 and 250 -
                ' 200 = 50.
                If iTotalBatch = 1 Then
                    iArchiveItemCount = iItemCount
                Else
                    If X = iTotalBatch Then
                        iArchiveItemCount = iItemCount - (PACKET_BATCH_SIZE * (X - 1))
                    Else
                        iArchiveItemCount = PACKET_BATCH_SIZE
                    End If

                End If


                colFiles = New Collection

                For y As Integer = 1 To iArchiveItemCount

                    ' Cancellation is checked only between items; leaving through L2 skips saving
                    ' the current packet's XML, so items of that packet already written to temp
                    ' are never passed to the conversion process.
                    If BackgroundWorker1.CancellationPending = True Then
                        e.Cancel = True
                        GoTo L2
                    Else

                        ' iCounter holds the number of items in earlier packets, so iPacketNumber
                        ' is the item's position in the whole collection; in the second packet of
                        ' size 100, y = 1 gives item 101.
                        iPacketNumber = y + iCounter
                        strProgress = "Emails : " & CStr(iPacketNumber) & " of " & CStr(iItemCount)
                        BackgroundWorker1.ReportProgress(iPacketNumber, New ControlWithText(strProgress, iItemCount, False, ""))

                        oFirstOutlookItem = oCount.Item(iPacketNumber)

                        ProcessMailToTemp(iPacketNumber, oFirstOutlookItem, objXML, objRootElement, iArchiveItemCount, strDestinalFolderPath)

                        ' Closing and releasing each item runs with errors ignored, so a failure
                        ' here cannot abort the rest of the batch.
                        On Error Resume Next

                        oFirstOutlookItem.Close(Outlook.OlInspectorClose.olDiscard)
                        ReleaseCOM(oFirstOutlookItem, True)
                        oFirstOutlookItem = Nothing
                        Err.Clear()
                        On Error GoTo L3
                    End If

                Next

                ' Advances the running offset after the packet so the next packet continues from
                ' the next item.
                iCounter = iCounter + iArchiveItemCount

                colFiles.Clear()
                colFiles = Nothing

                objXML.AppendChild(objRootElement)
                Dim strTF As String = fncClearEndSlash(GetWindowsTempEpoFolder())
                ' Each packet's XML gets a random seven-character name in the temp folder.
                strXMLFilePath = strTF & "\" & GenerateRandomString(7) & ".xml"

                objXML.Save(strXMLFilePath)
                If My.Computer.FileSystem.FileExists(strXMLFilePath) Then
                    ' Parameters are pipe-separated: encoded XML path, the forward flag, the PDF
                    ' mode and fixed values; CInt(True) gives -1 in Visual Basic, so the forward
                    ' flag is -1 or 0. The process is started only when the save produced the
                    ' file.
                    subExecuteProcess(EncodeFriendlyCommandParameter(strXMLFilePath) & "|" & CInt(blnForward) & "|" & CInt(intPDFType) & "|0|0|1|0||", "")
                End If

            Next

        End If
' Cleanup runs after normal completion, cancellation and an empty or missing item source,
' re-enabling the controls and releasing the COM references.
L2:
        objXML = Nothing
        objRootElement = Nothing

        subEnableControls(True)

        fncOnWindowThread(cmdProcess, "Enabled", True)

        ReleaseCOM(oFirstOutlookItem, True)
        oFirstOutlookItem = Nothing
        ReleaseCOM(oCount, True)
        oCount = Nothing

        oufExplorer = Nothing

        Exit Sub
L3:
        ' The value reported as iItemCount is the position of the item being processed when the
        ' error happened.
        subGlobalErrorHandler(Err.Description & vbNewLine & "iItemCount=" & iPacketNumber, Err.Number, Erl, "fBatchExport.PrepareEmailsforConversion")
    End Sub
    ''' <summary>
    ''' Builds the same packets as the asynchronous version, but starts one conversion process only
    ''' after the first packet; that packet's XML lists the file paths of all later packets and the
    ''' total item count.
    ''' </summary>
    Private Sub PrepareEmailsforConversionSynchronous(ByRef e As System.ComponentModel.DoWorkEventArgs)
        Dim iItemCount, iFinalItemCount, iTotalPackets, iCounter, iCounter2, iPacketNumber As Integer
        Dim oFirstOutlookItem As Object = Nothing
        Dim oCount As Object = Nothing
        Dim objXML As Object = Nothing
        Dim objRootElement As Xml.XmlElement = Nothing
        Dim xFile1 As Xml.XmlNode = Nothing
        Dim xFile2 As Xml.XmlNode = Nothing
        Dim xFile3 As Xml.XmlNode = Nothing
        Dim strXMLFilePath As String
        Dim strDestinalFolderPath As String
        Dim blnRunAsPerUser As Boolean = False
        Dim objXMLFilePath As Collections.Generic.Dictionary(Of Integer, String)


        On Error GoTo L3

        If Me.blnForward = False Then
            strDestinalFolderPath = fncOnWindowThread(txtDestinationFolder, "Text")
        Else
            strDestinalFolderPath = fncClearEndSlash(GetWindowsTempEpoFolder())
        End If

        blnGenericName = False
        If fncOnWindowThread(optNamingGeneric, "Checked") Then
            blnGenericName = True
        End If

        subEnableControls(False)

        ' Check if oufFolder was passed
        If Not oufFolder Is Nothing Then
            oCount = oufFolder.Items
        Else  ' Use selection
            ' Get explorer object from active inspector
            On Error Resume Next

            oufExplorer = oua.ActiveExplorer
            oCount = oufExplorer.Selection
            Err.Clear()
        End If

        On Error GoTo L3

        If Not oCount Is Nothing Then

            With objGlobalSettings
                .strBatchFolderPath = fncOnWindowThread(txtDestinationFolder, "Text")
                If blnGenericName Then
                    .intBatchNamingOption = 0 ' 0 for generic name
                    .strGenericName = fncOnWindowThread(txtGenericName, "Text")
                Else
                    .intBatchNamingOption = 1 ' 1 for use of metadata
                End If
                .WriteSettings()
            End With

            objXMLFilePath = New Collections.Generic.Dictionary(Of Integer, String)

            iItemCount = oCount.Count
            fncOnWindowThread(pb, "Visible", True)
            fncOnWindowThread(lblWarning, "Text", "Please wait... working...")
            fncOnWindowThread(lblWarning, "Visible", True)

            fncOnWindowThread(pb, "Visible", True)

            Dim decBatch As Decimal = iItemCount / PACKET_BATCH_SIZE
            Dim iTotalBatch As Integer = Math.Ceiling(decBatch)

            Dim strProgress As String = ""
            Dim iArchiveItemCount As Integer = 0


            objXMLFilePath = New Collections.Generic.Dictionary(Of Integer, String)
            Dim strTFile As String = ""

            ' Paths for packets 2 onwards are reserved up front, keyed by packet number, so the
            ' first packet can name them before they are written; the packet number appended to
            ' the random name keeps them distinct.
            If iTotalBatch > 1 Then
                For X = 2 To iTotalBatch
                    strTFile = fncClearEndSlash(GetWindowsTempEpoFolder()) & "\" & GenerateRandomString(7) & X & ".xml"

                    objXMLFilePath.Add(X, strTFile)
                Next
            End If

            Dim strXMLFilePath2 As String = ""
            Dim iBCount As Integer = 0
            For X = 1 To iTotalBatch
                objXML = New Xml.XmlDocument
                objRootElement = objXML.createElement("DocumentProcess")


                If iTotalBatch = 1 Then
                    iArchiveItemCount = iItemCount
                Else
                    If X = iTotalBatch Then
                        iArchiveItemCount = iItemCount - (PACKET_BATCH_SIZE * (X - 1))
                    Else
                        iArchiveItemCount = PACKET_BATCH_SIZE
                    End If

                End If

                colFiles = New Collection

                For y As Integer = 1 To iArchiveItemCount
                    If BackgroundWorker1.CancellationPending = True Then
                        e.Cancel = True
                        GoTo L2
                    Else


                        iPacketNumber = y + iCounter
                        strProgress = "Emails : " & CStr(iPacketNumber) & " of " & CStr(iItemCount)
                        BackgroundWorker1.ReportProgress(iPacketNumber, New ControlWithText(strProgress, iItemCount, False, ""))

                        oFirstOutlookItem = oCount.Item(iPacketNumber)

                        ProcessMailToTemp(iPacketNumber, oFirstOutlookItem, objXML, objRootElement, iArchiveItemCount, strDestinalFolderPath)

                        On Error Resume Next

                        oFirstOutlookItem.Close(Outlook.OlInspectorClose.olDiscard)
                        ReleaseCOM(oFirstOutlookItem, True)
                        oFirstOutlookItem = Nothing
                        Err.Clear()
                        On Error GoTo L3

                    End If
                Next

                iCounter = iCounter + iArchiveItemCount

                colFiles.Clear()
                colFiles = Nothing

                ' Only the first packet gets XmlPageFiles, with one XmlPageFile per later packet,
                ' and TotalItemsCount, appended after its ConvertFile entries, and only this
                ' packet starts the process.
                If X = 1 Then

                    xFile1 = objRootElement.AppendChild(objXML.CreateElement("XmlPageFiles"))

                    For Each val As String In objXMLFilePath.Values
                        xFile2 = xFile1.AppendChild(objXML.CreateElement("XmlPageFile"))
                        xFile2.InnerText = val
                    Next

                    xFile3 = objRootElement.AppendChild(objXML.CreateElement("TotalItemsCount"))
                    xFile3.InnerText = iItemCount


                    objXML.AppendChild(objRootElement)
                    Dim strTF2 As String = fncClearEndSlash(GetWindowsTempEpoFolder())
                    strXMLFilePath = strTF2 & "\" & GenerateRandomString(7) & ".xml"

                    objXML.save(strXMLFilePath)
                    If My.Computer.FileSystem.FileExists(strXMLFilePath) Then
                        subExecuteProcess(EncodeFriendlyCommandParameter(strXMLFilePath) & "|" & CInt(blnForward) & "|" & CInt(intPDFType) & "|0|0|1|0||", "")
                    End If

                Else

                    ' Later packets are saved to their reserved paths without starting a process;
                    ' if the user cancels partway, the remaining reserved files are never written.
                    strXMLFilePath = objXMLFilePath.Item(X)
                    objXML.appendChild(objRootElement)

                    objXML.save(strXMLFilePath)

                End If

            Next

            objXMLFilePath.Clear()
            objXMLFilePath = Nothing

        End If
L2:
        objXML = Nothing
        objRootElement = Nothing
        objXMLFilePath = Nothing
        xFile2 = Nothing
        xFile1 = Nothing

        subEnableControls(True)

        fncOnWindowThread(cmdProcess, "Enabled", True)

        ReleaseCOM(oFirstOutlookItem, True)
        oFirstOutlookItem = Nothing
        ReleaseCOM(oCount, True)
        oCount = Nothing


        oufExplorer = Nothing

        Exit Sub
L3:
        subGlobalErrorHandler(Err.Description & vbNewLine & "iItemCount=" & iPacketNumber, Err.Number, Erl, "fBatchExport.PrepareEmailsforConversion")
    End Sub
    ''' <summary>
    ''' Saves one Outlook item to a temporary file and records a ConvertFile entry (format, source,
    ''' destination, attachment temp folder and attachment prefix) in the packet's XML; items of
    ''' unsupported type or message class, and items whose output file already exists, get no entry.
    ''' </summary>
    Private Sub ProcessMailToTemp(ByVal i As Integer, ouiItem As Object, ByRef objXML As Xml.XmlDocument, ByRef objRootElement As Xml.XmlElement, ByVal intTotalItems As Integer, ByVal strDestinalFolderPath As String)
        On Error GoTo L0

        Dim strOutputFileName As String
        Dim blnSave As Boolean
        Dim xRoot, xFormat, xSourceFile, xDestFile As Xml.XmlNode
        Dim strAttachmentTempFolderPath As String
        Dim strAttachmentPrefix As String = ""

        Dim strTmp As String


        blnSave = True

        If Not ouiItem Is Nothing Then
            ' Continue with this mail only if it is valid... 
            If IsSupportedOutlookItemType(ouiItem) Then
                If IsSupportedMessageClass(ouiItem.MessageClass) Then

                    If Not blnGenericName Then
                        ' Metadata names come from the item's fields joined with the configured
                        ' parts and separators; a name already used in this packet gets a numbered
                        ' suffix.
                        strOutputFileName = GetBatchDefaultNameForDocument(ouiItem, strOutputFileName1, strOutputFileName2, strOutputFileName3, strOutputFileName4, strOutputFileName5, strSep, strSep2, strSep3, strSep4)
                        If Not strOutputFileName = "" Then
                            strOutputFileName = GetValidFileNamePathFromCollection(colFiles, strOutputFileName)
                        End If
                        ' The attachment prefix is set only for metadata naming; with generic
                        ' naming it stays empty.
                        strAttachmentPrefix = strOutputFileName
                    Else
                        ' Generic names append the item's overall position, e.g. "Invoice" for
                        ' item 7 gives "Invoice7", so they are unique across all packets.
                        strOutputFileName = fncOnWindowThread(txtGenericName, "Text") & i
                    End If

                    ' An empty metadata name falls back to "Unnamed" plus the item position.
                    If strOutputFileName = "" Then
                        strOutputFileName = "Unnamed" & i
                    End If

                    On Error GoTo L0


                    ' GetValidWindowsFileName is applied only to the file name part, not to the
                    ' folder path.
                    DestinationPath = fncClearEndSlash(strDestinalFolderPath) & "\" & GetValidWindowsFileName(strOutputFileName)
                    Me.strDestinationFilePath = fncClearEndSlash(DestinationPath)

                    '----------------------- Check Duplicates --------------------------
                    If Me.blnForward = False Then
                        ' The destination path has no extension, so the one for the chosen format
                        ' is added for the check; an existing file skips the item entirely.
                        ' Forwarded exports are not checked.
                        If My.Computer.FileSystem.FileExists(strDestinationFilePath & GetExtensionFromFormatIndex(intDocumentFormat)) Then
                            blnSave = False
                        End If
                    End If
                    '----------------------- Check Duplicates --------------------------

                    If blnSave Then

                        strTmp = ""
                        ' Both attachment-only modes save only the item's attachments; every other
                        ' mode saves the whole item.
                        If intPDFType = enPDFExportMode.SaveAttachmentOnly Or intPDFType = enPDFExportMode.SaveAttachmentOnlyAtOnce Then
                            strSavedFilePath = SaveAttachmentsOnlyToTempFolder(ouiItem, strDestinationFilePath, intDocumentFormat, False, False, False, False, False, strTmp, intPDFType, False, Nothing, intTotalItems)
                        Else
                            strSavedFilePath = SaveDocumentFromSpecfiedPath(ouiItem, strDestinationFilePath, intDocumentFormat, False, False, False, False, False, strTmp, intPDFType, False, Nothing, intTotalItems)
                        End If

                        xRoot = objRootElement.AppendChild(objXML.CreateElement("ConvertFile"))


                        xFormat = xRoot.AppendChild(objXML.CreateElement("Format"))
                        xFormat.InnerText = intDocumentFormat

                        xSourceFile = xRoot.AppendChild(objXML.CreateElement("SourceFile"))
                        xSourceFile.InnerText = strSavedFilePath

                        xDestFile = xRoot.AppendChild(objXML.CreateElement("DestinationFile"))
                        xDestFile.InnerText = strDestinationFilePath

                        xDestFile = xRoot.AppendChild(objXML.CreateElement("AttachmentTempFolder"))
                        xDestFile.InnerText = strTmp

                        xDestFile = xRoot.AppendChild(objXML.CreateElement("AttachmentPrefix"))
                        xDestFile.InnerText = strAttachmentPrefix

                        ' The name is recorded only after a successful save, so a skipped item
                        ' does not block the name for later items in the packet.
                        If colFiles.Contains(strOutputFileName) = False Then
                            colFiles.Add(strOutputFileName, strOutputFileName)
                        End If

                    End If

                End If
            End If
        End If

        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fBatchExport.ProcessMailToTemp")


    End Sub

    ''' <summary>
    ''' Appends a space and a three-digit counter until the name is not in the collection: "Report"
    ''' becomes "Report 001", then "Report 002"; from 100 on the number is appended with no space or
    ''' padding, e.g. "Report100".
    ''' </summary>
    Private Function GetValidFileNamePathFromCollection(colFiles As Collection, strFileName As String) As String
        On Error GoTo L0
        Dim strFilePath, strTmp As String
        Dim i As Integer


        strFilePath = strFileName
        i = 0


        Do While colFiles.Contains(strFilePath)
            i = i + 1
            strTmp = i
            If Len(strTmp) = 1 Then
                strTmp = " 00" & strTmp
            ElseIf Len(strTmp) = 2 Then
                strTmp = " 0" & strTmp
            End If
            strFilePath = strFileName & strTmp

        Loop

        Return strFilePath

L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fBatchExport.GetValidFileNamePathFromCollection")


    End Function


    ''' <summary>
    ''' Switches between the forward group and the folder label according to blnForward, so it needs
    ''' to run after blnForward is set.
    ''' </summary>
    Public Sub subSetUI()
        If Me.blnForward Then
            Me.gbForward.Visible = True
            Me.lblSpecifyFolder.Visible = False
        Else
            Me.gbForward.Visible = False
            Me.lblSpecifyFolder.Visible = True

        End If

    End Sub

    Private Sub optNamingGeneric_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optNamingGeneric.CheckedChanged
        On Error Resume Next
        txtGenericName.Enabled = True
    End Sub

    Private Sub optNamingMetadata_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optNamingMetadata.CheckedChanged
        txtGenericName.Enabled = False
    End Sub

    ''' <summary>
    ''' CancelAsync only requests a stop, which the worker notices before its next item; the form is
    ''' then closed and the folder reference released.
    ''' </summary>
    Private Sub cmdCancel_Click(sender As Object, e As System.EventArgs) Handles cmdCancel.Click
        On Error Resume Next

        On Error GoTo L0

        BackgroundWorker1.CancelAsync()
        BackgroundWorker1.Dispose()

        ReleaseCOM(oufFolder, True)
        oufFolder = Nothing
        oufExplorer = Nothing
        Me.Close()

        Err.Clear()

        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fBatchExport.cmdCancel_Click")
    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        On Error GoTo L0

        ' Modes 0 and 1 both use the per-packet process launch, mode 2 the single launch; any
        ' other value does no work, and the completion handler still runs.
        Select Case objGlobalSettings.intConversionBatchMode
            Case 0
                PrepareEmailsforConversionAsynchronous(e)
            Case 1
                PrepareEmailsforConversionAsynchronous(e)
            Case 2
                PrepareEmailsforConversionSynchronous(e)
        End Select

        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fBatchExport.BackgroundWorker1_DoWork")
    End Sub

    ''' <summary>
    ''' Runs on the window's thread; the progress value is the item's overall position and the
    ''' maximum is the total item count.
    ''' </summary>
    Private Sub BackgroundWorker1_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        On Error GoTo L0
        On Error Resume Next


        If TypeOf e.UserState Is ControlWithText Then
            Dim objType As ControlWithText = e.UserState
            If objType.InnerProgressBar = False Then
                pb.Visible = True
                lblWarning.Visible = True
                pb.Maximum = objType.Maximum
                pb.Value = e.ProgressPercentage
                ' The title shows the rounded percentage; item 1 of 3 gives CInt(33.3) = 33 %.
                Me.Text = "Progress Status (" & CInt(pb.Value / pb.Maximum * 100) & " %)"
                lblWarning.Text = objType.Text

            End If
        End If

        Err.Clear()
        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fBatchExport.BackgroundWorker1_ProgressChanged")
    End Sub

    ''' <summary>
    ''' Runs after every worker finish, whether completed, cancelled or stopped by an error, and
    ''' always closes the form with DialogResult OK.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        On Error GoTo L0

        Me.BackgroundWorker1.Dispose()

        ReleaseCOM(oufFolder, True)
        oufFolder = Nothing
        oufExplorer = Nothing
        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()

        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fBatchExport.BackgroundWorker1_RunWorkerCompleted")
    End Sub

End Class
