Imports System.ComponentModel
Imports System.IO


Partial Public Class fSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills every choice list before selecting anything in it, because SelectedIndex and
    ''' SelectedItem can only pick entries that already exist. The CheckedChanged handlers called
    ''' later with Nothing, Nothing must not use sender or e, and they run only after all the values
    ''' they depend on are set.
    ''' </summary>
    Private Sub fSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
10:     On Error GoTo ErrorHandling

20:     setupCaptions()

        ' Item order is the stored value: the combo is selected by index from
        ' intQuickSaveAsPdfDefault, so the eight entries mean 0 to 7. Inserting or reordering
        ' entries changes what every saved value means.
        With cmbDefaultQuickButtonSaveAsPdf.Items
            ' Items.Add appends to the end of the list, so this entry gets index 0 only if the
            ' designer left the list empty; any designer entries would push all eight indices up
            ' by that many. These Add calls come after label 20 and before label 30, so an error
            ' here reaches ErrorHandling with Erl() reporting 20, the last numbered label passed.
            .Add("Save Email as PDF With Original Attachments Inside")
            ' Index 1. It differs from index 0 only in "Outside" against "Inside" and in the case
            ' of "with". Because selection uses the position and never the text, rewording an
            ' entry keeps saved values meaning the same, while moving an entry does not.
            .Add("Save Email as PDF with Original Attachments Outside")
            ' Index 2. If the designer set Sorted on this combo, Add would insert alphabetically
            ' instead of appending, and this entry would no longer sit at index 2. The index-based
            ' selection made later in Load assumes the list keeps the order of these calls.
            .Add("Save Email as PDF with Original Attachments as Separate PDFs")
            ' Index 3. Both quick-button lists agree on indices 0 to 3: a stored 3 selects the
            ' "without Attachments" entry in this combo and in the forward combo alike.
            .Add("Save Email as PDF without Attachments")
            ' Index 4, and the only entry here whose action has no counterpart in the forward
            ' list, which has no option that saves attachments without the email. Every entry
            ' after this one therefore sits one position higher than its matching forward entry.
            .Add("Save Attachments to own PDFs without Email")
            ' Index 5. The forward list has the same action at index 4, one lower, because it
            ' lacks the entry above. A number copied from one setting to the other selects
            ' matching text only for 0 to 3.
            .Add("Save Email as PDF And Combine Attachments to another PDF")
            ' Index 6. The text is identical to index 5 of the forward list. A stored 6 is valid
            ' for this combo, but the same number raises an ArgumentOutOfRangeException when it is
            ' applied to the forward combo, which stops at 5.
            .Add("Combine Email And Attachments to One PDF")
            ' Index 7, the last entry, so Items.Count becomes 8 and this combo accepts
            ' SelectedIndex values from -1 through 7. A -1 clears the selection without error. All
            ' eight entries exist well before the stored index is applied near the end of Load.
            .Add("Combine Attachments to one PDF without Email")
        End With

        ' This list is also selected by index, from intQuickForwardAsPdfDefault, with six entries
        ' for 0 to 5. The same index does not mean the same action in both lists: 4 is "Save
        ' Attachments to own PDFs without Email" above but "Forward Email as PDF And Combine
        ' Attachments to another PDF" here.
        With cmbDefaultQuickButtonForwardAsPdf.Items
            ' Index 0 of the forward list. The list is filled right after the save list, and
            ' nothing between here and its SelectedIndex assignment touches either combo, so all
            ' entries are present when the stored value is applied.
            .Add("Forward Email as PDF With Original Attachments Inside")
            ' Index 1. Adding items selects none of them: the combo stays at SelectedIndex -1
            ' until the stored value is assigned later in Load.
            .Add("Forward Email as PDF with Original Attachments Outside")
            ' Index 2. The positions carry the meaning, so removing this entry would shift every
            ' later one down. A stored 3 would then select what is now index 4, and a stored 5
            ' would be out of range.
            .Add("Forward Email as PDF with Original Attachments as Separate PDFs")
            ' Index 3, the last index whose wording matches the save list at the same number,
            ' apart from "Forward" in place of "Save".
            .Add("Forward Email as PDF without Attachments")
            ' Index 4. The same action is at index 5 in the save list. This is the first entry
            ' where the two lists differ by one.
            .Add("Forward Email as PDF And Combine Attachments to another PDF")
            ' Index 5, the last entry, so Items.Count becomes 6 and the valid SelectedIndex values
            ' here run from -1 to 5. These Add calls still fall under label 20 for Erl(), because
            ' no numbered label appears until the font list.
            .Add("Combine Email And Attachments to One PDF")
        End With

30:     With cboFonts.Items
            'Adding more font options
40:         .Add("Courier")
50:         .Add("Helvetica")
60:         .Add("Times Roman")
70:     End With

80:     With cboSize.Items
            'Fonts
90:         For intLoop = 8 To 18
100:            .Add(intLoop)
110:        Next
120:    End With

130:    tbCounter.Text = CStr(mCommonCodes.fNZ(ReadSettingFromRegistry("", "IDENTIFIER_FILE", ""), VariantType.Integer))
140:    chkUniqueIdentifier.Checked = objGlobalSettings.EmbedUniqueIdentifierToPdf
150:    tbDigits.Text = objGlobalSettings.IdentifierDigits
160:    tbStart.Text = objGlobalSettings.IdentifierStartAt
170:    tbPrefix.Text = objGlobalSettings.IdentifierPrefix
180:    tbSuffix.Text = objGlobalSettings.IdentifierSuffix
190:    cboFonts.Text = objGlobalSettings.IdentifierFontName
200:    cboSize.Text = objGlobalSettings.IdentifierFontSize

210:    If objGlobalSettings.IdentifierPages = 0 Then
220:        optFirstPage.Checked = True
230:    Else
240:        optAllPages.Checked = True
250:    End If

260:    Select Case objGlobalSettings.IdentifierPlacement
            ' Values 0 to 5 run top row left to right, then bottom row left to right. There is no
            ' Case Else, so any other value checks none of these options here.
            Case 0
270:            optIdentifierTopLeft.Checked = True
280:        Case 1
290:            optIdentifierTopCenter.Checked = True
300:        Case 2
310:            optIdentifierTopRight.Checked = True
320:        Case 3
330:            optIdentifierBottomLeft.Checked = True
340:        Case 4
350:            optIdentifierBottomCenter.Checked = True
360:        Case 5
370:            optIdentifierBottomRight.Checked = True
380:    End Select

390:    With cboPDFA
400:        .Items.Add("None")
410:        .Items.Add("PDF/A-1a")
420:        .Items.Add("PDF/A-2a")
430:        .Items.Add("PDF/A-3a")
440:        .Items.Add("PDF/A-1b")
450:        .Items.Add("PDF/A-2b")
460:        .Items.Add("PDF/A-3b")
470:        .Items.Add("PDF/A-2u")
480:        .Items.Add("PDF/A-3u")
490:    End With

500:    With cboImageDPI
510:        .Items.Add("96 dpi (Good quality for smaller file sizes)")
520:        .Items.Add("150 dpi (Good quality for web pages and projectors)")
530:        .Items.Add("220 dpi (Good quality for most printers and displays)")
540:        .Items.Add("330 dpi (Good quality for HD displays)")
550:    End With

560:    With cboLangs
570:        .Items.Add("English")
580:        .Items.Add("Chinese")
590:        .Items.Add("Danish")
600:        .Items.Add("Dutch")
610:        .Items.Add("Finnish")
620:        .Items.Add("French")
630:        .Items.Add("German")
640:        .Items.Add("Greek")
650:        .Items.Add("Italian")
660:        .Items.Add("Japanese")
670:        .Items.Add("Korean")
680:        .Items.Add("Malay")
690:        .Items.Add("Portuguese")
700:        .Items.Add("Spanish")
710:        .Items.Add("Swedish")
720:        .Items.Add("Turkish")
730:    End With


740:    On Error Resume Next
750:    cboLangs.SelectedItem = objGlobalSettings.AppliedLanguage
760:    Err.Clear()

770:    With cboPaperSize
780:        .Items.Add("Letter")
790:        .Items.Add("Legal")
800:        .Items.Add("A2")
810:        .Items.Add("A3")
820:        .Items.Add("A4")
830:        .Items.Add("A5")
840:        .Items.Add("A6")
850:        .Items.Add("B4")
860:        .Items.Add("B5")
870:        .Items.Add("Tabloid - 11x17")
880:        .Items.Add("")
890:    End With

900:    With cboDateFormat
910:        .Items.Add("")
920:        .Items.Add("yyyyMMdd.HHmmss")
930:        .Items.Add("yyyyMMdd_HHmmss")
940:        .Items.Add("yyyyMMdd-HHmmss")
950:        .Items.Add("yyyy.MM.dd.HH.mm.ss")
960:        .Items.Add("yyyy_MM_dd_HH_mm_ss")
970:        .Items.Add("yyyy-MM-dd-HH-mm-ss")
980:        .Items.Add("MM.dd.yyyy.HH.mm.ss")
990:        .Items.Add("MM_dd_yyyy_HH_mm_ss")
1000:       .Items.Add("MM-dd-yyyy-HH-mm-ss")
1010:       .Items.Add("dd.MM.yyyy.HH.mm.ss")
1020:       .Items.Add("dd_MM_yyyy_HH_mm_ss")
1030:       .Items.Add("dd-MM-yyyy-HH-mm-ss")
1040:       .Items.Add("yyyyMMdd")
1050:       .Items.Add("yyyy.MM.dd")
1060:       .Items.Add("yyyy_MM_dd")
1070:       .Items.Add("yyyy-MM-dd")
1080:       .Items.Add("MM.dd.yyyy")
1090:       .Items.Add("MM_dd_yyyy")
1100:       .Items.Add("MM-dd-yyyy")
1110:       .Items.Add("dd.MM.yyyy")
1120:       .Items.Add("dd_MM_yyyy")
1130:       .Items.Add("dd-MM-yyyy")
1140:       .Items.Add("yyyyMMddHHmm")
1150:       .Items.Add("yyyy-MM-dd HH.mm")
1160:       .Items.Add("yyyy_MM_dd HH.mm")
1170:       .Items.Add("yyyy.MM.dd HH.mm")
1180:   End With

1190:   On Error Resume Next
1200:   cboDateFormat.SelectedItem = objGlobalSettings.DateFormatToUse
1210:   Err.Clear()

1220:   On Error GoTo ErrorHandling

1230:   LoadComboMailFields(cboMail1)
1240:   LoadComboMailFields(cboMail2)
1250:   LoadComboMailFields(cboMail3)
1260:   LoadComboMailFields(cboMail4)
1270:   LoadComboMailFields(cboMail5)

1280:   LoadComboAppointmentFields(cboAppointment1)
1290:   LoadComboAppointmentFields(cboAppointment2)
1300:   LoadComboAppointmentFields(cboAppointment3)
1310:   LoadComboAppointmentFields(cboAppointment4)
1320:   LoadComboAppointmentFields(cboAppointment5)

1330:   LoadComboTaskFields(cboTask1)
1340:   LoadComboTaskFields(cboTask2)
1350:   LoadComboTaskFields(cboTask3)
1360:   LoadComboTaskFields(cboTask4)
1370:   LoadComboTaskFields(cboTask5)

1380:   LoadComboSeparator(cboSeparatorMail)
1390:   LoadComboSeparator(cboSeparatorMail2)
1400:   LoadComboSeparator(cboSeparatorMail3)
1410:   LoadComboSeparator(cboSeparatorMail4)
1420:   LoadComboSeparator(cboSeparatorAppointment)
1430:   LoadComboSeparator(cboSeparatorAppointment2)
1440:   LoadComboSeparator(cboSeparatorAppointment3)
1450:   LoadComboSeparator(cboSeparatorAppointment4)
1460:   LoadComboSeparator(cboSeparatorTask)
1470:   LoadComboSeparator(cboSeparatorTask2)
1480:   LoadComboSeparator(cboSeparatorTask3)
1490:   LoadComboSeparator(cboSeparatorTask4)

1500:   objGlobalSettings.dicBofList.ToListView(lbBOF)
1510:   objGlobalSettings.dicEofList.ToListView(lbEOF)

1520:   For intLoop As Integer = 1 To 20
1530:       With cmbPages
1540:           .Items.Add(intLoop)
1550:       End With
        Next

1560:   If objGlobalSettings.intPaperOrientation = 0 Then
1570:       optOrientationPortrait.Checked = True
1580:   Else
1590:       optOrientationLandscape.Checked = True
1600:   End If
1610:   cboPaperSize.SelectedIndex = objGlobalSettings.intPaperSize

1620:   chkOverwritePageSetup.Checked = objGlobalSettings.intOverwritePageSetup
1630:   optOrientationPortrait.Enabled = chkOverwritePageSetup.Checked
1640:   optOrientationLandscape.Enabled = chkOverwritePageSetup.Checked
1650:   cboPaperSize.Enabled = chkOverwritePageSetup.Checked

1660:   chkOutputSubFolder.Checked = objGlobalSettings.intOutputToSubFolder
1670:   chkOutputSubFolderEmailToo.Checked = objGlobalSettings.intOutputEmailPDFToSubFolder
1680:   chkOutputAttachments.Checked = objGlobalSettings.intSaveAttachments
1690:   chkExcludeInlineImages.Checked = objGlobalSettings.intExcludeInlineImages
1700:   chkExcludeHiddenAttachments.Checked = objGlobalSettings.intExcludeHiddenAttachments
1710:   chkScanAndConvertEmailsInMonitoredFolder.Checked = objGlobalSettings.intConvertUnprocessedEmailsAtOutlookStartup
1720:   chkFlattenFormFields.Checked = objGlobalSettings.FlattenFormFields
1730:   chkHidePopupMessage.Checked = objGlobalSettings.HidePopupMessage
1740:   chkPrintImageFileNameInPdfPage.Checked = objGlobalSettings.intAddImageFileNameInPdf

1750:   chkOverwriteFiles.Checked = objGlobalSettings.intOverwriteAttachments
1760:   chkExcludeAutoDocuments.Checked = objGlobalSettings.intExcludeAttachmentsOutputForAuto

1770:   If objGlobalSettings.intEncryptedPdfPolicy = 0 Then
1780:       optEncryptedPdfPromptPassword.Checked = True
1790:   ElseIf objGlobalSettings.intEncryptedPdfPolicy = 1 Then
1800:       optEncryptedPdfEmbedAsAttachments.Checked = True
1810:   Else
1820:       optEncryptedPdfIgnore.Checked = True
1830:   End If

1840:   chkEmbedPdfsBOF.Checked = objGlobalSettings.intEmbedPdfsBOF
1850:   chkEmbedPdfsEOF.Checked = objGlobalSettings.intEmbedPdfsEOF
1860:   chkOpenOutputFolder.Checked = objGlobalSettings.intOpenOutputFolder
1870:   chkOpenOutputFile.Checked = objGlobalSettings.intOpenOutputFile

1880:   chkDeleteAutoProcessedItems.Checked = objGlobalSettings.intDeleteAutoProcessedItems
1890:   chkMarkEmailReadAfterAutomation.Checked = objGlobalSettings.intMarkEmailReadAfterAutomation
        ' If the setting holds a number, assigning it to Checked converts it, so 0 gives False and
        ' any other value, such as 1 or -1, gives True. This line has no label of its own, so an
        ' error here makes Erl() report 1890, the label on the line above.
        chkByPass.Checked = objGlobalSettings.intByPassConvertedEmails
1900:   chkAddBookmark.Checked = objGlobalSettings.intAddBookmark
1910:   chkPageNumberToAppendedPDF.Checked = objGlobalSettings.intAddPageNumberToAppendedPDF

1920:   chkAddEmailBodyToIndividualPDFAttachment.Checked = objGlobalSettings.AddEmailBodyToIndividualPDFAttachment

1930:   If objGlobalSettings.intOverwritePdfOutput = 0 Then
1940:       optOverwritePdf.Checked = True
1950:   ElseIf objGlobalSettings.intOverwritePdfOutput = 1 Then
1960:       optRenameExistingFileAsBak.Checked = True
1970:   Else
1980:       optKeepExistingPdf.Checked = True
1990:   End If

2000:   If objGlobalSettings.intAppendPDFOption = 0 Then
2010:       OptionAppendExisting.Checked = True
2020:   Else
2030:       OptionAppendNewFile.Checked = True
2040:   End If

2050:   If objGlobalSettings.intStickyMailFlag = 0 Then
2060:       optFlagNone.Checked = True
2070:   ElseIf objGlobalSettings.intStickyMailFlag = 1 Then
2080:       optFlagCompleted.Checked = True
2090:   Else
2100:       optFlagMarked.Checked = True
2110:   End If

2120:   If objGlobalSettings.intAdditionalActionPostEmbedPdf = 0 Then
2130:       optAdditionalActionNone.Checked = True
2140:   ElseIf objGlobalSettings.intAdditionalActionPostEmbedPdf = 1 Then
2150:       optAdditionalActionRemove.Checked = True
2160:   Else
2170:       optAdditionalActionPrompt.Checked = True
2180:   End If

2190:   chkEmailAtEnd.Checked = objGlobalSettings.intEmailAtEnd

        ' On Error GoTo ErrorHandling is in force again here, so an out-of-range value does not
        ' fail silently. For a stored 9, SelectedIndex throws ArgumentOutOfRangeException because
        ' 9 is at least Items.Count (8). The handler then reports Erl() 2190, and since it has no
        ' Resume, the forward combo and every control loaded after it keep their designer values.
        ' The CheckedChanged calls near the end of Load are skipped as well.
        cmbDefaultQuickButtonSaveAsPdf.SelectedIndex = objGlobalSettings.intQuickSaveAsPdfDefault
        ' This assignment runs only if the line above succeeded. With six entries, a stored 6 or
        ' 7, both valid for the save combo, throws here and sends control to the handler. Erl()
        ' again reports 2190, so a report alone does not say which of the two combos failed.
        cmbDefaultQuickButtonForwardAsPdf.SelectedIndex = objGlobalSettings.intQuickForwardAsPdfDefault

2330:   chkExcludeAttachmentPDFs.Checked = objGlobalSettings.intExcludeAttachmentPDFs
2340:   chkContextMenuOnTop.Checked = objGlobalSettings.intContextMenuOnTop

2350:   cboMail1.SelectedItem = objGlobalSettings.strDefaultNameMail1
2360:   cboMail2.SelectedItem = objGlobalSettings.strDefaultNameMail2
2370:   cboMail3.SelectedItem = objGlobalSettings.strDefaultNameMail3
2380:   cboMail4.SelectedItem = objGlobalSettings.strDefaultNameMail4
2390:   cboMail5.SelectedItem = objGlobalSettings.strDefaultNameMail5
2400:   cboSeparatorMail.SelectedItem = objGlobalSettings.strDefaultNameSeparatorMail
2410:   cboSeparatorMail2.SelectedItem = objGlobalSettings.strDefaultNameSeparatorMail2
2420:   cboSeparatorMail3.SelectedItem = objGlobalSettings.strDefaultNameSeparatorMail3
2430:   cboSeparatorMail4.SelectedItem = objGlobalSettings.strDefaultNameSeparatorMail4

2440:   cboAppointment1.SelectedItem = objGlobalSettings.strDefaultNameAppointment1
2450:   cboAppointment2.SelectedItem = objGlobalSettings.strDefaultNameAppointment2
2460:   cboAppointment3.SelectedItem = objGlobalSettings.strDefaultNameAppointment3
2470:   cboAppointment4.SelectedItem = objGlobalSettings.strDefaultNameAppointment4
2480:   cboAppointment5.SelectedItem = objGlobalSettings.strDefaultNameAppointment5
2490:   cboSeparatorAppointment.SelectedItem = objGlobalSettings.strDefaultNameSeparatorAppointment
2500:   cboSeparatorAppointment2.SelectedItem = objGlobalSettings.strDefaultNameSeparatorAppointment2
2510:   cboSeparatorAppointment3.SelectedItem = objGlobalSettings.strDefaultNameSeparatorAppointment3
2520:   cboSeparatorAppointment4.SelectedItem = objGlobalSettings.strDefaultNameSeparatorAppointment4

2530:   cboTask1.SelectedItem = objGlobalSettings.strDefaultNameTask1
2540:   cboTask2.SelectedItem = objGlobalSettings.strDefaultNameTask2
2550:   cboTask3.SelectedItem = objGlobalSettings.strDefaultNameTask3
2560:   cboTask4.SelectedItem = objGlobalSettings.strDefaultNameTask4
2570:   cboTask5.SelectedItem = objGlobalSettings.strDefaultNameTask5
2580:   cboSeparatorTask.SelectedItem = objGlobalSettings.strDefaultNameSeparatorTask
2590:   cboSeparatorTask2.SelectedItem = objGlobalSettings.strDefaultNameSeparatorTask2
2600:   cboSeparatorTask3.SelectedItem = objGlobalSettings.strDefaultNameSeparatorTask3
2610:   cboSeparatorTask4.SelectedItem = objGlobalSettings.strDefaultNameSeparatorTask4

2620:   chkCheckNewVersion.Checked = objGlobalSettings.intCheckNewVersion

2630:   chkWatermarkPdfFileSystem.Checked = objGlobalSettings.intWatermarkPdfFileSystem
2640:   chkWatermarkPdfForwarded.Checked = objGlobalSettings.intWatermarkPdfForwarded
2650:   chkWatermarkPdfAppended.Checked = objGlobalSettings.intWatermarkPdfAppended
2660:   chkWatermarkPdfConverted.Checked = objGlobalSettings.intWatermarkPdfConverted
2670:   chkWatermarkPdfEmbedded.Checked = objGlobalSettings.intWatermarkPdfEmbeded
2680:   chkSecurityPdfEmbedded.Checked = objGlobalSettings.intSecurityPdfEmbeded
2690:   chkSecurityPdfFileSystem.Checked = objGlobalSettings.intSecurityPdfFileSystem
2700:   chkSecurityPdfForwarded.Checked = objGlobalSettings.intSecurityPdfForwarded
2710:   chkSecurityPdfAppended.Checked = objGlobalSettings.intSecurityPdfAppended
2720:   chkSecurityPdfConverted.Checked = objGlobalSettings.intSecurityPdfConverted
2730:   chkBatesPdfEmbedded.Checked = objGlobalSettings.intBatesPdfEmbeded
2740:   chkBatesPdfFileSystem.Checked = objGlobalSettings.intBatesPdfFileSystem
2750:   chkBatesPdfForwarded.Checked = objGlobalSettings.intBatesPdfForwarded
2760:   chkBatesPdfAppended.Checked = objGlobalSettings.intBatesPdfAppended
2770:   chkBatesPdfConverted.Checked = objGlobalSettings.intBatesPdfConverted
2780:   chkEmbedExemptedAttachmentsToPdf.Checked = objGlobalSettings.intEmbedExemptedAttachmentsToPdf

2790:   chk2PagesPDF.Checked = objGlobalSettings.int2PagesPDF
2800:   cmbPages.SelectedItem = objGlobalSettings.intPagesEmail

2810:   chkPrintEmailAttachmentNameInHeader.Checked = objGlobalSettings.intPrintEmailAttachmentNameInHeader
        ' Unlabeled like the other inserted lines, so an error here makes Erl() report 2810. The
        ' box gets its stored state before chkPrintEmailAttachmentNameInHeader_CheckedChanged is
        ' called with Nothing near the end of Load, so that call runs after both header-related
        ' boxes hold their saved states.
        chkPrefixReceivedTimeInBookmarkEntry.Checked = objGlobalSettings.intPrefixReceivedTimeInBookmarkEntry

2820:   If objGlobalSettings.intFileNameTitleLocation = 0 Then
2830:       optFileNameHeader.Checked = True
2840:   Else
2850:       optFileNamefooter.Checked = True
2860:   End If

2870:   cmbPages.Enabled = chk2PagesPDF.Checked

2880:   chkExcludeZIP.Checked = objGlobalSettings.intExcludeZIP
2890:   chkExcludeMSG.Checked = objGlobalSettings.intExcludeMSG
2900:   chkExcludeEML.Checked = objGlobalSettings.intExcludeEML

2910:   objGlobalSettings.Extensions.ToListBox(lbExtensions)
2920:   objGlobalSettings.Extensions2.ToListBox(lbExtensions2)
2930:   chkAddPageNumber.Checked = objGlobalSettings.intAddPageNumber

2940:   Select Case objGlobalSettings.intPageNumberLocation
            ' Uses the same 0 to 5 corner layout as IdentifierPlacement. Without a Case Else, an
            ' out-of-range value leaves all six options as they were.
            Case 0
2950:           optTopLeft.Checked = True
2960:       Case 1
2970:           optTopCenter.Checked = True
2980:       Case 2
2990:           optTopRight.Checked = True
3000:       Case 3
3010:           optBottomLeft.Checked = True
3020:       Case 4
3030:           optBottomCenter.Checked = True
3040:       Case 5
3050:           optBottomRight.Checked = True
3060:   End Select

3070:   chkAddTitleCaption.Checked = objGlobalSettings.intAddTitleCaption
3080:   tbTitleCaption.Text = objGlobalSettings.strTitleCaption

3090:   If objGlobalSettings.intTitleCaptionLocation = 0 Then
3100:       optTitleCaptionHeader.Checked = True
3110:   Else
3120:       optTitleCaptionFooter.Checked = True
3130:   End If

3140:   chkOutputAttachments_CheckedChanged(Nothing, Nothing)

3150:   tbTitleCaption.Enabled = chkAddTitleCaption.Checked
3160:   optTitleCaptionHeader.Enabled = chkAddTitleCaption.Checked
3170:   optTitleCaptionFooter.Enabled = chkAddTitleCaption.Checked

3180:   chkAddPagesCountInBookmark.Checked = objGlobalSettings.intAddPagesCountInBookmark
3190:   gbPageNumber.Enabled = chkAddPageNumber.Checked
3200:   chkPageNumberToAppendedPDF.Enabled = chkAddPageNumber.Checked

        'Is a flag saying 'Do not load the combo list ..
3210:   LoadTemplatesToComboBox(False)

3220:   Select Case objGlobalSettings.intConvertNewAttachmentToPdf
            ' 0 converts automatically, 1 prompts and 2 does nothing. Any other value checks none
            ' of the three.
            Case 0
3230:           optConvertNewAttachmentToPdfAuto.Checked = True
3240:       Case 1
3250:           optConvertNewAttachmentToPdfPrompt.Checked = True
3260:       Case 2
3270:           optConvertNewAttachmentToPdfNothing.Checked = True
3280:   End Select

3290:   chkConvertMsgToPdf.Checked = objGlobalSettings.intConvertMsgToPdf
3300:   chkDiscardMessageHeaders.Checked = objGlobalSettings.intDiscardMessageHeaders

3310:   chkEmbedAttachmentsInOriginalFormat.Checked = objGlobalSettings.intEmbedUnsupportedAttachmentsInOriginalFormat

3320:   chkUseMemoFirstPageEmail.Checked = objGlobalSettings.intUseMemoFirstPageEmailInPdf
3330:   chkRetainExistingBookmarksInCombinedPdf.Checked = objGlobalSettings.RetainExistingBookmarksInCombinedPdf

3340:   Select Case objGlobalSettings.intMsgSaveAsPdfChoice
            ' Values 0 to 4 map in the order portfolio, own PDFs, one PDF, ignore attachments,
            ' prompt. chkConvertMsgToPdf_CheckedChanged runs only after this, so it sees the
            ' chosen option.
            Case 0
3350:           optMsgSaveAsPdfPortfolio.Checked = True
3360:       Case 1
3370:           optMsgOwnPDFs.Checked = True
3380:       Case 2
3390:           optMsgOnePDF.Checked = True
3400:       Case 3
3410:           optMsgIgnoreAttachments.Checked = True
3420:       Case 4
3430:           optMsgPrompt.Checked = True
3440:   End Select

3450:   Call chkConvertMsgToPdf_CheckedChanged(Nothing, Nothing)

3460:   chkConvertZipToPdf.Checked = objGlobalSettings.intConvertZipToPdf

3470:   Select Case objGlobalSettings.intZipSaveAsPdfChoice
            ' The ZIP choices are numbered differently from the MSG choices: 0 here is own PDFs,
            ' while 0 for MSG is portfolio. ZIP has no portfolio or ignore option.
            Case 0
3480:           optZipOwnPDFs.Checked = True
3490:       Case 1
3500:           optZipOnePDF.Checked = True
3510:       Case 2
3520:           optZipPrompt.Checked = True
3530:   End Select

3540:   Call chkConvertZipToPdf_CheckedChanged(Nothing, Nothing)

3550:   tbTagIndividual.Text = objGlobalSettings.strTagToEmbeddedPDF1

3560:   If objGlobalSettings.intTagToEmbedPDFMode1 = 0 Then
3570:       optPrefixIndividual.Checked = True
3580:   Else
3590:       optSuffixIndividual.Checked = True
3600:   End If

3610:   Me.tbTagMergeAttachments.Text = objGlobalSettings.strTagToEmbeddedPDF2
3620:   Me.tbTagMergedEmailAttachments.Text = objGlobalSettings.strTagToEmbeddedPDF3

3630:   chkExcludeZipEmbed.Checked = objGlobalSettings.intExcludeZIPEmbed
3640:   chkExcludeMsgEmbed.Checked = objGlobalSettings.intExcludeMSGEmbed
3650:   chkExcludeEmlEmbed.Checked = objGlobalSettings.intExcludeEMLEmbed

3660:   tbForwardTo.Text = objGlobalSettings.strTo
3670:   tbForwardCC.Text = objGlobalSettings.strCC
3680:   tbForwardFrom.Text = objGlobalSettings.strFrom

3690:   chkFlagOriginalEmailAsCompleted.Checked = objGlobalSettings.intTagForwardedEmailAsComplete
3700:   tbFowardedSuffix.Text = objGlobalSettings.strForwardCompleteTag
3710:   tbFowardedSuffix.Enabled = chkFlagOriginalEmailAsCompleted.Checked

3720:   chkExcelPrintHeadings.Checked = objGlobalSettings.intExcelPrintHeadings
3730:   chkExcelPrintGridlines.Checked = objGlobalSettings.intExcelPrintGridlines

3740:   chkExcelCenterHorizontally.Checked = objGlobalSettings.intExcelCenterHorizontally
3750:   chkExcelCenterVertically.Checked = objGlobalSettings.intExcelCenterVertically

3760:   lblSignatureLogoSize.Visible = False

3770:   tbSignatureImagePath.Text = objGlobalSettings.strSignatureImagePath
3780:   If My.Computer.FileSystem.FileExists(tbSignatureImagePath.Text) Then
3790:       logoSignature.ImageLocation = tbSignatureImagePath.Text
3800:       lblSignatureLogoSize.Text = logoSignature.Width & " x " & logoSignature.Height
3810:       lblSignatureLogoSize.Visible = True
3820:   End If

3830:   chkImprintDateToSignature.Checked = objGlobalSettings.ImprintDateToSign

3840:   tbReason.Text = objGlobalSettings.SignatureReason
3850:   tbLocation.Text = objGlobalSettings.SignatureLocation

3860:   tbCRTFile.Text = objGlobalSettings.strSignatureCRTFile
3870:   tbSignaturePath.Text = objGlobalSettings.strSignaturePath
3880:   tbSignaturePassword.Text = objGlobalSettings.strSignaturePassword
3890:   chkAddSignature.Checked = objGlobalSettings.intAddSignature
3900:   chkSignaturePdfFileSystem.Checked = objGlobalSettings.intSignaturePdfFileSystem
3910:   chkSignaturePdfForwarded.Checked = objGlobalSettings.intSignaturePdfForwarded
3920:   chkSignaturePdfAppended.Checked = objGlobalSettings.intSignaturePdfAppended
3930:   chkSignaturePdfConverted.Checked = objGlobalSettings.intSignaturePdfConverted
3940:   chkSignaturePdfEmbedded.Checked = objGlobalSettings.intSignaturePdfEmbedded

3950:   optEncryptAll.Checked = objGlobalSettings.intEncryptAll
3960:   optEncryptContent.Checked = objGlobalSettings.intEncryptContent
3970:   optEncryptMetadata.Checked = objGlobalSettings.intEncryptMetadata
3980:   optEncryptEmbeddedFiles.Checked = objGlobalSettings.intEncryptEmbeddedFiles

3990:   cboPDFA.SelectedIndex = objGlobalSettings.intPdfConformanceLevel
4000:   cboImageDPI.SelectedIndex = objGlobalSettings.intImageDPI

4010:   chkEnableImageDpi.Checked = objGlobalSettings.intEnableImageDpi
4020:   cboImageDPI.Enabled = chkEnableImageDpi.Checked

4030:   chkAdvancedEncryptionSettings.Checked = objGlobalSettings.intApplyAdvancedEncryptionSettings

4040:   Select Case objGlobalSettings.intEncryptionAlgorithm
            ' This is the only Select with a Case Else. An unknown value, for example 7, shows AES
            ' 128 exactly as a stored 2 would, so the form never opens with no algorithm chosen.
            Case 0
4050:           optRC4_40.Checked = True
4060:       Case 1
4070:           optRC4_128.Checked = True
4080:       Case 2
4090:           optAES_128.Checked = True
4100:       Case 3
4110:           optAES_256.Checked = True
4120:       Case Else
4130:           optAES_128.Checked = True
4140:   End Select

4150:   Select Case objGlobalSettings.intConversionBatchMode
            ' 0 is all at once, 1 is batch async and 2 is batch sync. There is no fallback, so
            ' other values leave all three unchecked.
            Case 0
4160:           optProcessingAllAtOnce.Checked = True
4170:       Case 1
4180:           optProcessingInBatchAsync.Checked = True
4190:       Case 2
4200:           optProcessingInBatchSync.Checked = True
4210:   End Select
        ' Assigning the setting to the Text property turns it into its text form, so a stored 25
        ' shows as "25". The number is loaded whichever batch-mode option was checked above,
        ' including when none of the three was checked. An error here makes Erl() report 4210, the
        ' label of the End Select above.
        tbBatchNumber.Text = objGlobalSettings.intConversionBatchNumber

4220:   chkAddSignature_CheckedChanged(Nothing, Nothing)
4230:   chkAdvancedEncryptionSettings_CheckedChanged(Nothing, Nothing)
4240:   chkPrintEmailAttachmentNameInHeader_CheckedChanged(Nothing, Nothing)
4250:   chkUniqueIdentifier_CheckedChanged(Nothing, Nothing)

4260:   If IsEnterpriseSetup Then
4270:       chkCheckNewVersion.Visible = False
4280:   End If

4290:   lvMains.Items(0).Selected = True

4300:   Exit Sub

' Errors raised from label 740 until label 1220 never reach this point, because On Error Resume
' Next is in force there. That range covers the paper size list as well as the language and date
' format selections. There is no Resume, so after reporting, the form stays as far as it got:
' controls after the failing line keep their designer values. The handler is always passed the
' name "fSettings.Form_Load", whatever the method is called.
ErrorHandling:
4310:   subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.Form_Load")
    End Sub

End Class
