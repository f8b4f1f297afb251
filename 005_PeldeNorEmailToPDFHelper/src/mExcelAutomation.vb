''' <summary>
''' Converts an Excel workbook file to PDF through Excel automation, keeping one Excel instance in
''' objExcelApp across conversions. ExcelAppToPdf reuses that instance, or gets one from
''' GetExcelObject or by CLSID. It then writes page settings taken from objGlobalSettings into every
''' sheet, exports, and closes the workbook. Before exporting it sets Office's PDF/A registry flag
''' (GetLastISO19005Setting / SetLastISO19005Setting) from the conformance setting, and it restores
''' the old value afterwards. ShutdownExcel ends the shared instance once conversions are done.
''' </summary>
Public Module mExcelAutomation
    ''' <summary>
    ''' Shared between calls; set to Nothing when setting Visible fails, so a dead instance is
    ''' replaced, and by ShutdownExcel.
    ''' </summary>
    Public objExcelApp As Object = Nothing

    ''' <summary>
    ''' Does nothing when no instance is held; errors from Quit or the release are ignored, and
    ''' clearing the field makes the next conversion start a fresh Excel.
    ''' </summary>
    Public Sub ShutdownExcel()
10:     On Error Resume Next

20:     If objExcelApp IsNot Nothing Then
30:         objExcelApp.Quit()
40:         Call mOutlookCode.ReleaseCOM(objExcelApp, True)

50:         objExcelApp = Nothing
        End If

70:     Err.Clear()
    End Sub

    ''' <summary>
    ''' Tries the ProgIDs in order 17, 16, 15, 14, 12 and then the version-independent one, each
    ''' under Resume Next, so a failed CreateObject leaves objExcel Nothing and the next is tried;
    ''' returns Nothing when all fail.
    ''' </summary>
    Public Function GetExcelObject() As Object
20:     On Error Resume Next

        Dim objExcel As Object

30:     objExcel = CreateObject("Excel.Application.17")

40:     Err.Clear()

50:     If objExcel Is Nothing Then
60:         On Error Resume Next
70:         objExcel = CreateObject("Excel.Application.16")

80:         Err.Clear()

90:         If objExcel Is Nothing Then
100:            On Error Resume Next
110:            objExcel = CreateObject("Excel.Application.15")

120:            Err.Clear()

130:            If objExcel Is Nothing Then
140:                On Error Resume Next
150:                objExcel = CreateObject("Excel.Application.14")

160:                Err.Clear()

170:                If objExcel Is Nothing Then
180:                    On Error Resume Next
190:                    objExcel = CreateObject("Excel.Application.12")

200:                    Err.Clear()

210:                    If objExcel Is Nothing Then
220:                        On Error Resume Next
230:                        objExcel = CreateObject("Excel.Application")

240:                        Err.Clear()

                        End If

                    End If

                End If

            End If

        End If

300:    Return objExcel
    End Function

    ''' <summary>
    ''' Returns the path of the PDF it wrote. If no Excel instance can be obtained, it deletes
    ''' strExcelDocPath and returns Nothing. If that file does not exist, it returns Nothing without
    ''' restoring the PDF/A flag or deleting temp files. When intPdfConformanceLevel is 0, the
    ''' registry flag is forced to 0, otherwise to 1, and the value read first is put back at
    ''' ExitHere.
    ''' </summary>
    Public Function ExcelAppToPdf(strExcelDocPath As String, strOutputFile As String, Optional blnAdvancedMode As Boolean = False) As String
10:     On Error GoTo ErrorHandler

        ' Holds ".pdf", appended to strOutputFile unless that name already ends with it in any
        ' letter case, e.g. "C:\Out\Book" becomes "C:\Out\Book.pdf".
        Dim strExportFile As String

30:     Dim objExcelWorkbook As Object = Nothing
40:     Dim objExcelWorkbooks As Object = Nothing
50:     Dim objExcelWorksheets As Object = Nothing
60:     Dim objWorksheetPageSetup As Object = Nothing
        ' Major version taken from Excel's Version string before the first dot, e.g. "12.0" gives
        ' 12, which picks the 2007 add-in message on error 4198.
        Dim intExcelVersion As Integer
        Dim msgResult As MsgBoxResult
        Dim strVersion As String
        ' Final target; after the extension check it is passed through GetTruncatedFullFilePath
        ' and the overwrite policy, and it is set to "" when error 5 leaves no file.
        Dim strExportFilePath As String
120:    Dim intFileIndex As Integer = 0
130:    Dim intPaperSize As Integer = 9
140:    Dim intPaperOrientation As Integer = 1
        ' Fills ExportAsFixedFormat's eighth position, Excel's OpenAfterPublish, so the PDF is not
        ' opened.
        Dim blnFinished As Boolean
        ' Fills the fourth position, IncludeDocProperties, so document properties go into the PDF.
        Dim blnIncludeBookmarks As Boolean
        ' Fills the fifth position, IgnorePrintAreas; False keeps each sheet's print areas.
        Dim blnOpenAfterPublish As Boolean

150:    If blnAdvancedMode = False Then
160:        intPaperSize = GetExcelWorksheetPaperSize(objGlobalSettings.intPaperSize)

170:        Select Case objGlobalSettings.intPaperOrientation
                ' Setting 0 gives Excel orientation 1 and setting 1 gives 2; any other value keeps
                ' the initial 1.
                Case 0
180:                intPaperOrientation = 1
                Case 1
200:                intPaperOrientation = 2
            End Select

        Else
220:        intPaperSize = GetExcelWorksheetPaperSize(objGlobalSettings.intPaperSizeAdvanced)

230:        Select Case objGlobalSettings.intPaperOrientationAdvanced
                ' Advanced mode reads its own paper size and orientation settings but maps them
                ' the same way.
                Case 0
240:                intPaperOrientation = 1
                Case 1
260:                intPaperOrientation = 2
            End Select
        End If

290:    blnFinished = False
300:    blnIncludeBookmarks = True
310:    blnOpenAfterPublish = False

320:    If objExcelApp IsNot Nothing Then
330:        On Error Resume Next
340:        objExcelApp.Visible = False

350:        If Err.Number Then
360:            objExcelApp = Nothing
370:            Err.Clear()
            End If
        End If

400:    On Error Resume Next

410:    If objExcelApp Is Nothing Then
420:        objExcelApp = GetExcelObject()
        End If

440:    If objExcelApp Is Nothing Then
450:        On Error Resume Next
460:        objExcelApp = Activator.CreateInstance(Type.GetTypeFromCLSID(New Guid("00024500-0000-0000-C000-000000000046")))

470:        If objExcelApp Is Nothing Then
480:            If blnDebugMode = True Then
                    ' Shown only in debug mode; the source file is deleted next and the function
                    ' returns Nothing.
                    MsgBox("In fncConvertExcelDocumentsToPDF: objExcelApp is nothing" & vbNewLine & Erl)
                End If

490:            My.Computer.FileSystem.DeleteFile(strExcelDocPath)

500:            Err.Clear()

510:            Exit Function
            End If
        End If

540:    strExportFile = ".pdf"

550:    On Error Resume Next

560:    strVersion = objExcelApp.version

570:    intExcelVersion = Mid$(strVersion, 1, InStr(strVersion, ".") - 1)

580:    If My.Computer.FileSystem.FileExists(strExcelDocPath) Then

590:        intFileIndex = GetLastISO19005Setting()

600:        If objGlobalSettings.intPdfConformanceLevel = 0 Then
610:            If intFileIndex <> 0 Then
620:                SetLastISO19005Setting(0)
                End If
            Else
650:            SetLastISO19005Setting(1)
            End If

670:        On Error Resume Next

680:        objExcelWorkbooks = objExcelApp.Workbooks

690:        If Not objExcelWorkbooks Is Nothing Then
700:            objExcelWorkbook = objExcelWorkbooks.Open(strExcelDocPath)
            End If

720:        Dim intLenExportFile As Integer = 0

730:        intLenExportFile = Len(strExportFile)

740:        If Right(LCase(strOutputFile), intLenExportFile) <> strExportFile Then
750:            strExportFilePath = strOutputFile & strExportFile
            Else
770:            strExportFilePath = strOutputFile
            End If

790:        Err.Clear()

800:        On Error Resume Next

810:        If Not objExcelWorkbook Is Nothing Then

820:            strExportFilePath = GetTruncatedFullFilePath(strExportFilePath)

830:            strExportFilePath = GetFileNamePathAfterOverwritePolicy(strExportFilePath)

840:            Dim objExcelWorksheet2 As Object = Nothing

850:            objExcelWorksheets = objExcelWorkbook.Worksheets

860:            For Each objExcelWorksheet2 In objExcelWorksheets

870:                objWorksheetPageSetup = objExcelWorksheet2.PageSetup
880:                With objWorksheetPageSetup
890:                    .LeftMargin = objExcelApp.InchesToPoints(0)
900:                    .RightMargin = objExcelApp.InchesToPoints(0)
910:                    .TopMargin = objExcelApp.InchesToPoints(0)
920:                    .BottomMargin = objExcelApp.InchesToPoints(0)
930:                    .HeaderMargin = objExcelApp.InchesToPoints(0)
940:                    .FooterMargin = objExcelApp.InchesToPoints(0)
950:                    Select Case objGlobalSettings.intOverwritePageSetup
                            ' Orientation and paper size are overwritten only when
                            ' intOverwritePageSetup is non-zero. Margins are always zeroed, and
                            ' with Zoom False, FitToPagesWide 1 and FitToPagesTall False each
                            ' sheet is scaled to one page wide and as many pages tall as needed.
                            Case Is <> 0
960:                            .Orientation = intPaperOrientation
970:                            .PaperSize = intPaperSize
                        End Select
990:                    .CenterHorizontally = objGlobalSettings.intExcelCenterHorizontally
1000:                   .CenterVertically = objGlobalSettings.intExcelCenterVertically
1010:                   .PrintHeadings = objGlobalSettings.intExcelPrintHeadings
1020:                   .PrintGridlines = objGlobalSettings.intExcelPrintGridlines
1030:                   .Zoom = False
1040:                   .FitToPagesWide = 1
1050:                   .FitToPagesTall = False
                    End With

1060:               Err.Clear()

1070:               Call mOutlookCode.ReleaseCOM(objWorksheetPageSetup, True)
1080:               objWorksheetPageSetup = Nothing

1090:               Call mOutlookCode.ReleaseCOM(objExcelWorksheet2, True)
1100:               objExcelWorksheet2 = Nothing
1110:           Next

1120:           Call mOutlookCode.ReleaseCOM(objExcelWorksheets, True)
1130:           objExcelWorksheets = Nothing

1140:           Err.Clear()
                ' Each pass tries ExportAsFixedFormat, then SaveAs as a fallback, and stops once
                ' the file exists. Error 4198 shows an install hint and stops, and 9105 shortens
                ' the output name and runs again. Error 5 and any other error also stop the loop.
                Do
1150:               On Error Resume Next

1160:               objExcelWorkbook.ExportAsFixedFormat(0, strExportFilePath, 0, blnIncludeBookmarks, blnOpenAfterPublish, , , blnFinished)

1170:               If Err.Number Then
1180:                   Err.Clear()
1190:                   On Error Resume Next

1200:                   objExcelWorkbook.SaveAs(strExportFilePath, mWordAutomation.typExportToFile.wdFormatPDF)
                    End If

1230:               If Not My.Computer.FileSystem.FileExists(strExportFilePath) Then
1240:                   If Err.Number = 4198 And (strExportFile = ".pdf" Or strExportFile = ".xps") Then
1250:                       If intExcelVersion = 12 Then
1260:                           msgResult = MsgBox("To save to PDF/XPS format, you need to download and install the " & vbNewLine & _
                                                   "'Microsoft Save as PDF or XPS for 2007 Microsoft Office add-in' to your system!" & vbNewLine & vbNewLine & _
                                                   "Do you want to download it now from Microsoft website?", vbYesNo + vbInformation, "Email to PDF for Outlook")

1270:                           If msgResult = MsgBoxResult.Yes Then
1280:                               ExecuteShell("http://www.microsoft.com/downloads/details.aspx?familyid=4D951911-3E7E-4AE6-B059-A2E79ED87041&displaylang=en")
                                End If
                            Else
1310:                           MsgBox("You need to have Microsoft Excel installed to support PDF/XPS format!", vbOKCancel + vbInformation, "Email to PDF for Outlook")
                            End If

1330:                       Exit Do

                        ElseIf Err.Number = 9105 Then
1340:                       Err.Clear()

                            ' On 9105 the name is cut to its first 8 characters, e.g. "Quarterly"
                            ' becomes "Quarterl", and an empty name ends the loop.
                            Dim strOutputFolder As String
                            Dim strSavedFileName As String

1370:                       strOutputFolder = fncGetFolderPath(strOutputFile)

1380:                       strSavedFileName = fncGetFileName(strOutputFile)

1390:                       If Len(strSavedFileName) > 8 Then

1400:                           strSavedFileName = Left(strSavedFileName, 8)

                            End If

1420:                       If strSavedFileName <> "" Then
1430:                           strOutputFile = fncClearEndSlash(strOutputFolder) & "\" & strSavedFileName

                            Else
1460:                           Exit Do
                            End If

                        Else
                            ' Error 5 is cleared and yields "" when nothing was written. Any other
                            ' error goes to ErrorHandler only if the file is missing, and is
                            ' cleared if the file exists anyway.
                            If Err.Number = 5 Then
1470:                           Err.Clear()

1480:                           If Not My.Computer.FileSystem.FileExists(strExportFilePath) Then
1490:                               strExportFilePath = ""
                                End If
                            ElseIf Err.Number Then

1520:                           If Not My.Computer.FileSystem.FileExists(strExportFilePath) Then
1530:                               GoTo ErrorHandler
                                Else
1550:                               Err.Clear()
                                End If
                            End If

                            ' Every error case except 9105 leaves after one attempt.
                            Exit Do
                        End If

                    Else
                        ' The file exists, so any error left from the SaveAs fallback is dropped
                        ' and the export counts as done.
                        Err.Clear()
                        Exit Do
                    End If
                Loop

1570:           Err.Clear()

1590:           Err.Clear()

1600:           On Error Resume Next

1610:           objExcelWorkbook.Saved = True
1620:           objExcelWorkbook.Close(0)

1630:           Call mOutlookCode.ReleaseCOM(objExcelWorkbook, True)
1640:           objExcelWorkbook = Nothing

1650:           Call mOutlookCode.ReleaseCOM(objExcelWorkbooks, True)
1660:           objExcelWorkbooks = Nothing
            End If

' Reached both on normal completion and through Resume from ErrorHandler, so the PDF/A flag is
' always restored and the temp files deleted before the path is returned.
ExitHere:

1680:       SetLastISO19005Setting(intFileIndex)

1690:       Call subDeleteTempFilesFolder(strExcelDocPath)

1700:       Return strExportFilePath
        End If

1720:   Exit Function

' Reports the error, then resumes at ExitHere so cleanup still runs; the returned path may point
' to a file that was not written.
ErrorHandler:
1730:   Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "MSOffice.ExcelAppToPdf")

1740:   Err.Clear()

1750:   Resume ExitHere
    End Function

    ''' <summary>
    ''' Same mapping as the non-advanced branch of ExcelAppToPdf: setting 0 gives 1, setting 1 gives
    ''' 2.
    ''' </summary>
    Public Function GetExcelWorksheetOrientation() As Integer
        On Error GoTo ErrorHandler

        ' Values other than 0 or 1 fall through and return this default.
        Dim intOrientation As Integer = 1

        Select Case objGlobalSettings.intPaperOrientation
            Case 0
                intOrientation = 1
            Case 1
                intOrientation = 2
        End Select

        ' Returning here keeps the handler below from running on success.
        Return intOrientation

ErrorHandler:
1210:   Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "MSOfficeExcel.GetExcelWorksheetOrientation")
    End Function

    ''' <summary>
    ''' Maps the settings' paper index to an Excel PaperSize value, e.g. index 5 gives 11.
    ''' </summary>
    Public Function GetExcelWorksheetPaperSize(intPageSize As Integer) As Integer
        On Error GoTo ErrorHandler

        Dim intPaperSize As Integer = 9

        Select Case intPageSize
            Case 0
                intPaperSize = 1
            Case 1
                intPaperSize = 5
            Case 3
                intPaperSize = 8
            Case 4
                intPaperSize = 9
            Case 5
                intPaperSize = 11
            Case 7
                intPaperSize = 12
            Case 8
                intPaperSize = 13
            Case 9
                intPaperSize = 17
            ' Covers 2, 6, anything above 9 and negatives, giving 9, the same value ExcelAppToPdf
            ' starts with.
            Case Else
                intPaperSize = 9
        End Select

        ' Returns before the ErrorHandler label, so the handler runs only on an error.
        Return intPaperSize
ErrorHandler:
1210:   Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "MSOfficeExcel.GetExcelWorksheetPaperSize")
    End Function

    ''' <summary>
    ''' Office keeps the "ISO 19005-1 compliant (PDF/A)" choice of its PDF export in
    ''' HKCU\Software\Microsoft\Office\(version)\Common\FixedFormat, value LastISO19005-1 (1 or 0);
    ''' the newest Office version found there is used, 16.0 when there is none.
    ''' </summary>
    Private Function GetFixedFormatKeyPath() As String
        ' Used when no higher numeric version key exists under Software\Microsoft\Office.
        Dim strVersion As String = "16.0"
        ' OpenSubKey gives Nothing when the key is missing, and Using disposes the key handle on
        ' exit.
        Using objOffice As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Office")
            If objOffice IsNot Nothing Then
                For Each strName As String In objOffice.GetSubKeyNames()
                    ' IsNumeric skips subkeys such as "Common", and Val compares numerically, so
                    ' with "16.0" and "17.0" present the result is "17.0".
                    If IsNumeric(strName) AndAlso Val(strName) > Val(strVersion) Then strVersion = strName
                Next
            End If
        End Using
        Return "Software\Microsoft\Office\" & strVersion & "\Common\FixedFormat"
    End Function

    ''' <summary>
    ''' Errors are ignored, so a failed read or conversion leaves the result at its default 0.
    ''' </summary>
    Public Function GetLastISO19005Setting() As Integer
        On Error Resume Next
        GetLastISO19005Setting = CInt(fNZ(mRegistry.ReadFromRegistry(Microsoft.Win32.RegistryHive.CurrentUser, GetFixedFormatKeyPath(), "LastISO19005-1", ""), vbInteger))
        Err.Clear()
    End Function

    ''' <summary>
    ''' Registry.SetValue creates the FixedFormat key if it is missing and stores the value as a
    ''' DWORD; failures go to the global handler.
    ''' </summary>
    Public Sub SetLastISO19005Setting(intValue As Integer)
        On Error GoTo ErrorHandler
        Microsoft.Win32.Registry.SetValue("HKEY_CURRENT_USER\" & GetFixedFormatKeyPath(), "LastISO19005-1", intValue, Microsoft.Win32.RegistryValueKind.DWord)
        ' Keeps the handler from running after a successful write.
        Exit Sub
ErrorHandler:
        Call mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "MSOfficeExcel.SetLastISO19005Setting")
    End Sub
End Module
