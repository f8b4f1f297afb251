' Fills in the settings form's visible text from the LANG_ constants: the window title, the
' checkboxes, labels, option buttons, group boxes and the Save and Exit buttons. The tab page
' titles are set to empty strings. Every statement carries a line number. On Error sends any
' runtime error to the handler at the end of the sub, where Erl() reports which of those numbered
' lines failed.
Partial Public Class fSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses can attach event handlers to this group box;
    ''' setupCaptions gives it no caption.
    ''' </summary>
    Private WithEvents GroupBox23 As GroupBox

    Private WithEvents GroupBox30 As GroupBox

    '2. setup captions of controls


    Private Sub setupCaptions()
10:     On Error GoTo ErrorHandler

20:     Me.Text = LANG_OUTPUT_SETTINGS

30:     Me.tpQuickExport.Text = ""
40:     Me.tpAttachments.Text = ""
50:     Me.tpCompose.Text = ""
60:     Me.tpNaming.Text = ""
70:     Me.tpEmbedPdf.Text = ""
80:     Me.tpExemptedExtensions.Text = ""
90:     Me.tpWatermark.Text = ""
100:    Me.tpSecurity.Text = ""
110:    Me.tpBates.Text = ""
120:    Me.tpForward.Text = ""
130:    Me.tpPdfOutput.Text = ""
140:    Me.tpOverwrite.Text = ""
150:    Me.tpUI.Text = ""

160:
170:
180:
190:
200:
        'PAGE pdfoutput
220:    Me.chkEmailAtEnd.Text = LANG_PUT_EMAIL_AT_THE_END_PDF
230:    Me.chkOutputSubFolder.Text = LANG_OUTPUT_TO_SUBFOLDER
240:    Me.chkExcludeAttachmentPDFs.Text = LANG_EXCLUDE_ATTACHMENTS_WHEN_FORWARDING

260:    Me.lblForOutlookMailItem.Text = LANG_MAIL
270:    Me.lblForOutlookAppointmentItem.Text = LANG_APPOINTMENT
280:    Me.lblForOutlookTaskItem.Text = LANG_TASK
290:    Me.lblRibbonRestartRequired.Text = LANG_lblRibbonRestartRequired
        'PAGE overwrite
350:    Me.gbAppendExistingPDF.Text = LANG_WHEN_APPENDING_TO_EXISTING_PDF
360:    Me.OptionAppendExisting.Text = LANG_OUTPUT_EXISTING_PDF
370:    Me.OptionAppendNewFile.Text = LANG_OUTPUT_NEW_FILE
380:    Me.gbAttachmentsOutput.Text = LANG_ATTACHMENTS_OUTPUT
390:    Me.chkOutputAttachments.Text = LANG_OUTPUT_ATTACHMENTS_TO_SUBFOLDER
400:    Me.chkExcludeInlineImages.Text = LANG_INLINE_IMAGES
410:    Me.chkExcludeHiddenAttachments.Text = LANG_EXCLUDE_HIDDEN_ATTACHMENTS
420:    Me.chkOverwriteFiles.Text = LANG_OVERWRITE_EXISTING_DOC
430:    Me.chkExcludeAutoDocuments.Text = LANG_EXCLUDE_ATTACHMNETS_OUTPUT_AUTO


440:    Me.gbPageSetup.Text = LANG_PAGE_SETUP
450:    Me.lblPaperSize.Text = LANG_PAPER_SIZE
460:    Me.lblOrientation.Text = LANG_ORIENTATION
470:    Me.optOrientationPortrait.Text = LANG_PORTRAIT
480:    Me.optOrientationLandscape.Text = LANG_LANDSCAPE
        'PAGE UI
490:    Me.lblSelectLang.Text = LANG_CHOOSE_A_LANGUAGE
500:    Me.chkContextMenuOnTop.Text = LANG_CONTEXT_MENU_ON_TOP
510:    Me.chkCheckNewVersion.Text = LANG_AUTO_CHECK_NEW_VERSION_FROM_WWW
520:    Me.chkExcludeZIP.Text = LANG_EXCLUDE_ZIP
530:    Me.chkExcludeMSG.Text = LANG_EXCLUDE_MSG
540:    Me.chkExcludeEML.Text = LANG_EXCLUDE_EML

        'BUTTON BAR
550:    Me.cmdSave.Text = LANG_SAVE
560:    Me.cmdExit.Text = LANG_EXIT

570:    Exit Sub
' Exit Sub at 570 keeps a successful run from falling into this handler. After an error, the
' handler passes the message, the error number, the last numbered line reached and the routine
' name to subGlobalErrorHandler. The sub then ends without resuming, so captions after the failing
' line keep their designer text.
ErrorHandler:
580:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "fSettings.setupCaptions")
    End Sub

End Class
