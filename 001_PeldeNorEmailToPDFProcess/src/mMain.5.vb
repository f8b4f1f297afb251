' Turns one source file into a PDF and hands back the path of the result, choosing a converter
' from the file's format. toPDF and ConvertToPdf pick an output path, then send the file to a
' document, spreadsheet, presentation or image converter, or to Word automation when nothing else
' matches. ConvertImageToPDF is the image route those two share. The routines read shared module
' state: intChosenPDFExportFile sets naming and password handling, strAttachmentPrefix sets names,
' and objGlobalSettings sets image paper layout. DeleteMetadataFolder removes the extract files
' and resource folders listed in an XML node list.
Imports System.IO
Imports PeldeNor.EmailToPDFHelper

Partial Module mMain

    ''' <summary>
    ''' Only handles files that are supported and not exempted; anything else skips conversion with
    ''' an empty path. In the two "individually" export modes the output goes to the destination
    ''' folder, named from strAttachmentPrefix, the file name and intCounter. The delete-attachment
    ''' mode uses the variant without the PDF prefix, and the name passes through the overwrite
    ''' policy. In other modes it goes to the temp Epo folder with a random suffix from 111 to 999,
    ''' for example "report_537". Names ending in ".msg.mhtml" or ".eml.mhtml", checked
    ''' case-insensitively on the last 10 characters, go through GetFileNameWithoutExtension before
    ''' ".pdf" is added. Exempted web images stay unconverted. Among word-unfriendly formats only
    ''' PDFs are handled: in individual modes they are copied (empty path if the copy fails),
    ''' otherwise the original path is used, and ".PASSWORD" is appended. ProcessPasswordAction runs
    ''' last unless blnOutputOnlyRawPDF is set.
    ''' </summary>
    Public Function toPDF(ByVal objFile As FileInfo, _
                     ByVal strDestinationFolderPath As String, _
                     ByVal dicExemptedList As cSingleList, _
                     ByVal blnAdvancedMode As Boolean, _
                     ByVal blnOutputOnlyRawPDF As Boolean, _
                     ByVal intCounter As Integer)

10:     On Error GoTo GlobalError

20:     Dim strOutputFilePath As String = ""
30:     Dim strOutputFileName As String = ""

40:     If mFileFormats.IsSupportedSourceFileFormat(objFile.Name) And Not mFileFormats.IsExemptedFileFormat(objFile.Name) Then
50:         If Not mFileFormats.IsWordUnfriendlyFileFormat(objFile.Name) Then
60:             If intChosenPDFExportFile = mGlobal.enPDFExportMode.PDF_INDIVIDUALLY_ONLY Or intChosenPDFExportFile = mGlobal.enPDFExportMode.PDF_INDIVIDUALLY_ONLY_AND_DELETE_ATTACHMENT Then
70:                 strOutputFileName = mFileHandling.fncGetFileName(objFile.Name)
80:                 If intChosenPDFExportFile = mGlobal.enPDFExportMode.PDF_INDIVIDUALLY_ONLY_AND_DELETE_ATTACHMENT Then
90:                     strOutputFileName = mPDFMerger.GetAttachmentNameFormatWithoutPdfPrefix(strAttachmentPrefix, strOutputFileName, intCounter)
100:                Else
110:                    strOutputFileName = mPDFMerger.GetAttachmentNameFormat(strAttachmentPrefix, strOutputFileName, intCounter)
120:                End If

130:                If Right(LCase(strOutputFileName), 10) = ".msg.mhtml" Then
140:                    strOutputFileName = mFileHandling.GetFileNameWithoutExtension(strOutputFileName)
150:                ElseIf Right(LCase(strOutputFileName), 10) = ".eml.mhtml" Then
160:                    strOutputFileName = mFileHandling.GetFileNameWithoutExtension(strOutputFileName)
170:                End If

180:                strOutputFilePath = mPDFMerger.fncClearEndSlash(strDestinationFolderPath) + "\" + strOutputFileName
190:                strOutputFilePath += ".pdf"
200:                strOutputFilePath = mFileHandling.GetFileNamePathAfterOverwritePolicy(strOutputFilePath)
210:            Else
220:                strOutputFilePath = mPDFMerger.fncClearEndSlash(mFileHandling.GetWindowsTempEpoFolder()) + "\" + mFileHandling.GetFileNameWithoutExtension(objFile.Name) + "_" & mFunctions.GetRandom(111, 999)
230:            End If

240:            If mFileFormats.IsGemBoxDocumentDocs(objFile.Name) Then
250:                strOutputFilePath = mPdfConversion.GemBoxDocumentToPdf(objFile.FullName, strOutputFilePath, False, blnAdvancedMode, objFile.Name)
260:            ElseIf mFileFormats.IsWordDocs(objFile.Name) Then
270:                strOutputFilePath = mWordAutomation.WordAppToPdf(objFile.FullName, strOutputFilePath, False, 0, 0, blnAdvancedMode)
280:            ElseIf mFileFormats.IsGemBoxSpreadSheetDocs(objFile.Name) Then
290:                strOutputFilePath = mPdfConversion.GemBoxSpreadSheetToPdf(objFile.FullName, strOutputFilePath, False, blnAdvancedMode, objFile.Name)
300:            ElseIf mFileFormats.IsExcelDocs(objFile.Name) Then
310:                strOutputFilePath = mExcelAutomation.ExcelAppToPdf(objFile.FullName, strOutputFilePath, blnAdvancedMode)
320:            ElseIf mFileFormats.IsGemBoxPresentationDocs(objFile.Name) Then
330:                strOutputFilePath = mPdfConversion.GemBoxPresentationToPdf(objFile.FullName, strOutputFilePath, False, objFile.Name)
340:            ElseIf mFileFormats.IsPowerPointDocs(objFile.Name) Then
350:                strOutputFilePath = mPowerPointAutomation.PowerPointAppToPdf(objFile.FullName, strOutputFilePath)
360:            ElseIf mFileFormats.IsImageDocs(objFile.Name) Then
370:                Dim bool As Boolean = True
380:                If mFileFormats.IsWebImages(objFile.Name) = True Then
390:                    If dicExemptedList.dicList.ContainsKey(objFile.Name) Then
400:                        bool = False
410:                    End If
420:                End If

430:                If bool = True Then
440:                    strOutputFilePath = ConvertImageToPDF(objFile.Name, objFile.FullName, strOutputFilePath, blnAdvancedMode)
450:                End If
460:            Else
470:                strOutputFilePath = mWordAutomation.WordAppToPdf(objFile.FullName, strOutputFilePath, False, 0, 0, blnAdvancedMode)
480:            End If
490:        Else    'word unfriendly file format
500:            On Error GoTo GlobalError
510:            If LCase(mFileHandling.GetExtensionNameWithoutDotFromFileName(objFile.Name)) = "pdf" Then
520:                If intChosenPDFExportFile = mGlobal.enPDFExportMode.PDF_INDIVIDUALLY_ONLY Or intChosenPDFExportFile = mGlobal.enPDFExportMode.PDF_INDIVIDUALLY_ONLY_AND_DELETE_ATTACHMENT Then
530:                    strOutputFileName = mFileHandling.fncGetFileName(objFile.Name)
540:                    If intChosenPDFExportFile = mGlobal.enPDFExportMode.PDF_INDIVIDUALLY_ONLY_AND_DELETE_ATTACHMENT Then
550:                        strOutputFileName = mPDFMerger.GetAttachmentNameFormatWithoutPdfPrefix(strAttachmentPrefix, strOutputFileName, intCounter)
560:                    Else
570:                        strOutputFileName = mPDFMerger.GetAttachmentNameFormat(strAttachmentPrefix, strOutputFileName, intCounter)
580:                    End If

590:                    If mFileHandling.GetExtensionNameFromFileName(strOutputFileName) <> ".pdf" Then
600:                        strOutputFileName += ".pdf"
610:                    End If

620:                    strOutputFilePath = mPDFMerger.fncClearEndSlash(strDestinationFolderPath) + "\" + strOutputFileName
640:                    strOutputFilePath = mFileHandling.GetTruncatedFullFilePath(strOutputFilePath)
630:                    strOutputFilePath = mFileHandling.GetFileNamePathAfterOverwritePolicy(strOutputFilePath)
650:                    If Not mFileHandling.SafeFileCopy(objFile.FullName, strOutputFilePath) Then
                            'failed to copy
660:                        strOutputFilePath = ""
670:                    End If
680:                Else
690:                    strOutputFilePath = objFile.FullName
700:                End If

710:                strOutputFilePath += ".PASSWORD"
720:            End If
730:        End If
740:    End If

750:    If blnOutputOnlyRawPDF = False Then
760:        If intChosenPDFExportFile = mGlobal.enPDFExportMode.PDF_INDIVIDUALLY_ONLY Or intChosenPDFExportFile = mGlobal.enPDFExportMode.PDF_INDIVIDUALLY_ONLY_AND_DELETE_ATTACHMENT Then
770:            strOutputFilePath = ProcessPasswordAction(strOutputFilePath, False, "")
780:        End If
790:    End If

800:    Return strOutputFilePath

' Any error after the first numbered line lands here and is reported with its line number from
' Erl. No Return follows, so the function then ends with its default value, Nothing, not a path.
GlobalError:
820:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "DocumentProcess.toPDF")

    End Function

    ''' <summary>
    ''' A leaner conversion with no exemption check, no prefix or counter naming and no overwrite
    ''' policy. It always passes False for advanced mode and does not filter web images. With no
    ''' target folder it uses the temp Epo subfolder, truncated, and creates it if missing. If that
    ''' creation fails, the error is cleared and the function exits returning Nothing.
    ''' Word-unfriendly formats are not converted, so an empty path goes on to
    ''' ProcessPasswordAction. That step runs only for PDF_INDIVIDUALLY_ONLY, not for the
    ''' delete-attachment mode.
    ''' </summary>
    Public Function ConvertToPdf(ByVal objFile As FileInfo, Optional ByVal strTargetFolder As String = "") As String

10:     On Error GoTo GlobalError

20:     Dim strOutputFilePath As String = ""
30:     Dim strTargetSubFolder As String = ""

40:     If mFileFormats.IsSupportedSourceFileFormat(objFile.Name) Then
50:         If Not mFileFormats.IsWordUnfriendlyFileFormat(objFile.Name) Then
                'targetFolder location is the epofile/target subfolder
60:             strTargetSubFolder = strTargetFolder

70:             If strTargetFolder = "" Then
80:                 strTargetSubFolder = mPDFMerger.fncClearEndSlash(mFileHandling.GetWindowsTempEpoSubFolder()) + "\"
90:                 strTargetSubFolder = mFileHandling.GetTruncatedFullFolderPath(strTargetSubFolder, 0)

100:                If Not My.Computer.FileSystem.DirectoryExists(strTargetSubFolder) Then
110:                    On Error Resume Next
120:                    My.Computer.FileSystem.CreateDirectory(strTargetSubFolder)
130:                    If Err.Number <> 0 Then
140:                        Err.Clear()
150:                        Exit Function
160:                    End If
165:                    On Error GoTo GlobalError
170:                End If
180:            End If

190:            strOutputFilePath = mPDFMerger.fncClearEndSlash(strTargetSubFolder) + "\" + mFileHandling.GetFileNameWithoutExtension(objFile.Name)
200:            strOutputFilePath += ".pdf"

210:            If mFileFormats.IsGemBoxDocumentDocs(objFile.Name) Then
220:                strOutputFilePath = mPdfConversion.GemBoxDocumentToPdf(objFile.FullName, strOutputFilePath, False, False, objFile.Name)
230:            ElseIf mFileFormats.IsWordDocs(objFile.Name) Then
240:                strOutputFilePath = mWordAutomation.WordAppToPdf(objFile.FullName, strOutputFilePath, False, 0, 0, False)
250:            ElseIf mFileFormats.IsGemBoxSpreadSheetDocs(objFile.Name) Then
260:                strOutputFilePath = mPdfConversion.GemBoxSpreadSheetToPdf(objFile.FullName, strOutputFilePath, False, False, objFile.Name)
270:            ElseIf mFileFormats.IsExcelDocs(objFile.Name) Then
280:                strOutputFilePath = mExcelAutomation.ExcelAppToPdf(objFile.FullName, strOutputFilePath, False)
290:            ElseIf mFileFormats.IsGemBoxPresentationDocs(objFile.Name) Then
300:                strOutputFilePath = mPdfConversion.GemBoxPresentationToPdf(objFile.FullName, strOutputFilePath, False, objFile.Name)
310:            ElseIf mFileFormats.IsPowerPointDocs(objFile.Name) Then
320:                strOutputFilePath = mPowerPointAutomation.PowerPointAppToPdf(objFile.FullName, strOutputFilePath)
330:            ElseIf mFileFormats.IsImageDocs(objFile.Name) Then
340:                strOutputFilePath = ConvertImageToPDF(objFile.Name, objFile.FullName, strOutputFilePath, False)
350:            Else
360:                strOutputFilePath = mWordAutomation.WordAppToPdf(objFile.FullName, strOutputFilePath, False, 0, 0, False)
370:            End If
380:        End If
390:    End If

400:    If intChosenPDFExportFile = mGlobal.enPDFExportMode.PDF_INDIVIDUALLY_ONLY Then
420:        strOutputFilePath = ProcessPasswordAction(strOutputFilePath, False, "")
430:    End If

440:    Return strOutputFilePath

450:    Exit Function
' Reached on any error outside the directory-creation block. After reporting, the function returns
' Nothing.
GlobalError:
460:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "DocumentProcess.ConvertToPdf")

    End Function
    ''' <summary>
    ''' Returns strOutputFile only if a file exists there at the end; every other outcome returns
    ''' Nothing. That covers missing settings, a Nothing or empty image path, a failed conversion
    ''' and a caught error. The Boolean results of the converters are never used to decide success;
    ''' the file-existence check alone does that.
    ''' </summary>
    Public Function ConvertImageToPDF(ByVal imageName As String, _
                                           ByVal strImagePath As String, _
                                           ByVal strOutputFile As String, _
                                           ByVal blnAdvancedMode As Boolean) As String

10:     On Error GoTo GlobalError

20:     If mGlobal.objGlobalSettings Is Nothing Then Exit Function

        ' Temporary PNG made from the source when direct conversion is not possible. It is deleted
        ' after use whether or not that conversion worked.
        Dim strConvertedImagePath As String

100:    If IsNothing(strImagePath) Then Exit Function
110:    If strImagePath = "" Then Exit Function

        ' Advanced mode switches to the separate advanced paper size and orientation settings;
        ' TIFF and the other image routes both receive the pair chosen here.
        Dim intPaperSize, intPaperOrientation As Integer
120:    If Not blnAdvancedMode Then
130:        intPaperSize = mGlobal.objGlobalSettings.intPaperSize
140:        intPaperOrientation = mGlobal.objGlobalSettings.intPaperOrientation
150:    Else
160:        intPaperSize = mGlobal.objGlobalSettings.intPaperSizeAdvanced
170:        intPaperOrientation = mGlobal.objGlobalSettings.intPaperOrientationAdvanced
180:    End If

190:    strOutputFile = mFileHandling.GetFileNamePathAfterOverwritePolicy(strOutputFile)

200:    If mFileFormats.IsTiffFile(strImagePath) Then                       'master tiff conversion
210:        If mPdfConversion.ConvertMultipageTifftoPdf(strImagePath, strOutputFile, intPaperSize, intPaperOrientation, imageName) = True Then
220:        End If
230:    Else

            ' For formats GDI+ reads natively, a successful ImageToPDF jumps straight to the
            ' existence check. If it returns False, control falls through and the image is retried
            ' through PNG conversion. Formats outside GDI+ go straight to PNG conversion.
            If mFileFormats.IsGDIPlusSupportedImageFormat(strImagePath) Then 'turn the image formats that .net can process natively, except for tif which already done
240:            If mPdfConversion.ImageToPDF(strImagePath, strOutputFile, imageName, intPaperSize, intPaperOrientation) = False Then

250:            Else
270:                GoTo FINALLY_CHECK
                End If
            End If

280:        strConvertedImagePath = mBestFitImage.ProcessImageToPNG(strImagePath)

290:        If strConvertedImagePath <> "" Then
300:            If mPdfConversion.ImageToPDF(strConvertedImagePath, strOutputFile, imageName, intPaperSize, intPaperOrientation) = True Then

310:            End If

320:            mFileHandling.SafeFileDelete(strConvertedImagePath)
330:        End If

340:    End If

' Success is judged only by a file existing at the output path after the overwrite policy was
' applied; without it, Exit Function returns Nothing.
FINALLY_CHECK:
350:    If My.Computer.FileSystem.FileExists(strOutputFile) Then
360:        Return strOutputFile
370:    End If

380:    Exit Function
' Unlike the other handlers, this one clears Err after reporting, then returns Nothing.
GlobalError:
390:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "FileToPDFMain.ConvertImageToPDF")
400:    Err.Clear()

    End Function

    ''' <summary>
    ''' Each node is read positionally: the first child of child node 1 holds the extract file path,
    ''' and the first child of child node 3 holds the resource folder path. So each node needs at
    ''' least four children. A Nothing or empty list does nothing. Once the first iteration sets On
    ''' Error Resume Next, it stays active for the rest of the routine. Errors in later iterations,
    ''' including reading malformed nodes, are then skipped rather than sent to GlobalError, and the
    ''' loop continues.
    ''' </summary>
    Private Sub DeleteMetadataFolder(ByVal objNodelist As Xml.XmlNodeList)
10:     On Error GoTo GlobalError

        'there should be no problem deleting them here because they are extracted from the metadata file directly and not pointing to other places
        'so deleting them is deleting any other reference to the folders inside the extract file
        'so if we need to extract new resources again, there should be no conflict, and it should create new folder
        'on the other hand, our other functions check for the strResourceFolder if it is already existed, we won't extract again, so it will not prompt error
20:     Dim nodecount As Integer
30:     Dim strExtractFile As String
40:     Dim strResourceFolder As String = ""
50:     If Not (objNodelist Is Nothing) Then
60:         nodecount = objNodelist.Count
70:         If objNodelist.Count > 0 Then
80:             For i As Integer = 0 To nodecount - 1
90:                 strExtractFile = objNodelist.Item(i).ChildNodes(1).ChildNodes(0).InnerText
100:                strResourceFolder = objNodelist.Item(i).ChildNodes(3).ChildNodes(0).InnerText
110:                mWordAutomation.subDeleteTempFilesFolder(strExtractFile)

120:                On Error Resume Next
130:                If My.Computer.FileSystem.DirectoryExists(strResourceFolder) Then
140:                    My.Computer.FileSystem.DeleteDirectory(strResourceFolder, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
150:                End If
160:                Err.Clear()
170:            Next
180:        End If
190:    End If

200:    objNodelist = Nothing
210:    Exit Sub
' Only errors raised before the first Resume Next arrive here, such as a malformed first node or a
' failure deleting the first extract file.
GlobalError:
220:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "DocumentProcess.DeleteMetadataFolder")
    End Sub

End Module
