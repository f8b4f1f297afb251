Imports System.Drawing.Imaging
Imports iTextSharp.text
Imports iTextSharp.text.pdf

''' <summary>
''' Pictures to PDF: one page a picture (each page of a multi-page TIFF its own page), on the paper
''' size and orientation of the settings, or each page the picture's own size.
''' </summary>
Public Class PdfManipulation2
    ''' <summary>The paper sizes in the order of the settings' paper list (Page.PageSize).</summary>
    Private Shared ReadOnly arrPaperNames() As String = {"LETTER", "LEGAL", "A2", "A3", "A4", "A5", "A6", "B4", "B5", "TABLOID"}
    Private Const MARGIN As Single = 36

    Public Function ImageToPDF(strImagePath As String, strOutputFile As String, strImageName As String,
                               intOriginalSize As Integer, intPaperSize As Integer, intPaperOrientation As Integer) As String
        On Error GoTo ErrorHandler
        Return WriteImagesToPdf({Image.GetInstance(strImagePath)}, strOutputFile, strImageName, intOriginalSize, intPaperSize, intPaperOrientation)
ErrorHandler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "PdfManipulation2.ImageToPDF")
        Return ""
    End Function

    Public Function ConvertMultipageTifftoPdf(strTiffPath As String, strOutputFile As String,
                                              intOriginalSize As Integer, intPaperSize As Integer, intPaperOrientation As Integer) As String
        On Error GoTo ErrorHandler
        Dim lstPages As New List(Of Image)
        Using objTiff As New Bitmap(strTiffPath)
            For intPage As Integer = 0 To objTiff.GetFrameCount(FrameDimension.Page) - 1
                objTiff.SelectActiveFrame(FrameDimension.Page, intPage)
                Using objPng As New IO.MemoryStream
                    objTiff.Save(objPng, ImageFormat.Png)
                    lstPages.Add(Image.GetInstance(objPng.ToArray()))
                End Using
            Next
        End Using
        Return WriteImagesToPdf(lstPages, strOutputFile, IO.Path.GetFileName(strTiffPath), intOriginalSize, intPaperSize, intPaperOrientation)
ErrorHandler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "PdfManipulation2.ConvertMultipageTifftoPdf")
        Return ""
    End Function

    ''' <summary>
    ''' Writes the pictures, one a page, fitted within the margins and centred, or each page the
    ''' picture's size when intOriginalSize is set. Returns strOutputFile.
    ''' </summary>
    Private Function WriteImagesToPdf(lstImages As IEnumerable(Of Image), strOutputFile As String, strTitle As String,
                                      intOriginalSize As Integer, intPaperSize As Integer, intPaperOrientation As Integer) As String
        Dim objPaper As Rectangle = PageSize.GetRectangle(arrPaperNames(If(intPaperSize >= 0 And intPaperSize <= UBound(arrPaperNames), intPaperSize, Page.PageSize.A4)))
        If intPaperOrientation <> 0 Then objPaper = objPaper.Rotate()
        Dim objDocument As New Document(objPaper, 0, 0, 0, 0)
        Using objOutput As New IO.FileStream(strOutputFile, IO.FileMode.Create)
            PdfWriter.GetInstance(objDocument, objOutput)
            objDocument.AddTitle(strTitle)
            For Each objImage As Image In lstImages
                If intOriginalSize <> 0 Then
                    objDocument.SetPageSize(New Rectangle(objImage.Width, objImage.Height))
                Else
                    objImage.ScaleToFit(Math.Min(objImage.Width, objPaper.Width - 2 * MARGIN), Math.Min(objImage.Height, objPaper.Height - 2 * MARGIN))
                End If
                If objDocument.IsOpen() Then objDocument.NewPage() Else objDocument.Open()
                Dim objPage As Rectangle = objDocument.PageSize
                objImage.SetAbsolutePosition((objPage.Width - objImage.ScaledWidth) / 2, (objPage.Height - objImage.ScaledHeight) / 2)
                objDocument.Add(objImage)
            Next
            objDocument.Close()
        End Using
        Return strOutputFile
    End Function
End Class
