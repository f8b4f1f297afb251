Imports GemBox.Pdf
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports MSWord = Microsoft.Office.Interop.Word
Imports System.IO
Imports System.IO.Compression
Imports System.Runtime.InteropServices

''' <summary>
''' Holds the Word and Outlook automation that turns mail items and their attachments into files on
''' disk. A mail body is saved to a temporary file through the Outlook object model or the RDO
''' session, and Word opens that file and exports it as PDF. Attachments are saved into a folder,
''' where MSG, EML and ZIP files are unpacked recursively. The single Word instance lives in
''' objWordApplication: WordAppToPdf creates or reuses it, ReformatInlineShapes writes
''' ScreenUpdating through it, and ShutdownWord ends it.
''' </summary>
Public Module mWordAutomation
    'Microsoft Word Automation Module
    'Includes all functions automating Microsoft Word and other office functions
    Public Enum typExportToFile
        ''' <summary>
        ''' The members are named after Word's save-format constants, and their values go straight
        ''' to Word. In this module only wdFormatPDF is read, as the format argument of both
        ''' ExportAsFixedFormat and SaveAs in WordAppToPdf.
        ''' </summary>
        wdFormatDocument = 0
        wdFormatFilteredHTML = 10
        wdFormatPDF = 17
        wdFormatMHT = 9
        wdFormatXPS = 18
        wdFormatRTF = 6
        wdFormatDocumentDefault = 16
        wdFormatOpenDocumentText = 23
    End Enum
    ''' <summary>
    ''' WordAppToPdf appends this instead of .pdf when blnUseTempPDFExtension is True. The suffix
    ''' test there compares the lower-cased output path with these strings, so both constants must
    ''' stay in lower case. Otherwise the suffix would never match and would be appended a second
    ''' time.
    ''' </summary>
    Public Const CONST_PDF_TMP_EXTENSION As String = ".pdf.tmp"
    Public Const CONST_PDF_EXTENSION As String = ".pdf"
    ''' <summary>
    ''' This is the upper bound for intCountItems in the public SaveEmailToTempFile. Only for
    ''' batches of 20 or fewer items (including the default 0) is the HTML body read and scanned for
    ''' https images. Larger batches skip that scan and go straight to the Outlook SaveAs path.
    ''' </summary>
    Private Const intSupportedBatchItemsTotal As Integer = 20

    'WORD SPECIFIC
    Public Const wdPaperLetter As Integer = 2
    ''' <summary>
    ''' These are Word paper-size codes. GetWordDocumentPaperSize returns them, and WordAppToPdf
    ''' assigns the result to PageSetup.PaperSize of each section.
    ''' </summary>
    Private Const wdPaperTabloid As Integer = 23
    Private Const wdPaperLedger As Integer = 19
    Private Const wdPaperLegal As Integer = 4
    Private Const wdPaperExecutive As Integer = 5
    Private Const wdPaperA3 As Integer = 6
    Private Const wdPaperA4 As Integer = 7
    Private Const wdPaper11x17 As Integer = 1
    Private Const wdOrientPortrait As Integer = 0
    Private Const wdOrientLandscape As Integer = 1

    ''' <summary>
    ''' ExecuteShell opens this address only in one case: the PDF export fails with error 4198, Word
    ''' reports major version 12, and the user answers Yes to the download prompt.
    ''' </summary>
    Public Const PDF_XPS_ADDON_SETUP_URL As String = "http://www.microsoft.com/downloads/details.aspx?familyid=4D951911-3E7E-4AE6-B059-A2E79ED87041&displaylang=en"
    ''' <summary>
    ''' These are the caps, in points, on the page width and height that WordAppToPdf sets for a
    ''' custom page size. When the full page width exceeds the cap, the margins shrink to
    ''' CONST_POINTS_MARGIN_HALF and the narrower content width is tried. The cap itself becomes the
    ''' page width only when even that does not fit.
    ''' </summary>
    Public Const CONST_POINTS_MAX_WIDTH As Single = 1580
    Public Const CONST_POINTS_MAX_HEIGHT As Single = 1008
    ''' <summary>
    ''' This margin is placed on each side of a custom page. The full page size adds it twice (72 +
    ''' 72 = 144 points) to the converted content size. The fallback size adds it once, which
    ''' exactly covers two CONST_POINTS_MARGIN_HALF margins of 36 points, so the printable area
    ''' stays the same width.
    ''' </summary>
    Private Const CONST_POINTS_MARGIN As Single = 72
    Private Const CONST_POINTS_MARGIN_HALF As Single = 36
    Private Const CONST_POINTS_MIN_WIDTH As Single = 300
    Private Const CONST_POINTS_MIN_HEIGHT As Single = 300

    ''' <summary>
    ''' WordAppToPdf assigns this PaperSize code to each section before it writes explicit PageWidth
    ''' and PageHeight values for a custom page.
    ''' </summary>
    Private Const CONST_PAPER_CUSTOM As Integer = 41
    Private Const CONST_PAPER_LEGAL As Integer = 4

    ''' <summary>
    ''' This is the one Word instance shared across calls, declared As Object so every member call
    ''' is late-bound. WordAppToPdf reuses it when a test write to Visible succeeds and replaces it
    ''' otherwise. ShutdownWord quits and releases it. Documents are closed after each conversion,
    ''' but the application itself stays running between calls.
    ''' </summary>
    Public objWordApplication As Object = Nothing
    Public PACKET_BATCH_SIZE As Integer = 300

    Public Enum typHTMLBodyCopy
        copyBOF = 0
        copyEOF = 1
        copyPlaceHolder = 2
    End Enum
    ''' <summary>
    ''' Quits Word with SaveChanges 0, so no open document is saved, then releases the COM reference
    ''' and clears the field. The next WordAppToPdf then has to obtain a new instance. Every error
    ''' is swallowed, so the field is still reset when Word has already exited or Quit fails.
    ''' </summary>
    Public Sub ShutdownWord()
10:     On Error Resume Next

20:     If objWordApplication IsNot Nothing Then
30:         Call objWordApplication.Quit(0)

            'Shut Word down
40:         Call ReleaseCOM(objWordApplication, True)

50:         objWordApplication = Nothing
60:     End If

70:     Err.Clear()
    End Sub
    ''' <summary>
    ''' Tries the version-specific ProgIDs from .17 down to .12, then the version-independent one,
    ''' and stops at the first CreateObject that yields an object. Each failure is cleared so the
    ''' next attempt starts with no pending error. If every attempt fails, the function returns
    ''' Nothing, and WordAppToPdf then tries New MSWord.Application.
    ''' </summary>
    Public Function GetWordObject() As Object
10:     Dim objNew As Object

20:     On Error Resume Next

30:     objNew = CreateObject("Word.Application.17")

40:     Err.Clear()

50:     If objNew Is Nothing Then
60:         On Error Resume Next

70:         objNew = CreateObject("Word.Application.16")

80:         Err.Clear()

90:         If objNew Is Nothing Then
100:            On Error Resume Next

110:            objNew = CreateObject("Word.Application.15")

120:            Err.Clear()

130:            If objNew Is Nothing Then
140:                On Error Resume Next

150:                objNew = CreateObject("Word.Application.14")

160:                Err.Clear()

170:                If objNew Is Nothing Then
180:                    On Error Resume Next

190:                    objNew = CreateObject("Word.Application.12")

200:                    Err.Clear()

210:                    If objNew Is Nothing Then
220:                        On Error Resume Next

230:                        objNew = CreateObject("Word.Application")

240:                        Err.Clear()
250:                    End If
260:                End If
270:            End If
280:        End If
290:    End If

300:    Return objNew

310:    Err.Clear()
    End Function
    ''' <summary>
    ''' Opens strHTMLTempPath in the shared Word instance, shrinks oversized inline pictures, sets
    ''' the page layout for non-Word inputs, and exports a PDF. Returns the path actually written.
    ''' The output name gets .pdf or .pdf.tmp appended unless already present, then passes through
    ''' GetTruncatedFullFilePath and GetFileNamePathAfterOverwritePolicy, so the returned path can
    ''' differ from strOutputFile. The result is empty when the input file is missing, Word cannot
    ''' be started or the document cannot be opened. Trapped errors go to L12, which logs them and
    ''' resumes at L7.
    ''' </summary>
    Public Function WordAppToPdf(ByVal strHTMLTempPath As String,
                                 ByVal strOutputFile As String,
                                 Optional ByVal blnUseTempPDFExtension As Boolean = False,
                                 Optional ByVal IntPageWidth As Single = 0,
                                 Optional ByVal intPageHeight As Single = 0,
                                 Optional blnAdvancedMode As Boolean = False) As String
10:     On Error GoTo L12

20:     Dim objWordApplicationDoc As Object = Nothing
30:     Dim objDoc As Object = Nothing
40:     Dim objSections As Object = Nothing
50:     Dim objPageSetup As Object = Nothing
60:     Dim intWordVersion As Integer
70:     Dim strVersionPath As String
80:     Dim intPos As Integer
90:     Dim strNewOutputFile As String = ""
110:    Dim strExtension As String = ""

        'New code for Word 2007/10
        '##################################################################################################

        'Need to be able to detect version of Word
        '10.x tells the Word 2000 version,
        '11.x tells the Word 2002 version,
        '12.x tells the Word 2007/2010 version,
        '14.x tells the Word 2010 version

180:    Dim enumPaperSize As Integer
        ' Paper size and orientation come from the regular settings or, when blnAdvancedMode is
        ' True, from the advanced ones. They take effect only on the standard-size path, when no
        ' custom width and height are passed and intOverwritePageSetup is non-zero.
        Dim enumPaperOrientation As Integer
        ' The shared Word instance is probed first by setting Visible to False. If that raises,
        ' the stale reference is dropped and GetWordObject, then New MSWord.Application, supply
        ' another. If neither works, the function returns without a path. A message is shown only
        ' when the error text contains both CLSID and Win32 and a file named C:\Program exists.
        ' The value 7 below is passed as the Item argument of ExportAsFixedFormat.
        Dim intExportItem As Integer = 7 'wdExportDocumentWithMarkup
        '###########

        'Get the paper size from the settings
200:    If blnAdvancedMode = False Then
210:        enumPaperSize = objGlobalSettings.intPaperSize
220:        enumPaperOrientation = objGlobalSettings.intPaperOrientation
230:    Else
240:        enumPaperSize = objGlobalSettings.intPaperSizeAdvanced
250:        enumPaperOrientation = objGlobalSettings.intPaperOrientationAdvanced
260:    End If

        'Need to check if a global Word application is already running.
        'If it is already running, use it, otherwise start up a instance of Word application
        'Added to V14.2.641
310:    If objWordApplication IsNot Nothing Then
            'Check if it is still usable
320:        On Error Resume Next
330:        objWordApplication.Visible = False

340:        If Err.Number <> 0 Then 'Had an error, probably not usable anymore
350:            objWordApplication = Nothing
360:            Err.Clear()
370:        End If
380:    End If

390:    On Error Resume Next

400:    If objWordApplication Is Nothing Then
410:        objWordApplication = GetWordObject()
420:    End If

430:    If objWordApplication Is Nothing Then
440:        On Error Resume Next

450:        objWordApplication = New MSWord.Application

460:        If objWordApplication Is Nothing Then
470:            If InStr(Err.Description, "CLSID") > 0 And InStr(Err.Description, "Win32") > 0 Then
                    'Most probably a C:\Program file was found on the C directory
480:                If My.Computer.FileSystem.FileExists("C:\Program") Then
490:                    MsgBox("The C:\PROGRAM file is conflicting with the working of this PDF plug-in." & vbCrLf & vbCrLf &
                               "Please rename or delete the C:\PROGRAM file and try again.", vbInformation)
500:                End If
530:            End If

540:            Err.Clear()

550:            Exit Function
560:        End If
570:    End If

        'Determine the extension to use before conversion into PDF
580:    On Error GoTo L12
590:    If blnUseTempPDFExtension = True Then
600:        strExtension = CONST_PDF_TMP_EXTENSION
610:    Else
620:        strExtension = CONST_PDF_EXTENSION
630:    End If

640:    strVersionPath = objWordApplication.Version
650:    intWordVersion = Mid(strVersionPath, 1, InStr(strVersionPath, ".") - 1)
        Dim intCounter As Integer
        ' msgResult and intWordVersion are used only in the error-4198 branch of the export loop.
        ' intWordVersion is the text before the first dot of Word's Version string, so "16.0"
        ' gives 16. Version 12 gets a prompt to download the add-in; any other version gets a
        ' plain notice.
        Dim msgResult As MsgBoxResult

        'Get word document that can be saved as PDF/XPS
660:    Dim blnIsWordDocument As Boolean = False
670:    Dim strStreamExt As String = ""

680:    strStreamExt = LCase(GetExtensionNameWithoutDotFromFileName(strHTMLTempPath))

690:    Select Case strStreamExt
            ' Only the extension of strHTMLTempPath decides this. A .doc or .docx input keeps its
            ' own page setup, because blnIsWordDocument skips the whole section loop below. It
            ' still goes through ReformatInlineShapes. HTML, MHTML and RTF inputs get either the
            ' custom or the configured paper.
            Case "doc", "docx"
700:            blnIsWordDocument = True
            Case Else
                'Do nothing
710:    End Select

720:    If My.Computer.FileSystem.FileExists(strHTMLTempPath) = True Then
            'Added on V14.2.738. Trap Word error as Word 2013 has moved Convert msg file to Document functionality from Main Word screen to the Outlook msg itself
730:        On Error Resume Next
740:        objDoc = objWordApplication.Documents

750:        If objDoc IsNot Nothing Then
760:            objWordApplicationDoc = objDoc.Open(strHTMLTempPath, False)
770:        End If

780:        Err.Clear()

790:        If objWordApplicationDoc IsNot Nothing Then
800:            Call ReformatInlineShapes(objWordApplicationDoc)

810:            If blnIsWordDocument = False Then
820:                objSections = objWordApplicationDoc.Sections

830:                If IntPageWidth <> 0 And intPageHeight <> 0 Then
                        'Custom page size
840:                    For Each oSection In objSections
                            ' The custom size converts pixels at 0.75 points each and adds two
                            ' margins. An 800 x 600 pixel source gives a width of 600 + 144 = 744
                            ' points and a height of 450 + 144 = 594 points. Both are within the
                            ' minimum and the caps, so the full 72-point margins apply. A 200 x
                            ' 100 source gives 294 and 219 points, and both are raised to 300.
                            Dim dblPageWidth As Single
                            Dim dblPageHeight As Single
                            Dim dblContentWidth As Single
                            Dim dblContentHeight As Single

                            'Convert page size given in pixels to points.

850:                        dblPageWidth = (IntPageWidth * 0.75) + CONST_POINTS_MARGIN + CONST_POINTS_MARGIN
860:                        dblPageHeight = (intPageHeight * 0.75) + CONST_POINTS_MARGIN + CONST_POINTS_MARGIN

                            'Word Requires a minimum of 300 points per page (长宽)
870:                        If dblPageHeight < CONST_POINTS_MIN_HEIGHT Then
880:                            dblPageHeight = CONST_POINTS_MIN_HEIGHT
890:                        End If

900:                        If dblPageWidth < CONST_POINTS_MIN_WIDTH Then
910:                            dblPageWidth = CONST_POINTS_MIN_WIDTH
920:                        End If

930:                        objPageSetup = oSection.PageSetup

940:                        objPageSetup.PaperSize = CONST_PAPER_CUSTOM
950:                        dblContentWidth = (IntPageWidth * 0.75) + CONST_POINTS_MARGIN
                            ' The content sizes add only one 72-point margin, sized for the two
                            ' 36-point half margins. For width: 2000 pixels gives a page width of
                            ' 1500 + 144 = 1644 points, which is over the 1580 cap, so the content
                            ' width 1500 + 72 = 1572 is used with half margins. 2200 pixels gives
                            ' a content width of 1722, still over the cap, so the page width is
                            ' set to 1580 with half margins.
                            dblContentHeight = (intPageHeight * 0.75) + CONST_POINTS_MARGIN

960:                        If dblPageWidth <= CONST_POINTS_MAX_WIDTH Then
970:                            objPageSetup.LeftMargin = CONST_POINTS_MARGIN
980:                            objPageSetup.RightMargin = CONST_POINTS_MARGIN
990:                            objPageSetup.PageWidth = dblPageWidth
1000:                       ElseIf dblContentWidth <= CONST_POINTS_MAX_WIDTH Then
1010:                           objPageSetup.LeftMargin = CONST_POINTS_MARGIN_HALF
1020:                           objPageSetup.RightMargin = CONST_POINTS_MARGIN_HALF
1030:                           objPageSetup.PageWidth = dblContentWidth
1040:                       Else
1050:                           objPageSetup.LeftMargin = CONST_POINTS_MARGIN_HALF
1060:                           objPageSetup.RightMargin = CONST_POINTS_MARGIN_HALF
1070:                           objPageSetup.PageWidth = CONST_POINTS_MAX_WIDTH
1080:                       End If

1090:                       If dblPageHeight <= CONST_POINTS_MAX_HEIGHT Then
1100:                           objPageSetup.TopMargin = CONST_POINTS_MARGIN
1110:                           objPageSetup.BottomMargin = CONST_POINTS_MARGIN
1120:                           objPageSetup.PageHeight = dblPageHeight
1130:                       ElseIf dblContentHeight <= CONST_POINTS_MAX_WIDTH Then
1140:                           objPageSetup.TopMargin = CONST_POINTS_MARGIN_HALF
1150:                           objPageSetup.BottomMargin = CONST_POINTS_MARGIN_HALF
1160:                           objPageSetup.PageHeight = dblContentHeight
1170:                       Else
1180:                           objPageSetup.TopMargin = CONST_POINTS_MARGIN_HALF
1190:                           objPageSetup.BottomMargin = CONST_POINTS_MARGIN_HALF
1200:                           objPageSetup.PageHeight = CONST_POINTS_MAX_HEIGHT
1210:                       End If

1220:                       ReleaseCOM(objPageSetup, True)

1230:                       objPageSetup = Nothing

1240:                       ReleaseCOM(oSection, True)

1250:                       oSection = Nothing
1260:                   Next
1270:               Else
                        'Standard page size
                        If objGlobalSettings.intOverwritePageSetup <> 0 Then
1280:                       Dim objSection As Object = Nothing

1290:                       For Each objSection In objSections
1300:                           objPageSetup = objSection.PageSetup

1310:                           objPageSetup.PaperSize = GetWordDocumentPaperSize(enumPaperSize)
1320:                           objPageSetup.Orientation = enumPaperOrientation

1330:                           ReleaseCOM(objPageSetup, True)

1340:                           objPageSetup = Nothing

1350:                           ReleaseCOM(objSection, True)

1360:                           objSection = Nothing
1370:                       Next
                        End If
1380:               End If

1390:               ReleaseCOM(objSections, True)

1400:               objSections = Nothing
1410:           End If

                ' Each pass builds the output name from strOutputFile and exports to it. The
                ' extension is appended unless the lower-cased name already ends with it:
                ' "C:\Out\Mail" becomes "C:\Out\Mail.pdf", while "C:\Out\Mail.PDF" is kept. Alerts
                ' are set to 0 before exporting so Word shows no dialogs. The loop repeats only
                ' after error 9105, once the file name has been cut to 8 characters. Every other
                ' outcome leaves through Exit Do or GoTo, so a given call makes at most two
                ' passes.
                Do
1420:               Dim lenExtension As Integer = 0

1430:               lenExtension = Len(strExtension)

1440:               If Right(LCase(strOutputFile), lenExtension) <> strExtension Then
1450:                   strNewOutputFile = strOutputFile & strExtension
1460:               Else
1470:                   strNewOutputFile = strOutputFile
1480:               End If

1490:               strNewOutputFile = GetTruncatedFullFilePath(strNewOutputFile)
1500:               strNewOutputFile = GetFileNamePathAfterOverwritePolicy(strNewOutputFile)

1510:               objWordApplication.DisplayAlerts = 0

1520:               objWordApplicationDoc.Saved = True

1530:               On Error Resume Next 'Added 27 December 2007
                    'For this type of save to work, use the following. ExportAsFixedFormat doesn't support XPS anymore.
1540:               Call objWordApplicationDoc.ExportAsFixedFormat(strNewOutputFile, typExportToFile.wdFormatPDF, False, 0, 0, , , intExportItem, True, True, CInt(MSWord.WdExportCreateBookmarks.wdExportCreateWordBookmarks), True, False, objGlobalSettings.intPdfConformanceLevel <> 0) 'Always save in PDF format.

1550:               If Err.Number <> 0 Then
1560:                   If blnDebugMode = True Then
                            ' ExportAsFixedFormat is called with PDF format and no opening
                            ' afterwards. It keeps document properties and IRM, creates Word
                            ' bookmarks, adds structure tags, and produces ISO 19005-1 output
                            ' exactly when intPdfConformanceLevel is non-zero. If it raises, this
                            ' debug message shows the details, the error is cleared and a plain
                            ' SaveAs with the PDF format code is tried. As a result, Err.Number
                            ' tested further down reflects only that SaveAs.
                            MsgBox("In fncConvertRTF2WordDocuments: ExportAsFixedFormat failed" & vbCrLf & Erl() & vbCrLf & Err.Description & vbCrLf & vbCrLf & strNewOutputFile)
                        End If

1570:                   Err.Clear()

1580:                   On Error Resume Next 'Added 27 December 2007
                        'Save the Word Document in other format.
1590:                   Call objWordApplicationDoc.SaveAs(strNewOutputFile, typExportToFile.wdFormatPDF)

1600:                   If Err.Number <> 0 Then
1610:                       If blnDebugMode = True Then
                                ' The SaveAs error is not cleared here, so the file-existence
                                ' check below can branch on its number.
                                MsgBox("In fncConvertRTF2WordDocuments: objWordApplicationDocument.SaveAs failed" & vbCrLf & strNewOutputFile & vbCrLf & Erl() & vbCrLf & Err.Description)
                            End If
1620:                   End If
1630:               End If

1640:               If My.Computer.FileSystem.FileExists(strNewOutputFile) = False Then
1650:                   If blnDebugMode = True Then
                            ' This is reached only when no file exists at the target path. A file
                            ' that was written despite an error skips all the error branches and
                            ' ends the loop through the outer Else.
                            MsgBox("In fncConvertRTF2WordDocuments: strSavedFilePath not saved" & vbCrLf & Erl() & vbCrLf)
                        End If

1660:                   If Err.Number = 4198 Then
1670:                       If intWordVersion = 12 Then
                                'Word 2007
1680:                           msgResult = MsgBox("To save to PDF/XPS format, you need to download and install the " & vbCrLf &
                                                    "'Microsoft Save as PDF or XPS for 2007 Microsoft Office add-in' to your system!" & vbCrLf & vbCrLf &
                                                    "Do you want to download it now from Microsoft website?", vbYesNo + vbInformation, "Email to PDF for Outlook")

1690:                           If msgResult = MsgBoxResult.Yes Then
1700:                               ExecuteShell(PDF_XPS_ADDON_SETUP_URL)
1710:                           End If
1720:                       Else
                                'Word 2010 or more
1730:                           MsgBox("You need to have Microsoft Word 2007/2010 installed to support PDF/XPS format!", vbOKCancel + vbInformation, "Email to PDF for Outlook")
1740:                       End If

1750:                       GoTo L5
                        ElseIf Err.Number = 9105 Then
                            'This means the file path is too long
1760:                       Err.Clear()
                            'Try saving the file in a shorter path
                            Dim strShortenedOutputfilePath As String
                            ' This is the error-9105 path. The folder of strOutputFile is kept,
                            ' but its file name, as returned by fncGetFileName, is cut to its
                            ' first 8 characters: "Quarterly report" becomes "Quarterl". The loop
                            ' then runs again, which re-appends the extension and re-applies
                            ' truncation and the overwrite policy. A name of 8 characters or fewer
                            ' cannot be shortened, so the loop ends.
                            Dim strFolder As String
                            Dim strOutputFileName As String

1790:                       strFolder = fncGetFolderPath(strOutputFile)
1800:                       strOutputFileName = fncGetFileName(strOutputFile)

1810:                       If Len(strOutputFileName) > 8 Then
1820:                           strOutputFileName = Left(strOutputFileName, 8)
                            Else
                                'Already short: the folder alone is too long
                                Exit Do
1830:                       End If

1840:                       If strOutputFileName <> "" Then
1850:                           strOutputFile = fncClearEndSlash(strFolder) & "\" & strOutputFileName
1860:                       Else
                                ' An empty name cannot form a path, so the loop ends with
                                ' strNewOutputFile still holding the path that failed.
                                Exit Do
                            End If
                        Else
                            ' This branch runs when no output file exists and neither of the two
                            ' errors handled above occurred. A non-zero error jumps to the L12
                            ' logging handler. With Err.Number at zero, control falls through to
                            ' L5 and the loop ends.
                            If Err.Number = 4198 Then
                                'The file already exists. Do you want to overwrite it?
1890:                           Err.Clear()

                                'Delete the old file
1900:                           If My.Computer.FileSystem.FileExists(strNewOutputFile) = False Then
1910:                               strNewOutputFile = ""
1920:                           End If
1930:                       ElseIf Err.Number <> 0 Then
1940:                           If My.Computer.FileSystem.FileExists(strNewOutputFile) = False Then
1950:                               GoTo L12
1960:                           End If

                                'Check if file has been saved eventhough an error occured
1970:                           Err.Clear()
1980:                       End If

' The error-4198 branch jumps here after telling the user about PDF support. Leaving the loop lets
' the document be closed and released below.
L5:

                            Exit Do
                        End If
                    Else
                        Exit Do
                    End If
1870:           Loop

1990:           Err.Clear()
' The document is closed after every export attempt. The source document and the Documents
' collection are released, but the shared Word instance keeps running for the next call; only
' ShutdownWord ends it.
L6:
2010:           Err.Clear()

2020:           On Error Resume Next 'Added 27 December 2007
                'I can't overwrite files. Show error message as a file exists dialog box
                'Lets try using error handler for this

2030:           objWordApplicationDoc.Saved = True

2040:           Call objWordApplicationDoc.Close(-1) 'wdSaveChanges

2050:           Call ReleaseCOM(objWordApplicationDoc, True)
2060:           Call ReleaseCOM(objDoc, True)

                'Record all the open documents and close those opened documents
2070:       Else
2080:           If blnDebugMode = True Then
                    ' Opening can fail without raising, because errors around Documents.Open are
                    ' cleared. In that case nothing is exported and the returned path stays empty.
                    MsgBox("In fncConvertRTF2WordDocuments: objWordApplicationDocument is nothing" & vbCrLf & Erl())
                End If
2090:       End If

' This common exit serves both the normal path and the L12 handler. It drops the local references
' and returns strNewOutputFile, which is empty when no document was opened.
L7:
2100:       On Error Resume Next

            'Release object from Word
2110:       objSections = Nothing
2120:       objWordApplicationDoc = Nothing
2130:       objDoc = Nothing

2140:       WordAppToPdf = strNewOutputFile

2150:       Exit Function
        Else
2160:       If blnDebugMode = True Then
                ' A missing input file ends the function without a path. Word has already been
                ' started or reused by this point and stays running.
                MsgBox("In fncConvertRTF2WordDocuments: strHTMLTempPath does not exists" & vbCrLf & Erl())
            End If
2170:   End If

2180:   Exit Function
' Logs through subGlobalErrorHandler under this method's name and resumes at L7. A failure after
' the output name was built therefore still returns that name, so a caller cannot assume the
' returned path exists.
L12:
2190:   subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "MSOffice.WordAppToPdf")
2200:   Err.Clear()
2210:   Resume L7
    End Function
    ''' <summary>
    ''' Maps a page-size setting, compared against Page.PageSize values, to a Word PaperSize code.
    ''' Sizes without a named constant in this module are returned as literals. A4 and every
    ''' unlisted value both yield the A4 code. If an error reaches the handler, it is logged and the
    ''' result is 0.
    ''' </summary>
    Public Function GetWordDocumentPaperSize(ByVal intPageSize As Integer) As Integer
        On Error GoTo L0

        Dim x As Integer

        'Default
        x = wdPaperA4

        Select Case intPageSize
            Case Page.PageSize.Letter
                x = wdPaperLetter
            Case Page.PageSize.Legal
                x = wdPaperLegal
            Case Page.PageSize.A3
                x = wdPaperA3
            Case Page.PageSize.A4
                x = wdPaperA4
            Case Page.PageSize.A5
                x = 9
            Case Page.PageSize.In_11x17
                x = wdPaperTabloid
            Case Page.PageSize.B4
                x = 10
            Case Page.PageSize.B5
                x = 11
            Case Else
                x = wdPaperA4
        End Select

        GetWordDocumentPaperSize = x

        Exit Function
L0:

1210:   subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "MSOfficeWord.GetWordDocumentPaperSize")
    End Function
    ''' <summary>
    ''' Shrinks every inline picture that is wider or taller than its section's printable area,
    ''' keeping the aspect ratio, and centres the paragraph of each resized picture with no indents.
    ''' The limits come from each section's page size minus its margins, with the gutter also
    ''' subtracted from the width. Everything runs under On Error Resume Next, so a failing section
    ''' or shape is passed over silently. ScreenUpdating is switched off on the shared
    ''' objWordApplication, not on the document's own application, and switched back on at the end.
    ''' </summary>
    Private Sub ReformatInlineShapes(ByRef ActiveDocument As Object)
10:     On Error GoTo L0

20:     On Error Resume Next
        'First Reset the fonts in the email body. Use fb_HeaderReplyFont as a flag

40:     objWordApplication.ScreenUpdating = False

        'First find out the page width and height
        Dim imgWidth As Single
        Dim imgHeight As Single
        Dim leftMargin As Single
        Dim rightMargin As Single
        Dim pageGutter As Single
        Dim topMargin As Single
        Dim bottomMargin As Single
        Dim pageWidth As Single
        Dim pageHeight As Single
        ' Example for a Letter page (612 x 792 points) with 72-point margins and no gutter:
        ' maxImageWidth = 612 - 72 - 72 - 0 = 468, and maxImageHeight = 792 - 72 - 72 = 648
        ' points.
        Dim maxImageWidth As Single
        Dim maxImageHeight As Single

        Dim objSection As Object
80:     Dim objSections As Object = Nothing
90:     Dim objPageSetup As Object = Nothing
100:    Dim objRange As Object = Nothing
110:    Dim objInlineShapes As Object = Nothing
        Dim objInlineShape As Object

120:    On Error Resume Next 'Added on 26 Nov 2007
140:    objSections = ActiveDocument.Sections

150:    For Each objSection In objSections
160:        objPageSetup = objSection.PageSetup

180:        leftMargin = objPageSetup.LeftMargin
190:        rightMargin = objPageSetup.RightMargin
200:        pageGutter = objPageSetup.Gutter
210:        topMargin = objPageSetup.TopMargin
220:        bottomMargin = objPageSetup.BottomMargin
230:        pageWidth = objPageSetup.PageWidth
240:        pageHeight = objPageSetup.PageHeight

            'Calculate the maximum size of images to be inserted
            'Subtract the rectangle to ensure that the rectangle show in one page
260:        maxImageWidth = pageWidth - leftMargin - rightMargin - pageGutter
270:        maxImageHeight = pageHeight - topMargin - bottomMargin

280:        objRange = objSection.Range
290:        objInlineShapes = objRange.InlineShapes

300:        For Each objInlineShape In objInlineShapes
310:            With objInlineShape
320:                .LockAspectRatio = True

330:                If .width > maxImageWidth Or .Height > maxImageHeight Then
340:                    .Width = maxImageWidth

350:                    If .Height > maxImageHeight Then
                            ' With LockAspectRatio on, setting Width scales Height with it, and
                            ' Height is clamped only if the picture is still too tall, which
                            ' scales the width down again. On the page above, a 936 x 400 picture
                            ' becomes 468 x 200. A 500 x 1400 picture first becomes 468 x 1310.4,
                            ' then about 231.4 x 648. A narrow tall picture is widened to 468
                            ' before the height clamp brings it back down.
                            .Height = maxImageHeight
                        End If

360:                    With .Range.ParagraphFormat
370:                        .Alignment = 1 'wdAlignParagraphCenter
380:                        .RightIndent = 0
390:                        .LeftIndent = 0
400:                    End With
410:                End If
420:            End With

430:            ReleaseCOM(objInlineShape, True)

440:            objInlineShape = Nothing
450:        Next

460:        ReleaseCOM(objInlineShapes, True)

470:        objInlineShapes = Nothing

480:        ReleaseCOM(objRange, True)

490:        objRange = Nothing

500:        ReleaseCOM(objPageSetup, True)

510:        objPageSetup = Nothing

520:        ReleaseCOM(objSection, True)

530:        objSection = Nothing
540:    Next

550:    ReleaseCOM(objSections, True)

560:    objSections = Nothing

580:    Err.Clear()

590:    objWordApplication.ScreenUpdating = True

600:    Err.Clear()

610:    Exit Sub
L0:

620:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "MSOffice.ReformatInlineShapes")
630:    Err.Clear()
    End Sub
    ''' <summary>
    ''' Builds a file name from the item's subject, passed through GetValidWindowsFileName. When the
    ''' subject is empty, or nothing valid remains, it falls back to "Attachment" followed by a
    ''' number from GetRandom(100, 999). An error, such as an item without a Subject, is logged and
    ''' the function returns Nothing.
    ''' </summary>
    Public Function GetAttachmentForwardName(ByVal ouiItem As Object) As String
10:     On Error GoTo L0

        Dim strPossibleFileName As String

20:     strPossibleFileName = ouiItem.Subject

30:     If strPossibleFileName <> "" Then
            'Filter the filename for invalid file name characters.
40:         strPossibleFileName = GetValidWindowsFileName(strPossibleFileName)
50:     End If

60:     If strPossibleFileName = "" Then
            strPossibleFileName = "Attachment" & GetRandom(100, 999)
        End If

70:     Return strPossibleFileName

80:     Exit Function
L0:

90:     subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "MSOffice.GetAttachmentForwardName")
    End Function
    ''' <summary>
    ''' Ignores intFormatIndex and returns .pdf for every index. As a result,
    ''' GetFilePathWithoutExtension only ever strips a .pdf extension.
    ''' </summary>
    Public Function GetExtensionFromFormatIndex(intFormatIndex As Integer) As String
        Return CONST_PDF_EXTENSION
    End Function

    ''' <summary>
    ''' Removes the extension only when GetExtensionNameFromFileName reports .pdf, in any case, and
    ''' it equals the extension for intFormatIndex. The cut is made at the last dot. Any other path,
    ''' including one without an extension, is returned unchanged. For example, "C:\Out\Mail.PDF"
    ''' gives "C:\Out\Mail", while "C:\Out\Mail.docx" stays as is.
    ''' </summary>
    Public Function GetFilePathWithoutExtension(ByVal strFilePath As String, ByVal intFormatIndex As Integer) As String
        On Error GoTo L0

        'Returns a string without an extension. If the input string does not have a valid extension, it will return the original string
        Dim strFileCopy As String
        Dim strOrigExt As String
        Dim lLenIdx As Integer

10:     strFileCopy = strFilePath
20:     strOrigExt = GetExtensionNameFromFileName(strFilePath)

30:     If strOrigExt <> "" Then
            Dim blnIsValidExtension As Boolean

40:         blnIsValidExtension = False

50:         Select Case LCase(strOrigExt)
                Case CONST_PDF_EXTENSION
60:                 If LCase(GetExtensionFromFormatIndex(intFormatIndex)) = LCase(strOrigExt) Then
70:                     blnIsValidExtension = True
80:                 End If
                Case Else
                    'No need to process as others have been disallowed due to security reasons
90:         End Select

100:        If blnIsValidExtension Then
                'Has extension
110:            lLenIdx = InStrRev(strFilePath, ".")

120:            If lLenIdx <> 0 Then
130:                lLenIdx = lLenIdx - 1
140:                strFileCopy = Left(strFilePath, lLenIdx)
150:            End If
160:        End If
170:    End If

180:    GetFilePathWithoutExtension = strFileCopy

        Exit Function
L0:

45:     subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "FileModule.GetFilePathWithoutExtension")
    End Function

    ''' <summary>
    ''' Finds the last backslash after fncClearEndSlash is applied, then cuts the original string at
    ''' that position, so the result keeps a trailing backslash. For "C:\A\B\", the cleared "C:\A\B"
    ''' has its last backslash at position 5, which gives "C:\A\". A path without any backslash
    ''' yields an empty string.
    ''' </summary>
    Public Function GetParentFolderFromChildFolderPath(ByVal strFolderPath As String) As String
        Dim strTmpFolderPath As String = fncClearEndSlash(strFolderPath)

        Dim intEndSlashPos As Integer = InStrRev(strTmpFolderPath, "\")

        strTmpFolderPath = Left(strFolderPath, intEndSlashPos)

        GetParentFolderFromChildFolderPath = strTmpFolderPath
    End Function

    ''' <summary>
    ''' Replaces each space with the marker [WS] and each pipe with [PB], so "a b|c" becomes
    ''' "a[WS]b[PB]c". The markers themselves are not escaped. Input that already contains "[WS]" or
    ''' "[PB]" therefore comes back from DecodeFriendlyCommandParameter as a space or a pipe.
    ''' </summary>
    Public Function EncodeFriendlyCommandParameter(ByVal strParameter As String) As String
        Dim strNewParameter As String

        'Restricted space is replaced with [WS]
        strNewParameter = Replace(strParameter, " ", "[WS]")

        'Restricted pipe is replaced with [PB]
        strNewParameter = Replace(strNewParameter, "|", "[PB]")

        EncodeFriendlyCommandParameter = strNewParameter
    End Function
    ''' <summary>
    ''' This is the inverse of EncodeFriendlyCommandParameter: [WS] becomes a space again and [PB] a
    ''' pipe.
    ''' </summary>
    Public Function DecodeFriendlyCommandParameter(ByVal strEncodedString As String) As String
        Dim strOriginalString As String

        'Restricted space is replaced back to " "
        strOriginalString = Replace(strEncodedString, "[WS]", " ")

        'Restricted pipe is replaced with back to "|"
        strOriginalString = Replace(strOriginalString, "[PB]", "|")

        DecodeFriendlyCommandParameter = strOriginalString
    End Function
    ''' <summary>
    ''' Saves through Outlook's own SaveAs. For mail and post items, plain and rich-text bodies go
    ''' to OutputFilePath plus ".rtf", and any other body format, including an unreadable one, goes
    ''' to ".doc". If no file appears, it tries ".mhtml" and then ".html", both with the HTML save
    ''' type. Other item types go straight to those HTML attempts. The last path tried is returned
    ''' whether or not the file exists, so callers check FileExists on the result.
    ''' </summary>
    Private Function SaveEmailToTempFile(ByVal ouiItem As Object,
                                         ByVal OutputFilePath As String) As String
10:     Dim strSavedFilePath As String = ""

20:     On Error GoTo L1

30:     If TypeOf ouiItem Is Outlook.MailItem Or TypeOf ouiItem Is Outlook.PostItem Then
40:         Dim intBodyFormat As Integer = 0

50:         On Error Resume Next

60:         intBodyFormat = ouiItem.BodyFormat

70:         Err.Clear()

80:         On Error GoTo L1

90:         Select Case intBodyFormat
                Case Outlook.OlBodyFormat.olFormatPlain, Outlook.OlBodyFormat.olFormatRichText
                    'Plain text or RTF format is saved as RTF
100:                strSavedFilePath = OutputFilePath & ".rtf"

110:                On Error Resume Next

120:                Call ouiItem.SaveAs(strSavedFilePath, Outlook.OlSaveAsType.olRTF)
130:            Case Else
140:                strSavedFilePath = OutputFilePath & ".doc"

150:                On Error Resume Next

160:                Call ouiItem.SaveAs(strSavedFilePath, Outlook.OlSaveAsType.olDoc)
170:        End Select
        End If

180:    Err.Clear()

190:    On Error GoTo L1

        'Added 2011-06-15
200:    If My.Computer.FileSystem.FileExists(strSavedFilePath) = False Then
            'Try other file type
210:        strSavedFilePath = OutputFilePath & ".mhtml"

220:        On Error Resume Next

230:        Call ouiItem.SaveAs(strSavedFilePath, Outlook.OlSaveAsType.olHTML)
240:    End If

250:    If My.Computer.FileSystem.FileExists(strSavedFilePath) = False Then
            'Try other file type
260:        strSavedFilePath = OutputFilePath & ".html"

270:        On Error Resume Next

280:        Call ouiItem.SaveAs(strSavedFilePath, Outlook.OlSaveAsType.olHTML)
290:    End If

300:    Err.Clear()

310:    Return strSavedFilePath

320:    Exit Function
' After a logged error the function returns Nothing instead of a path.
L1:

330:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "MSOffice.SaveEmailToTempFile1")

    End Function


    ''' <summary>
    ''' Writes a mail item to a temporary file that WordAppToPdf can open, and returns that path.
    ''' Unsupported message classes return nothing. Items flagged by
    ''' IsDigitallySignedOrEncryptedItem or IsEncrypted, or any item when intDiscardMessageHeaders
    ''' is set, go through SaveEmailToTempFileRDO. Otherwise, memo mode saves HTML and prefixes the
    ''' sender's name. Without memo mode, a small batch whose HTML body contains an "&lt;img src="
    ''' tag for an https address tries RDO first; everything else uses the Outlook SaveAs path. In
    ''' these Outlook-based branches, a missing file triggers one more RDO attempt.
    ''' </summary>
    Public Function SaveEmailToTempFile(ByVal ouiItem As Object,
                                        Optional ByVal intCountItems As Integer = 0) As String
10:     On Error GoTo L1

20:     Dim strTempPath As String = ""
30:     Dim strUserName As String = ""
        Dim strOutlookTempPath As String = ""

50:     If IsSupportedMessageClass(ouiItem.MessageClass) = False Then Exit Function

60:     If IsDigitallySignedOrEncryptedItem(ouiItem.MessageClass) Or IsEncrypted(ouiItem) Then
70:         strTempPath = SaveEmailToTempFileRDO(ouiItem)
80:     Else
90:         If objGlobalSettings.intDiscardMessageHeaders <> 0 Then
100:            strTempPath = SaveEmailToTempFileRDO(ouiItem)
110:        Else
120:            Dim strOutlookTempFolder As String = ""
130:            Dim strOutlookRandFileName As String = ""

140:            strOutlookTempFolder = fncClearEndSlash(GetWindowsTempEpoFolder())
150:            strOutlookRandFileName = GenerateRandomString(7)

160:            If objGlobalSettings.intUseMemoFirstPageEmailInPdf <> 0 Then
170:                strTempPath = strOutlookTempFolder & "\" & strOutlookRandFileName & ".html"

                    ' In memo mode the item is saved as plain HTML in the temp folder under a
                    ' random 7-character name. subConvertToMemoHtml wraps it only when
                    ' GetSenderNameFromEmail returns a name. If the save produced no file, the RDO
                    ' attempt at the end of this branch takes over.
                    On Error Resume Next

180:                Call ouiItem.SaveAs(strTempPath, Outlook.OlSaveAsType.olHTML)

190:                If My.Computer.FileSystem.FileExists(strTempPath) = True Then
200:                    strUserName = GetSenderNameFromEmail(ouiItem)

210:                    If strUserName <> "" Then
220:                        subConvertToMemoHtml(strTempPath, strUserName)
230:                    End If
240:                End If
250:            Else
260:                Dim blnProcessRDO As Boolean = False

270:                If intCountItems <= intSupportedBatchItemsTotal Then
280:                    Dim strBody As String = ""

290:                    If TypeOf ouiItem Is Outlook.MailItem Or TypeOf ouiItem Is Outlook.PostItem Then
300:                        Dim intBodyFormat As Integer = 0

310:                        On Error Resume Next

320:                        intBodyFormat = ouiItem.BodyFormat

330:                        Err.Clear()

340:                        On Error GoTo L1

350:                        If intBodyFormat = Outlook.OlBodyFormat.olFormatHTML Then
                                'HTML format. Dummy copy need to be removed from the body before being converted to PDF
360:                            strBody = GetSafeBodyFromOutlookItem(ouiItem, False)

370:                            If strBody <> "" Then
380:                                If InStr(strBody, "<img src=""https://") > 0 Then
390:                                    blnProcessRDO = True 'Added on 7 July 2013 - Do not use Word to save the file. Contians images associated with URL. Possibly banner within the body
400:                                End If
410:                            End If
420:                        End If
430:                    End If
440:                End If

450:                If blnProcessRDO = True Then 'Use redemption to process the whole process. Do not send to OUI yet
460:                    strTempPath = SaveEmailToTempFileRDO(ouiItem) 'Added on 7 July 2013

470:                    If My.Computer.FileSystem.FileExists(strTempPath) = False Then 'Email with banner images will still use Outlook COM converter. Redemption produce banner images as attachments
480:                        strTempPath = SaveEmailToTempFile(ouiItem, strOutlookTempFolder & "\" & strOutlookRandFileName)
490:                    End If
500:                Else
510:                    strTempPath = SaveEmailToTempFile(ouiItem, strOutlookTempFolder & "\" & strOutlookRandFileName)
520:                End If
530:            End If

540:            If My.Computer.FileSystem.FileExists(strTempPath) = False Then 'Added on 8 Septmeber 2013
550:                strTempPath = SaveEmailToTempFileRDO(ouiItem)
560:            End If
570:        End If
580:    End If

590:    Return strTempPath

600:    Exit Function
L1:

610:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "MSOffice.SaveEmailToTempFile2")

    End Function

    ''' <summary>
    ''' Writes the item to a temp file through the RDO session. It finds the message by EntryID or,
    ''' when there is none, through a temporary Unicode MSG copy. Variants of IPM.Note are
    ''' decrypted, and the save format is RTF, MHTML or HTML depending on body format and the
    ''' discard-headers setting, or HTML in memo mode. If the session or the message cannot be
    ''' obtained, or no file results, it falls back to the Outlook-based SaveEmailToTempFile. The
    ''' temporary MSG copy is deleted, and memo wrapping is applied to .html results.
    ''' </summary>
    Public Function SaveEmailToTempFileRDO(ByVal ouiItem As Object) As String
10:     Dim strTempPath As String = ""
20:     Dim strOutlookTempFolder As String = ""
        Dim strOutlookTempPath As String = ""
        ' The random name is created once per call and reused by the Outlook fallback, so both
        ' routes write to the same base path. If GetMessageFromID raises, the RDO session is shut
        ' down and restarted once. If the restart fails, the function returns nothing.
        Dim strOutlookRandFileName As String
50:     Dim strMessageClass As String = ""
        ' Only message classes that contain IPM.NOTE without being exactly IPM.NOTE (compared in
        ' upper case), such as IPM.Note.SMIME, go through GetDecryptedMessage. A plain IPM.Note,
        ' or any other class, is saved from this object directly.
        Dim oRDOItemUnSafe As Object
80:     Dim oDecryptedEmail As Object = Nothing
90:     Dim strOutlookTempmsgFilePath As String = ""
100:    Dim strUserName As String = ""
110:    Dim strEntryID As String = ""
120:    Dim blnTrySaveAsFixedFormat As Boolean = False

130:    On Error GoTo L3

140:    strOutlookTempFolder = fncClearEndSlash(GetWindowsTempEpoFolder())
150:    strOutlookRandFileName = GenerateRandomString(7)

        'Collect the message class and EntryID before Redemption load
160:    On Error Resume Next

170:    strMessageClass = ouiItem.MessageClass
180:    strEntryID = ouiItem.EntryID

190:    Err.Clear()

200:    On Error GoTo L3
        'Load Redemption.
210:    Call StartRdoSession()

220:    oRDOItemUnSafe = Nothing

230:    If objRdoSession IsNot Nothing Then 'Added on 5 January 2012
240:        If strEntryID = "" Then
250:            strOutlookTempmsgFilePath = fncClearEndSlash(GetWindowsTempEpoFolder()) & "\" & GenerateRandomString(7) & ".msg"

280:            On Error Resume Next
260:            Call ouiItem.SaveAs(strOutlookTempmsgFilePath, Outlook.OlSaveAsType.olMSGUnicode)

270:            If My.Computer.FileSystem.FileExists(strOutlookTempmsgFilePath) Then
290:                oRDOItemUnSafe = objRdoSession.GetMessageFromMsgFile(strOutlookTempmsgFilePath)
310:            End If

300:            Err.Clear()
320:        Else
                'EntryID is an important collection in Outlook. The reason function "GetSafeObject" has been used to collect a safe subItem
                'MSG Attachments of embedded files still have entryIDs even though the item may be an attachement
330:            On Error Resume Next
340:            oRDOItemUnSafe = objRdoSession.GetMessageFromID(strEntryID)

350:            If Err.Number <> 0 Then 'Added to do final checking on April 27, 2011
360:                subShutdownRdoSession(False) 'One instance to shutdown anything

370:                If StartRdoSession() = False Then Exit Function

380:                On Error Resume Next
390:                oRDOItemUnSafe = objRdoSession.GetMessageFromID(strEntryID)
400:            End If

410:            Err.Clear()
420:        End If

430:        If oRDOItemUnSafe IsNot Nothing Then 'Added on 5 January 2012
440:            On Error Resume Next

450:            If UCase(strMessageClass) <> "IPM.NOTE" And InStr(UCase(strMessageClass), "IPM.NOTE") > 0 Then
460:                On Error Resume Next
470:                oDecryptedEmail = oRDOItemUnSafe.GetDecryptedMessage

480:                If Not oDecryptedEmail Is Nothing Then
                        'Decryption success
490:                    If objGlobalSettings.intUseMemoFirstPageEmailInPdf <> 0 Then
500:                        strUserName = oDecryptedEmail.SenderName

510:                        strTempPath = strOutlookTempFolder & "\" & strOutlookRandFileName & ".html"

                            ' SenderName is kept so the closing block can add the memo heading.
                            ' That heading is applied only when the saved file's extension is
                            ' exactly "html".
                            On Error Resume Next

520:                        Call oDecryptedEmail.SaveAs(strTempPath, 5) 'Save in HTML format
530:                    Else
540:                        Dim intEmailBodyFormat As Integer = 0

                            'Collect the Bodyformat and user name before Redemption load
550:                        On Error Resume Next
560:                        intEmailBodyFormat = oDecryptedEmail.BodyFormat

570:                        Err.Clear()

580:                        On Error GoTo L3

590:                        If objGlobalSettings.intDiscardMessageHeaders <> 0 Then 'Message saved as MHTML formatting by default to preserve Inline Images
600:                            Select Case intEmailBodyFormat
                                    ' With headers discarded, plain and rich-text bodies of the
                                    ' decrypted message share RTF save code 1026, and every other
                                    ' body goes to MHTML with code 1028. The branch without header
                                    ' discarding makes the same three-way split with codes 1 and
                                    ' 1033, writing .html instead of .mhtml.
                                    Case 1              'olFormatPlain
610:                                    strTempPath = strOutlookTempFolder & "\" & strOutlookRandFileName & ".rtf"

                                        On Error Resume Next

620:                                    Call oDecryptedEmail.SaveAs(strTempPath, 1026) 'Save in RTF format. Redemption Safe Item can't save in "olHTML" (olHTML = 4)
630:                                Case 3              'olFormatRichText
640:                                    strTempPath = strOutlookTempFolder & "\" & strOutlookRandFileName & ".rtf"

                                        On Error Resume Next

650:                                    Call oDecryptedEmail.SaveAs(strTempPath, 1026) 'Save in RTF format. Redemption Safe Item can't save in "olHTML" (olHTML = 4)
                                        'Redemption crashes when saving in .MHTML format.
660:                                Case Else
670:                                    strTempPath = strOutlookTempFolder & "\" & strOutlookRandFileName & ".mhtml"

                                        On Error Resume Next

680:                                    Call oDecryptedEmail.SaveAs(strTempPath, 1028) 'Save in MHTML format. Redemption Safe Item can't save in "olHTML" (olHTML = 4)
690:                            End Select
700:                        Else
710:                            Select Case intEmailBodyFormat
                                    Case 1              'olFormatPlain
720:                                    strTempPath = strOutlookTempFolder & "\" & strOutlookRandFileName & ".rtf"

730:                                    Call oDecryptedEmail.SaveAs(strTempPath, 1) 'Save in RTF format. Redemption Safe Item can't save in "olHTML" (olHTML = 4)
740:                                Case 3              'olFormatRichText
750:                                    strTempPath = strOutlookTempFolder & "\" & strOutlookRandFileName & ".rtf"

                                        On Error Resume Next

760:                                    Call oDecryptedEmail.SaveAs(strTempPath, 1) 'Save in RTF format. Redemption Safe Item can't save in "olHTML" (olHTML = 4)
                                        'Redemption crashes when saving in .MHTML format.
770:                                Case Else
780:                                    strTempPath = strOutlookTempFolder & "\" & strOutlookRandFileName & ".html"

                                        On Error Resume Next

790:                                    Call oDecryptedEmail.SaveAs(strTempPath, 1033) 'Save in HTML format. Redemption Safe Item can't save in "olHTML" (olHTML = 4)
800:                            End Select
810:                        End If
820:                    End If
840:                Else
                        'Decryption failed
850:                    Err.Clear()
860:                    GoTo ContinueToSaveAsOutlookMsg
                    End If

870:                Call ReleaseCOM(oDecryptedEmail, True)

880:                oDecryptedEmail = Nothing
890:            Else
' The failed-decryption branch also jumps here, so a message that cannot be decrypted is saved
' from the undecrypted object like any plain item. Unlike the decrypted branch, only rich-text
' bodies (format 3) become RTF here. Plain-text and HTML bodies take the MHTML or HTML route,
' depending on the discard-headers setting.
ContinueToSaveAsOutlookMsg:
900:                If objGlobalSettings.intUseMemoFirstPageEmailInPdf <> 0 Then
910:                    strUserName = oRDOItemUnSafe.SenderName

920:                    strTempPath = strOutlookTempFolder & "\" & strOutlookRandFileName & ".html"

                        On Error Resume Next

930:                    Call oRDOItemUnSafe.SaveAs(strTempPath, 5) 'Save in HTML format
940:                Else
950:                    Dim intEmailBodyFormat As Integer = 0

                        'Collect the Bodyformat and user name before Redemption load
960:                    On Error Resume Next
970:                    intEmailBodyFormat = oRDOItemUnSafe.BodyFormat

980:                    Err.Clear()

990:                    On Error GoTo L3

1000:                   If objGlobalSettings.intDiscardMessageHeaders <> 0 Then 'Message saved as MHTML formatting by default to preserve Inline Images
1010:                       If intEmailBodyFormat = 3 Then 'Try MHTML before RTF
1020:                           strTempPath = strOutlookTempFolder & "\" & strOutlookRandFileName & ".rtf"

                                On Error Resume Next
1030:                           Call oRDOItemUnSafe.SaveAs(strTempPath, 1026) 'Save in RTF format. Redemption Safe Item can't save in "olHTML" (olHTML = 4)

                                'Redemption crashes when saving in .MHTML format.
1040:                       Else
1050:                           strTempPath = strOutlookTempFolder & "\" & strOutlookRandFileName & ".mhtml"

                                On Error Resume Next

1060:                           Call oRDOItemUnSafe.SaveAs(strTempPath, 1028) 'Save in MHTML format. Redemption Safe Item can't save in "olHTML" (olHTML = 4)
1070:                       End If
1080:                   Else
1090:                       If intEmailBodyFormat = 3 Then 'Try MHTML before RTF
1100:                           strTempPath = strOutlookTempFolder & "\" & strOutlookRandFileName & ".rtf"

                                On Error Resume Next
1110:                           Call oRDOItemUnSafe.SaveAs(strTempPath, 1) 'Save in RTF format. Redemption Safe Item can't save in "olHTML" (olHTML = 4)

                                'Redemption crashes when saving in .MHTML format.
1120:                       Else
1130:                           strTempPath = strOutlookTempFolder & "\" & strOutlookRandFileName & ".html"

                                On Error Resume Next

1140:                           Call oRDOItemUnSafe.SaveAs(strTempPath, 1033) 'Save in HTML format. Redemption Safe Item can't save in "olHTML" (olHTML = 4)
1150:                       End If
1160:                   End If
1170:               End If
1180:           End If

1190:           Call ReleaseCOM(oRDOItemUnSafe, True)

1200:           oRDOItemUnSafe = Nothing

1210:           Err.Clear()
1220:       Else
1230:           blnTrySaveAsFixedFormat = True
                'Something wrong with the connection. This occurs when you have password protected Outlook PST files. If so, use the following
1240:       End If
1250:   Else
1260:       blnTrySaveAsFixedFormat = True
            'Something wrong with the connection. This occurs when you have an invalid mapi32.dll file. If so, use the following
1270:   End If

        'Use Outlook Interferface to save file
1280:   If My.Computer.FileSystem.FileExists(strTempPath) = False Then
1290:       blnTrySaveAsFixedFormat = True
1300:   End If

1310:   If blnTrySaveAsFixedFormat = True Then
            'Try to save email to temp file using normal Outlook methode
1320:       strTempPath = SaveEmailToTempFile(ouiItem, strOutlookTempFolder & "\" & strOutlookRandFileName)
1330:   End If

1340:   If strEntryID = "" Then
1350:       On Error Resume Next

1360:       If My.Computer.FileSystem.FileExists(strOutlookTempmsgFilePath) Then
1370:           My.Computer.FileSystem.DeleteFile(strOutlookTempmsgFilePath)
1380:       End If

1390:       Err.Clear()
1400:   End If

1410:   If My.Computer.FileSystem.FileExists(strTempPath) = True Then
1420:       If objGlobalSettings.intUseMemoFirstPageEmailInPdf <> 0 And strUserName <> "" Then
1430:           If GetExtensionNameWithoutDotFromFileName(strTempPath) = "html" Then
1440:               subConvertToMemoHtml(strTempPath, strUserName)
1450:           End If
1460:       End If
1470:   End If

1480:   Return strTempPath

1490:   Exit Function
' The error is logged with the message class appended, and the function returns Nothing.
L3:

1500:   subGlobalErrorHandler(Err.Description & vbCrLf & vbCrLf & "Message Class:" & strMessageClass, Err.Number, Erl(), "MSOffice.SaveEmailToTempFileRDO")

    End Function
    ''' <summary>
    ''' Reads the whole saved HTML file and places a new head before its contents: UserName as the
    ''' title and as a bold h1, followed by a 3-pixel black rule. It then appends a closing fragment
    ''' and writes the result back to the same path. File.WriteAllText writes it as UTF-8, whatever
    ''' encoding the original file used.
    ''' </summary>
    Private Sub subConvertToMemoHtml(ByVal strHtmlTempFilePath As String,
                                     ByVal UserName As String)
10:     On Error GoTo L0

20:     Dim mHtmlStr As String = ""
30:     Dim contentBody As String = ""
        Dim hrLine As String = "<hr style='height:3px;border:none;color:#000000;' /><br>"
40:     Dim contentHead As String = "<html><head><title>" & UserName & "</title></head><body><h1><b>" & UserName & "</b></h1>" & hrLine
50:     Dim contentFoot As String = "<body></html>"

60:     contentBody = File.ReadAllText(strHtmlTempFilePath)
70:     mHtmlStr = contentHead & contentBody & contentFoot

        File.WriteAllText(strHtmlTempFilePath, mHtmlStr)

90:     Exit Sub
L0:

100:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "MSOffice.subConvertToMemoHtml")
    End Sub
    ''' <summary>
    ''' Deletes the single file at strHTMLRawPath. Any failure, such as a file that Outlook still
    ''' holds open, is ignored.
    ''' </summary>
    Public Sub subDeleteTempFilesFolder(ByVal strHTMLRawPath As String)
160:    On Error Resume Next 'Some file still not being released by Outlook
170:    My.Computer.FileSystem.DeleteFile(strHTMLRawPath)

180:    Err.Clear()
    End Sub
    ''' <summary>
    ''' Turns linked pictures into embedded ones. Fields of type 67, and shapes whose LinkFormat is
    ''' set, get SavePictureWithDocument set and their link broken. The undo list is cleared after
    ''' each break. Every error is ignored, so a field or shape that cannot be converted is passed
    ''' over.
    ''' </summary>
    Private Sub EmbedImages(ByRef ActiveDocument As Object)
10:     On Error Resume Next

        ' Embed the images into the HTML stream
        Dim FldTarget As Object
        Dim ShpTarget As Object

20:     For Each FldTarget In ActiveDocument.fields
30:         If FldTarget.Type = 67 Then
40:             FldTarget.LinkFormat.SavePictureWithDocument = True
50:             FldTarget.LinkFormat.BreakLink()
60:             ActiveDocument.UndoClear()
70:         End If
80:     Next

90:     For Each ShpTarget In ActiveDocument.Shapes
100:        If ShpTarget.LinkFormat IsNot Nothing Then
110:            ShpTarget.LinkFormat.SavePictureWithDocument = True
120:            ShpTarget.LinkFormat.BreakLink()
130:            ActiveDocument.UndoClear()
140:        End If
150:    Next

160:    Err.Clear()

170:    FldTarget = Nothing
180:    ShpTarget = Nothing

190:    Exit Sub

200:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "MSOffice.EmbedImages")
    End Sub

    ''' <summary>
    ''' Saves an item's attachments into a new folder named strFolderName plus "_Attachments" under
    ''' strFolderPath, and returns that folder path. It uses the RDO item from GetSafeObject. If
    ''' that folder already exists, a random two-digit suffix is added to the name instead. Images
    ''' whose content id occurs in the body are skipped when inline images are excluded, and flagged
    ''' attachments when hidden ones are excluded. Nothing is returned when there are no
    ''' attachments, the folder cannot be created or no safe item is obtained.
    ''' </summary>
    Public Function subSaveAttachmentsToFolder2(ByVal objItem As Object,
                                                ByVal strFolderPath As String,
                                                ByVal strFolderName As String) As String
10:     On Error GoTo L2

20:     Dim objRedemptionSafeItem As Object = Nothing
30:     Dim objRedemptionSafeAttachment As Object = Nothing
        ' The two exclude flags are read from objGlobalSettings once per call. strEmailBody is
        ' fetched once through GetSafeBody and then searched for each attachment's content id.
        Dim strContentID As String
        Dim blnIsNotInlineAttachment As Boolean
        Dim strAttachmentFileName As String
        Dim strAttachmentExt As String
        Dim strNewAttachmentFolderPath As String
        Dim blnExcludeInlineImages As Boolean
        Dim blnExcludeHiddenAttachments As Boolean
        Dim strUnSaftAttachmentFileName As String
        Dim strTmpUnSaftAttachmentPath As String
        Dim blnFileExists As Boolean
140:    Dim strEmailBody As String = ""
150:    Dim objOuiOutlookAttachments As Object = Nothing

160:    blnExcludeInlineImages = (objGlobalSettings.intExcludeInlineImages <> 0)
170:    blnExcludeHiddenAttachments = (objGlobalSettings.intExcludeHiddenAttachments <> 0)

180:    On Error Resume Next

190:    objOuiOutlookAttachments = objItem.Attachments

200:    If objOuiOutlookAttachments.Count = 0 Then
            ' An item without attachments returns before any folder is created, so the caller gets
            ' nothing instead of a folder path.
            Exit Function
        End If

210:    If Err.Number = 0 Then
220:        strNewAttachmentFolderPath = fncClearEndSlash(strFolderPath) & "\" & strFolderName & "_Attachments"
230:        strNewAttachmentFolderPath = GetTruncatedFullFolderPath(strNewAttachmentFolderPath, 0) 'Use with IsSafeFilePath later on

240:        If My.Computer.FileSystem.DirectoryExists(strNewAttachmentFolderPath) Then
250:            strNewAttachmentFolderPath = fncClearEndSlash(strFolderPath) & "\" & strFolderName & "_Attachments" & GetRandom(10, 99) & "\"
260:            strNewAttachmentFolderPath = GetTruncatedFullFolderPath(strNewAttachmentFolderPath, 0)
270:        End If

280:        On Error GoTo L2

290:        If My.Computer.FileSystem.DirectoryExists(strNewAttachmentFolderPath) = False Then
300:            On Error Resume Next

310:            My.Computer.FileSystem.CreateDirectory(strNewAttachmentFolderPath)

320:            If Err.Number <> 0 Then
330:                Err.Clear()

340:                Exit Function

350:            End If
360:        End If

380:        Dim objRedemptionSafeAttachments As Object = Nothing

390:        On Error GoTo L2

400:        objRedemptionSafeItem = GetSafeObject(objItem)
410:        strEmailBody = GetSafeBody(objRedemptionSafeItem) 'Adding on 20110312 Revision 394 attachments View in Reading pane does not display attachments

420:        strUnSaftAttachmentFileName = ""

430:        If objRedemptionSafeItem Is Nothing Then
                ' The attachments folder is created before the safe item is fetched, so on this
                ' exit the folder stays on disk while nothing is returned.
                Exit Function
            Else
440:            If My.Computer.FileSystem.DirectoryExists(strNewAttachmentFolderPath) = True Then
450:                objRedemptionSafeAttachments = objRedemptionSafeItem.Attachments

460:                If objRedemptionSafeAttachments IsNot Nothing Then
470:                    On Error Resume Next

480:                    If objRedemptionSafeAttachments.Count > 0 Then
490:                        On Error Resume Next

500:                        For Each objRedemptionSafeAttachment In objRedemptionSafeAttachments
510:                            strContentID = ""

520:                            If Err.Number <> 0 Then
                                    ' Any pending error here, whether from the enumeration or left
                                    ' by the previous attachment, ends the loop. The folder path
                                    ' is still returned afterwards.
                                    Exit For
                                End If

530:                            On Error Resume Next

540:                            strUnSaftAttachmentFileName = GetValidWindowsFileName(objRedemptionSafeAttachment.FileName)

550:                            If Err.Number <> 0 Then
                                    ' For each attachment that passes the name check, two settings
                                    ' can exclude it: an image whose content id occurs in the body
                                    ' is skipped when inline images are excluded, and one flagged
                                    ' hidden is skipped when hidden attachments are excluded. A
                                    ' target path over 255 characters loses the last four
                                    ' characters of its file name. For a three-letter extension,
                                    ' that removes the dot and the extension.
                                    Exit For
                                End If

560:                            On Error Resume Next
570:                            strAttachmentExt = LCase(GetExtensionNameWithoutDotFromFileName(strUnSaftAttachmentFileName))

580:                            blnIsNotInlineAttachment = True
590:                            strContentID = Trim(objRedemptionSafeAttachment.fields(&H3712001E))

600:                            If strContentID <> "" And IsImageFile(strUnSaftAttachmentFileName) = True Then 'Check if the hidden/inline image is referred in body.
610:                                If InStr(strEmailBody, strContentID) > 0 Then
                                        'Check if Settings are set to exclude process hidden attachments/inline images
620:                                    If blnExcludeInlineImages = True Then
630:                                        blnIsNotInlineAttachment = False
640:                                    End If
650:                                End If
660:                            End If

670:                            If objRedemptionSafeAttachment.fields(&H7FFE000B) = True Then 'intHiddenAttachmentIndex
                                    'Check if Settings are set to exclude process hidden attachments/inline images
680:                                If blnExcludeHiddenAttachments = True Then
690:                                    blnIsNotInlineAttachment = False
700:                                End If
710:                            End If

                                'If so-> Check if file is present in email body. If still present, then do not process
720:                            If blnIsNotInlineAttachment = True Then
730:                                strAttachmentFileName = strUnSaftAttachmentFileName

740:                                If strAttachmentFileName <> "" Then
750:                                    strTmpUnSaftAttachmentPath = fncClearEndSlash(strNewAttachmentFolderPath) & "\" & strAttachmentFileName

760:                                    If Len(strTmpUnSaftAttachmentPath) > 255 Then 'File path length is exceeding 255 characters. File path too long
                                            'Filename too long. Shorten file name
                                            Dim tmpFileName As String

780:                                        tmpFileName = strUnSaftAttachmentFileName
790:                                        strAttachmentFileName = Left(tmpFileName, Len(tmpFileName) - 4)
800:                                        strTmpUnSaftAttachmentPath = fncClearEndSlash(strNewAttachmentFolderPath) & "\" & GetValidWindowsFileName(strAttachmentFileName)
810:                                    End If

820:                                    If My.Computer.FileSystem.FileExists(strTmpUnSaftAttachmentPath) = True Then
830:                                        blnFileExists = True

840:                                        If objGlobalSettings.intOverwriteAttachments <> 0 Then 'Default will not overwrite unless set in settings
850:                                            blnFileExists = False

860:                                            On Error Resume Next

870:                                            My.Computer.FileSystem.DeleteFile(strTmpUnSaftAttachmentPath)

880:                                            If Err.Number <> 0 Then
                                                    ' When overwriting is on, the existing file is
                                                    ' deleted first. If the deletion fails, or
                                                    ' overwriting is off, the name gets "_" plus
                                                    ' GetRandom(10, 99) before its extension, so
                                                    ' "report.pdf" becomes something like
                                                    ' "report_37.pdf".
                                                    blnFileExists = True
                                                End If

890:                                            Err.Clear()
900:                                        End If

910:                                        If blnFileExists = True Then
920:                                            strAttachmentExt = GetExtensionNameFromFileName(strUnSaftAttachmentFileName)
930:                                            strAttachmentFileName = GetFileNameWithoutExtension(strUnSaftAttachmentFileName)
940:                                            strAttachmentFileName = strAttachmentFileName & "_" & GetRandom(10, 99) & strAttachmentExt
950:                                            strTmpUnSaftAttachmentPath = fncClearEndSlash(strNewAttachmentFolderPath) & "\" & strAttachmentFileName
960:                                        End If
970:                                    End If

980:                                    On Error Resume Next 'Adding on 20110312 Revision 394

990:                                    Call objRedemptionSafeAttachment.SaveAsFile(strTmpUnSaftAttachmentPath)
1000:                                   Err.Clear()
1010:                               End If
1020:                           End If

1030:                           Call ReleaseCOM(objRedemptionSafeAttachment, True)

1040:                           objRedemptionSafeAttachment = Nothing
1050:                       Next

1060:                       Err.Clear()

1070:                       On Error GoTo L2
1080:                   End If
1090:               End If
1100:           End If
            End If

1110:       objRedemptionSafeItem = Nothing

1120:       Call ReleaseCOM(objRedemptionSafeAttachment, True)
1130:       objRedemptionSafeAttachment = Nothing
1140:       Call ReleaseCOM(objOuiOutlookAttachments, True)
1150:       objOuiOutlookAttachments = Nothing
1160:       Call ReleaseCOM(objRedemptionSafeAttachments, True)
1170:       objRedemptionSafeAttachments = Nothing

1180:       Return strNewAttachmentFolderPath

        End If

1190:   Exit Function
L2:

1200:   subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "Main.subSaveAttachmentsToFolder2")
    End Function
    ''' <summary>
    ''' Saves each non-inline attachment into a folder named strFolderName under strFolderPath.
    ''' Except in the portfolio and embed export modes, it unpacks MSG, EML and ZIP attachments
    ''' through ExtractFilesFromMsgEmlZipAttachment and collects the resulting paths. In advanced
    ''' single-item mode, it lists every file in the folder in frmOrder and sets blnCancelAction if
    ''' the user cancels. Otherwise the collected paths go to ReorderList.txt. The folder path is
    ''' returned when that folder exists.
    ''' </summary>
    Public Function subSaveAttachmentsToFolder(ByVal objItem As Object,
                                          ByVal strFolderPath As String,
                                          ByVal strFolderName As String,
                                          Optional ByVal blnMultipleMode As Boolean = False,
                                          Optional ByVal blnDeleteExistingAttachmentFolder As Boolean = False,
                                          Optional ByVal blnAdvancedMode As Boolean = False,
                                          Optional ByVal blnNoPDFProcessing As Boolean = False,
                                          Optional ByVal intPDFType As enPDFExportMode = enPDFExportMode.None,
                                          Optional ByRef blnCancelAction As Boolean = False) As String
10:     On Error GoTo L6

20:     Dim objOutlookItem As Object = Nothing
        'Outlook.MailItem
30:     Dim objOuiOutlookAttachment As Object = Nothing
        Dim strExt As String
        ' This is the target folder. In multiple mode it is used as is, so several items can share
        ' it. In single mode an existing folder is either deleted or replaced by the same name
        ' with a random two-digit suffix.
        Dim strDefaultAttachmentFolderPath As String
        Dim strAttachmentFileName As String
        Dim strFilePath As String
        Dim blnFileExists As Boolean
        Dim lvItem As ListViewItem
        Dim icn As Icon
130:    Dim strAttachmentListFilePath As String = ""
140:    Dim strOriginalAttachmentsFolder As String = ""
150:    Dim strReorderListFilePath As String = ""

        'Create the folder path with folder name based on the saved HTML in the same folder as
160:    strDefaultAttachmentFolderPath = fncClearEndSlash(strFolderPath) & "\" & strFolderName

170:    strDefaultAttachmentFolderPath = GetTruncatedFullFolderPath(strDefaultAttachmentFolderPath, 0)

180:    If blnMultipleMode = False Then
190:        If My.Computer.FileSystem.DirectoryExists(strDefaultAttachmentFolderPath) Then
                'Check if user chooses to delete existing attachment folder
                'If existing create a new directory with attachment
200:            If blnDeleteExistingAttachmentFolder Then
                    'Delete all the files in the existing file folder
210:                On Error Resume Next 'Continue anyway even if error arises

220:                My.Computer.FileSystem.DeleteDirectory(fncClearEndSlash(strDefaultAttachmentFolderPath), Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)

230:                Err.Clear()
240:            Else
250:                strDefaultAttachmentFolderPath = fncClearEndSlash(strFolderPath) & "\" & strFolderName & GetRandom(10, 99) & "\"
260:                strDefaultAttachmentFolderPath = GetTruncatedFullFolderPath(strDefaultAttachmentFolderPath, 0)
270:            End If
280:        End If
290:    End If

300:    Dim strAttachmentPathList As String = ""
310:    Dim strAttachmentFilesConversionOutputs As String = ""
320:    Dim blnAttachmentIsExisting As Boolean = False
330:    Dim strAttachmentPath As String = ""
340:    Dim frmAttachmentOrder As New frmOrder
350:    Dim lngAttachedItemCount As Integer = 0
360:    Dim objOuiAttachments As Object = Nothing

370:    On Error GoTo L6

380:    objOutlookItem = GetSafeObject(objItem)

390:    Dim strAttachmentPath2 As String = ""

400:    If objOutlookItem Is Nothing Then 'Something wrong with the email. Exit
410:        blnCancelAction = True 'Added 20131107
420:        GoTo L5
430:        Exit Function
440:    End If

450:    strOriginalAttachmentsFolder = GetSafeBody(objOutlookItem)
460:    strReorderListFilePath = fncClearEndSlash(strDefaultAttachmentFolderPath) & "\ReorderList.txt"

470:    If blnNoPDFProcessing = False Then
            strAttachmentListFilePath = fncClearEndSlash(strDefaultAttachmentFolderPath) & "\ExtLst.txt"
        End If

480:    objOuiAttachments = objOutlookItem.Attachments

490:    If objOuiAttachments IsNot Nothing Then
500:        On Error Resume Next

510:        If objOuiAttachments.Count > 0 Then
520:            If blnMultipleMode = False Then 'Added on 10th August 2013
530:                If blnAdvancedMode = True Then
540:                    frmAttachmentOrder.Tag = strDefaultAttachmentFolderPath
550:                    frmAttachmentOrder.colFile.Text = "File"
560:                    frmAttachmentOrder.colReceived.Text = "Size"
570:                End If
580:            End If

                'Extract all attachments from the attachement list
590:            On Error Resume Next

600:            For Each objOuiOutlookAttachment In objOuiAttachments
610:                Dim strInlineKey As String = ""

620:                strAttachmentPath2 = GetValidWindowsFileName(objOuiOutlookAttachment.FileName) 'Added 2011-11-10
630:                strExt = LCase(GetExtensionNameWithoutDotFromFileName(strAttachmentPath2)) 'Added 2011-11-10

640:                Select Case LCase(strExt) 'Modified 2011-11-10
                        ' Nested mail and ZIP attachment names are cleaned before saving.
                        ' GetFilteredFileNameMsgEmlZip removes the bracketed part of the base
                        ' name, GetFileName25characters processes the result, and the lower-cased
                        ' extension is added back. For example, "Reply (1).MSG" is rebuilt from
                        ' "Reply" plus ".msg".
                        Case "msg", "eml", "zip"
650:                        strAttachmentPath2 = GetFileName25characters(GetFilteredFileNameMsgEmlZip(GetFileNameWithoutExtension(strAttachmentPath2))) & "." & strExt 'This filters out the Read receipt id surrounded by brakets. Modified 2011-11-29
                        ' Other extensions keep the validated name. After this switch, an
                        ' attachment counts as inline, and is not saved at all, only when it has a
                        ' content id, is an image by name, and that id occurs in the body text. A
                        ' content id on a non-image, or one missing from the body, is cleared so
                        ' the attachment is saved.
                        Case Else
                            'Do nothing
660:                End Select

670:                blnAttachmentIsExisting = False
680:                strInlineKey = Trim(objOuiOutlookAttachment.fields(&H3712001E))

                    'If CID is present and the image is not found in email body then
690:                If strInlineKey <> "" And IsImageFile(objOuiOutlookAttachment.FileName) = False Then 'Check if the hidden/inline image is referred in body.
700:                    strInlineKey = ""
710:                ElseIf strInlineKey <> "" And IsImageFile(strAttachmentPath2) = True Then 'Added 2011-11-29
720:                    If InStr(strOriginalAttachmentsFolder, strInlineKey) = 0 Then 'Inline/hidden attachments
730:                        strInlineKey = ""
740:                    End If
750:                End If

760:                If strInlineKey = "" Then
                        'Check if Settings are set to exclude process hidden attachments/inline image
770:                    blnAttachmentIsExisting = True 'Added 2011-04-30. Set to False to followup outcome of this update later & remove the check option from the main form
780:                    strAttachmentFileName = strAttachmentPath2 'used for renaming file

790:                    If strAttachmentFileName <> "" Then
800:                        strFilePath = fncClearEndSlash(strDefaultAttachmentFolderPath) & "\" & strAttachmentFileName

810:                        If Len(strFilePath) > 255 Then 'File path length is exceeding 255 characters. File path too long
820:                            If strExt <> "" Then
                                    ' The extension, now with its leading dot, is appended to the
                                    ' result of GetTruncatedFullFilePath. The shortened path then
                                    ' goes through the same existing-file check as any other name.
                                    strExt = "." & strExt
                                End If

830:                            strFilePath = GetTruncatedFullFilePath(strFilePath) & strExt
840:                        End If

850:                        If My.Computer.FileSystem.FileExists(strFilePath) = True Then
860:                            blnFileExists = True

870:                            If objGlobalSettings.intOverwriteAttachments <> 0 Then 'Default will not overwrite unless set in settings
880:                                blnFileExists = False

890:                                On Error Resume Next 'Continue anyway even if error arises

900:                                My.Computer.FileSystem.DeleteFile(strFilePath)

910:                                If Err.Number <> 0 Then
                                        ' A file that cannot be deleted, or any existing file when
                                        ' overwriting is off, gets "_" plus GetRandom(10, 99)
                                        ' before the extension. The attachment folder itself is
                                        ' created only when the first non-inline attachment is
                                        ' about to be saved. If that creation fails, the function
                                        ' returns nothing.
                                        blnFileExists = True
                                    End If

920:                                Err.Clear()
930:                            End If

940:                            If blnFileExists = True Then
950:                                strExt = GetExtensionNameFromFileName(strAttachmentPath2)
960:                                strAttachmentFileName = GetFileNameWithoutExtension(strAttachmentPath2)
970:                                strAttachmentFileName = strAttachmentFileName & "_" & GetRandom(10, 99) & strExt
980:                                strFilePath = fncClearEndSlash(strDefaultAttachmentFolderPath) & "\" & strAttachmentFileName
990:                            End If
1000:                       End If

                            'Create New Attachments folder path
1010:                       On Error Resume Next

1020:                       If My.Computer.FileSystem.DirectoryExists(strDefaultAttachmentFolderPath) = False Then
1030:                           On Error Resume Next

1040:                           My.Computer.FileSystem.CreateDirectory(strDefaultAttachmentFolderPath)

1050:                           If Err.Number <> 0 Then
1060:                               Err.Clear()
1070:                               Exit Function 'File path too long
1080:                           End If
1090:                       End If

1100:                       Call objOuiOutlookAttachment.SaveAsFile(strFilePath)
1110:                       Err.Clear()
1120:                       On Error GoTo L6

1130:                       If My.Computer.FileSystem.FileExists(strFilePath) = True Then
1140:                           Select Case intPDFType
                                    ' These four modes keep MSG, EML and ZIP attachments exactly
                                    ' as saved. Every other mode, including None, unpacks them and
                                    ' appends the returned paths to strAttachmentPathList, one per
                                    ' line. Ordinary files come back as their own path, so they
                                    ' are listed too.
                                    Case enPDFExportMode.Portfolio, enPDFExportMode.EmbedAttachments, enPDFExportMode.EmailToPdfWithOriginalAttachments, enPDFExportMode.EmailBodyToPdfPageAndEmbedAttachments
                                        'Do No processing here. MSG and EML file must be kept without change

                                    Case Else 'All other formats. Extract the MSG, EML and ZIP files
1150:                                   If blnAttachmentIsExisting = True Then
1160:                                       strAttachmentFilesConversionOutputs = ExtractFilesFromMsgEmlZipAttachment(strAttachmentFileName, strFilePath, strDefaultAttachmentFolderPath, intPDFType, False)

1170:                                       If strAttachmentFilesConversionOutputs <> "" Then
1180:                                           If strAttachmentPathList <> "" Then
1190:                                               strAttachmentPathList = strAttachmentPathList & vbCrLf & strAttachmentFilesConversionOutputs
1200:                                           Else
1210:                                               strAttachmentPathList = strAttachmentFilesConversionOutputs
1220:                                           End If
1230:                                       End If
1240:                                   End If
1250:                           End Select
1260:                       End If

1270:                       Err.Clear()
1280:                   End If
1290:               End If

                    'Release attachment object
1300:               Call ReleaseCOM(objOuiOutlookAttachment, True)

1310:               objOuiOutlookAttachment = Nothing
1320:           Next

1330:           Err.Clear()

1340:           On Error GoTo L6

1350:           If blnAdvancedMode = True Then
1360:               If My.Computer.FileSystem.DirectoryExists(strDefaultAttachmentFolderPath) = True Then
                        ' Advanced mode lists every file now in the folder, including files
                        ' produced by unpacking, not only the saved attachments. Each row's key is
                        ' the full path and its text is the file name, and each row starts checked
                        ' with its size in readable form. The extension's icon is stored in
                        ' ilFiles under the dotless extension, which the row uses as its image
                        ' key.
                        Dim oDirInfo As System.IO.DirectoryInfo
                        Dim strNamePart As String
                        Dim oFileInfo As System.IO.FileInfo

1380:                   oDirInfo = My.Computer.FileSystem.GetDirectoryInfo(strDefaultAttachmentFolderPath)
1390:                   lngAttachedItemCount = oDirInfo.GetFiles.Length

1400:                   If oDirInfo IsNot Nothing Then
1410:                       For Each oFileInfo In oDirInfo.GetFiles
1420:                           strFilePath = oFileInfo.FullName
1430:                           strExt = GetExtensionNameFromFileName(strFilePath)
1440:                           strNamePart = GetExtensionNameWithoutDotFromFileName(strFilePath)

1450:                           With frmAttachmentOrder
1460:                               If Not .ilFiles.Images.ContainsKey(strExt) Then
1470:                                   icn = FileAssociatedIcon.GetIconForExtension(strExt, ShellIconSize.SmallIcon)
1480:                                   .ilFiles.Images.Add(strNamePart, icn)
1490:                               End If

1500:                               lvItem = .lvFiles.Items.Add(strFilePath, fncGetFileName(strFilePath), strNamePart)
                                    'Add filesize
1510:                               lvItem.SubItems.Add(GetSizeReadable(oFileInfo.Length))
1520:                               lvItem.Checked = True
1530:                           End With
                            Next
1540:                   End If

1550:                   oDirInfo = Nothing
1560:               End If

                    'Gather all the attachments
1570:               If lngAttachedItemCount > 0 Then 'Show dialog only when attachments exist
1580:                   frmAttachmentOrder.lblAttachmentOutput.Visible = False
1590:                   frmAttachmentOrder.cboAttachmentsOuput.Visible = False

1600:                   If frmAttachmentOrder.ShowDialog = Windows.Forms.DialogResult.Cancel Then
1610:                       blnCancelAction = True 'Added 20131107
1620:                       GoTo L5
1630:                       Exit Function 'Cancel
1640:                   End If
1650:               End If
1660:           Else
1670:               Select Case intPDFType
                        ' Callers outside advanced mode get the collected list in ReorderList.txt
                        ' inside the attachment folder. The write is skipped when the list is
                        ' empty, and a failed write is ignored.
                        Case enPDFExportMode.Portfolio, enPDFExportMode.EmbedAttachments, enPDFExportMode.EmailToPdfWithOriginalAttachments
                            'Do nothing
                        Case Else
1680:                       If strAttachmentPathList <> "" Then
                                On Error Resume Next

1690:                           My.Computer.FileSystem.WriteAllText(strReorderListFilePath, strAttachmentPathList, False)

                                Err.Clear()
1700:                       End If
1710:               End Select
1720:           End If
1730:       End If
1740:   End If

1750:   If strAttachmentPath <> "" Then
1760:       If strAttachmentListFilePath <> "" Then
                On Error Resume Next

1770:           My.Computer.FileSystem.WriteAllText(strAttachmentListFilePath, strAttachmentPath, False)

                Err.Clear()
1780:       End If
1790:   End If

1800:   objOutlookItem = Nothing
1810:   Call ReleaseCOM(objOuiOutlookAttachment, True)
1820:   objOuiOutlookAttachment = Nothing
1830:   frmAttachmentOrder = Nothing
1840:   Call ReleaseCOM(objOuiAttachments, True)
1850:   objOuiAttachments = Nothing
' Control also arrives here on cancel or when no safe item exists. The folder path is returned
' only if the directory exists, so a cancelled run can still return a folder that holds saved
' attachments. Callers must check blnCancelAction as well.
L5:
        If My.Computer.FileSystem.DirectoryExists(strDefaultAttachmentFolderPath) = True Then
1860:       Return strDefaultAttachmentFolderPath
        End If

1870:   Exit Function
L6:

1880:   subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "Main.subSaveAttachmentsToFolder")
    End Function
    ''' <summary>
    ''' Creates the attachment folder up front and saves every attachment that is not an inline
    ''' image. Here an attachment is inline when it has a content id and an image name; the body is
    ''' not checked. Unlike subSaveAttachmentsToFolder, it does no unpacking, ordering or list
    ''' files. It returns the folder path, or nothing when the folder cannot be created or
    ''' GetSafeObject returns nothing.
    ''' </summary>
    Public Function subSaveAttachmentsToFolderStickyPDF(ByVal objItem As Object,
                                                        ByVal strFolderPath As String,
                                                        ByVal strFolderName As String,
                                                        Optional ByVal blnMultipleMode As Boolean = False,
                                                        Optional ByVal blnDeleteExistingAttachmentFolder As Boolean = False,
                                                        Optional ByVal strEmailHtmlFilePath As String = "",
                                                        Optional ByVal intPDFType As enPDFExportMode = enPDFExportMode.None) As String
10:     On Error GoTo L2

20:     Dim objOutlookItem As Object = Nothing
        'Outlook.MailItem
30:     Dim objOuiOutlookAttachment As Object = Nothing

        'Create the folder path with folder name based on the saved HTML in the same folder as
140:    Dim strDefaultAttachmentFolderPath As String = fncClearEndSlash(strFolderPath) & "\" & strFolderName

150:    strDefaultAttachmentFolderPath = GetTruncatedFullFolderPath(strDefaultAttachmentFolderPath, 0)

160:    If blnMultipleMode = False Then
170:        If My.Computer.FileSystem.DirectoryExists(strDefaultAttachmentFolderPath) Then
                'Check if user chooses to delete existing attachment folder
                'If existing create a new directory with attachment
180:            If blnDeleteExistingAttachmentFolder Then
                    'Delete all the files in the existing file folder
190:                On Error Resume Next 'Continue anyway even if error arises

200:                My.Computer.FileSystem.DeleteDirectory(fncClearEndSlash(strDefaultAttachmentFolderPath), Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)

210:                Err.Clear()
220:            Else
230:                strDefaultAttachmentFolderPath = fncClearEndSlash(strFolderPath) & "\" & strFolderName & GetRandom(10, 99) & "\"
240:                strDefaultAttachmentFolderPath = GetTruncatedFullFolderPath(strDefaultAttachmentFolderPath, 0)
250:            End If
260:        End If
270:    End If

280:    On Error GoTo L2

290:    If My.Computer.FileSystem.DirectoryExists(strDefaultAttachmentFolderPath) = False Then
300:        On Error Resume Next

            'Create the directory
310:        My.Computer.FileSystem.CreateDirectory(strDefaultAttachmentFolderPath)

320:        If Err.Number <> 0 Then
330:            Err.Clear()
                'Show error message here to the user
340:            Exit Function 'File path too long
350:        End If
360:    End If

        Dim strInlineKey As String
        Dim strExt As String
        Dim strAttachmentFileName As String
        Dim strFilePath As String
        ' Here this flag means the target name is taken and needs a random suffix. That differs
        ' from the same-named flag in subSaveAttachmentsToFolder, where it marks an attachment for
        ' unpacking.
        Dim blnAttachmentIsExisting As Boolean
380:    Dim objOuiAttachments As Object = Nothing

390:    On Error GoTo L2 'Process items only when permission to process emails is verified

400:    objOutlookItem = GetSafeObject(objItem)

410:    Dim strAttachmentPath2 As String = ""

420:    If objOutlookItem Is Nothing Then Exit Function 'Something wrong with the email. Exit

        'Loop until all attachments have been processed. Outlook 2007 sometimes skips items that do not contain an extension.
        'For example Commonly used extension for .shortcut file
430:    If My.Computer.FileSystem.DirectoryExists(strDefaultAttachmentFolderPath) Then
440:        objOuiAttachments = objOutlookItem.Attachments 'Directory bug fixed here

450:        If objOuiAttachments IsNot Nothing Then
460:            On Error GoTo L2 'Emails to PDF with attachments should not have hidden attachments

470:            If objOuiAttachments.Count > 0 Then
490:                For Each objOuiOutlookAttachment In objOuiAttachments
500:                    strInlineKey = ""
510:                    strInlineKey = Trim(objOuiOutlookAttachment.fields(&H3712001E))

                        'If CID is present and the image is not found in email body then
520:                    If strInlineKey <> "" And IsImageFile(objOuiOutlookAttachment.FileName) = False Then 'Check if the hidden/inline image is referred in body.
530:                        strInlineKey = ""
540:                    End If

550:                    If strInlineKey = "" Then
560:                        strAttachmentPath2 = GetValidWindowsFileName(objOuiOutlookAttachment.FileName)
570:                        strExt = LCase(GetExtensionNameWithoutDotFromFileName(strAttachmentPath2))
580:                        strAttachmentFileName = strAttachmentPath2 'used for renaming file

590:                        If strAttachmentFileName <> "" Then
600:                            strFilePath = fncClearEndSlash(strDefaultAttachmentFolderPath) & "\" & strAttachmentFileName

610:                            If Len(strFilePath) > 255 Then
620:                                If strExt <> "" Then
                                        strExt = "." & strExt
                                    End If

630:                                strFilePath = GetTruncatedFullFilePath(strFilePath) & strExt
640:                            End If

650:                            If My.Computer.FileSystem.FileExists(strFilePath) = True Then
                                    'Check if Settings are set to overwrite attachments
660:                                blnAttachmentIsExisting = True

670:                                If objGlobalSettings.intOverwriteAttachments <> 0 Then 'Default will not overwrite unless set in settings
680:                                    blnAttachmentIsExisting = False

690:                                    On Error Resume Next 'Continue anyway even if error arises

700:                                    My.Computer.FileSystem.DeleteFile(strFilePath)

710:                                    If Err.Number <> 0 Then
                                            blnAttachmentIsExisting = True
                                        End If

720:                                    Err.Clear()
730:                                End If

740:                                If blnAttachmentIsExisting = True Then
750:                                    strExt = GetExtensionNameFromFileName(strAttachmentPath2)
760:                                    strAttachmentFileName = GetFileNameWithoutExtension(strAttachmentPath2)
770:                                    strAttachmentFileName = strAttachmentFileName & "_" & GetRandom(10, 99) & strExt
780:                                    strFilePath = fncClearEndSlash(strDefaultAttachmentFolderPath) & "\" & strAttachmentFileName
790:                                End If
800:                            End If

810:                            On Error Resume Next 'Continue if any embedded files are not saved. See bug count 2012-2-1
820:                            Call objOuiOutlookAttachment.SaveAsFile(strFilePath)
830:                            Err.Clear()
880:                        End If
890:                    End If

                        'Release attachment object
900:                    Call ReleaseCOM(objOuiOutlookAttachment, True)

910:                    objOuiOutlookAttachment = Nothing
920:                Next
950:            End If
960:        End If
970:    End If

980:    objOutlookItem = Nothing
990:    Call ReleaseCOM(objOuiOutlookAttachment, True)
1000:   objOuiOutlookAttachment = Nothing
1010:   Call ReleaseCOM(objOuiAttachments, True)
1020:   objOuiAttachments = Nothing

1050:   Return strDefaultAttachmentFolderPath

1060:   Exit Function
L2:

1070:   subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "Main.subSaveAttachmentsToFolderStickyPDF")
    End Function

    ''' <summary>
    ''' Dispatches the recursive unpacking by the extension of strAttachmentName. Outside compose
    ''' mode, the regular exclude settings apply, or the embed-mode set when blnEmbedMode is True;
    ''' in compose mode nothing is excluded. An excluded MSG, EML or ZIP file yields an empty
    ''' string. Any other file yields its own path, so callers still list it. The extractors call
    ''' back here for each nested file, so results form a newline-separated list in depth-first
    ''' order.
    ''' </summary>
    Public Function ExtractFilesFromMsgEmlZipAttachment(ByVal strAttachmentName As String,
                                                        ByVal strAttachmentPath As String,
                                                        ByVal strAttachmentFolderPath As String,
                                                        ByVal intPDFType As enPDFExportMode,
                                                        Optional ByVal blnComposeMode As Boolean = False,
                                                        Optional ByVal blnEmbedMode As Boolean = False) As String
        'If MSG or embedded MSG files are present with DirectoryInfo. Convert them into html format.
        'MSG or EML files are retreived and attached as embedded attachments file. While conversion, MSG/EML attachments will be extracted to same folder now

10:     On Error GoTo L0

20:     Dim strExtractedMsgFilePath As String = ""
30:     Dim blnExcludeMSG As Boolean = False
40:     Dim blnExcludeEMLorMHT As Boolean = False
50:     Dim blnExcludeZIP As Boolean = False

60:     If blnComposeMode = False Then
70:         If blnEmbedMode = False Then
80:             blnExcludeMSG = (objGlobalSettings.intExcludeMSG <> 0)
90:             blnExcludeEMLorMHT = (objGlobalSettings.intExcludeEML <> 0)
100:            blnExcludeZIP = (objGlobalSettings.intExcludeZIP <> 0)
110:        Else
120:            blnExcludeMSG = (objGlobalSettings.intExcludeMSGEmbed <> 0)
130:            blnExcludeEMLorMHT = (objGlobalSettings.intExcludeEMLEmbed <> 0)
140:            blnExcludeZIP = (objGlobalSettings.intExcludeZIPEmbed <> 0)
150:        End If
160:    End If

170:    If IsMsgFile(strAttachmentName) Then
180:        If blnExcludeMSG = False Then
                strExtractedMsgFilePath = ExtractMSGFile(strAttachmentPath, strAttachmentFolderPath, intPDFType, blnComposeMode)
            End If
190:    ElseIf IsEmlFile(strAttachmentName) Then
200:        If blnExcludeEMLorMHT = False Then
                strExtractedMsgFilePath = ExtractEmlFile(strAttachmentPath, strAttachmentFolderPath, intPDFType, blnComposeMode)
            End If
210:    ElseIf IsZipFile(strAttachmentName) Then
220:        If blnExcludeZIP = False Then
230:            strExtractedMsgFilePath = ExtractZipFile(strAttachmentPath, strAttachmentFolderPath, intPDFType, blnComposeMode)

240:            On Error Resume Next 'Skip processing or showing error if there are any other issues - 20121219
260:            Err.Clear()
270:        End If
280:    Else
290:        strExtractedMsgFilePath = strAttachmentPath
300:    End If


310:    Return strExtractedMsgFilePath

' After a logged error the function returns Nothing. Callers compare the result with "", which
' Nothing equals, so they treat it as an empty result.
L0:

320:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "Main.ExtractFilesFromMsgEmlZipAttachment")
    End Function
    ''' <summary>
    ''' Removes the bracketed fragment that GetContentBetweenTwoPhrasesIncludingPhrases finds,
    ''' brackets included, then trims both ends. Replace removes every occurrence of that fragment.
    ''' If the helper returns "(Accepted)" for "Budget review (Accepted)", the result is "Budget
    ''' review".
    ''' </summary>
    Public Function GetFilteredFileNameMsgEmlZip(ByVal strRawFileName As String) As String
10:     On Error GoTo L0

        Dim strFilteredString As String
        Dim strFilteredSubString As String

20:     strFilteredString = strRawFileName
30:     strFilteredSubString = ""

        'Filter the filename for invalid file name characters.
40:     strFilteredSubString = GetContentBetweenTwoPhrasesIncludingPhrases(strRawFileName, "(", ")")

50:     If strFilteredSubString <> "" Then
60:         strFilteredString = Replace(strRawFileName, strFilteredSubString, "")
70:     End If

80:     Return Trim(strFilteredString)

L0:

100:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "DocumentProcess.GetFilteredFileNameMsgEmlZip")
    End Function

    ''' <summary>
    ''' Creates a temporary MSG through the RDO session and imports the EML into it. The message is
    ''' then saved in the output folder as the .mhtml path built above, with type 10. Each
    ''' attachment that is not an image referenced as "cid:" in the body is saved under a name
    ''' prefixed with the EML name and "---", then unpacked recursively. Attachments are saved only
    ''' when intPDFType is not None. Returns the .mhtml path followed by the nested results, one per
    ''' line, even when the message could not be created.
    ''' </summary>
    Private Function ExtractEmlFile(ByVal strEmlFile As String,
                                    ByVal strOutputFolder As String,
                                    ByVal intPDFType As enPDFExportMode,
                                    Optional ByVal blnComposeMode As Boolean = False) As String
        'Extract attachments from the EML file into the destination folder
10:     On Error GoTo L1

20:     Dim objRDOAttachments As Object = Nothing
30:     Dim strTmpAttachmentFileName As String = ""
50:     Dim blnFileExists As Boolean = False
60:     Dim eFileName As String = ""
70:     Dim strConvertMsg As String = ""
        Dim strEmlHtmlOutput As String = ""
        ' A random 8-character .msg name in the output folder backs the message that the EML is
        ' imported into. The file is deleted once extraction ends.
        Dim strTmpMsgFilePath As String
        Dim strTmpHtmlFilePath As String
        Dim strAdditionAttachmentExtractedMsgFilePath As String
        Dim strMsgFileName As String
        Dim strInlineKey As String
        Dim strFinalHtmlContentInOrder As String
        Dim objRDOItem As Object
        Dim ofileName As String

        'Temp Msg File Path for Rdo Session
90:     strTmpMsgFilePath = fncClearEndSlash(strOutputFolder) & "\" & GenerateRandomString(8) & ".msg"
100:    strTmpHtmlFilePath = ""
140:    strTmpHtmlFilePath = fncClearEndSlash(strOutputFolder) & "\" & fncGetFileName(strEmlFile) & ".mhtml"
160:    strAdditionAttachmentExtractedMsgFilePath = ""
170:    strMsgFileName = ""
180:    strInlineKey = ""
220:    strFinalHtmlContentInOrder = ""

        StartRdoSession()

240:    objRDOItem = Nothing
250:    ofileName = ""

260:    On Error Resume Next 'Added 20130624

270:    objRDOItem = objRdoSession.CreateMessageFromMsgFile(strTmpMsgFilePath)

280:    If objRDOItem IsNot Nothing Then
290:        Call objRDOItem.Import(strEmlFile, 1031)
300:        Call objRDOItem.Save()

310:        Call objRDOItem.SaveAs(strTmpHtmlFilePath, 10) 'Needed to extract attachments
320:        strEmlHtmlOutput = objRDOItem.HTMLBody
330:        objRDOAttachments = objRDOItem.Attachments

340:        If objRDOAttachments.Count > 0 Then
350:            strMsgFileName = GetFileNameWithoutExtension(strEmlFile)
360:            strMsgFileName = strMsgFileName & ".eml"

390:            For Each oAttachment In objRDOAttachments
400:                strInlineKey = ""

410:                If oAttachment.FileName <> "" Then
420:                    strInlineKey = Trim(oAttachment.Fields(&H3712001E)) 'Modified on 20130805 - Incorrect inline RDO Value 200000000
                        'If CID is present and the image is not found in email body then
540:                    If strInlineKey <> "" And InStr(strEmlHtmlOutput, "cid:" & strInlineKey) > 0 And IsImageFile(oAttachment.FileName) = True Then
660:                    Else
430:                        If blnComposeMode = False Then
                                'Modified on 2011-11-10. Original Bug
440:                            eFileName = LCase(GetExtensionNameWithoutDotFromFileName(GetValidWindowsFileName(oAttachment.FileName)))

450:                            Select Case LCase(eFileName)
                                    ' Outside compose mode, the saved name is "<EML base>.eml---"
                                    ' followed by the attachment name. Nested MSG, EML and ZIP
                                    ' names are cleaned first. For example, "Notes (2).msg" inside
                                    ' "Thread.eml" becomes "Thread.eml---" plus the
                                    ' GetFileName25characters result for "Notes" and ".msg". In
                                    ' compose mode the bare validated attachment name is used.
                                    Case "msg", "eml", "zip"
460:                                    ofileName = GetFileName25characters(GetFilteredFileNameMsgEmlZip(GetFileNameWithoutExtension(GetValidWindowsFileName(oAttachment.FileName)))) & "." & eFileName
470:                                Case Else
480:                                    ofileName = GetValidWindowsFileName(oAttachment.FileName)
490:                            End Select

                                strConvertMsg = strMsgFileName & "---" & ofileName
500:                        Else
                                'Compose Email. No need to change the file names
510:                            strConvertMsg = GetValidWindowsFileName(oAttachment.FileName)
520:                        End If

530:                        strTmpAttachmentFileName = fncClearEndSlash(strOutputFolder) & "\" & strConvertMsg

670:                        If My.Computer.FileSystem.FileExists(strTmpAttachmentFileName) = True Then
680:                            blnFileExists = True

690:                            If objGlobalSettings.intOverwriteAttachments <> 0 Then 'Default will not overwrite unless set in settings
700:                                blnFileExists = False

710:                                On Error Resume Next

720:                                My.Computer.FileSystem.DeleteFile(strTmpAttachmentFileName)

730:                                If Err.Number <> 0 Then
                                        ' When the target name is taken and not replaced, the new
                                        ' name is built from the bare attachment name plus "_" and
                                        ' GetRandom(10, 99), so the "---" prefix is dropped for
                                        ' that file.
                                        blnFileExists = True
                                    End If

740:                                Err.Clear()
750:                            End If

760:                            If blnFileExists = True Then
770:                                eFileName = GetExtensionNameFromFileName(GetValidWindowsFileName(oAttachment.FileName))
780:                                strConvertMsg = GetFileNameWithoutExtension(GetValidWindowsFileName(oAttachment.FileName))
790:                                strConvertMsg = strConvertMsg & "_" & GetRandom(10, 99) & eFileName
800:                                strTmpAttachmentFileName = fncClearEndSlash(strOutputFolder) & "\" & strConvertMsg
810:                            End If
820:                        End If

                            'Attempt to create another attachment path if the file exists
840:                        If intPDFType <> enPDFExportMode.None Then
850:                            On Error Resume Next

860:                            Call oAttachment.SaveAsFile(strTmpAttachmentFileName)

870:                            If My.Computer.FileSystem.FileExists(strTmpAttachmentFileName) = True Then
920:                                strAdditionAttachmentExtractedMsgFilePath = ExtractFilesFromMsgEmlZipAttachment(strConvertMsg, strTmpAttachmentFileName, strOutputFolder, intPDFType, blnComposeMode)

930:                                If strAdditionAttachmentExtractedMsgFilePath <> "" Then 'Fixes Issue A.1.2.
940:                                    If strFinalHtmlContentInOrder = "" Then
950:                                        strFinalHtmlContentInOrder = strAdditionAttachmentExtractedMsgFilePath
960:                                    Else
970:                                        strFinalHtmlContentInOrder = strFinalHtmlContentInOrder & vbCrLf & strAdditionAttachmentExtractedMsgFilePath
980:                                    End If
990:                                End If
1010:                           End If
1020:                       End If
830:                    End If

1030:                   Err.Clear()

1040:                   Call ReleaseCOM(oAttachment, True)

1050:                   oAttachment = Nothing
1060:               End If
1070:           Next
1080:       End If

1100:       Call ReleaseCOM(objRDOAttachments, True)

1110:       objRDOAttachments = Nothing

1120:       On Error Resume Next

1130:       Call objRDOItem.Delete

1140:       Call ReleaseCOM(objRDOItem, True)

1150:       objRDOItem = Nothing

1160:       Err.Clear()
1170:   End If

1180:   On Error Resume Next

1190:   My.Computer.FileSystem.DeleteFile(strTmpMsgFilePath)

1200:   Err.Clear()

        'Extraction end for attachments from embedded emails into destination folder

1210:   If strFinalHtmlContentInOrder = "" Then
1220:       strFinalHtmlContentInOrder = strTmpHtmlFilePath
1230:   Else
1240:       strFinalHtmlContentInOrder = strTmpHtmlFilePath & vbCrLf & strFinalHtmlContentInOrder
1250:   End If

1260:   Return strFinalHtmlContentInOrder

1270:   Exit Function
L1:

1280:   subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "DocumentProcess.ExtractEmlFile")
1290:   Err.Clear()
    End Function

    ''' <summary>
    ''' Follows the same flow as ExtractEmlFile, but the .msg file is opened directly with the RDO
    ''' session. The copy from GetDecryptedMessage is used when there is one, otherwise the original
    ''' message. The message is saved as the MSG name plus .mhtml. Each attachment not referenced as
    ''' an inline image is saved as "&lt;MSG base&gt;.msg---&lt;name&gt;" and unpacked recursively.
    ''' Returns the .mhtml path and the nested results, one per line, or nothing when the session
    ''' cannot be started.
    ''' </summary>
    Private Function ExtractMSGFile(ByVal strMSGFile As String,
                                    ByVal strOutputFolder As String,
                                    ByVal intPDFType As enPDFExportMode,
                                    Optional ByVal blnComposeMode As Boolean = False) As String
        'Email Attachmetns extraction and Attachments zip 20101201

10:     On Error GoTo L1

20:     Dim oMsgAttachments As Object = Nothing 'Attachments class
30:     Dim UpdateFilePath As String = ""
50:     Dim blnFileExists As Boolean = False
60:     Dim eFileName As String = ""
70:     Dim strConvertMsg As String = ""
80:     Dim strTmpHtmlFilePath As String = ""

        'Convert MSG into MHTML First
120:    strTmpHtmlFilePath = fncClearEndSlash(strOutputFolder) & "\" & fncGetFileName(strMSGFile) & ".mhtml"

140:    Dim strAdditionAttachmentExtractedMsgFilePath As String = ""
150:    Dim strMsgFileName As String = ""
160:    Dim stringOriginalAttachmentCID As String = ""
200:    Dim strAttachmentPathList As String = ""

        Dim ofileName As String
230:    Dim objDecryptedRMsg As Object = Nothing
        Dim strEmlHtmlOutput As String = ""

        'You need to specifically and explicitly state your Redemption object before using an instance of it
240:    If StartRdoSession() = False Then Exit Function

250:    Dim objTmpRMsg As Object = Nothing

260:    On Error Resume Next

270:    objTmpRMsg = objRdoSession.GetMessageFromMsgFile(strMSGFile)

280:    If Err.Number = 0 Then
            On Error Resume Next

            ' If the message is encrypted use RDO to decrypt it, otherwise continue with the non-decrypted RDO object
290:        objDecryptedRMsg = objTmpRMsg.GetDecryptedMessage

300:        If objDecryptedRMsg IsNot Nothing Then
310:            oMsgAttachments = objDecryptedRMsg.Attachments
320:            Call objDecryptedRMsg.SaveAs(strTmpHtmlFilePath, 10) 'Needed to extract attachments
                ' The HTML body is kept only to test whether an attachment's content id appears as
                ' "cid:" followed by that id. Image attachments that match are treated as inline
                ' and skipped.
                strEmlHtmlOutput = objDecryptedRMsg.HTMLBody
330:        Else
                'Decryption failure. Continuing with non-decrypted RDO object
340:            oMsgAttachments = objTmpRMsg.Attachments
350:            Call objTmpRMsg.SaveAs(strTmpHtmlFilePath, 10) 'Needed to extract attachments
                strEmlHtmlOutput = objTmpRMsg.HTMLBody
360:        End If

            Err.Clear()

370:        On Error GoTo L1

390:        If oMsgAttachments IsNot Nothing Then
400:            If oMsgAttachments.Count > 0 Then
410:                strMsgFileName = GetFileNameWithoutExtension(strMSGFile)
420:                strMsgFileName = strMsgFileName & ".msg"

                    ' BEGIN: Phase II - Extract attachments from embedded emails into desitation folder
450:                For Each oMsgAttachment In oMsgAttachments
470:                    stringOriginalAttachmentCID = ""
480:                    stringOriginalAttachmentCID = Trim(oMsgAttachment.Fields(&H3712001E)) 'Modified on 20130805 - Incorrect inline RDO Value 200000000

                        'If CID is present and the image is not found in email body then
600:                    If stringOriginalAttachmentCID <> "" And InStr(strEmlHtmlOutput, "cid:" & stringOriginalAttachmentCID) > 0 And IsImageFile(oMsgAttachment.FileName) = True Then
720:                    Else
490:                        If blnComposeMode = False Then
                                'Modified on 2011-11-10. Original Bug
500:                            eFileName = LCase(GetExtensionNameWithoutDotFromFileName(GetValidWindowsFileName(oMsgAttachment.FileName)))

510:                            Select Case LCase(eFileName)
                                    Case "msg", "eml", "zip" 'Added as bug 2011-12-07
520:                                    ofileName = GetFileName25characters(GetFilteredFileNameMsgEmlZip(GetFileNameWithoutExtension(GetValidWindowsFileName(oMsgAttachment.FileName)))) & "." & eFileName 'This filters out the Read receipt id surrounded by brakets. Modified 2011-11-29
530:                                Case Else
540:                                    ofileName = GetValidWindowsFileName(oMsgAttachment.FileName)
550:                            End Select

                                strConvertMsg = strMsgFileName & "---" & ofileName
560:                        Else
                                'Compose Email. No need to change the file names
570:                            strConvertMsg = GetValidWindowsFileName(oMsgAttachment.FileName)
580:                        End If

590:                        UpdateFilePath = fncClearEndSlash(strOutputFolder) & "\" & strConvertMsg

                            'Check if file is existing then don't convert it.
730:                        If My.Computer.FileSystem.FileExists(UpdateFilePath) = True Then
740:                            blnFileExists = True

750:                            If objGlobalSettings.intOverwriteAttachments <> 0 Then 'Default will not overwrite unless set in settings
760:                                blnFileExists = False

770:                                On Error Resume Next

780:                                My.Computer.FileSystem.DeleteFile(UpdateFilePath)

790:                                If Err.Number <> 0 Then
                                        blnFileExists = True
                                    End If

800:                                Err.Clear()
810:                            End If

820:                            If blnFileExists = True Then
830:                                eFileName = GetExtensionNameFromFileName(GetValidWindowsFileName(oMsgAttachment.FileName))
840:                                strConvertMsg = GetFileNameWithoutExtension(GetValidWindowsFileName(oMsgAttachment.FileName))
850:                                strConvertMsg = strConvertMsg & "_" & GetRandom(10, 99) & eFileName
860:                                UpdateFilePath = fncClearEndSlash(strOutputFolder) & "\" & strConvertMsg
870:                            End If
880:                        End If

900:                        If intPDFType <> enPDFExportMode.None Then
910:                            On Error Resume Next

920:                            Call oMsgAttachment.SaveAsFile(UpdateFilePath)

930:                            If My.Computer.FileSystem.FileExists(UpdateFilePath) = True Then
                                    'Function to check whether is it msg file or eml file and extract their attachments
980:                                If intPDFType <> enPDFExportMode.None Then
                                        ' Start extracting.
990:                                    strAdditionAttachmentExtractedMsgFilePath = ExtractFilesFromMsgEmlZipAttachment(strConvertMsg, UpdateFilePath, strOutputFolder, intPDFType, blnComposeMode)

1000:                                   If strAdditionAttachmentExtractedMsgFilePath <> "" Then 'Fixes Issue A.1.2.
1010:                                       If strAttachmentPathList = "" Then
1020:                                           strAttachmentPathList = strAdditionAttachmentExtractedMsgFilePath
1030:                                       Else
1040:                                           strAttachmentPathList = strAttachmentPathList & vbCrLf & strAdditionAttachmentExtractedMsgFilePath
1050:                                       End If
1060:                                   End If
1070:                               End If
1090:                           End If
1100:                       End If
890:                    End If

1110:                   Call ReleaseCOM(oMsgAttachment, True)

1120:                   oMsgAttachment = Nothing

1130:                   Err.Clear()

1140:               Next
1150:           End If
1160:       End If

1180:       Call ReleaseCOM(oMsgAttachments, True)

1190:       oMsgAttachments = Nothing

1200:       On Error Resume Next

1210:       Call ReleaseCOM(objTmpRMsg, True)

1220:       objTmpRMsg = Nothing

1230:       Call ReleaseCOM(objDecryptedRMsg, True)

1240:       objDecryptedRMsg = Nothing

1250:       Err.Clear()
1260:   End If

1270:   Err.Clear()

1280:   If strAttachmentPathList = "" Then
1290:       strAttachmentPathList = strTmpHtmlFilePath
1300:   Else
1310:       strAttachmentPathList = strTmpHtmlFilePath & vbCrLf & strAttachmentPathList
1320:   End If

1330:   Return strAttachmentPathList

1340:   Exit Function
L1:

1350:   subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "DocumentProcess.ExtractMSGFile")
1360:   Err.Clear()
    End Function

    ''' <summary>
    ''' Opens the archive with ZipArchive and extracts each entry into strOutputFolder using the
    ''' entry's Name, which excludes any folder inside the archive. Each extracted file is passed
    ''' back to ExtractFilesFromMsgEmlZipAttachment, so nested mail and ZIP files are unpacked too.
    ''' Returns the newline-joined results. Unlike the mail extractors, it adds no path of its own
    ''' for the container.
    ''' </summary>
    Public Function ExtractZipFile(ByVal strZipFile As String,
                                   ByVal strOutputFolder As String,
                                   ByVal intPDFType As enPDFExportMode,
                                   Optional ByVal blnComposeMode As Boolean = False) As String 'ATTACHMENT PART
10:     On Error GoTo L0

20:     Dim strExtractedMsgFilePath As String = ""
30:     Dim strExtractedImportanceAttachmentFilePath As String = ""
40:     Dim strTmpFileName As String = ""
50:     Dim strFilePath As String = ""
60:     Dim strZipFileName As String = ""
70:     Dim strFileExt As String = "" 'Added on 26th November 2014
80:     Dim strFileNameFiltered As String = "" 'Added on 26th November 2014
90:     Dim blnIsExistingAttachment As Boolean = False

100:    strZipFileName = GetFileNameWithoutExtension(strZipFile) '.zip

110:    If strZipFileName <> "" Then
120:        strZipFileName = strZipFileName & ".zip"

130:        Using archive As ZipArchive = ZipFile.OpenRead(strZipFile)
140:            For Each entry In archive.Entries
150:                blnIsExistingAttachment = False

160:                If blnComposeMode = False Then
170:                    strFileExt = LCase(GetExtensionNameWithoutDotFromFileName(entry.Name))

180:                    Select Case LCase(strFileExt)
                            Case "msg", "eml", "zip"
190:                            strFileNameFiltered = GetFileName25characters(GetFilteredFileNameMsgEmlZip(GetFileNameWithoutExtension(entry.Name))) & "." & strFileExt 'This filters out the Read receipt id surrounded by brakets. Modified 2011-11-29
200:                        Case Else
210:                            strFileNameFiltered = entry.Name
220:                    End Select

                        ' Outside compose mode, only msg, eml and zip entries lose their bracketed
                        ' parts. An entry "Scan (copy).pdf" inside "Docs.zip" becomes
                        ' "Docs.zip---Scan (copy).pdf". An existing target is handed to
                        ' SafeFileDelete, and the entry is extracted only when that call returns
                        ' False. ExtractToFile is told not to overwrite.
                        strTmpFileName = strZipFileName & "---" & strFileNameFiltered ' Regular process
230:                Else
240:                    strTmpFileName = entry.Name
250:                End If

260:                If strTmpFileName <> "" Then
270:                    strFilePath = Path.Combine(strOutputFolder, strTmpFileName)

280:                    If My.Computer.FileSystem.FileExists(strFilePath) = True Then
290:                        blnIsExistingAttachment = SafeFileDelete(strFilePath)
300:                    End If

310:                    If blnIsExistingAttachment = False Then
320:                        entry.ExtractToFile(strFilePath, False)

330:                        If My.Computer.FileSystem.FileExists(strFilePath) = True Then
340:                            strExtractedImportanceAttachmentFilePath = ExtractFilesFromMsgEmlZipAttachment(strTmpFileName, strFilePath, strOutputFolder, intPDFType, blnComposeMode)

350:                            If strExtractedImportanceAttachmentFilePath <> "" Then 'Fixes Issue A.1.2
360:                                If strExtractedMsgFilePath = "" Then
370:                                    strExtractedMsgFilePath = strExtractedImportanceAttachmentFilePath
380:                                Else
390:                                    strExtractedMsgFilePath = strExtractedMsgFilePath & vbCrLf & strExtractedImportanceAttachmentFilePath
400:                                End If
410:                            End If
420:                        End If
430:                    End If
440:                End If
450:            Next
460:        End Using
470:    End If

480:    Return strExtractedMsgFilePath

' An error, such as an unreadable archive, is logged and the function returns Nothing. The Using
' block still disposes the archive.
L0:

500:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "DocumentProcess.ExtractZipFile")
510:    Err.Clear()
    End Function
    ''' <summary>
    ''' Tests the dotless extension from mFileHandling without regard to case. IsZipFile and
    ''' IsEmlFile below follow the same pattern, and a name without an extension satisfies none of
    ''' the three.
    ''' </summary>
    Public Function IsMsgFile(ByVal strFile As String) As Boolean
        Select Case LCase(mFileHandling.GetExtensionNameWithoutDotFromFileName(strFile))
            Case "msg"
                IsMsgFile = True
            Case Else
                IsMsgFile = False
        End Select
    End Function

    Public Function IsZipFile(ByVal strFile As String) As Boolean
        Select Case LCase(mFileHandling.GetExtensionNameWithoutDotFromFileName(strFile))
            Case "zip"
                IsZipFile = True
            Case Else
                IsZipFile = False
        End Select
    End Function
    Public Function IsEmlFile(ByVal strFile As String) As Boolean
        Select Case LCase(mFileHandling.GetExtensionNameWithoutDotFromFileName(strFile))
            Case "eml"
                IsEmlFile = True
            Case Else
                IsEmlFile = False
        End Select
    End Function
End Module
