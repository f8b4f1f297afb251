' Converts word-processing files, spreadsheets and presentations to PDF with the GemBox libraries,
' using the shared objGlobalSettings and PDFSecurity objects for paper, margins, header text,
' conformance and image resolution. The three public converters follow the same path: build the
' output name (add the extension, truncate, apply the overwrite policy), load with options picked
' from the file extension, retry with format auto-detection if that load fails, adjust page setup
' and headers, then save with the shared conformance and DPI helpers. If nothing loads, or the
' save fails with an out-of-memory message, control jumps to an application-based converter
' (WordAppToPdf, ExcelAppToPdf or PowerPointAppToPdf) instead. Each converter returns the output
' path only when that file exists afterwards; otherwise it returns Nothing. Runtime errors go to
' mErrorHandling.subGlobalErrorHandler with the routine's name, after which the function ends and
' returns Nothing.
Imports GemBox.Document
Imports PeldeNor.EmailToPDFHelper

Public Module mPdfConversion
    ''' <summary>
    ''' Splits a multi-page TIFF into one PNG per frame in the temp subfolder and returns their
    ''' paths in frame order; the folder is handed back through TempFolder. For example "scan.tif"
    ''' with 3 pages gives scan0.png, scan1.png and scan2.png. If an error occurs, the handler runs
    ''' and the function returns Nothing, leaving TempFolder unchanged.
    ''' </summary>
    Private Function GetAllPagesFromTiFF(ByVal file As String, Optional ByRef TempFolder As String = "") As List(Of String)
        On Error GoTo L1

        Dim theImages As List(Of String) = New List(Of String)

        Dim theTiff As Bitmap = Bitmap.FromFile(file)

        ' Page frames, not time frames, are counted, so a single-image file yields a count of 1
        ' and one PNG.
        Dim noOfPages As Integer = theTiff.GetFrameCount(System.Drawing.Imaging.FrameDimension.Page)

        Dim saveFile As String = ""

        Dim saveFilePrefix As String = mFileHandling.GetFileNameWithoutExtension(file)

        Dim WindowsTempPathEpo = mFileHandling.GetWindowsTempEpoSubFolder()

        For i As Integer = 0 To noOfPages - 1
            ' The active frame must be selected before Save, because Save writes only the current
            ' frame.
            theTiff.SelectActiveFrame(System.Drawing.Imaging.FrameDimension.Page, i)
            ' The frame index is appended straight to the base name with no separator, so the
            ' names only differ by that number.
            saveFile = fncClearEndSlash(WindowsTempPathEpo) & "\" & saveFilePrefix & CStr(i) & ".png"
            ' Truncation runs after the full path is built, so the saved file and the path added
            ' to the list are the same shortened path.
            saveFile = mFileHandling.GetTruncatedFullFilePath(saveFile)
            theTiff.Save(saveFile, System.Drawing.Imaging.ImageFormat.Png)
            theImages.Add(saveFile)
        Next

        'ErrMsg
        On Error Resume Next

        ' Errors are ignored from here on so that a failure while disposing cannot prevent the
        ' list from being returned.
        theTiff.Dispose()
        theTiff = Nothing

        'Return variables
        TempFolder = WindowsTempPathEpo
        Return theImages

        Exit Function
L1:
        mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mPdfConversion.GetAllPagesFromTiFF")
    End Function

    ''' <summary>
    ''' Maps the image-DPI setting index to a resolution for every GemBox PDF save: 0→96, 1→150,
    ''' 2→220, 3→330. The result is 0 when intEnableImageDpi is 0, or when the index is outside 0–3;
    ''' that 0 is assigned to ImageDpi as it stands.
    ''' </summary>
    Public Function GemBoxPdfImageDpi() As Integer
        On Error GoTo L1

        ' Setting the default first means the disabled case and the Case Else case both return 0
        ' without any further assignment.
        GemBoxPdfImageDpi = 0

        'Set image resolution for Pdf
        If objGlobalSettings.intEnableImageDpi <> 0 Then
            Select Case objGlobalSettings.intImageDPI
                Case Is = 0
                    GemBoxPdfImageDpi = 96
                Case Is = 1
                    GemBoxPdfImageDpi = 150
                Case Is = 2
                    GemBoxPdfImageDpi = 220
                Case Is = 3
                    GemBoxPdfImageDpi = 330
                Case Else
                    'Do nothing and return to normal
            End Select
        End If

        Exit Function
L1:
        mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mPdfConversion.GemBoxPdfImageDpi")
    End Function

    ''' <summary>
    ''' Combines the PDFSecurity allow-flags into one PdfPermissions bit set. For example, with only
    ''' blnAllowCopy and blnAllowPrinting True, the result is AllowCopy Or AllowPrint.
    ''' </summary>
    Public Function GemBoxPermission() As PdfPermissions
        On Error GoTo L0

        Dim tmpPermissions As PdfPermissions

        ' A plain assignment is enough here because tmpPermissions starts at the enum's zero
        ' value; the following lines OR their bits onto whatever is set.
        If PDFSecurity.blnAllowAssembly = True Then tmpPermissions = PdfPermissions.AllowAssembly
        If PDFSecurity.blnAllowCopy = True Then tmpPermissions = tmpPermissions Or PdfPermissions.AllowCopy
        If PDFSecurity.blnAllowAnnotation = True Then tmpPermissions = tmpPermissions Or PdfPermissions.AllowEditAnnotations
        If PDFSecurity.blnAllowChanges = True Then tmpPermissions = tmpPermissions Or PdfPermissions.AllowEditContent
        If PDFSecurity.blnAllowPrinting = True Then tmpPermissions = tmpPermissions Or PdfPermissions.AllowPrint
        If PDFSecurity.blnAllowQualityPrint = True Then tmpPermissions = tmpPermissions Or PdfPermissions.AllowFaithfulPrint
        If PDFSecurity.blnAllowAccessibility = True Then tmpPermissions = tmpPermissions Or PdfPermissions.AllowScreenReaderAccess

        GemBoxPermission = tmpPermissions

        Exit Function
L0:
        mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mPdfConversion.GemBoxPermission")
    End Function

    ''' <summary>
    ''' Maps intPdfConformanceLevel 0–8 to Nonconforming, then PDF/A 1a, 1b, 2a, 2b, 2u, 3a, 3b and
    ''' 3u in that order. For example, 4 gives PdfA2b, and any value outside 0–8 gives
    ''' Nonconforming.
    ''' </summary>
    Public Function GemBoxPdfConformanceLevel() As GemBox.Document.PdfConformanceLevel
        On Error GoTo L0

        Dim objOutput As GemBox.Document.PdfConformanceLevel
        objOutput = GemBox.Document.PdfConformanceLevel.Nonconforming

        Select Case objGlobalSettings.intPdfConformanceLevel
            Case 0
                objOutput = GemBox.Document.PdfConformanceLevel.Nonconforming
            Case 1
                objOutput = GemBox.Document.PdfConformanceLevel.PdfA1a
            Case 2
                objOutput = GemBox.Document.PdfConformanceLevel.PdfA1b
            Case 3
                objOutput = GemBox.Document.PdfConformanceLevel.PdfA2a
            Case 4
                objOutput = GemBox.Document.PdfConformanceLevel.PdfA2b
            Case 5
                objOutput = GemBox.Document.PdfConformanceLevel.PdfA2u
            Case 6
                objOutput = GemBox.Document.PdfConformanceLevel.PdfA3a
            Case 7
                objOutput = GemBox.Document.PdfConformanceLevel.PdfA3b
            Case 8
                objOutput = GemBox.Document.PdfConformanceLevel.PdfA3u
            Case Else
                objOutput = GemBox.Document.PdfConformanceLevel.Nonconforming
        End Select

        GemBoxPdfConformanceLevel = objOutput

        Exit Function
L0:
        mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mPdfConversion.GemBoxPdfConformanceLevel")
    End Function

    ''' <summary>
    ''' Converts a word-processing file to PDF and returns the written path, or Nothing when docFile
    ''' is empty or missing, when an unhandled error occurs, or when no output file exists at the
    ''' end. blnAdvancedMode only decides which paper-size and orientation settings are used, and
    ''' HeaderTitle is the text that may be stamped into each section's header or footer.
    ''' </summary>
    Public Function GemBoxDocumentToPdf(ByVal docFile As String, ByVal PdfFile As String,
                                         Optional ByVal blnUseTempPDFExtension As Boolean = False,
                                         Optional ByVal blnAdvancedMode As Boolean = False,
                                         Optional HeaderTitle As String = "")
        On Error GoTo L28

        ' An empty or missing source exits before any output name is built, so the overwrite
        ' policy is never applied in that case.
        If docFile = "" Then
            Exit Function
        End If

        If FileIO.FileSystem.FileExists(docFile) = False Then
            Exit Function
        End If

        Dim strPdfExtension As String = ""
        Dim strOutput As String = ""

        Dim iPaperSize As Integer
        Dim iOrientation As Integer

        If blnAdvancedMode = False Then
            'Standard Mode
            iPaperSize = objGlobalSettings.intPaperSize
            iOrientation = objGlobalSettings.intPaperOrientation
        Else
            'Advanced Mode
            iPaperSize = objGlobalSettings.intPaperSizeAdvanced
            iOrientation = objGlobalSettings.intPaperOrientationAdvanced
        End If

        ' Temp mode writes ".pdf.tmp" so the caller can rename the file later; the extension check
        ' below uses the same suffix.
        If blnUseTempPDFExtension = True Then
            strPdfExtension = ".pdf.tmp"
        Else
            strPdfExtension = ".pdf"
        End If

        Dim l As Integer = 0
        l = Len(strPdfExtension)

        ' The comparison lowercases the path, so "Report.PDF" keeps its name, while "report"
        ' becomes "report.pdf". In temp mode, "report.pdf" becomes "report.pdf.pdf.tmp", because
        ' its last 8 characters are "port.pdf", not ".pdf.tmp".
        If Right(LCase(PdfFile), l) <> strPdfExtension Then
            strOutput = PdfFile & strPdfExtension
        Else
            strOutput = PdfFile
        End If

        strOutput = mFileHandling.GetTruncatedFullFilePath(strOutput)

        ' Whatever path the overwrite-policy helper returns is the one that is saved, checked at
        ' the end and returned.
        strOutput = mFileHandling.GetFileNamePathAfterOverwritePolicy(strOutput)

        ' True only for doc/docx-family files, which keep their own margins; every other format
        ' gets the fixed 60-unit margins in the section loop.
        Dim blnFormatWithSpace As Boolean = False

        'Get File Type for doc, rtf, txt...
        Dim blnMht As Boolean = False

        Dim objLoadOption As GemBox.Document.LoadOptions = GemBox.Document.LoadOptions.DocxDefault

        ' The extension is lowercased before matching. An unknown extension falls back to the DOCX
        ' load options, and the fallback load below can still recover a file whose real format
        ' differs.
        Select Case LCase(mFileHandling.GetExtensionNameWithoutDotFromFileName(docFile))
            Case Is = "doc", "dot"
                objLoadOption = GemBox.Document.LoadOptions.DocDefault
                blnFormatWithSpace = True
            Case Is = "docx", "dotx", "dotm", "docm"
                objLoadOption = GemBox.Document.LoadOptions.DocxDefault
                blnFormatWithSpace = True
            Case Is = "txt"
                objLoadOption = GemBox.Document.LoadOptions.TxtDefault
            Case Is = "rtf"
                objLoadOption = GemBox.Document.LoadOptions.RtfDefault
            Case Is = "htm", "html"
                objLoadOption = GemBox.Document.LoadOptions.HtmlDefault
            Case Is = "mhtm", "mht", "mhtml" 'Email_msg
                ' MHT files skip the option-based load and use format auto-detection directly.
                blnMht = True
            Case Is = "odt"
                objLoadOption = GemBox.Document.LoadOptions.OdtDefault
            Case Is = "xml"
                objLoadOption = GemBox.Document.LoadOptions.XmlDefault
            Case Else
                objLoadOption = GemBox.Document.LoadOptions.DocxDefault
        End Select

        Dim objDocument As GemBox.Document.DocumentModel = Nothing

        If blnMht = True Then
            objDocument = GemBox.Document.DocumentModel.Load(docFile)
        Else

            ' Features the library cannot represent are dropped, not carried along, since the
            ' document is only rendered to PDF.
            objLoadOption.PreserveUnsupportedFeatures = False

            'Example, try to load with pre-defined format
            On Error Resume Next
            ' Under Resume Next, a load that throws leaves objDocument as Nothing, which triggers
            ' the retry below instead of the error handler.
            objDocument = GemBox.Document.DocumentModel.Load(docFile, objLoadOption)

            'If the file cannot load it, try again with minimal requirement
            If objDocument Is Nothing Then
                'format which is not matched
                'example, auto detect when .docx actually use default set - doc
                'remove objLoadOption variable
                On Error Resume Next
                objDocument = GemBox.Document.DocumentModel.Load(docFile)
            End If

            ' Clears any load error so it cannot be mistaken for a save error later; the handler
            ' is re-armed just after.
            Err.Clear()
        End If

        On Error GoTo L28

        If Not objDocument Is Nothing Then
            Dim objSections As GemBox.Document.SectionCollection = Nothing
            objSections = objDocument.Sections

            Dim objSection As GemBox.Document.Section = Nothing
            Dim objPageSetup As GemBox.Document.PageSetup = Nothing

            For Each objSection In objSections
                ' Per section: if intOverwritePageSetup is on, the paper type and orientation are
                ' overwritten (orientation is cast straight from the integer setting, so the
                ' setting must use the enum's numbers). Then non-Word formats get fixed margins,
                ' oversized pictures are shrunk to fit, and the header title is added.
                objPageSetup = objSection.PageSetup

                'Print Page Setup
                If objGlobalSettings.intOverwritePageSetup <> 0 Then
                    'Paper
                    objPageSetup.PaperType = mBestFitImage.GetPdfPageSize_GemBoxLib(iPaperSize)
                    'Orientation
                    objPageSetup.Orientation = CType(iOrientation, GemBox.Document.Orientation)
                End If

                '3. margin
                'used fixed margin value: top, bottom, left, right
                'if no format with space, e.g. docx
                If blnFormatWithSpace = False Then
                    ' These margins are set before ScaleLargerPictureElementToFitMargin runs, so
                    ' pictures are fitted to the final printable area.
                    objPageSetup.PageMargins.Top = 60
                    objPageSetup.PageMargins.Bottom = 60
                    objPageSetup.PageMargins.Left = 60
                    objPageSetup.PageMargins.Right = 60
                End If

                'Auto scale picture to fit without altering current settings that are satisfied
                ScaleLargerPictureElementToFitMargin(objSection)

                'End - Print Page setup

                'Start - Insert Email Attachment name at Header
                InsertEmailAttachmentNameToHeaderInDoc(objDocument, objSection, HeaderTitle)

                'Release Com object
                ReleaseCOM(objSection, True)
                ' Clearing the loop variable after release stops the released section from being
                ' used again through this variable.
                objSection = Nothing
            Next

            ' The conformance level and image DPI come from the same helpers that the spreadsheet
            ' and presentation paths use, so all three produce PDFs with matching settings.
            Dim objPdfSaveOptions = New GemBox.Document.PdfSaveOptions()
            With objPdfSaveOptions
                'Test
                .ConformanceLevel = GemBoxPdfConformanceLevel()

                'Set image resolution for Pdf
                .ImageDpi = GemBoxPdfImageDpi()

                ' Builds PDF bookmarks from the document's structure.
                .BookmarksCreateOptions = GemBox.Document.PdfBookmarksCreateOptions.DocumentStructure
            End With

            ' The save runs under Resume Next so its error can be checked by its text below,
            ' rather than always going to the handler.
            On Error Resume Next
            objDocument.Save(strOutput, objPdfSaveOptions)

            Dim strErrMsg As String = ""
            ' The message is copied before the release calls, because those calls may run under
            ' the same Resume Next and replace Err.
            If Err.Number <> 0 Then
                strErrMsg = Err.Description
            End If

            ReleaseCOM(objSections, True)
            objSections = Nothing

            ReleaseCOM(objDocument, True)
            objDocument = Nothing

            'Handle Err message for Gembox 7 - out of memory
            If strErrMsg <> "" Then
                ' Only an out-of-memory failure is sent to the fallback converter. Any other save
                ' error skips to the existence check, and the function returns Nothing if no file
                ' was written.
                If InStr(strErrMsg, "System.OutOfMemoryException") > 0 Then
                    Err.Clear()
                    GoTo L25
                End If
            End If
        Else
            ' A file that could not be loaded by either attempt goes straight to the fallback
            ' converter.
            GoTo L25
        End If

        GoTo L26

' The fallback receives the source and the already-resolved output path; its return value replaces
' strOutput, so the existence check below tests the path it reports.
L25:
        'Do Word Automation and Print Doc/Docx/Rtf/Dot to Pdf as new paging design from GemBox SupportId #13830
        strOutput = WordAppToPdf(docFile, strOutput, False, 0, 0, False)

L26:

        ' Success is judged by the file being on disk, not by the absence of errors.
        If FileIO.FileSystem.FileExists(strOutput) = True Then
            GemBoxDocumentToPdf = strOutput
            Exit Function
        End If

        Exit Function
L28:
        mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mPdfConversion.GemBoxDocumentToPdf")
    End Function

    ''' <summary>
    ''' Shrinks each picture in the section that does not fit inside the page margins, keeping its
    ''' aspect ratio; pictures that already fit are left alone. For example, with a 612×792 page and
    ''' margins of 60, the space is 492×672. A 984×300 picture gives ratios 0.5 and 2.24, the
    ''' smaller one (0.5) is used, and the picture becomes 492×150.
    ''' </summary>
    Private Sub ScaleLargerPictureElementToFitMargin(ByVal Section As Section)
        ' Adjust pictures to fit width of the page, keep ratio and do not enlarge the picture.
        On Error GoTo L0

        ' True makes the search go through all descendants, so pictures inside tables and other
        ' nested blocks are included, not only top-level ones.
        For Each pict As Picture In Section.GetChildElements(True, GemBox.Document.ElementType.Picture)
            Dim pictSize As GemBox.Document.Size = pict.Layout.Size
            Dim sectionPageSetup As PageSetup = Section.PageSetup
            Dim sectionPageMargins As PageMargins = sectionPageSetup.PageMargins
            Dim fitHorizontal As Double = (sectionPageSetup.PageWidth - sectionPageMargins.Left - sectionPageMargins.Right) / pictSize.Width
            Dim fitVertical As Double = (sectionPageSetup.PageHeight - sectionPageMargins.Top - sectionPageMargins.Bottom) / pictSize.Height
            ' The smaller of the two ratios is used so that both dimensions fit; taking the larger
            ' would let one side overflow.
            Dim ratio As Double = Math.Min(fitHorizontal, fitVertical)
            ' Ratios of 1 or more are skipped, so pictures are never enlarged.
            If ratio < 1 Then pict.Layout.Size = New GemBox.Document.Size(pictSize.Width * ratio, pictSize.Height * ratio)
        Next

        Exit Sub
L0:
        mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mPdfConversion.ScaleLargerPictureElementToFitMargin")
    End Sub

    ''' <summary>
    ''' Adds the filtered HeaderTitle as a left-aligned paragraph to the section's default header
    ''' (intFileNameTitleLocation 0) or default footer (any other value). It only does this when
    ''' intPrintEmailAttachmentNameInHeader is on and the title is not blank.
    ''' </summary>
    Private Sub InsertEmailAttachmentNameToHeaderInDoc(ByRef document As GemBox.Document.DocumentModel,
                                     ByRef objSection As GemBox.Document.Section,
                                     ByVal HeaderTitle As String)
        On Error GoTo L0

        'Start - Insert Email Attachment name at Header
        HeaderTitle = FilterHeaderTitle(HeaderTitle)
        ' Filtering happens before the blank check, so the text that is tested is the same text
        ' that gets printed.
        If objGlobalSettings.intPrintEmailAttachmentNameInHeader <> 0 And Trim(HeaderTitle) <> "" Then
            'Get Header / Footer Type - Header or Footer
            Dim headerOrFooterTitle As HeaderFooterType

            If objGlobalSettings.intFileNameTitleLocation = 0 Then
                headerOrFooterTitle = HeaderFooterType.HeaderDefault
            Else
                headerOrFooterTitle = HeaderFooterType.FooterDefault
            End If

            'Get Position, for Title caption, for Left, Right, Center
            ' Title caption Position
            Dim HorizontalAlignmentTitle As GemBox.Document.HorizontalAlignment
            HorizontalAlignmentTitle = GemBox.Document.HorizontalAlignment.Left

            'End - Get Position Location and Action
            Dim headerOrFooter As HeaderFooter = Nothing
            'add if exists, else create new
            headerOrFooter = objSection.HeadersFooters(headerOrFooterTitle)
            ' An existing default header or footer keeps its content and gets the title appended
            ' as an extra paragraph; otherwise a new one is created holding just the title.
            If Not headerOrFooter Is Nothing Then
                headerOrFooter.Blocks.Add(
                New Paragraph(document, HeaderTitle) With {.ParagraphFormat = New GemBox.Document.ParagraphFormat With {.Alignment = HorizontalAlignmentTitle}})
            Else
                objSection.HeadersFooters.Add(
                New HeaderFooter(document, headerOrFooterTitle, New GemBox.Document.Block() {New Paragraph(document, HeaderTitle) With {
                        .ParagraphFormat = New ParagraphFormat With {.Alignment = HorizontalAlignmentTitle}}}))
            End If
            'End - Title Caption
        End If

        Exit Sub
L0:
        mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mPdfConversion.InsertEmailAttachmentNameToHeaderInDoc")
    End Sub

    ''' <summary>
    ''' Adds a "page of total" line (for example "3 of 12") to the section's default header or
    ''' footer when intAddPageNumber is on. intPageNumberLocation 0–2 places it in the header at
    ''' left, center or right, and 3–5 in the footer at left, center or right; any other value puts
    ''' it in the footer at the right.
    ''' </summary>
    Private Sub InsertPageNumberToWordDoc(ByRef document As GemBox.Document.DocumentModel, ByRef objSection As GemBox.Document.Section)
        On Error GoTo L0

        'Start - Insert page number to Word Doc
        If objGlobalSettings.intAddPageNumber <> 0 Then
            Dim HorizontalAlignment As GemBox.Document.HorizontalAlignment
            Dim headerOrFooter As HeaderFooterType

            Select Case objGlobalSettings.intPageNumberLocation
                Case 0 'Header and Left
                    headerOrFooter = HeaderFooterType.HeaderDefault
                    HorizontalAlignment = GemBox.Document.HorizontalAlignment.Left
                Case 1 'Header and Center
                    headerOrFooter = HeaderFooterType.HeaderDefault
                    HorizontalAlignment = GemBox.Document.HorizontalAlignment.Center
                Case 2 'Header and Right
                    headerOrFooter = HeaderFooterType.HeaderDefault
                    HorizontalAlignment = GemBox.Document.HorizontalAlignment.Right
                Case 3 'Footer and Left
                    headerOrFooter = HeaderFooterType.FooterDefault
                    HorizontalAlignment = GemBox.Document.HorizontalAlignment.Left
                Case 4 'Footer and Center
                    headerOrFooter = HeaderFooterType.FooterDefault
                    HorizontalAlignment = GemBox.Document.HorizontalAlignment.Center
                Case 5 'Footer and Right
                    headerOrFooter = HeaderFooterType.FooterDefault
                    HorizontalAlignment = GemBox.Document.HorizontalAlignment.Right
                Case Else
                    headerOrFooter = HeaderFooterType.FooterDefault
                    HorizontalAlignment = GemBox.Document.HorizontalAlignment.Right
            End Select

            'add if exists, else create new
            Dim headerOrFooterBlock As HeaderFooter = Nothing
            headerOrFooterBlock = objSection.HeadersFooters(headerOrFooter)

            ' Page and NumPages are fields, so the numbers are filled in when the document is laid
            ' out for output, not when the paragraph is added. An existing header or footer gets
            ' the line appended; otherwise a new one is created with only this line.
            If Not headerOrFooterBlock Is Nothing Then
                'Generate Page Number
                headerOrFooterBlock.Blocks.Add(
                        New Paragraph(document,
                                      New Inline() {
                                      New Field(document, FieldType.Page),
                                      New Run(document, " of "),
                                      New Field(document, FieldType.NumPages)}) With {
                            .ParagraphFormat = New ParagraphFormat With {.Alignment = HorizontalAlignment}})
            Else
                'Generate Page Number
                objSection.HeadersFooters.Add(
                New HeaderFooter(document, headerOrFooter, New GemBox.Document.Block() {New Paragraph(document, New Inline() {New Field(document, FieldType.Page),
                                                        New Run(document, " of "),
                                                        New Field(document, FieldType.NumPages)}) With {
                        .ParagraphFormat = New ParagraphFormat With {.Alignment = HorizontalAlignment}
                        }}))
            End If

        End If

        Exit Sub
L0:
        mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mPdfConversion.InsertPageNumberToWordDoc")
    End Sub

    ''' <summary>
    ''' Adds the global title caption text as a paragraph in the section's default header. It does
    ''' this only when intAddTitleCaption is on and strTitleCaption is not empty.
    ''' </summary>
    Private Sub InsertTitleCaptionToWordDoc(ByRef document As GemBox.Document.DocumentModel, ByRef objSection As GemBox.Document.Section)
        On Error GoTo L0

        'https://stackoverflow.com/questions/43401963/gemboxdocument-append-the-same-header-and-footer-to-the-existing-header
        'Start - Add Title
        If objGlobalSettings.intAddTitleCaption <> 0 And objGlobalSettings.strTitleCaption <> "" Then
            'Page number Header / Footer Type and Position
            Dim headerOrFooterPageNumber As HeaderFooterType
            Dim HorizontalAlignmentPageNumber As GemBox.Document.HorizontalAlignment

            'Get Header / Footer Type - Header or Footer
            Dim headerOrFooterTitle As HeaderFooterType

            'Get Position, for Title caption, for Left, Right, Center
            ' Title caption Position
            Dim HorizontalAlignmentTitle As GemBox.Document.HorizontalAlignment
            HorizontalAlignmentTitle = GemBox.Document.HorizontalAlignment.Left

            ' Both branches pick HeaderDefault, so intTitleCaptionLocation does not change where
            ' the caption goes.
            If objGlobalSettings.intTitleCaptionLocation = 0 Then 'Header and Left
                headerOrFooterTitle = HeaderFooterType.HeaderDefault
            Else
                headerOrFooterTitle = HeaderFooterType.HeaderDefault
            End If

            'If both page number and title caption use the same header or footer, adjust horizontal
            If objGlobalSettings.intAddPageNumber <> 0 Then
                ' When page numbers are on and the page-number location matches the title's, the
                ' title is placed Left unless the page-number alignment is Left, in which case it
                ' goes Right, so the two are not placed on the same side.
                If headerOrFooterPageNumber = headerOrFooterTitle Then
                    If HorizontalAlignmentPageNumber <> GemBox.Document.HorizontalAlignment.Left Then
                        'Remark at 29 March 2018 -> cannot swap losing data
                        HorizontalAlignmentTitle = GemBox.Document.HorizontalAlignment.Left
                    Else
                        HorizontalAlignmentTitle = GemBox.Document.HorizontalAlignment.Right
                    End If
                End If
            End If

            'End - Get Position Location and Action
            Dim headerOrFooter As HeaderFooter = Nothing
            'add if exists, else create new
            headerOrFooter = objSection.HeadersFooters(headerOrFooterTitle)
            ' As in the other header helpers, an existing header is appended to and a missing one
            ' is created.
            If Not headerOrFooter Is Nothing Then
                headerOrFooter.Blocks.Add(
                New Paragraph(document, objGlobalSettings.strTitleCaption) With {.ParagraphFormat = New GemBox.Document.ParagraphFormat With {.Alignment = HorizontalAlignmentTitle}})
            Else
                objSection.HeadersFooters.Add(
                New HeaderFooter(document, headerOrFooterTitle, New GemBox.Document.Block() {New Paragraph(document, objGlobalSettings.strTitleCaption) With {
                        .ParagraphFormat = New ParagraphFormat With {.Alignment = HorizontalAlignmentTitle}}}))
            End If
            'End - Title Caption
        End If

        Exit Sub
L0:
        mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mPdfConversion.InsertTitleCaptionToWordDoc")
    End Sub

    ''' <summary>
    ''' Runs the same steps as InsertTitleCaptionToWordDoc on the same settings: the title caption
    ''' text goes into the default header, with the same left/right choice against page numbers.
    ''' </summary>
    Private Sub InsertBatesToWordDoc(ByRef document As GemBox.Document.DocumentModel, ByRef objSection As GemBox.Document.Section)
        On Error GoTo L0

        'https://stackoverflow.com/questions/43401963/gemboxdocument-append-the-same-header-and-footer-to-the-existing-header
        'Start - Add Title
        If objGlobalSettings.intAddTitleCaption <> 0 And objGlobalSettings.strTitleCaption <> "" Then
            'Page number Header / Footer Type and Position
            Dim headerOrFooterPageNumber As HeaderFooterType
            Dim HorizontalAlignmentPageNumber As GemBox.Document.HorizontalAlignment

            'Get Header / Footer Type - Header or Footer
            Dim headerOrFooterTitle As HeaderFooterType

            'Get Position, for Title caption, for Left, Right, Center
            ' Title caption Position
            Dim HorizontalAlignmentTitle As GemBox.Document.HorizontalAlignment
            HorizontalAlignmentTitle = GemBox.Document.HorizontalAlignment.Left

            ' Both branches pick HeaderDefault, the same as in the title caption routine.
            If objGlobalSettings.intTitleCaptionLocation = 0 Then 'Header and Left
                headerOrFooterTitle = HeaderFooterType.HeaderDefault
            Else
                headerOrFooterTitle = HeaderFooterType.HeaderDefault
            End If

            'If both page number and title caption use the same header or footer, adjust horizontal
            If objGlobalSettings.intAddPageNumber <> 0 Then
                If headerOrFooterPageNumber = headerOrFooterTitle Then
                    If HorizontalAlignmentPageNumber <> GemBox.Document.HorizontalAlignment.Left Then
                        'Remark at 29 March 2018 -> cannot swap losing data
                        HorizontalAlignmentTitle = GemBox.Document.HorizontalAlignment.Left
                    Else
                        HorizontalAlignmentTitle = GemBox.Document.HorizontalAlignment.Right
                    End If
                End If
            End If

            'End - Get Position Location and Action
            Dim headerOrFooter As HeaderFooter = Nothing
            'add if exists, else create new
            headerOrFooter = objSection.HeadersFooters(headerOrFooterTitle)
            If Not headerOrFooter Is Nothing Then
                headerOrFooter.Blocks.Add(
                New Paragraph(document, objGlobalSettings.strTitleCaption) With {.ParagraphFormat = New GemBox.Document.ParagraphFormat With {.Alignment = HorizontalAlignmentTitle}})
            Else
                objSection.HeadersFooters.Add(
                New HeaderFooter(document, headerOrFooterTitle, New GemBox.Document.Block() {New Paragraph(document, objGlobalSettings.strTitleCaption) With {
                        .ParagraphFormat = New ParagraphFormat With {.Alignment = HorizontalAlignmentTitle}}}))
            End If
            'End - Title Caption
        End If

        Exit Sub
L0:
        mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mPdfConversion.InsertBatesToWordDoc")
    End Sub

    ''' <summary>
    ''' Converts a spreadsheet to PDF and returns the written path, or Nothing on failure. It uses
    ''' the same output naming, paper/orientation selection and fallback-on-failure flow as
    ''' GemBoxDocumentToPdf, with ExcelAppToPdf as the fallback. In the error handler, the source
    ''' file name is added to the logged message.
    ''' </summary>
    Public Function GemBoxSpreadSheetToPdf(ByVal xlsFile As String, ByVal PdfFile As String,
                                           Optional ByVal blnUseTempPDFExtension As Boolean = False,
                                           Optional ByVal blnAdvancedMode As Boolean = False,
                                            Optional HeaderTitle As String = "")
        On Error GoTo L30

        Dim strPdfExtension As String = ""
        Dim strOutput As String = ""

        Dim iPaperSize As Integer
        Dim iOrientation As Integer

        If blnAdvancedMode = False Then
            'Standard Mode
            iPaperSize = objGlobalSettings.intPaperSize
            iOrientation = objGlobalSettings.intPaperOrientation
        Else
            'Advanced Mode
            iPaperSize = objGlobalSettings.intPaperSizeAdvanced
            iOrientation = objGlobalSettings.intPaperOrientationAdvanced
        End If

        If blnUseTempPDFExtension = True Then
            strPdfExtension = ".pdf.tmp"
        Else
            strPdfExtension = ".pdf"
        End If

        Dim l As Integer = 0
        l = Len(strPdfExtension)

        ' The output name is built exactly as in GemBoxDocumentToPdf: the case-insensitive suffix
        ' check, then truncation, then the overwrite policy.
        If Right(LCase(PdfFile), l) <> strPdfExtension Then
            strOutput = PdfFile & strPdfExtension
        Else
            strOutput = PdfFile
        End If

        strOutput = mFileHandling.GetTruncatedFullFilePath(strOutput)

        strOutput = mFileHandling.GetFileNamePathAfterOverwritePolicy(strOutput)

        Dim objLoadOption As GemBox.Spreadsheet.LoadOptions

        ' This match is case-sensitive (the extension is not lowercased), so "XLS" falls to Case
        ' Else and is loaded first with the XLSX options, then through the auto-detect retry if
        ' that load fails.
        Select Case mFileHandling.GetExtensionNameWithoutDotFromFileName(xlsFile)
            Case Is = "xls", "xlt", "xla", "xlr", "xlw", "xl", "xlm"
                objLoadOption = GemBox.Spreadsheet.LoadOptions.XlsDefault
            Case Is = "xlsx", "xlsm", "xltm", "xlam", "xltx"
                objLoadOption = GemBox.Spreadsheet.LoadOptions.XlsxDefault
            Case Is = "xlsb"
                objLoadOption = GemBox.Spreadsheet.LoadOptions.XlsbDefault
            Case Is = "ods"
                objLoadOption = GemBox.Spreadsheet.LoadOptions.OdsDefault
            Case Is = "csv"
                objLoadOption = GemBox.Spreadsheet.LoadOptions.CsvDefault
            Case Is = "xml"
                objLoadOption = GemBox.Spreadsheet.LoadOptions.XmlDefault
            Case Is = "prn" 'Print FIle
                objLoadOption = GemBox.Spreadsheet.LoadOptions.TxtDefault
            Case Else
                objLoadOption = GemBox.Spreadsheet.LoadOptions.XlsxDefault
        End Select

        Dim objExcelFile As GemBox.Spreadsheet.ExcelFile = Nothing
        On Error Resume Next
        ' As in the document path, a load that throws leaves objExcelFile as Nothing under Resume
        ' Next, and the next line retries with format auto-detection.
        objExcelFile = GemBox.Spreadsheet.ExcelFile.Load(xlsFile, objLoadOption)
        'If the file cannot load it, try again with minimal requirement
        If objExcelFile Is Nothing Then
            On Error Resume Next
            objExcelFile = GemBox.Spreadsheet.ExcelFile.Load(xlsFile)
        End If

        Err.Clear()
        On Error GoTo L30

        If Not objExcelFile Is Nothing Then
            'do Gem Box Printing
            Dim objExcelWorkSheet As GemBox.Spreadsheet.ExcelWorksheet = Nothing
            ' The print settings are applied per worksheet, because each sheet has its own
            ' PrintOptions; the settings are the same for every sheet.
            For Each objExcelWorkSheet In objExcelFile.Worksheets
                'Set Printing Features
                Dim objPrintOpt As GemBox.Spreadsheet.ExcelPrintOptions = objExcelWorkSheet.PrintOptions
                'Center on Page Horizintal Center
                objPrintOpt.HorizontalCentered = objGlobalSettings.intExcelCenterHorizontally <> 0
                'Center on Page Verrtical Center
                objPrintOpt.VerticalCentered = objGlobalSettings.intExcelCenterVertically <> 0
                'Print Heading
                objPrintOpt.PrintHeadings = objGlobalSettings.intExcelPrintHeadings <> 0
                'Print Gridlines
                objPrintOpt.PrintGridlines = objGlobalSettings.intExcelPrintGridlines <> 0

                'Paper
                If objGlobalSettings.intOverwritePageSetup <> 0 Then
                    ' Paper and orientation change only when intOverwritePageSetup is on.
                    ' Orientation 0 gives portrait, and any other value gives landscape.
                    objPrintOpt.PaperType = mBestFitImage.GetPdfPageSize_GemBoxLib(iPaperSize)

                    'Orientation
                    If iOrientation = 0 Then
                        ' Sheets are scaled to one page wide; a height of 0 leaves the page count
                        ' unconstrained, so long sheets run down as many pages as they need.
                        objPrintOpt.Portrait = True
                    Else
                        objPrintOpt.Portrait = False
                    End If
                End If

                'Print Area is blank (All)

                'Fit to Page
                objPrintOpt.FitToPage = True
                'Fit Width Pages wide
                objPrintOpt.FitWorksheetWidthToPages = 1
                'Fit Height Pages tall
                objPrintOpt.FitWorksheetHeightToPages = 0

                'Start - Insert Email Attachment name at Header
                InsertEmailAttachmentNameToHeaderInXls(objExcelWorkSheet, HeaderTitle)

                ' The sheet's header or footer is set before it is released, and the PDF is only
                ' saved after the loop, so every sheet already carries its settings when the file
                ' is saved.
                ReleaseCOM(objExcelWorkSheet, True)
            Next

            'Convert to Pdf
            'Advanced Pdf Save Options can input here
            Dim objPdfSaveOptions As GemBox.Spreadsheet.PdfSaveOptions = New GemBox.Spreadsheet.PdfSaveOptions
            'Gembox - Print entire file
            objPdfSaveOptions.SelectionType = GemBox.Spreadsheet.SelectionType.EntireFile

            'Test
            objPdfSaveOptions.ConformanceLevel = GemBoxPdfConformanceLevel()

            'Set image resolution for Pdf
            objPdfSaveOptions.ImageDpi = GemBoxPdfImageDpi()

            On Error Resume Next
            ' EntireFile makes the PDF include every worksheet, not only the active one.
            objExcelFile.Save(strOutput, objPdfSaveOptions)

            ' The error text is captured before the file object is released, for the same reason
            ' as in the document path.
            Dim strErrMessage As String = ""
            If Err.Number <> 0 Then
                strErrMessage = Err.Description
            End If

            '3. Release Excel File Object
            ReleaseCOM(objExcelFile, True)
            objExcelFile = Nothing

            'Handle Err message for Gembox 7 - out of memory
            If strErrMessage <> "" Then
                If InStr(strErrMessage, "System.OutOfMemoryException") > 0 Then
                    Err.Clear()
                    ' A partial output left by the failed save is deleted so that the fallback
                    ' converter can write to the same path. Errors during the delete are ignored.
                    If FileIO.FileSystem.FileExists(strOutput) Then
                        On Error Resume Next
                        FileIO.FileSystem.DeleteFile(strOutput, FileIO.UIOption.OnlyErrorDialogs,
                                                    FileIO.RecycleOption.DeletePermanently)
                        Err.Clear()
                    End If
                    GoTo L27
                End If
            End If
        Else
            GoTo L27
        End If

        GoTo L28

L27:

        ' The fallback is called with the resolved output path, and its return value becomes the
        ' path checked below.
        strOutput = ExcelAppToPdf(xlsFile, strOutput, False)

L28:

        If FileIO.FileSystem.FileExists(strOutput) = True Then
            GemBoxSpreadSheetToPdf = strOutput
            Exit Function
        End If

        Exit Function
L30:
        mErrorHandling.subGlobalErrorHandler(Err.Description & vbNewLine & "FileName = " & xlsFile, Err.Number, Erl(),
                                             "mPdfConversion.GemBoxSpreadSheetToPdf")
    End Function

    ''' <summary>
    ''' Writes the filtered HeaderTitle into the left section of the default page header
    ''' (intFileNameTitleLocation 0) or footer (any other value). This replaces the section's
    ''' content rather than appending to it.
    ''' </summary>
    Private Sub InsertEmailAttachmentNameToHeaderInXls(ByRef worksheet As GemBox.Spreadsheet.ExcelWorksheet,
                                     ByVal HeaderTitle As String)
        On Error GoTo L0

        'Start - Insert Email Attachment name at Header
        If objGlobalSettings.intPrintEmailAttachmentNameInHeader <> 0 And Trim(HeaderTitle) <> "" Then
            If objGlobalSettings.intFileNameTitleLocation = 0 Then
                worksheet.HeadersFooters.DefaultPage.Header.LeftSection.Content = FilterHeaderTitle(HeaderTitle)
            Else
                worksheet.HeadersFooters.DefaultPage.Footer.LeftSection.Content = FilterHeaderTitle(HeaderTitle)
            End If
        End If

        Exit Sub
L0:
        mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mPdfConversion.InsertEmailAttachmentNameToHeaderInXls")
    End Sub

    ''' <summary>
    ''' Turns converted mail names back into their mail extension for display: "Mail.msg.mhtml"
    ''' becomes "Mail.msg" and "Note.eml.mhtml" becomes "Note.eml". Any other text is returned as it
    ''' is.
    ''' </summary>
    Public Function FilterHeaderTitle(ByVal HeaderTitle As String) As String
        On Error GoTo L0

        Dim strfilteredHeaderTitle As String = HeaderTitle

        'handle if the file is eml or msg file when print header title
        strfilteredHeaderTitle = Replace(strfilteredHeaderTitle, ".msg.mhtml", ".msg")
        ' Replace acts on every occurrence and is case-sensitive by default, so ".MSG.MHTML" is
        ' left unchanged.
        strfilteredHeaderTitle = Replace(strfilteredHeaderTitle, ".eml.mhtml", ".eml")

        FilterHeaderTitle = strfilteredHeaderTitle

        Exit Function
L0:
        mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mPdfConversion.FilterHeaderTitle")
    End Function

    ''' <summary>
    ''' Converts a presentation to PDF with the same naming, load-retry and out-of-memory fallback
    ''' flow as the other converters; PowerPointAppToPdf is the fallback. It has no paper or header
    ''' handling, and the HeaderTitle parameter is not used. Errors are logged under the name
    ''' "mPdfConversion.SavePowerPointToPdf".
    ''' </summary>
    Public Function GemBoxPresentationToPdf(ByVal pptFile As String, ByVal PdfFile As String, Optional ByVal blnUseTempPDFExtension As Boolean = False, Optional HeaderTitle As String = "")
        On Error GoTo L4
        Dim strPdfExtension As String = ""
        Dim strOutput As String = ""
        Dim errorMessagePPTtoPDFProcess As String = ""

        If blnUseTempPDFExtension = True Then
            strPdfExtension = ".pdf.tmp"
        Else
            strPdfExtension = ".pdf"
        End If

        Dim l As Integer = 0
        l = Len(strPdfExtension)

        If Right(LCase(PdfFile), l) <> strPdfExtension Then
            strOutput = PdfFile & strPdfExtension
        Else
            strOutput = PdfFile
        End If

        strOutput = mFileHandling.GetTruncatedFullFilePath(strOutput)

        strOutput = mFileHandling.GetFileNamePathAfterOverwritePolicy(strOutput)

        'Select Case
        Dim objLoadOption As GemBox.Presentation.LoadOptions

        ' Only the exact lowercase extension "pptx" selects the PPTX options; every other
        ' extension, including "PPTX", is loaded first as PPT and then through the auto-detect
        ' retry.
        If mFileHandling.GetExtensionNameWithoutDotFromFileName(pptFile) = "pptx" Then
            objLoadOption = GemBox.Presentation.LoadOptions.Pptx
        Else
            objLoadOption = GemBox.Presentation.LoadOptions.Ppt
        End If

        Dim objPresentation As GemBox.Presentation.PresentationDocument = Nothing

        On Error Resume Next
        'Example, try to load with pre-defined format
        objPresentation = GemBox.Presentation.PresentationDocument.Load(pptFile, objLoadOption)

        'If the file cannot load it, try again with minimal requirement
        If objPresentation Is Nothing Then
            'format which is not matched
            'example, auto detect when .docx actually use default set - doc
            'remove objLoadOption variable
            On Error Resume Next
            ' The retry with format auto-detection runs only when the option-based load left
            ' objPresentation as Nothing.
            objPresentation = GemBox.Presentation.PresentationDocument.Load(pptFile)
        End If
        Err.Clear()

        On Error GoTo L4

        If Not objPresentation Is Nothing Then
            ' Unlike the other two converters, no bookmark or selection options are set here; only
            ' the shared conformance level and image DPI are set.
            Dim objPdfSaveOptions As GemBox.Presentation.PdfSaveOptions = New GemBox.Presentation.PdfSaveOptions()
            'Gembox - Print all
            'Test
            objPdfSaveOptions.ConformanceLevel = GemBoxPdfConformanceLevel()
            'Set image resolution for Pdf
            objPdfSaveOptions.ImageDpi = GemBoxPdfImageDpi()

            On Error Resume Next
            objPresentation.Save(strOutput, objPdfSaveOptions)

            ' The error text is read right after the save, before the release call, so a later
            ' statement cannot overwrite it.
            If Err.Number <> 0 Then
                errorMessagePPTtoPDFProcess = Err.Description
            End If

            ReleaseCOM(objPresentation, True)
            objPresentation = Nothing

            'Handle Err message for Gembox 7 - out of memory
            If errorMessagePPTtoPDFProcess <> "" Then
                ' Only out-of-memory failures reach the fallback converter; any other save error
                ' goes to the existence check and ends with Nothing returned.
                If InStr(errorMessagePPTtoPDFProcess, "System.OutOfMemoryException") > 0 Then
                    Err.Clear()
                    GoTo L1
                End If
            End If
        Else
            GoTo L1
        End If

        GoTo L2

L1:

        strOutput = mPowerPointAutomation.PowerPointAppToPdf(pptFile, strOutput)

L2:

        ' As in the other converters, the path is returned only if the file exists on disk.
        If FileIO.FileSystem.FileExists(strOutput) = True Then
            GemBoxPresentationToPdf = strOutput
            Exit Function
        End If

        Exit Function
L4:
        mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mPdfConversion.SavePowerPointToPdf")
    End Function

    ''' <summary>One picture to a one-page PDF on the paper of the settings; True when the PDF was written.</summary>
    Public Function ImageToPDF(strImagePath As String, strOutputFile As String, strImageName As String,
                               intPaperSize As Integer, intPaperOrientation As Integer) As Boolean
        ' The wrapped method reports success by returning a string; any non-empty string counts as
        ' True.
        Return New PdfManipulation2().ImageToPDF(strImagePath, strOutputFile, strImageName, 0, intPaperSize, intPaperOrientation) <> ""
    End Function

    ''' <summary>Each page of a TIFF to a page of one PDF on the paper of the settings; True when the PDF was written.</summary>
    Public Function ConvertMultipageTifftoPdf(strTiffPath As String, strOutputFile As String, intPaperSize As Integer,
                                              intPaperOrientation As Integer, strImageName As String) As Boolean
        ' Success is the same non-empty-string test as in ImageToPDF.
        Return New PdfManipulation2().ConvertMultipageTifftoPdf(strTiffPath, strOutputFile, 0, intPaperSize, intPaperOrientation) <> ""
    End Function
End Module
