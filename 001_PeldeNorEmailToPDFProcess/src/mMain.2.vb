' Main decides what conversion job to run from a pipe-delimited parameter string, then hands off
' to a modal fOutlookAlert form. The string comes from the command line; if that is empty, it
' comes from parameters.txt in the temp folder, which is deleted after reading, or else from the
' ProcessParameters registry value. If none of these yields text, a message is shown and the
' program ends. Licences, the Outlook version, language phrases and settings are loaded first, and
' default watermark, security and Bates templates are preloaded. The first field selects the
' branch, which fills the shared module globals (PdfMode, WorkMode, flags, email IDs) before the
' form opens, so the form sees them already set.
Imports PeldeNor.EmailToPDFHelper

Partial Module mMain

    ''' <summary>
    ''' STAThread is required for the WinForms dialogs shown here. Error mode changes along the way:
    ''' On Error Resume Next, set before the temp file is deleted, stays active through the registry
    ''' fallbacks, and the GoTo handler is restored only afterwards. Optional trailing fields are
    ''' read under Resume Next, so a missing array index is skipped and the global keeps whatever
    ''' value it already had. For example, "C:\Temp\Temp.doc|TRUE|TRUE|EMBED" splits into four
    ''' fields (UBound 3). A one-field string gives UBound 0, and that field is reset to the whole
    ''' string. In the XML branch an export choice of -1 becomes 0 in auto mode, and otherwise
    ''' becomes the quick-save setting.
    ''' </summary>
    <STAThread>
    Sub Main()


        'Remember that this project needs to be compiled for .net framework version 4.5

10:     On Error GoTo GlobalErrHandler

20:     GemBox.Pdf.ComponentInfo.SetLicense("YOUR-GEMBOX-LICENSE-KEY")
30:     GemBox.Email.ComponentInfo.SetLicense("YOUR-GEMBOX-LICENSE-KEY")
40:     GemBox.Document.ComponentInfo.SetLicense("YOUR-GEMBOX-LICENSE-KEY")
50:     GemBox.Spreadsheet.SpreadsheetInfo.SetLicense("YOUR-GEMBOX-LICENSE-KEY")
60:     GemBox.Presentation.ComponentInfo.SetLicense("YOUR-GEMBOX-LICENSE-KEY")

70:     Dim strParameters As String = ""

90:     Dim EmailSubject As String = ""

        'Added to fix theme compatibility on checkboxes, labels, etc, on winforms when using winforms windows
130:    Application.EnableVisualStyles()

140:    strParameters = Command()


150:    If strParameters = "" Then
160:        Dim strParameterFilePath As String = ""

170:        strParameterFilePath = fncClearEndSlash(mFileHandling.GetWindowsTempEpoFolder) & "\" & "parameters" & ".txt"
180:        If My.Computer.FileSystem.FileExists(strParameterFilePath) Then
190:            strParameters = My.Computer.FileSystem.ReadAllText(strParameterFilePath)

                'Delete file from folder
200:            On Error Resume Next
210:            FileIO.FileSystem.DeleteFile(strParameterFilePath, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)

220:            If strParameters = "" Then
                    'Read paremeters from new location
230:                strParameters = Trim(ReadSettingFromRegistry("", "ProcessParameters", ""))
240:                If strParameters = "" Then
250:                    MsgBox("Invalid command!" & vbNewLine & "Empty Parameter File", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, TOOLBARNAME)
260:                    End
                    End If
                End If
            Else
                'Read paremeters from new location
300:            strParameters = Trim(ReadSettingFromRegistry("", "ProcessParameters", ""))
310:            If strParameters = "" Then
320:                MsgBox("Invalid command!" & vbNewLine & "Parameter File Exist Not", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, TOOLBARNAME)
330:                End
                End If
            End If

        End If


370:    On Error GoTo GlobalErrHandler

        'Read Outlook version first
        intOutlookVersion = CInt(ReadSettingFromRegistry("", "intOutlookVersion", "0"))


        'Initialize language
380:    Call InitializeLanguagePhrases()

390:    objGlobalSettings = New cSettings
400:    objGlobalSettings.ReadSettings()

410:    blnDebugMode = False


420:    Dim arrParameters = Split(strParameters, "|")
        'ON ENTRY


430:    intChosenPDFExportFile = objGlobalSettings.intQuickSaveAsPdf


440:    Dim strTemplateFilePath As String = ""

        'Load Watermark Template File at startup for window disc cache use
        'Load Watermark from external file version
450:    If Trim(objGlobalSettings.DefaultTemplateWatermark1) <> "" Then
            'Retrieve template from disc
460:        strTemplateFilePath = fncClearEndSlash(GetTemplatesFolder) & "\" & objGlobalSettings.DefaultTemplateWatermark1 & ".wprofile"
470:        PDFWatermark = LoadTemplateWatermark(strTemplateFilePath)
        End If

        'Load Security Template File at startup for window disc cache use
490:    If Trim(objGlobalSettings.DefaultTemplateSecurity1) <> "" Then
            'Retrieve template from disc
500:        strTemplateFilePath = fncClearEndSlash(GetTemplatesFolder) & "\" & objGlobalSettings.DefaultTemplateSecurity1 & ".sprofile"
510:        PDFSecurity = LoadTemplateSecurity(strTemplateFilePath)
        End If

        'Load Bates Template File at startup for window disc cache use
530:    If Trim(objGlobalSettings.DefaultTemplateBates1) <> "" Then
            'Retrieve template from disc
540:        strTemplateFilePath = fncClearEndSlash(GetTemplatesFolder) & "\" & objGlobalSettings.DefaultTemplateBates1 & ".bprofile"
550:        PDFBates = LoadTemplateBates(strTemplateFilePath)
        End If


        'ON ENTRY
570:    arrParameters = Split(strParameters, "|")

        'sample on entry from external application
        'C:\Temp\Temp.doc|TRUE|TRUE|EMBED

        'Handle commands with 1 parameter only
580:    If UBound(arrParameters) = 0 Then arrParameters(0) = strParameters

590:    On Error Resume Next
600:    SourceFile = DecodeFriendlyCommandParameter(arrParameters(0))
610:    Err.Clear()
620:    On Error GoTo GlobalErrHandler

630:    If SourceFile = "ATTACHMENTSONLY" Then

640:        EmailSubject = DecodeFriendlyCommandParameter(arrParameters(1))
650:        OriginDestinationFile = GetTruncatedFullFilePath(EmailSubject)
            ' ATTACHMENTSONLY layout: 0 keyword, 1 subject, 2 origin format, 3 forward, 4 export
            ' choice, 5 attachments temp folder, 6 advanced, 7 add-in subject, 8 auto, 9 prefix,
            ' 10 entry ID, 11 store ID. Fields 1 to 4 are read under the GoTo handler, so a string
            ' with fewer than five fields ends in GlobalErrHandler. From field 5 on, missing
            ' entries are skipped. fNZ converts field 2 to Integer, and OriginDestinationFile is
            ' taken from the decoded subject. Forward chooses between the eForward and eSave
            ' PdfMode. This branch never reloads the advanced templates, so the templates
            ' preloaded from the default settings stay in effect.
            intOriginFileFormat = fNZ(arrParameters(2), VariantType.Integer)

660:        blnForward = fNZ(arrParameters(3), VariantType.Integer)
670:        intChosenPDFExportFile = fNZ(arrParameters(4), VariantType.Integer)

680:        On Error Resume Next
690:        strAttachmentsTempFolderPath = DecodeFriendlyCommandParameter(arrParameters(5))

700:        blnAdvancedMode = fNZ(arrParameters(6), VariantType.Integer)

710:        strEmailSubjectFromAddin = DecodeFriendlyCommandParameter(arrParameters(7))
720:        blnAutoMode = fNZ(arrParameters(8), VariantType.Integer)

730:        strAttachmentPrefix = DecodeFriendlyCommandParameter(arrParameters(9))

740:        On Error Resume Next
750:        EmailEntryID = arrParameters(10)
760:        EmailStoreID = arrParameters(11)

770:        If blnForward = True Then
780:            PdfMode = ePdfMode.eForward
            Else
800:            PdfMode = ePdfMode.eSave
            End If

820:        Err.Clear()
830:        On Error GoTo GlobalErrHandler
840:        WorkMode = eBatchMode.eSingleMergeAttachmentsOnlyToOnePdf

850:        frmOutlookAlert = New fOutlookAlert
860:        frmOutlookAlert.ShowDialog()

        ElseIf My.Computer.FileSystem.FileExists(SourceFile) = True Then

880:        If LCase(GetExtensionNameWithoutDotFromFileName(SourceFile)) = "xml" Then

900:            On Error Resume Next

910:            Dim strFriendlyKeyValue As String = arrParameters(1)

920:            If strFriendlyKeyValue = "StickyPDF" Then

930:                PdfMode = ePdfMode.eEmbed

940:                intChosenPDFStickyFile = arrParameters(2)

950:                WorkMode = eBatchMode.eBatchPDFEmbed

960:                frmOutlookAlert = New fOutlookAlert
970:                frmOutlookAlert.ShowDialog()

                Else

990:                If UBound(arrParameters) > 2 Then
1000:                   blnMergeItemsToPDF = fNZ(arrParameters(3), VariantType.Integer)
1010:                   blnAppendToExistingPDF = fNZ(arrParameters(4), VariantType.Integer)
1020:                   blnAutoMode = fNZ(arrParameters(5), VariantType.Integer)
1030:                   blnAdvancedMode = fNZ(arrParameters(6), VariantType.Integer)

1040:                   On Error Resume Next
1050:                   intChosenPDFExportFileChild = fNZ(arrParameters(7), VariantType.Integer)

                    End If

1070:               blnForward = fNZ(arrParameters(1), VariantType.Integer)
1080:               intChosenPDFExportFile = fNZ(arrParameters(2), VariantType.Integer)
1090:               If CInt(intChosenPDFExportFile) = -1 Then
1100:                   If blnAutoMode = True Then
1110:                       intChosenPDFExportFile = 0
                        Else
1130:                       intChosenPDFExportFile = objGlobalSettings.intQuickSaveAsPdf
                        End If
                    End If

1160:               If blnForward = True Then
1170:                   PdfMode = ePdfMode.eForward

                    ElseIf blnAppendToExistingPDF = True Then
1190:                   PdfMode = ePdfMode.eAppend
                    Else
1210:                   PdfMode = ePdfMode.eSave
                    End If


1230:               If blnAdvancedMode = True Then
1240:                   Dim strPDFWatermark As String = ""
1250:                   Dim strSecurityPassword As String = ""
1260:                   Dim strBates As String = ""

                        'Load Watermark Template File at startup for window disc cache use
                        'Load Watermark from external file version
1270:                   strPDFWatermark = Trim(objGlobalSettings.DefaultTemplateWatermarkAdvanced)
1280:                   If Trim(strPDFWatermark) <> "" Then
                            'Retrieve template from disc
1290:                       strTemplateFilePath = fncClearEndSlash(GetTemplatesFolder) & "\" & strPDFWatermark & ".wprofile"
1300:                       PDFWatermark = LoadTemplateWatermark(strTemplateFilePath)
                        Else
1320:                       PDFWatermark = Nothing
1330:                       PDFWatermark.WatermarkImagePath = ""
1340:                       PDFWatermark.watermarkText = Nothing
                        End If

                        'Load Security Template File at startup for window disc cache use
1360:                   strSecurityPassword = Trim(objGlobalSettings.DefaultTemplateSecurityAdvanced)
1370:                   If Trim(strSecurityPassword) <> "" Then
                            'Retrieve template from disc
1380:                       strTemplateFilePath = fncClearEndSlash(GetTemplatesFolder) & "\" & strSecurityPassword & ".sprofile"
1390:                       PDFSecurity = LoadTemplateSecurity(strTemplateFilePath)
                        Else
1410:                       PDFSecurity = Nothing
1420:                       PDFSecurity.blnOpenPassword = False
1430:                       PDFSecurity.strOpenPassword = ""
1440:                       PDFSecurity.blnPermissionsPassword = False
1450:                       PDFSecurity.strPermissionsPassword = ""
                        End If


                        'Load Bates Template File at startup for window disc cache use
1470:                   strBates = Trim(objGlobalSettings.DefaultTemplateBatesAdvanced)
1480:                   If Trim(strBates) <> "" Then
                            'Retrieve template from disc
1490:                       strTemplateFilePath = fncClearEndSlash(GetTemplatesFolder) & "\" & strBates & ".bprofile"
1500:                       PDFBates = LoadTemplateBates(strTemplateFilePath)
                        Else
1520:                       PDFBates = Nothing
1530:                       PDFBates.BatesTemplateName = ""
                        End If

                    End If

1560:               WorkMode = eBatchMode.eBatchPDF

1570:               frmOutlookAlert = New fOutlookAlert
1580:               frmOutlookAlert.ShowDialog()

                End If

            Else 'Single file

1610:           On Error Resume Next

1620:           EmailSubject = DecodeFriendlyCommandParameter(arrParameters(1))

1630:           If EmailSubject = "StickyPDF" Then

1640:               PdfMode = ePdfMode.eEmbed

1650:               EmailEntryID = arrParameters(2)
1660:               EmailStoreID = arrParameters(3)

1670:               intChosenPDFStickyFile = arrParameters(4)

1680:               On Error Resume Next
1690:               strAttachmentsTempFolderPath = DecodeFriendlyCommandParameter(arrParameters(5))

1700:               strEmailSubjectFromAddin = DecodeFriendlyCommandParameter(arrParameters(6))

1710:               Err.Clear()
1720:               If EmailEntryID <> "" And EmailStoreID <> "" Then

1730:                   WorkMode = eBatchMode.eSinglePDFEmbed

1740:                   frmOutlookAlert = New fOutlookAlert
1750:                   frmOutlookAlert.ShowDialog()

                    End If


                Else

1780:               OriginDestinationFile = GetTruncatedFullFilePath(EmailSubject)
                    ' This branch uses the same twelve-field layout as ATTACHMENTSONLY, but Resume
                    ' Next from the start of the single-file branch covers every field, so a short
                    ' string leaves globals unchanged instead of raising. When the advanced flag
                    ' is set, each template is reloaded from its Advanced setting, or cleared when
                    ' that setting is blank. This replaces the defaults preloaded at startup. Err
                    ' is cleared and the GoTo handler restored only after the template step, so a
                    ' failing template load there is skipped silently. WorkMode eSinglePDF is set
                    ' before the form is shown.
                    intOriginFileFormat = fNZ(arrParameters(2), VariantType.Integer)

1790:               blnForward = fNZ(arrParameters(3), VariantType.Integer)
1800:               intChosenPDFExportFile = fNZ(arrParameters(4), VariantType.Integer)

1810:               On Error Resume Next
1820:               strAttachmentsTempFolderPath = DecodeFriendlyCommandParameter(arrParameters(5))

1830:               blnAdvancedMode = fNZ(arrParameters(6), VariantType.Integer)

1840:               strEmailSubjectFromAddin = DecodeFriendlyCommandParameter(arrParameters(7))

1850:               blnAutoMode = fNZ(arrParameters(8), VariantType.Integer)

1860:               strAttachmentPrefix = DecodeFriendlyCommandParameter(arrParameters(9))

1870:               On Error Resume Next
1880:               EmailEntryID = arrParameters(10)
1890:               EmailStoreID = arrParameters(11)

1900:               If blnForward = True Then
1910:                   PdfMode = ePdfMode.eForward
                    Else
1930:                   PdfMode = ePdfMode.eSave
                    End If


1950:               If blnAdvancedMode = True Then
1960:                   Dim strPDFWatermark As String = ""
1970:                   Dim strSecurityPassword As String = ""
1980:                   Dim strBates As String = ""

                        'Load Watermark Template File at startup for window disc cache use
                        'Load Watermark from external file version
1990:                   strPDFWatermark = Trim(objGlobalSettings.DefaultTemplateWatermarkAdvanced)
2000:                   If Trim(strPDFWatermark) <> "" Then
                            'Retrieve template from disc
2010:                       strTemplateFilePath = fncClearEndSlash(GetTemplatesFolder) & "\" & strPDFWatermark & ".wprofile"
2020:                       PDFWatermark = LoadTemplateWatermark(strTemplateFilePath)
                        Else
2040:                       PDFWatermark = Nothing
2050:                       PDFWatermark.WatermarkImagePath = ""
2060:                       PDFWatermark.watermarkText = Nothing
                        End If

                        'Load Security Template File at startup for window disc cache use
2080:                   strSecurityPassword = Trim(objGlobalSettings.DefaultTemplateSecurityAdvanced)
2090:                   If Trim(strSecurityPassword) <> "" Then
                            'Retrieve template from disc
2100:                       strTemplateFilePath = fncClearEndSlash(GetTemplatesFolder) & "\" & strSecurityPassword & ".sprofile"
2110:                       PDFSecurity = LoadTemplateSecurity(strTemplateFilePath)
                        Else
2130:                       PDFSecurity = Nothing
2140:                       PDFSecurity.blnOpenPassword = False
2150:                       PDFSecurity.strOpenPassword = ""
2160:                       PDFSecurity.blnPermissionsPassword = False
2170:                       PDFSecurity.strPermissionsPassword = ""
                        End If


                        'Load Bates Template File at startup for window disc cache use
2190:                   strBates = Trim(objGlobalSettings.DefaultTemplateBatesAdvanced)
2200:                   If Trim(strBates) <> "" Then
                            'Retrieve template from disc
2210:                       strTemplateFilePath = fncClearEndSlash(GetTemplatesFolder) & "\" & strBates & ".bprofile"
2220:                       PDFBates = LoadTemplateBates(strTemplateFilePath)
                        Else
2240:                       PDFBates = Nothing
2250:                       PDFBates.BatesTemplateName = ""
                        End If

                    End If

2280:               Err.Clear()
2290:               On Error GoTo GlobalErrHandler
2300:               WorkMode = eBatchMode.eSinglePDF

2310:               frmOutlookAlert = New fOutlookAlert
2320:               frmOutlookAlert.ShowDialog()

                End If

            End If

        ElseIf SourceFile = "StickyPDF" Then

2360:       SourceFile = DecodeFriendlyCommandParameter(fNZ(arrParameters(1), VariantType.Char)) 'Friendly file to be converted
2370:       EmailEntryID = fNZ(arrParameters(2), VariantType.Char)
2380:       EmailStoreID = fNZ(arrParameters(3), VariantType.Char)

2390:       intChosenPDFExportFile = fNZ(arrParameters(4), VariantType.Integer)
2400:       AttachmentFileName = DecodeFriendlyCommandParameter(fNZ(arrParameters(5), VariantType.Char)) 'Attachment filename
2410:       strSourceExtension = LCase(GetExtensionNameWithoutDotFromFileName(AttachmentFileName))
2420:       AttachmentFileName = GetFileNameWithoutExtension(AttachmentFileName)

            'Force the conversion to pdf to avoid showing the PdfExport method selection dialog
2430:       PdfMode = ePdfMode.eConverted

2440:       If EmailEntryID <> "" And EmailStoreID <> "" Then

2450:           WorkMode = eBatchMode.eConvertAttachmentToPdf

2460:           frmOutlookAlert = New fOutlookAlert
2470:           frmOutlookAlert.ShowDialog()

            End If

        Else

2500:       If blnDebugMode = True Then MsgBox("Error 102 - SourceFile does not exist '" & SourceFile & "'")

        End If

2520:   subEnd()

2530:   Exit Sub


' This is reached only through On Error GoTo, because normal flow leaves via Exit Sub after
' subEnd, so subEnd does not run on this path. The handler passes the error text, the error
' number, the statement label from Erl() and a fixed context name to subGlobalErrorHandler. Any
' statement under Resume Next never arrives here.
GlobalErrHandler:
2540:   Call subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "DocumentProcess.Initialize")

    End Sub

End Module
