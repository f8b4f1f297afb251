' Converts an e-mail's attachments, held in the shared temp folder strAttachmentsTempFolderPath,
' to PDF for the attachments-only export modes. AttachmentsToPDF checks the settings, picks and
' creates the output folder, and calls ConvertAttachmentsToPDF. That function converts each file
' with toPDF and either returns the PDFs as a CRLF list or merges them with CombinePdfs. The two
' attachments-only Subs read module state such as OriginDestinationFile, intChosenPDFExportFile
' and blnForward, embed or copy unsupported attachments, apply the password and rename steps, and
' delete the temp folder. They end with a DOC_GENERATED message, or, for a forward, with an index
' file whose path is sent in an ATTACH_PDFS_TO_FORWARD_MAIL message.
Imports System.ComponentModel
Imports System.IO
Imports PeldeNor.EmailToPDFHelper.mFileFormats
Imports PeldeNor.EmailToPDFHelper.mFileHandling
Imports PeldeNor.EmailToPDFHelper.mGlobal
Imports PeldeNor.EmailToPDFHelper.mInterProcess
Imports PeldeNor.EmailToPDFHelper.mWordAutomation
Imports PeldeNor.EmailToPDFHelper.mErrorHandling

Partial Module mMain

    ''' <summary>
    ''' Converts the current e-mail's attachments for the attachments-only modes. In
    ''' stlPdfAttachmentsOnly it embeds unsupported attachments into the returned PDF, then applies
    ''' the password step and renames it. In odUnsupportedAttachmentsOnly it copies unsupported
    ''' attachments out in their original form and renames each CRLF-separated output. The temp
    ''' folder is deleted before the result is announced or handed over for forwarding.
    ''' </summary>
    Public Sub ProcessSingleAttachmentsToPdfOnly(ByRef BackgroundWorker1 As BackgroundWorker,
                                                 ByRef e As DoWorkEventArgs)
#If Not Debug Then
        ' In release builds an error before the cleanup step jumps to L0; debug builds have no
        ' handler here, so such errors surface as exceptions.
        On Error GoTo L0
#End If
        Dim ReturnedPDFFile As String = ""

        Dim strOutputLogTxtFile As String = ""

        Dim DestinationPdfFile As String
        Dim FileFormat As String
        Dim blnAttachmentsToConvert As Boolean
        ' Receives, by reference, the number of attachments that AttachmentsToPDF converted.
        Dim intTotalAttachments As Integer = Nothing
        Dim strSendMessage As String = ""

        If OriginDestinationFile <> "" Then
            ' With e-mail counter 1 and no parent merged path, AttachmentsToPDF derives the output
            ' folder from OriginDestinationFile itself. The result is one PDF path, several
            ' CRLF-joined paths, or empty when nothing was converted or conversion was skipped.
            ReturnedPDFFile = AttachmentsToPDF(OriginDestinationFile, strAttachmentsTempFolderPath,
                                               intOriginFileFormat, BackgroundWorker1, e,
                                               1, "", blnForward, blnAdvancedMode,
                                               blnOutputRawPDFOnly:=False, intConvertedPdfs:=intTotalAttachments)
            DestinationPdfFile = ""

            FileFormat = getDocumentFormatName(intOriginFileFormat)

            blnAttachmentsToConvert = False

            ' Only an output that exists as a single file counts as converted. A CRLF-joined list
            ' of several paths is not a valid path, fails the FileExists test, and so is never
            ' announced by DOC_GENERATED.
            If ReturnedPDFFile <> "" Then
                If My.Computer.FileSystem.FileExists(ReturnedPDFFile) = True Then
                    blnAttachmentsToConvert = True
                    ' Captured before the password and rename steps, and updated after the rename
                    ' in attachments-only mode so DOC_GENERATED reports the final path.
                    DestinationPdfFile = ReturnedPDFFile

                End If

            End If

            ' Nothing is embedded or copied when there is no temp folder path.
            If strAttachmentsTempFolderPath <> "" Then
                If intChosenPDFExportFile = enPDFExportMode.stlPdfAttachmentsOnly Then
                    If My.Computer.FileSystem.FileExists(ReturnedPDFFile) Then
                        EmbedUnsupportedAttachmentsToPdf(strAttachmentsTempFolderPath, ReturnedPDFFile,
                                                         "", strEmailSubjectFromAddin)
                    End If
                ElseIf intChosenPDFExportFile = enPDFExportMode.odUnsupportedAttachmentsOnly Then
                    ' CopyAttachmentsToDestinationFolder receives OriginDestinationFile as the
                    ' place the original-format copies are written to.
                    strOutputLogTxtFile = OriginDestinationFile

                    ' Lists the files to keep in their original form: unsupported formats and
                    ' exempted ones, each included only when its setting is on.
                    Dim artUnsupportedAttachments As String() = GetUnsupportedAttachmentsInfo(strAttachmentsTempFolderPath)

                    If artUnsupportedAttachments.Count > 0 Then
                        CopyAttachmentsToDestinationFolder(strOutputLogTxtFile, artUnsupportedAttachments,
                                                           strAttachmentPrefix, intChosenPDFExportFile)
                    End If
                End If
            End If

            ' Password handling works on the path exactly as AttachmentsToPDF returned it; the
            ' rename comes after it, and its result becomes the path that is announced and opened.
            If intChosenPDFExportFile = enPDFExportMode.stlPdfAttachmentsOnly Then
                ReturnedPDFFile = ProcessPasswordAction(ReturnedPDFFile, False, "")

                ReturnedPDFFile = RenameOutputTmpToPdf(ReturnedPDFFile)
                If blnAttachmentsToConvert Then DestinationPdfFile = ReturnedPDFFile
            End If

#If Not Debug Then
            ' From here to the end of the procedure, release builds skip errors, so failures in
            ' cleanup, messaging or opening no longer reach L0.
            On Error Resume Next
#End If

            If My.Computer.FileSystem.DirectoryExists(strAttachmentsTempFolderPath) Then
                ' The folder is deleted permanently, and only error dialogs would be shown. A
                ' failure here is skipped in release builds and cleared just below.
                My.Computer.FileSystem.DeleteDirectory(strAttachmentsTempFolderPath, FileIO.UIOption.OnlyErrorDialogs,
                                                       FileIO.RecycleOption.DeletePermanently)

            End If

            Err.Clear()

            If intChosenPDFExportFile = enPDFExportMode.odUnsupportedAttachmentsOnly Then
                ' In the unsupported-only mode the result may hold several CRLF-separated paths.
                ' Each is passed through RenameOutputTmpToPdf and the list is rebuilt in the same
                ' order from the renamed paths. A single path with no line break is left as it is
                ' here.
                If InStr(ReturnedPDFFile, vbNewLine, vbBinaryCompare) > 0 Then
                    Dim strCurrentMergedPDFPath = ""
                    Dim SplitAr As Object = Nothing

                    SplitAr = Split(ReturnedPDFFile, vbNewLine, , vbBinaryCompare)
                    ReturnedPDFFile = ""

                    For Each strCurrentMergedPDFPath In SplitAr
                        strCurrentMergedPDFPath = RenameOutputTmpToPdf(strCurrentMergedPDFPath)

                        If ReturnedPDFFile = "" Then
                            ReturnedPDFFile = strCurrentMergedPDFPath
                        Else
                            ReturnedPDFFile = ReturnedPDFFile & vbNewLine & strCurrentMergedPDFPath
                        End If
                    Next

                End If
            End If

            ' Announces only a converted PDF that existed as one file, and only when not
            ' forwarding; a forward hands the result over in the block below instead.
            If blnAttachmentsToConvert And Not blnForward Then
                subSendMessage("DOC_GENERATED|" & FileFormat & "|" & DestinationPdfFile & "|")

                If objGlobalSettings.intOpenOutputFolder <> 0 Then
                    Dim FolderOpeningPath As String = ""

                    ' OriginDestinationFile may name a folder or a file; for a file, the folder
                    ' that contains it is opened.
                    If My.Computer.FileSystem.DirectoryExists(OriginDestinationFile) Then
                        FolderOpeningPath = OriginDestinationFile
                    Else
                        FolderOpeningPath = fncGetFolderPath(OriginDestinationFile)

                    End If

                    If My.Computer.FileSystem.DirectoryExists(FolderOpeningPath) Then
                        Process.Start(FolderOpeningPath)

                    End If

                End If

                If objGlobalSettings.intOpenOutputFile <> 0 Then
                    Dim FileOpeningPath As String = ""

                    ' Opens the returned PDF, and only when it exists as a file.
                    FileOpeningPath = ReturnedPDFFile

                    ' Opening is skipped unless the path is one existing file, and a failure to
                    ' launch it is ignored and cleared.
                    If My.Computer.FileSystem.FileExists(FileOpeningPath) Then
                        On Error Resume Next
                        Process.Start(FileOpeningPath)

                        Err.Clear()
                    End If
                End If

            End If

            ' For a forward, the outcome is written to a pipe-delimited index file and its path is
            ' sent to the other process. For example, PDF C:\T\a.pdf with an entry ID gives
            ' "|C:\T\a.pdf|subject|entry|store|".
            If blnForward = True Then
                ' The first field is left empty here, whereas the merge Sub puts
                ' OriginDestinationFile in it.
                strXMLIndexContent = "|" & ReturnedPDFFile & "|"

                If EmailEntryID <> "" Then strXMLIndexContent = strXMLIndexContent & strEmailSubjectFromAddin & "|" &
                                                                EmailEntryID & "|" &
                                                                EmailStoreID & "|"

                ' The index file is named with seven random characters plus .txt, inside the
                ' folder returned by GetWindowsTempEpoFolder, with any trailing slash removed
                ' before the backslash is added.
                strXMLIndexFile = fncClearEndSlash(GetWindowsTempEpoFolder()) & "\" & GenerateRandomString(7) & ".txt"

                ' A failed write is ignored, and the message below is still sent with the path.
                On Error Resume Next
                My.Computer.FileSystem.WriteAllText(strXMLIndexFile, strXMLIndexContent, False)

                Err.Clear()

                strSendMessage = "ATTACH_PDFS_TO_FORWARD_MAIL|" & strXMLIndexFile & "|"

                subSendMessage(strSendMessage)
            End If
        Else
            ' With no destination, nothing is converted, and error 105 is shown only in debug
            ' mode.
            If blnDebugMode Then MsgBox("Error 105 - OriginDestinationFile is empty '" & OriginDestinationFile & "'")
        End If

        Exit Sub
L0:
        ' Reports an error caught in release builds, with Erl and this label, after which the
        ' procedure ends.
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DocumentProcess.ProcessSinglePdfConversion")
    End Sub

    ''' <summary>
    ''' Merges all of the current e-mail's attachments into one PDF without the e-mail itself, and
    ''' embeds unsupported attachments into it. It then applies the password step, deletes the temp
    ''' folder, and only after that renames the output. The final path is announced, opened or sent
    ''' for forwarding, as in the attachments-only Sub, except that the folder opened is taken from
    ''' the PDF itself.
    ''' </summary>
    Public Sub SingleMergeAllAttachmentsOnlyToOnePdf(ByRef BackgroundWorker1 As BackgroundWorker,
                                                     ByRef e As DoWorkEventArgs)
#If Not Debug Then
        On Error GoTo L0
#End If
        Dim ReturnedPDFFile As String = ""
        ' Receives, from AttachmentsToPDF, the folder it chose for attachment PDFs.
        Dim strParsedDocs As String = ""

        Dim DestinationPdfFile As String
        Dim FileFormat As String
        Dim blnAttachmentsToConvert As Boolean
        Dim intTotalAttachments As Integer = Nothing
        Dim strSendMessage As String = ""

        If OriginDestinationFile <> "" Then
            ' Makes the same call as the attachments-only Sub, plus the chosen attachments folder
            ' returned through strParsedDocs.
            ReturnedPDFFile = AttachmentsToPDF(OriginDestinationFile, strAttachmentsTempFolderPath,
                                               intOriginFileFormat, BackgroundWorker1, e,
                                               1, "", blnForward, blnAdvancedMode,
                                               blnOutputRawPDFOnly:=False, intConvertedPdfs:=intTotalAttachments,
                                               strDestinationAttachmentsFolder:=strParsedDocs)
            DestinationPdfFile = ""

            FileFormat = getDocumentFormatName(intOriginFileFormat)

            blnAttachmentsToConvert = False

            If ReturnedPDFFile <> "" Then
                If My.Computer.FileSystem.FileExists(ReturnedPDFFile) = True Then
                    blnAttachmentsToConvert = True
                    ' Captured before the password and rename steps, and updated after the rename
                    ' so DOC_GENERATED and opening both use the renamed path.
                    DestinationPdfFile = ReturnedPDFFile

                End If

            End If

            ' Unlike the attachments-only Sub, embedding here does not depend on the export mode;
            ' it needs only a temp folder path and an existing merged PDF.
            If strAttachmentsTempFolderPath <> "" Then
                If My.Computer.FileSystem.FileExists(ReturnedPDFFile) = True Then
                    EmbedUnsupportedAttachmentsToPdf(strAttachmentsTempFolderPath, ReturnedPDFFile,
                                                     "", strEmailSubjectFromAddin)
                End If
            End If

            ' Password handling runs on the path as returned, before the temp folder is deleted
            ' and before the rename.
            ReturnedPDFFile = ProcessPasswordAction(ReturnedPDFFile, False, "")

#If Not Debug Then
            ' From here on, release builds skip errors instead of jumping to L0.
            On Error Resume Next
#End If

            If My.Computer.FileSystem.DirectoryExists(strAttachmentsTempFolderPath) Then
                My.Computer.FileSystem.DeleteDirectory(strAttachmentsTempFolderPath, FileIO.UIOption.OnlyErrorDialogs,
                                                       FileIO.RecycleOption.DeletePermanently)

            End If

            Err.Clear()

            ' The rename happens only after the temp folder is gone. The renamed path also feeds
            ' the forward index below.
            ReturnedPDFFile = RenameOutputTmpToPdf(ReturnedPDFFile)
            If blnAttachmentsToConvert Then DestinationPdfFile = ReturnedPDFFile

            If blnAttachmentsToConvert And Not blnForward Then
                subSendMessage("DOC_GENERATED|" & FileFormat & "|" & DestinationPdfFile & "|")

                If objGlobalSettings.intOpenOutputFolder <> 0 Then
                    Dim FolderOpeningPath As String = ""

                    ' The folder opened is the merged PDF's own folder, not one derived from
                    ' OriginDestinationFile.
                    FolderOpeningPath = fncGetFolderPath(ReturnedPDFFile)

                    If My.Computer.FileSystem.DirectoryExists(FolderOpeningPath) Then
                        Process.Start(FolderOpeningPath)
                    End If
                End If

                If objGlobalSettings.intOpenOutputFile <> 0 Then
                    Dim FileOpeningPath As String = ""
                    FileOpeningPath = ReturnedPDFFile

                    If My.Computer.FileSystem.FileExists(FileOpeningPath) Then
                        On Error Resume Next
                        Process.Start(FileOpeningPath)

                        Err.Clear()
                    End If
                End If

            End If

            If blnForward = True Then
                ' Here the index fields are origin|pdf|, followed by subject|entry|store| when an
                ' entry ID exists.
                strXMLIndexContent = OriginDestinationFile & "|" & ReturnedPDFFile & "|"

                If EmailEntryID <> "" Then strXMLIndexContent = strXMLIndexContent & strEmailSubjectFromAddin & "|" &
                                                                EmailEntryID & "|" &
                                                                EmailStoreID & "|"

                strXMLIndexFile = fncClearEndSlash(GetWindowsTempEpoFolder()) & "\" & GenerateRandomString(7) & ".txt"

                On Error Resume Next
                My.Computer.FileSystem.WriteAllText(strXMLIndexFile, strXMLIndexContent, False)

                Err.Clear()

                strSendMessage = "ATTACH_PDFS_TO_FORWARD_MAIL|" & strXMLIndexFile & "|"

                subSendMessage(strSendMessage)
            End If
        Else
            If blnDebugMode Then MsgBox("Error 105 - OriginDestinationFile is empty '" & OriginDestinationFile & "'")
        End If

        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DocumentProcess.SingleMergeAllAttachmentsOnlyToOnePdf")
    End Sub

    ''' <summary>
    ''' Batch conversion is delegated to ProcessMultipleConversionToPdfsXml with the shared source
    ''' file and the forward, merge and append flags.
    ''' </summary>
    Public Sub ProcessMultipleConversionToPdfs(ByRef BackgroundWorker1 As BackgroundWorker,
                                               ByRef e As DoWorkEventArgs)
#If Not Debug Then
        On Error GoTo L0
#End If
        ProcessMultipleConversionToPdfsXml(SourceFile, blnForward, blnMergeItemsToPDF, BackgroundWorker1, e, blnAppendToExistingPDF)

        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DocumentProcess.ProcessMultipleConversionToPdfs")
    End Sub

    ''' <summary>
    ''' Decides whether the attachments in strAttachmentsTempFolderPath are converted and into which
    ''' folder, creates that folder if needed, and returns what ConvertAttachmentsToPDF returns. It
    ''' returns "" when forwarding with intExcludeAttachmentPDFs set, when intFileFormat is not 17,
    ''' or when the temp folder is missing or unnamed. It returns Nothing when settings are not
    ''' loaded, folder creation fails, or an error reaches L3.
    ''' </summary>
    Public Function AttachmentsToPDF(DestinationFile As String,
                                     strAttachmentsTempFolderPath As String,
                                     intFileFormat As Integer,
                                     ByRef BackgroundWorker1 As BackgroundWorker,
                                     ByRef e As DoWorkEventArgs,
                                     intEmailCounter As Integer,
                                     Optional strParentMergedPDFPath As String = "",
                                     Optional blnLocalForward As Boolean = False,
                                     Optional blnAdvancedMode As Boolean = False,
                                     Optional ByRef strSourceFilesInFolder As String = "",
                                     Optional blnOutputRawPDFOnly As Boolean = False,
                                     Optional ByRef intConvertedPdfs As Integer = Nothing,
                                     Optional ByRef strDestinationAttachmentsFolder As String = "") As String
#If Not Debug Then
        On Error GoTo L3
#End If
        ' This check runs before strDestinationAttachmentsFolder is reset, so in that case the
        ' caller's value is kept.
        If IsNothing(objGlobalSettings) Then Return Nothing

        Dim blnConvertAttachments As Boolean
        Dim ReturnedFile As String = ""
        strDestinationAttachmentsFolder = ""

        blnConvertAttachments = True

        ' A forward converts attachments only when intExcludeAttachmentPDFs is 0; any other value
        ' skips conversion and returns "".
        If blnLocalForward = True Then
            If objGlobalSettings.intExcludeAttachmentPDFs = 0 Then
                blnConvertAttachments = True
            Else
                blnConvertAttachments = False
            End If
        End If

        If blnConvertAttachments = True Then
            If strAttachmentsTempFolderPath <> "" And intFileFormat = 17 Then
                If My.Computer.FileSystem.DirectoryExists(strAttachmentsTempFolderPath) Then
                    Dim ParentDirectory As String = ""
                    Dim FileNameOnly As String = ""

                    ' An existing folder destination is used as is, with no file name. A file
                    ' destination gives its parent folder and its name without extension. A parent
                    ' merged PDF path, when given, takes the place of DestinationFile.
                    If strParentMergedPDFPath = "" Then
                        If My.Computer.FileSystem.DirectoryExists(DestinationFile) Then
                            ParentDirectory = DestinationFile
                        Else
                            ParentDirectory = fncClearEndSlash(GetParentFolderFromChildFolderPath(DestinationFile))
                            FileNameOnly = GetFileNameWithoutExtension(GetFolderNameFromPath(DestinationFile))
                        End If
                    Else
                        ParentDirectory = fncClearEndSlash(GetParentFolderFromChildFolderPath(strParentMergedPDFPath))
                        FileNameOnly = GetFileNameWithoutExtension(GetFolderNameFromPath(strParentMergedPDFPath))

                    End If

                    ' Only the modes listed here change ParentDirectory; any other mode keeps it
                    ' as derived above, without the trailing-slash trim, and
                    ' strDestinationAttachmentsFolder stays "".
                    Select Case intChosenPDFExportFile
                        Case enPDFExportMode.SinglePDFWithAttachments,
                             enPDFExportMode.IndividualPDFWithAttachments
                            ' A nonzero setting puts attachment PDFs in a subfolder named after
                            ' the e-mail file. For example, parent C:\Out and name Report give
                            ' C:\Out\Report_PDFs when e-mail PDFs also go to subfolders, and
                            ' otherwise C:\Out\Report_Attachments_PDFs, unless truncation shortens
                            ' the name.
                            If objGlobalSettings.intOutputToSubFolder Then
                                Dim strUpadatedParentDirectory = ""

                                strUpadatedParentDirectory = fncClearEndSlash(ParentDirectory) & "\" & FileNameOnly

                                If objGlobalSettings.intOutputEmailPDFToSubFolder Then
                                    ' GetTruncatedFullFolderPath is given the length of the suffix
                                    ' about to be appended: 5 for "_PDFs" and 17 for
                                    ' "_Attachments_PDFs".
                                    strUpadatedParentDirectory = GetTruncatedFullFolderPath(strUpadatedParentDirectory,
                                                                                            Len("_PDFs"))

                                    ParentDirectory = fncClearEndSlash(strUpadatedParentDirectory) & "_PDFs"
                                Else
                                    strUpadatedParentDirectory = GetTruncatedFullFolderPath(strUpadatedParentDirectory,
                                                                                            Len("_Attachments_PDFs"))

                                    ParentDirectory = fncClearEndSlash(strUpadatedParentDirectory) & "_Attachments_PDFs"
                                End If

                                strDestinationAttachmentsFolder = ParentDirectory
                            Else
                                ParentDirectory = fncClearEndSlash(ParentDirectory)
                            End If

                        Case enPDFExportMode.stlPdfAttachmentsOnly,
                             enPDFExportMode.odUnsupportedAttachmentsOnly
                            ParentDirectory = fncClearEndSlash(ParentDirectory)
                            strDestinationAttachmentsFolder = ParentDirectory

                        Case enPDFExportMode.IndividualPDFWithNoAttachment
                            ' An empty folder skips the creation step below and is passed on to
                            ' the conversion empty.
                            ParentDirectory = ""

                    End Select

                    If ParentDirectory <> "" Then
                        If My.Computer.FileSystem.DirectoryExists(ParentDirectory) = False Then
                            ' This switches the procedure to On Error Resume Next for the folder
                            ' creation only, then restores the previous handling. A failed folder
                            ' creation returns Nothing without reaching the L3 handler.
                            On Error Resume Next
                            My.Computer.FileSystem.CreateDirectory(ParentDirectory)

                            If Err.Number <> 0 Then
                                Err.Clear()
                                Exit Function
                            End If
#If Not Debug Then
                            On Error GoTo L3
#Else
                            On Error GoTo 0
#End If
                        End If
                    End If

                    ' DestinationFile goes in as the e-mail PDF path, which
                    ' ConvertAttachmentsToPDF merges into or names the merged file after. Bookmark
                    ' titles and the converted count come back through the ByRef arguments.
                    ReturnedFile = ConvertAttachmentsToPDF(strAttachmentsTempFolderPath, ParentDirectory,
                                                           DestinationFile,
                                                           BackgroundWorker1, e, intEmailCounter, blnLocalForward,
                                                           blnAdvancedMode, strSourceFilesInFolder, blnOutputRawPDFOnly,
                                                           intConvertedPdfs)
                End If
            End If
        End If

        Return ReturnedFile

        Exit Function
L3:
        ' After reporting, the function ends and returns Nothing.
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DocumentProcess.AttachmentsToPDF")
    End Function

    ''' <summary>
    ''' Converts the files of an e-mail's attachments folder to PDF with toPDF, in the order of its
    ''' ReorderList.txt when it has one, reporting each on the inner progress bar and leaving the
    ''' pictures listed in its ExtLst.txt as they are. Returns the PDFs, CRLF-joined, when
    ''' blnOutputRawPDFOnly is set, or when each attachment is to be a PDF of its own and the e-mail
    ''' is forwarded ("" when it is saved: the PDFs stay beside the e-mail's PDF); otherwise merges
    ''' them: with the e-mail's PDF into that PDF (MergeAllAttachmentsAndEmail), into
    ''' strEmailPDFFilePath itself in the attachments-only mode, else into "(e-mail PDF
    ''' name)_Attachments.pdf" in the destination folder, and returns the merged PDF.
    ''' strSourceFilesInFolder gets the bookmark titles, intConvertedPdfs the number converted.
    ''' </summary>
    Public Function ConvertAttachmentsToPDF(ByVal strAttachmentFolderPath As String,
                                            ByVal strDestinationFolderPath As String,
                                            ByVal strEmailPDFFilePath As String,
                                            ByRef BackgroundWorker1 As BackgroundWorker,
                                            ByRef e As DoWorkEventArgs,
                                            ByVal intEmailCounter As Integer,
                                            ByVal blnLocalForward As Boolean,
                                            ByVal blnAdvancedMode As Boolean,
                                            ByRef strSourceFilesInFolder As String,
                                            ByVal blnOutputRawPDFOnly As Boolean,
                                            ByRef intConvertedPdfs As Integer) As String
#If Not Debug Then
        On Error GoTo L0
#End If
        ' Both control files sit in the attachments folder itself, and the loop skips them by
        ' name.
        Dim strListFile As String = fncClearEndSlash(strAttachmentFolderPath) & "\" & REORDER_FILE
        Dim strExemptedFile As String = fncClearEndSlash(strAttachmentFolderPath) & "\" & EXEMPTED_FILE
        Dim dicExemptedList As New cSingleList
        ' Exempted names are read one per line; when the file is absent, the list stays empty.
        If My.Computer.FileSystem.FileExists(strExemptedFile) Then dicExemptedList.FromString(My.Computer.FileSystem.ReadAllText(strExemptedFile), vbNewLine)

        Dim arrFiles() As String
        ' When present, the reorder file decides both which entries are processed and their order,
        ' one path per CRLF line. Otherwise every file of the folder is taken as
        ' GetAllFilesInArrayFromFolder returns them.
        If My.Computer.FileSystem.FileExists(strListFile) Then
            arrFiles = Split(My.Computer.FileSystem.ReadAllText(strListFile), vbCrLf)
        Else
            arrFiles = GetAllFilesInArrayFromFolder(strAttachmentFolderPath)
        End If

        Dim strPDFs As String = ""
        Dim strTitles As String = ""
        Dim intCount As Integer = 0
        intConvertedPdfs = 0
        For Each strFile As String In arrFiles
            ' A cancel stops the loop but not the function: PDFs converted so far still go on to
            ' be returned or merged, and their titles are still reported.
            If BackgroundWorker1.CancellationPending Then
                e.Cancel = True
                Exit For
            End If
            Dim objFile As New IO.FileInfo(strFile)
            ' The count advances for every entry, skipped control files and missing paths
            ' included. So with 4 entries, the third always reports 3/4, whether or not earlier
            ' ones were skipped.
            intCount = intCount + 1
            If objFile.Exists And objFile.Name <> REORDER_FILE And objFile.Name <> EXEMPTED_FILE Then
                BackgroundWorker1.ReportProgress(intCount, New ControlWithText(intCount & "/" & arrFiles.Length & " attachments converted to PDF. Working on '" & GetFileName50characters(objFile.Name) & "'", arrFiles.Length, True, ""))
                ' The sequence number is the 1-based position among successful conversions, so a
                ' failed attachment does not use up a number.
                Dim strPDF As String = toPDF(objFile, strDestinationFolderPath, dicExemptedList, blnAdvancedMode, blnOutputRawPDFOnly, intConvertedPdfs + 1)
                ' An empty result gets no title and no count, which keeps strPDFs and strTitles
                ' aligned line for line.
                If strPDF <> "" Then
                    strPDFs = strPDFs & If(strPDFs = "", "", vbCrLf) & strPDF
                    strTitles = strTitles & If(strTitles = "", "", vbCrLf) & "Attachment: " & objFile.Name
                    intConvertedPdfs = intConvertedPdfs + 1
                End If
            End If
        Next
        strSourceFilesInFolder = strTitles

        ' No conversions, or a raw request, return the CRLF list (possibly "") before any merge.
        If strPDFs = "" Or blnOutputRawPDFOnly Then Return strPDFs
        ' PDFs of their own stay where toPDF wrote them; a forward attaches them too.
        If intChosenPDFExportFile = enPDFExportMode.IndividualPDF _
           Or intChosenPDFExportFile = enPDFExportMode.AttachmentToIndividualPdfOnly Then
            Return If(blnLocalForward, strPDFs, "")
        End If

        ' A PDF attachment comes back marked ".PASSWORD"; the merge opens it, or embeds it whole when it cannot.
        Dim lstPDFs As New List(Of String)(Split(Replace(strPDFs, ".PASSWORD", ""), vbCrLf))
        ' The titles stay index-aligned with lstPDFs, and CombinePdfs receives both arrays in this
        ' same order.
        Dim lstTitles As New List(Of String)(Split(strTitles, vbCrLf))
        Dim strMergedPDF As String
        Dim blnIntoEmailPDF As Boolean = intChosenPDFExportFile = enPDFExportMode.MergeAllAttachmentsAndEmail
        If blnIntoEmailPDF Then
            ' The e-mail's own PDF is the first part, or the last with intEmailAtEnd; the result replaces it.
            strMergedPDF = strEmailPDFFilePath
            ' For example, with 3 attachment PDFs the e-mail PDF goes in at index 0 when
            ' intEmailAtEnd is 0, and otherwise at index 3, after all of them.
            Dim intAt As Integer = If(objGlobalSettings.intEmailAtEnd = 0, 0, lstPDFs.Count)
            lstPDFs.Insert(intAt, strEmailPDFFilePath)
            lstTitles.Insert(intAt, "Email: " & strEmailSubjectFromAddin)
        ElseIf intChosenPDFExportFile = enPDFExportMode.MergeAllAttachmentsOnly Then
            ' The attachments-only merge writes to the e-mail PDF path itself, with no e-mail part
            ' among the inputs.
            strMergedPDF = strEmailPDFFilePath
        Else
            ' Other modes write a separate file in the destination folder, named from the e-mail
            ' PDF path with ".tmp" removed; for example, Mail.tmp gives Mail_Attachments.pdf.
            strMergedPDF = fncClearEndSlash(strDestinationFolderPath) & "\" & GetFileNameWithoutExtension(Replace(strEmailPDFFilePath, ".tmp", "")) & "_Attachments.pdf"
        End If
        ' The first flag tells CombinePdfs whether the target is also one of its inputs; a failed
        ' merge returns "".
        If Not CombinePdfs(blnIntoEmailPDF, lstPDFs.ToArray(), lstTitles.ToArray(), strMergedPDF, False) Then Return ""
        Return strMergedPDF
        Exit Function
L0:
        ' After reporting, the function ends and returns Nothing.
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DocumentProcess.ConvertAttachmentsToPDF")
    End Function

    ''' <summary>
    ''' Lists the full paths of a folder's attachment files, leaving out ExtLst.txt, ReorderList.txt
    ''' and names containing "Untitled Attachment", split on newlines. intTotalAttachments counts
    ''' all files, excluded ones included, so a.pdf, b.docx and ReorderList.txt give 3 and two
    ''' paths. An empty path exits before either is set, returning Nothing; a missing folder gives a
    ''' count of 0.
    ''' </summary>
    Public Function GetAttachmentsInfo(strAttachmentFolderPath As String,
                                       Optional ByRef intTotalAttachments As Integer = Nothing)
#If Not Debug Then
        On Error GoTo L0
#End If
        If strAttachmentFolderPath = "" Then Exit Function

        Dim strCollatedAttachments As String = ""
        Dim intAttachments As Integer = 0

        If My.Computer.FileSystem.DirectoryExists(strAttachmentFolderPath) Then
            Dim FolderFolders As System.IO.DirectoryInfo =
                    My.Computer.FileSystem.GetDirectoryInfo(strAttachmentFolderPath)

            If FolderFolders IsNot Nothing Then
                intAttachments = FolderFolders.GetFiles.Count

                For Each LoopFile As FileInfo In FolderFolders.GetFiles
                    If LoopFile.Name <> "ExtLst.txt" And LoopFile.Name <> "ReorderList.txt" Then
                        ' The match is case-sensitive because of vbBinaryCompare.
                        If InStr(LoopFile.Name, "Untitled Attachment", vbBinaryCompare) = 0 Then
                            If strCollatedAttachments = "" Then
                                strCollatedAttachments = LoopFile.FullName
                            Else
                                strCollatedAttachments = strCollatedAttachments & vbNewLine & LoopFile.FullName
                            End If
                        End If
                    End If
                Next
            End If
        End If

        intTotalAttachments = intAttachments

        Return Split(strCollatedAttachments, vbNewLine, , vbBinaryCompare)

        Exit Function
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DocumentProcess.GetAttachmentsInfo")
    End Function

    ''' <summary>
    ''' Lists the full paths of attachment files to keep in their original form. These are
    ''' unsupported-format files when intEmbedUnsupportedAttachmentsInOriginalFormat is nonzero,
    ''' skipping names containing " ---", and supported but exempted files when
    ''' intEmbedExemptedAttachmentsToPdf is nonzero. Control files and "Untitled Attachment" names
    ''' are left out as in GetAttachmentsInfo.
    ''' </summary>
    Public Function GetUnsupportedAttachmentsInfo(strAttachmentFolderPath As String)
#If Not Debug Then
        On Error GoTo L0
#End If
        Dim strCollatedAttachments As String = ""
        Dim intAttachments As Integer = 0

        If My.Computer.FileSystem.DirectoryExists(strAttachmentFolderPath) Then
            Dim FolderFolders As System.IO.DirectoryInfo =
                    My.Computer.FileSystem.GetDirectoryInfo(strAttachmentFolderPath)

            If FolderFolders IsNot Nothing Then
                intAttachments = FolderFolders.GetFiles.Count

                For Each LoopFile As FileInfo In FolderFolders.GetFiles
                    If LoopFile.Name <> "ExtLst.txt" And LoopFile.Name <> "ReorderList.txt" Then
                        If InStr(LoopFile.Name, "Untitled Attachment", vbBinaryCompare) = 0 Then
                            If IsSupportedSourceFileFormat(LoopFile.Name) = False Then
                                If objGlobalSettings.intEmbedUnsupportedAttachmentsInOriginalFormat <> 0 Then
                                    If InStr(LoopFile.Name, " ---") = 0 Then
                                        If strCollatedAttachments = "" Then
                                            strCollatedAttachments = LoopFile.FullName
                                        Else
                                            strCollatedAttachments = strCollatedAttachments & vbNewLine & LoopFile.FullName
                                        End If
                                    End If
                                End If
                            Else
                                ' A supported format is listed only when it is also exempted;
                                ' every other supported file is left for conversion.
                                If IsExemptedFileFormat(LoopFile.Name) = True Then
                                    If objGlobalSettings.intEmbedExemptedAttachmentsToPdf <> 0 Then
                                        If strCollatedAttachments = "" Then
                                            strCollatedAttachments = LoopFile.FullName
                                        Else
                                            strCollatedAttachments = strCollatedAttachments & vbNewLine & LoopFile.FullName
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
            End If
        End If

        ' The paths are split on newlines, and the attachments-only Sub copies them to the
        ' destination.
        Return Split(strCollatedAttachments, vbNewLine, , vbBinaryCompare)

        Exit Function
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DocumentProcess.GetUnsupportedAttachmentsInfo")
    End Function

End Module
