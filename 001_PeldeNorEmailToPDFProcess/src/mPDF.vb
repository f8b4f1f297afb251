' Stamps and secures PDF documents with GemBox.Pdf, driven by global settings. It can trim a file
' to a configured page count, draw image or text watermarks, title captions and page numbers, add
' per-document identifiers and per-page Bates numbers, apply password encryption with permissions,
' and sign with a digital ID. Most routines change an already loaded PdfDocument in memory and
' leave saving to the caller; Only2Pages and CreateBlankPdf are the only ones that save a PDF
' themselves. Settings come from shared state in objGlobalSettings and mMain (PDFWatermark,
' PDFBates, PDFSecurity, PdfMode), which must be filled before any call. Identifier and Bates
' counters persist in the registry, so each call continues from the last stored value, and errors
' go to subGlobalErrorHandler with the label from Erl().
Imports System.IO
Imports GemBox
Imports GemBox.Spreadsheet
Imports GemBox.Pdf
Imports GemBox.Document
Imports GemBox.Presentation
Imports PeldeNor.EmailToPDFHelper

''' <summary>
''' Text-drawing routines place a PdfFormattedText at a point measured from the bottom-left of the
''' page, with y growing upward. Top placements therefore subtract a margin and the text height from
''' CropBox.Top, while bottom placements use the margin itself as y. A function whose Err_Handler
''' runs falls through to End Function and returns its type's default, such as False.
''' </summary>
Public Module mPDF


    ''' <summary>
    ''' Purpose:   Limit the number of pages in a pdf
    ''' </summary>
    Public Function Only2Pages(ByVal sourcePdf As String, Optional ByVal CorrectPassword As String = "") As Boolean
10:     On Error GoTo Err_Handler

20:     If Not My.Computer.FileSystem.FileExists(sourcePdf) Then Exit Function

30:     Dim strOutPDF As String = ""
40:     Dim blnRetVal As Boolean = False
50:     Dim oDoc As GemBox.Pdf.PdfDocument = Nothing
60:     Dim oBlankPdf As GemBox.Pdf.PdfDocument = Nothing
70:     Dim strFilename As String = ""

80:     Dim pages As Integer = objGlobalSettings.intPagesEmail
90:     If pages = 0 Then Exit Function

100:    strFilename = fncGetFileName(sourcePdf)
110:    strOutPDF = sourcePdf & ".2pdf"

120:    If mPDFMerger.TryPasswordProtectedPDF(oDoc, sourcePdf, CorrectPassword) Then
130:        If Not oDoc Is Nothing Then
140:            If oDoc.Pages.Count > pages Then

150:                oBlankPdf = New GemBox.Pdf.PdfDocument
160:                For i As Integer = 1 To oDoc.Pages.Count
170:                    If i <= pages Then
                            'save page to other doc
180:                        oBlankPdf.Pages.AddClone(oDoc.Pages(i - 1))
190:                    End If
200:                Next

210:                oDoc.Close()
220:                oDoc = Nothing

230:                Dim options As GemBox.Pdf.PdfSaveOptions = New GemBox.Pdf.PdfSaveOptions()
240:                oBlankPdf.Save(strOutPDF, options)
250:                oBlankPdf.Close()
260:                oBlankPdf = Nothing

                    'delete source file
270:                SafeFileDelete(sourcePdf)
                    'rename new file
280:                SafeFileRename(strOutPDF, strFilename)

290:                blnRetVal = True
300:            Else
                    'close pdf
310:                oDoc.Close()
320:                oDoc = Nothing
330:            End If
340:        End If
350:    End If

360:    Return blnRetVal

' On the normal path, True is returned only when the document had more pages than intPagesEmail.
' With a limit of 2 and 5 pages, pages 1 and 2 are cloned into a new document saved as the source
' path plus .2pdf; the source is then deleted and the new file renamed to the source's file name.
' A missing file or a limit of 0 returns False without touching anything, and any failure lands
' here and also returns False.
Err_Handler:
380:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "mPDF.Only2Pages")
        ' Whichever document is still open is closed so its resources are released; the normal
        ' path sets both to Nothing after closing, so those are skipped here.
        If Not oBlankPdf Is Nothing Then oBlankPdf.Close()
        If Not oDoc Is Nothing Then oDoc.Close()
    End Function

    ''' <summary>
    ''' Chooses the watermark kind from mMain.PDFWatermark.WatermarkType: only enImage draws an
    ''' image, any other value draws text, and the chosen routine's result is returned unchanged.
    ''' </summary>
    Public Function AddWatermarkToPdf(ByRef document As GemBox.Pdf.PdfDocument) As Boolean
10:     On Error GoTo Err_Handler
        Dim blnRetVal As Boolean = False

20:     If mMain.PDFWatermark.WatermarkType = Global.PeldeNor.EmailToPDFHelper.mSecurityWatermark.enWatermarkType.enImage Then
30:         blnRetVal = AddWatermarkImageToPdf(document)
40:     Else
50:         blnRetVal = AddWatermarkTextToPdf(document)
60:     End If
        Return blnRetVal

' The two drawing routines handle their own errors, so this handler sees only errors raised in
' this function itself, such as reading the watermark settings; the result is then False.
Err_Handler:
80:     subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "mPDF.AddWatermarkToPdf")
    End Function

    ''' <summary>
    ''' Loads the watermark image once and draws it on every page in its own content group, centred
    ''' within the crop box, with the group's fill opacity set to watermarkFontOpacity as a
    ''' percentage (40 gives 0.4). Returns True after all pages are stamped; an error on any page
    ''' stops the loop, leaving earlier pages stamped, and returns False.
    ''' </summary>
    Public Function AddWatermarkImageToPdf(ByRef document As GemBox.Pdf.PdfDocument) As Boolean
10:     On Error GoTo Err_Handler

20:     Dim blnRetVal As Boolean = False
30:     Dim pdfWatermark As GemBox.Pdf.Content.PdfImage = GemBox.Pdf.Content.PdfImage.Load(mMain.PDFWatermark.WatermarkImagePath)
        ' A new group is created per page, so the opacity set on it applies to that page's image
        ' only.
        Dim imageGroup As GemBox.Pdf.Content.PdfContentGroup
50:     Dim xHorizontal As Double = 50
        ' Both coordinates are recomputed for every page; the starting values of 50 only repeat
        ' the floors applied below.
        Dim yVertical As Double = 50

60:     For Each page As GemBox.Pdf.PdfPage In document.Pages
70:         imageGroup = page.Content.Elements.AddGroup()
80:         xHorizontal = (page.CropBox.Width - pdfWatermark.Size.Width) / 2
90:         yVertical = (page.CropBox.Height - pdfWatermark.Size.Height) / 2
100:        If xHorizontal < 0 Then
                ' An image wider than the crop box gets a negative centred x, so it is pinned 50
                ' points from the left instead; a 700-wide image on a 612-wide page gives -44,
                ' replaced by 50.
                xHorizontal = 50
            End If
110:        If yVertical < 50 Then
                ' The vertical floor is 50 rather than 0, so any centred y below 50 is raised; a
                ' 700-high image on a 792-high page centres at 46 and is drawn at 50.
                yVertical = 50
            End If

120:        imageGroup.DrawImage(pdfWatermark, New GemBox.Pdf.Content.PdfPoint(xHorizontal, yVertical))
130:        imageGroup.Format.Fill.Opacity = (mMain.PDFWatermark.watermarkFontOpacity / 100)
140:    Next
150:    pdfWatermark = Nothing
160:    imageGroup = Nothing

170:    blnRetVal = True
180:    Return blnRetVal

' Errors from loading the image or drawing on any page land here, and the function returns False.
Err_Handler:
200:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "mPDF.AddWatermarkImageToPdf")
    End Function

    ''' <summary>
    ''' Builds one formatted text from the watermark settings, joining the watermarkText lines with
    ''' line breaks and setting opacity to the setting divided by 100. For each page the matrix
    ''' starts from the inverse of page.Transform, so placement is relative to the page as
    ''' displayed. It then centres the text, optionally rotates it about its own centre, and scales
    ''' it to fit the crop box. The scale is the smaller of crop width over rotated width and crop
    ''' height over rotated height, so text is enlarged as well as shrunk: a 612×792 crop box and an
    ''' 800×200 rotated extent give min(0.765, 3.96) = 0.765. Returns True only if every page is
    ''' drawn.
    ''' </summary>
    Public Function AddWatermarkTextToPdf(ByRef document As GemBox.Pdf.PdfDocument) As Boolean
10:     On Error GoTo Err_Handler

20:     Dim blnRetVal As Boolean = False

30:     Using watermarkText As New GemBox.Pdf.Content.PdfFormattedText
40:         watermarkText.FontFamily = New GemBox.Pdf.Content.PdfFontFamily(mMain.PDFWatermark.FontName)
50:         watermarkText.FontSize = mMain.PDFWatermark.watermarkFontSize

60:         If mMain.PDFWatermark.blnBold Then
70:             watermarkText.FontWeight = Pdf.Content.PdfFontWeight.Bold
80:         End If
90:         If mMain.PDFWatermark.blnItalics Then
100:            watermarkText.FontStyle = Pdf.Content.PdfFontStyle.Italic
110:        End If

120:        watermarkText.Color = mMain.PDFWatermark.watermarkFontColor
130:        watermarkText.Opacity = (mMain.PDFWatermark.watermarkFontOpacity / 100)
140:        watermarkText.Append(String.Join(vbNewLine, mMain.PDFWatermark.watermarkText))

150:        For Each page As GemBox.Pdf.PdfPage In document.Pages
160:            Dim matrix As GemBox.Pdf.Content.PdfMatrix = page.Transform
170:            matrix.Invert()
180:            Dim pageSize As GemBox.Pdf.Content.PdfSize = page.Size
190:            matrix.Translate((pageSize.Width - watermarkText.Width) / 2, (pageSize.Height - watermarkText.Height) / 2)

200:            If mMain.PDFWatermark.watermarkRotation <> 0 Then
220:                Dim angle As Single = mMain.PDFWatermark.watermarkRotation
230:                matrix.Rotate(angle, watermarkText.Width / 2, watermarkText.Height / 2)
210:            End If

240:            Dim bounds As GemBox.Pdf.Content.PdfQuad = New GemBox.Pdf.Content.PdfQuad(New GemBox.Pdf.Content.PdfPoint(0, 0),
                                                                                          New GemBox.Pdf.Content.PdfPoint(watermarkText.Width, 0), New GemBox.Pdf.Content.PdfPoint(watermarkText.Width, watermarkText.Height),
                                                                                          New GemBox.Pdf.Content.PdfPoint(0, watermarkText.Height))
250:            matrix.Transform(bounds)

                ' Scale watermark text when it extends beyond page.
260:            Dim cropBox As GemBox.Pdf.PdfRectangle = page.CropBox
270:            Dim scale As Double = Math.Min(cropBox.Width / (bounds.Right - bounds.Left), cropBox.Height / (bounds.Top - bounds.Bottom))
280:            matrix.Scale(scale, scale, watermarkText.Width / 2, watermarkText.Height / 2)

                ' Draw watermark text.
290:            page.Content.DrawText(watermarkText, matrix)
300:        Next

310:        blnRetVal = True

320:    End Using

330:    Return blnRetVal

' Any failure while building or drawing the text lands here, and the function returns False.
Err_Handler:
350:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "mPDF.AddWatermarkTextToPdf")
    End Function

    ''' <summary>
    ''' Draws the trimmed strTitleCaption in 10-point Helvetica on every page: centred at the top
    ''' when intTitleCaptionLocation is 0, centred at the bottom for any other value. When page
    ''' numbers are also inserted in the middle of the same edge (locations 1 and 4 in
    ''' AddPageNumberToPdf), the caption moves to the 20-point left margin so the two do not
    ''' overlap. A blank or whitespace-only caption draws nothing.
    ''' </summary>
    Public Sub AddTitleCaption(ByRef document As GemBox.Pdf.PdfDocument, ByVal blnInsertPageNumber As Boolean)
10:     On Error GoTo Err_Handler

20:     Dim captionHorizontalMargin As Double = 20
        ' The top y is CropBox.Top minus this margin minus the caption height; Top 792 with a
        ' 12-point-high caption gives 770.
        Dim captionTopMargin As Double = 10
        Dim captionBottomMargin As Double = 10
        ' Centred x is (crop width − caption width) / 2; a 612-wide page and a 100-wide caption
        ' give 256.
        Dim xCaptionPosition As Double
        Dim yCaptionPosition As Double

40:     If Trim(mGlobal.objGlobalSettings.strTitleCaption) <> "" Then
50:         Dim titleCaption As New GemBox.Pdf.Content.PdfFormattedText()
60:         titleCaption.FontFamily = New GemBox.Pdf.Content.PdfFontFamily("Helvetica")
70:         titleCaption.FontSize = 10
80:         titleCaption.Append(Trim(mGlobal.objGlobalSettings.strTitleCaption))

90:         For Each page As GemBox.Pdf.PdfPage In document.Pages
100:            Select Case mGlobal.objGlobalSettings.intTitleCaptionLocation
                    ' Only 0 means top; every other value, including unexpected ones, falls to the
                    ' bottom branch.
                    Case 0
                        ' Top
110:                    xCaptionPosition = (page.CropBox.Width - titleCaption.Width) / 2
120:                    yCaptionPosition = page.CropBox.Top - captionTopMargin - titleCaption.Height
130:                    If blnInsertPageNumber Then
140:                        If mGlobal.objGlobalSettings.intPageNumberLocation = 1 Then xCaptionPosition = captionHorizontalMargin
170:                    End If
180:                Case Else
                        ' bottom
190:                    xCaptionPosition = (page.CropBox.Width - titleCaption.Width) / 2
200:                    yCaptionPosition = captionBottomMargin
210:                    If blnInsertPageNumber Then
220:                        If mGlobal.objGlobalSettings.intPageNumberLocation = 4 Then xCaptionPosition = captionHorizontalMargin
250:                    End If
260:            End Select

                ' Switching to Resume Next lets a failed draw be detected through Err instead of
                ' jumping to Err_Handler; this setting stays in force for the rest of the
                ' procedure, including later loop iterations.
                On Error Resume Next
270:            page.Content.DrawText(titleCaption, New GemBox.Pdf.Content.PdfPoint(xCaptionPosition, yCaptionPosition))
                ' On the first page that fails to draw, the error is cleared and the loop stops,
                ' so later pages get no caption and nothing is reported.
                If Err.Number <> 0 Then
                    Err.Clear()
                    Exit For
                End If
280:        Next
290:    End If

300:    Exit Sub

' Only errors raised before the first Resume Next takes effect reach here, such as building the
' formatted text or positioning the first page.
Err_Handler:
310:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "mPDF.AddTitleCaption")
    End Sub

    ''' <summary>
    ''' Writes "Page n of total" in 10-point Helvetica on every page, reusing one formatted text
    ''' that is cleared and refilled per page. The position comes from intPageNumberLocation: 0–2
    ''' are top left, middle and right, and 3–5 are bottom left, middle and right. A value outside
    ''' 0–5 keeps the coordinates from the previous page, or 0,0 on the first page.
    ''' </summary>
    Public Sub AddPageNumberToPdf(ByRef document As GemBox.Pdf.PdfDocument)
10:     On Error GoTo Err_Handler

20:     Dim captionHorizontalMargin1 As Double = 20
        ' Top placements put the text's baseline box at CropBox.Top − 10 − text height, so its
        ' upper edge sits 10 points below the crop box top.
        Dim captionTopMargin1 As Double = 10
        ' Right placements subtract this margin and the text width from the crop width; a 612-wide
        ' page and 60-wide text give 532.
        Dim captionHorizontalMargin2 As Double = 20
        Dim captionBottomMargin2 As Double = 10
        Dim xCaptionPosition As Double
        Dim yCaptionPosition As Double

40:     Dim pageNumberText As New GemBox.Pdf.Content.PdfFormattedText()
50:     pageNumberText.FontFamily = New GemBox.Pdf.Content.PdfFontFamily("Helvetica")
60:     pageNumberText.FontSize = 10

70:     Dim pages As Integer = document.Pages.Count
        ' Counts pages as the loop runs, giving 1-based numbers; with 3 pages, the second page
        ' reads "Page 2 of 3".
        Dim pageNo As Integer = 0
80:     For Each page As GemBox.Pdf.PdfPage In document.Pages
90:         pageNo += 1

100:        pageNumberText.Clear()
110:        pageNumberText.Append(String.Format("Page {0} of {1}", pageNo, pages))

120:        Select Case mGlobal.objGlobalSettings.intPageNumberLocation
                Case 0
                    ' Top Left
130:                xCaptionPosition = captionHorizontalMargin1
140:                yCaptionPosition = page.CropBox.Top - captionTopMargin1 - pageNumberText.Height
150:            Case 1
                    ' Top Middle
160:                xCaptionPosition = (page.CropBox.Width - pageNumberText.Width) / 2
170:                yCaptionPosition = page.CropBox.Top - captionTopMargin1 - pageNumberText.Height
180:            Case 2
                    ' Top Right
190:                xCaptionPosition = page.CropBox.Width - captionHorizontalMargin2 - pageNumberText.Width
200:                yCaptionPosition = page.CropBox.Top - captionTopMargin1 - pageNumberText.Height
210:            Case 3
                    ' Bottom Left
220:                xCaptionPosition = captionHorizontalMargin1
230:                yCaptionPosition = captionBottomMargin2
240:            Case 4
                    ' Bottom Middle
250:                xCaptionPosition = (page.CropBox.Width - pageNumberText.Width) / 2
260:                yCaptionPosition = captionBottomMargin2
270:            Case 5
                    ' Bottom Right
280:                xCaptionPosition = page.CropBox.Width - captionHorizontalMargin2 - pageNumberText.Width
290:                yCaptionPosition = captionBottomMargin2
300:        End Select

            ' As in AddTitleCaption, a failed draw stops numbering at that page without a report,
            ' and Resume Next stays active for later iterations.
            On Error Resume Next
310:        page.Content.DrawText(pageNumberText, New GemBox.Pdf.Content.PdfPoint(xCaptionPosition, yCaptionPosition))
            If Err.Number <> 0 Then
                Err.Clear()
                Exit For
            End If
320:    Next

330:    Exit Sub

' Only errors raised before the first Resume Next takes effect reach this handler.
Err_Handler:
340:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "mPDF.AddPageNumberToPdf")
    End Sub

    ''' <summary>
    ''' Expands the tokens %NOW%, %COMPUTER%, %USER% and %IP% in a prefix or suffix, formatting
    ''' %NOW% with DateFormatToUse; "%USER%-" becomes the current user name followed by a dash. Text
    ''' without tokens comes back unchanged, and on error the result is Nothing.
    ''' </summary>
    Private Function GetPrefixSuffixData(ByVal strfix As String) As String
10:     On Error GoTo Err_Handler

20:     Dim strTemp As String = ""
30:     strTemp = Replace(strfix, "%NOW%", Now.ToString(mGlobal.objGlobalSettings.DateFormatToUse))
40:     strTemp = Replace(strTemp, "%COMPUTER%", mFileHandling.ComputerName())
50:     strTemp = Replace(strTemp, "%USER%", mFileHandling.ComputerUserName())
60:     strTemp = Replace(strTemp, "%IP%", mFileHandling.GetIPAddress())

70:     Return strTemp

Err_Handler:
90:     subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "mPDF.GetPrefixSuffixData")
    End Function

    ''' <summary>
    ''' Stamps one identifier per document. The counter stored in the IDENTIFIER_FILE registry
    ''' setting is read and incremented once, then formatted with GetBatesNumberFormat to
    ''' IdentifierDigits and wrapped in the expanded prefix and suffix. The same text goes on the
    ''' first page only when IdentifierPages is 0, and on every page otherwise, positioned by
    ''' GetPlacementforIdentifier.
    ''' </summary>
    Public Function AddUniqueIdentifierToPdf(ByRef document As GemBox.Pdf.PdfDocument) As Boolean
        On Error GoTo Err_Handler

        ' These coordinates stay 0 if IdentifierPlacement is outside 0–5, because
        ' GetPlacementforIdentifier then leaves them unchanged.
        Dim xHorizontal As Double
        Dim yVertical As Double
        ' When nothing is stored yet, the fallback is IdentifierStartAt − 1, so the first document
        ' gets the start value: a start of 100 gives a fallback of 99, which becomes 100. A
        ' document with no pages leaves the counter unchanged, but the value is still written
        ' back.
        Dim intNextIdentifier As Integer

        ' Read last used value
20:     intNextIdentifier = fNZ(mFunctions.ReadSettingFromRegistry("", "IDENTIFIER_FILE", CStr(objGlobalSettings.IdentifierStartAt - 1)), VariantType.Integer)

40:     Dim watermarkText As New GemBox.Pdf.Content.PdfFormattedText()
50:     watermarkText.FontFamily = New GemBox.Pdf.Content.PdfFontFamily(objGlobalSettings.IdentifierFontName)
70:     watermarkText.FontSize = objGlobalSettings.IdentifierFontSize

80:     Dim totalPages As Integer = document.Pages.Count

90:     If totalPages > 0 Then
100:        intNextIdentifier = intNextIdentifier + 1
110:        watermarkText.Append(GetPrefixSuffixData(objGlobalSettings.IdentifierPrefix) & GetBatesNumberFormat(objGlobalSettings.IdentifierDigits, intNextIdentifier) & GetPrefixSuffixData(objGlobalSettings.IdentifierSuffix))
120:        Dim page As GemBox.Pdf.PdfPage = Nothing

130:        If objGlobalSettings.IdentifierPages = 0 Then
                ' First page only
140:            page = document.Pages.First()
150:            If Not page Is Nothing Then
160:                GetPlacementforIdentifier(page, watermarkText, xHorizontal, yVertical)
170:                page.Content.DrawText(watermarkText, New GemBox.Pdf.Content.PdfPoint(xHorizontal, yVertical))
180:            End If
190:        Else
200:            For Each page In document.Pages
210:                GetPlacementforIdentifier(page, watermarkText, xHorizontal, yVertical)
220:                page.Content.DrawText(watermarkText, New GemBox.Pdf.Content.PdfPoint(xHorizontal, yVertical))
230:            Next
240:        End If
250:    End If

        ' Save the last used value
260:    Call mFunctions.WriteSettingToRegistry("", "IDENTIFIER_FILE", intNextIdentifier)

270:    Return True
' The counter is written only after stamping succeeds, so a document that fails here returns False
' and does not advance the stored value.
Err_Handler:
290:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "EmailToPDFManipulation.AddUniqueIdentifierToPdf")
    End Function

    ''' <summary>
    ''' Computes where to draw the identifier from IdentifierPlacement, using the same six positions
    ''' and margins as page numbers: 0–2 along the top and 3–5 along the bottom, each left, middle
    ''' or right. Results go to the ByRef coordinates; for any other value they are left as they
    ''' were.
    ''' </summary>
    Private Sub GetPlacementforIdentifier(ByVal page As GemBox.Pdf.PdfPage, ByVal UniqueIdentifierText As GemBox.Pdf.Content.PdfFormattedText, ByRef xHorizontal As Double, ByRef yVertical As Double)
10:     On Error GoTo Err_Handler

20:     Dim hMargin As Double = 20
        ' Top placements subtract this margin and the text height from CropBox.Top; 792 − 10 − 12
        ' gives 770.
        Dim tMargin As Double = 10
        Dim hMargin2 As Double = 20
        ' Bottom placements use this margin directly as y, since y is measured up from the bottom.
        Dim bMargin2 As Double = 10

30:     Select Case objGlobalSettings.IdentifierPlacement
            Case 0
                ' Top Left
40:             xHorizontal = hMargin
50:             yVertical = page.CropBox.Top - tMargin - UniqueIdentifierText.Height
60:         Case 1
                ' Top Middle
70:             xHorizontal = (page.CropBox.Width - UniqueIdentifierText.Width) / 2
80:             yVertical = page.CropBox.Top - tMargin - UniqueIdentifierText.Height
90:         Case 2
                ' Top Right
100:            xHorizontal = page.CropBox.Width - hMargin2 - UniqueIdentifierText.Width
110:            yVertical = page.CropBox.Top - tMargin - UniqueIdentifierText.Height
120:        Case 3
                ' Bottom Left
130:            xHorizontal = hMargin
140:            yVertical = bMargin2
150:        Case 4
                ' Bottom Middle
160:            xHorizontal = (page.CropBox.Width - UniqueIdentifierText.Width) / 2
170:            yVertical = bMargin2
180:        Case 5
                ' Bottom Right
190:            xHorizontal = page.CropBox.Width - hMargin2 - UniqueIdentifierText.Width
200:            yVertical = bMargin2
210:    End Select

220:    Exit Sub

' The caller is not told of a failure here and draws with whatever coordinates were last set.
Err_Handler:
230:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "EmailToPDFManipulation.GetPlacementforIdentifier")
    End Sub

    ''' <summary>
    ''' Gives every page its own Bates number. The counter stored under BATES_ plus the template
    ''' name is read, incremented per page, formatted to batesDigits, wrapped in the literal prefix
    ''' and suffix (no token expansion, unlike identifiers), and written back after the loop. With
    ''' batesStartAt 1 and nothing stored, a 3-page document gets 1, 2 and 3 and stores 3, so the
    ''' next document starts at 4.
    ''' </summary>
    Public Function AddBatesToPdf(ByRef document As GemBox.Pdf.PdfDocument) As Boolean
        On Error GoTo Err_Handler

10:     Dim xHorizontal As Double
        Dim yVertical As Double
        Dim intNextBates As Integer

        ' Read last used bates value
20:     intNextBates = fNZ(mFunctions.ReadSettingFromRegistry("", "BATES_" & mMain.PDFBates.BatesTemplateName, CStr(mMain.PDFBates.batesStartAt - 1)), VariantType.Integer)

        ' Set margins
40:     Dim hMargin As Double = 20
        ' Same margins as page numbers: 20 points from the left and right edges, 10 points from
        ' the top and bottom.
        Dim tMargin As Double = 10
        Dim hMargin2 As Double = 20
        Dim bMargin2 As Double = 10

60:     Dim watermarkText As New GemBox.Pdf.Content.PdfFormattedText()
70:     watermarkText.FontFamily = New GemBox.Pdf.Content.PdfFontFamily(mMain.PDFBates.FontName)
80:     watermarkText.FontSize = 10
100:    watermarkText.FontSize = mMain.PDFBates.batesFontSize

170:    Dim totalPages As Integer = document.Pages.Count

180:    For Each page As GemBox.Pdf.PdfPage In document.Pages
190:        intNextBates = intNextBates + 1
200:        watermarkText.Clear()
210:        watermarkText.Append(mMain.PDFBates.batesPrefix & GetBatesNumberFormat(mMain.PDFBates.batesDigits, intNextBates) & mMain.PDFBates.batesSuffix)
220:        Select Case mMain.PDFBates.batesPlacement
                ' A batesPlacement outside these six members keeps the coordinates from the
                ' previous page, or 0,0 for the first page.
                Case mSecurityWatermark.enBatesPlacement.enTopLeft
                    ' Top Left
230:                xHorizontal = hMargin
240:                yVertical = page.CropBox.Top - tMargin - watermarkText.Height

250:            Case mSecurityWatermark.enBatesPlacement.enTopMid
                    ' Top Middle
260:                xHorizontal = (page.CropBox.Width - watermarkText.Width) / 2
270:                yVertical = page.CropBox.Top - tMargin - watermarkText.Height

280:            Case mSecurityWatermark.enBatesPlacement.enTopRight
                    ' Top Right
290:                xHorizontal = page.CropBox.Width - hMargin2 - watermarkText.Width
300:                yVertical = page.CropBox.Top - tMargin - watermarkText.Height

310:            Case mSecurityWatermark.enBatesPlacement.enBottomLeft
                    ' Bottom Left
320:                xHorizontal = hMargin
330:                yVertical = bMargin2

340:            Case mSecurityWatermark.enBatesPlacement.enBottomMid
                    ' Bottom Middle
350:                xHorizontal = (page.CropBox.Width - watermarkText.Width) / 2
360:                yVertical = bMargin2

370:            Case mSecurityWatermark.enBatesPlacement.enBottomRight
                    ' Bottom Right
380:                xHorizontal = page.CropBox.Width - hMargin2 - watermarkText.Width
390:                yVertical = bMargin2

400:        End Select


            ' Resume Next stays active from here to the end, including the registry write, so once
            ' the first page is reached the function returns True even if later steps fail.
            On Error Resume Next
410:        page.Content.DrawText(watermarkText, New GemBox.Pdf.Content.PdfPoint(xHorizontal, yVertical))
            ' A page that fails to draw stops the loop, but its number was already counted, so the
            ' stored value includes that page and the next document continues after it.
            If Err.Number <> 0 Then
                Err.Clear()
                Exit For
            End If
420:    Next

        ' Save the last used bates value
430:    Call mFunctions.WriteSettingToRegistry("", "BATES_" & mMain.PDFBates.BatesTemplateName, intNextBates)

440:    Return True

' Only errors raised before the first Resume Next reach here, such as reading settings or building
' the text; the counter is then not written and the function returns False.
Err_Handler:
460:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "EmailToPDFManipulation.AddBatesToPdf")
    End Function

    ''' <summary>
    ''' Sets password encryption on the document's save options, so it takes effect when the caller
    ''' saves. Encryption applies only when the current PdfMode's security flag is non-zero and at
    ''' least one of the open or permissions passwords is enabled with a non-empty value. A mode
    ''' outside the five listed never allows it, and True is returned only when encryption was
    ''' configured.
    ''' </summary>
    Public Function ApplyPasswordToPdf(ByRef document As GemBox.Pdf.PdfDocument) As Boolean
10:     On Error GoTo Err_Handler

20:     Dim blnRetVal As Boolean = False
        ' Records whether a usable password is configured; it is combined with the mode check
        ' before anything changes. Both passwords are trimmed when applied, and user permissions
        ' from GemBoxPermission are set only when the permissions password is non-blank.
        Dim blnDoPasswordProtection As Boolean = False
40:     Dim blnDoPasswordProtectionAllowed As Boolean = False

        ' Verify if it is ok to apply encryption
        blnDoPasswordProtectionAllowed = False
60:     Select Case mMain.PdfMode
            Case mMain.ePdfMode.eSave
70:             If objGlobalSettings.intSecurityPdfFileSystem <> 0 Then blnDoPasswordProtectionAllowed = True
100:        Case mMain.ePdfMode.eForward
110:            If objGlobalSettings.intSecurityPdfForwarded <> 0 Then blnDoPasswordProtectionAllowed = True
140:        Case mMain.ePdfMode.eAppend
150:            If objGlobalSettings.intSecurityPdfAppended <> 0 Then blnDoPasswordProtectionAllowed = True
180:        Case mMain.ePdfMode.eConverted
190:            If objGlobalSettings.intSecurityPdfConverted <> 0 Then blnDoPasswordProtectionAllowed = True
220:        Case mMain.ePdfMode.eEmbed
230:            If objGlobalSettings.intSecurityPdfEmbeded <> 0 Then blnDoPasswordProtectionAllowed = True
260:    End Select

        ' Verify if password is defined
        blnDoPasswordProtection = False
290:    If mMain.PDFSecurity.blnOpenPassword Then
300:        If mMain.PDFSecurity.strOpenPassword <> "" Then
310:            With mMain.PDFSecurity
                End With
320:            blnDoPasswordProtection = True
330:        End If
340:    End If

350:    If mMain.PDFSecurity.blnPermissionsPassword Then
360:        If mMain.PDFSecurity.strPermissionsPassword <> "" Then
370:            blnDoPasswordProtection = True
390:            With mMain.PDFSecurity
                End With
400:        End If
410:    End If

420:    blnDoPasswordProtection = blnDoPasswordProtection And blnDoPasswordProtectionAllowed

430:    If blnDoPasswordProtection Then
450:        Dim passwordEncryption As Pdf.Security.PdfPasswordEncryption = document.SaveOptions.SetPasswordEncryption()

460:        With passwordEncryption
                ' Read Advanced Settings in "Edit / Settings" screen
470:            If objGlobalSettings.intApplyAdvancedEncryptionSettings <> 0 Then
                    'Read from registry
                    Dim intAlgorithm As Integer
                    ' Algorithm and key size come from intEncryptionAlgorithm: 0 is RC4 40-bit, 1
                    ' is RC4 128, 2 is AES 128, 3 is AES 256, and anything else is AES 128.
                    ' Without advanced settings, the level and options stay as
                    ' SetPasswordEncryption left them.
                    Dim intKeySize As Integer

500:                Select Case objGlobalSettings.intEncryptionAlgorithm
                        Case 0
                            'RC4 40
510:                        intAlgorithm = Pdf.Security.PdfEncryptionAlgorithm.Rc4
520:                        intKeySize = 40
530:                    Case 1
                            'RC4 128
540:                        intAlgorithm = Pdf.Security.PdfEncryptionAlgorithm.Rc4
550:                        intKeySize = 128
560:                    Case 2
                            'AES 128
570:                        intAlgorithm = Pdf.Security.PdfEncryptionAlgorithm.Aes
580:                        intKeySize = 128
590:                    Case 3
                            'AES 256
600:                        intAlgorithm = Pdf.Security.PdfEncryptionAlgorithm.Aes
610:                        intKeySize = 256
620:                    Case Else
                            'AES 128
630:                        intAlgorithm = Pdf.Security.PdfEncryptionAlgorithm.Aes
640:                        intKeySize = 128
650:                End Select

660:                .EncryptionLevel = New Pdf.Security.PdfEncryptionLevel(intAlgorithm, intKeySize)
670:                .Options = GemBoxEncryptionOption()
680:            End If

690:            If mMain.PDFSecurity.blnOpenPassword Then
700:                .DocumentOpenPassword = Trim(mMain.PDFSecurity.strOpenPassword)
710:            End If
720:            If mMain.PDFSecurity.blnPermissionsPassword Then
730:                .PermissionsPassword = Trim(mMain.PDFSecurity.strPermissionsPassword)
                    ' Does PermissionsPassword must be different than Open password ?
740:                If Trim(mMain.PDFSecurity.strPermissionsPassword) <> "" Then
750:                    .Permissions = GemBoxPermission()
760:                End If
770:            End If
780:            blnRetVal = True
790:        End With
        End If

800:    Return blnRetVal

' Any failure lands here, and the function returns False.
Err_Handler:
820:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "mPDF.ApplyPasswordToPdf")
    End Function

    ''' <summary>
    ''' Digitally signs the document only when the PdfMode's signature flag is non-zero,
    ''' intAddSignature is on, the certificate path and password are non-blank, and the certificate
    ''' file exists. If the signature image file also exists, a visible 350×100 field goes on the
    ''' last page, 10 points above the bottom and centred ((612 − 350) / 2 gives x 131), styled by
    ''' AddSignatureImage. Otherwise a field is added at the library's default position and size. An
    ''' optional CRT file supplies a certificate for validation info, and True is returned once Sign
    ''' succeeds.
    ''' </summary>
    Public Function AddSignatureToPdf(ByRef document As GemBox.Pdf.PdfDocument) As Boolean
10:     On Error GoTo Err_Handler

20:     Dim blnRetVal As Boolean = False
30:     Dim blnDoSignaturePdf As Boolean = False
        Dim blnDoSignatureDetailsAvailable As Boolean = False
        ' Set by the PdfMode case that allows signing; a mode outside the five listed leaves this
        ' False.
        Dim blnDoSignatureAllowed As Boolean = False

        ' Verify if it is ok to apply Signature
50:     blnDoSignatureAllowed = False
60:     Select Case mMain.PdfMode
            Case mMain.ePdfMode.eSave
70:             If objGlobalSettings.intSignaturePdfFileSystem <> 0 Then blnDoSignatureAllowed = True
100:        Case mMain.ePdfMode.eForward
110:            If objGlobalSettings.intSignaturePdfForwarded <> 0 Then blnDoSignatureAllowed = True
140:        Case mMain.ePdfMode.eAppend
150:            If objGlobalSettings.intSignaturePdfAppended <> 0 Then blnDoSignatureAllowed = True
180:        Case mMain.ePdfMode.eConverted
190:            If objGlobalSettings.intSignaturePdfConverted <> 0 Then blnDoSignatureAllowed = True
220:        Case mMain.ePdfMode.eEmbed
230:            If objGlobalSettings.intSignaturePdfEmbedded <> 0 Then blnDoSignatureAllowed = True
260:    End Select

        ' check if all necessary signature details are availale
        If objGlobalSettings.intAddSignature <> 0 Then
270:        If Trim(objGlobalSettings.strSignaturePath) <> "" And Trim(objGlobalSettings.strSignaturePassword) <> "" Then blnDoSignatureDetailsAvailable = True
        End If

        ' Verify if password is defined
        blnDoSignaturePdf = blnDoSignatureDetailsAvailable
300:    blnDoSignaturePdf = blnDoSignaturePdf And blnDoSignatureAllowed

310:    If blnDoSignaturePdf Then
320:        If My.Computer.FileSystem.FileExists(Trim(objGlobalSettings.strSignaturePath)) Then
                ' Setup document
330:            Dim signature As Pdf.Forms.PdfSignatureField = Nothing
340:            Dim lastPage As Pdf.PdfPage = Nothing

                ' add Signature to the last page.
350:            lastPage = document.Pages(document.Pages.Count - 1)
360:            If My.Computer.FileSystem.FileExists(Trim(objGlobalSettings.strSignatureImagePath)) Then
                    ' With Image
                    ' Add signature field at position and size
370:                signature = document.Form.Fields.AddSignature(lastPage, (lastPage.CropBox.Width - 350) / 2, 10, 350, 100)
380:                AddSignatureImage(signature)
390:            Else
                    ' No Image
                    ' Add signature field at default position and size
400:                signature = document.Form.Fields.AddSignature()
410:            End If

                ' Load digital id for signature
420:            Dim digitalId = New Pdf.Security.PdfDigitalId(Trim(objGlobalSettings.strSignaturePath), Trim(objGlobalSettings.strSignaturePassword))

                ' Sign the document using the default signature field
430:            Dim signer As New Pdf.Forms.PdfSigner(digitalId)
440:            If My.Computer.FileSystem.FileExists(Trim(objGlobalSettings.strSignatureCRTFile)) Then
450:                signer.ValidationInfo = New Pdf.Forms.PdfSignatureValidationInfo(
                                        {New Pdf.Security.PdfCertificate(Trim(objGlobalSettings.strSignatureCRTFile))}, Nothing, Nothing)
460:            End If

470:            signature.Sign(signer)
480:            blnRetVal = True
490:        End If
500:    End If

510:    Return blnRetVal

' Failures such as a wrong certificate password, or a document with no pages for the last-page
' lookup, land here and return False.
Err_Handler:
530:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "FileToPDFMerger.AddSignatureToPdf")
    End Function

    ''' <summary>
    ''' Styles the visible signature: text fills the left 40% of the field and shows the reason and
    ''' location from settings. The date appears as yyyy-MM-dd HH:mm:ss only when ImprintDateToSign
    ''' is non-zero, and the signature image is the icon, scaled down only when it is larger than
    ''' its space. Failures are reported here, so the caller still signs with whatever appearance
    ''' was already set.
    ''' </summary>
    Private Sub AddSignatureImage(ByVal signatureField As GemBox.Pdf.Forms.PdfSignatureField)
10:     On Error GoTo Err_Handler

        ' Customize signature appearance (optional).
20:     Dim signatureAppearance As Pdf.Forms.PdfSignatureAppearance = signatureField.Appearance
30:     signatureAppearance.TextPlacement = Pdf.Annotations.PdfTextPlacement.Left
40:     signatureAppearance.TextExtent = 0.4
50:     signatureAppearance.TextAlignment = Pdf.PdfTextAlignment.Left
60:     signatureAppearance.Font = New Pdf.Content.PdfFont("Helvetica", 0)

70:     signatureAppearance.Reason = objGlobalSettings.SignatureReason
80:     signatureAppearance.Location = objGlobalSettings.SignatureLocation
90:     If objGlobalSettings.ImprintDateToSign <> 0 Then
100:        signatureAppearance.Date = Now()
110:        signatureAppearance.DateFormat = "yyyy-MM-dd HH:mm:ss"
120:    Else
130:        signatureAppearance.DateFormat = String.Empty
140:    End If

150:    signatureAppearance.Icon = GemBox.Pdf.Content.PdfImage.Load(Trim(objGlobalSettings.strSignatureImagePath))
160:    signatureAppearance.IconScaleCondition = Pdf.Annotations.PdfScaleCondition.WhenBigger
170:    signatureAppearance.IconAlignment = New Pdf.Content.PdfPoint(1, 0)

180:    Exit Sub

Err_Handler:
190:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "FileToPDFMerger.AddSignatureImage")
    End Sub

    ''' <summary>
    ''' Builds encryption option flags from four settings, each counting only when exactly -1, the
    ''' value of True in VB; any other value, including 1, leaves that flag out. Starting from None,
    ''' the flags are combined with Or, intEncryptAll adds All, and on error the result is the
    ''' enum's default value.
    ''' </summary>
    Public Function GemBoxEncryptionOption() As GemBox.Pdf.Security.PdfEncryptionOptions
10:     On Error GoTo Err_Handler

20:     Dim encryptionOptions As GemBox.Pdf.Security.PdfEncryptionOptions = GemBox.Pdf.Security.PdfEncryptionOptions.None

        ' Encrypt content does not include metadata.
30:     If objGlobalSettings.intEncryptContent = -1 Then
40:         encryptionOptions = GemBox.Pdf.Security.PdfEncryptionOptions.EncryptContent
50:     End If

        'Encrypt embedded files
60:     If objGlobalSettings.intEncryptEmbeddedFiles = -1 Then
70:         encryptionOptions = encryptionOptions Or GemBox.Pdf.Security.PdfEncryptionOptions.EncryptEmbeddedFiles
80:     End If

        ' Encrypt Metadata
90:     If objGlobalSettings.intEncryptMetadata = -1 Then
100:        encryptionOptions = encryptionOptions Or GemBox.Pdf.Security.PdfEncryptionOptions.EncryptMetadata
110:    End If

        ' Encrypt All
120:    If objGlobalSettings.intEncryptAll = -1 Then
130:        encryptionOptions = encryptionOptions Or GemBox.Pdf.Security.PdfEncryptionOptions.All
140:    End If

150:    Return encryptionOptions

Err_Handler:
170:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "mPdfConversion.GemBoxEncryptionOption")
    End Function

    ''' <summary>
    ''' Combines a user access permission flag for each PDFSecurity allowance that is set; with none
    ''' set, the result is the enum's zero value and grants none of these flags. Printing and
    ''' degraded printing are separate flags, each added by its own setting.
    ''' </summary>
    Public Function GemBoxPermission() As GemBox.Pdf.Security.PdfUserAccessPermissions
10:     On Error GoTo Err_Handler

        ' Starts at the enum's zero value because it is not initialised, so the plain assignment
        ' below acts the same as Or with zero.
        Dim pdfPermission As GemBox.Pdf.Security.PdfUserAccessPermissions

30:     If PDFSecurity.blnAllowAssembly Then
40:         pdfPermission = Pdf.Security.PdfUserAccessPermissions.DocumentAssembly
50:     End If

60:     If PDFSecurity.blnAllowCopy Then
70:         pdfPermission = pdfPermission Or Pdf.Security.PdfUserAccessPermissions.ContentCopyOrExtraction
80:     End If

90:     If PDFSecurity.blnAllowAnnotation Then
100:        pdfPermission = pdfPermission Or Pdf.Security.PdfUserAccessPermissions.AnnotationsAndFormFields
110:    End If

120:    If PDFSecurity.blnAllowChanges Then
130:        pdfPermission = pdfPermission Or Pdf.Security.PdfUserAccessPermissions.ModifyContents
140:    End If

150:    If PDFSecurity.blnAllowPrinting Then
160:        pdfPermission = pdfPermission Or Pdf.Security.PdfUserAccessPermissions.Printing
170:    End If

180:    If PDFSecurity.blnAllowQualityPrint Then
190:        pdfPermission = pdfPermission Or Pdf.Security.PdfUserAccessPermissions.PrintingDegraded
200:    End If

210:    If PDFSecurity.blnAllowAccessibility Then
220:        pdfPermission = pdfPermission Or Pdf.Security.PdfUserAccessPermissions.DisabilitiesExtraction
230:    End If

240:    If PDFSecurity.blnAllowFormFilling Then
250:        pdfPermission = pdfPermission Or Pdf.Security.PdfUserAccessPermissions.FillingFormFields
260:    End If

270:    Return pdfPermission

Err_Handler:
290:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "mPdfConversion.GemBoxPermission")
    End Function

    ''' <summary>
    ''' Creates a one-page PDF whose text starts 100 points from the left and 100 from the top.
    ''' Errors are caught and reported through the global error handler.
    ''' </summary>
    Public Sub CreateBlankPdf(ByVal outPdf As String, ByVal strContent As String)
        ' Each step advances this value before it runs, and the value is passed to the error
        ' handler in place of a line label; a report of 110 means the failure came from Save.
        Dim intStep As Integer = 10
        Dim oPDF As GemBox.Pdf.PdfDocument = Nothing
        Try
            intStep = 20
            oPDF = New GemBox.Pdf.PdfDocument()
            intStep = 30
            ' The new page has the library's default size, and its crop box top is used for the
            ' vertical position.
            Dim page As GemBox.Pdf.PdfPage = oPDF.Pages.Add()
            intStep = 40
            ' The formatted text is only needed until DrawText, so it is disposed before the
            ' document is saved.
            Using pageText As New GemBox.Pdf.Content.PdfFormattedText()
                intStep = 50
                pageText.FontFamily = New GemBox.Pdf.Content.PdfFontFamily("Helvetica")
                intStep = 60
                pageText.FontSize = 10
                intStep = 70
                pageText.AppendLine(strContent)
                intStep = 80
                Dim xHorizontal As Double = 100
                ' Subtracting the text height puts the top of the block 100 points below the crop
                ' box top; Top 792 and height 12 give 680.
                Dim yVertical As Double = page.CropBox.Top - 100 - pageText.Height
                intStep = 90
                page.Content.DrawText(pageText, New GemBox.Pdf.Content.PdfPoint(xHorizontal, yVertical))
                intStep = 100
            End Using
            Dim options As GemBox.Pdf.PdfSaveOptions = New GemBox.Pdf.PdfSaveOptions()
            intStep = 110
            oPDF.Save(outPdf, options)
            intStep = 120
            oPDF.Close()
            intStep = 130
            oPDF = Nothing
            intStep = 140
        Catch ex As Exception
            ' intStep records how far the steps got and is passed to the error handler.
            subGlobalErrorHandler(ex.Message, Err.Number, intStep, "mPDF.CreateBlankPdf")
            ' The document is closed on failure, but no file is deleted, so an output file can
            ' remain if the failure came after Save.
            If Not oPDF Is Nothing Then oPDF.Close()
            intStep = 150
            intStep = 160
        End Try
    End Sub

End Module
