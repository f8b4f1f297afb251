Imports GemBox.Pdf
Imports GemBox.Pdf.Forms
Imports System.IO

Partial Public Class fSettings
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Validates the input in a fixed order before anything is saved: the signature file, its
    ''' password, the signature image, a batch size of 25 to 10000 when a batch mode is chosen, and
    ''' an identifier start that is not "0". On the first failure it selects an lvMains entry or
    ''' turns a label red, then exits before objGlobalSettings is touched. It then copies every
    ''' control into objGlobalSettings, and any blank merge tag gets its default in both the text
    ''' box and the setting. If blnResetCounter is set, it writes start minus one to the registry,
    ''' so a start of "100" writes 99. WriteSettings then persists the settings and DialogResult OK
    ''' closes the dialog.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

10:     On Error GoTo Err_Handler

20:     If Trim(tbSignaturePath.Text) <> "" And Not My.Computer.FileSystem.FileExists(Trim(tbSignaturePath.Text)) Then
30:         lvMains.Items(11).Selected = True
40:         lblChoosePFX.ForeColor = Color.Red
50:         MsgBox("The specified digital signature file does not exists." & vbNewLine & vbNewLine & "Please choose a valid .pfx or .p12 file to continue or leave the path empty", vbInformation)
60:         Exit Sub
70:     End If

80:     If Trim(tbSignaturePassword.Text) = "" And Trim(tbSignaturePath.Text) <> "" Then
90:         lvMains.Items(11).Selected = True
100:        lblSignaturePassword.ForeColor = Color.Red
110:        MsgBox("You need to specify your private key password for the chosen certificate file to continue", vbInformation)
120:        Exit Sub
130:    End If

140:    If Trim(tbSignatureImagePath.Text) <> "" And Not My.Computer.FileSystem.FileExists(Trim(tbSignatureImagePath.Text)) Then
150:        lvMains.Items(11).Selected = True
160:        lblChoosePFX.ForeColor = Color.Red
170:        MsgBox("The specified signature logo file does not exists." & vbNewLine & vbNewLine & "Please choose a valid image file to continue or leave the path empty", vbInformation)
180:        Exit Sub
190:    End If

200:    If optProcessingInBatchAsync.Checked = True Or optProcessingInBatchSync.Checked = True Then
210:        If tbBatchNumber.Text = "" Then
220:            lvMains.Items(15).Selected = True
230:            MsgBox("The value for batch number cannot be empty", vbInformation)
240:            Exit Sub
250:        End If
260:        Dim intBatchNumber As Integer = 0
270:        intBatchNumber = CInt(fNZ(tbBatchNumber.Text, VariantType.Integer))
280:        If intBatchNumber < 25 Or intBatchNumber > 10000 Then
290:            lvMains.Items(15).Selected = True
300:            MsgBox("The value for batch number should between 25 and " & 10000, vbInformation)
310:            Exit Sub
320:        End If
330:    End If

340:    lblStart.ForeColor = Color.Black
350:    If Trim(tbStart.Text) = "0" Then
360:        lblWarning.Text = "Start number should be greater than zero (0)"
370:        lblStart.ForeColor = Color.Red
380:        Exit Sub
390:    End If


        ' == BOF and EOF ==
400:    objGlobalSettings.dicBofList.FromListView(lbBOF)
410:    objGlobalSettings.dicEofList.FromListView(lbEOF)

        ' old page setup
420:    objGlobalSettings.intPaperSize = cboPaperSize.SelectedIndex
430:    If optOrientationPortrait.Checked = True Then
440:        objGlobalSettings.intPaperOrientation = 0
450:    Else
460:        objGlobalSettings.intPaperOrientation = 1
470:    End If
480:    objGlobalSettings.intOverwritePageSetup = chkOverwritePageSetup.Checked

490:    objGlobalSettings.intSaveAttachments = chkOutputAttachments.Checked
500:    objGlobalSettings.intExcludeInlineImages = chkExcludeInlineImages.Checked
510:    objGlobalSettings.intOutputToSubFolder = chkOutputSubFolder.Checked
520:    objGlobalSettings.intOutputEmailPDFToSubFolder = chkOutputSubFolderEmailToo.Checked
530:    objGlobalSettings.intExcludeHiddenAttachments = chkExcludeHiddenAttachments.Checked
540:    objGlobalSettings.intConvertUnprocessedEmailsAtOutlookStartup = chkScanAndConvertEmailsInMonitoredFolder.Checked
550:    objGlobalSettings.intOverwriteAttachments = chkOverwriteFiles.Checked
560:    objGlobalSettings.intExcludeAttachmentsOutputForAuto = chkExcludeAutoDocuments.Checked
570:    objGlobalSettings.intAddImageFileNameInPdf = chkPrintImageFileNameInPdfPage.Checked
580:    objGlobalSettings.intOpenOutputFolder = chkOpenOutputFolder.Checked
590:    objGlobalSettings.intOpenOutputFile = chkOpenOutputFile.Checked
600:    objGlobalSettings.intDeleteAutoProcessedItems = chkDeleteAutoProcessedItems.Checked
610:    objGlobalSettings.intMarkEmailReadAfterAutomation = chkMarkEmailReadAfterAutomation.Checked
        ' This line has no numeric label, so if it raises an error, Erl() reports the label of the
        ' last numbered line executed, 610, and the handler logs that line. Where the target is an
        ' Integer field, a checked box converts to -1 rather than 1 and a cleared box to 0, the
        ' same values the explicit CInt calls further down produce. Code that reads these flags
        ' back should test for non-zero rather than for 1.
        objGlobalSettings.intByPassConvertedEmails = chkByPass.Checked
620:    objGlobalSettings.intAddBookmark = chkAddBookmark.Checked

630:    objGlobalSettings.intEmailAtEnd = chkEmailAtEnd.Checked
640:    objGlobalSettings.intQuickSaveAsPdfDefault = cmbDefaultQuickButtonSaveAsPdf.SelectedIndex
650:    objGlobalSettings.intQuickForwardAsPdfDefault = cmbDefaultQuickButtonForwardAsPdf.SelectedIndex

660:    If OptionAppendExisting.Checked Then
670:        objGlobalSettings.intAppendPDFOption = 0
680:    ElseIf OptionAppendNewFile.Checked Then
690:        objGlobalSettings.intAppendPDFOption = 1
700:    End If

710:    If optOverwritePdf.Checked Then
720:        objGlobalSettings.intOverwritePdfOutput = 0
730:    ElseIf optRenameExistingFileAsBak.Checked Then
740:        objGlobalSettings.intOverwritePdfOutput = 1
750:    ElseIf optKeepExistingPdf.Checked Then
760:        objGlobalSettings.intOverwritePdfOutput = 2
770:    End If

780:    objGlobalSettings.DateFormatToUse = cboDateFormat.SelectedItem

790:    objGlobalSettings.intExcludeAttachmentPDFs = chkExcludeAttachmentPDFs.Checked
800:    objGlobalSettings.intContextMenuOnTop = chkContextMenuOnTop.Checked
810:    objGlobalSettings.strDefaultNameMail1 = cboMail1.SelectedItem
820:    objGlobalSettings.strDefaultNameMail2 = cboMail2.SelectedItem
830:    objGlobalSettings.strDefaultNameMail3 = cboMail3.SelectedItem
840:    objGlobalSettings.strDefaultNameMail4 = cboMail4.SelectedItem
850:    objGlobalSettings.strDefaultNameMail5 = cboMail5.SelectedItem
860:    objGlobalSettings.strDefaultNameSeparatorMail = cboSeparatorMail.SelectedItem
870:    objGlobalSettings.strDefaultNameSeparatorMail2 = cboSeparatorMail2.SelectedItem
880:    objGlobalSettings.strDefaultNameSeparatorMail3 = cboSeparatorMail3.SelectedItem
890:    objGlobalSettings.strDefaultNameSeparatorMail4 = cboSeparatorMail4.SelectedItem

900:    objGlobalSettings.strDefaultNameAppointment1 = cboAppointment1.SelectedItem
910:    objGlobalSettings.strDefaultNameAppointment2 = cboAppointment2.SelectedItem
920:    objGlobalSettings.strDefaultNameAppointment3 = cboAppointment3.SelectedItem
930:    objGlobalSettings.strDefaultNameAppointment4 = cboAppointment4.SelectedItem
940:    objGlobalSettings.strDefaultNameAppointment5 = cboAppointment5.SelectedItem
950:    objGlobalSettings.strDefaultNameSeparatorAppointment = cboSeparatorAppointment.SelectedItem
960:    objGlobalSettings.strDefaultNameSeparatorAppointment2 = cboSeparatorAppointment2.SelectedItem
970:    objGlobalSettings.strDefaultNameSeparatorAppointment3 = cboSeparatorAppointment3.SelectedItem
980:    objGlobalSettings.strDefaultNameSeparatorAppointment4 = cboSeparatorAppointment4.SelectedItem


990:    objGlobalSettings.strDefaultNameTask1 = cboTask1.SelectedItem
1000:   objGlobalSettings.strDefaultNameTask2 = cboTask2.SelectedItem
1010:   objGlobalSettings.strDefaultNameTask3 = cboTask3.SelectedItem
1020:   objGlobalSettings.strDefaultNameTask4 = cboTask4.SelectedItem
1030:   objGlobalSettings.strDefaultNameTask5 = cboTask5.SelectedItem
1040:   objGlobalSettings.strDefaultNameSeparatorTask = cboSeparatorTask.SelectedItem
1050:   objGlobalSettings.strDefaultNameSeparatorTask2 = cboSeparatorTask2.SelectedItem
1060:   objGlobalSettings.strDefaultNameSeparatorTask3 = cboSeparatorTask3.SelectedItem
1070:   objGlobalSettings.strDefaultNameSeparatorTask4 = cboSeparatorTask4.SelectedItem

        '[2016.08.28]
1080:   objGlobalSettings.FlattenFormFields = CInt(chkFlattenFormFields.Checked)
1090:   objGlobalSettings.HidePopupMessage = CInt(chkHidePopupMessage.Checked)
1100:   objGlobalSettings.intExcludeZIP = CInt(chkExcludeZIP.Checked)
1110:   objGlobalSettings.intExcludeMSG = CInt(chkExcludeMSG.Checked)
1120:   objGlobalSettings.intExcludeEML = CInt(chkExcludeEML.Checked)


1130:   objGlobalSettings.AddEmailBodyToIndividualPDFAttachment = CInt(chkAddEmailBodyToIndividualPDFAttachment.Checked)
1140:   objGlobalSettings.intAddPageNumberToAppendedPDF = CInt(chkPageNumberToAppendedPDF.Checked)


1150:   objGlobalSettings.intWatermarkPdfFileSystem = CInt(chkWatermarkPdfFileSystem.Checked)
1160:   objGlobalSettings.intWatermarkPdfForwarded = CInt(chkWatermarkPdfForwarded.Checked)
1170:   objGlobalSettings.intWatermarkPdfEmbeded = CInt(chkWatermarkPdfEmbedded.Checked)
1180:   objGlobalSettings.intWatermarkPdfAppended = CInt(chkWatermarkPdfAppended.Checked)
1190:   objGlobalSettings.intWatermarkPdfConverted = CInt(chkWatermarkPdfConverted.Checked)

1200:   objGlobalSettings.intSecurityPdfFileSystem = CInt(chkSecurityPdfFileSystem.Checked)
1210:   objGlobalSettings.intSecurityPdfForwarded = CInt(chkSecurityPdfForwarded.Checked)
1220:   objGlobalSettings.intSecurityPdfAppended = CInt(chkSecurityPdfAppended.Checked)
1230:   objGlobalSettings.intSecurityPdfConverted = CInt(chkSecurityPdfConverted.Checked)
1240:   objGlobalSettings.intSecurityPdfEmbeded = CInt(chkSecurityPdfEmbedded.Checked)

1250:   objGlobalSettings.intBatesPdfFileSystem = CInt(chkBatesPdfFileSystem.Checked)
1260:   objGlobalSettings.intBatesPdfForwarded = CInt(chkBatesPdfForwarded.Checked)
1270:   objGlobalSettings.intBatesPdfAppended = CInt(chkBatesPdfAppended.Checked)
1280:   objGlobalSettings.intBatesPdfConverted = CInt(chkBatesPdfConverted.Checked)
1290:   objGlobalSettings.intBatesPdfEmbeded = CInt(chkBatesPdfEmbedded.Checked)


1300:   objGlobalSettings.intEmbedExemptedAttachmentsToPdf = CInt(chkEmbedExemptedAttachmentsToPdf.Checked)


1310:   objGlobalSettings.int2PagesPDF = chk2PagesPDF.Checked
1320:   objGlobalSettings.intPagesEmail = cmbPages.SelectedItem

1330:   objGlobalSettings.intPrintEmailAttachmentNameInHeader = chkPrintEmailAttachmentNameInHeader.Checked
1340:   objGlobalSettings.intPrefixReceivedTimeInBookmarkEntry = chkPrefixReceivedTimeInBookmarkEntry.Checked

1350:   If optFileNameHeader.Checked = True Then
1360:       objGlobalSettings.intFileNameTitleLocation = 0
1370:   Else
1380:       objGlobalSettings.intFileNameTitleLocation = 1
1390:   End If

1400:   objGlobalSettings.intCheckNewVersion = chkCheckNewVersion.Checked

1410:   objGlobalSettings.Extensions.FromListBox(lbExtensions)
1420:   objGlobalSettings.Extensions2.FromListBox(lbExtensions2)

1430:   objGlobalSettings.intExcelPrintHeadings = chkExcelPrintHeadings.Checked
1440:   objGlobalSettings.intExcelPrintGridlines = chkExcelPrintGridlines.Checked
1450:   objGlobalSettings.intExcelCenterHorizontally = chkExcelCenterHorizontally.Checked
1460:   objGlobalSettings.intExcelCenterVertically = chkExcelCenterVertically.Checked

        '<20170317 -- Display on the correct language
        'Added because of error 91 and because on re-load they were already created
1470:   On Error Resume Next
1480:   objGlobalSettings.AppliedLanguage = CType(cboLangs.SelectedItem, String)
1490:   Err.Clear()
1495:   On Error GoTo Err_Handler
        '</20170317>

1500:   objGlobalSettings.DefaultTemplateWatermark1 = cboTemplatesWatermark1.Text
1510:   objGlobalSettings.DefaultTemplateSecurity1 = cboTemplatesSecurity1.Text
1520:   objGlobalSettings.DefaultTemplateBates1 = cboTemplatesBates1.Text

        '<20131017 - Add option to include page number>
1530:   objGlobalSettings.intAddPageNumber = chkAddPageNumber.Checked

1540:   Dim intPosition As Integer = 0
1550:   If optTopLeft.Checked = True Then
1560:       intPosition = 0
1570:   ElseIf optTopCenter.Checked = True Then
1580:       intPosition = 1
1590:   ElseIf optTopRight.Checked = True Then
1600:       intPosition = 2
1610:   ElseIf optBottomLeft.Checked = True Then
1620:       intPosition = 3
1630:   ElseIf optBottomCenter.Checked = True Then
1640:       intPosition = 4
1650:   ElseIf optBottomRight.Checked = True Then
1660:       intPosition = 5
1670:   End If
1680:   objGlobalSettings.intAddPagesCountInBookmark = chkAddPagesCountInBookmark.Checked

1690:   objGlobalSettings.intPageNumberLocation = intPosition
        '</20131017>

1700:   objGlobalSettings.intAddTitleCaption = chkAddTitleCaption.Checked
1710:   If optTitleCaptionHeader.Checked = True Then
1720:       objGlobalSettings.intTitleCaptionLocation = 0
1730:   Else
1740:       objGlobalSettings.intTitleCaptionLocation = 1
1750:   End If
1760:   objGlobalSettings.strTitleCaption = tbTitleCaption.Text
1770:   objGlobalSettings.strTo = tbForwardTo.Text
1780:   objGlobalSettings.strCC = tbForwardCC.Text
1790:   objGlobalSettings.strFrom = tbForwardFrom.Text
1800:   objGlobalSettings.intTagForwardedEmailAsComplete = chkFlagOriginalEmailAsCompleted.Checked
1810:   objGlobalSettings.strForwardCompleteTag = tbFowardedSuffix.Text

1820:   If optConvertNewAttachmentToPdfAuto.Checked Then
1830:       intPosition = 0
1840:   ElseIf optConvertNewAttachmentToPdfPrompt.Checked Then
1850:       intPosition = 1
1860:   ElseIf optConvertNewAttachmentToPdfNothing.Checked Then
1870:       intPosition = 2
1880:   End If

1890:   objGlobalSettings.intConvertNewAttachmentToPdf = intPosition
1900:   objGlobalSettings.intConvertMsgToPdf = chkConvertMsgToPdf.Checked
1910:   objGlobalSettings.intDiscardMessageHeaders = chkDiscardMessageHeaders.Checked

        ' [20121227] add additional options
1920:   objGlobalSettings.intEmbedUnsupportedAttachmentsInOriginalFormat = chkEmbedAttachmentsInOriginalFormat.Checked

        ' [20130813] Add encrytped PDF options
1930:   If optEncryptedPdfPromptPassword.Checked = True Then
1940:       objGlobalSettings.intEncryptedPdfPolicy = 0
1950:   ElseIf optEncryptedPdfEmbedAsAttachments.Checked = True Then
1960:       objGlobalSettings.intEncryptedPdfPolicy = 1
1970:   Else ' ignore the encrypted PDF file
1980:       objGlobalSettings.intEncryptedPdfPolicy = 2
1990:   End If
        ' [/20130813]

2000:   objGlobalSettings.intEmbedPdfsBOF = chkEmbedPdfsBOF.Checked
2010:   objGlobalSettings.intEmbedPdfsEOF = chkEmbedPdfsEOF.Checked
2020:   objGlobalSettings.intUseMemoFirstPageEmailInPdf = chkUseMemoFirstPageEmail.Checked

        '<20131220 - Add an option to keep the existing bookmarks when merging other PDFs>
2030:   objGlobalSettings.RetainExistingBookmarksInCombinedPdf = chkRetainExistingBookmarksInCombinedPdf.Checked
        '</20131220>

        ' [20130704]
2040:   If optMsgSaveAsPdfPortfolio.Checked = True Then
2050:       intPosition = 0
2060:   ElseIf optMsgOwnPDFs.Checked = True Then
2070:       intPosition = 1
2080:   ElseIf optMsgOnePDF.Checked = True Then
2090:       intPosition = 2
2100:   ElseIf optMsgIgnoreAttachments.Checked Then
2110:       intPosition = 3
2120:   Else
2130:       intPosition = 4
2140:   End If
2150:   objGlobalSettings.intMsgSaveAsPdfChoice = intPosition
2160:   objGlobalSettings.intConvertZipToPdf = chkConvertZipToPdf.Checked

        ' [20130622]
2170:   If optZipOwnPDFs.Checked = True Then
2180:       intPosition = 0
2190:   ElseIf optZipOnePDF.Checked = True Then
2200:       intPosition = 1
2210:   ElseIf optZipPrompt.Checked = True Then
2220:       intPosition = 2
2230:   End If
2240:   objGlobalSettings.intZipSaveAsPdfChoice = intPosition
        ' [/20130622]


        ' [20130716]
2250:   If optFlagNone.Checked Then
2260:       objGlobalSettings.intStickyMailFlag = 0
2270:   ElseIf optFlagCompleted.Checked Then
2280:       objGlobalSettings.intStickyMailFlag = 1
2290:   ElseIf optFlagMarked.Checked Then
2300:       objGlobalSettings.intStickyMailFlag = 2
2310:   End If

2320:   If optAdditionalActionNone.Checked Then
2330:       objGlobalSettings.intAdditionalActionPostEmbedPdf = 0
2340:   ElseIf optAdditionalActionRemove.Checked Then
2350:       objGlobalSettings.intAdditionalActionPostEmbedPdf = 1
2360:   Else ' if optAdditionalActionHide.Checked 
2370:       objGlobalSettings.intAdditionalActionPostEmbedPdf = 2

2380:   End If


2390:   objGlobalSettings.strTagToEmbeddedPDF1 = tbTagIndividual.Text
2400:   If optPrefixIndividual.Checked Then
2410:       objGlobalSettings.intTagToEmbedPDFMode1 = 0
2420:   Else
2430:       objGlobalSettings.intTagToEmbedPDFMode1 = 1
2440:   End If

2450:   If Trim(tbTagMergeAttachments.Text) = "" Then
2460:       tbTagMergeAttachments.Text = "All_Attachments"
2470:   End If
2480:   If Trim(tbTagMergedEmailAttachments.Text) = "" Then
2490:       tbTagMergedEmailAttachments.Text = "All_Attachments_and_Email"
2500:   End If
2510:   objGlobalSettings.strTagToEmbeddedPDF2 = tbTagMergeAttachments.Text
2520:   objGlobalSettings.strTagToEmbeddedPDF3 = tbTagMergedEmailAttachments.Text
2530:   objGlobalSettings.intExcludeZIPEmbed = chkExcludeZipEmbed.Checked
2540:   objGlobalSettings.intExcludeMSGEmbed = chkExcludeMsgEmbed.Checked
2550:   objGlobalSettings.intExcludeEMLEmbed = chkExcludeEmlEmbed.Checked

2560:   objGlobalSettings.strSignatureCRTFile = tbCRTFile.Text

2570:   objGlobalSettings.strSignatureImagePath = tbSignatureImagePath.Text

2580:   objGlobalSettings.ImprintDateToSign = CInt(chkImprintDateToSignature.Checked)

2590:   objGlobalSettings.SignatureReason = tbReason.Text
2600:   objGlobalSettings.SignatureLocation = tbLocation.Text

2610:   objGlobalSettings.strSignaturePath = tbSignaturePath.Text
2620:   objGlobalSettings.strSignaturePassword = tbSignaturePassword.Text
2630:   objGlobalSettings.intSignaturePdfFileSystem = CInt(chkSignaturePdfFileSystem.Checked)
2640:   objGlobalSettings.intAddSignature = CInt(chkAddSignature.Checked)


2650:   objGlobalSettings.intSignaturePdfForwarded = CInt(chkSignaturePdfForwarded.Checked)
2660:   objGlobalSettings.intSignaturePdfAppended = CInt(chkSignaturePdfAppended.Checked)
2670:   objGlobalSettings.intSignaturePdfConverted = CInt(chkSignaturePdfConverted.Checked)
2680:   objGlobalSettings.intSignaturePdfEmbedded = CInt(chkSignaturePdfEmbedded.Checked)


2690:   objGlobalSettings.intPdfConformanceLevel = cboPDFA.SelectedIndex
2700:   objGlobalSettings.intEncryptAll = optEncryptAll.Checked
2710:   objGlobalSettings.intEncryptContent = optEncryptContent.Checked
2720:   objGlobalSettings.intEncryptMetadata = optEncryptMetadata.Checked
2730:   objGlobalSettings.intEncryptEmbeddedFiles = optEncryptEmbeddedFiles.Checked
2740:   objGlobalSettings.intImageDPI = cboImageDPI.SelectedIndex
2750:   objGlobalSettings.intEnableImageDpi = CInt(chkEnableImageDpi.Checked)

2760:   If optAdditionalActionNone.Checked Then
2770:       objGlobalSettings.intAdditionalActionPostEmbedPdf = 0
2780:   ElseIf optAdditionalActionRemove.Checked Then
2790:       objGlobalSettings.intAdditionalActionPostEmbedPdf = 1
2800:   Else ' if optAdditionalActionHide.Checked 
2810:       objGlobalSettings.intAdditionalActionPostEmbedPdf = 2

2820:   End If

2830:   objGlobalSettings.intApplyAdvancedEncryptionSettings = CInt(chkAdvancedEncryptionSettings.Checked)
2840:   If optRC4_40.Checked Then
2850:       objGlobalSettings.intEncryptionAlgorithm = 0
2860:   ElseIf optRC4_128.Checked Then
2870:       objGlobalSettings.intEncryptionAlgorithm = 1
2880:   ElseIf optAES_128.Checked Then
2890:       objGlobalSettings.intEncryptionAlgorithm = 2
2900:   ElseIf optAES_256.Checked Then
2910:       objGlobalSettings.intEncryptionAlgorithm = 3
2920:   End If

2930:   objGlobalSettings.EmbedUniqueIdentifierToPdf = CInt(chkUniqueIdentifier.Checked)
2940:   objGlobalSettings.IdentifierDigits = tbDigits.Text
2950:   objGlobalSettings.IdentifierStartAt = tbStart.Text
2960:   objGlobalSettings.IdentifierPrefix = tbPrefix.Text
2970:   objGlobalSettings.IdentifierSuffix = tbSuffix.Text
2980:   objGlobalSettings.IdentifierFontName = cboFonts.Text
2990:   objGlobalSettings.IdentifierFontSize = cboSize.Text
3000:   If optFirstPage.Checked Then
3010:       objGlobalSettings.IdentifierPages = 0
3020:   Else
3030:       objGlobalSettings.IdentifierPages = 1
3040:   End If

3050:   If optIdentifierTopLeft.Checked Then
3060:       objGlobalSettings.IdentifierPlacement = 0
3070:   ElseIf optIdentifierTopCenter.Checked Then
3080:       objGlobalSettings.IdentifierPlacement = 1
3090:   ElseIf optIdentifierTopRight.Checked Then
3100:       objGlobalSettings.IdentifierPlacement = 2
3110:   ElseIf optIdentifierBottomLeft.Checked Then
3120:       objGlobalSettings.IdentifierPlacement = 3
3130:   ElseIf optIdentifierBottomCenter.Checked Then
3140:       objGlobalSettings.IdentifierPlacement = 4
3150:   ElseIf optIdentifierBottomRight.Checked Then
3160:       objGlobalSettings.IdentifierPlacement = 5
3170:   End If


3180:   If optProcessingAllAtOnce.Checked Then
3190:       objGlobalSettings.intConversionBatchMode = 0
3200:   ElseIf optProcessingInBatchAsync.Checked Then
3210:       objGlobalSettings.intConversionBatchMode = 1
3220:   ElseIf optProcessingInBatchSync.Checked Then
3230:       objGlobalSettings.intConversionBatchMode = 2
3240:   End If
3250:   objGlobalSettings.intConversionBatchNumber = tbBatchNumber.Text


        ' [20130827]
3260:   If blnResetCounter Then
3270:       WriteSettingToRegistry("", "IDENTIFIER_FILE", CInt(tbStart.Text) - 1)
3280:   End If

3290:   objGlobalSettings.WriteSettings()
3300:   DialogResult = Windows.Forms.DialogResult.OK
3310:   Exit Sub

' Reached for errors raised anywhere except the AppliedLanguage assignment, which runs under
' On Error Resume Next. When the handler runs, WriteSettings is not called and
' DialogResult is not set, so the form stays open. Any settings assigned before the failing line
' have already been changed on objGlobalSettings in memory, even though nothing was persisted. The
' values in Erl() come from the numeric labels, so a statement added without a label is reported
' under the label before it.
Err_Handler:
3320:   subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.cmdSave_Click")
    End Sub


End Class
