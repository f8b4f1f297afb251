' Merges a list of PDF files into one document with the GemBox.Pdf library, building a bookmark
' outline from display names, and also supplies helpers for embedded attachments, password-aware
' loading, page stamping and JPEG orientation. PerformPDFMerger parses a pipe-separated command
' and orders the file list, optionally placing an existing destination and configured start and
' end PDFs around it. It sets encrypted sources aside, then calls CombinePdfs, which copies the
' pages, saves the result and replaces or deletes files. Embedded files survive the merge because
' they are extracted to temp folders and re-embedded afterwards, and the outcome is announced
' through subSendMessage. Every PDF open goes through TryPasswordProtectedPDF, whose ByRef
' password lets a password accepted once be reused by later opens of the same file.
Imports PeldeNor.EmailToPDFHelper
Imports GemBox.Pdf
Imports GemBox.Pdf.Security

Public Module mPDFMerger

    Public Class FileContent
        Public Property Name As String
        Public Property Content As Byte()
    End Class
    ''' <summary>
    ''' Page_Start and Page_End bracket the page-count suffix that CombinePdfs adds to bookmark
    ''' titles. CombinePdfs writes " (" with a leading space, so GetBookmarkNameWithoutPagesTitle
    ''' removes "(3 Pages)" and relies on Trim to drop the leftover space.
    ''' </summary>
    Private Const Page_Start As String = "("
    Private Const Page_End As String = " Pages)"

    ''' <summary>
    ''' The command is pipe-separated: 0 CRLF list of PDFs, 1 CRLF list of their display names, 2
    ''' destination PDF, 3 ascending sort, 4 single folder, 5 keep original files, 6 merge mode, 7
    ''' the word CORN or empty, 8 MSG folder (entry ID), 9 EML folder (store ID), 10 attachment
    ''' encryption mode, 11 folder name index. Returns the final PDF path. Returns Nothing when the command or
    ''' destination is empty or an error reaches L1. correctPassword carries a password accepted in
    ''' one step into the later ones.
    ''' </summary>
    Public Function PerformPDFMerger(strCommand As String, Optional ByRef correctPassword As String = "") As String
        ' Until the error mode switches to Resume Next below, any failure goes to L1, which logs
        ' it and returns Nothing. For example, a command with fewer than five fields makes
        ' arrIn(3) or arrIn(4) out of range.
        On Error GoTo L1
        Dim blnProcessFolder As Boolean = False

        Dim strOutLookInboxName As String = ""
        Dim strSourceFolderNameWithPath As String = ""
        Dim strDestinationPdfNameWithPath As String = ""

        Dim strFinalPdfFile As String = ""

        Dim blnAttachmentEncryptionMode As Boolean

        Dim intMergeMode As Integer = 0

        ' An empty command returns Nothing without logging anything.
        If strCommand = "" Then Exit Function

        Dim arrIn() As String
        ' Fields are split on every pipe. Fields 0, 1, 2 and 11 are decoded with
        ' DecodeFriendlyCommandParameter before use, while fields 8 and 9 are used raw.
        arrIn = Split(strCommand, "|")

        Dim strPdfPdfFolder = ""
        Dim blnPdfPdfCorn As Boolean = False
        Dim strMSGFolder As String = ""
        Dim strEMLFolder As String = ""
        Dim strEmailOutlookFolderNameIndex As String = ""
        Dim strOutlookAttachmentsFolders As String = ""
        Dim strMSGEMLFilesFolders As String = ""
        Dim strAttachmentsFolderOfInnerPdf As String = ""
        Dim strExportedAttachmentsFromPdf_folder As String = ""

        strOutLookInboxName = mWordAutomation.DecodeFriendlyCommandParameter(arrIn(0))
        strSourceFolderNameWithPath = mWordAutomation.DecodeFriendlyCommandParameter(arrIn(1))
        strDestinationPdfNameWithPath = mWordAutomation.DecodeFriendlyCommandParameter(arrIn(2))
        ' The destination is length-truncated, null-normalised and trimmed. If that leaves
        ' nothing, the function returns Nothing before any file work.
        strDestinationPdfNameWithPath = Trim(fNZ(GetTruncatedFullFilePath(strDestinationPdfNameWithPath), VariantType.Char))
        If strDestinationPdfNameWithPath = "" Then Exit Function
        ' CBool accepts True/False text or numbers; any other text raises an error, which still
        ' goes to L1 at this point.
        Dim blnFilesSortingAscending As Boolean = CBool(arrIn(3))
        Dim blnAllFilesInSingleFolder As Boolean = CBool(arrIn(4))
        Dim blnKeepOriginalFiles As Boolean

        ' From here until error handling is reset after the merge, runtime errors are skipped
        ' statement by statement instead of aborting. A bad optional field or a failed file check
        ' therefore leaves the affected variable at its default.
        On Error Resume Next

        'check if existing
        If UBound(arrIn) >= 6 Then
            blnKeepOriginalFiles = CBool(arrIn(5))
        End If
        ' With at least eight fields, the PDF list and the name list are taken from fields 0 and
        ' 1. With fewer, strPdfPdfFolder stays empty, and only start/end list PDFs or the
        ' destination can reach the merge.
        If UBound(arrIn) >= 7 Then
            On Error Resume Next
            ' A non-numeric merge mode leaves intMergeMode at 0. CombinePdfs receives it as its
            ' CreateNewOutputFileIfExisted Boolean, so any nonzero mode converts to True.
            intMergeMode = CInt(arrIn(6))
            Err.Clear()

            On Error Resume Next
            ' Every caller sends the PDF list in field 0 and their display names in field 1.
            strPdfPdfFolder = mWordAutomation.DecodeFriendlyCommandParameter(arrIn(0))
            strMSGEMLFilesFolders = mWordAutomation.DecodeFriendlyCommandParameter(arrIn(1))
            ' Only the exact upper-case text CORN sets this flag. The flag changes the ordering
            ' below and is also passed to CombinePdfs as its skip-delete flag, so source files are
            ' kept.
            If arrIn(7) = "CORN" Then
                blnPdfPdfCorn = True
            End If
            Err.Clear()

        End If

        ' The guard only proves that field 8 exists. Missing fields 9 to 11 raise errors that
        ' Resume Next skips, leaving those values empty or False.
        If UBound(arrIn) >= 8 Then
            On Error Resume Next
            strMSGFolder = arrIn(8)
            strEMLFolder = arrIn(9)
            blnAttachmentEncryptionMode = CBool((arrIn(10)))
            strEmailOutlookFolderNameIndex = mWordAutomation.DecodeFriendlyCommandParameter(arrIn(11))
            Err.Clear()
        End If
        'reposition the attachments before the merge content
        Dim blnIsAttachmentsFirst As Boolean = False
        ' In keep-originals mode the existing destination PDF becomes one of the merge inputs.
        ' CORN with ascending sort, or non-CORN with descending sort, puts it first; the other two
        ' combinations put it last.
        If blnKeepOriginalFiles = True Then
            If blnPdfPdfCorn = True Then
                If blnFilesSortingAscending = True Then
                    strPdfPdfFolder = strDestinationPdfNameWithPath & vbCrLf & strPdfPdfFolder
                Else
                    strPdfPdfFolder = strPdfPdfFolder & vbCrLf & strDestinationPdfNameWithPath
                End If
            Else
                If blnFilesSortingAscending = True Then
                    strPdfPdfFolder = strPdfPdfFolder & vbCrLf & strDestinationPdfNameWithPath
                Else
                    strPdfPdfFolder = strDestinationPdfNameWithPath & vbCrLf & strPdfPdfFolder
                End If
            End If
        End If

        ' Configured start-of-file PDFs are prepended, and their names are prepended to the name
        ' list in the same order, so both lists begin with the same entries.
        If mGlobal.objGlobalSettings.intEmbedPdfsBOF <> enPDFToEmbed.epteNone Then
            If mGlobal.objGlobalSettings.dicBofList.dicList.Count > 0 Then
                Dim strBefore As String = ""
                strBefore = mGlobal.objGlobalSettings.dicBofList.ToStringFiles(vbCrLf)
                If strBefore <> "" Then
                    strPdfPdfFolder = strBefore & vbCrLf & strPdfPdfFolder
                    strMSGEMLFilesFolders = mGlobal.objGlobalSettings.dicBofList.ToStringNamesOnly(vbCrLf) & vbCrLf & strMSGEMLFilesFolders
                End If
            End If
        End If

        ' End-of-file PDFs and their names are appended after everything else, so they also follow
        ' the destination when it was placed last.
        If mGlobal.objGlobalSettings.intEmbedPdfsEOF <> enPDFToEmbed.epteNone Then
            If mGlobal.objGlobalSettings.dicEofList.dicList.Count > 0 Then
                Dim strBefore As String = ""
                strBefore = mGlobal.objGlobalSettings.dicEofList.ToStringFiles(vbCrLf)
                If strBefore <> "" Then
                    strPdfPdfFolder = strPdfPdfFolder & vbCrLf & strBefore
                    strMSGEMLFilesFolders = strMSGEMLFilesFolders & vbCrLf & mGlobal.objGlobalSettings.dicEofList.ToStringNamesOnly(vbCrLf)
                End If
            End If
        End If

        ' Blank entries from leading or doubled CRLFs survive the split. CombinePdfs skips empty
        ' paths without failing.
        Dim arrFiles() As String = Split(strPdfPdfFolder, vbCrLf)
        Dim arrName() As String = Split(strMSGEMLFilesFolders, vbCrLf)

        Dim strPasswordProtectedFiles As String = ""

        'check for password protected pdfs.
        Dim pdfLine As String
        Dim lngIndex As Integer = 0

        Dim strPasswordProtectedPdf As String = ""

        ' Entries tagged with .PASSWORD are checked for encryption. A file kept for merging loses
        ' its tag. An encrypted file that is to be attached instead is collected in
        ' strPasswordProtectedFiles and blanked in arrFiles, so the merge skips it and it is
        ' embedded afterwards. If the untagged file does not exist, the tagged entry stays as is
        ' and the merge skips it as missing.
        For Each pdfLine In arrFiles
            If InStr(pdfLine, ".PASSWORD") > 0 Then
                strPasswordProtectedPdf = Replace(pdfLine, ".PASSWORD", "")
                If My.Computer.FileSystem.FileExists(strPasswordProtectedPdf) Then
                    If IsPdfPasswordProtected(strPasswordProtectedPdf) Then
                        ' Interactive runs follow the encrypted-PDF policy. In auto mode every
                        ' encrypted source is queued as an attachment, so no password prompt is
                        ' needed for it during the merge.
                        If blnAutoMode = False Then
                            ' VB compares left to right, so the first test reads "policy is not
                            ' EmbedSecure". The destination being appended passes both tests and
                            ' is merged. Otherwise EmbedSecure drops the file entirely,
                            ' AlwaysAttach queues it as an attachment, and any other policy merges
                            ' it with a password prompt.
                            If (mGlobal.objGlobalSettings.intEncryptedPdfPolicy = enPDFAttachmentPolicy.eapEmbedSecure = False) Or (strPasswordProtectedPdf = Replace(strDestinationPdfNameWithPath, ".PASSWORD", "") And blnKeepOriginalFiles = True) Then
                                If (mGlobal.objGlobalSettings.intEncryptedPdfPolicy = enPDFAttachmentPolicy.eapAlwaysAttach = False) Or (strPasswordProtectedPdf = Replace(strDestinationPdfNameWithPath, ".PASSWORD", "") And blnKeepOriginalFiles = True) Then
                                    arrFiles(lngIndex) = strPasswordProtectedPdf
                                Else
                                    If strPasswordProtectedFiles = "" Then
                                        strPasswordProtectedFiles = strPasswordProtectedPdf
                                    Else
                                        strPasswordProtectedFiles = strPasswordProtectedFiles & vbCrLf & strPasswordProtectedPdf
                                    End If
                                    arrFiles(lngIndex) = ""
                                End If
                            Else
                                arrFiles(lngIndex) = ""
                            End If
                        Else
                            If strPasswordProtectedFiles = "" Then
                                strPasswordProtectedFiles = strPasswordProtectedPdf
                            Else
                                strPasswordProtectedFiles = strPasswordProtectedFiles & vbCrLf & strPasswordProtectedPdf
                            End If
                            arrFiles(lngIndex) = ""
                        End If
                    Else
                        arrFiles(lngIndex) = strPasswordProtectedPdf
                    End If
                End If
            End If
            lngIndex = lngIndex + 1
        Next

        ' From here on the destination path carries no tag, matching the untagged entries left in
        ' arrFiles.
        strDestinationPdfNameWithPath = Replace(strDestinationPdfNameWithPath, ".PASSWORD", "")

        ' A destination given as .pdf.tmp that does not exist falls back to the matching .pdf when
        ' that file exists.
        If blnKeepOriginalFiles = True Then
            If Not My.Computer.FileSystem.FileExists(strDestinationPdfNameWithPath) Then
                If InStr(strDestinationPdfNameWithPath, ".pdf.tmp") > 0 Then
                    Dim strDestinationFilePath As String = ""
                    strDestinationFilePath = Replace(strDestinationPdfNameWithPath, ".pdf.tmp", ".pdf")
                    If My.Computer.FileSystem.FileExists(strDestinationFilePath) Then
                        strDestinationPdfNameWithPath = strDestinationFilePath
                    End If
                End If
            End If

            ' When the destination exists, its own embedded files are exported first so they can
            ' be re-embedded into the merged output at the end. correctPassword is set by this
            ' open and reused when CombinePdfs loads the same file.
            If My.Computer.FileSystem.FileExists(strDestinationPdfNameWithPath) Then
                blnIsAttachmentsFirst = True
                strExportedAttachmentsFromPdf_folder = fncClearEndSlash(mFileHandling.GetWindowsTempEpoSubFolder) & "\"

                Dim intAttachmentsCount = 0
                intAttachmentsCount = GetAttachments(strDestinationPdfNameWithPath, correctPassword, strExportedAttachmentsFromPdf_folder)
                ' An empty export folder is removed at once. A surviving folder is what later
                ' triggers the re-embed.
                If intAttachmentsCount = 0 Then
                    My.Computer.FileSystem.DeleteDirectory(strExportedAttachmentsFromPdf_folder, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                End If
            End If
        Else
            ' For a new output, the overwrite policy picks the final path before merging.
            strDestinationPdfNameWithPath = mFileHandling.GetFileNamePathAfterOverwritePolicy(strDestinationPdfNameWithPath)
        End If

        Dim attachmentOfWord As String = ""
        Dim tempMergedPDF As String = ""
        ' strAttachmentsFolderOfInnerPdf comes back set once any non-destination source was opened
        ' with pages. The destination path may also come back changed, when CombinePdfs picked a
        ' non-overwriting name.
        Dim blnSuccessMerge As Boolean = CombinePdfs(blnKeepOriginalFiles, arrFiles, arrName, strDestinationPdfNameWithPath, intMergeMode, strAttachmentsFolderOfInnerPdf, correctPassword, blnPdfPdfCorn)

        ' A failed merge skips every follow-up step and sends no message, but the destination path
        ' is still returned.
        If blnSuccessMerge = True Then
            Dim strPdfPdfAttachments() As String

            Dim strCustomeAttachmentStringsOfPdf_file As String = ""
            Dim arrCustomeAttachmentStrings() As String
            Dim strCustomeAttachmentStringsOfPdf_GUID As String = ""
            Dim strDefaultNewMail As String = ""
            Dim strMsgDetailOfNewMail As String = ""
            Dim strAttachementsFolderOfNewMail As String = ""
            ' Encrypted sources set aside earlier are embedded as files into the merged PDF, which
            ' is opened with the password CombinePdfs recorded.
            If Not (strPasswordProtectedFiles = "") Then
                arrCustomeAttachmentStrings = Split(strPasswordProtectedFiles, vbCrLf)
                EmbedAttachmentToExistingPdfFile(strDestinationPdfNameWithPath, arrCustomeAttachmentStrings, , , correctPassword)
            End If
            ' Attachments extracted from the merged sources are embedded next, and their temp
            ' folder is removed whether or not that worked.
            If Not (strAttachmentsFolderOfInnerPdf = "") Then
                EmbedAttachmentsFromFolderToPdf(strAttachmentsFolderOfInnerPdf, strDestinationPdfNameWithPath, correctPassword, True, "")
                'delete the unwanted attachments of inner pdf after merge
                On Error Resume Next
                My.Computer.FileSystem.DeleteDirectory(strAttachmentsFolderOfInnerPdf, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                Err.Clear()
            End If
            ' Errors go to L1 again from here, so failures in the remaining steps log and return
            ' Nothing. The later Resume Next lines switch that off again around the file writes.
            On Error GoTo L1
            ' The destination's own earlier attachments are re-embedded after the sources'
            ' attachments, and then their folder is deleted.
            If blnIsAttachmentsFirst Then
                Dim tmpfolder As String = ""

                If My.Computer.FileSystem.DirectoryExists(strExportedAttachmentsFromPdf_folder) Then
                    EmbedAttachmentsFromFolderToPdf(strExportedAttachmentsFromPdf_folder, strDestinationPdfNameWithPath, "", False, "")

                    'delete the unwanted attachments of inner pdf after merge
                    On Error Resume Next
                    My.Computer.FileSystem.DeleteDirectory(strExportedAttachmentsFromPdf_folder, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                    Err.Clear()
                End If
            End If

            Dim bIsAttachValid As Boolean = False
            ' In attachment-encryption mode, unsupported attachments from the MSG folder are
            ' embedded. ProcessPasswordAction may return a different path, and that path is the
            ' one reported and returned.
            If blnAttachmentEncryptionMode Then

                EmbedUnsupportedAttachmentsToPdf(strMSGFolder, strDestinationPdfNameWithPath, "", "")

                strDestinationPdfNameWithPath = ProcessPasswordAction(strDestinationPdfNameWithPath, False, "")

                ' Check whether it is comes from batch execution
                If WorkMode = eBatchMode.eBatchPDFEmbed Then
                    bIsAttachValid = True
                End If

                If Not strEMLFolder = "" And Not strMSGFolder = "" Then
                    ' The record written is destination|MSG|EML|folder index|flag|, where
                    ' CInt(True) gives -1 and CInt(False) gives 0. The message itself carries only
                    ' the path of the temp text file holding the record.
                    strCustomeAttachmentStringsOfPdf_file = strDestinationPdfNameWithPath & "|" & strMSGFolder & "|" & strEMLFolder & "|" & strEmailOutlookFolderNameIndex & "|" & CInt(bIsAttachValid) & "|"
                    Dim strTextFileofAttachments As String = fncClearEndSlash(GetWindowsTempEpoFolder()) & "\" & GenerateRandomString(7) & ".txt"
                    On Error Resume Next
                    My.Computer.FileSystem.WriteAllText(strTextFileofAttachments, strCustomeAttachmentStringsOfPdf_file, False)
                    attachmentOfWord = "ATTACH_FILES_TO_ORIGINAL_MAIL|" & strTextFileofAttachments & "|"
                    subSendMessage(attachmentOfWord)
                End If
            ElseIf blnKeepOriginalFiles Then
                If Not strEMLFolder = "" And Not strMSGFolder = "" Then
                    strCustomeAttachmentStringsOfPdf_file = strDestinationPdfNameWithPath & "|" & strEMLFolder & "|" & strMSGFolder & "|"
                    Dim strTextFileofAttachments As String = fncClearEndSlash(GetWindowsTempEpoFolder()) & "\" & GenerateRandomString(7) & ".txt"
                    On Error Resume Next
                    My.Computer.FileSystem.WriteAllText(strTextFileofAttachments, strCustomeAttachmentStringsOfPdf_file, False)
                    attachmentOfWord = "ATTACH_FILES_TO_ORIGINAL_MAIL|" & strTextFileofAttachments & "|"
                    subSendMessage(attachmentOfWord)
                Else
                    ' Without both folders, the list of files is written to a temp file and
                    ' announced with ATTACH_FILES_TO_NEW_MAIL.
                    strDefaultNewMail = strDestinationPdfNameWithPath
                    strMsgDetailOfNewMail = blnPdfPdfCorn
                    If My.Computer.FileSystem.FileExists(strMsgDetailOfNewMail) Then
                        strDefaultNewMail = strDefaultNewMail & vbCrLf & strMsgDetailOfNewMail
                    End If
                    On Error GoTo L1
                    strCustomeAttachmentStringsOfPdf_file = strDefaultNewMail
                    Dim strTextFileofAttachments As String = fncClearEndSlash(GetWindowsTempEpoFolder()) & "\" & GenerateRandomString(7) & ".txt"
                    On Error Resume Next
                    My.Computer.FileSystem.WriteAllText(strTextFileofAttachments, strCustomeAttachmentStringsOfPdf_file, False)
                    attachmentOfWord = "ATTACH_FILES_TO_NEW_MAIL|" & strTextFileofAttachments & "|"
                    subSendMessage(attachmentOfWord)
                End If
            Else

                ' Plain merges only announce the generated path.
                subSendMessage("PDF_GENERATED|" & strDestinationPdfNameWithPath & "|")
            End If

        End If

        ' Returns the final destination, reflecting the overwrite policy, the .pdf.tmp fallback, a
        ' name chosen by CombinePdfs or the password action applied above.
        Return strDestinationPdfNameWithPath

        Exit Function
' L1 logs the error with Erl and exits with the function's default value, Nothing.
L1:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DocumentMerger.Main")
        Exit Function

    End Function

    ''' <summary>
    ''' Removes a single trailing slash or backslash: "C:\Temp\" becomes "C:\Temp", "C:\\" becomes
    ''' "C:\", and an empty string stays empty. Callers then add their own backslash.
    ''' </summary>
    Public Function fncClearEndSlash(strPath As String) As String
        On Error Resume Next
        Dim strOut As String = ""
        If Right(strPath, 1) = "/" Or Right(strPath, 1) = "\" Then
            strOut = Left(strPath, Len(strPath) - 1)
        Else
            strOut = strPath
        End If
        Return strOut
        Err.Clear()
        Exit Function

    End Function


    ''' <summary>
    ''' Cleans a display name for bookmark use. Null becomes empty, and every "  -.htm" (two spaces
    ''' first) is removed, so "Mail.msg  -.htm" gives "Mail.msg". Errors are skipped, returning
    ''' whatever was set so far.
    ''' </summary>
    Public Function GetFormattedSourceNameForMsgEml(strName As String) As String
        On Error GoTo L1
        On Error Resume Next
        GetFormattedSourceNameForMsgEml = fNZ(strName, VariantType.Char)
        GetFormattedSourceNameForMsgEml = Replace(GetFormattedSourceNameForMsgEml, "  -.htm", "")
        Err.Clear()
        Exit Function
L1:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DocumentProcess.GetFormattedSourceNameForMsgEml")
        Exit Function
    End Function

    ''' <summary>
    ''' Deletes outlines from the last index down to 0, so each RemoveAt leaves the lower indexes
    ''' valid. It runs when existing bookmarks are not to be kept in the combined file.
    ''' </summary>
    Private Sub RemoveExistingBookmarks(ByRef objPdfDoc As PdfDocument)
        On Error Resume Next
        'remove outline if existing
        If objPdfDoc Is Nothing Then Exit Sub
        If objPdfDoc.Outlines Is Nothing Then Exit Sub
        Dim intTotal As Integer = objPdfDoc.Outlines.Count
        If intTotal <= 0 Then Exit Sub
        For lngPdf = intTotal - 1 To 0 Step -1
            objPdfDoc.Outlines.RemoveAt(lngPdf)
        Next
        Err.Clear()
        Exit Sub
L1:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DocumentProcess.RemoveExistingBookmarks")
        Exit Sub
    End Sub


    ''' <summary>
    ''' Strips the page-count suffix from a bookmark title. If the helper yields "3" for "Mail.msg
    ''' (3 Pages)", the text "(3 Pages)" is removed and Trim leaves "Mail.msg". Titles without a
    ''' suffix come back trimmed.
    ''' </summary>
    Private Function GetBookmarkNameWithoutPagesTitle(strBookmarkName As String) As String
        On Error GoTo L0
        Dim strOut As String = ""
        Dim strPages As String = ""
        strPages = GetContentBetweenTwoPhrasesRev(strBookmarkName, Page_Start, Page_End)
        GetBookmarkNameWithoutPagesTitle = Trim(Replace(strBookmarkName, Page_Start & strPages & Page_End, ""))
        Exit Function
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DocumentProcess.GetBookmarkNameWithoutPagesTitle")
        Exit Function
    End Function

    ''' <summary>
    ''' Draws form field appearances into the page content before the pages are copied into the
    ''' merge, unless the setting says no. Push buttons and fields without an appearance are
    ''' skipped. When the form asks for appearances to be regenerated, each one is refreshed first.
    ''' An error on one field is skipped and the loop goes on.
    ''' </summary>
    Private Sub FlattenInteractiveFormFieldsInPdf(ByRef document As PdfDocument)

        On Error Resume Next
        If mGlobal.objGlobalSettings.FlattenFormFields = enApplyFlattenFormFields.enApplyFlattenFormFieldsNo Then Exit Sub

        If document Is Nothing Then Exit Sub
        If document.Form Is Nothing Then Exit Sub
        If document.Form.Fields Is Nothing Then Exit Sub
        If document.Form.Fields.Count = 0 Then Exit Sub

        On Error Resume Next
        Dim needAppearances As Boolean = document.Form.NeedAppearances

        For Each field In document.Form.Fields

            On Error Resume Next
            If field.FieldType = GemBox.Pdf.Forms.PdfFieldType.PushButton Then
                Continue For
            End If

            If needAppearances Then
                field.Appearance.Refresh()
            End If

            Dim appearance = field.Appearance.Get()
            If appearance Is Nothing Then
                Continue For
            End If

            On Error Resume Next
            field.Page.Content.DrawAnnotation(field)
        Next

        Err.Clear()
        Exit Sub
L1:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "EmailToPDFManipulation.FlattenInteractiveFormFieldsInPdf")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Copies the pages of every readable PDF in PdfFiles, in array order, into one new document
    ''' and saves it. In append mode the result goes to a temp file that then replaces
    ''' OnePdfOutputFile; otherwise it is saved straight to OnePdfOutputFile. sourceFileNames
    ''' supplies bookmark titles by the same index. Returns True once saving and file placement
    ''' finish, and False on any error reaching L4. ParentPdfPassword carries the password of the
    ''' appended destination.
    ''' </summary>
    Public Function CombinePdfs(blnAppendMode As Boolean, PdfFiles() As String, sourceFileNames() As String, ByRef OnePdfOutputFile As String, CreateNewOutputFileIfExisted As Boolean, Optional ByRef strExistingAttachmentsOfPdf_folder As String = "", Optional ByRef ParentPdfPassword As String = "", Optional blnSkipDeleteOfOriginalFile As Boolean = False) As Boolean
        On Error GoTo L4
        CombinePdfs = False
        Dim dblpdfCombinedSize As Double = 0
        Dim outputPdfFile As String
        Dim pdfFile As String
        Dim sourceFileName As String
        Dim i As Integer
        Dim sourceFileNameFormatted As String = String.Empty
        Dim tempFileName As String = ""
        Dim blnHasOnlyOneAttachment As Boolean = False
        Dim outputPath As String = String.Empty

        If blnAppendMode = True Then
            outputPath = My.Computer.FileSystem.GetTempFileName
        Else
            outputPath = OnePdfOutputFile
        End If

        ' The new document gets document info and an outline-first page mode. Its title is the
        ' output file name without extension.
        Dim outputPdfDocument As New GemBox.Pdf.PdfDocument()
        Dim saveOptions As New GemBox.Pdf.PdfSaveOptions()

        outputPdfDocument.ViewerPreferences.NonFullScreenPageMode = PdfPageMode.UseOutlines
        outputPdfDocument.Info.Title = System.IO.Path.GetFileNameWithoutExtension(OnePdfOutputFile)
        outputPdfDocument.Info.Author = "Email to PDF for Outlook"
        outputPdfDocument.Info.Subject = "Merged PDF generated from PeldeNor Email to PDF add-in"
        outputPdfDocument.Info.Keywords = "Report, Merged PDF," & System.IO.Path.GetFileName(OnePdfOutputFile)
        outputPdfDocument.Info.CreationDate = System.DateTime.Now

        Dim ffName As String = ""

        Dim pdfDoc As PdfDocument = Nothing

        Dim pageCountOfSingleDocument As Integer
        Dim totalPages As Integer
        Dim pageIndex As Integer
        Dim marginInFromBothSides As Double = 50
        Dim marginInFromTop As Double = 50
        Dim marginInFromBottom As Double = 50
        Dim viewType As PdfDestinationViewType = PdfDestinationViewType.FitPage

        Dim destinationpage As PdfPage = Nothing

        Dim topLevelOutline As PdfOutline = Nothing
        Dim childLevelOutline As PdfOutline = Nothing

        Dim parentBookmarkName As String = ""
        Dim childBookmarkName As String = ""
        Dim outlineParent As PdfOutline = Nothing
        Dim dicBookmarks As New Collection
        Dim childBMKey As String = ""
        Dim parentBMKey As String = ""

        Dim destinationPages As PdfPages = Nothing
        Dim sourceViewType As PdfDestinationViewType = PdfDestinationViewType.FitPage
        ' totalPages counts input paths, not pages. An empty array skips everything and returns
        ' False.
        totalPages = PdfFiles.Length
        If totalPages > 0 Then

            Dim pdfSourceIndex As Integer
            Dim bIsSourceNull As Boolean
            For pdfSourceIndex = 0 To PdfFiles.Length - 1
                outputPdfFile = PdfFiles(pdfSourceIndex)
                ' ffName is reset for every source, so each non-destination file is opened with no
                ' stored password and prompts on its own.
                ffName = ""
                If Trim(fNZ(outputPdfFile, VariantType.Char)) <> "" Then
                    ' A missing .pdf.tmp path falls back to the .pdf path. Paths that still don't
                    ' exist, and blank ones, are skipped without failing the merge.
                    If Not My.Computer.FileSystem.FileExists(outputPdfFile) Then
                        outputPdfFile = Replace(outputPdfFile, ".pdf.tmp", ".pdf")
                    End If
                    If My.Computer.FileSystem.FileExists(outputPdfFile) Then
                        sourceFileNameFormatted = ""

                        On Error Resume Next
                        ' A name list shorter than the file list raises an index error that is
                        ' skipped. The title then stays empty, so that file gets no bookmark.
                        If sourceFileNames.Count > 0 Then
                            sourceFileNameFormatted = GetFormattedSourceNameForMsgEml(sourceFileNames(pdfSourceIndex))
                        End If
                        Err.Clear()

                        On Error GoTo L4
                        ' The destination being appended opens with, and updates, the caller's
                        ' password; every other file uses its own.
                        If blnAppendMode And (Replace(OnePdfOutputFile, ".PASSWORD", "") = outputPdfFile) Then
                            TryPasswordProtectedPDF(pdfDoc, outputPdfFile, ParentPdfPassword)
                        Else
                            TryPasswordProtectedPDF(pdfDoc, outputPdfFile, ffName)
                        End If

                        ' When loading failed, pdfDoc is Nothing and the Else branch embeds the
                        ' file in the output as an attachment instead of merging its pages.
                        If Not pdfDoc Is Nothing Then
                            If mGlobal.objGlobalSettings.RetainExistingBookmarksInCombinedPdf = enYesNo.eyNo Then
                                RemoveExistingBookmarks(pdfDoc)
                            End If

                            'added to pop the outlook form or pdf exported field value after generation in combined pdfs
                            FlattenInteractiveFormFieldsInPdf(pdfDoc)

                            pageCountOfSingleDocument = pdfDoc.Pages.Count
                            If pageCountOfSingleDocument > 0 Then

                                ' Only multi-page files get a count: "Mail.msg" with 3 pages
                                ' becomes "Mail.msg (3 Pages)", while a one-page file keeps its
                                ' title.
                                If mGlobal.objGlobalSettings.intAddPagesCountInBookmark <> enYesNo.eyNo Then
                                    If sourceFileNameFormatted <> "" Then
                                        If pageCountOfSingleDocument > 1 Then
                                            sourceFileNameFormatted = sourceFileNameFormatted & " (" & pageCountOfSingleDocument & Page_End
                                        End If
                                    End If
                                End If

                                ' Embedded files of every source except the destination are
                                ' extracted into a temp folder, which is created the first time it
                                ' is needed. Each file name is prefixed with the source's name,
                                ' with .pdf.tmp shown as .pdf, and PerformPDFMerger re-embeds
                                ' these files into the result.
                                If Replace(OnePdfOutputFile, ".PASSWORD", "") <> outputPdfFile Then
                                    If strExistingAttachmentsOfPdf_folder = "" Then
                                        strExistingAttachmentsOfPdf_folder = GetWindowsTempFolderGUID
                                    End If

                                    If Not strExistingAttachmentsOfPdf_folder = "" Then
                                        GetExistingAttachmentsFromPdf(pdfDoc, GetPdfNameWithoutTMP(outputPdfFile), strExistingAttachmentsOfPdf_folder, ffName)
                                    End If
                                End If

                                On Error Resume Next
                                ' Errors while copying pages are skipped. When the clone returns
                                ' nothing, no bookmark is made.
                                destinationPages = outputPdfDocument.Pages.Kids.AddClone(pdfDoc.Pages)
                                Err.Clear()

                                If Not destinationPages Is Nothing Then

                                    On Error GoTo L4
                                    ' Bookmarks point at the first copied page of this file.
                                    destinationpage = destinationPages(0)

                                    If mGlobal.objGlobalSettings.intAddBookmark <> enYesNo.eyNo Then
                                        'add bookmark
                                        If sourceFileNameFormatted <> "" Then
                                            tempFileName = ""
                                            tempFileName = Replace(sourceFileNameFormatted, ".msg.mhtml", ".msg")
                                            tempFileName = Replace(tempFileName, ".eml.mhtml", ".eml")
                                            tempFileName = Replace(tempFileName, ".msg.msg", ".msg")
                                            tempFileName = Replace(tempFileName, ".eml.eml", ".eml")

                                            ' A title not starting with "Attachment:" is a
                                            ' top-level item. It gets a root bookmark, becomes the
                                            ' default parent for the attachment titles that
                                            ' follow, and clears the lookup of nested parents so
                                            ' they don't carry into the next group.
                                            If Left(sourceFileNameFormatted, 11) <> "Attachment:" Then
                                                blnHasOnlyOneAttachment = True
                                            Else
                                                blnHasOnlyOneAttachment = False
                                            End If
                                            If tempFileName <> "" Then
                                                If blnHasOnlyOneAttachment Then
                                                    ' Just simply add bookmark for input file or an attachemnt with number of pages
                                                    topLevelOutline = outputPdfDocument.Outlines.AddLast(tempFileName)

                                                    topLevelOutline.SetDestination(destinationpage, viewType)
                                                    childLevelOutline = Nothing

                                                    dicBookmarks.Clear()
                                                Else
                                                    'With the output file, we treat the outer one as parent, and the inner attachments as children
                                                    'if the child exists then add only children
                                                    parentBMKey = GetParentBookmarkKey(tempFileName)
                                                    If mFileHandling.GetExtensionNameFromFileName(parentBMKey) = ".zip" Then
                                                        outlineParent = GetBookmarkKeyFromCollection(dicBookmarks, tempFileName)
                                                        If outlineParent Is Nothing Then
                                                            outlineParent = GetBookmarkKeyFromCollection(dicBookmarks, parentBMKey)
                                                            If outlineParent Is Nothing Then
                                                                outlineParent = topLevelOutline
                                                            End If
                                                            If Not outlineParent Is Nothing Then
                                                                childLevelOutline = outlineParent.Outlines.AddLast(GetChildFileNameFromBookmarkKey(parentBMKey))
                                                                childLevelOutline.SetDestination(destinationpage, viewType)
                                                            Else
                                                                childLevelOutline = outputPdfDocument.Outlines.AddLast(GetChildFileNameFromBookmarkKey(parentBMKey))
                                                                childLevelOutline.SetDestination(destinationpage, viewType)
                                                            End If
                                                            'add to the list
                                                            If dicBookmarks.Contains(parentBMKey) = False Then
                                                                dicBookmarks.Add(childLevelOutline, parentBMKey)
                                                            End If
                                                        End If
                                                    End If
                                                    'Child level bookmark
                                                    If mFileHandling.GetExtensionNameFromFileName(LCase(Trim(GetBookmarkNameWithoutPagesTitle(tempFileName)))) = ".msg" Then
                                                        outlineParent = GetBookmarkKeyFromCollection(dicBookmarks, tempFileName)
                                                        If outlineParent Is Nothing Then
                                                            outlineParent = topLevelOutline
                                                        End If
                                                        If Not outlineParent Is Nothing Then
                                                            childLevelOutline = outlineParent.Outlines.AddLast(GetChildFileNameFromBookmarkKey(tempFileName))
                                                            childLevelOutline.SetDestination(destinationpage, viewType)
                                                        Else
                                                            childLevelOutline = outputPdfDocument.Outlines.AddLast(GetChildFileNameFromBookmarkKey(tempFileName))
                                                            childLevelOutline.SetDestination(destinationpage, viewType)
                                                        End If
                                                        'add to the list
                                                        If dicBookmarks.Contains(GetBookmarkNameWithoutPagesTitle(tempFileName)) = False Then
                                                            dicBookmarks.Add(childLevelOutline, GetBookmarkNameWithoutPagesTitle(tempFileName))
                                                        End If
                                                        GoTo AddNext
                                                    End If


                                                    ' .eml titles get the same handling as .msg titles.
                                                    If mFileHandling.GetExtensionNameFromFileName(LCase(Trim(GetBookmarkNameWithoutPagesTitle(tempFileName)))) = ".eml" Then
                                                        outlineParent = GetBookmarkKeyFromCollection(dicBookmarks, tempFileName)
                                                        If outlineParent Is Nothing Then
                                                            outlineParent = topLevelOutline
                                                        End If
                                                        If Not outlineParent Is Nothing Then
                                                            childLevelOutline = outlineParent.Outlines.AddLast(GetChildFileNameFromBookmarkKey(tempFileName))
                                                            childLevelOutline.SetDestination(destinationpage, viewType)
                                                        Else
                                                            childLevelOutline = outputPdfDocument.Outlines.AddLast(GetChildFileNameFromBookmarkKey(tempFileName))
                                                            childLevelOutline.SetDestination(destinationpage, viewType)
                                                        End If
                                                        'add to the list
                                                        If dicBookmarks.Contains(GetBookmarkNameWithoutPagesTitle(tempFileName)) = False Then
                                                            dicBookmarks.Add(childLevelOutline, GetBookmarkNameWithoutPagesTitle(tempFileName))
                                                        End If
                                                        GoTo AddNext
                                                    End If

                                                    'no matter what file was input and have child attachments, it will add bookmark child level
                                                    outlineParent = GetBookmarkKeyFromCollection(dicBookmarks, tempFileName)
                                                    If outlineParent Is Nothing Then
                                                        outlineParent = topLevelOutline
                                                    End If
                                                    If Not outlineParent Is Nothing Then
                                                        childLevelOutline = outlineParent.Outlines.AddLast(GetChildFileNameFromBookmarkKey(tempFileName))
                                                        childLevelOutline.SetDestination(destinationpage, viewType)
                                                    Else
                                                        childLevelOutline = outputPdfDocument.Outlines.AddLast(GetChildFileNameFromBookmarkKey(tempFileName))
                                                        childLevelOutline.SetDestination(destinationpage, viewType)
                                                    End If

                                                End If
                                            End If
                                        End If
                                    End If
AddNext:
                                End If
                            End If

                            ' Each source is closed before the next one is loaded, so only one
                            ' input document is open at a time.
                            pdfDoc.Close()
                            pdfDoc = Nothing
                        Else
                            'added embedded attachemnt if password incorrect or cannot be opened
                            EmbedAttachmentToPdfDocument(outputPdfDocument, outputPdfFile, sourceFileNameFormatted)

                        End If
                    Else
                        'the file does not exist => don't  return false
                    End If
                Else
                    'blank file path => don't return false
                End If
            Next pdfSourceIndex

            On Error GoTo L4
            ' Saving errors go to L4 and return False. Input files are moved or deleted only after
            ' a successful save.
            outputPdfDocument.Save(outputPath, saveOptions)
            dicBookmarks.Clear()
            dicBookmarks = Nothing
            outputPdfDocument.Close()
            outputPdfDocument = Nothing

            Dim blnCreateNew As Boolean = False

            Dim strFinalOutputFile As String = OnePdfOutputFile

            ' With CreateNewOutputFileIfExisted False, the original is deleted and
            ' OnePdfOutputFile is reused. With True, a non-overwriting name is chosen and returned
            ' through OnePdfOutputFile, leaving the original in place. Each deletion is followed
            ' by a one-second pause before the file is replaced.
            If blnAppendMode Then
                If My.Computer.FileSystem.FileExists(outputPath) Then
                    'Delete the original PDF
                    If CreateNewOutputFileIfExisted = False Then
                        If My.Computer.FileSystem.FileExists(OnePdfOutputFile) Then
                            On Error Resume Next
                            FileIO.FileSystem.DeleteFile(OnePdfOutputFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                            Err.Clear()
                            Threading.Thread.Sleep(1000)
                        End If
                    Else
                        blnCreateNew = True
                        OnePdfOutputFile = GetFileNamePathWithoutOverwriting(OnePdfOutputFile)
                    End If
                    If Not LCase(outputPath) = LCase(OnePdfOutputFile) Then
                        If My.Computer.FileSystem.FileExists(OnePdfOutputFile) Then
                            'Delete the original PDF
                            On Error Resume Next
                            FileIO.FileSystem.DeleteFile(OnePdfOutputFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                            Err.Clear()
                            Threading.Thread.Sleep(1000)
                        End If
                        On Error Resume Next
                        ' If the move fails and no new name was chosen, one retry moves the temp
                        ' file to a non-overwriting name, which becomes the returned path.
                        My.Computer.FileSystem.MoveFile(outputPath, OnePdfOutputFile, True)
                        If Err.Number Then
                            If blnCreateNew = False Then
                                If Not blnCreateNew Then
                                    OnePdfOutputFile = mFileHandling.GetFileNamePathWithoutOverwriting(OnePdfOutputFile)
                                    My.Computer.FileSystem.MoveFile(outputPath, OnePdfOutputFile, True)
                                End If
                            End If

                        End If
                        Err.Clear()
                    End If
                End If
            End If

            'now remove unwanted merged files..
            On Error GoTo L4
            ' Cleanup deletes every input except the current output path, the path the caller
            ' passed in, and any file found in the start or end lists, which are looked up in
            ' lower case. A failed delete is skipped.
            If blnSkipDeleteOfOriginalFile = False Then
                Dim strFile As String
                Dim blnDeleteFile As Boolean = False

                For Each strFile In PdfFiles
                    blnDeleteFile = False
                    If LCase(strFile) <> LCase(OnePdfOutputFile) And LCase(strFile) <> LCase(strFinalOutputFile) Then
                        ' blnDeleteFile ends up True for a start or end PDF of the user's lists, which stays.
                        If mGlobal.objGlobalSettings.intEmbedPdfsBOF <> enPDFToEmbed.epteNone Then
                            If mGlobal.objGlobalSettings.dicBofList.dicList.ContainsKey(LCase(strFile)) = True Then
                                blnDeleteFile = True
                            End If
                        End If
                        If mGlobal.objGlobalSettings.intEmbedPdfsEOF <> enPDFToEmbed.epteNone Then
                            If mGlobal.objGlobalSettings.dicEofList.dicList.ContainsKey(LCase(strFile)) = True Then
                                blnDeleteFile = True
                            End If
                        End If
                        If blnDeleteFile = False Then
                            On Error Resume Next
                            Dim strParentPath As String = My.Computer.FileSystem.GetParentPath(strFile)
                            My.Computer.FileSystem.DeleteFile(strFile)
                            Err.Clear()
                        End If
                    End If
                Next

            End If

            ' Success is reported even when some inputs were skipped, embedded instead of merged,
            ' or left undeleted.
            CombinePdfs = True
        End If

        Exit Function
L4:
        ' The log includes the current bookmark title and both output paths, to show where the
        ' merge stopped.
        subGlobalErrorHandler(Err.Description & vbCrLf & tempFileName & vbCrLf & "outputPath=" & OnePdfOutputFile & vbCrLf & "strTempMergedPDFPath=" & outputPath & vbCrLf & "blnAppendMode=" & blnAppendMode, Err.Number, Erl, "DocumentProcess.CombinePdfs")
        Exit Function
    End Function

    ''' <summary>
    ''' With no "---", the whole key comes back trimmed. Otherwise GetContentAfterPhrase supplies
    ''' the part after the separator, which becomes the visible child bookmark title.
    ''' </summary>
    Private Function GetChildFileNameFromBookmarkKey(strBookmarkName As String) As String
        On Error GoTo L0
        Dim strOut As String = ""

        Dim lngStart As Integer

        lngStart = InStrRev(strBookmarkName, "---")
        If lngStart > 0 Then
            strOut = GetContentAfterPhrase(strBookmarkName, "---")
        Else
            strOut = strBookmarkName
        End If
        Return Trim(strOut)
        Exit Function
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DocumentProcess.GetChildFileNameFromBookmarkKey")
        Exit Function
    End Function

    ''' <summary>
    ''' InStrRev tests for a separator, and GetContentBeforePhraseRev supplies the text before it. A
    ''' key without "---" yields an empty parent key.
    ''' </summary>
    Private Function GetParentBookmarkKey(strBookmarkName As String) As String
        On Error GoTo L0
        Dim strOut As String = ""

        Dim lngStart As Integer

        lngStart = InStrRev(strBookmarkName, "---")
        If lngStart > 0 Then
            strOut = GetContentBeforePhraseRev(strBookmarkName, "---")
        End If
        Return Trim(strOut)
        Exit Function
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DocumentProcess.GetParentBookmarkKey")
        Exit Function
    End Function

    ''' <summary>
    ''' Looks up the outline recorded under the parent key of a title, matching keys
    ''' case-insensitively as Collection does. It returns Nothing when the key is absent, and
    ''' callers then use the current top-level bookmark.
    ''' </summary>
    Private Function GetBookmarkKeyFromCollection(colBookmarks As Collection, strBookmarkName As String) As PdfOutline
        On Error GoTo L0
        Dim strOut As String = ""
        Dim outline As PdfOutline = Nothing

        strOut = GetParentBookmarkKey(strBookmarkName)
        If colBookmarks.Contains(strOut) Then
            outline = colBookmarks.Item(strOut)
        End If
        Return outline
        Exit Function
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DocumentProcess.GetBookmarkKeyFromCollection")
        Exit Function
    End Function
    ''' <summary>
    ''' Returns the system temp folder plus "\EPO\", with a trailing backslash, creating the folder
    ''' if needed. On error it logs and returns Nothing.
    ''' </summary>
    Private Function GetWindowsTempEpoFolder() As String
        Dim strOut As String = ""
        On Error GoTo L0
        strOut = fncClearEndSlash(My.Computer.FileSystem.SpecialDirectories.Temp) & "\EPO\"
        If Not My.Computer.FileSystem.DirectoryExists(strOut) Then
            My.Computer.FileSystem.CreateDirectory(strOut)
        End If
        Return strOut
        Exit Function
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DocumentProcess.GetWindowsTempEpoFolder")
        Exit Function
    End Function

    ''' <summary>
    ''' Creates a subfolder with a fresh 5-character random name under the EPO temp folder and
    ''' returns its path without a trailing backslash.
    ''' </summary>
    Private Function GetWindowsTempFolderGUID() As String
        Dim strOut As String = ""
        On Error GoTo L0
        strOut = fncClearEndSlash(GetWindowsTempEpoFolder) & "\" & GenerateRandomString(5)
        If Not My.Computer.FileSystem.DirectoryExists(strOut) Then
            My.Computer.FileSystem.CreateDirectory(strOut)
        End If
        Return strOut
        Exit Function
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DocumentProcess.GetWindowsTempFolderGUID")
        Exit Function
    End Function

    ''' <summary>
    ''' Applies the enabled page numbers, title caption, watermark, Bates numbering, unique
    ''' identifier, password and signature to an existing PDF in place. The file is opened only if
    ''' at least one option is active; the unique identifier alone does not count. It is saved only
    ''' if some step reports a change, and SuccessPassword returns the password that opened it.
    ''' </summary>
    Public Sub AddPageNumberAndFooterCaption(strPdfFile As String, Optional blnAppendMode As Boolean = False, Optional ByRef SuccessPassword As String = "")
        On Error GoTo L0
        'Add page number first if required

        Dim blnPageNumberOption = False

        Dim blnCaptionOption = False

        Dim blnWatermarkOption = False

        Dim blnEncryptionToggle As Boolean = False

        Dim blnBatesOption As Boolean = False
        Dim blnEmbedSig As Boolean = False
        Dim blnEmbedUID As Boolean = False

        Dim blnBatesRequired As Boolean = False
        Dim blnWatermarkRequired As Boolean = False

        Dim blnPasswordSettingUpRequired As Boolean = False
        Dim blnSignatureSettingUpRequired As Boolean = False

        Dim blnUserForcedEncrypt As Boolean = False
        Dim blnUserForcedSignature As Boolean = False

        Dim doc As PdfDocument = Nothing

        Dim strCorrectPassword As String = ""

        Dim blnToggleForPasswordApplied As Boolean = False
        Dim blnToggleForSignatureApplied As Boolean = False
        Dim blnAnyOptionSelected As Boolean = False

        Dim old_pdf As String = ""
        ' ".pdf.PASSWORD" becomes ".pdf" and ".pdf.tmp.PASSWORD" becomes ".pdf.tmp"; other names
        ' pass through unchanged. A missing file ends the call silently.
        old_pdf = Replace(strPdfFile, ".pdf.PASSWORD", ".pdf")
        old_pdf = Replace(old_pdf, ".pdf.tmp.PASSWORD", ".pdf.tmp")

        If Not My.Computer.FileSystem.FileExists(old_pdf) Then Exit Sub

        ' The integer setting converts to Boolean, where nonzero means on. In append mode, the
        ' appended-PDF setting then decides instead.
        blnPageNumberOption = mGlobal.objGlobalSettings.intAddPageNumber

        If blnPageNumberOption = True Then
            If blnAppendMode = True Then
                blnPageNumberOption = mGlobal.objGlobalSettings.intAddPageNumberToAppendedPDF
            End If
        End If

        If mGlobal.objGlobalSettings.intAddTitleCaption Then
            If Trim(mGlobal.objGlobalSettings.strTitleCaption) <> "" Then
                blnCaptionOption = True
            End If
        End If

        ' A Bates template name turns the option on regardless of mode, but Bates is applied only
        ' when the mode's security switch is also on.
        If Trim(mMain.PDFBates.BatesTemplateName) <> "" Then
            blnBatesOption = True
        End If

        Dim originalOption As Boolean = False

        ' Each output mode has its own watermark, Bates and security switches. Modes not listed
        ' leave all three off.
        Select Case mMain.PdfMode
            Case ePdfMode.eSave
                If mGlobal.objGlobalSettings.intWatermarkPdfFileSystem Then
                    blnWatermarkOption = True
                End If

                If mGlobal.objGlobalSettings.intBatesPdfFileSystem Then
                    blnBatesOption = True
                End If

                If mGlobal.objGlobalSettings.intSecurityPdfFileSystem Then
                    originalOption = True
                End If
            Case ePdfMode.eForward
                If mGlobal.objGlobalSettings.intWatermarkPdfForwarded Then
                    blnWatermarkOption = True
                End If

                If mGlobal.objGlobalSettings.intBatesPdfForwarded Then
                    blnBatesOption = True
                End If

                If mGlobal.objGlobalSettings.intSecurityPdfForwarded Then
                    originalOption = True
                End If
            Case ePdfMode.eAppend
                If mGlobal.objGlobalSettings.intWatermarkPdfAppended Then
                    blnWatermarkOption = True
                End If

                If mGlobal.objGlobalSettings.intBatesPdfAppended Then
                    blnBatesOption = True
                End If

                If mGlobal.objGlobalSettings.intSecurityPdfAppended Then
                    originalOption = True
                End If
            Case ePdfMode.eConverted
                If mGlobal.objGlobalSettings.intWatermarkPdfConverted Then
                    blnWatermarkOption = True
                End If

                If mGlobal.objGlobalSettings.intBatesPdfConverted Then
                    blnBatesOption = True
                End If

                If mGlobal.objGlobalSettings.intSecurityPdfConverted Then
                    originalOption = True
                End If
            Case ePdfMode.eEmbed
                If mGlobal.objGlobalSettings.intWatermarkPdfEmbeded Then
                    blnWatermarkOption = True
                End If

                If mGlobal.objGlobalSettings.intBatesPdfEmbeded Then
                    blnBatesOption = True
                End If

                If mGlobal.objGlobalSettings.intSecurityPdfEmbeded Then
                    originalOption = True
                End If
        End Select


        ' A watermark needs content: an image path, or text that is not blank once its lines are
        ' joined and trimmed.
        If PDFWatermark.WatermarkType = mSecurityWatermark.enWatermarkType.eWmtImage Then
            If PDFWatermark.WatermarkImagePath <> "" Then
                blnWatermarkRequired = True
            End If
        ElseIf PDFWatermark.WatermarkType = mSecurityWatermark.enWatermarkType.eWmtText Then
            If Not PDFWatermark.watermarkText Is Nothing Then
                Dim strCatText = Trim(String.Join(vbCrLf, PDFWatermark.watermarkText))
                If strCatText <> "" Then
                    blnWatermarkRequired = True
                End If
            End If
        End If

        blnPasswordSettingUpRequired = IsPasswordApplied()
        blnSignatureSettingUpRequired = IsSignatureApplied()
        ' Password, signature and Bates each also need the mode's security switch. The watermark
        ' needs both content and the mode's watermark switch.
        blnToggleForPasswordApplied = blnPasswordSettingUpRequired And originalOption
        blnToggleForSignatureApplied = blnSignatureSettingUpRequired And originalOption
        blnBatesRequired = blnBatesOption And originalOption
        blnWatermarkRequired = blnWatermarkRequired And blnWatermarkOption
        blnAnyOptionSelected = blnPageNumberOption Or blnCaptionOption Or blnWatermarkRequired Or blnBatesRequired Or blnToggleForPasswordApplied Or blnToggleForSignatureApplied

        If blnAnyOptionSelected Then
            ' Opening may prompt for a password. If it fails or is cancelled, nothing is applied
            ' and the file is left as it was.
            If TryPasswordProtectedPDF(doc, old_pdf, strCorrectPassword) Then
                If Not doc Is Nothing Then
                    SuccessPassword = strCorrectPassword
                    ' Page numbers come first, and AddTitleCaption is told whether they were
                    ' added. Password and signature come last, after the content changes.
                    If blnPageNumberOption Then
                        AddPageNumberToPdf(doc)
                        blnPageNumberOption = True
                    End If

                    If blnCaptionOption Then
                        AddTitleCaption(doc, blnPageNumberOption)
                    End If

                    If blnWatermarkRequired Then
                        blnWatermarkRequired = AddWatermarkToPdf(doc)
                    End If

                    If blnBatesRequired Then
                        blnBatesRequired = AddBatesToPdf(doc)
                    End If

                    If mGlobal.objGlobalSettings.EmbedUniqueIdentifierToPdf Then
                        blnEmbedUID = AddUniqueIdentifierToPdf(doc)
                    End If

                    If blnToggleForPasswordApplied Then
                        'still check pass or not whether user selected encrypted or not .
                        blnToggleForPasswordApplied = ApplyPasswordToPdf(doc)
                    End If

                    If blnToggleForSignatureApplied Then
                        'still check pass or not whether user selected encrypted or not .
                        blnToggleForSignatureApplied = AddSignatureToPdf(doc)
                    End If

                    ' Each step's result has replaced its flag above, so a step that reports
                    ' failure does not by itself force a save.
                    blnEncryptionToggle = blnPageNumberOption Or blnCaptionOption Or blnWatermarkRequired Or blnBatesRequired Or blnToggleForPasswordApplied Or blnToggleForSignatureApplied Or blnEmbedUID

                    If blnEncryptionToggle Then
                        doc.Save()
                    End If
                    doc.Close()
                    doc = Nothing
                    If blnDebugMode Then
                        MsgBox("AddPageNumberAndFooterCaption Function : " & vbCrLf & old_pdf & vbCrLf & ("" & My.Computer.FileSystem.FileExists(old_pdf)))
                    End If

                End If
            End If
        End If
        Exit Sub
L0:
        ' On error the document is closed without saving.
        If Not doc Is Nothing Then
            doc.Close()
        End If
        doc = Nothing
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "EmailToPDFManipulation.AddPageNumber")
    End Sub

    ''' <summary>
    ''' Writes each embedded file of an already opened PDF to strFolder as
    ''' "&lt;filename&gt;_&lt;valid name&gt;", overwriting a file of the same name. Errors are
    ''' skipped statement by statement, so one bad attachment doesn't stop the rest.
    ''' </summary>
    Private Sub GetExistingAttachmentsFromPdf(docPdf As PdfDocument, filename As String, strFolder As String, CorrectPassword As String)
        On Error Resume Next
        If docPdf Is Nothing Then Exit Sub
        If docPdf.EmbeddedFiles Is Nothing Then Exit Sub

        Dim strFile As String = ""
        Dim strExtension As String = ""
        'key = EmbeddedFile object
        If docPdf.EmbeddedFiles.Count > 0 Then
            For Each attachment In docPdf.EmbeddedFiles
                Dim fileSpecification = attachment.Value
                Dim description = fileSpecification.Description
                If description Is Nothing OrElse Not description.EndsWith(fileSpecification.Name, StringComparison.Ordinal) Then
                    description = fileSpecification.Name
                End If
                Dim embeddedFile = fileSpecification.EmbeddedFile
                strFile = fncClearEndSlash(strFolder) & "\" & filename & "_" & mFileHandling.GetValidWindowsFileName(fileSpecification.Name)
                ' Once the full path reaches 260 characters, the base name is shortened with
                ' GetFileName50characters and the original extension is reattached with its dot.
                If Len(strFile) >= 260 Then
                    strExtension = mFileHandling.GetExtensionNameWithoutDotFromFileName(fileSpecification.Name)
                    If strExtension <> "" Then strExtension = "." & strExtension
                    strFile = fncClearEndSlash(strFolder) & "\" & filename & "_" & mFileHandling.GetFileName50characters(mFileHandling.GetValidWindowsFileName(mFileHandling.GetFileNameWithoutExtension(fileSpecification.Name))) & strExtension

                End If

                Using stream = embeddedFile.OpenRead()
                    Using fileStream = New System.IO.FileStream(strFile, System.IO.FileMode.Create)
                        stream.CopyTo(fileStream)
                    End Using
                End Using
            Next
        End If


        Exit Sub
L1:
        subGlobalErrorHandler(Err.Description & vbCrLf & vbCrLf & "strFile=" & strFile, Err.Number, Erl, "EmailToPDFManipulation.GetExistingAttachmentsFromPdf")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Opens the PDF, prompting if needed and updating correctPassword, and writes every embedded
    ''' file to strFolder under its valid Windows name. Returns the number of embedded entries.
    ''' Returns 0 when the file is missing, cannot be opened, has no embedded files, or an error
    ''' reaches L1, which closes the document first.
    ''' </summary>
    Public Function GetAttachments(PdfFile As String, ByRef correctPassword As String, strFolder As String) As Integer
        On Error GoTo L1
        Dim intFilecount As Integer = 0

        If Not My.Computer.FileSystem.FileExists(PdfFile) Then Exit Function

        Dim doc As PdfDocument = Nothing
        If Not TryPasswordProtectedPDF(doc, PdfFile, correctPassword) Then Exit Function

        If doc Is Nothing Then Exit Function

        If doc.EmbeddedFiles Is Nothing Then
            doc.Close()
            doc = Nothing
            Exit Function
        End If

        Dim strFile As String = ""
        Dim m_lngAttachments As Integer = 0

        On Error Resume Next
        ' If reading the count fails, the document is treated as having no attachments.
        m_lngAttachments = doc.EmbeddedFiles.Count
        Err.Clear()

        On Error GoTo L1
        'key = EmbeddedFile object
        If m_lngAttachments > 0 Then
            For Each attachment In doc.EmbeddedFiles
                intFilecount = intFilecount + 1
                Dim fileSpecification = attachment.Value
                Dim embeddedFile = fileSpecification.EmbeddedFile

                ' Two entries with the same valid name go to the same path; the later one
                ' overwrites the earlier, yet both are counted.
                strFile = fncClearEndSlash(strFolder) & "\" & mFileHandling.GetValidWindowsFileName(fileSpecification.Name)

                Using stream = embeddedFile.OpenRead()
                    Using fileStream = New System.IO.FileStream(strFile, System.IO.FileMode.Create)
                        stream.CopyTo(fileStream)
                    End Using
                End Using
            Next
        End If
        doc.Close()
        doc = Nothing
        GetAttachments = intFilecount

        Exit Function
L1:
        If Not doc Is Nothing Then
            doc.Close()
            doc = Nothing
        End If
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "FileModule.GetAttachments")
        Exit Function
    End Function

    ''' <summary>
    ''' Adds the files in strAttachments to a PDF on disk and saves it. Captions from strNames and
    ''' counts from strAttachmentsCount are CRLF lists, indexed by the number of files embedded so
    ''' far, so a missing file doesn't use up a caption. Returns the untagged PDF path, even when
    ''' the file can't be opened; errors go to L1 and return Nothing.
    ''' </summary>
    Public Function EmbedAttachmentToExistingPdfFile(strPdfFile As String, strAttachments() As String, Optional strNames As String = "", Optional strAttachmentsCount As String = "", Optional ByRef correctPassword As String = "", Optional blnSourceNameFromFileName As Boolean = False, Optional EmailSubject As String = "") As String
        '***********************************************************************************************************
        'Purpose  :  embed one or many attachments to single pdf for merge pdf
        'NEED     :  Name of PDF File to embed, array of attachments to embed and array of captions
        'RETURN   :  Name of the PDF File
        '***********************************************************************************************************
        On Error GoTo L1

        ' An empty array returns Nothing at once.
        If strAttachments.Count = 0 Then Exit Function
        Dim pdfFile As String = strPdfFile
        If InStr(pdfFile, ".PASSWORD") > 0 Then
            pdfFile = Replace(pdfFile, ".PASSWORD", "")
        End If

        Dim doc As PdfDocument = Nothing
        If Not TryPasswordProtectedPDF(doc, pdfFile, correctPassword) Then Return pdfFile

        Dim attachment As PdfFileSpecification = Nothing
        Dim fileExtension As String = ""
        Dim fileName As String = ""
        Dim lngEmbeded As Integer = 0
        Dim lngCount As Integer = 0
        Dim formattedName As String = ""
        Dim arrCaption
        Dim arrCount
        Dim fileAttachmentCount As Integer = 0
        Dim fileDescription As String = ""

        If Not strNames = "" Then
            arrCaption = Split(strNames, vbCrLf)
        End If

        If Not strAttachmentsCount = "" Then
            arrCount = Split(strAttachmentsCount, vbCrLf)
        End If

        For Each fileName In strAttachments
            If My.Computer.FileSystem.FileExists(fileName) Then
                fileExtension = mFileHandling.GetExtensionNameFromFileName(fileName)
                ' Files without an extension are skipped. lngCount counts the rest, even when
                ' adding one fails.
                If fileExtension <> "" Then
                    lngCount = lngCount + 1
                    If strNames = "" Then
                        formattedName = mFileHandling.fncGetFileName(fileName)
                    Else
                        ' A caption is given without an extension, and the file's extension is
                        ' appended: "Invoice" with ".pdf" gives "Invoice.pdf". An empty caption
                        ' falls back to the file name.
                        formattedName = arrCaption(lngEmbeded)
                        If formattedName = "" Then
                            formattedName = mFileHandling.fncGetFileName(fileName)
                        Else
                            formattedName = formattedName & fileExtension
                        End If
                    End If
                    formattedName = mFileHandling.RemoveDiacritics(formattedName)
                    ' Names holding the "---" nesting separator are shortened only once they
                    ' exceed 80 characters.
                    If InStr(formattedName, "---") > 0 And Len(formattedName) > 80 Then
                        formattedName = mFileHandling.getFileNameWithoutInnerAttachmentSpace(formattedName)
                    End If
                    On Error Resume Next
                    attachment = doc.EmbeddedFiles.Add(fileName).Value
                    Err.Clear()
                    On Error GoTo L1
                    If Not attachment Is Nothing Then
                        ' With counts given, the description states the count: 0 gives "No
                        ' Attachments", 1 gives "1 Attachment", and 4 gives "4 Attachments".
                        ' Otherwise a subject gives "Subject (Attachment #2)" for the second file
                        ' embedded. Without a subject, the description is "Attachment of …" or
                        ' "Attachment 2".
                        If Not strAttachmentsCount = "" Then
                            fileAttachmentCount = fNZ(arrCount(lngEmbeded), VariantType.Integer)
                            If fileAttachmentCount = 0 Then
                                fileDescription = "No Attachments"
                            ElseIf fileAttachmentCount = 1 Then
                                fileDescription = fileAttachmentCount & " Attachment"
                            Else
                                fileDescription = fileAttachmentCount & " Attachments"
                            End If
                            attachment.Description = fileDescription
                        Else
                            If EmailSubject = "" Then
                                If blnSourceNameFromFileName Then
                                    If InStr(formattedName, ".pdf_") > 0 Then
                                        fileDescription = "Attachment of " & GetContentBeforePhrase(formattedName, ".pdf_") & "pdf"
                                    Else
                                        fileDescription = "Attachment of " & formattedName
                                    End If
                                Else
                                    fileDescription = "Attachment " & (lngEmbeded + 1)
                                End If
                            Else
                                fileDescription = EmailSubject & " (Attachment #" & lngEmbeded + 1 & ")"

                            End If
                            attachment.Description = fileDescription
                        End If
                        attachment.Name = formattedName
                        lngEmbeded = lngEmbeded + 1
                    End If
                End If
            End If
        Next

        ' The document is saved only when at least one file with an extension was seen, and it is
        ' then set to open with the attachments panel.
        If lngCount > 0 Then
            doc.PageMode = PdfPageMode.UseAttachments
            doc.Save()
        End If
        doc.Close()
        doc = Nothing
        EmbedAttachmentToExistingPdfFile = pdfFile
        Exit Function
L1:
        subGlobalErrorHandler(Err.Description & vbCrLf & vbCrLf & "strAppendedPdfFile=" & pdfFile, Err.Number, Erl, "EmailToPDFManipulation.EmbedAttachmentToExistingPdfFile")
        Exit Function
    End Function

    ''' <summary>
    ''' Embeds one file into an open document without saving; CombinePdfs uses it for sources it
    ''' couldn't load. The name is the file name without diacritics, shortened when it contains
    ''' "---" and exceeds 80 characters. The description is strCaption, or that name when strCaption
    ''' is empty. Missing or extension-less files are ignored.
    ''' </summary>
    Public Function EmbedAttachmentToPdfDocument(ByRef document As PdfDocument, strAttachmentFile As String, strCaption As String) As Boolean
        'Parameter In - document - PdfDocument object
        '             - strAttachmentFile - File path and name to the individual file to be attached to PdfDocument
        '             - strCaption - caption/description of the attachment as it would appear in the attachments panel of the PDF
        On Error GoTo L0

        Dim spec As GemBox.Pdf.PdfFileSpecification = Nothing
        Dim fileExtension As String = ""
        Dim blnIsAdded As Boolean = False
        Dim fileName As String = ""
        If My.Computer.FileSystem.FileExists(strAttachmentFile) Then
            fileExtension = mFileHandling.GetExtensionNameFromFileName(strAttachmentFile)
            If fileExtension <> "" Then
                fileName = mFileHandling.fncGetFileName(strAttachmentFile)
                fileName = mFileHandling.RemoveDiacritics(fileName)
                If InStr(fileName, "---") > 0 And Len(fileName) > 80 Then
                    fileName = mFileHandling.getFileNameWithoutInnerAttachmentSpace(fileName)
                End If
                On Error Resume Next
                spec = document.EmbeddedFiles.Add(strAttachmentFile).Value
                Err.Clear()
                On Error GoTo L0
                If Not spec Is Nothing Then
                    If strCaption = "" Then strCaption = fileName
                    spec.Description = strCaption
                    spec.Name = fileName
                End If
            End If
        End If

        If blnIsAdded = True Then
            document.PageMode = PdfPageMode.UseAttachments
        End If

        Exit Function

L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mPDFMerger.EmbedAttachmentToPdfDocument")
        Exit Function
    End Function

    ''' <summary>
    ''' Builds "&lt;prefix&gt;.pdf # Attachment &lt;n&gt; - &lt;name&gt;": prefix "Report" with
    ''' "a.docx" and 2 gives "Report.pdf # Attachment 2 - a.docx". A prefix whose extension is
    ''' already .pdf, compared in lower case, isn't extended. An empty prefix returns the name
    ''' unchanged.
    ''' </summary>
    Public Function GetAttachmentNameFormat(strPrefix As String, strAttachmentName As String, intCounter As Integer) As String
        On Error GoTo L0

        Dim strNameFormat As String = strAttachmentName
        If strPrefix <> "" Then
            If LCase(mFileHandling.GetExtensionNameFromFileName(strPrefix)) <> ".pdf" Then strPrefix = strPrefix & ".pdf"
            strNameFormat = strPrefix & " # Attachment " & intCounter & " - " & strAttachmentName
        End If

        Return strNameFormat
        Exit Function
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "EmailToPDFManipulation.GetAttachmentNameFormat")
        Exit Function

    End Function

    ''' <summary>
    ''' Uses the same layout without adding .pdf: "Report", "a.docx" and 2 give "Report # Attachment
    ''' 2 - a.docx".
    ''' </summary>
    Public Function GetAttachmentNameFormatWithoutPdfPrefix(strPrefix As String, strAttachmentName As String, intCounter As Integer) As String
        On Error GoTo L0

        Dim strNameFormat As String = strAttachmentName
        If strPrefix <> "" Then
            strNameFormat = strPrefix & " # Attachment " & intCounter & " - " & strAttachmentName
        End If

        Return strNameFormat
        Exit Function
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "EmailToPDFManipulation.GetAttachmentNameFormatWithoutPdfPrefix")
        Exit Function

    End Function

    ''' <summary>
    ''' Copies each existing attachment into the folder under a numbered name, overwriting a file of
    ''' the same name. The counter advances only for files that exist, so the numbering has no gaps.
    ''' The first copy error goes to L1 and stops the remaining copies.
    ''' </summary>
    Public Function CopyAttachmentsToDestinationFolder(strDestinationFolder As String, strAttachments() As String, Optional strAttachmentPrefix As String = "", Optional intPDFType As enPDFExportMode = enPDFExportMode.eIncludeBatesNumber) As String
        '**********************************************************************************************************
        'Copy the attachments but not to PDF for Power User
        'copy the original attachments to the indicated destination folder
        'use format : pdf prefix # Attachment 1 - attachmentName.pdf
        '**********************************************************************************************************
        On Error GoTo L0

        Dim attachmentName As String = ""
        Dim strDestinationAttachment As String = ""
        Dim strName = ""
        Dim lngCounter As Integer = 0

        For Each attachmentName In strAttachments
            If My.Computer.FileSystem.FileExists(attachmentName) Then
                lngCounter = lngCounter + 1
                strName = mFileHandling.fncGetFileName(attachmentName)
                ' A type of 10 uses the format that leaves the prefix as given; every other type
                ' makes the prefix end in .pdf.
                If intPDFType = 10 Then
                    strName = GetAttachmentNameFormatWithoutPdfPrefix(strAttachmentPrefix, strName, lngCounter)
                Else
                    strName = GetAttachmentNameFormat(strAttachmentPrefix, strName, lngCounter)
                End If

                strDestinationAttachment = fncClearEndSlash(strDestinationFolder) & "\" & strName
                ' The combined path is truncated before copying, so long prefixes and names still
                ' yield a usable path.
                strDestinationAttachment = GetTruncatedFullFilePath(strDestinationAttachment)
                My.Computer.FileSystem.CopyFile(attachmentName, strDestinationAttachment, True)
            End If
        Next

        Exit Function
L0:
        subGlobalErrorHandler(Err.Description & vbCrLf & vbCrLf & "strDestinationFile=" & strDestinationAttachment & vbCrLf & vbCrLf & "strAttachmentFile=" & attachmentName, Err.Number, Erl, "EmailToPDFManipulation.CopyAttachmentsToDestinationFolder")
        Exit Function
    End Function

    ''' <summary>
    ''' Rotates a JPEG on disk to match its EXIF Orientation tag (id 274). Value 3 turns it 180
    ''' degrees, 6 turns it 90 degrees clockwise, 8 turns it 270 degrees, and 1 or any other value
    ''' leaves it alone. The bytes are read into memory first, so the bitmap doesn't hold the file
    ''' open and the file can be deleted and rewritten. Returns True only when the file was
    ''' rewritten; errors return False.
    ''' </summary>
    Public Function RotateJPEGFromExifTag(sImageFilePath As String) As Boolean
        On Error GoTo L1
        Dim rotate As System.Drawing.RotateFlipType = System.Drawing.RotateFlipType.RotateNoneFlipNone
        Dim img As Bitmap = Bitmap.FromStream(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(sImageFilePath)))
        Dim propItems As System.Drawing.Imaging.PropertyItem() = img.PropertyItems

        Dim blnSuccess As Boolean = False

        For Each itm As System.Drawing.Imaging.PropertyItem In propItems
            If itm.Id = 274 Then
                ' The orientation is a 16-bit integer read from the first two bytes of the
                ' property value.
                Dim val As Short = BitConverter.ToInt16(itm.Value, 0)
                Select Case val
                    Case 1
                        rotate = System.Drawing.RotateFlipType.RotateNoneFlipNone
                    Case 3
                        rotate = System.Drawing.RotateFlipType.RotateNoneFlipXY
                    Case 6
                        rotate = System.Drawing.RotateFlipType.Rotate90FlipNone
                    Case 8
                        rotate = System.Drawing.RotateFlipType.Rotate270FlipNone
                End Select
            End If
        Next

        'Perform rotations
        If Not rotate = System.Drawing.RotateFlipType.RotateNoneFlipNone Then
            img.RotateFlip(rotate)
            System.IO.File.Delete(sImageFilePath)
            img.Save(sImageFilePath, System.Drawing.Imaging.ImageFormat.Jpeg)
            blnSuccess = True
        End If
        Return blnSuccess
        Exit Function
L1:
        Err.Clear()
        Exit Function

    End Function

    ''' <summary>
    ''' Stream version of the same rotation. It returns a new MemoryStream positioned at 0 that
    ''' holds the rotated JPEG. Nothing means either that no rotation was needed or that an error
    ''' occurred.
    ''' </summary>
    Public Function RotateJPEGFromExifTag(oData As System.IO.Stream) As System.IO.Stream
        On Error GoTo L1
        RotateJPEGFromExifTag = Nothing
        Dim outputStream As System.IO.Stream = Nothing
        Dim rotate As System.Drawing.RotateFlipType = System.Drawing.RotateFlipType.RotateNoneFlipNone
        Dim img As Bitmap = Bitmap.FromStream(oData)
        Dim propItems As System.Drawing.Imaging.PropertyItem() = img.PropertyItems

        For Each itm As System.Drawing.Imaging.PropertyItem In propItems
            If itm.Id = 274 Then
                Dim val As Short = BitConverter.ToInt16(itm.Value, 0)
                Select Case val
                    Case 1
                        rotate = System.Drawing.RotateFlipType.RotateNoneFlipNone
                    Case 3
                        rotate = System.Drawing.RotateFlipType.RotateNoneFlipXY
                    Case 6
                        rotate = System.Drawing.RotateFlipType.Rotate90FlipNone
                    Case 8
                        rotate = System.Drawing.RotateFlipType.Rotate270FlipNone
                End Select
            End If
        Next
        'Perform rotations
        If Not rotate = System.Drawing.RotateFlipType.RotateNoneFlipNone Then
            img.RotateFlip(rotate)
            outputStream = New System.IO.MemoryStream()
            img.Save(outputStream, System.Drawing.Imaging.ImageFormat.Jpeg)
            outputStream.Position = 0
        End If
        Return outputStream

        Exit Function
L1:
        Err.Clear()
        Exit Function

    End Function

    ''' <summary>
    ''' Left-pads the index with zeros to batesDigit characters: (5, 42) gives "00042". An index
    ''' that is already as long or longer, such as (3, 12345), comes back unpadded.
    ''' </summary>
    Public Function GetBatesNumberFormat(batesDigit As Integer, intBatesIndex As Integer) As String
        On Error GoTo L0
        Dim strBatesNumberFormat As String = ""
        Dim charNumberLength As Integer

        charNumberLength = batesDigit - Len(CStr(intBatesIndex))
        If charNumberLength > 0 Then
            For i = 1 To charNumberLength
                strBatesNumberFormat = strBatesNumberFormat & "0"
            Next
        End If
        strBatesNumberFormat = strBatesNumberFormat & intBatesIndex

        GetBatesNumberFormat = strBatesNumberFormat
        Exit Function
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "EmailToPDFManipulation.GetBatesNumberFormat")
        Exit Function

    End Function

    ''' <summary>
    ''' An error message containing "password", in any letter case, counts as a password failure.
    ''' For any other message, the result is Not IsEnglishOS.
    ''' </summary>
    Public Function CheckIfPasswordIncorrect(strErrorMessage As String) As Boolean
        On Error GoTo L0
        Dim blnIsIncorrect As Boolean = False
        If InStr(LCase(strErrorMessage), "password") > 0 Then
            blnIsIncorrect = True
        Else
            blnIsIncorrect = Not IsEnglishOS
        End If
        Return blnIsIncorrect
        Exit Function
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "CheckIfPasswordIncorrect")
        Exit Function
    End Function

    ''' <summary>
    ''' Takes the file name through fncGetFileName and shows ".pdf.tmp" as ".pdf". This name is used
    ''' in prompts, messages and extracted-attachment prefixes.
    ''' </summary>
    Public Function GetPdfNameWithoutTMP(strPdfFileName As String) As String
        On Error GoTo L0
        Dim strName As String = ""
        strName = mFileHandling.fncGetFileName(strPdfFileName)
        strName = Replace(strName, ".pdf.tmp", ".pdf")
        Return strName
        Exit Function
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "GetPdfNameWithoutTMP")
        Exit Function
    End Function

    ''' <summary>
    ''' Reports whether loading raised the LoadingEncrypted event. The handler supplies no password,
    ''' so an encrypted file can end in one of the caught exceptions; these are swallowed because
    ''' only the flag matters. A missing file returns False, the Boolean default.
    ''' </summary>
    Public Function IsPdfPasswordProtected(PdfFile As String) As Boolean
        Dim step_error = 10

        Dim blnPasswordApplied As Boolean

        If My.Computer.FileSystem.FileExists(PdfFile) Then
            step_error = 20

            Dim doc As PdfDocument = Nothing

            step_error = 30

            blnPasswordApplied = False

            step_error = 40
            Dim loadOptions = New PdfLoadOptions()

            step_error = 50
            loadOptions.AuthorizationOnDocumentOpen = True

            step_error = 60

            AddHandler loadOptions.LoadingEncrypted, Sub(sender, e)
                                                         blnPasswordApplied = True
                                                     End Sub

            step_error = 90

            Try
                step_error = 100
                doc = PdfDocument.Load(PdfFile, loadOptions)
                step_error = 110
                doc.Close()
                step_error = 120
                doc = Nothing
                step_error = 130
            Catch ex As InvalidPdfPasswordException
                step_error = 140
            Catch exOther As Exception
                step_error = 150
            End Try


            step_error = 160

            Return blnPasswordApplied

        End If

    End Function

    ''' <summary>
    ''' Loads a PDF into pdfObject and asks for a password only when the file is encrypted. The
    ''' incoming CorrectPassword is tried first without a prompt; after a wrong password the user is
    ''' told and prompted again, until a password works or the prompt is left empty. On success,
    ''' CorrectPassword returns the password used (unchanged for unencrypted files) and the result
    ''' is True. On failure, a message is sent, pdfObject is closed and set to Nothing if it held a
    ''' document, and the result is False. A missing file returns False without touching pdfObject.
    ''' </summary>
    Public Function TryPasswordProtectedPDF(ByRef pdfObject As PdfDocument, restrictedPdf As String, Optional ByRef CorrectPassword As String = "") As Boolean
        Dim step_error = 10

        Dim blnSuccess As Boolean = False

        step_error = 20

        Dim strPassword = CorrectPassword

        step_error = 30

        If My.Computer.FileSystem.FileExists(restrictedPdf) Then

            step_error = 40

            Dim loadOptions = New GemBox.Pdf.PdfLoadOptions()

            step_error = 50

            loadOptions.AuthorizationOnDocumentOpen = True

            step_error = 60

            AddHandler loadOptions.LoadingEncrypted, Sub(sender, pwdEvent)
                                                         Dim isPasswordIncorrect As Boolean

                                                         Do
                                                             If strPassword = "" Then
                                                                 ' This runs on the worker thread: the prompt is shown by
                                                                 ' the thread of the alert window, which owns the windows.
                                                                 Dim subAskPassword As Action = Sub()
                                                                 If Not frmOutlookAlert Is Nothing Then
                                                                     frmOutlookAlert.TopMost = False
                                                                 End If
                                                                 Dim frm As New frmPassword
                                                                 frm.lblEnterPassword.Text = "'" & GetPdfNameWithoutTMP(restrictedPdf) & "' file is password-protected. Please enter a Password."
                                                                 frm.BringToFront()
                                                                 frm.TopMost = True
                                                                 If frm.ShowDialog = DialogResult.OK Then
                                                                     strPassword = frm.tbPassword.Text
                                                                 Else
                                                                     strPassword = ""
                                                                 End If
                                                                 If Not frm Is Nothing Then
                                                                     frm.Close()
                                                                 End If
                                                                 frm = Nothing
                                                                 End Sub
                                                                 If frmOutlookAlert Is Nothing OrElse Not frmOutlookAlert.InvokeRequired Then subAskPassword() Else frmOutlookAlert.Invoke(subAskPassword)
                                                             End If

                                                             ' An empty password, from a cancelled or empty
                                                             ' prompt, ends the loop without setting one, leaving
                                                             ' Load to fail into one of the Catch branches.
                                                             If String.IsNullOrEmpty(strPassword) Then Exit Do

                                                             ' SetPassword reports whether the password opens the
                                                             ' file. A wrong password is cleared, so the next
                                                             ' pass prompts.
                                                             isPasswordIncorrect = Not pwdEvent.SetPassword(strPassword)

                                                             If isPasswordIncorrect Then
                                                                 strPassword = ""
                                                                 MsgBox("The password is incorrect, please try again:")
                                                             End If

                                                         Loop While isPasswordIncorrect


                                                     End Sub

            step_error = 300

            Try
                step_error = 310
                pdfObject = PdfDocument.Load(restrictedPdf, loadOptions)
                step_error = 320
                ' This line is reached only when Load succeeds, so a rejected password never
                ' overwrites the caller's value.
                CorrectPassword = strPassword
                step_error = 330
                blnSuccess = True
                step_error = 340
                ' The alert window was taken off top-most for the prompt, and it is made top-most
                ' again on its own thread.
                If Not frmOutlookAlert Is Nothing Then
                    step_error = 350
                    If frmOutlookAlert.InvokeRequired Then frmOutlookAlert.Invoke(Sub() frmOutlookAlert.TopMost = True) Else frmOutlookAlert.TopMost = True
                    step_error = 360
                End If
                step_error = 370
            Catch pass As InvalidPdfPasswordException
                step_error = 380
                If Not pdfObject Is Nothing Then
                    step_error = 390
                    pdfObject.Close()
                    step_error = 400
                    pdfObject = Nothing
                    step_error = 410
                End If
                step_error = 420
                ' The wording depends on whether items are being merged, in which case the file is
                ' embedded in the parent PDF instead.
                If blnMergeItemsToPDF Then
                    step_error = 430
                    subSendMessage("Invalid Password." & vbCrLf & vbCrLf & "The '" & GetPdfNameWithoutTMP(restrictedPdf) & "' file will be embedded as attachment in parent PDF document.")
                    step_error = 440
                Else
                    step_error = 450
                    subSendMessage("Invalid Password." & vbCrLf & vbCrLf & "The action you had initiated cannot be executed to the '" & GetPdfNameWithoutTMP(restrictedPdf) & "' file.")
                    step_error = 460
                End If
                step_error = 470
                blnSuccess = False
                step_error = 480
            Catch exOther As Exception
                step_error = 490
                If Not pdfObject Is Nothing Then
                    step_error = 500
                    pdfObject.Close()
                    step_error = 510
                    pdfObject = Nothing
                    step_error = 520
                End If
                step_error = 530
                blnSuccess = False
                step_error = 540
                subSendMessage("There was a problem processing the " & mFileHandling.fncGetFileName(restrictedPdf) & " file." & vbCrLf & "It will be embedded instead if you had chosen to merge to one PDF.")
                step_error = 550
            End Try

            step_error = 560

            Return blnSuccess

        End If

    End Function


End Module
