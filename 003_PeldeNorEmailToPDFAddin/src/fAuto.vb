' Lets the user edit, per Outlook folder, the PDF export settings used for automatic export, and
' save them into the global settings. On load, the form builds its own cMonitoredFolders from the
' string form of the global list and shows each folder path in lvFolders. Selecting a path first
' commits the fields currently shown through UpdateEntry, keyed by txtSelectedFolder.Text, and
' then loads the chosen entry into the edit fields. Save commits once more and checks every entry.
' It then notes which paths the global list lacked, replaces and writes the global list, and may
' offer those new folders to fProcessAllItems before monitoring is refreshed.
Imports PeldeNor.EmailToPDFHelper

Public Class fAuto
    ''' <summary>
    ''' Working copy, replaced by a new instance in subGetSettings. Edits stay here until cmdSave
    ''' assigns it to objGlobalSettings, so Cancel leaves the global list untouched.
    ''' </summary>
    Public objMonitoredFolders As cMonitoredFolders

    ''' <summary>
    ''' While True, lvFolders_SelectedIndexChanged skips UpdateEntry. This covers selection changes
    ''' made by code during load and removal, where committing the shown fields would store stale or
    ''' removed data.
    ''' </summary>
    Private blnJustLoaded As Boolean = False

    ''' <summary>
    ''' Rebuilds lvFolders from dicList values and skips Nothing entries. When objMonitoredFolders
    ''' itself is Nothing, the list is left as it was rather than cleared.
    ''' </summary>
    Public Sub subPopulateFoldersListView()
        On Error GoTo Err_Handler

        If objMonitoredFolders IsNot Nothing Then
            lvFolders.Items.Clear()
            If objMonitoredFolders.dicList.Count > 0 Then

                Dim oItem As PeldeNor.EmailToPDFHelper.cMonitoredFolder
                For Each oItem In objMonitoredFolders.dicList.Values

                    If Not oItem Is Nothing Then
                        lvFolders.Items.Add(
                            oItem.strFolderPath)
                    End If

                Next
                oItem = Nothing
            End If
        End If

        ' Only ever disables the edit frame here; it is re-enabled by cmdPickFolder when a folder
        ' is chosen.
        If lvFolders.Items.Count = 0 Then
            frameNew.Enabled = False
        End If
        Exit Sub
Err_Handler:

        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "subPopulateFoldersListView")
    End Sub

    ''' <summary>
    ''' Called once from fAuto_Load with blnJustLoaded set. It sets localized captions, fills the
    ''' format list and copies the global folder list before showing it.
    ''' </summary>
    Public Sub subGetSettings()

        On Error GoTo Err_Handler

        Me.Text = LANG_AUTOMATIC_EXPORT

        FrameNewFolder.Text = LANG_FrameNewFolder
        FrameNewFolder2.Text = LANG_FrameNewFolder
        frameNew2.Text = LANG_EXPORT_SETTINGS

        cmdPickFolder.Text = LANG_SELECT_FOLDER
        cmdSave.Text = LANG_SAVE
        cmdCancel.Text = LANG_CANCEL

        frameNew.Text = LANG_EXPORT_SETTINGS
        lblSelectedFolderMailbox.Text = LANG_OUTLOOK_FOLDER

        lblDestinationFolder.Text = LANG_DESTINATION_FOLDER
        lblSeparator.Text = LANG_SEPARATOR
        gbDocumentNaming.Text = LANG_DOCUMENT_NAME
        frameFolders.Text = LANG_lblMonitoredFoldersList
        frameFolders2.Text = LANG_lblMonitoredFoldersList

        ' A fresh instance, so entries from any earlier call are discarded before the copy below.
        objMonitoredFolders = New cMonitoredFolders

        ' The item order must match enPDFExportMode. UpdateEntry stores SelectedIndex cast to that
        ' enum, and the selection handler casts it back to an index.
        With cmbFormat
            .Items.Add("Save Email and Attachments as Separate PDFs")
            .Items.Add("Save as PDF and Combine Attachments as another PDF")
            .Items.Add("Combine Email and Attachments to One PDF")
            .Items.Add("Save as PDF with Original Attachments embedded inside")
            .Items.Add("Save as PDF with Attachments saved outside as Original files")
            .Items.Add("Save as PDF without Attachments")
        End With

        If objGlobalSettings IsNot Nothing Then
            If objGlobalSettings.objMonitoredFolders IsNot Nothing Then
                ' Round-trips through ToStringValues/FromString, so this form edits a separate
                ' collection from the global one.
                objMonitoredFolders.FromString(objGlobalSettings.objMonitoredFolders.ToStringValues)
            End If
        End If

        subPopulateFoldersListView()
        ' Setting SelectedIndex raises lvFolders_SelectedIndexChanged, which loads the first
        ' folder's settings into the edit fields.
        If lvFolders.Items.Count > 0 Then
            lvFolders.SelectedIndex = 0
        End If
        Exit Sub
Err_Handler:

        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "subGetSettings")
    End Sub

    ''' <summary>
    ''' Builds a new entry from the edit fields, keyed by txtSelectedFolder.Text. Returns True once
    ''' stored, and False when the list is empty, no folder path is shown, or a step fails.
    ''' </summary>
    Private Function UpdateEntry() As Boolean
        ' The empty branch leaves the function's default result, False.
        If lvFolders.Items.Count = 0 OrElse txtSelectedFolder.Text = "" Then
        Else

            Dim objSelectedFolder As cMonitoredFolder

            Dim blnError As Boolean = False

            On Error GoTo Err_Handler
            lblWarning.ForeColor = Color.Red

            objSelectedFolder = New cMonitoredFolder

            With objSelectedFolder
                .strFolderPath = txtSelectedFolder.Text
                .intPDFType = CType(cmbFormat.SelectedIndex, enPDFExportMode)
                .strDestinationFolder = txtDestinationFolder.Text

                ' Only the Tag "mailbox" marks a mailbox. Every other Tag, including the
                ' "publicfolder" set by cmdPickFolder, stores False.
                If txtSelectedFolder.Tag = "mailbox" Then
                    .blnMailbox = True
                Else
                    .blnMailbox = False
                End If

                .strName1 = cboMail1.Text
                .strName2 = cboMail2.Text
                .strName3 = cboMail3.Text
                .strName4 = cboMail4.Text
                .strName5 = cboMail5.Text
                .strSeparator = cboSeparatorMail.Text
                .strSeparator2 = cboSeparatorMail2.Text
                .strSeparator3 = cboSeparatorMail3.Text
                .strSeparator4 = cboSeparatorMail4.Text
                ' Maps the option buttons to 0 overwrite, 1 rename existing as .bak, 2 keep
                ' existing. With none checked, the new object's default value is kept.
                If optOverwritePdf.Checked Then
                    .intOverwritePdfOutput = 0
                ElseIf optRenameExistingFileAsBak.Checked Then
                    .intOverwritePdfOutput = 1
                ElseIf optKeepExistingPdf.Checked Then
                    .intOverwritePdfOutput = 2
                End If
            End With

            ' Removing first replaces the stored entry with the freshly built one, so the Add
            ' below never meets an existing key.
            If objMonitoredFolders.dicList.ContainsKey(objSelectedFolder.strFolderPath) Then
                objMonitoredFolders.dicList.Remove(objSelectedFolder.strFolderPath)
            End If

            objMonitoredFolders.dicList.Add(objSelectedFolder.strFolderPath, objSelectedFolder)

            ' The list entry may already exist, for example when cmdPickFolder added the path
            ' before any entry was stored.
            If Not lvFolders.Items.Contains(objSelectedFolder.strFolderPath) Then
                lvFolders.Items.Add(objSelectedFolder.strFolderPath)
            End If

            ' Green marks success. The red set earlier stays only if a step fails before this
            ' point.
            lblWarning.ForeColor = Color.Green
            lblWarning.Text = "Click 'Save' button below to save and update the changes made."
            lblWarning.Visible = True
            Return True
            Exit Function
Err_Handler:

            subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmAuto.cmdAddFolder.Click")
        End If
    End Function

    ''' <summary>
    ''' The dialog result is not checked. Only a non-empty SelectedPath replaces the destination,
    ''' and it clears any warning.
    ''' </summary>
    Private Sub cmdBrowseFolder_Click(sender As System.Object, e As System.EventArgs) Handles cmdBrowseFolder.Click
        On Error GoTo Err_Handler

        FBD.Description = LANG_CHOOSE_FOLDER_TO_STORE
        FBD.ShowNewFolderButton = True
        FBD.ShowDialog()
        Dim strChosenPath As String = FBD.SelectedPath

        If strChosenPath <> "" Then
            txtDestinationFolder.Text = strChosenPath
            lblWarning.Text = ""
        End If
        Exit Sub
Err_Handler:

        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmAuto.cmdBrowseFolder_Click")
    End Sub

    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Errors are ignored so every field gets reset. The name and separator lists are emptied, so
    ''' LoadDynamicNamesDropDowns must run again before they offer choices.
    ''' </summary>
    Private Sub ResetFields()
        On Error Resume Next
        cboMail1.Text = ""
        cboMail2.Text = ""
        cboMail3.Text = ""
        cboMail4.Text = ""
        cboMail5.Text = ""
        cboSeparatorMail.Text = ""
        cboSeparatorMail2.Text = ""
        cboSeparatorMail3.Text = ""
        cboSeparatorMail4.Text = ""
        cboMail1.Items.Clear()
        cboMail2.Items.Clear()
        cboMail3.Items.Clear()
        cboMail4.Items.Clear()
        cboMail5.Items.Clear()
        cboSeparatorMail.Items.Clear()
        cboSeparatorMail2.Items.Clear()
        cboSeparatorMail3.Items.Clear()
        cboSeparatorMail4.Items.Clear()

        txtSelectedFolder.Text = ""
        cmbFormat.SelectedIndex = 0
        txtDestinationFolder.Text = ""

        txtSelectedFolder.Tag = ""
        optOverwritePdf.Checked = True
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Commits the folder currently shown, then lets the user pick an Outlook folder and prepares
    ''' default naming fields for it.
    ''' </summary>
    Private Sub cmdPickFolder_Click(sender As System.Object, e As System.EventArgs) Handles cmdPickFolder.Click
        On Error GoTo Err_Handler

        Dim objOutlookFolder As Microsoft.Office.Interop.Outlook.MAPIFolder
        Dim strPathOutlook As String = ""

        ' Store the fields currently shown before they are reset below.
        Call UpdateEntry()

        ' Nothing means no folder was chosen: the fields are cleared and the edit frame disabled.
        objOutlookFolder = funcPickOutlookFolder(Me)

        If objOutlookFolder Is Nothing Then
            ResetFields()
            txtSelectedFolder.Text = ""
            txtSelectedFolder.Tag = ""
            frameNew.Enabled = False
        Else
            frameNew.Enabled = True
            ' From here to the end of this branch errors are skipped, not sent to Err_Handler.
            ' That keeps an unreadable FolderPath from aborting, which is answered below by the
            ' funcGetFullFolderPath fallback.
            On Error Resume Next

            strPathOutlook = objOutlookFolder.FolderPath

            Err.Clear()

            If strPathOutlook = "" Then
                strPathOutlook = funcGetFullFolderPath(objOutlookFolder, ounCurrNameSpace)
            End If
            ResetFields()
            txtSelectedFolder.Text = strPathOutlook
            ' Marks the entry as not a mailbox, so UpdateEntry stores blnMailbox False.
            txtSelectedFolder.Tag = "publicfolder"

            ' Drop-downs are loaded before the defaults below. ResetFields just emptied them.
            LoadDynamicNamesDropDowns(objOutlookFolder)

            ' Default name is Subject, then ReceivedTime for mail folders or CreationTime for any
            ' other item type, joined by the first separator.
            cboMail1.Text = "Subject"
            cboSeparatorMail.SelectedIndex = 0

            Select Case objOutlookFolder.DefaultItemType
                Case Microsoft.Office.Interop.Outlook.OlItemType.olMailItem
                    cboMail2.Text = "ReceivedTime"
                Case Else
                    cboMail2.Text = "CreationTime"
            End Select

            ' Only the list entry is added here. The dictionary entry is created by the next
            ' UpdateEntry, on a selection change, another pick or Save.
            If Not lvFolders.Items.Contains(strPathOutlook) Then
                lvFolders.Items.Add(strPathOutlook)
            End If
        End If

        objOutlookFolder = Nothing

        Exit Sub
Err_Handler:

        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "ucFolderMonitoring.cmdPickFolder.Click")
    End Sub

    ''' <summary>
    ''' Separator lists are loaded for any folder. Mail and post folders share the mail field list,
    ''' while appointment and task folders get their own. For other item types the five name combos
    ''' are not reloaded.
    ''' </summary>
    Private Sub LoadDynamicNamesDropDowns(objFolder As Microsoft.Office.Interop.Outlook.MAPIFolder)
        On Error GoTo Err_Handler

        If objFolder IsNot Nothing Then
            LoadComboSeparator(cboSeparatorMail)
            LoadComboSeparator(cboSeparatorMail2)
            LoadComboSeparator(cboSeparatorMail3)
            LoadComboSeparator(cboSeparatorMail4)

            Select Case objFolder.DefaultItemType
                Case Microsoft.Office.Interop.Outlook.OlItemType.olMailItem, Microsoft.Office.Interop.Outlook.OlItemType.olPostItem
                    LoadComboMailFields(cboMail1)
                    LoadComboMailFields(cboMail2)
                    LoadComboMailFields(cboMail3)
                    LoadComboMailFields(cboMail4)
                    LoadComboMailFields(cboMail5)

                Case Microsoft.Office.Interop.Outlook.OlItemType.olAppointmentItem
                    LoadComboAppointmentFields(cboMail1)
                    LoadComboAppointmentFields(cboMail2)
                    LoadComboAppointmentFields(cboMail3)
                    LoadComboAppointmentFields(cboMail4)
                    LoadComboAppointmentFields(cboMail5)

                Case Microsoft.Office.Interop.Outlook.OlItemType.olTaskItem
                    LoadComboTaskFields(cboMail1)
                    LoadComboTaskFields(cboMail2)
                    LoadComboTaskFields(cboMail3)
                    LoadComboTaskFields(cboMail4)
                    LoadComboTaskFields(cboMail5)
            End Select
        End If

        Exit Sub
Err_Handler:

        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "Auto.LoadDynamicNamesDropDowns")
    End Sub

    ''' <summary>
    ''' Removes the selected folder from both the list and dicList. Afterwards it selects the first
    ''' remaining folder, or clears the fields when none remain.
    ''' </summary>
    Private Sub cmdRemoveFolder_Click(sender As System.Object, e As System.EventArgs) Handles cmdRemoveFolder.Click
        On Error GoTo Err_Handler

        If lvFolders.Items.Count > 0 Then

            ' From here errors are skipped. With no selection, SelectedIndex is -1, the read
            ' fails, and strItem stays empty so nothing is removed.
            On Error Resume Next

            Dim strItem As String = lvFolders.Items(lvFolders.SelectedIndex)

            If strItem <> "" Then
                ' Set before RemoveAt and reselection raise SelectedIndexChanged. Otherwise
                ' UpdateEntry would re-add the removed folder from the fields still shown.
                blnJustLoaded = True
                lvFolders.Items.RemoveAt(lvFolders.SelectedIndex)
                objMonitoredFolders.dicList.Remove(strItem)

                If lvFolders.Items.Count > 0 Then
                    lvFolders.SelectedIndex = 0
                ElseIf lvFolders.Items.Count = 0 Then
                    ResetFields()
                    frameNew.Enabled = False
                End If
            End If
        End If

        blnJustLoaded = False

        Exit Sub
Err_Handler:

        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "ucFolderMonitoring.cmdRemoveFolder.Click")
    End Sub

    ''' <summary>
    ''' Commits the shown fields, then stops at the first entry lacking a destination or all five
    ''' name parts. That entry is selected, the reason is shown in red and the form stays open.
    ''' </summary>
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        On Error GoTo Err_Handler

        Call UpdateEntry()

        Dim cur As cMonitoredFolder
        Dim objNewFoldersToProcess As New cMonitoredFolders

        If objMonitoredFolders.dicList.Count > 0 Then

            Dim strError As String = ""
            Dim strLastFolder = ""
            Dim blnError As Boolean = False

            For Each cur In objMonitoredFolders.dicList.Values

                ' Kept so the failing entry can be selected after the loop.
                strLastFolder = cur.strFolderPath

                If Trim(cur.strDestinationFolder) = "" Then
                    strError = LANG_CHOOSE_VALID_FOLDER
                    blnError = True
                    Exit For

                ElseIf cur.strName1 = "" _
                And cur.strName2 = "" _
                And cur.strName3 = "" _
                And cur.strName4 = "" _
                And cur.strName5 = "" Then
                    strError = LANG_CHOOSE_ATLEAST_ONE_NAMING_SCHEME
                    blnError = True
                    Exit For
                    'DO NOT put Else
                End If

            Next cur

            If blnError Then
                ' This selection raises SelectedIndexChanged, which commits the fields shown and
                ' loads the failing entry for correction.
                lvFolders.SelectedItem = strLastFolder
                lblWarning.ForeColor = Color.Red
                lblWarning.Text = strError
                lblWarning.Visible = True
                Exit Sub
            End If

        End If

        '' loop through this again because CHANGES must be saved BEFORE checking them for new items, so need to see if there are new ones (like Shared Mailboxes I've added)
        For Each cur In objMonitoredFolders.dicList.Values
            ' Must run before the global list is replaced below. Afterwards every path would
            ' already be contained and none would count as new.
            If Not objGlobalSettings.objMonitoredFolders.dicList.ContainsKey(cur.strFolderPath) Then
                objNewFoldersToProcess.dicList.Add(cur.strFolderPath, cur)
            End If
        Next cur

        'WRITE THESE IF THEY NOW STOPPED SHOWING UP 
        '... minus REMOVED ones ... so that next time, we don't keep re-addressing them EVERY TIME

        objGlobalSettings.objMonitoredFolders = objMonitoredFolders

        objGlobalSettings.WriteSettings()

        ' Hidden before the processing prompt so the prompt is not behind this form.
        Me.Hide()

        ' Only folders absent from the previous global list are offered. Returning False from
        ' PromptToProcess drops the form without showing it.
        If objNewFoldersToProcess.dicList.Count > 0 Then

            fProcessAll = New fProcessAllItems
            fProcessAll.objNewFoldersList = objNewFoldersToProcess

            If fProcessAll.PromptToProcess Then
                fProcessAll.TopMost = True
                fProcessAll.Show()
            Else
                fProcessAll = Nothing
            End If
        End If

        ' Clears the stop flag, then refreshes monitoring, which now reads the newly assigned
        ' global list.
        blnStopProcessing = False
        RefreshMonitorMailFolders()

        ' Clears only this form's reference. objGlobalSettings still holds the collection.
        objMonitoredFolders = Nothing

        Me.Close()

        Exit Sub
Err_Handler:

        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmAuto.cmdSave.Click")
    End Sub

    ''' <summary>
    ''' The flag brackets subGetSettings so the initial SelectedIndex = 0 loads the first folder
    ''' without running UpdateEntry.
    ''' </summary>
    Private Sub fAuto_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        On Error GoTo Err_Handler
        blnJustLoaded = True


        Call subGetSettings()

        blnStopProcessing = False
        blnJustLoaded = False
        Exit Sub
Err_Handler:

        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmAuto.Form_Load")
    End Sub

    ''' <summary>
    ''' Commits the previously shown folder, unless blnJustLoaded is set, then loads the newly
    ''' selected entry into the edit fields.
    ''' </summary>
    Private Sub lvFolders_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lvFolders.SelectedIndexChanged

        If blnJustLoaded = False Then
            Call UpdateEntry()

        End If

        On Error GoTo Err_Handler

        Dim objFolder As cMonitoredFolder
        Dim strLB As String

        On Error Resume Next
        ' With no selection the read fails and strLB stays Nothing. Nothing = "" is True in Visual
        ' Basic, so the handler exits.
        strLB = lvFolders.Items(lvFolders.SelectedIndex)

        Err.Clear()
        If strLB = "" Then
            Exit Sub
        End If

        On Error Resume Next

        ' A path with no stored entry raises an error here. It is skipped and objFolder stays
        ' Nothing, leaving the fields unchanged.
        objFolder = objMonitoredFolders.dicList.Item(strLB)

        Err.Clear()

        On Error GoTo Err_Handler
        If Not objFolder Is Nothing Then

            With objFolder
                txtSelectedFolder.Text = .strFolderPath
                cmbFormat.SelectedIndex = CType(.intPDFType, Integer)

                txtDestinationFolder.Text = .strDestinationFolder
                If .blnMailbox Then
                    txtSelectedFolder.Tag = "mailbox"
                Else
                    txtSelectedFolder.Tag = "publicfolder"
                End If

                ' 0 and 1 select overwrite and rename. Any other value selects keep-existing.
                If .intOverwritePdfOutput = 0 Then
                    optOverwritePdf.Checked = True
                ElseIf .intOverwritePdfOutput = 1 Then
                    optRenameExistingFileAsBak.Checked = True
                Else
                    optKeepExistingPdf.Checked = True
                End If

                Dim objFold As Microsoft.Office.Interop.Outlook.MAPIFolder = Nothing

                On Error Resume Next
                ' The field lists depend on the folder's item type. The path is resolved to a live
                ' Outlook folder; if that fails, the drop-downs keep their current items.
                objFold = funcFolderFromPath(.strFolderPath, False)
                Err.Clear()

                If Not objFold Is Nothing Then
                    LoadDynamicNamesDropDowns(objFold)
                End If

                ReleaseCOM(objFold, True)
                objFold = Nothing

                ' Texts are set after the drop-downs load so the stored names show even when not
                ' among the loaded items. Errors are skipped so each field is attempted.
                On Error Resume Next
                cboMail1.Text = .strName1
                cboMail2.Text = .strName2
                cboMail3.Text = .strName3
                cboMail4.Text = .strName4
                cboMail5.Text = .strName5
                cboSeparatorMail.Text = .strSeparator
                cboSeparatorMail2.Text = .strSeparator2
                cboSeparatorMail3.Text = .strSeparator3
                cboSeparatorMail4.Text = .strSeparator4
                Err.Clear()
            End With
        End If
        Exit Sub
Err_Handler:

        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmAuto.lvFolders.Click")
    End Sub

    ''' <summary>
    ''' Each edit to a field clears the warning label. Changes made by code fire these too, so
    ''' loading another folder's fields can clear a message set just before.
    ''' </summary>
    Private Sub cmbFormat_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbFormat.SelectedIndexChanged
        lblWarning.Text = ""
    End Sub

    Private Sub txtDestinationFolder_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDestinationFolder.TextChanged
        lblWarning.Text = ""
    End Sub

    Private Sub cboMail1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboMail1.SelectedIndexChanged
        lblWarning.Text = ""
    End Sub

    Private Sub cboSeparatorMail_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboSeparatorMail.SelectedIndexChanged
        lblWarning.Text = ""
    End Sub

    Private Sub cboMail2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboMail2.SelectedIndexChanged
        lblWarning.Text = ""
    End Sub

    Private Sub cboSeparatorMail2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboSeparatorMail2.SelectedIndexChanged
        lblWarning.Text = ""
    End Sub

    Private Sub cboMail3_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboMail3.SelectedIndexChanged
        lblWarning.Text = ""
    End Sub

    Private Sub cboSeparatorMail3_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboSeparatorMail3.SelectedIndexChanged
        lblWarning.Text = ""
    End Sub

    Private Sub cboMail4_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboMail4.SelectedIndexChanged
        lblWarning.Text = ""
    End Sub

    Private Sub cboSeparatorMail4_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboSeparatorMail4.SelectedIndexChanged
        lblWarning.Text = ""
    End Sub

    Private Sub cboMail5_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboMail5.SelectedIndexChanged
        lblWarning.Text = ""
    End Sub

    Private Sub optOverwritePdf_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optOverwritePdf.CheckedChanged
        lblWarning.Text = ""
    End Sub

    Private Sub optRenameExistingFileAsBak_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optRenameExistingFileAsBak.CheckedChanged
        lblWarning.Text = ""
    End Sub

    Private Sub optKeepExistingPdf_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optKeepExistingPdf.CheckedChanged
        lblWarning.Text = ""
    End Sub
End Class
