Option Explicit On

Imports System.ComponentModel
Imports PeldeNor.EmailToPDFHelper
Imports PeldeNor.EmailToPDFHelper.mGlobal
Imports PeldeNor.EmailToPDFHelper.mFileHandling
Imports PeldeNor.EmailToPDFHelper.mWordAutomation
Imports PeldeNor.EmailToPDFHelper.mOutlookCode
Imports PeldeNor.EmailToPDFHelper.mDeriveNameFromOutlookItem
Imports Outlook = Microsoft.Office.Interop.Outlook

''' <summary>
''' The add-in's commands: each one saves the chosen Outlook items to the temp folder (the message
''' and a folder of its attachments), writes the command or batch XML that the document processor
''' reads and starts it through subExecuteProcess. The processor answers on the pipe (mPipes).
''' </summary>
Partial Module mMain

    ''' <summary>
    ''' The prompt fAuto opens for folders just added to the automatic export.
    ''' </summary>
    Public fProcessAll As fProcessAllItems

    ''' <summary>
    ''' BillingInformation of an item the automatic export has handed to the processor.
    ''' </summary>
    Private Const AUTO_PROCESSED_TAG As String = "SavedAsPDF"

    ' The job MergeItemsInOnePDF works on; set by PrepareMergeJob before fBatchMerge opens.
    Private colMergeItems As List(Of Object) = Nothing
    Private strMergeDestinationPath As String = ""
    Private intMergePDFType As enPDFExportMode = enPDFExportMode.None
    Private intMergeChildPDFType As enPDFExportMode = enPDFExportMode.None
    Private blnMergeForward As Boolean = False
    Private blnMergeAppend As Boolean = False
    Private blnMergeAdvanced As Boolean = False

#Region "Save and forward, one item at a time"

    ''' <summary>
    ''' Save as PDF of the explorer's selection: one item asks for the PDF's name, several open the
    ''' batch export dialog. A mode of None (-1) takes the quick save mode of the settings.
    ''' </summary>
    Public Sub ExportSelectedItemsSingleMode(ByVal intDocumentFormat As Integer, ByVal intPDFType As enPDFExportMode, ByVal blnAdvancedMode As Boolean)
        On Error GoTo L0
        If Not IsValidCall() Then Exit Sub
        ExportSelectedItems(intDocumentFormat, intPDFType, blnAdvancedMode, False)
        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.ExportSelectedItemsSingleMode")
    End Sub

    ''' <summary>
    ''' Forward as PDF of the explorer's selection: the PDFs go to a new mail (ATTACH_PDFS_TO_FORWARD_MAIL).
    ''' </summary>
    Public Sub AttachAndForwardSelectedItemsSingleMode(ByVal intDocumentFormat As Integer, ByVal intPDFType As enPDFExportMode, ByVal blnAdvancedMode As Boolean)
        On Error GoTo L0
        If Not IsValidCall() Then Exit Sub
        ExportSelectedItems(intDocumentFormat, intPDFType, blnAdvancedMode, True)
        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.AttachAndForwardSelectedItemsSingleMode")
    End Sub

    ''' <summary>
    ''' Save as PDF of the item open in the inspector (or, from the attachments tab, the selected item).
    ''' </summary>
    Public Sub subSaveToFile(ByVal intDocumentFormat As Integer, ByVal intPDFType As enPDFExportMode, ByVal blnAdvancedMode As Boolean)
        On Error GoTo L0
        If Not IsValidCall() Then Exit Sub
        Dim ouiItem As Object = GetCurrentItem()
        If ouiItem Is Nothing Then Exit Sub
        ExportItem(ouiItem, intDocumentFormat, intPDFType, blnAdvancedMode, False)
        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.subSaveToFile")
    End Sub

    ''' <summary>
    ''' Forward as PDF of the item open in the inspector.
    ''' </summary>
    Public Sub subAttachAndForward(ByVal intDocumentFormat As Integer, ByVal intPDFType As enPDFExportMode, ByVal blnAdvancedMode As Boolean)
        On Error GoTo L0
        If Not IsValidCall() Then Exit Sub
        Dim ouiItem As Object = GetCurrentItem()
        If ouiItem Is Nothing Then Exit Sub
        ExportItem(ouiItem, intDocumentFormat, intPDFType, blnAdvancedMode, True)
        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.subAttachAndForward")
    End Sub

    Private Sub ExportSelectedItems(ByVal intDocumentFormat As Integer, ByVal intPDFType As enPDFExportMode, ByVal blnAdvancedMode As Boolean, ByVal blnForward As Boolean)
        On Error GoTo L0
        Dim colItems As List(Of Object) = GetSelectedItems()

        If colItems.Count = 1 Then
            ExportItem(colItems(0), intDocumentFormat, intPDFType, blnAdvancedMode, blnForward)
        ElseIf colItems.Count > 1 Then
            ' The batch dialog asks for the folder and the naming and reads the selection itself.
            Dim frmBatch As New fBatchExport
            frmBatch.blnForward = blnForward
            frmBatch.intPDFType = GetExportMode(intPDFType, blnForward)
            frmBatch.intDocumentFormat = intDocumentFormat
            frmBatch.subSetUI()
            frmBatch.ShowDialog()
        End If
        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.ExportSelectedItems")
    End Sub

    ''' <summary>
    ''' Saves one item and starts the processor with the single-item command
    ''' (source|destination|format|forward|mode|attachments folder|advanced|subject|auto|prefix|EntryID|StoreID),
    ''' or with the ATTACHMENTSONLY command in the two attachments-only modes.
    ''' </summary>
    Private Sub ExportItem(ByVal ouiItem As Object, ByVal intDocumentFormat As Integer, ByVal intPDFType As enPDFExportMode, ByVal blnAdvancedMode As Boolean, ByVal blnForward As Boolean)
        On Error GoTo L0
        Dim strDestinationFilePath As String
        Dim strSourceFilePath As String
        Dim strAttachmentTempFolder As String = ""
        Dim strCommand As String

        If IsSupportedOutlookItemType(ouiItem) = False Then Exit Sub

        intPDFType = GetExportMode(intPDFType, blnForward)

        If blnForward Then
            strDestinationFilePath = fncClearEndSlash(GetWindowsTempEpoSubFolder()) & "\" & GetAttachmentForwardName(ouiItem)
        Else
            strDestinationFilePath = AskPdfFilePath(GetAttachmentForwardName(ouiItem), False)
            If strDestinationFilePath = "" Then Exit Sub
        End If

        If IsAttachmentsOnlyMode(intPDFType) Then
            strSourceFilePath = SaveAttachmentsOnlyToTempFolder(ouiItem, strDestinationFilePath, intDocumentFormat, blnForward, False, False, False, blnAdvancedMode, strAttachmentTempFolder, intPDFType, False, Nothing, 1)
            If strSourceFilePath = "" Then Exit Sub
            strCommand = "ATTACHMENTSONLY"
        Else
            strSourceFilePath = SaveDocumentFromSpecfiedPath(ouiItem, strDestinationFilePath, intDocumentFormat, blnForward, False, False, False, blnAdvancedMode, strAttachmentTempFolder, intPDFType, False, Nothing, 1)
            If strSourceFilePath = "" Then Exit Sub
            strCommand = EncodeFriendlyCommandParameter(strSourceFilePath)
        End If

        strCommand = strCommand & "|" & EncodeFriendlyCommandParameter(strDestinationFilePath) & "|" & intDocumentFormat & "|" & CInt(blnForward) & "|" & CInt(intPDFType) & "|" &
                     EncodeFriendlyCommandParameter(strAttachmentTempFolder) & "|" & CInt(blnAdvancedMode) & "|" & EncodeFriendlyCommandParameter(GetItemSubject(ouiItem)) & "|0|" &
                     EncodeFriendlyCommandParameter(GetDefaultNameForAttachment(ouiItem)) & "|" & GetItemEntryID(ouiItem) & "|" & GetItemStoreID(ouiItem)

        subExecuteProcess(strCommand, "")
        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.ExportItem")
    End Sub

#End Region

#Region "Saving an item to the temp folder"

    ''' <summary>
    ''' Saves the message to the temp folder (SaveEmailToTempFile) and its attachments to a new
    ''' folder beside it, returned through strAttachmentTempFolder. Returns the saved message, or
    ''' "" when it could not be saved, the order dialog was cancelled or the worker is cancelling.
    ''' Without attachments (mode 5), or in automatic mode when the settings leave attachments
    ''' out, no attachments folder is made.
    ''' </summary>
    Public Function SaveDocumentFromSpecfiedPath(ByVal ouiItem As Object, ByVal strDestinationFilePath As String, ByVal intDocumentFormat As Integer,
                                                 ByVal blnForward As Boolean, ByVal blnMergeMode As Boolean, ByVal blnAppendMode As Boolean,
                                                 ByVal blnAutoMode As Boolean, ByVal blnAdvancedMode As Boolean, ByRef strAttachmentTempFolder As String,
                                                 ByVal intPDFType As enPDFExportMode, ByVal blnStickyPDF As Boolean, ByVal objBackgroundWorker As BackgroundWorker,
                                                 ByVal intTotalItems As Integer) As String
        On Error GoTo L0
        Dim strSavedFilePath As String
        Dim blnSaveAttachments As Boolean = True

        strAttachmentTempFolder = ""
        If objBackgroundWorker IsNot Nothing Then
            If objBackgroundWorker.CancellationPending Then Return ""
        End If

        If intPDFType = enPDFExportMode.MSGfile Then
            ' The item itself goes into the PDF unconverted, as an MSG file named after it, with its attachments inside.
            strSavedFilePath = strDestinationFilePath & ".msg"
            ouiItem.SaveAs(strSavedFilePath, Outlook.OlSaveAsType.olMSGUnicode)
            Return strSavedFilePath
        End If

        strSavedFilePath = SaveEmailToTempFile(ouiItem, intTotalItems)
        If strSavedFilePath = "" Then Return ""

        If intPDFType = enPDFExportMode.EmailToPdfWithoutAttachments Then blnSaveAttachments = False
        If blnAutoMode And objGlobalSettings.intExcludeAttachmentsOutputForAuto <> 0 Then blnSaveAttachments = False

        If blnSaveAttachments Then
            If Not SaveAttachmentsToTempFolder(ouiItem, strSavedFilePath, blnMergeMode, blnAdvancedMode, blnStickyPDF, intPDFType, strAttachmentTempFolder) Then
                SafeFileDelete(strSavedFilePath)
                Return ""
            End If
        End If

        Return strSavedFilePath
        Exit Function
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.SaveDocumentFromSpecfiedPath")
        Return ""
    End Function

    ''' <summary>
    ''' The attachments-only modes: only the attachments are saved. Returns their folder (also set
    ''' in strAttachmentTempFolder), or "" when the item has none or the order dialog was cancelled.
    ''' </summary>
    Public Function SaveAttachmentsOnlyToTempFolder(ByVal ouiItem As Object, ByVal strDestinationFilePath As String, ByVal intDocumentFormat As Integer,
                                                    ByVal blnForward As Boolean, ByVal blnMergeMode As Boolean, ByVal blnAppendMode As Boolean,
                                                    ByVal blnAutoMode As Boolean, ByVal blnAdvancedMode As Boolean, ByRef strAttachmentTempFolder As String,
                                                    ByVal intPDFType As enPDFExportMode, ByVal blnStickyPDF As Boolean, ByVal objBackgroundWorker As BackgroundWorker,
                                                    ByVal intTotalItems As Integer) As String
        On Error GoTo L0
        strAttachmentTempFolder = ""
        If objBackgroundWorker IsNot Nothing Then
            If objBackgroundWorker.CancellationPending Then Return ""
        End If

        If Not SaveAttachmentsToTempFolder(ouiItem, "", blnMergeMode, blnAdvancedMode, blnStickyPDF, intPDFType, strAttachmentTempFolder) Then Return ""

        Return strAttachmentTempFolder
        Exit Function
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.SaveAttachmentsOnlyToTempFolder")
        Return ""
    End Function

    ''' <summary>
    ''' Saves the attachments into a new folder of the temp folder (the sticky variant for Sticky
    ''' PDF). False only when the user cancelled the order dialog or the item could not be read.
    ''' </summary>
    Private Function SaveAttachmentsToTempFolder(ByVal ouiItem As Object, ByVal strSavedFilePath As String, ByVal blnMergeMode As Boolean, ByVal blnAdvancedMode As Boolean,
                                                 ByVal blnStickyPDF As Boolean, ByVal intPDFType As enPDFExportMode, ByRef strAttachmentTempFolder As String) As Boolean
        On Error GoTo L0
        Dim blnCancel As Boolean = False
        Dim strFolder As String

        If blnStickyPDF Then
            strFolder = subSaveAttachmentsToFolderStickyPDF(ouiItem, GetWindowsTempEpoFolder(), GenerateGUID(), False, True, strSavedFilePath, intPDFType)
        Else
            strFolder = subSaveAttachmentsToFolder(ouiItem, GetWindowsTempEpoFolder(), GenerateGUID(), False, True, blnAdvancedMode, False, intPDFType, blnCancel)
        End If

        If blnCancel Then Return False
        If strFolder = "0" Then strFolder = ""
        strAttachmentTempFolder = fncClearEndSlash(strFolder & "")
        Return True
        Exit Function
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.SaveAttachmentsToTempFolder")
        Return False
    End Function

#End Region

#Region "Combine, forward combined, portfolio and append"

    ''' <summary>
    ''' Combines the selected items into one PDF whose name the user chooses. Advanced runs on this
    ''' thread, as the order dialog of each item needs it.
    ''' </summary>
    Public Sub ExportSelectedItemsMergeMode(ByVal intPDFType As enPDFExportMode, ByVal blnAdvancedMode As Boolean)
        On Error GoTo L0
        If Not IsValidCall() Then Exit Sub
        Dim colItems As List(Of Object) = GetSelectedItems()
        If colItems.Count = 0 Then Exit Sub

        Dim strDestinationFilePath As String = AskPdfFilePath(GetAttachmentForwardName(colItems(0)), False)
        If strDestinationFilePath = "" Then Exit Sub

        RunMergeJob(colItems, strDestinationFilePath, intPDFType, enPDFExportMode.None, False, False, blnAdvancedMode)
        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.ExportSelectedItemsMergeMode")
    End Sub

    Public Sub ExportSelectedItemsMergeModeAdvanced(ByVal intPDFType As enPDFExportMode)
        On Error GoTo L0
        ExportSelectedItemsMergeMode(intPDFType, True)
        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.ExportSelectedItemsMergeModeAdvanced")
    End Sub

    ''' <summary>
    ''' Combines the selected items into one PDF in the temp folder and forwards it in a new mail.
    ''' </summary>
    Public Sub AttachAndForwardSelectedItemsMergeMode(ByVal intPDFType As enPDFExportMode, ByVal blnAdvancedMode As Boolean)
        On Error GoTo L0
        If Not IsValidCall() Then Exit Sub
        Dim colItems As List(Of Object) = GetSelectedItems()
        If colItems.Count = 0 Then Exit Sub

        Dim strDestinationFilePath As String = fncClearEndSlash(GetWindowsTempEpoSubFolder()) & "\" & GetAttachmentForwardName(colItems(0))

        RunMergeJob(colItems, strDestinationFilePath, intPDFType, enPDFExportMode.None, True, False, blnAdvancedMode)
        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.AttachAndForwardSelectedItemsMergeMode")
    End Sub

    Public Sub ForwardSelectedItemsMergeModeAdvanced(ByVal intPDFType As enPDFExportMode)
        On Error GoTo L0
        AttachAndForwardSelectedItemsMergeMode(intPDFType, True)
        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.ForwardSelectedItemsMergeModeAdvanced")
    End Sub

    ''' <summary>
    ''' One PDF Portfolio of the selected items; fCombineAll asks how each item goes into it.
    ''' </summary>
    Public Sub CombineEmailsToPdfPortfolio(ByVal blnForward As Boolean)
        On Error GoTo L0
        If Not IsValidCall() Then Exit Sub
        Dim colItems As List(Of Object) = GetSelectedItems()
        If colItems.Count = 0 Then Exit Sub

        Dim intChildPDFType As enPDFExportMode = AskPortfolioChildMode()
        If intChildPDFType = enPDFExportMode.None Then Exit Sub

        Dim strDestinationFilePath As String
        If blnForward Then
            strDestinationFilePath = fncClearEndSlash(GetWindowsTempEpoSubFolder()) & "\" & GetAttachmentForwardName(colItems(0))
        Else
            strDestinationFilePath = AskPdfFilePath(GetAttachmentForwardName(colItems(0)), False)
            If strDestinationFilePath = "" Then Exit Sub
        End If

        RunMergeJob(colItems, strDestinationFilePath, enPDFExportMode.Portfolio, intChildPDFType, blnForward, False, False)
        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.CombineEmailsToPdfPortfolio")
    End Sub

    ''' <summary>
    ''' Appends the selected items (or the inspector's item) to a PDF the user picks.
    ''' </summary>
    Public Sub AddToExistingPdfFile(ByVal intPDFType As enPDFExportMode)
        On Error GoTo L0
        If Not IsValidCall() Then Exit Sub
        Dim colItems As List(Of Object) = GetSelectedItems()
        If colItems.Count = 0 Then Exit Sub

        Dim strDestinationFilePath As String = AskPdfFilePath("", True)
        If strDestinationFilePath = "" Then Exit Sub

        RunMergeJob(colItems, strDestinationFilePath, intPDFType, enPDFExportMode.None, False, True, False)
        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.AddToExistingPdfFile")
    End Sub

    ''' <summary>
    ''' Keeps the job for MergeItemsInOnePDF and runs it: in fBatchMerge's worker, or in Advanced
    ''' mode on this thread behind fBatchMergeAdvanced.
    ''' </summary>
    Private Sub RunMergeJob(ByVal colItems As List(Of Object), ByVal strDestinationFilePath As String, ByVal intPDFType As enPDFExportMode, ByVal intChildPDFType As enPDFExportMode,
                            ByVal blnForward As Boolean, ByVal blnAppend As Boolean, ByVal blnAdvancedMode As Boolean)
        On Error GoTo L0
        colMergeItems = colItems
        strMergeDestinationPath = strDestinationFilePath
        intMergePDFType = GetExportMode(intPDFType, blnForward)
        intMergeChildPDFType = intChildPDFType
        blnMergeForward = blnForward
        blnMergeAppend = blnAppend
        blnMergeAdvanced = blnAdvancedMode

        If blnAdvancedMode Then
            Dim frmAdvanced As New fBatchMergeAdvanced
            blnStopProcessing = False
            frmAdvanced.Show()
            PrepareMergeJob(Nothing, Nothing, frmAdvanced.pb)
            If Not frmAdvanced.IsDisposed Then frmAdvanced.Close()
        Else
            Dim frmMerge As New fBatchMerge
            frmMerge.ShowDialog()
        End If

        colMergeItems = Nothing
        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.RunMergeJob")
    End Sub

    ''' <summary>
    ''' fBatchMerge's worker: saves each item of the job and starts the processor with the merge
    ''' (or append) batch.
    ''' </summary>
    Public Sub MergeItemsInOnePDF(ByRef BackgroundWorker1 As BackgroundWorker, ByRef e As DoWorkEventArgs)
        On Error GoTo L0
        PrepareMergeJob(BackgroundWorker1, e, Nothing)
        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.MergeItemsInOnePDF")
    End Sub

    ''' <summary>
    ''' Writes the batch XML (PDFFilePath = the combined PDF without extension, a ConvertFile per
    ''' item) and starts xml|forward|mode|merge|append|auto|advanced|child mode|. Progress goes to
    ''' the worker or, without one, to pb.
    ''' </summary>
    Private Sub PrepareMergeJob(ByVal objWorker As BackgroundWorker, ByVal e As DoWorkEventArgs, ByVal pb As Windows.Forms.ProgressBar)
        On Error GoTo L0
        Dim objXML As New Xml.XmlDocument
        Dim objRootElement As Xml.XmlElement = objXML.CreateElement("DocumentProcess")
        Dim strJobFolder As String = fncClearEndSlash(GetWindowsTempEpoSubFolder())
        Dim colNames As New List(Of String)
        Dim intItem As Integer
        Dim intConverted As Integer = 0

        objRootElement.AppendChild(objXML.CreateElement("PDFFilePath")).InnerText = strMergeDestinationPath

        If pb IsNot Nothing Then
            pb.Maximum = colMergeItems.Count
            pb.Value = 0
        End If

        For intItem = 1 To colMergeItems.Count
            If objWorker IsNot Nothing Then
                If objWorker.CancellationPending Then
                    e.Cancel = True
                    Exit Sub
                End If
                objWorker.ReportProgress(intItem, New ControlWithText("Emails : " & intItem & " of " & colMergeItems.Count, colMergeItems.Count, False, ""))
            Else
                Windows.Forms.Application.DoEvents()
                If blnStopProcessing Then Exit Sub
                pb.Value = intItem
            End If

            Dim ouiItem As Object = colMergeItems(intItem - 1)
            If IsSupportedOutlookItemType(ouiItem) Then
                Dim strName As String = GetAttachmentForwardName(ouiItem)
                Dim strUniqueName As String = strName
                Dim intCopy As Integer = 1
                Do While colNames.Contains(LCase(strUniqueName))
                    intCopy = intCopy + 1
                    strUniqueName = strName & " (" & intCopy & ")"
                Loop
                colNames.Add(LCase(strUniqueName))

                Dim strAttachmentTempFolder As String = ""
                Dim strSourceFilePath As String = SaveDocumentFromSpecfiedPath(ouiItem, strJobFolder & "\" & strUniqueName, 17, blnMergeForward, True, blnMergeAppend, False, blnMergeAdvanced,
                                                                              strAttachmentTempFolder, If(intMergeChildPDFType = enPDFExportMode.MSGfile, intMergeChildPDFType, intMergePDFType), False, objWorker, colMergeItems.Count)
                If strSourceFilePath <> "" Then
                    AddConvertFileElement(objXML, objRootElement, strSourceFilePath, strJobFolder & "\" & strUniqueName, strAttachmentTempFolder, strUniqueName)
                    intConverted = intConverted + 1
                End If
            End If
        Next

        If intConverted = 0 Then Exit Sub

        objXML.AppendChild(objRootElement)
        Dim strXMLFilePath As String = fncClearEndSlash(GetWindowsTempEpoFolder()) & "\" & GenerateRandomString(7) & ".xml"
        objXML.Save(strXMLFilePath)

        subExecuteProcess(EncodeFriendlyCommandParameter(strXMLFilePath) & "|" & CInt(blnMergeForward) & "|" & CInt(intMergePDFType) & "|1|" & CInt(blnMergeAppend) & "|0|" &
                          CInt(blnMergeAdvanced) & "|" & CInt(intMergeChildPDFType) & "|", "")
        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.PrepareMergeJob")
    End Sub

    ''' <summary>
    ''' A ConvertFile entry as fBatchExport writes it: Format, SourceFile, DestinationFile (no
    ''' extension), AttachmentTempFolder, AttachmentPrefix.
    ''' </summary>
    Private Sub AddConvertFileElement(ByVal objXML As Xml.XmlDocument, ByVal objRootElement As Xml.XmlElement, ByVal strSourceFilePath As String,
                                      ByVal strDestinationFilePath As String, ByVal strAttachmentTempFolder As String, ByVal strAttachmentPrefix As String)
        Dim xRoot As Xml.XmlNode = objRootElement.AppendChild(objXML.CreateElement("ConvertFile"))
        xRoot.AppendChild(objXML.CreateElement("Format")).InnerText = "17"
        xRoot.AppendChild(objXML.CreateElement("SourceFile")).InnerText = strSourceFilePath
        xRoot.AppendChild(objXML.CreateElement("DestinationFile")).InnerText = strDestinationFilePath
        xRoot.AppendChild(objXML.CreateElement("AttachmentTempFolder")).InnerText = strAttachmentTempFolder
        xRoot.AppendChild(objXML.CreateElement("AttachmentPrefix")).InnerText = strAttachmentPrefix
    End Sub

    ''' <summary>
    ''' fCombineAll's choice: one continuous PDF per item, the PDF with its attachments embedded, or
    ''' the item as MSG. None when cancelled.
    ''' </summary>
    Private Function AskPortfolioChildMode() As enPDFExportMode
        Dim frmCombine As New fCombineAll
        If frmCombine.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return enPDFExportMode.None
        If frmCombine.optCombine.Checked Then Return enPDFExportMode.enEmailFormatPDFPortfolio
        If frmCombine.optEmbed.Checked Then Return enPDFExportMode.PdfAttachmentOnly1
        If frmCombine.optMSG.Checked Then Return enPDFExportMode.enPDFPages
        Return enPDFExportMode.None
    End Function

#End Region

#Region "Sticky PDF"

    ''' <summary>
    ''' Sticky PDF: the PDFs of the item's attachments (individual, merged, or merged with the
    ''' e-mail) are added to the item itself when the processor answers ATTACH_FILES_TO_ORIGINAL_MAIL.
    ''' The item is the one the IDs name, else the inspector's or the selected one; several
    ''' selected items open fBatchStickyPDF.
    ''' </summary>
    Public Sub AttachPDFBackToEmail(ByVal intPDFType As enPDFExportMode, ByVal strEntryID As String, ByVal strStoreID As String)
        On Error GoTo L0
        If Not IsValidCall() Then Exit Sub
        Dim ouiItem As Object = Nothing

        If strEntryID <> "" Then
            ouiItem = GetItemFromID(strEntryID, strStoreID)
        Else
            If oua.ActiveInspector Is Nothing Then
                Dim colItems As List(Of Object) = GetSelectedItems()
                If colItems.Count > 1 Then
                    Dim frmSticky As New fBatchStickyPDF
                    frmSticky.ePDFStickyType = intPDFType
                    frmSticky.lblSelected.Text = Replace(frmSticky.lblSelected.Text, "[COUNT]", CStr(colItems.Count))
                    frmSticky.ShowDialog()
                    Exit Sub
                End If
            End If
            ouiItem = GetCurrentItem()
        End If
        If ouiItem Is Nothing Then Exit Sub
        If IsSupportedOutlookItemType(ouiItem) = False Then Exit Sub

        Dim strAttachmentTempFolder As String = ""
        Dim strSourceFilePath As String = SaveDocumentFromSpecfiedPath(ouiItem, "", 17, False, False, False, False, False, strAttachmentTempFolder, intPDFType, True, Nothing, 1)
        If strSourceFilePath = "" Then Exit Sub

        subExecuteProcess(EncodeFriendlyCommandParameter(strSourceFilePath) & "|StickyPDF|" & GetItemEntryID(ouiItem) & "|" & GetItemStoreID(ouiItem) & "|" & CInt(intPDFType) & "|" &
                          EncodeFriendlyCommandParameter(strAttachmentTempFolder) & "|" & EncodeFriendlyCommandParameter(GetItemSubject(ouiItem)), "")
        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.AttachPDFBackToEmail")
    End Sub

    ''' <summary>
    ''' fBatchStickyPDF's work: a sticky batch XML (per item: mode, message, EntryID, StoreID,
    ''' attachments folder, subject) started as xml|StickyPDF|mode. Cancel sets blnStopProcessing.
    ''' </summary>
    Public Sub ProcessItemsStickyPDF(ByVal objSelection As Object, ByVal strStoreID As String, ByVal pb As Windows.Forms.ProgressBar, ByVal ePDFStickyType As enPDFExportMode)
        On Error GoTo L0
        Dim objXML As New Xml.XmlDocument
        Dim objRootElement As Xml.XmlElement = objXML.CreateElement("DocumentProcess")
        Dim intItem As Integer
        Dim intConverted As Integer = 0
        Dim intCount As Integer = objSelection.Count

        pb.Maximum = intCount
        pb.Value = 0
        pb.Visible = True

        For intItem = 1 To intCount
            Windows.Forms.Application.DoEvents()
            If blnStopProcessing Then Exit Sub
            pb.Value = intItem

            Dim ouiItem As Object = objSelection.Item(intItem)
            If IsSupportedOutlookItemType(ouiItem) Then
                Dim strAttachmentTempFolder As String = ""
                Dim strSourceFilePath As String = SaveDocumentFromSpecfiedPath(ouiItem, "", 17, False, False, False, False, False, strAttachmentTempFolder, ePDFStickyType, True, Nothing, intCount)
                If strSourceFilePath <> "" Then
                    Dim xRoot As Xml.XmlNode = objRootElement.AppendChild(objXML.CreateElement("ConvertFile"))
                    xRoot.AppendChild(objXML.CreateElement("Mode")).InnerText = CStr(CInt(ePDFStickyType))
                    xRoot.AppendChild(objXML.CreateElement("File")).InnerText = strSourceFilePath
                    xRoot.AppendChild(objXML.CreateElement("To")).InnerText = GetItemEntryID(ouiItem)
                    xRoot.AppendChild(objXML.CreateElement("Cc")).InnerText = strStoreID
                    xRoot.AppendChild(objXML.CreateElement("Attachments")).InnerText = strAttachmentTempFolder
                    xRoot.AppendChild(objXML.CreateElement("Subject")).InnerText = GetItemSubject(ouiItem)
                    intConverted = intConverted + 1
                End If
            End If
        Next

        If intConverted = 0 Then Exit Sub

        objXML.AppendChild(objRootElement)
        Dim strXMLFilePath As String = fncClearEndSlash(GetWindowsTempEpoFolder()) & "\" & GenerateRandomString(7) & ".xml"
        objXML.Save(strXMLFilePath)
        subExecuteProcess(EncodeFriendlyCommandParameter(strXMLFilePath) & "|StickyPDF|" & CInt(ePDFStickyType), "")
        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.ProcessItemsStickyPDF")
    End Sub

    ''' <summary>
    ''' Takes the Sticky PDFs off the item again: the merged PDFs (the tags of the settings or
    ''' All_Attachments…), the PDFs named by the individual tag, and a PDF that stands beside an
    ''' attachment of the same name; then clears the flag and BillingInformation and saves.
    ''' </summary>
    Public Sub ResetMail()
        Dim ouiItem As Object = GetCurrentItem()
        If ouiItem Is Nothing Then Exit Sub

        Dim colNames As New List(Of String)
        Dim colRemove As New List(Of Object)
        Dim objAttachment As Object
        Dim strName As String

        For Each objAttachment In ouiItem.Attachments
            colNames.Add(LCase(GetFileNameWithoutExtension(objAttachment.FileName & "")))
        Next

        For Each objAttachment In ouiItem.Attachments
            strName = objAttachment.FileName & ""
            If IsStickyPdfName(strName, colNames) Then colRemove.Add(objAttachment)
        Next

        For Each objAttachment In colRemove
            objAttachment.Delete()
        Next

        If TypeOf ouiItem Is Outlook.MailItem Then ouiItem.FlagStatus = Outlook.OlFlagStatus.olNoFlag
        ouiItem.BillingInformation = ""
        ouiItem.Save()
    End Sub

    Private Function IsStickyPdfName(ByVal strFileName As String, ByVal colNames As List(Of String)) As Boolean
        If LCase(GetExtensionNameWithoutDotFromFileName(strFileName)) <> "pdf" Then Return False
        Dim strBase As String = LCase(GetFileNameWithoutExtension(strFileName))

        For Each strTag As String In {objGlobalSettings.strTagToEmbeddedPDF2, objGlobalSettings.strTagToEmbeddedPDF3, STICKY_PDF_NAME_MERGED}
            If Trim(strTag & "") <> "" AndAlso strBase.StartsWith(LCase(Trim(strTag))) Then Return True
        Next
        If Trim(objGlobalSettings.strTagToEmbeddedPDF1 & "") <> "" AndAlso strBase.Contains(LCase(Trim(objGlobalSettings.strTagToEmbeddedPDF1))) Then Return True

        ' An individual Sticky PDF keeps the name of its attachment: notes.txt gives notes.pdf.
        Return colNames.FindAll(Function(s) s = strBase).Count > 1
    End Function

#End Region

#Region "Folder commands"

    ''' <summary>
    ''' Save as PDF of every item of the folder: the batch export dialog over the folder.
    ''' </summary>
    Public Sub SaveFolderItemsAsPdf(ByVal oufFolder As Outlook.MAPIFolder, ByVal intPDFType As enPDFExportMode, ByVal blnAdvancedMode As Boolean)
        On Error GoTo L0
        Dim frmBatch As New fBatchExport
        frmBatch.oufFolder = oufFolder
        frmBatch.blnForward = False
        frmBatch.intPDFType = GetExportMode(intPDFType, False)
        frmBatch.intDocumentFormat = 17
        frmBatch.subSetUI()
        frmBatch.ShowDialog()
        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.SaveFolderItemsAsPdf")
    End Sub

    ''' <summary>
    ''' All items of the folder in one PDF (or one PDF Portfolio, which asks fCombineAll first).
    ''' </summary>
    Public Sub ConvertFolderToOnePdf(ByVal oufFolder As Outlook.MAPIFolder, ByVal intPDFType As enPDFExportMode, ByVal blnAdvancedMode As Boolean)
        On Error GoTo L0
        Dim colItems As New List(Of Object)
        Dim intItem As Integer
        Dim objItems As Object = oufFolder.Items

        For intItem = 1 To objItems.Count
            colItems.Add(objItems.Item(intItem))
        Next
        If colItems.Count = 0 Then Exit Sub

        Dim intChildPDFType As enPDFExportMode = enPDFExportMode.None
        If intPDFType = enPDFExportMode.Portfolio Then
            intChildPDFType = AskPortfolioChildMode()
            If intChildPDFType = enPDFExportMode.None Then Exit Sub
        End If

        Dim strDestinationFilePath As String = AskPdfFilePath(GetValidWindowsFileName(oufFolder.Name & ""), False)
        If strDestinationFilePath = "" Then Exit Sub

        RunMergeJob(colItems, strDestinationFilePath, intPDFType, intChildPDFType, False, False, blnAdvancedMode)
        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.ConvertFolderToOnePdf")
    End Sub

#End Region

#Region "Automatic export"

    ''' <summary>
    ''' The automatic export settings (fAuto).
    ''' </summary>
    Public Sub AutomationDocuments()
        On Error GoTo L0
        Dim frmAuto As New fAuto
        frmAuto.ShowDialog()
        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.AutomationDocuments")
    End Sub

    ''' <summary>
    ''' Watches the Items of every monitored folder of the settings (cMonitoringFolder in
    ''' colFolderMonitors); a folder that no longer exists is left out.
    ''' </summary>
    Public Sub RefreshMonitorMailFolders()
        On Error GoTo L0
        colFolderMonitors = New Collection
        If objGlobalSettings.objMonitoredFolders Is Nothing Then Exit Sub

        For Each objMonitored As cMonitoredFolder In objGlobalSettings.objMonitoredFolders.dicList.Values
            Dim oufFolder As Outlook.MAPIFolder = funcFolderFromPath(objMonitored.strFolderPath, False)
            If oufFolder IsNot Nothing Then
                Dim objMonitor As New cMonitoringFolder
                objMonitor.strFolderPath = objMonitored.strFolderPath
                objMonitor.ouiMailItems = oufFolder.Items
                colFolderMonitors.Add(objMonitor)
            End If
        Next
        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.RefreshMonitorMailFolders")
    End Sub

    ''' <summary>
    ''' Converts an item of a monitored folder into the folder's destination with its naming and
    ''' mode, unless it was converted before; then marks it.
    ''' </summary>
    Public Sub ProcessItemToDocument(ByVal ouiItem As Object, ByVal strFolderPath As String)
        On Error GoTo L0
        If objGlobalSettings.objMonitoredFolders Is Nothing Then Exit Sub
        If IsSupportedOutlookItemType(ouiItem) = False Then Exit Sub
        If IsSupportedMessageClass(ouiItem.MessageClass) = False Then Exit Sub
        If IsAlreadyAutoConvertedEmail(ouiItem) Then Exit Sub

        Dim objFolderSetting As cMonitoredFolder = Nothing
        For Each objMonitored As cMonitoredFolder In objGlobalSettings.objMonitoredFolders.dicList.Values
            If LCase(objMonitored.strFolderPath) = LCase(strFolderPath) Then objFolderSetting = objMonitored
        Next
        If objFolderSetting Is Nothing Then Exit Sub

        Dim strDocumentName As String = GetValidWindowsFileName(GetAutoDefaultNameForDocument(ouiItem, objFolderSetting))
        If strDocumentName = "" Then strDocumentName = GetAttachmentForwardName(ouiItem)
        Dim strDestinationFilePath As String = fncClearEndSlash(objFolderSetting.strDestinationFolder) & "\" & strDocumentName

        Dim strAttachmentTempFolder As String = ""
        Dim strSourceFilePath As String = SaveDocumentFromSpecfiedPath(ouiItem, strDestinationFilePath, 17, False, False, False, True, False, strAttachmentTempFolder, objFolderSetting.intPDFType, False, Nothing, 1)
        If strSourceFilePath = "" Then Exit Sub

        subExecuteProcess(EncodeFriendlyCommandParameter(strSourceFilePath) & "|" & EncodeFriendlyCommandParameter(strDestinationFilePath) & "|17|0|" & CInt(objFolderSetting.intPDFType) & "|" &
                          EncodeFriendlyCommandParameter(strAttachmentTempFolder) & "|0|" & EncodeFriendlyCommandParameter(GetItemSubject(ouiItem)) & "|1|" &
                          EncodeFriendlyCommandParameter(strDocumentName) & "|" & GetItemEntryID(ouiItem) & "|" & GetItemStoreID(ouiItem), "")

        SetAutoProcessFlag(ouiItem)
        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.ProcessItemToDocument")
    End Sub

    ''' <summary>
    ''' True when the automatic export has already handed the item to the processor.
    ''' </summary>
    Public Function IsAlreadyAutoConvertedEmail(ByVal ouiItem As Object) As Boolean
        On Error GoTo L0
        Return (ouiItem.BillingInformation & "") = AUTO_PROCESSED_TAG
        Exit Function
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.IsAlreadyAutoConvertedEmail")
        Return False
    End Function

    ''' <summary>
    ''' Marks the item as converted by the automatic export (and read, when the settings say so).
    ''' </summary>
    Public Sub SetAutoProcessFlag(ByVal ouiItem As Object)
        On Error GoTo L0
        ouiItem.BillingInformation = AUTO_PROCESSED_TAG
        If objGlobalSettings.intMarkEmailReadAfterAutomation <> 0 Then ouiItem.UnRead = False
        ouiItem.Save()
        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.SetAutoProcessFlag")
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>
    ''' None (-1) stands for the quick mode of the settings: quick forward or quick save.
    ''' </summary>
    Private Function GetExportMode(ByVal intPDFType As enPDFExportMode, ByVal blnForward As Boolean) As enPDFExportMode
        If intPDFType <> enPDFExportMode.None Then Return intPDFType
        If blnForward Then Return objGlobalSettings.intQuickForwardAsPdf
        Return objGlobalSettings.intQuickSaveAsPdf
    End Function

    Private Function IsAttachmentsOnlyMode(ByVal intPDFType As enPDFExportMode) As Boolean
        Return intPDFType = enPDFExportMode.MergeAllAttachmentsOnly Or intPDFType = enPDFExportMode.AttachmentToIndividualPdfOnly
    End Function

    ''' <summary>
    ''' The selected items of the active explorer; without an explorer selection, the item of the
    ''' active inspector.
    ''' </summary>
    Private Function GetSelectedItems() As List(Of Object)
        Dim colItems As New List(Of Object)
        Dim objSelection As Object = Nothing
        Dim intItem As Integer

        On Error Resume Next
        If oua.ActiveInspector Is Nothing Then objSelection = oua.ActiveExplorer.Selection
        Err.Clear()
        On Error GoTo L0

        If objSelection IsNot Nothing Then
            For intItem = 1 To objSelection.Count
                colItems.Add(objSelection.Item(intItem))
            Next
        End If
        If colItems.Count = 0 Then
            Dim ouiItem As Object = GetCurrentItem()
            If ouiItem IsNot Nothing Then colItems.Add(ouiItem)
        End If
        Return colItems
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.GetSelectedItems")
        Return colItems
    End Function

    ''' <summary>
    ''' The item of the active inspector, else the first selected item of the active explorer.
    ''' </summary>
    Private Function GetCurrentItem() As Object
        On Error Resume Next
        Dim ouiItem As Object = Nothing
        If oua.ActiveInspector IsNot Nothing Then ouiItem = oua.ActiveInspector.CurrentItem
        If ouiItem Is Nothing Then
            Dim objSelection As Object = oua.ActiveExplorer.Selection
            If objSelection IsNot Nothing Then
                If objSelection.Count > 0 Then ouiItem = objSelection.Item(1)
            End If
        End If
        Err.Clear()
        Return ouiItem
    End Function

    ''' <summary>
    ''' Asks for the PDF to write (or, when appending, an existing PDF to add to). Returns the path
    ''' without ".pdf", or "" when cancelled.
    ''' </summary>
    Private Function AskPdfFilePath(ByVal strFileName As String, ByVal blnExisting As Boolean) As String
        On Error GoTo L0
        Dim dlgFile As Windows.Forms.FileDialog
        If blnExisting Then
            dlgFile = New Windows.Forms.OpenFileDialog
        Else
            dlgFile = New Windows.Forms.SaveFileDialog
        End If
        dlgFile.Filter = "PDF files (*.pdf)|*.pdf"
        dlgFile.DefaultExt = "pdf"
        dlgFile.FileName = strFileName
        If objGlobalSettings.strBatchFolderPath <> "" Then
            If My.Computer.FileSystem.DirectoryExists(objGlobalSettings.strBatchFolderPath) Then dlgFile.InitialDirectory = objGlobalSettings.strBatchFolderPath
        End If
        If dlgFile.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return ""
        ' The processor splits paths at "\", as GetAppFolderPath hands them on.
        Dim strFilePath As String = Replace(dlgFile.FileName, "/", "\")
        If LCase(strFilePath).EndsWith(".pdf") Then Return Left(strFilePath, Len(strFilePath) - 4)
        Return strFilePath
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.AskPdfFilePath")
        Return ""
    End Function

    Private Function GetItemSubject(ByVal ouiItem As Object) As String
        On Error Resume Next
        GetItemSubject = ""
        GetItemSubject = ouiItem.Subject & ""
        Err.Clear()
    End Function

    Private Function GetItemEntryID(ByVal ouiItem As Object) As String
        On Error Resume Next
        GetItemEntryID = ""
        GetItemEntryID = ouiItem.EntryID & ""
        Err.Clear()
    End Function

    Private Function GetItemStoreID(ByVal ouiItem As Object) As String
        On Error Resume Next
        GetItemStoreID = ""
        GetItemStoreID = ouiItem.Parent.StoreID & ""
        Err.Clear()
    End Function

    ''' <summary>
    ''' A worker reads and sets the properties of a window's controls through here, so that it is
    ''' done on the window's thread; without objValue the property is read. A window already closed
    ''' has no handle, and it is done where it is.
    ''' </summary>
    Friend Function fncOnWindowThread(ByVal objControl As Windows.Forms.Control, ByVal strProperty As String, Optional ByVal objValue As Object = Nothing) As Object
        Dim objWindow As Windows.Forms.Control = objControl.TopLevelControl
        If objWindow IsNot Nothing AndAlso objWindow.IsHandleCreated AndAlso objWindow.InvokeRequired Then
            Return objWindow.Invoke(New Func(Of Windows.Forms.Control, String, Object, Object)(AddressOf fncOnWindowThread), objControl, strProperty, objValue)
        End If
        If objValue Is Nothing Then Return CallByName(objControl, strProperty, CallType.Get)
        CallByName(objControl, strProperty, CallType.Let, objValue)
        Return Nothing
    End Function

#End Region

End Module
