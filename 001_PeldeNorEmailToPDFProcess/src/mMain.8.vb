' Converts email attachment work to PDF and then cleans up after it. Attachments come either as
' one temp file or as a temp folder. Conversion reports its result to the mail-side process
' through an index text file. The folder routine works through an ordered file list and then
' merges the results, copies a single one, or embeds later files into the first PDF, depending on
' the export mode. Small predicates report whether watermark, signature or password settings are
' active, and the cleanup routines remove temp files and shut down the Outlook and Office
' automation objects. The routines share module state: SourceFile, WorkMode and
' intChosenPDFExportFile, and strAttachmentsTempFolderPath, which folder conversion sets and
' single-PDF cleanup reads.
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.Xml
Imports GemBox.Spreadsheet
Imports GemBox.Document

Imports PeldeNor.EmailToPDFHelper.vbapp
Imports PeldeNor.EmailToPDFHelper.mRedemption
Imports PeldeNor.EmailToPDFHelper.mWordAutomation
Imports PeldeNor.EmailToPDFHelper.mPowerPointAutomation
Imports PeldeNor.EmailToPDFHelper.mExcelAutomation
Imports PeldeNor.EmailToPDFProcess.mPDFMerger
Imports PeldeNor.EmailToPDFHelper.mFileConvert
Imports PeldeNor.EmailToPDFHelper.cSingleList
Imports PeldeNor.EmailToPDFHelper.mErrorHandling
Imports PeldeNor.EmailToPDFHelper.mFileHandling
Imports PeldeNor.EmailToPDFHelper.mGlobal
Imports PeldeNor.EmailToPDFHelper.mGlobal.enConvertFormat
Imports PeldeNor.EmailToPDFHelper.mGlobal.enPDFExportMode
Imports PeldeNor.EmailToPDFHelper.mInterProcess
Imports PeldeNor.EmailToPDFHelper.mSecurityWatermark
Imports GemBox.Email
Imports PeldeNor.EmailToPDFHelper.mFileDateRename
Imports GemBox.Pdf
Imports System.Reflection
Imports PeldeNor.EmailToPDFHelper.mOutlookCode
Imports Redemption
Imports System.Threading.Thread
Imports PeldeNor.EmailToPDFHelper.mImportExportSettings
Imports PeldeNor.EmailToPDFHelper.mApplicationPath

Partial Module mMain

    'Global variables
    
    Public Sub DeleteTempFilesFolders(bMode As eBatchMode, strXMLPath As String)
        ' Cleanup is chosen by the module-level WorkMode, so it must still hold the mode used
        ' during conversion when this runs.
        On Error GoTo subError


        Select Case WorkMode

            Case eBatchMode.eSinglePDF

                ' In single-PDF mode the helper removes what belongs to SourceFile, and then the
                ' shared attachments temp folder is removed as well.
                Call subDeleteTempFilesFolder(SourceFile)

                ' From here on, errors are ignored for the rest of this call. Err.Clear below only
                ' resets the error state; it does not restore the jump to subError.
                On Error Resume Next

                'Delete this temp attachments folder so it doesnt get converted again
                If My.Computer.FileSystem.DirectoryExists(strAttachmentsTempFolderPath) = True Then
                    ' DeletePermanently bypasses the recycle bin, and OnlyErrorDialogs means the
                    ' shell can still show a dialog if deletion fails.
                    My.Computer.FileSystem.DeleteDirectory(strAttachmentsTempFolderPath, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)                
                End If
                Err.Clear()

            ' In separate-attachment mode SourceFile may be a temp file or a temp folder, matching
            ' the two branches of ProcessAttachmentToPdfConversion.
            Case eBatchMode.eConvertAttachmentToPdf

                'When convert attachment to seperate pdf is turned on
                If My.Computer.FileSystem.FileExists(SourceFile) = True Then

                    Dim tempDirectory As String = ""

                    ' The folder holding the file is deleted together with the file, so anything
                    ' else in that folder is removed too.
                    tempDirectory = fncGetFolderPath(SourceFile)

                    'Delete this temp file and folder
                    On Error Resume Next
                    My.Computer.FileSystem.DeleteFile(SourceFile)
                    If My.Computer.FileSystem.DirectoryExists(tempDirectory) = True Then
                        My.Computer.FileSystem.DeleteDirectory(tempDirectory, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                    End If
                    Err.Clear()

                ElseIf My.Computer.FileSystem.DirectoryExists(SourceFile) = True Then

                    'Delete this temp directory
                    On Error Resume Next
                    My.Computer.FileSystem.DeleteDirectory(SourceFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                    Err.Clear()

                End If

            ' In the batch modes the items to clean come from the XML index at strXMLPath rather
            ' than from SourceFile.
            Case Else

                Dim objXMLDoc As XmlDocument = Nothing
                Dim xmlnodeList As XmlNodeList = Nothing
                Dim lngCount As Integer = 0
                Dim n As Integer = 0
                Dim tempSourceFile As String = ""
                Dim tempAttachmentsTempFolderPath As String = ""

                objXMLDoc = New XmlDocument

                On Error Resume Next
                ' A missing or malformed index leaves the document empty, so the node list has no
                ' items and only the index file itself may be deleted below.
                objXMLDoc.Load(strXMLPath)

                On Error Resume Next
                xmlnodeList = objXMLDoc.GetElementsByTagName("ConvertFile")

                Err.Clear()

                On Error Resume Next
                If Not xmlnodeList Is Nothing Then

                    lngCount = xmlnodeList.Count

                    If xmlnodeList.Count > 0 Then

                        For n = 0 To lngCount - 1

                            tempSourceFile = ""
                            tempAttachmentsTempFolderPath = ""

                            On Error Resume Next
                            ' Each ConvertFile element is read by position: its second child's
                            ' first child holds the source path and its fourth child's first child
                            ' holds the attachments temp folder. A missing node is swallowed and
                            ' leaves that value empty.
                            tempSourceFile = xmlnodeList.Item(n).ChildNodes.Item(1).ChildNodes.Item(0).InnerText
                            tempAttachmentsTempFolderPath = xmlnodeList.Item(n).ChildNodes.Item(3).ChildNodes.Item(0).InnerText

                            Err.Clear()

                            ' This runs even when the path could not be read, in which case the
                            ' helper receives an empty string.
                            Call subDeleteTempFilesFolder(tempSourceFile)

                            On Error Resume Next
                            If My.Computer.FileSystem.DirectoryExists(tempAttachmentsTempFolderPath) = True Then
                                My.Computer.FileSystem.DeleteDirectory(tempAttachmentsTempFolderPath, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                            End If
                            Err.Clear()

                        Next

                    End If

                End If

                objXMLDoc = Nothing
                xmlnodeList = Nothing

                ' The index is removed last, after every entry it lists has been processed.
                If My.Computer.FileSystem.FileExists(strXMLPath) = True Then
                    On Error Resume Next
                    My.Computer.FileSystem.DeleteFile(strXMLPath)
                    Err.Clear()
                End If

        End Select

        Exit Sub
subError:
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DocumentProcess.DeleteTempFilesFolders")
    End Sub

    Public Sub subEnd()
        ' Errors are ignored throughout, so each later shutdown still runs when an earlier one
        ' fails. Outlook objects are released first, then the alert form, the RDO session, and the
        ' Word, PowerPoint and Excel instances.
        On Error Resume Next
        subKillOutlookObjects()
        
        frmOutlookAlert.Close()
        frmOutlookAlert = Nothing
        
        subShutdownRdoSession(True)
        ShutdownWord()
        ShutdownPowerPoint()
        ShutdownExcel()

        Err.Clear()

        Exit Sub
subError:
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DocumentProcess.Terminate")

    End Sub

    ''' <summary>
    ''' Finalises a produced PDF: it stamps page numbers and footer captions through
    ''' AddPageNumberAndFooterCaption, then renames the file through RenameOutputTmpToPdf. It
    ''' returns the renamed path, or the stripped path when the rename yields no file. It returns
    ''' Nothing when the stripped path does not exist or an error occurs.
    ''' </summary>
    Public Function ProcessPasswordAction(strOutputPDFFile As String, Optional blnDeleteTempFile As Boolean = True, Optional ByRef SuccessPassword As String = "") As String
        On Error GoTo subError

        Dim strNewOutputPDFFile As String = ""

        ' Every ".PASSWORD" marker is removed from the path, so "C:\t\a.PASSWORD.pdf" is checked
        ' as "C:\t\a.pdf".
        strOutputPDFFile = Replace(strOutputPDFFile, ".PASSWORD", "")
        If My.Computer.FileSystem.FileExists(strOutputPDFFile) = False Then
            Exit Function
        End If

        Call AddPageNumberAndFooterCaption(strOutputPDFFile, False, SuccessPassword)
            
        strNewOutputPDFFile = RenameOutputTmpToPdf(strOutputPDFFile)

        If My.Computer.FileSystem.FileExists(strNewOutputPDFFile) = False Then
            strNewOutputPDFFile = strOutputPDFFile
        End If
            
        ProcessPasswordAction = strNewOutputPDFFile

        Exit Function
subError:
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "FileToPDFMain.ProcessPasswordAction")
    End Function

    ''' <summary>
    ''' Returns True only when the chosen watermark type has content. Any other type, or empty
    ''' content, falls through and returns the default False.
    ''' </summary>
    Public Function IsWatermarkApplied() As Boolean
        On Error GoTo subError

        If PDFWatermark.WatermarkType = enWatermarkType.Image Then

            'Watermark image path is not empty
            If PDFWatermark.WatermarkImagePath <> "" Then
                IsWatermarkApplied = True
                Exit Function
            End If

        ElseIf PDFWatermark.WatermarkType = enWatermarkType.Text Then
            If IsNothing(PDFWatermark.watermarkText) = False Then

                'User entered some text
                Dim strWatermarkText As String = Trim(String.Join(vbNewLine, PDFWatermark.watermarkText))
                If strWatermarkText <> "" Then
                    IsWatermarkApplied = True
                    Exit Function
                End If
            End If
        End If

        Exit Function
subError:
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "FileToPDFMain.IsWatermarkApplied")
    End Function

    Public Function IsSignatureApplied() As Boolean
        On Error GoTo subError

        Dim blnIsSignatureApplied As Boolean = False

        ' Signing counts as active only when the setting is nonzero and both the signature path
        ' and its password are non-blank after trimming.
        If objGlobalSettings.intAddSignature <> 0 Then

            If Trim(objGlobalSettings.strSignaturePath) <> "" And Trim(objGlobalSettings.strSignaturePassword) <> "" Then
                blnIsSignatureApplied = True
            End If

        End If

        Return (blnIsSignatureApplied)

subError:
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "FileToPDFMain.IsSignatureApplied")
    End Function

    Public Function IsPasswordApplied() As Boolean
        On Error GoTo subError

        ' Either password kind is enough, each only when its flag is on and its text is non-empty.
        ' Unlike the signature check, the text is not trimmed, so a password made of spaces still
        ' counts. With both flags off the default False is returned.
        If PDFSecurity.blnOpenPassword = True Then
            'if user doesn't specify password, that means user doesn't want to apply that password
            If PDFSecurity.strOpenPassword <> "" Then
                IsPasswordApplied = True
                Exit Function
            End If
        End If

        If PDFSecurity.blnPermissionsPassword = True Then

            'if user doesn't specify password, that means user doesn't want to apply that password
            If PDFSecurity.strPermissionsPassword <> "" Then
                IsPasswordApplied = True
                Exit Function
            Else

            End If
        End If


        Exit Function
subError:
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "FileToPDFMain.IsPasswordApplied")
    End Function

    ''' <summary>
    ''' Converts the separate-attachment job named by SourceFile and notifies the mail-side process.
    ''' It writes a pipe-delimited index file and sends its path in an ATTACH_FILES_TO_ORIGINAL_MAIL
    ''' message. The temp source is deleted afterwards in both branches.
    ''' </summary>
    Public Sub ProcessAttachmentToPdfConversion(ByRef BackgroundWorker1 As System.ComponentModel.BackgroundWorker,
                                                    ByRef e As System.ComponentModel.DoWorkEventArgs)
        On Error GoTo subError

        Dim tempOutputFile As String = ""
        Dim tempFileInfo As System.IO.FileInfo = Nothing
        Dim tempDirectory As String = ""
        Dim blnFileExists As Boolean = True

        Dim tempString As String = ""

        If My.Computer.FileSystem.FileExists(SourceFile) = True Then 'when converting a single item

            tempFileInfo = My.Computer.FileSystem.GetFileInfo(SourceFile)
            ' An empty destination is passed, leaving the output location to ConvertToPdf.
            tempOutputFile = ConvertToPdf(tempFileInfo, "")

            If My.Computer.FileSystem.FileExists(tempOutputFile) = True Then
                ' The index holds the output path, EmailEntryID and EmailStoreID, each followed by
                ' a pipe, for example "C:\Temp\x.pdf|ID1|ID2|".
                strXMLIndexContent = tempOutputFile & "|" & _
                                EmailEntryID & "|" & _
                                EmailStoreID & "|"

                ' A random seven-character name in the temp folder gives each notification its own
                ' index file.
                strXMLIndexFile = fncClearEndSlash(GetWindowsTempEpoFolder) & "\" & GenerateRandomString(7) & ".txt"
                On Error Resume Next
                ' A failed write is ignored and the message below is still sent, pointing at that
                ' path.
                My.Computer.FileSystem.WriteAllText(strXMLIndexFile, strXMLIndexContent, False)
                Err.Clear()

                tempString = "ATTACH_FILES_TO_ORIGINAL_MAIL|" & strXMLIndexFile & "|"
                subSendMessage(tempString)

            End If

            tempFileInfo = Nothing

            tempDirectory = fncGetFolderPath(SourceFile)

            On Error Resume Next
            ' The source and its folder are deleted only after the notification has been sent, so
            ' ConvertToPdf has finished reading them.
            My.Computer.FileSystem.DeleteFile(SourceFile)
            If My.Computer.FileSystem.DirectoryExists(tempDirectory) = True Then
                My.Computer.FileSystem.DeleteDirectory(tempDirectory, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
            End If

            Err.Clear()

        ElseIf My.Computer.FileSystem.DirectoryExists(SourceFile) = True Then 'when converting physical full folder
            ' The path is stored in the shared variable so that DeleteTempFilesFolders can find
            ' this folder in single-PDF work mode.
            strAttachmentsTempFolderPath = SourceFile

            Dim tempPDFOutputFolderPath As String
            Dim tempPDFOutputFile As String = ""

            'Initialise new temp folder to collect valid pdf files inside this special temp folder
            tempPDFOutputFolderPath = fncClearEndSlash(GetWindowsTempEpoFolder) & "\" & GenerateRandomString(7) & "\"
            If My.Computer.FileSystem.DirectoryExists(tempPDFOutputFolderPath) = False Then
                My.Computer.FileSystem.CreateDirectory(tempPDFOutputFolderPath)
            End If

            ' The email counter is fixed at 1 because only one email's attachments are handled
            ' here; the counter only appears in progress text.
            tempPDFOutputFile = ConvertFolderToPdf(strAttachmentsTempFolderPath, tempPDFOutputFolderPath, AttachmentFileName, BackgroundWorker1, e, 1)
            
            ' In mode 0 ConvertFolderToPdf can return a newline-separated list rather than one
            ' path, so the whole output folder is reported instead. In other modes the returned
            ' file must exist, or no message is sent.
            If intChosenPDFExportFile = 0 Then
                strXMLIndexContent = tempPDFOutputFolderPath & "|" & _
                                EmailEntryID & "|" & _
                                EmailStoreID & "|"
            Else
                If My.Computer.FileSystem.FileExists(tempPDFOutputFile) = True Then
                    strXMLIndexContent = tempPDFOutputFile & "|" & _
                                    EmailEntryID & "|" & _
                                    EmailStoreID & "|"
                Else
                    blnFileExists = False
                End If
            End If

            If blnFileExists = True Then

                strXMLIndexFile = fncClearEndSlash(GetWindowsTempEpoFolder) & "\" & GenerateRandomString(7) & ".txt"
                On Error Resume Next
                My.Computer.FileSystem.WriteAllText(strXMLIndexFile, strXMLIndexContent, False)
                tempString = "ATTACH_FILES_TO_ORIGINAL_MAIL|" & strXMLIndexFile & "|"
                subSendMessage(tempString)

            End If


            'Delete this temp attachments folder so it doesnt get converted again
            On Error Resume Next
            ' The attachments folder is deleted whether or not conversion produced anything.
            My.Computer.FileSystem.DeleteDirectory(strAttachmentsTempFolderPath, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)            
            Err.Clear()

        End If

        Exit Sub
subError:
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DocumentProcess.ProcessAttachmentToPdfConversion")

    End Sub

    ''' <summary>
    ''' Converts the files listed in the folder's ReorderList.txt and combines the results according
    ''' to intChosenPDFExportFile. It may merge them through PerformPDFMerger, copy a lone result,
    ''' or embed later files into the first one's PDF. It returns the final path after
    ''' ProcessPasswordAction, the raw output list in mode 0, or Nothing after an error.
    ''' </summary>
    Public Function ConvertFolderToPdf(strAttachmentFolderPath As String,
                                           strDestinationFolderPath As String,
                                           AttachmentFileName As String,
                                           ByRef BackgroundWorker1 As System.ComponentModel.BackgroundWorker,
                                           ByRef e As System.ComponentModel.DoWorkEventArgs,
                                           ByVal intEmailCounter As Integer)
        On Error GoTo subError

        Dim FileToPdfMainTemp_oDirInfo As System.IO.DirectoryInfo
        Dim FileToPdfMainTemp_oFile As System.IO.FileInfo
        Dim strTempOutputFromIterateFile As String = ""
        Dim strAppendOutputFile As String = ""
        Dim strAttachmentFileNameList As String = ""
        Dim strFinalOutputFile As String = ""
        Dim strBodyEmailOutputFile As String = ""
        Dim blnDeleteTempFile As Boolean = False
        Dim blnIsZipFile As Boolean

        Dim lngSubCount As Integer = 0
        Dim strOverallListOutputFile As String = ""
        Dim strAllPDFAttachments As String = ""

        Dim strProgressText As String
        Dim lngMainCount As Integer = 0
        Dim lngProgressCount As Integer = 0

        Dim strIndexFileName As String
        Dim strAttachmentFileSequenceList As String = ""
        Dim oSingleList As New cSingleList

        If My.Computer.FileSystem.DirectoryExists(strAttachmentFolderPath) = True Then

            'Get the attachments sequenece list first
            strIndexFileName = fncClearEndSlash(strAttachmentFolderPath) & "\ReorderList.txt"

            If My.Computer.FileSystem.FileExists(strIndexFileName) = True Then
                strAttachmentFileSequenceList = My.Computer.FileSystem.ReadAllText(strIndexFileName)
                oSingleList.FromString(strAttachmentFileSequenceList, vbNewLine)
            End If

            'For .zip files, don't show message header on top of every attachments (because always is 1)
            If strSourceExtension = "zip" Then
                blnIsZipFile = True
            End If

            FileToPdfMainTemp_oDirInfo = My.Computer.FileSystem.GetDirectoryInfo(strAttachmentFolderPath)

            'Iterate this folder and convert every files to pdf and create the pdf file on the destination folder
            If FileToPdfMainTemp_oDirInfo Is Nothing = False Then

                lngSubCount = 0

                'if processing with sequence(s)
                If oSingleList.dicList.Count > 0 Then

                    'get count
                    lngProgressCount = oSingleList.dicList.Count

                    For Each singleFilePath As String In oSingleList.dicList.Values

                        FileToPdfMainTemp_oFile = My.Computer.FileSystem.GetFileInfo(singleFilePath)

                        If FileToPdfMainTemp_oFile Is Nothing = False Then

                            ' The count follows list position rather than conversion success, so
                            ' the caption and body rules below depend on each item's place in the
                            ' list.
                            lngMainCount = lngMainCount + 1

                            'If user clicked to cancel the process
                            If BackgroundWorker1.CancellationPending = True Then
                                e.Cancel = True
                                Exit For
                            End If

                            strProgressText = "Processing attachments of Email " & intEmailCounter & " : " & lngMainCount & " of " & lngProgressCount
                            BackgroundWorker1.ReportProgress(lngMainCount, New ControlWithText(strProgressText, lngProgressCount, True, ""))

                            ' In in-memory mode only the first item is converted; every later item
                            ' is kept as its original file path, unconverted, to be embedded
                            ' below.
                            If lngMainCount > 1 And intChosenPDFExportFile = enPDFExportMode.InMemory Then 'Export as collection first
                                If strAllPDFAttachments = "" Then
                                    strAllPDFAttachments = FileToPdfMainTemp_oFile.FullName
                                Else
                                    strAllPDFAttachments = strAllPDFAttachments & vbNewLine & FileToPdfMainTemp_oFile.FullName
                                End If

                            Else

                                ' An empty return means the file produced no output, so it is left
                                ' out of the merge list and of lngSubCount.
                                strTempOutputFromIterateFile = ConvertToPdf(FileToPdfMainTemp_oFile, strDestinationFolderPath)

                                If strTempOutputFromIterateFile <> "" Then

                                    'Keep temp output file
                                    If strAppendOutputFile = "" Then
                                        strAppendOutputFile = strTempOutputFromIterateFile
                                    Else
                                        strAppendOutputFile = strAppendOutputFile & vbNewLine & strTempOutputFromIterateFile
                                    End If

                                    ' lngSubCount counts successful conversions and later decides
                                    ' between copying and merging.
                                    lngSubCount = lngSubCount + 1

                                    'Keep Attachments File Name
                                    If blnIsZipFile = False Then
                                        ' The first list position gets no caption. For example,
                                        ' the list body.msg, a.docx, b.xlsx gives "Attachment:
                                        ' a.docx" and "Attachment: b.xlsx".
                                        If lngMainCount > 1 Then 'Append Attachment Message Header
                                            If strAttachmentFileNameList = "" Then
                                                strAttachmentFileNameList = "Attachment: " & FileToPdfMainTemp_oFile.Name
                                            Else
                                                strAttachmentFileNameList = strAttachmentFileNameList & vbNewLine & "Attachment: " & FileToPdfMainTemp_oFile.Name
                                            End If

                                        End If
                                    Else 'Always append, since is 1 for zip file
                                        If strAttachmentFileNameList = "" Then
                                            strAttachmentFileNameList = FileToPdfMainTemp_oFile.Name
                                        Else
                                            strAttachmentFileNameList = strAttachmentFileNameList & vbNewLine & FileToPdfMainTemp_oFile.Name
                                        End If

                                    End If

                                End If

                            End If

                            'Keep Body Email File Name
                            If intChosenPDFExportFile = enPDFExportMode.InMemory Then 'Export as collection first
                                If lngMainCount = 1 Then
                                    ' This stays empty if the first conversion failed or the loop
                                    ' was cancelled before it.
                                    strBodyEmailOutputFile = strTempOutputFromIterateFile
                                End If
                            End If

                        End If

                    Next

                    If intChosenPDFExportFile = enPDFExportMode.InMemory Then 'Export as collection first

                        'Generate final output file
                        Dim aryTmpStringList() As String
                        ' When no later items were collected, Split of the empty string yields one
                        ' empty element.
                        aryTmpStringList = Split(strAllPDFAttachments, vbNewLine)

                        EmbedAttachmentToExistingPdfFile(strBodyEmailOutputFile, aryTmpStringList, "", "", "", False, "")

                    End If

                End If
            End If

            FileToPdfMainTemp_oDirInfo = Nothing

        End If

        'Generate final output file
        If intChosenPDFExportFile = enPDFExportMode.SinglePDF Then 'Export as single file

            ' Both file modes target destination\AttachmentFileName.pdf, for example
            ' C:\Temp\abc\Report.pdf. Single-PDF mode first deletes any file already there.
            strFinalOutputFile = fncClearEndSlash(strDestinationFolderPath) + "\" & AttachmentFileName & ".pdf"
            SafeFileDelete(strFinalOutputFile)
            blnDeleteTempFile = False
            strOverallListOutputFile = strFinalOutputFile

        ElseIf intChosenPDFExportFile = enPDFExportMode.SeperateFilePerEmail Then 'Export as seperate file per email

            strFinalOutputFile = fncClearEndSlash(strDestinationFolderPath) + "\" & AttachmentFileName & ".pdf"
            blnDeleteTempFile = False

            If blnIsZipFile = False Then
                Dim strTempEmailName As String = "Email: " & AttachmentFileName

                ' intEmailAtEnd places the "Email:" caption after or before the attachment
                ' captions, and the same value is passed to the merger.
                If objGlobalSettings.intEmailAtEnd <> 0 Then
                    strAttachmentFileNameList = strAttachmentFileNameList & vbNewLine & strTempEmailName
                Else
                    strAttachmentFileNameList = strTempEmailName & vbNewLine & strAttachmentFileNameList
                End If

            End If

            strOverallListOutputFile = strFinalOutputFile

        ElseIf intChosenPDFExportFile = enPDFExportMode.InMemory Then
            ' The in-memory result is the first item's PDF carrying the embedded files.
            strOverallListOutputFile = strBodyEmailOutputFile
        End If

        'Perform merge (if this perform merge is 1 file, still let the option of background text messages to be added
        If intChosenPDFExportFile <> 0 And (intChosenPDFExportFile <> enPDFExportMode.InMemory) Then
            ' With at most one successful conversion, single-PDF mode copies that file to the
            ' final name instead of merging. Clearing strAppendOutputFile then skips the merger.
            If lngSubCount <= 1 Then
                If intChosenPDFExportFile = enPDFExportMode.SinglePDF Then

                    strAppendOutputFile = Replace(strAppendOutputFile, ".PASSWORD", "")
                    strFinalOutputFile = GetTruncatedFullFilePath(strFinalOutputFile)

                    SafeFileCopy(strAppendOutputFile, strFinalOutputFile)
                    strAppendOutputFile = ""
                    strOverallListOutputFile = strFinalOutputFile
                End If
            End If

            'if need to perform merging (which is for multiple attachments into single pdf file)
            If strAppendOutputFile <> "" Then
                Dim PerformPdfMergerParameters As String = ""

                ' The fields are pipe-separated: encoded output list, encoded captions, encoded
                ' final path, intEmailAtEnd, 0, the delete flag, 0, and trailing empty fields. The
                ' flag is 0 here because CInt(False) is 0; True would give -1, which Math.Abs
                ' turns into 1.
                PerformPdfMergerParameters = EncodeFriendlyCommandParameter(strAppendOutputFile) & "|" & EncodeFriendlyCommandParameter(strAttachmentFileNameList) & "|" & EncodeFriendlyCommandParameter(strFinalOutputFile) & "|" & objGlobalSettings.intEmailAtEnd & "|0" & "|" & Math.Abs(CInt(blnDeleteTempFile)) & "|0||"
                strOverallListOutputFile = PerformPDFMerger(PerformPdfMergerParameters, "")

            End If

        Else
            ' In mode 0 this is the newline-separated list of converted files; in in-memory mode
            ' it holds only the first item's output.
            strOverallListOutputFile = strAppendOutputFile
        End If

        ' Password finishing runs only when the result names an existing file. Its returned path,
        ' possibly renamed, becomes the function result.
        If My.Computer.FileSystem.FileExists(strOverallListOutputFile) = True Then

            strOverallListOutputFile = ProcessPasswordAction(strOverallListOutputFile, False)
        End If

        ConvertFolderToPdf = strOverallListOutputFile

        Exit Function
subError:
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DocumentProcess.ConvertFolderToPdf")
    End Function


End Module
