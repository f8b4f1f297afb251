' Runs a batch email-to-PDF job described by an XML instruction file. Its ConvertFile nodes go to
' ProcessXmlPageConversion in batches: first those in the main document, then those in each extra
' page XML listed under XmlPageFile. Every batch call gets the same accumulator strings,
' temp-folder list and dictionary. The final stage reads them to build one merged PDF, append to
' an existing PDF, or pass a list of outputs to another process through an index text file and
' subSendMessage. Page XMLs, temp folders, intermediate files and finally the instruction XML
' itself are deleted as each stage finishes.
Option Strict Off
Option Explicit On
Imports System.ComponentModel
Imports PeldeNor.EmailToPDFHelper

Partial Module mMain
    ''' <summary>
    ''' Entry point for one instruction file. blnMergeItemsToPDF and blnAppendToExistingPDF choose
    ''' the merge/append path. blnLocalForward sends results to another process instead of opening
    ''' them locally. The worker and its event args are only passed on to the batch conversions.
    ''' </summary>
    Public Sub ProcessMultipleConversionToPdfsXml(ByVal strXMLPath As String, ByVal blnLocalForward As Boolean, ByVal blnMergeItemsToPDF As Boolean, ByRef BackgroundWorker1 As System.ComponentModel.BackgroundWorker, ByRef e As DoWorkEventArgs, Optional ByVal blnAppendToExistingPDF As Boolean = False)

        ' Without global settings nothing runs at all, and the instruction XML is left on disk.
        If objGlobalSettings Is Nothing Then
            Exit Sub
        End If

        Dim lngTotalItemsToConvert As Integer = 0
        Dim lngTotalItemsDone As Integer = 0
        Dim intCurrentConversionCount As Integer = 0
        Dim strActualPDFOutput As String = ""

        Dim objXmlDocument As Xml.XmlDocument = Nothing
        Dim objXmlDocumentChild As Xml.XmlDocument = Nothing

        Dim objXmlNodes As Xml.XmlNodeList = Nothing
        Dim objXMLNodesChild As Xml.XmlNodeList = Nothing

        Dim SavePdfPath As String = ""
        Dim strPDFAppendedOutput As String = "" 'Used in appending output to existing PDF
        Dim strFinalMergedContent As String = ""
        Dim strPDFMsgFolder As String = ""

        Dim strAllAttachments As String = ""
        Dim strAllEmailBody As String = ""

        Dim strFolderAttachmentOutput As String = ""

        Dim strAttachPdfEPODetails As String = ""

        Dim strAllAttachPdfEPODetails As String = ""
        Dim blnEmailBodyOnTop As Boolean = True


        Dim strPDFAttachmentInfoFolder As String = ""
        Dim strGlobalErrMsg As String = ""

        ' Maps a temp folder path to an info string. Batch conversions fill it, and the merge
        ' stage looks each temp folder up in it before embedding that folder's files.
        Dim dicAddedItems As Dictionary(Of String, String) = New Dictionary(Of String, String)
        ' A vbCrLf-separated list of temp folders built up across batches. The merge stage later
        ' splits it and processes or deletes each folder.
        Dim strPDFTempFolders As String = ""

        ' The main document counts as batch 1, so page files are numbered from 2.
        Dim lngCurrentBatchCount As Integer = 1

        ' Any error not covered by a later Resume Next jumps to L1. The cleanup and the deletion
        ' of the instruction XML are then skipped.
        On Error GoTo L1

        objXmlDocument = New Xml.XmlDocument
        objXmlDocument.Load(strXMLPath)

        ' Merging and appending both need a single target file, so the export mode and the output
        ' path are settled before any conversion starts.
        If (blnMergeItemsToPDF Or blnAppendToExistingPDF) Then

            ' Any mode outside these five image/attachment modes is forced to SinglePDF for a
            ' merged job. The five listed modes are kept as chosen.
            If (intChosenPDFExportFile <> enPDFExportMode.PdfAttachmentOnly1 And _
                intChosenPDFExportFile <> enPDFExportMode.PdfImagesPerEmail And _
                intChosenPDFExportFile <> enPDFExportMode.SinglePdfPerImage And _
                intChosenPDFExportFile <> enPDFExportMode.PdfImagesText And _
                intChosenPDFExportFile <> enPDFExportMode.PdfImagesAllInOne) Then
                intChosenPDFExportFile = enPDFExportMode.SinglePDF
            End If

            objXmlNodes = objXmlDocument.GetElementsByTagName("PDFFilePath")

            If Not objXmlNodes Is Nothing Then
                If objXmlNodes.Count > 0 Then
                    ' Uses the text of the first child of the first PDFFilePath element; an
                    ' element with no child raises an error and goes to L1. For example,
                    ' "C:\Out\Batch" becomes "C:\Out\Batch.pdf" on the next line.
                    SavePdfPath = objXmlNodes.Item(0).ChildNodes.Item(0).InnerText
                    If SavePdfPath <> "" Then

                        SavePdfPath = SavePdfPath & ".pdf"

                        If blnAppendToExistingPDF Then
                            Dim objPdfDoc As GemBox.Pdf.PdfDocument = Nothing
                            ' When this returns True, the opened document is closed and
                            ' ".PASSWORD" is added to the path; the append path strips that suffix
                            ' again later. Otherwise the job is abandoned: the metadata folders of
                            ' every ConvertFile node and the instruction XML are removed, and the
                            ' sub exits.
                            If (TryPasswordProtectedPDF(objPdfDoc, SavePdfPath, strGlobalErrMsg)) Then
                                'Password protection detected.
                                objPdfDoc.Close()
                                objPdfDoc = Nothing

                                SavePdfPath &= ".PASSWORD"
                            Else

                                objXmlNodes = objXmlDocument.GetElementsByTagName("ConvertFile")
                                If Not objXmlNodes Is Nothing Then DeleteMetadataFolder(objXmlNodes)

                                ' Deletion failures are ignored here because the sub exits
                                ' straight after.
                                On Error Resume Next
                                FileIO.FileSystem.DeleteFile(strXMLPath, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
                                Err.Clear()

                                objPdfDoc = Nothing
                                Exit Sub
                            End If

                        End If

                    End If
                End If
            End If

        End If

        objXmlNodes = objXmlDocument.GetElementsByTagName("TotalItemsCount")

        If Not objXmlNodes Is Nothing Then
            If objXmlNodes.Count > 0 Then
                ' An empty or missing count is handled at the ConvertFile step below, where zero
                ' is replaced by the node count.
                lngTotalItemsToConvert = fNZ(objXmlNodes.Item(0).ChildNodes.Item(0).InnerText, vbInteger)
            End If
        End If

        Dim objXMLPageFileElements As New Collection
        Dim lstXMLPageFileElements As Xml.XmlNodeList = Nothing
        Dim lngTotalXMLPageFiles As Integer = 0

        ' Each XmlPageFile element holds, in its first child, the path of another XML with more
        ' ConvertFile nodes. The paths are collected before any batch runs, so the main document
        ' is always converted first.
        lstXMLPageFileElements = objXmlDocument.GetElementsByTagName("XmlPageFile")
        lngTotalXMLPageFiles = lstXMLPageFileElements.Count

        If lngTotalXMLPageFiles > 0 Then
            For Each objChildEl As Xml.XmlNode In lstXMLPageFileElements
                objXMLPageFileElements.Add(objChildEl.ChildNodes.Item(0).InnerText)
            Next
        End If


        objXmlNodes = objXmlDocument.GetElementsByTagName("ConvertFile")

        If Not objXmlNodes Is Nothing Then
            intCurrentConversionCount = objXmlNodes.Count

            'Fix for when total files is zero but ther are other objects
            If lngTotalItemsToConvert = 0 Then lngTotalItemsToConvert = intCurrentConversionCount

            If objXmlNodes.Count > 0 Then
                If blnLocalForward Then
                    ' Only the forwarding path reads this setting; with no forwarding the email
                    ' body stays on top.
                    If objGlobalSettings.intExcludeAttachmentPDFs = 0 Then
                        blnEmailBodyOnTop = True
                    Else
                        blnEmailBodyOnTop = False
                    End If
                End If

                If lngTotalXMLPageFiles > 0 Then
                    ' The label counts the main document plus every page file. With two page files
                    ' the first batch is " (Batch 1 of 3)".
                    strPDFAttachmentInfoFolder = " (Batch " & lngCurrentBatchCount & " of " & (lngTotalXMLPageFiles + 1) & ")"
                End If

                ' The accumulators passed here are read later by the merge, append and forward
                ' stages. Every batch must therefore receive these same variables, not fresh ones.
                ProcessXmlPageConversion(blnLocalForward, intCurrentConversionCount, objXmlNodes, BackgroundWorker1, e, lngTotalItemsToConvert, dicAddedItems, strPDFTempFolders, _
                 SavePdfPath, strFinalMergedContent, strAllAttachPdfEPODetails, strFolderAttachmentOutput, _
                strAllEmailBody, strAttachPdfEPODetails, strAllAttachments, strPDFAppendedOutput, _
                blnEmailBodyOnTop, lngTotalItemsDone, strPDFAttachmentInfoFolder)

                ' Progress so far is the main batch size, and each page batch adds its own. For
                ' example, batches of 50, 50 and 20 give 50, 100 and then 120 done.
                lngTotalItemsDone = intCurrentConversionCount

                Dim blnPdfFileExists As Boolean = False

                If lngTotalXMLPageFiles > 0 Then
                    For Each strXMLPageFile As String In objXMLPageFileElements
                        lngCurrentBatchCount += 1
                        blnPdfFileExists = True

                        ' When the page file is not there yet, SafeWaitForFileExists decides
                        ' whether it counts as present. A file still missing is skipped, and its
                        ' batch number is used up anyway.
                        If Not My.Computer.FileSystem.FileExists(strXMLPageFile) Then blnPdfFileExists = SafeWaitForFileExists(strXMLPageFile)

                        If blnPdfFileExists Then
                            If My.Computer.FileSystem.FileExists(strXMLPageFile) Then
                                objXmlDocumentChild = New Xml.XmlDocument
                                objXmlDocumentChild.Load(strXMLPageFile)
                                objXMLNodesChild = objXmlDocumentChild.GetElementsByTagName("ConvertFile")
                                If Not objXMLNodesChild Is Nothing Then
                                    intCurrentConversionCount = objXMLNodesChild.Count

                                    If objXMLNodesChild.Count > 0 Then
                                        ' The label is rebuilt per page file so each batch reports
                                        ' its own number, for example " (Batch 2 of 3)".
                                        strPDFAttachmentInfoFolder = " (Batch " & lngCurrentBatchCount & " of " & (lngTotalXMLPageFiles + 1) & ")"

                                        ProcessXmlPageConversion(blnLocalForward, intCurrentConversionCount, objXMLNodesChild, BackgroundWorker1, e, lngTotalItemsToConvert, dicAddedItems, strPDFTempFolders, _
                                         SavePdfPath, strFinalMergedContent, strAllAttachPdfEPODetails, strFolderAttachmentOutput, _
                                        strAllEmailBody, strAttachPdfEPODetails, strAllAttachments, strPDFAppendedOutput, _
                                        blnEmailBodyOnTop, lngTotalItemsDone, strPDFAttachmentInfoFolder)

                                        lngTotalItemsDone += intCurrentConversionCount

                                    End If
                                End If

                                objXmlDocumentChild = Nothing
                                ' Each page XML is removed once processed. A failure here jumps to
                                ' L1 unless a Resume Next is already in force, which skips the
                                ' merge.
                                FileIO.FileSystem.DeleteFile(strXMLPageFile, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
                            End If
                        End If


                    Next
                End If

                If blnMergeItemsToPDF Then
                    If SavePdfPath <> "" Then
                        Dim strFinalMergedPDF As String = "" 'serves as SavePdfPath when merge is selected

                        ' Attachment-only mode builds its own PDF: a blank document with a
                        ' creation-time subject, into which every listed file is embedded, after
                        ' which those files are deleted.
                        If intChosenPDFExportFile = enPDFExportMode.PdfAttachmentOnly1 Then

                            ' When the child mode is not attachment-only, the plain attachment
                            ' list is used in place of the EPO details.
                            If intChosenPDFExportFileChild <> enPDFExportMode.PdfAttachmentOnly1 Then
                                strAllAttachPdfEPODetails = strAllAttachments
                            End If

                            Dim strMergeSubject As String = "Created on " & FormatDateTime(Now(), DateFormat.LongDate) & " " & FormatDateTime(Now(), DateFormat.LongTime)
                            ' Split returns one empty element for an empty string, so the count
                            ' test below also passes when no files were collected.
                            Dim strFilesToMerge As String() = Split(strAllAttachPdfEPODetails, vbCrLf)

                            If strFilesToMerge.Count > 0 Then

                                Call mPDF.CreateBlankPdf(SavePdfPath, strMergeSubject)

                                strFinalMergedPDF = EmbedAttachmentToExistingPdfFile(SavePdfPath, strFilesToMerge, strAllEmailBody, strFinalMergedContent, strGlobalErrMsg, False, "")

                                For Each strFile As String In strFilesToMerge
                                    ' From here on Resume Next stays in force for the rest of the
                                    ' procedure, so later errors skip to the next statement
                                    ' instead of reaching L1.
                                    On Error Resume Next
                                    FileIO.FileSystem.DeleteFile(strFile, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
                                    Err.Clear()
                                Next
                            End If

                        Else
                            Dim strMergeInstructionFile As String = ""
                            ' When appending, numbering is switched off, and the earlier PDF's
                            ' text gets an "Original Content" heading line.
                            Dim intNumberedFiles As Integer = objGlobalSettings.intEmailAtEnd
                            If blnAppendToExistingPDF Then
                                intNumberedFiles = 0

                                If strPDFAppendedOutput <> "" Then strPDFAppendedOutput = "Original Content" & vbCrLf & strPDFAppendedOutput
                            End If
                            ' A pipe-separated instruction: attachments, appended output, save
                            ' path, numbering setting, a fixed 0, the append flag and the append
                            ' option. The three text fields go through
                            ' EncodeFriendlyCommandParameter. CInt(True) is -1, so an append job
                            ' writes "-1" in the flag field.
                            strMergeInstructionFile = EncodeFriendlyCommandParameter(strAllAttachments) & "|" & EncodeFriendlyCommandParameter(strPDFAppendedOutput) & "|" & EncodeFriendlyCommandParameter(SavePdfPath) & "|" & intNumberedFiles & "|0|" & CInt(blnAppendToExistingPDF) & "|" & objGlobalSettings.intAppendPDFOption & "|"
                            strFinalMergedPDF = PerformPDFMerger(strMergeInstructionFile, strGlobalErrMsg)

                            ' An empty result skips all temp-folder handling below. The folders
                            ' then stay on disk, and the password step and open/forward steps get
                            ' an empty path.
                            If strFinalMergedPDF <> "" Then
                                ' And binds tighter than Or, and blnMergeItemsToPDF is already
                                ' True inside this branch, so the test reduces to the
                                ' PdfImagesText mode.
                                If intChosenPDFExportFile = enPDFExportMode.PdfImagesText And blnAppendToExistingPDF Or intChosenPDFExportFile = enPDFExportMode.PdfImagesText And blnMergeItemsToPDF Then
                                    If strPDFTempFolders <> "" Then
                                        'Only merge email bodies for PdfImagesText option
                                        'Create a pdf of each email body folder and deleting the deleting the Temp folder

                                        Dim strCurrentFolderInfo As String = ""
                                        Dim strSplitstrPDFTempFolders As String() = Split(strPDFTempFolders, vbCrLf)

                                        For Each strTempFolder As String In strSplitstrPDFTempFolders
                                            ' The info string is reset for every folder, so a
                                            ' folder without a dictionary entry passes an empty
                                            ' string.
                                            strCurrentFolderInfo = ""

                                            On Error Resume Next
                                            If My.Computer.FileSystem.DirectoryExists(strTempFolder) Then

                                                If System.IO.Directory.GetFiles(strTempFolder, "*.*", System.IO.SearchOption.AllDirectories).Length > 0 Then

                                                    'Use the original EMAIL ONLY file for merge
                                                    If dicAddedItems.ContainsKey(strTempFolder) Then
                                                        strCurrentFolderInfo = dicAddedItems.Item(strTempFolder)
                                                    End If

                                                    ' Each call returns the path that the next folder is
                                                    ' embedded into, so the merged PDF builds up folder
                                                    ' by folder.
                                                    strFinalMergedPDF = EmbedAttachmentsFromFolderToPdf(strTempFolder, strFinalMergedPDF, strGlobalErrMsg, False, strCurrentFolderInfo)

                                                End If

                                                On Error Resume Next
                                                My.Computer.FileSystem.DeleteDirectory(strTempFolder, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
                                                Err.Clear()

                                            End If

                                            Err.Clear()
                                        Next
                                    End If

                                ElseIf intChosenPDFExportFile = enPDFExportMode.PdfImagesAllInOne And blnMergeItemsToPDF And Not blnLocalForward Then

                                    If strPDFTempFolders <> "" Then

                                        Dim strSplitstrPDFTempFolders As String() = Split(strPDFTempFolders, vbCrLf)

                                        For Each strTempFolder As String In strSplitstrPDFTempFolders

                                            If My.Computer.FileSystem.DirectoryExists(strTempFolder) Then
                                                Dim s1 As String = ""
                                                Dim strDestFolder As String = ""

                                                Dim objAttachmentDetails As String()
                                                Dim PDFAppendDestFolder As String = ""
                                                strDestFolder = fncGetFolderPath(strFinalMergedPDF)
                                                Dim lngFileCount As Integer = 0

                                                PDFAppendDestFolder = strTempFolder
                                                objAttachmentDetails = GetAttachmentsInfo(PDFAppendDestFolder, lngFileCount)
                                                s1 = GetFileNameWithoutExtension(GetFolderNameFromPath(strFinalMergedPDF))

                                                ' With the subfolder setting on, the destination
                                                ' becomes the merged PDF's folder, then "\", then s1
                                                ' with a suffix: "_PDFs" when email PDFs go to a
                                                ' subfolder, else "_Attachments".
                                                ' GetTruncatedFullFolderPath is given the suffix
                                                ' length, 5 or 12 characters.
                                                If objGlobalSettings.intOutputToSubFolder <> 0 Then
                                                    Dim s2 As String = ""
                                                    s2 = fncClearEndSlash(strDestFolder) & "\" & s1
                                                    If objGlobalSettings.intOutputEmailPDFToSubFolder <> 0 Then
                                                        s2 = GetTruncatedFullFolderPath(s2, Len("_PDFs"))
                                                        strDestFolder = fncClearEndSlash(s2) & "_PDFs"
                                                    Else
                                                        s2 = GetTruncatedFullFolderPath(s2, Len("_Attachments"))
                                                        strDestFolder = fncClearEndSlash(s2) & "_Attachments"
                                                    End If
                                                End If

                                                Call CopyAttachmentsToDestinationFolder(strDestFolder, objAttachmentDetails, s1, enPDFExportMode.enNoImageSub)

                                                On Error Resume Next
                                                My.Computer.FileSystem.DeleteDirectory(strTempFolder, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
                                                Err.Clear()

                                            End If
                                        Next

                                    End If

                                Else

                                    If strPDFTempFolders <> "" Then

                                        Dim strCurrentFolderInfo As String = ""

                                        Dim strSplitstrPDFTempFolders As String() = Split(strPDFTempFolders, vbCrLf)

                                        For Each strTempFolder As String In strSplitstrPDFTempFolders

                                            On Error Resume Next
                                            If My.Computer.FileSystem.DirectoryExists(strTempFolder) Then

                                                If System.IO.Directory.GetFiles(strTempFolder, "*.*", System.IO.SearchOption.AllDirectories).Length > 0 Then
                                                    If dicAddedItems.ContainsKey(strTempFolder) Then
                                                        strCurrentFolderInfo = dicAddedItems.Item(strTempFolder)
                                                    End If

                                                    ' Unlike the previous branches, the result path is
                                                    ' not taken back, so strFinalMergedPDF stays the
                                                    ' same for every folder.
                                                    EmbedUnsupportedAttachmentsToPdf(strTempFolder, strFinalMergedPDF, strGlobalErrMsg, strCurrentFolderInfo)

                                                End If

                                                ' Temp folders are kept only when forwarding in
                                                ' all-in-one image mode. That path later writes the
                                                ' folder list into the index file for the receiving
                                                ' process.
                                                If (Not blnLocalForward Or intChosenPDFExportFile <> enPDFExportMode.PdfImagesAllInOne) Then
                                                    My.Computer.FileSystem.DeleteDirectory(strTempFolder, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
                                                End If

                                            End If
                                            Err.Clear()
                                        Next

                                    End If
                                End If
                            End If

                        End If

                        If strFinalMergedPDF <> "" Then
                            ' The password step may return a different path, and everything below
                            ' uses that returned path.
                            strFinalMergedPDF = ProcessPasswordAction(strFinalMergedPDF, False, strGlobalErrMsg)
                        End If

                        If blnLocalForward Then
                            Dim strInterProcessData As String = ""

                            ' The index content is the merged PDF path followed by "|". In
                            ' all-in-one image mode the vbCrLf-separated temp folder list comes
                            ' after it.
                            strXMLIndexContent = strFinalMergedPDF & "|"

                            If intChosenPDFExportFile = enPDFExportMode.PdfImagesAllInOne Then
                                strXMLIndexContent &= strPDFTempFolders
                            End If

                            ' The index file gets a random seven-character name in the temp EPO
                            ' folder. Only its path is sent in the message, and the receiving side
                            ' reads the content from the file.
                            strXMLIndexFile = fncClearEndSlash(GetWindowsTempEpoFolder()) & "\" & GenerateRandomString(7) & ".txt"
                            On Error Resume Next
                            'Create a file and save the content for use in attaching PDFs to new Outlook email
                            My.Computer.FileSystem.WriteAllText(strXMLIndexFile, strXMLIndexContent, False)
                            Err.Clear()

                            strInterProcessData = "ATTACH_PDFS_TO_FORWARD_MAIL|" & strXMLIndexFile & "|"
                            subSendMessage(strInterProcessData)
                        Else
                            ' Opening the folder and opening the file are separate settings; each
                            ' step first checks that its target exists, and launch failures are
                            ' ignored.
                            If objGlobalSettings.intOpenOutputFolder <> 0 Then

                                Dim strPDFSaveFolder As String = ""
                                strPDFSaveFolder = fncGetFolderPath(strFinalMergedPDF)

                                If My.Computer.FileSystem.DirectoryExists(strPDFSaveFolder) Then
                                    On Error Resume Next
                                    System.Diagnostics.Process.Start(strPDFSaveFolder)
                                    Err.Clear()
                                End If

                            End If

                            If objGlobalSettings.intOpenOutputFile <> 0 Then
                                Dim strPDFSaveFile As String = ""
                                strPDFSaveFile = strFinalMergedPDF
                                If My.Computer.FileSystem.FileExists(strPDFSaveFile) Then
                                    On Error Resume Next
                                    System.Diagnostics.Process.Start(strPDFSaveFile)
                                    Err.Clear()
                                End If
                            End If
                        End If

                    End If

                Else
                    If blnLocalForward Then
                        ' With no merge, forwarding sends EPO details and folder outputs together,
                        ' one entry per line. The content goes through the same index-file
                        ' mechanism, with a different message keyword.
                        If strAttachPdfEPODetails <> "" Or strFolderAttachmentOutput <> "" Then

                            If strAttachPdfEPODetails = "" Then
                                strAttachPdfEPODetails = strFolderAttachmentOutput
                            Else
                                strAttachPdfEPODetails = strAttachPdfEPODetails & vbCrLf & strFolderAttachmentOutput
                            End If

                            strXMLIndexContent = strAttachPdfEPODetails

                            strXMLIndexFile = fncClearEndSlash(GetWindowsTempEpoFolder()) & "\" & GenerateRandomString(7) & ".txt"
                            On Error Resume Next
                            'Create a file and save the content for use in attaching PDFs to new Outlook email
                            My.Computer.FileSystem.WriteAllText(strXMLIndexFile, strXMLIndexContent, False)
                            Err.Clear()

                            Dim strInterProcessData As String = "ATTACH_FILES_TO_NEW_MAIL|" & strXMLIndexFile & "|"
                            subSendMessage(strInterProcessData)

                        End If

                    Else
                        If blnAppendToExistingPDF Then
                            If strAllAttachments <> "" Then
                                ' Removes the suffix added when the password check succeeded. For
                                ' example, "X.pdf.PASSWORD" becomes "X.pdf". The second Replace
                                ' handles "X.pdf.tmp.PASSWORD", which the first one does not
                                ' match.
                                SavePdfPath = Replace(SavePdfPath, ".pdf.PASSWORD", ".pdf")
                                SavePdfPath = Replace(SavePdfPath, ".pdf.tmp.PASSWORD", ".pdf.tmp")

                                ' With this option the append goes into a copy under a name that
                                ' does not overwrite anything, leaving the existing PDF untouched.
                                ' If the copy does not appear, the original path is used.
                                If objGlobalSettings.intAppendPDFOption <> 0 Then
                                    Dim strDestFile As String = ""
                                    strDestFile = GetFileNamePathWithoutOverwriting(SavePdfPath)
                                    If My.Computer.FileSystem.FileExists(SavePdfPath) Then
                                        'Copy SavePDFPath to this location
                                        Call SafeFileCopy(SavePdfPath, strDestFile)

                                        If My.Computer.FileSystem.FileExists(strDestFile) Then
                                            SavePdfPath = strDestFile
                                        End If
                                    End If
                                End If

                                Dim strSplitPDFAppendedOutput As String() = Split(strAllAttachments, vbCrLf)

                                ' The returned path replaces SavePdfPath, and the password step
                                ' runs on it only when that file exists.
                                SavePdfPath = EmbedAttachmentToExistingPdfFile(SavePdfPath, strSplitPDFAppendedOutput, strPDFAppendedOutput, "", "", False, "")

                                If My.Computer.FileSystem.FileExists(SavePdfPath) Then
                                    strActualPDFOutput = ProcessPasswordAction(SavePdfPath, False, strGlobalErrMsg)
                                End If

                                On Error Resume Next

                                If My.Computer.FileSystem.DirectoryExists(strPDFMsgFolder) = True Then
                                    My.Computer.FileSystem.DeleteDirectory(strPDFMsgFolder, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
                                End If

                                ' The attachment files were only needed to build the appended PDF,
                                ' so each one that still exists is deleted.
                                If strSplitPDFAppendedOutput.Count > 0 Then
                                    For Each strSingleFile As String In strSplitPDFAppendedOutput
                                        If My.Computer.FileSystem.FileExists(strSingleFile) Then
                                            On Error Resume Next
                                            My.Computer.FileSystem.DeleteFile(strSingleFile)
                                            Err.Clear()
                                        End If
                                    Next
                                End If
                                Err.Clear()

                            End If

                        Else
                            If objGlobalSettings.intOpenOutputFolder <> 0 Then

                                Dim strPDFSaveFolder As String = ""
                                ' Only the folder of the first listed attachment is opened; with
                                ' an empty list this is the folder of an empty path.
                                strPDFSaveFolder = fncGetFolderPath(Split(strAllAttachments, vbCrLf)(0))

                                If My.Computer.FileSystem.DirectoryExists(strPDFSaveFolder) Then
                                    System.Diagnostics.Process.Start(strPDFSaveFolder)
                                End If

                            End If
                        End If

                    End If

                End If

            End If

        End If

        ' Releases the shared accumulators after every stage has read them. This cleanup runs only
        ' on the normal path, because an error jumps past it to L1.
        dicAddedItems.Clear()
        dicAddedItems = Nothing
        objXmlDocument = Nothing
        objXmlNodes = Nothing
        objXMLNodesChild = Nothing
        objXMLPageFileElements.Clear()
        objXMLPageFileElements = Nothing

        On Error Resume Next
        ' The instruction XML is deleted last, so a run that fails before this point leaves it on
        ' disk.
        My.Computer.FileSystem.DeleteFile(strXMLPath)
        Err.Clear()

        ' Exit Sub keeps the normal path from falling into the handler.
        Exit Sub
L1:
        ' Reports the error with its description, number and Erl(), tagged with this procedure's
        ' name. The instruction XML and any temp files are left as they were.
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "DocumentProcess.ProcessMultipleConversionToPdfsXml")

    End Sub

End Module
