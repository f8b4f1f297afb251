' Converts a batch of saved emails, described by an XML node list, into PDF output according to
' the module-level export mode. It records each result in CR-LF separated lists that the caller
' passes ByRef and later uses for merging, portfolios or forwarding. For each email the steps run
' in this order: read the node's fields, report progress, convert the saved email file, handle its
' attachments (convert, embed, copy or collect them), apply the password step, optionally move the
' PDF into a per-email subfolder, then delete temporary files. Module-level settings such as
' intChosenPDFExportFile, intChosenPDFExportFileChild, blnMergeItemsToPDF and objGlobalSettings
' choose the branch, and the module-level strAttachmentsTempFolderPath and strAttachmentPrefix are
' overwritten for every email. An error outside the Resume Next sections goes to the shared
' handler and ends the call, so the remaining emails in the list are not processed.
Imports PeldeNor.EmailToPDFHelper

Partial Module mMain

#Region "Variables & Constants"

#End Region

#Region "Functions & Sub Routines"

    ''' <summary>
    ''' intDataRowCount is how many nodes to process from objNodelist. intCurrentItemCount is how
    ''' many emails were handled before this call and is used only to number progress. The ByRef
    ''' list strings are only ever appended to here, never cleared, so they keep growing across
    ''' repeated calls.
    ''' </summary>
    Private Sub ProcessXmlPageConversion(ByVal blnLocalForward As Boolean, ByVal intDataRowCount As Integer, ByVal objNodelist As System.Xml.XmlNodeList, ByRef BackgroundWorker1 As System.ComponentModel.BackgroundWorker, ByRef e As System.ComponentModel.DoWorkEventArgs, ByVal intTotalItems As Integer, ByRef colAttachmentsTempFolder As Collections.Generic.Dictionary(Of String, String), ByRef strAllAttachmentsFoldersList As String, ByVal strMergedPDFPath As String, ByRef strAttachmentsCount As String, ByRef strPDFFilesCombineToPortfolio As String, ByRef strToForwardAttachmentFiles As String, ByRef strSourceFilesCombineToPortfolio As String, ByRef strToAttachedFiles As String, ByRef strPDFFiles As String, ByRef strSourceFiles As String, ByVal blnProceedAttachmentsToPDF As Boolean, ByVal intCurrentItemCount As Integer, ByVal strPageStatus As String)
        On Error GoTo ErrorHandler  'Adding Error handler for this function.
        Dim intDocCount As Integer = 0
        Dim intAttachmentsCount As Integer = 0
        Dim strMsgEntryID As String = ""
        Dim strAttachmentsPDFFile As String = ""
        Dim strMsgReceivedTime As String = ""
        Dim strBookmarkedSubject As String = ""
        Dim strOriginalOutlookSubject As String = ""
        Dim strPortfolioReArrangeFile As String = ""
        Dim strPDFFile As String = ""
        Dim strInfoText As String = ""
        Dim intAttachmentCount As Integer = 0
        Dim strEmailFilePath As String = ""
        Dim blnEmbeddedDocument As Boolean = False
        Dim strEmailFileSaveToFolder As String = ""
        Dim intItemCounter As Integer = 0
        ' intIndexCount is the last zero-based node index. When intDataRowCount is 0 it is -1, and
        ' the loop body never runs.
        Dim intIndexCount As Integer = intDataRowCount - 1

        For intDocCount = 0 To intIndexCount
            ' Only these per-email values are reset at the start of each pass.
            ' strAttachmentsTempFolderPath and strPDFFile are reset just below, once cancellation
            ' has been ruled out.
            intAttachmentsCount = 0
            strMsgEntryID = ""
            strAttachmentsPDFFile = ""
            strOriginalOutlookSubject = ""
            strMsgReceivedTime = ""
            strPortfolioReArrangeFile = ""
            strEmailFileSaveToFolder = ""

            ' Cancellation is checked once per email, before any work on it starts, so an email
            ' already being converted always finishes. Whatever the ByRef lists hold at that point
            ' is left for the caller.
            If BackgroundWorker1.CancellationPending Then

                e.Cancel = True

                Exit For

            Else

                strAttachmentsTempFolderPath = ""
                strPDFFile = ""

                ' Worked example: with intCurrentItemCount 20, intDocCount 0 and intTotalItems 50,
                ' intItemCounter is 21. The status then reads "Emails : 21 of 50", and 21 is also
                ' the progress value reported.
                intItemCounter = intCurrentItemCount + intDocCount + 1

                strInfoText = "Emails : " & intItemCounter & " of " & intTotalItems

                BackgroundWorker1.ReportProgress(intItemCounter, New ControlWithText(strInfoText, intTotalItems, False, ""))

                ' The node fields are read under Resume Next. A missing child node, or a count
                ' that CInt cannot convert, skips only that assignment instead of jumping to the
                ' error handler.
                On Error Resume Next

                ' Each node's children are read by position: 0 attachment count, 1 saved email
                ' path, 2 target PDF path, 3 attachments temp folder, 4 subject, 5 received time.
                ' Each value is the inner text of that child's first child.
                intAttachmentCount = CInt(objNodelist.Item(intDocCount).ChildNodes.Item(0).ChildNodes(0).InnerText)

                On Error Resume Next

                strEmailFilePath = objNodelist.Item(intDocCount).ChildNodes.Item(1).ChildNodes(0).InnerText

                ' The target path is trimmed because later steps test it against "" to decide
                ' whether any conversion happens.
                strPDFFile = Trim(objNodelist.Item(intDocCount).ChildNodes.Item(2).ChildNodes(0).InnerText)

                strAttachmentsTempFolderPath = objNodelist.Item(intDocCount).ChildNodes.Item(3).ChildNodes(0).InnerText

                strOriginalOutlookSubject = objNodelist.Item(intDocCount).ChildNodes.Item(4).ChildNodes(0).InnerText

                strMsgReceivedTime = objNodelist.Item(intDocCount).ChildNodes.Item(5).ChildNodes(0).InnerText

                strBookmarkedSubject = strOriginalOutlookSubject

                ' Worked example: with the setting on, subject "[TIME]Invoice" and time "10:05",
                ' the bookmark subject becomes " 10:05Invoice" and the plain subject becomes
                ' "Invoice". With the setting off or an empty time, the marker is simply removed
                ' from both.
                If objGlobalSettings.intPrefixReceivedTimeInBookmarkEntry Then

                    If strMsgReceivedTime <> "" Then

                        strBookmarkedSubject = Replace(strOriginalOutlookSubject, "[TIME]", " " & strMsgReceivedTime)

                    End If

                End If  'If objGlobalSettings.intPrefixReceivedTimeInBookmarkEntry = True Then

                ' Both subjects drop any remaining [TIME] marker, so it never reaches the file
                ' lists, folder prefixes or bookmarks.
                strOriginalOutlookSubject = Replace(strOriginalOutlookSubject, "[TIME]", "")

                strBookmarkedSubject = Replace(strBookmarkedSubject, "[TIME]", "")

                If strAttachmentsTempFolderPath <> "" Then

                    ' Dictionary.Add throws when the folder key is already present. Because Resume
                    ' Next is still in force here, a duplicate is skipped and the error is cleared
                    ' further down, but the folder is still appended to
                    ' strAllAttachmentsFoldersList.
                    colAttachmentsTempFolder.Add(strAttachmentsTempFolderPath, strOriginalOutlookSubject)

                    If strAllAttachmentsFoldersList = "" Then

                        strAllAttachmentsFoldersList = strAttachmentsTempFolderPath

                    Else

                        strAllAttachmentsFoldersList = strAllAttachmentsFoldersList & vbCrLf & strAttachmentsTempFolderPath

                    End If

                End If  'If strAttachmentsTempFolderPath <> "" Then

                'Usemerge of pdf files
                If strMergedPDFPath = "" Then

                    'Attachment prefix to be used for creating sub folders for merged attachments
                    strAttachmentPrefix = strOriginalOutlookSubject

                End If

                'Reset Error object and any conversion/manipulation/extraction process to follow after this should come here
                Err.Clear()

                ' From this point errors go to ErrorHandler again. That handler logs the error and
                ' ends the sub for the whole batch.
                On Error GoTo ErrorHandler  'Adding Error handler for this function.

                'If user requests to convert to PDF
                If intChosenPDFExportFile <> enPDFExportMode.enSkipPDF Then

                    ' The saved email file must exist unless the mode is SinglePDFPagesExport or
                    ' PDFAttachmentSinglePortfolio. In those two modes the item continues without
                    ' it, and the conversion call below is simply skipped.
                    If My.Computer.FileSystem.FileExists(strEmailFilePath) _
                        Or intChosenPDFExportFile = enPDFExportMode.enSinglePDFPagesExport _
                        Or intChosenPDFExportFile = enPDFExportMode.enPDFAttachmentSinglePortfolio Then

                        ' When either the mode or its child mode is enPDFPages, nothing is
                        ' converted. The Else branch further down only lists the raw email path,
                        ' the subject and the temp folder.
                        If intChosenPDFExportFile <> enPDFExportMode.enPDFPages _
                        And intChosenPDFExportFileChild <> enPDFExportMode.enPDFPages Then

                            ' An empty target path skips conversion and list-building, but the
                            ' temp-file cleanup after this block still runs.
                            If strPDFFile <> "" Then

                                ' blnEmbeddedDocument is set only for the email-format portfolio
                                ' mode, without merging and with attachments requested. It is
                                ' passed to the converter and later selects the embed-and-protect
                                ' path instead of the separate attachments-PDF path.
                                If intChosenPDFExportFile = enPDFExportMode.enEmailFormatPDFPortfolio Then

                                    If blnMergeItemsToPDF = False Then

                                        If blnProceedAttachmentsToPDF Then

                                            blnEmbeddedDocument = True

                                        End If

                                    End If

                                End If  'If intChosenPDFExportFile = 2 Then

                                ' The converter returns the path it actually wrote. That value
                                ' replaces strPDFFile for every later step, including the move,
                                ' the password step and the lists.
                                If My.Computer.FileSystem.FileExists(strEmailFilePath) Then

                                    'Converting msg to pdf
                                    strPDFFile = GemBoxDocumentToPdf(strEmailFilePath, strPDFFile, blnEmbeddedDocument, blnAdvancedMode, strOriginalOutlookSubject)

                                    ' If the output is not on disk yet, the code waits one second,
                                    ' once. No further existence check follows the wait.
                                    If Not My.Computer.FileSystem.FileExists(strPDFFile) Then
                                        System.Threading.Thread.Sleep(1000)
                                    End If

                                    'Converting first two pages only
                                    If objGlobalSettings.int2PagesPDF Then

                                        Only2Pages(strPDFFile, strPortfolioReArrangeFile)

                                    End If

                                End If  'If My.Computer.FileSystem.FileExists(strEmailFilePath) Then

                                ' VB's And binds tighter than Or, so this reads as (mode is none
                                ' of Portfolio, Workflow, AttachmentPortfolio, SinglePortfolio) Or
                                ' (mode is Portfolio and child is EmailFormatPDFPortfolio).
                                ' Example: Portfolio with child EmailFormatPDFPortfolio enters
                                ' here, while Portfolio with any other child goes to the Else
                                ' branch.
                                If intChosenPDFExportFile <> enPDFExportMode.enPDFPortfolio _
                                And intChosenPDFExportFile <> enPDFExportMode.enWorkflow _
                                And intChosenPDFExportFile <> enPDFExportMode.enPDFAttachmentPortfolio _
                                And intChosenPDFExportFile <> enPDFExportMode.enPDFSinglePortfolio _
                                Or intChosenPDFExportFile = enPDFExportMode.enPDFPortfolio _
                                And intChosenPDFExportFileChild = enPDFExportMode.enEmailFormatPDFPortfolio Then

                                    'Converting attachments of msg to pdf
                                    If blnProceedAttachmentsToPDF Then

                                        If strAttachmentsTempFolderPath <> "" Then

                                            If blnMergeItemsToPDF = False Then

                                                ' The two calls differ only in their arguments. The
                                                ' non-merge call passes blnLocalForward and
                                                ' strEmailFileSaveToFolder; the merge call passes
                                                ' False for forwarding, True for the flag after
                                                ' strMsgEntryID, and an empty save folder.
                                                strAttachmentsPDFFile = AttachmentsToPDF(strPDFFile, strAttachmentsTempFolderPath, intAttachmentCount, BackgroundWorker1, e, intItemCounter, "", blnLocalForward, False, strMsgEntryID, False, intAttachmentsCount, strEmailFileSaveToFolder)

                                            Else

                                                strAttachmentsPDFFile = AttachmentsToPDF(strPDFFile, strAttachmentsTempFolderPath, intAttachmentCount, BackgroundWorker1, e, intItemCounter, "", False, False, strMsgEntryID, True, intAttachmentsCount, "")

                                            End If

                                            ' The ".PASSWORD" result is turned into an empty path,
                                            ' so later steps treat this email as having no
                                            ' attachments PDF.
                                            If strAttachmentsPDFFile = ".PASSWORD" Then

                                                strAttachmentsPDFFile = ""

                                            End If

                                        End If  'If strAttachmentsTempFolderPath <> "" Then

                                        ' On the embedded path the email PDF itself is processed:
                                        ' unsupported attachments are embedded first, then the
                                        ' password step runs on the result. Only that order
                                        ' protects a file that already contains the attachments.
                                        If blnEmbeddedDocument = True Then

                                            If strPDFFile <> "" Then

                                                If blnMergeItemsToPDF = False Then

                                                    EmbedUnsupportedAttachmentsToPdf(strAttachmentsTempFolderPath, strPDFFile, strPortfolioReArrangeFile, strOriginalOutlookSubject)

                                                    strPDFFile = ProcessPasswordAction(strPDFFile, True, strPortfolioReArrangeFile)

                                                End If

                                            End If

                                        Else

                                            ' In the two single-PDF modes the separate attachments
                                            ' PDF is processed instead, and only if it really
                                            ' exists on disk.
                                            If intChosenPDFExportFile = enPDFExportMode.enSinglePDFPages Or intChosenPDFExportFile = enPDFExportMode.enSinglePDFPagesExport Then

                                                If strAttachmentsPDFFile <> "" Then

                                                    If My.Computer.FileSystem.FileExists(strAttachmentsPDFFile) Then

                                                        If blnMergeItemsToPDF = False Then

                                                            EmbedUnsupportedAttachmentsToPdf(strAttachmentsTempFolderPath, strAttachmentsPDFFile, "", strOriginalOutlookSubject)

                                                            strAttachmentsPDFFile = ProcessPasswordAction(strAttachmentsPDFFile, False, "")

                                                        End If

                                                    End If

                                                End If

                                            ElseIf intChosenPDFExportFile = enPDFExportMode.enPDFAttachmentSinglePortfolio Then

                                                Dim strPDFAttachmentPortfolioPath As String = ""

                                                ' Uses whatever strEmailFileSaveToFolder holds at
                                                ' this point: the folder made for this email's attachments, if any.
                                                strPDFAttachmentPortfolioPath = strEmailFileSaveToFolder

                                                ' strAttachmentPrefix names the copies. It equals
                                                ' this email's subject only when strMergedPDFPath is
                                                ' empty; otherwise it keeps whatever value it held
                                                ' before this call.
                                                Dim strAttachmentsToPort() As String = GetUnsupportedAttachmentsInfo(strAttachmentsTempFolderPath)

                                                If strAttachmentsToPort.Count > 0 Then

                                                    CopyAttachmentsToDestinationFolder(strPDFAttachmentPortfolioPath, strAttachmentsToPort, strAttachmentPrefix, intChosenPDFExportFile)

                                                End If

                                            End If

                                        End If

                                        ' One entry is added per email that reaches this point,
                                        ' taken from intAttachmentsCount, which starts at 0 for
                                        ' each email. The Integer is converted to text when it is
                                        ' joined.
                                        If strAttachmentsCount = "" Then

                                            strAttachmentsCount = intAttachmentsCount

                                        Else

                                            strAttachmentsCount = strAttachmentsCount & vbCrLf & intAttachmentsCount

                                        End If

                                    End If  'If blnProceedAttachmentsToPDF = True Then

                                    ' Forwarded items and embedded-document items keep their PDF
                                    ' where it was written. Otherwise, when both subfolder
                                    ' settings are on, the PDF is moved into
                                    ' strEmailFileSaveToFolder, but only if that folder exists.
                                    If blnLocalForward = False And blnEmbeddedDocument = False Then

                                        'Output to Sub-Folder
                                        If objGlobalSettings.intOutputToSubFolder <> 0 And objGlobalSettings.intOutputEmailPDFToSubFolder <> 0 Then

                                            If intChosenPDFExportFile <> enPDFExportMode.enPDFAttachmentSinglePortfolio And intChosenPDFExportFile <> enPDFExportMode.enSinglePDFPagesExport Then

                                                If strEmailFileSaveToFolder <> "" Then

                                                    If My.Computer.FileSystem.DirectoryExists(strEmailFileSaveToFolder) Then

                                                        If strPDFFile <> "" Then

                                                            Dim strNewPDFFilePath As String = ""

                                                            ' The destination keeps the PDF's own file name
                                                            ' under the save folder and is then shortened to the
                                                            ' allowed path length. An empty result skips the
                                                            ' move.
                                                            strNewPDFFilePath = fncClearEndSlash(strEmailFileSaveToFolder) & "\" & fncGetFileName(strPDFFile)

                                                            'Truncating the file path if it crosses the maximum allowed path length
                                                            strNewPDFFilePath = Trim(GetTruncatedFullFilePath(strNewPDFFilePath))

                                                            If strNewPDFFilePath <> "" Then

                                                                'PDF with attachment file will be overwritten due to earlier checks at the setup stage
                                                                If My.Computer.FileSystem.FileExists(strNewPDFFilePath) Then

                                                                    ' If a file already sits at the destination, an
                                                                    ' alternative path is chosen instead of overwriting
                                                                    ' it.
                                                                    strNewPDFFilePath = GetFileNamePathWithoutOverwriting(strNewPDFFilePath)

                                                                End If

                                                                ' The comparison ignores case, as Windows paths do,
                                                                ' so a PDF already at its destination is not moved
                                                                ' onto itself.
                                                                If LCase(strPDFFile) <> LCase(strNewPDFFilePath) Then

                                                                    My.Computer.FileSystem.MoveFile(strPDFFile, strNewPDFFilePath, True)

                                                                    strPDFFile = strNewPDFFilePath

                                                                End If

                                                            End If

                                                        End If

                                                    End If

                                                End If

                                            End If

                                        End If  'strOutputToSubFolder

                                    End If

                                Else

                                    ' In portfolio mode with a non-email-format child, the PDF is
                                    ' queued for the portfolio and every attachment found is
                                    ' embedded into it.
                                    If intChosenPDFExportFile = enPDFExportMode.enPDFPortfolio Then

                                        If strPDFFile <> "" Then

                                            ' Split of an empty string returns a zero-length
                                            ' array. So when there is no temp folder, Count is 0
                                            ' and the embed call is skipped.
                                            Dim strFilesToAppend() As String = Split("", vbCrLf)

                                            Dim intAttCount As Integer = 0

                                            If strAttachmentsTempFolderPath <> "" Then

                                                strFilesToAppend = GetAttachmentsInfo(strAttachmentsTempFolderPath, intAttCount)

                                            End If

                                            ' intAttCount is recorded as this email's count. It
                                            ' stays 0 when there is no temp folder.
                                            If strAttachmentsCount = "" Then

                                                strAttachmentsCount = intAttCount

                                            Else

                                                strAttachmentsCount = strAttachmentsCount & vbCrLf & intAttCount

                                            End If

                                            If strPDFFilesCombineToPortfolio = "" Then

                                                strPDFFilesCombineToPortfolio = strPDFFile

                                            Else

                                                strPDFFilesCombineToPortfolio = strPDFFilesCombineToPortfolio & vbCrLf & strPDFFile

                                            End If

                                            If strFilesToAppend.Count > 0 Then

                                                EmbedAttachmentToExistingPdfFile(strPDFFile, strFilesToAppend, "", "", strPortfolioReArrangeFile, False, "")

                                            End If

                                            If intChosenPDFExportFile = enPDFExportMode.enPDFPortfolio And blnMergeItemsToPDF = True Then

                                                'Portfolio PDF to be created at the end

                                            Else

                                                strPDFFile = ProcessPasswordAction(strPDFFile, False, strPortfolioReArrangeFile)

                                            End If

                                        End If ' strPDFFile <> ""

                                    ElseIf intChosenPDFExportFile = enPDFExportMode.enWorkflow Then

                                        ' In workflow mode without merging, attachments are either
                                        ' copied into a folder beside the PDF or collected for
                                        ' forwarding. The PDF is then protected and may be moved.
                                        If blnMergeItemsToPDF = False Then

                                            If strPDFFile <> "" Then

                                                Dim strFilesToEmbed() As String = Split("", vbCrLf)

                                                Dim strPDFFolderPath As String = ""

                                                strPDFFolderPath = fncGetFolderPath(strPDFFile)

                                                If strAttachmentsTempFolderPath <> "" Then

                                                    strFilesToEmbed = GetAttachmentsInfo(strAttachmentsTempFolderPath, 0)

                                                End If

                                                If blnLocalForward = False Then

                                                    If objGlobalSettings.intOutputToSubFolder <> 0 Then

                                                        Dim strEmailSubPDFFolderPath As String = ""
                                                        Dim strNewFolderName As String = ""

                                                        strNewFolderName = GetFileNameWithoutExtension(GetFolderNameFromPath(strPDFFile))

                                                        strEmailSubPDFFolderPath = fncClearEndSlash(strPDFFolderPath) & "\" & strNewFolderName

                                                        ' The truncation reserves room for the suffix: 5
                                                        ' characters for "_PDFs" and 12 for "_Attachments".
                                                        ' This keeps the final folder path within the limit
                                                        ' after the suffix is appended.
                                                        If objGlobalSettings.intOutputEmailPDFToSubFolder <> 0 Then

                                                            'Truncating the folder path if it crosses the maximum allowed path length
                                                            strEmailSubPDFFolderPath = GetTruncatedFullFolderPath(strEmailSubPDFFolderPath, Len("_PDFs"))

                                                            strPDFFolderPath = fncClearEndSlash(strEmailSubPDFFolderPath) & "_PDFs"

                                                        Else

                                                            'Truncating the folder path if it crosses the maximum allowed path length
                                                            strEmailSubPDFFolderPath = GetTruncatedFullFolderPath(strEmailSubPDFFolderPath, Len("_Attachments"))

                                                            strPDFFolderPath = fncClearEndSlash(strEmailSubPDFFolderPath) & "_Attachments"

                                                        End If

                                                        ' Storing the folder here lets the move step below
                                                        ' find it. Without the subfolder setting,
                                                        ' strEmailFileSaveToFolder stays empty from the
                                                        ' reset at the top of the loop, so the PDF is not
                                                        ' moved.
                                                        strEmailFileSaveToFolder = strPDFFolderPath

                                                    End If

                                                    ' The mode argument is -1 here, whereas the
                                                    ' single-portfolio branch passes the current export
                                                    ' mode.
                                                    CopyAttachmentsToDestinationFolder(strPDFFolderPath, strFilesToEmbed, strAttachmentPrefix, -1)

                                                Else

                                                    Dim strAttItem As String

                                                    ' When forwarding, nothing is copied. Each
                                                    ' attachment path is appended to the CR-LF forward
                                                    ' list for the caller.
                                                    For Each strAttItem In strFilesToEmbed

                                                        If strToForwardAttachmentFiles = "" Then

                                                            strToForwardAttachmentFiles = strAttItem

                                                        Else

                                                            strToForwardAttachmentFiles = strToForwardAttachmentFiles & vbCrLf & strAttItem

                                                        End If

                                                    Next strAttItem

                                                End If  '(If blnLocalForward = False Then)

                                                ' The password step runs before the move, so the
                                                ' file that gets moved is the processed output.
                                                strPDFFile = ProcessPasswordAction(strPDFFile, False, strPortfolioReArrangeFile)

                                                If blnLocalForward = False Then

                                                    'Output to Sub-Folder
                                                    If objGlobalSettings.intOutputToSubFolder <> 0 And objGlobalSettings.intOutputEmailPDFToSubFolder <> 0 Then

                                                        If strEmailFileSaveToFolder <> "" Then

                                                            If My.Computer.FileSystem.DirectoryExists(strEmailFileSaveToFolder) Then

                                                                Dim strNewPDFFilePath As String = ""

                                                                strNewPDFFilePath = fncClearEndSlash(strEmailFileSaveToFolder) & "\" & fncGetFileName(strPDFFile)

                                                                'Truncating the file path if it crosses the maximum allowed path length
                                                                strNewPDFFilePath = GetTruncatedFullFilePath(strNewPDFFilePath)

                                                                'PDF with attachment file will be overwritten due to earlier checks at the setup stage
                                                                If My.Computer.FileSystem.FileExists(strNewPDFFilePath) Then

                                                                    ' Unlike the move in the earlier branch, this one
                                                                    ' applies the overwrite-policy helper to pick the
                                                                    ' destination.
                                                                    strNewPDFFilePath = GetFileNamePathAfterOverwritePolicy(strNewPDFFilePath)

                                                                End If

                                                                If strNewPDFFilePath <> "" AndAlso LCase(OriginDestinationFile) <> LCase(strNewPDFFilePath) Then

                                                                    My.Computer.FileSystem.MoveFile(strPDFFile, strNewPDFFilePath, True)

                                                                    strPDFFile = strNewPDFFilePath

                                                                End If

                                                            End If

                                                        End If

                                                    End If  'strOutputToSubFolder

                                                End If  '(If blnLocalForward = False Then)

                                            End If  'If strPDFFile <> "" Then

                                        End If

                                    Else

                                        ' In single-portfolio mode the password step is the only
                                        ' per-email action, and it runs only when not merging.
                                        If intChosenPDFExportFile = enPDFExportMode.enPDFSinglePortfolio Then

                                            If blnMergeItemsToPDF = False Then

                                                strPDFFile = ProcessPasswordAction(strPDFFile, False, strPortfolioReArrangeFile)

                                            End If

                                        Else


                                            ' The embed runs unless the item is being appended to
                                            ' an existing PDF in AttachmentPortfolio mode, and
                                            ' even then only when not merging.
                                            If blnAppendToExistingPDF = False Or intChosenPDFExportFile <> enPDFExportMode.enPDFAttachmentPortfolio Then

                                                If blnMergeItemsToPDF = False Then

                                                    EmbedUnsupportedAttachmentsToPdf(strAttachmentsTempFolderPath, strPDFFile, strPortfolioReArrangeFile, strOriginalOutlookSubject)

                                                End If

                                            End If  'If blnAppendToExistingPDF = False Or intChosenPDFExportFile <> 8 Then

                                        End If

                                    End If

                                End If

                                ' Every email with a target PDF path adds its subject here, in
                                ' processing order, whichever branch ran above.
                                If strSourceFilesCombineToPortfolio = "" Then

                                    strSourceFilesCombineToPortfolio = strOriginalOutlookSubject

                                Else

                                    strSourceFilesCombineToPortfolio = strSourceFilesCombineToPortfolio & vbCrLf & strOriginalOutlookSubject

                                End If

                                ' When forwarding without merging, the attachments PDF is listed
                                ' before the email PDF. The email-format portfolio mode is the
                                ' exception, because there the attachments were embedded into the
                                ' email PDF.
                                If blnLocalForward = True And blnMergeItemsToPDF = False Then

                                    If intChosenPDFExportFile <> enPDFExportMode.enEmailFormatPDFPortfolio Then

                                        If strToAttachedFiles = "" Then

                                            strToAttachedFiles = strAttachmentsPDFFile

                                        Else

                                            strToAttachedFiles = strToAttachedFiles & vbCrLf & strAttachmentsPDFFile

                                        End If

                                    End If

                                    If strToAttachedFiles = "" Then

                                        strToAttachedFiles = strPDFFile

                                    Else

                                        strToAttachedFiles = strToAttachedFiles & vbCrLf & strPDFFile

                                    End If

                                Else

                                    If blnMergeItemsToPDF = True Then

                                        ' With merging and an email-format child, an email that
                                        ' has an attachments PDF is combined into its own PDF
                                        ' first. Only that single combined path is then listed.
                                        If intChosenPDFExportFileChild = enPDFExportMode.enEmailFormatPDFPortfolio Then

                                            ' One continuous PDF per email: its attachments' pages follow its own.
                                            If strAttachmentsPDFFile <> "" Then CombinePdfs(True, Split(strPDFFile & vbCrLf & Replace(strAttachmentsPDFFile, ".PASSWORD", ""), vbCrLf), Split("Email: " & strBookmarkedSubject & vbCrLf & strMsgEntryID, vbCrLf), strPDFFile, False)

                                            If strPDFFiles = "" Then

                                                strPDFFiles = strPDFFile

                                            Else

                                                strPDFFiles = strPDFFiles & vbCrLf & strPDFFile

                                            End If

                                        Else

                                            ' Otherwise each email adds two lines, the email PDF
                                            ' and then its attachments PDF. The second line may be
                                            ' empty.
                                            If strPDFFiles = "" Then

                                                strPDFFiles = strPDFFile & vbCrLf & strAttachmentsPDFFile

                                            Else

                                                strPDFFiles = strPDFFiles & vbCrLf & strPDFFile & vbCrLf & strAttachmentsPDFFile

                                            End If

                                        End If


                                        ' Each merged email adds two lines here: the bookmark
                                        ' subject, then the entry ID.
                                        If strSourceFiles = "" Then

                                            strSourceFiles = strBookmarkedSubject & vbCrLf & strMsgEntryID

                                        Else

                                            strSourceFiles = strSourceFiles & vbCrLf & strBookmarkedSubject & vbCrLf & strMsgEntryID

                                        End If

                                    Else

                                        ' Without merging or forwarding, paths and subjects are
                                        ' listed only when appending to an existing PDF, one line
                                        ' each per email.
                                        If blnAppendToExistingPDF = True Then

                                            If strPDFFiles = "" Then

                                                strPDFFiles = strPDFFile

                                            Else

                                                strPDFFiles = strPDFFiles & vbCrLf & strPDFFile

                                            End If

                                            If strSourceFiles = "" Then

                                                strSourceFiles = strOriginalOutlookSubject

                                            Else

                                                strSourceFiles = strSourceFiles & vbCrLf & strOriginalOutlookSubject

                                            End If

                                        End If

                                    End If

                                End If

                            End If  'If strPDFFile <> "" Then

                            'Deleting temp data
                            subDeleteTempFilesFolder(strEmailFilePath)

                            ' In workflow mode with blnForward set, the attachments temp folder is
                            ' left on disk. The forward list built above was taken from that
                            ' folder's listing.
                            If (intChosenPDFExportFile = enPDFExportMode.enWorkflow) And blnForward = True Then


                            Else

                                ' The temp folder is removed only when no merged PDF path is
                                ' given. When merging, the folders remain and are still listed in
                                ' strAllAttachmentsFoldersList.
                                If strMergedPDFPath = "" Then

                                    'Deleting all attachments and temp folder if not 'Save Attachments' option request
                                    On Error Resume Next

                                    ' The deletion runs under Resume Next, so a failed delete is
                                    ' ignored and its error is then cleared.
                                    If My.Computer.FileSystem.DirectoryExists(strAttachmentsTempFolderPath) Then

                                        My.Computer.FileSystem.DeleteDirectory(strAttachmentsTempFolderPath, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)

                                    End If

                                    Err.Clear()

                                End If

                            End If

                        Else

                            ' In the enPDFPages mode no PDF is made. The saved email file itself
                            ' is listed in strPDFFiles, together with its subject.
                            If strPDFFiles = "" Then

                                strPDFFiles = strEmailFilePath

                            Else

                                strPDFFiles = strPDFFiles & vbCrLf & strEmailFilePath

                            End If

                            If strSourceFiles = "" Then

                                strSourceFiles = strOriginalOutlookSubject

                            Else

                                strSourceFiles = strSourceFiles & vbCrLf & strOriginalOutlookSubject

                            End If

                            If strSourceFilesCombineToPortfolio = "" Then

                                strSourceFilesCombineToPortfolio = strOriginalOutlookSubject

                            Else

                                strSourceFilesCombineToPortfolio = strSourceFilesCombineToPortfolio & vbCrLf & strOriginalOutlookSubject

                            End If

                            If strAttachmentsTempFolderPath <> "" Then

                                If strAttachmentsCount = "" Then

                                    ' In this branch strAttachmentsCount receives the temp folder
                                    ' path rather than a number.
                                    strAttachmentsCount = strAttachmentsTempFolderPath

                                Else

                                    strAttachmentsCount = strAttachmentsCount & vbCrLf & strAttachmentsTempFolderPath

                                End If

                            End If

                        End If

                    End If

                Else    'If intChosenPDFExportFile <> 7 Then

                    ' In the skip-PDF mode only the attachment file paths are listed in
                    ' strPDFFiles. An empty folder joins to "" and adds nothing.
                    If strAttachmentsTempFolderPath <> "" Then

                        If My.Computer.FileSystem.DirectoryExists(strAttachmentsTempFolderPath) Then

                            Dim strAttsItemsToExport() As String
                            Dim strAttachmentFiles As String

                            strAttsItemsToExport = GetAttachmentsInfo(strAttachmentsTempFolderPath, 0)
                            strAttachmentFiles = Join(strAttsItemsToExport, vbCrLf)

                            If strAttachmentFiles <> "" Then

                                If strPDFFiles = "" Then

                                    strPDFFiles = strAttachmentFiles

                                Else

                                    strPDFFiles = strPDFFiles & vbCrLf & strAttachmentFiles

                                End If

                            End If

                        End If

                    End If

                End If  'If Not(intChosenPDFExportFile = 7) Then

            End If  'If BackgroundWorker1.CancellationPending = True Then

        Next intDocCount

        ' Exit Sub keeps the normal end of the loop from falling into the error handler.
        Exit Sub

' The handler receives the error description, number and location name. Execution then reaches End
' Sub, so the rest of the batch is abandoned.
ErrorHandler:
        'User defined global error handler function called here from mErrorHandling module
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DocumentProcess.ProcessXmlPageConversion")

    End Sub

#End Region

End Module
