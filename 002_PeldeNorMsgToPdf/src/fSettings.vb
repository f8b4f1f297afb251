' Fills the settings form's controls when it loads, copying each stored value from
' objGlobalSettings onto a combo box, check box, option button, text box or list box. The fixed
' choice lists (paper sizes and date formats) and the field and separator combos are filled first,
' because the later SelectedItem assignments can only match entries already in a list. Integer
' codes for orientation, PDF optimization and page-number location each pick one option button.
' Two controls are then enabled or disabled to match their check boxes. Any error goes to a shared
' handler, which reports the last numbered line that was reached.
Imports PeldeNor.EmailToPDFHelper

Partial Public Class fSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the form's Load event. The paper-size combo gets 13 entries ending with an empty
    ''' one, so index 12 is blank. The date-format combo gets 24 entries starting with an empty one,
    ''' so index 0 is blank. Only the date-format selection is wrapped in On Error Resume Next with
    ''' Err.Clear, so a failure there is dropped and loading goes on. Every other failure goes to
    ''' ErrorHandler and leaves the remaining controls unset. Orientation 0 checks Portrait and any
    ''' other value checks Landscape; intPDFOptimizedFor works the same way with Quality and Size.
    ''' </summary>
    Private Sub fSettings_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

10:     On Error GoTo ErrorHandler

20:     With cboPaperSize
30:         .Items.Add("Letter")
40:         .Items.Add("Tabloid")
50:         .Items.Add("Ledger")
60:         .Items.Add("Legal")
70:         .Items.Add("Executive")
80:         .Items.Add("A3")
90:         .Items.Add("A4")
100:        .Items.Add("A5")
110:        .Items.Add("B4")
120:        .Items.Add("B5")
130:        .Items.Add("Note")
140:        .Items.Add("11x17")
150:        .Items.Add("")
160:    End With

170:    With cboDateFormat
180:        .Items.Add("")
190:        .Items.Add("yyyyMMdd.HHmmss")
200:        .Items.Add("yyyyMMdd_HHmmss")
210:        .Items.Add("yyyyMMdd-HHmmss")
220:        .Items.Add("yyyy.MM.dd.HH.mm.ss")
230:        .Items.Add("yyyy_MM_dd_HH_mm_ss")
240:        .Items.Add("yyyy-MM-dd-HH-mm-ss")
250:        .Items.Add("MM.dd.yyyy.HH.mm.ss")
260:        .Items.Add("MM_dd_yyyy_HH_mm_ss")
270:        .Items.Add("MM-dd-yyyy-HH-mm-ss")
280:        .Items.Add("dd.MM.yyyy.HH.mm.ss")
290:        .Items.Add("dd_MM_yyyy_HH_mm_ss")
300:        .Items.Add("dd-MM-yyyy-HH-mm-ss")
310:        .Items.Add("yyyyMMdd")
320:        .Items.Add("yyyy.MM.dd")
330:        .Items.Add("yyyy_MM_dd")
340:        .Items.Add("yyyy-MM-dd")
350:        .Items.Add("MM.dd.yyyy")
360:        .Items.Add("MM_dd_yyyy")
370:        .Items.Add("MM-dd-yyyy")
380:        .Items.Add("dd.MM.yyyy")
390:        .Items.Add("dd_MM_yyyy")
400:        .Items.Add("dd-MM-yyyy")
410:        .Items.Add("yyyyMMddHHmm")
420:    End With
430:    On Error Resume Next
440:    cboDateFormat.SelectedItem = objGlobalSettings.DateFormatToUse
450:    Err.Clear()
460:    On Error GoTo ErrorHandler

470:    LoadComboAttachmentFields(Me.cboAttachment1)
480:    LoadComboAttachmentFields(Me.cboAttachment2)

490:    LoadComboMailFields(Me.cboMail1)
500:    LoadComboMailFields(Me.cboMail2)
510:    LoadComboMailFields(Me.cboMail3)
520:    LoadComboMailFields(Me.cboMail4)
530:    LoadComboMailFields(Me.cboMail5)

540:    LoadComboAppointmentFields(Me.cboAppointment1)
550:    LoadComboAppointmentFields(Me.cboAppointment2)
560:    LoadComboAppointmentFields(Me.cboAppointment3)
570:    LoadComboAppointmentFields(Me.cboAppointment4)
580:    LoadComboAppointmentFields(Me.cboAppointment5)

590:    LoadComboTaskFields(Me.cboTask1)
600:    LoadComboTaskFields(Me.cboTask2)
610:    LoadComboTaskFields(Me.cboTask3)
620:    LoadComboTaskFields(Me.cboTask4)
630:    LoadComboTaskFields(Me.cboTask5)

640:    LoadComboSeparator(Me.cboSeparatorAttachment)
650:    LoadComboSeparator(Me.cboSeparatorAttachment2)
660:    LoadComboSeparator(Me.cboSeparatorMail)
670:    LoadComboSeparator(Me.cboSeparatorMail2)
680:    LoadComboSeparator(Me.cboSeparatorMail3)
690:    LoadComboSeparator(Me.cboSeparatorMail4)

700:    LoadComboSeparator(Me.cboSeparatorAppointment)
710:    LoadComboSeparator(Me.cboSeparatorAppointment2)
720:    LoadComboSeparator(Me.cboSeparatorAppointment3)
730:    LoadComboSeparator(Me.cboSeparatorAppointment4)

740:    LoadComboSeparator(Me.cboSeparatorTask)
750:    LoadComboSeparator(Me.cboSeparatorTask2)
760:    LoadComboSeparator(Me.cboSeparatorTask3)
770:    LoadComboSeparator(Me.cboSeparatorTask4)

780:    If objGlobalSettings.intPaperOrientation = 0 Then
790:        optOrientationPortrait.Checked = True
800:    Else
810:        optOrientationLandscape.Checked = True
820:    End If

830:    Me.cboPaperSize.SelectedIndex = GetSelectedIndexFromPaperSize(objGlobalSettings.intPaperSize)

840:    Me.chkOutputSubFolder.Checked = objGlobalSettings.intOutputToSubFolder
850:    Me.chkOutputSubFolderEmailToo.Checked = objGlobalSettings.intOutputEmailPDFToSubFolder
860:    Me.chkUseOriginalImageSize.Checked = objGlobalSettings.intUseImageOriginalSize
870:    Me.chkIgnorePassword.Checked = objGlobalSettings.intIgnorePassword
880:    Me.chkAddBookmark.Checked = objGlobalSettings.intAddBookmark
900:    Me.chkAddEmailBodyToIndividualPDFAttachment.Checked = objGlobalSettings.AddEmailBodyToIndividualPDFAttachment

910:    If objGlobalSettings.intPDFOptimizedFor = 0 Then
920:        Me.optionPDFOptimizationQuality.Checked = True
930:    Else
940:        Me.optionPDFOptimizationSize.Checked = True
950:    End If

960:    Me.chkEmailAtEnd.Checked = objGlobalSettings.intEmailAtEnd
970:    Me.chkIgnoreStylesInAttachment.Checked = objGlobalSettings.intIgnoreStylesInHTMLAttachment

980:    Me.cboAttachment1.SelectedItem = objGlobalSettings.strDefaultNameAttachment1
990:    Me.cboAttachment2.SelectedItem = objGlobalSettings.strDefaultNameAttachment2

1000:   Me.cboSeparatorAttachment.SelectedItem = objGlobalSettings.strDefaultNameSeparatorAttachment
1010:   Me.cboSeparatorAttachment2.SelectedItem = objGlobalSettings.strDefaultNameSeparatorAttachment2

1020:   Me.cboMail1.SelectedItem = objGlobalSettings.strDefaultNameMail1
1030:   Me.cboMail2.SelectedItem = objGlobalSettings.strDefaultNameMail2
1040:   Me.cboMail3.SelectedItem = objGlobalSettings.strDefaultNameMail3
1050:   Me.cboMail4.SelectedItem = objGlobalSettings.strDefaultNameMail4
1060:   Me.cboMail5.SelectedItem = objGlobalSettings.strDefaultNameMail5

1070:   Me.cboSeparatorMail.SelectedItem = objGlobalSettings.strDefaultNameSeparatorMail
1080:   Me.cboSeparatorMail2.SelectedItem = objGlobalSettings.strDefaultNameSeparatorMail2
1090:   Me.cboSeparatorMail3.SelectedItem = objGlobalSettings.strDefaultNameSeparatorMail3
1100:   Me.cboSeparatorMail4.SelectedItem = objGlobalSettings.strDefaultNameSeparatorMail4

1110:   Me.cboAppointment1.SelectedItem = objGlobalSettings.strDefaultNameAppointment1
1120:   Me.cboAppointment2.SelectedItem = objGlobalSettings.strDefaultNameAppointment2
1130:   Me.cboAppointment3.SelectedItem = objGlobalSettings.strDefaultNameAppointment3
1140:   Me.cboAppointment4.SelectedItem = objGlobalSettings.strDefaultNameAppointment4
1150:   Me.cboAppointment5.SelectedItem = objGlobalSettings.strDefaultNameAppointment5

1160:   Me.cboSeparatorAppointment.SelectedItem = objGlobalSettings.strDefaultNameSeparatorAppointment
1170:   Me.cboSeparatorAppointment2.SelectedItem = objGlobalSettings.strDefaultNameSeparatorAppointment2
1180:   Me.cboSeparatorAppointment3.SelectedItem = objGlobalSettings.strDefaultNameSeparatorAppointment3
1190:   Me.cboSeparatorAppointment4.SelectedItem = objGlobalSettings.strDefaultNameSeparatorAppointment4

1200:   Me.cboTask1.SelectedItem = objGlobalSettings.strDefaultNameTask1
1210:   Me.cboTask2.SelectedItem = objGlobalSettings.strDefaultNameTask2
1220:   Me.cboTask3.SelectedItem = objGlobalSettings.strDefaultNameTask3
1230:   Me.cboTask4.SelectedItem = objGlobalSettings.strDefaultNameTask4
1240:   Me.cboTask5.SelectedItem = objGlobalSettings.strDefaultNameTask5

1250:   Me.cboSeparatorTask.SelectedItem = objGlobalSettings.strDefaultNameSeparatorTask
1260:   Me.cboSeparatorTask2.SelectedItem = objGlobalSettings.strDefaultNameSeparatorTask2
1270:   Me.cboSeparatorTask3.SelectedItem = objGlobalSettings.strDefaultNameSeparatorTask3
1280:   Me.cboSeparatorTask4.SelectedItem = objGlobalSettings.strDefaultNameSeparatorTask4

1290:   Me.chkEmbedExemptedAttachmentsToPdf.Checked = objGlobalSettings.intEmbedExemptedAttachmentsToPdf
1300:   Me.chkIncludeMarkup.Checked = objGlobalSettings.intIncludeMarkup
1310:   Me.chkExcludeZIP.Checked = objGlobalSettings.intExcludeZIP
1320:   Me.chkExcludeMSG.Checked = objGlobalSettings.intExcludeMSG
1330:   Me.chkExcludeEML.Checked = objGlobalSettings.intExcludeEML

1340:   objGlobalSettings.Extensions.ToListBox(Me.lbExtensions)

1350:   Me.chkAddPageNumber.Checked = objGlobalSettings.intAddPageNumber
1360:   Select Case objGlobalSettings.intPageNumberLocation
            ' Location codes 0 to 3 check Top, Bottom, Left or Right. Any other value checks none
            ' of the four buttons. Where the stored flags are numeric, assigning them to Checked
            ' turns 0 into False and any other value into True. The caption text box and the
            ' page-number group are enabled only after their check boxes are set, so their
            ' starting state follows the loaded values. For example, an intAddPageNumber of 0
            ' leaves gbPageNumber disabled until the user checks the box.
            Case 0
1370:           Me.optTop.Checked = True
1380:       Case 1
1390:           Me.optBottom.Checked = True
1400:       Case 2
1410:           Me.optLeft.Checked = True
1420:       Case 3
1430:           Me.optRight.Checked = True
1440:   End Select
1450:   Me.chkAddFooterCaption.Checked = objGlobalSettings.intAddTitleCaption
1460:   Me.tbFooterCaption.Text = objGlobalSettings.strTitleCaption

1470:   Me.tbFooterCaption.Enabled = chkAddFooterCaption.Checked
1480:   Me.gbPageNumber.Enabled = chkAddPageNumber.Checked

1500:   LoadTemplatesToComboBox(False)

1510:   Me.chkPDFACompliant.Checked = objGlobalSettings.intPDFACompliant
1520:   Me.chkPDFGrayscale.Checked = objGlobalSettings.intPDFGrayscale
1530:   Me.chkDiscardMessageHeaders.Checked = objGlobalSettings.intDiscardMessageHeaders
1540:   Me.chkDiscardEmailAddresses.Checked = objGlobalSettings.intDiscardEmailAddresses
1550:   Me.chkEmbedAttachmentsInOriginalFormat.Checked = objGlobalSettings.intEmbedUnsupportedAttachmentsInOriginalFormat
1560:   Me.chkEmbedPasswordProtectedPdfs.Checked = objGlobalSettings.intEmbedPasswordProtectedPdfs

1570:   Me.tabMain.SelectedIndex = intTab

1580:   Exit Sub

' This label is reached only through On Error GoTo, because Exit Sub ends the normal path first.
' Erl returns the last numeric label passed before the fault. For example, it returns 830 if
' mapping intPaperSize to a combo index fails. New statements therefore need their own numbers, or
' their errors are reported under the preceding label. The handler reports once and the sub then
' ends, so controls after the failing line are not filled by this method and tabMain is not moved
' to intTab.
ErrorHandler:
1590:   subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fSettings.Form_Load")

    End Sub

End Class
