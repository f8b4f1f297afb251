' Fills the Bates and security ribbon combo boxes from profile files in the templates folder. Each
' combo's default comes from the shared objGlobalSettings, which is created and read the first
' time it is needed. Caption/index helpers convert between a combo entry and its position, where
' position 0 is the blank entry added ahead of the profiles. The ribbon-before-create handler does
' its work only once: it moves the context-menu items above Copy when the registry says so, fills
' all three combos, and sets captions and license visibility. Every click handler passes an export
' mode, usually with 17 and False, to an export, forward or append routine.
Imports PeldeNor.EmailToPDFHelper

Partial Public Class DEOAddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Rebuilds cmbDefaultBates from scratch on each call. A blank or missing folder path leaves
    ''' the combo with no entries at all. Once the folder exists, a blank " " entry goes in at index
    ''' 0 even if the folder holds no files. One entry per .bprofile file follows, in the order
    ''' GetFiles returns the paths.
    ''' </summary>
    Public Sub UpdateBatesComboBox()
10:     On Error GoTo ErrorHandler:


        ' Declared as Object, so the Caption assignments below are bound late at run time.
        Dim itmNewItem As Object
        ' Path from mTemplates.GetTemplatesFolder; an empty string ends the rebuild before any
        ' entry is added.
        Dim strTemplateFolder As String
        ' Holds the full paths from GetFiles, which lists only the top level of the folder;
        ' subfolders are not searched.
        Dim r As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
        ' Gets a caption for every file, but the value is used only when the extension matches.
        Dim str As String

        'Clear the segments first
20:     cmbDefaultBates.Items.Clear()

        'Find templates folder
30:     strTemplateFolder = PeldeNor.EmailToPDFHelper.mTemplates.GetTemplatesFolder
40:     r = Nothing

50:     If strTemplateFolder = "" Then Exit Sub

60:     If Not My.Computer.FileSystem.DirectoryExists(strTemplateFolder) Then
            ' Leaving here, after the Clear, keeps the combo empty instead of showing profiles
            ' from an earlier folder.
            Exit Sub
        End If
70:     itmNewItem = Nothing
80:     itmNewItem = New AddinExpress.MSO.ADXRibbonItem(components)
90:     itmNewItem.caption = " "
100:    Me.cmbDefaultBates.Items.Add(itmNewItem)

110:    str = ""

120:    r = My.Computer.FileSystem.GetFiles(strTemplateFolder)
130:    If r Is Nothing Then Exit Sub
140:    If r.Count = 0 Then Exit Sub
150:    For Each strFilename As String In r
160:        str = PeldeNor.EmailToPDFHelper.mFileHandling.GetFileNameWithoutExtension(strFilename)

170:        If LCase(Right(strFilename, Len(".bprofile"))) = ".bprofile" Then
180:            itmNewItem = New AddinExpress.MSO.ADXRibbonItem(components)
190:            itmNewItem.Caption = str
200:            Me.cmbDefaultBates.Items.Add(itmNewItem)
210:        End If
220:    Next

230:    If objGlobalSettings Is Nothing Then
            ' Created and read only when no instance exists yet, so settings already loaded
            ' elsewhere in the add-in are reused and not read again.
            objGlobalSettings = New PeldeNor.EmailToPDFHelper.cSettings
            objGlobalSettings.ReadSettings()
        End If

240:    If Trim(objGlobalSettings.DefaultTemplateBates1) <> "" Then
250:        Me.cmbDefaultBates.SelectedItemIndex = Me.GetIndexBatesIndex(objGlobalSettings.DefaultTemplateBates1)
260:    Else
270:        Me.cmbDefaultBates.SelectedItemIndex = 0
280:    End If
290:    Exit Sub

' Erl reports the last numbered line reached, so a failure while creating the settings object
' reports 230, the number of the If above it.
ErrorHandler:
300:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "Toolbar.Explorer.UpdateBatesComboBox")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Returns the position of the first cmbDefaultBates entry whose caption equals strBates,
    ''' counting from 0. For entries " ", "A", "B" and strBates "B", the counter steps past " " and
    ''' "A" and returns 2. Duplicate captions resolve to the earliest one. No match, or an error,
    ''' gives 0, which selects the blank entry that UpdateBatesComboBox puts first.
    ''' </summary>
    Private Function GetIndexBatesIndex(strBates As String) As Integer
10:     On Error GoTo ErrorHandler:

20:     Dim intIndex As Integer = 0
30:     Dim booFound As Boolean = False
        ' Typed as ADXRibbonItem, so each element of Items is cast during the For Each.
        Dim itmMenuItem As AddinExpress.MSO.ADXRibbonItem

40:     For Each itmMenuItem In Me.cmbDefaultBates.Items
50:         If itmMenuItem.Caption = strBates Then
60:             booFound = True
70:             Exit For
80:         Else
90:             intIndex = intIndex + 1
100:        End If
        Next
110:    If booFound = False Then intIndex = 0

120:    GetIndexBatesIndex = intIndex
130:    Exit Function

' The function value is never assigned on this path, so the caller receives 0.
ErrorHandler:
140:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "Toolbar.Explorer.GetIndexBatesIndex")
        Exit Function
    End Function

    ''' <summary>
    ''' Same caption-to-position scan as the Bates version, applied to cmbDefaultWatermark; an
    ''' unknown name yields 0.
    ''' </summary>
    Private Function GetIndexWatermarkIndex(strWatermark As String) As Integer
10:     On Error GoTo ErrorHandler:

20:     Dim intIndex As Integer = 0
30:     Dim booFound As Boolean = False
        Dim itmMenuItem As AddinExpress.MSO.ADXRibbonItem

40:     For Each itmMenuItem In Me.cmbDefaultWatermark.Items
50:         If itmMenuItem.Caption = strWatermark Then
60:             booFound = True
70:             Exit For
80:         Else
90:             intIndex = intIndex + 1
100:        End If
        Next
110:    If booFound = False Then intIndex = 0

120:    GetIndexWatermarkIndex = intIndex
130:    Exit Function

ErrorHandler:
140:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "Toolbar.Explorer.GetIndexWatermarkIndex")
        Exit Function
    End Function
    ''' <summary>
    ''' Caption-to-position scan over cmbDefaultSecurity. UpdateSecurityComboBox uses it to
    ''' preselect DefaultTemplateSecurity1 and falls back to 0 when the name is absent.
    ''' </summary>
    Private Function GetIndexSecurityIndex(strSecurity As String) As Integer
10:     On Error GoTo ErrorHandler:

20:     Dim intIndex As Integer = 0
30:     Dim booFound As Boolean = False
        Dim itmMenuItem As AddinExpress.MSO.ADXRibbonItem

40:     For Each itmMenuItem In Me.cmbDefaultSecurity.Items
50:         If itmMenuItem.Caption = strSecurity Then
60:             booFound = True
70:             Exit For
80:         Else
90:             intIndex = intIndex + 1
100:        End If
        Next
110:    If booFound = False Then intIndex = 0

120:    GetIndexSecurityIndex = intIndex
130:    Exit Function

ErrorHandler:
140:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "Toolbar.Explorer.GetIndexSecurityIndex")
        Exit Function
    End Function

    ''' <summary>
    ''' Inverse of GetIndexSecurityIndex: walks cmbDefaultSecurity counting positions and returns
    ''' the caption at intSelectedIndex. A negative index, or one at or past the item count, never
    ''' matches, so the empty string comes back. With entries " " and "A", index 1 returns "A" and
    ''' index 0 returns the single space.
    ''' </summary>
    Private Function GetIndexSecurityText(intSelectedIndex As Integer) As String
10:     On Error GoTo ErrorHandler:

20:     Dim intIndex As Integer = 0
30:     Dim strCaption As String = ""
        Dim itmMenuItem As AddinExpress.MSO.ADXRibbonItem

40:     For Each itmMenuItem In Me.cmbDefaultSecurity.Items
50:         If intIndex = intSelectedIndex Then
60:             strCaption = itmMenuItem.Caption
70:             Exit For
80:         End If
90:         intIndex = intIndex + 1
100:    Next

110:    GetIndexSecurityText = strCaption
120:    Exit Function

' The return value is not assigned on this path, so an error yields Nothing rather than the empty
' string.
ErrorHandler:
130:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "Toolbar.Explorer.GetIndexSecurityText")
        Exit Function
    End Function

    ''' <summary>
    ''' Index-to-caption lookup over cmbDefaultWatermark; a position outside the list returns the
    ''' empty string.
    ''' </summary>
    Private Function GetIndexWatermarkText(intSelectedIndex As Integer) As String
10:     On Error GoTo ErrorHandler:

20:     Dim intIndex As Integer = 0
30:     Dim strCaption As String = ""
        Dim itmMenuItem As AddinExpress.MSO.ADXRibbonItem

40:     For Each itmMenuItem In Me.cmbDefaultWatermark.Items
50:         If intIndex = intSelectedIndex Then
60:             strCaption = itmMenuItem.Caption
70:             Exit For
80:         End If
90:         intIndex = intIndex + 1
100:    Next

110:    GetIndexWatermarkText = strCaption
120:    Exit Function

ErrorHandler:
130:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "Toolbar.Explorer.GetIndexWatermarkText")
        Exit Function
    End Function

    ''' <summary>
    ''' Index-to-caption lookup over cmbDefaultBates. Index 0 gives the blank " " entry whenever
    ''' UpdateBatesComboBox has found the folder.
    ''' </summary>
    Private Function GetIndexBatesText(intSelectedIndex As Integer) As String
10:     On Error GoTo ErrorHandler:

20:     Dim intIndex As Integer = 0
30:     Dim strCaption As String = ""
        Dim itmMenuItem As AddinExpress.MSO.ADXRibbonItem

40:     For Each itmMenuItem In Me.cmbDefaultBates.Items
50:         If intIndex = intSelectedIndex Then
60:             strCaption = itmMenuItem.Caption
70:             Exit For
80:         End If
90:         intIndex = intIndex + 1
100:    Next

110:    GetIndexBatesText = strCaption
120:    Exit Function

ErrorHandler:
130:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "Toolbar.Explorer.GetIndexBatesText")
        Exit Function
    End Function
    ''' <summary>
    ''' Rebuilds cmbDefaultSecurity the same way as the Bates combo, but from .sprofile files. Here
    ''' the blank " " entry is added only after GetFiles has returned at least one file. An existing
    ''' but empty folder therefore leaves this combo with no entries, and its selection is not set.
    ''' </summary>
    Public Sub UpdateSecurityComboBox()
10:     On Error GoTo ErrorHandler:

        Dim itmNewItem As Object
        Dim strTemplateFolder As String
        Dim r As System.Collections.ObjectModel.ReadOnlyCollection(Of String)
        Dim str As String


        'Clear the segments first
20:     cmbDefaultSecurity.Items.Clear()

        'Find templates folder
30:     strTemplateFolder = PeldeNor.EmailToPDFHelper.mTemplates.GetTemplatesFolder

40:     If strTemplateFolder = "" Then Exit Sub
50:     r = Nothing
60:     If Not My.Computer.FileSystem.DirectoryExists(strTemplateFolder) Then
            ' Exits with the combo cleared; SelectedItemIndex is not touched on this path.
            Exit Sub
        End If
70:     r = My.Computer.FileSystem.GetFiles(strTemplateFolder)
80:     If r Is Nothing Then Exit Sub
90:     If r.Count = 0 Then Exit Sub

100:    itmNewItem = Nothing
110:    itmNewItem = New AddinExpress.MSO.ADXRibbonItem(components)
120:    itmNewItem.caption = " "
130:    Me.cmbDefaultSecurity.Items.Add(itmNewItem)

140:    str = ""

150:    For Each strFilename As String In r
160:        str = PeldeNor.EmailToPDFHelper.mFileHandling.GetFileNameWithoutExtension(strFilename)

170:        If LCase(Right(strFilename, Len(".sprofile"))) = ".sprofile" Then
180:            itmNewItem = New AddinExpress.MSO.ADXRibbonItem(components)
190:            itmNewItem.Caption = str
200:            Me.cmbDefaultSecurity.Items.Add(itmNewItem)
210:        End If
220:    Next

230:    If objGlobalSettings Is Nothing Then
            ' Whichever of the two combo updates first reaches this step creates and loads the
            ' shared settings; the other reuses them.
            objGlobalSettings = New PeldeNor.EmailToPDFHelper.cSettings
            objGlobalSettings.ReadSettings()
        End If

240:    If Trim(objGlobalSettings.DefaultTemplateSecurity1) <> "" Then
250:        Me.cmbDefaultSecurity.SelectedItemIndex = GetIndexSecurityIndex(objGlobalSettings.DefaultTemplateSecurity1)
260:    Else
270:        Me.cmbDefaultSecurity.SelectedItemIndex = 0
280:    End If
290:    Exit Sub

ErrorHandler:
300:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "Toolbar.Explorer.UpdateSecurityComboBox")
        Exit Sub
    End Sub

    ''' <summary>
    ''' The ribbonId parameter is never read. The blnRibbonLoaded flag lets only the first
    ''' invocation do the work, so later ribbons in the same session neither add combo entries again
    ''' nor repeat the captions and repositioning. The flag is set before the work starts, so a
    ''' failure part-way through is not retried on a later call.
    ''' </summary>
    Private Sub AddinModule_OnRibbonBeforeCreate(ByVal sender As Object, ByVal ribbonId As String) Handles Me.OnRibbonBeforeCreate
        ' handles on create ribbons
        ' ribbonID: name of the ribbon
10:     On Error GoTo ErrorHandler:

20:     If blnRibbonLoaded = True Then Exit Sub
30:     blnRibbonLoaded = True

40:     ContextMenuOnTop = ReadSettingFromRegistry("", "intContextMenuOnTop", "1")
50:     If ContextMenuOnTop Then
            'Reposition buttons above copy.
60:         AdxContextSep0.InsertBeforeId = "Copy"
70:         cmdSaveAsPDF_C.InsertBeforeId = "Copy"

80:         AdxContextSep1.InsertBeforeId = "Copy"
90:         cmdForwardAsPDF_C.InsertBeforeId = "Copy"

100:        AdxContextSep2.InsertBeforeId = "Copy"
110:        cmdAppendToPDF_C.InsertBeforeId = "Copy"

120:        AdxContextSep3.InsertBeforeId = "Copy"
130:        cmdEmbedPDFContext.InsertBeforeId = "Copy"
140:        AdxContextSep44.InsertBeforeId = "Copy"
150:    End If

160:    UpdateWatermarkComboBox()
170:    UpdateSecurityComboBox()
        ' Filled after the watermark and security combos. If objGlobalSettings is still Nothing,
        ' the first of the two shown updates to reach its settings step creates and reads it.
        Me.UpdateBatesComboBox()


        'Changes the Caption of the Context Menu items
190:    objExplorerRibbonTabGroup.Caption = "PeldeNor Email to PDF (" & fncAppVersion() & ")"
200:    DEORibbonInspectorTabGroup.Caption = "PeldeNor Email to PDF (" & fncAppVersion() & ")"

210:    objExplorerAttachmentsGroup.Caption = "PeldeNor Email to PDF"
220:    objExplorerRibbonTab.Caption = "PeldeNor Email to PDF"
230:    DEORibbonInspectorTab.Caption = "PeldeNor Email to PDF"
240:    objExplorerAttachmentsContext.Caption = "PeldeNor Email to PDF"
        ' Set up Visibility of Ribbon items depending on LicenseLevel
250:    SetExplorerButtonsLicenseVisibility()
260:    Exit Sub

' Errors raised inside the combo updates are trapped there and do not reach this handler.
ErrorHandler:
270:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "Toolbar.AddinModule_OnRibbonBeforeLoad")
        Exit Sub
    End Sub

    ''' <summary>
    ''' All teardown on AddinFinalize is handed to subEnd; nothing else is released here.
    ''' </summary>
    Private Sub DEOAddinModule_AddinFinalize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.AddinFinalize
        Call subEnd()
    End Sub

    ''' <summary>
    ''' Runs subKillAddinObjects on Outlook's Quit event under Resume Next, so a teardown failure
    ''' cannot raise out of the handler. Err is cleared afterwards so no error state is left behind.
    ''' </summary>
    Private Sub adxOutlookEvents_Quit(ByVal sender As Object, ByVal e As System.EventArgs) Handles adxOutlookEvents.Quit
        ' handles when Outlook shuts down
10:     On Error Resume Next
        Call subKillAddinObjects()
30:     Err.Clear()
    End Sub

    Private Sub cmdSaveAsSeparatePDFs_E_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdSaveAsSeparatePDFs_E.OnClick
10:     On Error GoTo ErrorHandler:

        ' This call has no line number, so the error handler receives Erl as 10 for any failure
        ' inside it; the same holds for every click handler below.
        Call subSaveToFile(17, mGlobal.enPDFExportMode.SaveAsSeparatePDFs, False)

110:    Exit Sub

ErrorHandler:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdSaveAsSeparatePDFs_E_OnClick")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Same hand-off to subSaveToFile as the other _E save commands, with
    ''' CombineAttachmentsIntoOnePDF as the mode.
    ''' </summary>
    Private Sub cmdCombineAttachmentsIntoOnePDF_E_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCombineAttachmentsIntoOnePDF_E.OnClick
10:     On Error GoTo ErrorHandler:

        Call subSaveToFile(17, mGlobal.enPDFExportMode.CombineAttachmentsIntoOnePDF, False)

110:    Exit Sub

ErrorHandler:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdCombineAttachmentsIntoOnePDF_E_OnClick")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Passes CombineAllIntoOnePDF to subSaveToFile, the third mode of the _E save family.
    ''' </summary>
    Private Sub cmdCombineAllIntoOnePDF_E_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCombineAllIntoOnePDF_E.OnClick
10:     On Error GoTo ErrorHandler:

        Call subSaveToFile(17, mGlobal.enPDFExportMode.CombineAllIntoOnePDF, False)

110:    Exit Sub

ErrorHandler:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdCombineAllIntoOnePDF_E_OnClick")
        Exit Sub
    End Sub

    ''' <summary>
    ''' The unsuffixed and _C export commands call ExportSelectedItemsSingleMode instead of
    ''' subSaveToFile, with the same 17 and False arguments as the _E and _I commands.
    ''' </summary>
    Private Sub cmdSaveAsSeparatePDFs_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdSaveAsSeparatePDFs.OnClick
10:     On Error GoTo ErrorHandler:

        Call ExportSelectedItemsSingleMode(17, mGlobal.enPDFExportMode.SaveAsSeparatePDFs, False)

110:    Exit Sub

ErrorHandler:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdSaveAsSeparatePDFs_OnClick")
        Exit Sub
    End Sub

    ''' <summary>
    ''' The Handles clause ties this method to cmdCombineAttachmentsIntoOnePDF, although its own
    ''' name differs from that control.
    ''' </summary>
    Private Sub cmdCombineAttachmentsIntoOnePDF_MergedAttachments_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCombineAttachmentsIntoOnePDF.OnClick
10:     On Error GoTo ErrorHandler:

        Call ExportSelectedItemsSingleMode(17, mGlobal.enPDFExportMode.CombineAttachmentsIntoOnePDF, False)

110:    Exit Sub

ErrorHandler:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdCombineAttachmentsIntoOnePDF_MergedAttachments_OnClick")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Completes the unsuffixed export family with the combine-everything mode.
    ''' </summary>
    Private Sub cmdCombineAllIntoOnePDF_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCombineAllIntoOnePDF.OnClick
10:     On Error GoTo ErrorHandler:

        Call ExportSelectedItemsSingleMode(17, mGlobal.enPDFExportMode.CombineAllIntoOnePDF, False)

110:    Exit Sub

ErrorHandler:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdCombineAllIntoOnePDF_OnClick")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Unsuffixed forward commands go through AttachAndForwardSelectedItemsSingleMode; the _I
    ''' forward commands use subAttachAndForward instead.
    ''' </summary>
    Private Sub cmdForwardRibbonPDFcmdForwardAsSeparatePDFs_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardAsSeparatePDFs.OnClick
10:     On Error GoTo ErrorHandler:

        Call AttachAndForwardSelectedItemsSingleMode(17, mGlobal.enPDFExportMode.SaveAsSeparatePDFs, False)

110:    Exit Sub

ErrorHandler:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdForwardRibbonPDFcmdForwardAsSeparatePDFs_OnClick")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Forward command in CombineAttachmentsIntoOnePDF mode, through the same routine as the
    ''' separate-PDF forward above.
    ''' </summary>
    Private Sub cmdForwardCombineAttachmentsIntoOnePDF_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardCombineAttachmentsIntoOnePDF.OnClick
10:     On Error GoTo ErrorHandler:

        Call AttachAndForwardSelectedItemsSingleMode(17, mGlobal.enPDFExportMode.CombineAttachmentsIntoOnePDF, False)

110:    Exit Sub

ErrorHandler:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdForwardCombineAttachmentsIntoOnePDF_OnClick")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Forward command that combines everything into one PDF before forwarding.
    ''' </summary>
    Private Sub cmdForwardCombineAllIntoOnePDF_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardCombineAllIntoOnePDF.OnClick
10:     On Error GoTo ErrorHandler:

        Call AttachAndForwardSelectedItemsSingleMode(17, mGlobal.enPDFExportMode.CombineAllIntoOnePDF, False)

110:    Exit Sub

ErrorHandler:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdForwardCombineAllIntoOnePDF_OnClick")
        Exit Sub
    End Sub

    ''' <summary>
    ''' The _I forward commands pass the three modes to subAttachAndForward, in the same order as
    ''' the other families.
    ''' </summary>
    Private Sub cmdForwardAsSeparatePDFs_I_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardAsSeparatePDFs_I.OnClick
10:     On Error GoTo ErrorHandler:

        Call subAttachAndForward(17, mGlobal.enPDFExportMode.SaveAsSeparatePDFs, False)

110:    Exit Sub

ErrorHandler:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdForwardAsSeparatePDFs_I_OnClick")
        Exit Sub
    End Sub

    Private Sub cmdForwardCombineAttachmentsIntoOnePDF_I_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardCombineAttachmentsIntoOnePDF_I.OnClick
10:     On Error GoTo ErrorHandler:

        Call subAttachAndForward(17, mGlobal.enPDFExportMode.CombineAttachmentsIntoOnePDF, False)

110:    Exit Sub

ErrorHandler:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdForwardCombineAttachmentsIntoOnePDF_I_OnClick")
        Exit Sub
    End Sub

    Private Sub cmdForwardCombineAllIntoOnePDF_I_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdForwardCombineAllIntoOnePDF_I.OnClick
10:     On Error GoTo ErrorHandler:

        Call subAttachAndForward(17, mGlobal.enPDFExportMode.CombineAllIntoOnePDF, False)

110:    Exit Sub

ErrorHandler:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdForwardCombineAllIntoOnePDF_I_OnClick")
        Exit Sub
    End Sub

    ''' <summary>
    ''' The _I save commands make exactly the same subSaveToFile calls as the _E save handlers.
    ''' </summary>
    Private Sub cmdSaveAsSeparatePDFs_I_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdSaveAsSeparatePDFs_I.OnClick
10:     On Error GoTo ErrorHandler:

        Call subSaveToFile(17, mGlobal.enPDFExportMode.SaveAsSeparatePDFs, False)

110:    Exit Sub

ErrorHandler:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdSaveAsSeparatePDFs_I_OnClick")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Same subSaveToFile call as cmdCombineAttachmentsIntoOnePDF_E_OnClick.
    ''' </summary>
    Private Sub cmdCombineAttachmentsIntoOnePDF_I_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCombineAttachmentsIntoOnePDF_I.OnClick
10:     On Error GoTo ErrorHandler:

        Call subSaveToFile(17, mGlobal.enPDFExportMode.CombineAttachmentsIntoOnePDF, False)

110:    Exit Sub

ErrorHandler:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdCombineAttachmentsIntoOnePDF_I_OnClick")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Same subSaveToFile call as cmdCombineAllIntoOnePDF_E_OnClick.
    ''' </summary>
    Private Sub cmdCombineAllIntoOnePDF_I_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCombineAllIntoOnePDF_I.OnClick
10:     On Error GoTo ErrorHandler:

        Call subSaveToFile(17, mGlobal.enPDFExportMode.CombineAllIntoOnePDF, False)

110:    Exit Sub

ErrorHandler:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdCombineAllIntoOnePDF_I_OnClick")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Appends to an existing PDF file. Only the CombineAllIntoOnePDF mode is passed, without the
    ''' 17 and False arguments the other handlers send.
    ''' </summary>
    Private Sub cmdAddAsPdfPages_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdAddAsPdfPages.OnClick
10:     On Error GoTo ErrorHandler:

        Call AddToExistingPdfFile(mGlobal.enPDFExportMode.CombineAllIntoOnePDF)

110:    Exit Sub

ErrorHandler:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdAddAsPdfPages_OnClick")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Bound to cmdSaveAsSeparatePDFs_C despite its name, and makes the same call as
    ''' cmdSaveAsSeparatePDFs_OnClick.
    ''' </summary>
    Private Sub cmdExportContextPDF_Individual_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdSaveAsSeparatePDFs_C.OnClick
10:     On Error GoTo ErrorHandler:

        Call ExportSelectedItemsSingleMode(17, mGlobal.enPDFExportMode.SaveAsSeparatePDFs, False)

110:    Exit Sub

ErrorHandler:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdExportContextPDF_Individual_OnClick")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Bound to cmdCombineAttachmentsIntoOnePDF_C; like its ribbon counterpart, it ends in
    ''' ExportSelectedItemsSingleMode.
    ''' </summary>
    Private Sub cmdExportContextPDF_MergedAttachments_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles cmdCombineAttachmentsIntoOnePDF_C.OnClick
10:     On Error GoTo ErrorHandler:

        Call ExportSelectedItemsSingleMode(17, mGlobal.enPDFExportMode.CombineAttachmentsIntoOnePDF, False)

110:    Exit Sub

' subGlobalErrorHandler receives this literal as the location text; it is not derived from the
' method name, so renaming the method leaves the text unchanged.
ErrorHandler:
120:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.cmdExportContextPDF_MergedAttachments_OnClick")
        Exit Sub
    End Sub

End Class
