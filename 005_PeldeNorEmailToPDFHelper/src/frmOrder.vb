''' <summary>
''' A dialog for choosing and ordering files before PDF output, and for picking watermark, security
''' and Bates profiles, attachment handling and page setup. On load it fills the combos from profile
''' files in the templates folder and from objGlobalSettings. The user reorders rows in lvFiles by
''' dragging or with the up and down buttons, and adds files or folders by dropping them from
''' outside. The field hitItem links lvFiles_DragDrop, which inserts clones at the drop target, to
''' lvFiles_MouseMove, which then removes the originals after a move. cmdSave_Click writes the
''' choices back to the settings, writes the checked file order to ReorderList.txt when not in email
''' mode, and closes with OK.
''' </summary>
Public Class frmOrder

#Region "Declarations"
    ''' <summary>
    ''' The row under the cursor at the last in-list drop; lvFiles_MouseMove deletes the dragged
    ''' originals only while this is set, then clears it.
    ''' </summary>
    Dim hitItem As ListViewItem = Nothing
    ''' <summary>
    ''' Read in cmdSave_Click: when True, the attachment output choice is saved and ReorderList.txt
    ''' is not written.
    ''' </summary>
    Public blnEmailsChoice As Boolean = False
    ''' <summary>
    ''' Together with blnEmailsChoice, makes txtOnePDFName required before saving.
    ''' </summary>
    Public blnForward As Boolean = False
    ''' <summary>
    ''' Passed to lvwBooks_ColumnClick on each header click.
    ''' </summary>
    Private m_SortingColumn As ColumnHeader = Nothing
#End Region

    Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click
10:     On Error GoTo ErrorHandler

20:     ilFiles.Images.Clear()
        ' Clearing the shared icon cache first means a later load rebuilds the icons from scratch.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
30:     Exit Sub
ErrorHandler:
40:     Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmOrder.cmdExit_Click")
    End Sub

    ''' <summary>
    ''' The blank entry goes into each profile combo before any profile names, so it is always the
    ''' first choice.
    ''' </summary>
    Private Sub frmOrder_Load(sender As Object, e As EventArgs) Handles MyBase.Load
10:     On Error GoTo ErrorHandler

20:     cboTemplatesWatermark1.Items.Add(" ")
30:     cboTemplatesSecurity1.Items.Add(" ")
40:     cboTemplatesBates1.Items.Add(" ")

        Dim Name As String
60:     Dim strTemplatesFolder As String = GetTemplatesFolder()
70:     If strTemplatesFolder = "" Then
            ' An empty folder path skips the profile scan; the attachment, paper size and
            ' orientation controls are still filled.
            GoTo 180
        End If

80:     For Each _File As String In My.Computer.FileSystem.GetFiles _
    (strTemplatesFolder)
90:         Name = GetFileNameWithoutExtension(_File)
100:        If LCase(Microsoft.VisualBasic.Right$(_File, Len(".wprofile"))) = ".wprofile" Then
110:            cboTemplatesWatermark1.Items.Add(Name)

120:        ElseIf LCase(Microsoft.VisualBasic.Right$(_File, Len(".sprofile"))) = ".sprofile" Then
130:            cboTemplatesSecurity1.Items.Add(Name)

140:        ElseIf LCase(Microsoft.VisualBasic.Right$(_File, Len(".bprofile"))) = ".bprofile" Then
150:            cboTemplatesBates1.Items.Add(Name)
160:        End If
170:    Next _File

180:    On Error Resume Next

190:    If Trim(objGlobalSettings.DefaultTemplateWatermarkAdvanced) <> "" Then
200:        If cboTemplatesWatermark1.Items.Count > 0 Then
                ' Setting Text rather than SelectedIndex selects the saved profile by name; the
                ' Count check passes once the blank entry exists.
                cboTemplatesWatermark1.Text = objGlobalSettings.DefaultTemplateWatermarkAdvanced
            End If
210:    End If

220:    If Trim(objGlobalSettings.DefaultTemplateSecurityAdvanced) <> "" Then
230:        If cboTemplatesSecurity1.Items.Count > 0 Then
                ' The security profile default is applied the same way as the watermark one.
                cboTemplatesSecurity1.Text = objGlobalSettings.DefaultTemplateSecurityAdvanced
            End If
240:    End If

250:    If Trim(objGlobalSettings.DefaultTemplateBatesAdvanced) <> "" Then
260:        If cboTemplatesBates1.Items.Count > 0 Then
                ' The Bates profile default is applied the same way as the watermark one.
                cboTemplatesBates1.Text = objGlobalSettings.DefaultTemplateBatesAdvanced
            End If
270:    End If

280:    Err.Clear()

290:    With cboAttachmentsOuput
300:        .Items.Add("With Attachments as PDF Pages")
310:        .Items.Add("With Attachments embedded inside PDF")
320:        .Items.Add("With Attachments saved Outside")
330:        .Items.Add("Without Attachments")
340:    End With

350:    With cboPaperSize
360:        .Items.Add("Letter")
370:        .Items.Add("Legal")
380:        .Items.Add("A2")
390:        .Items.Add("A3")
400:        .Items.Add("A4")
410:        .Items.Add("A5")
420:        .Items.Add("A6")
430:        .Items.Add("B4")
440:        .Items.Add("B5")
450:        .Items.Add("Tabloid - 11x17")
460:        .Items.Add("")
470:    End With

480:    cboAttachmentsOuput.SelectedIndex = objGlobalSettings.intAttachmentOutputAdvanced
490:    cboPaperSize.SelectedIndex = objGlobalSettings.intPaperSizeAdvanced

500:    If objGlobalSettings.intPaperOrientationAdvanced = 0 Then
510:        optOrientationPortrait.Checked = True
520:    Else
530:        optOrientationLandscape.Checked = True
540:    End If

550:    chkOverwritePageSetup.Checked = objGlobalSettings.intOverwritePageSetupAdvanced

560:    optOrientationPortrait.Enabled = chkOverwritePageSetup.Checked
570:    optOrientationLandscape.Enabled = chkOverwritePageSetup.Checked
580:    cboPaperSize.Enabled = chkOverwritePageSetup.Checked

590:    Exit Sub

' Any error before the label 180 is reported, then loading resumes at 180, so the attachment,
' paper size and orientation controls are still filled.
ErrorHandler:
600:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmOrder.frmOrder_Load")
        Resume 180
    End Sub

#Region "listview MouseMove List"
    '---------------------------------
    Private Sub lvFiles_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvFiles.MouseMove
10:     On Error GoTo ErrorHandler
20:     If e.Button = MouseButtons.Left Then
30:         Dim lv As ListView = CType(sender, ListView)
40:         If lv.DoDragDrop(lv.SelectedItems, DragDropEffects.Move Or DragDropEffects.Copy) = DragDropEffects.Move Then
50:             If Not (hitItem Is Nothing) Then
60:                 For Each lvi As ListViewItem In lv.SelectedItems
70:                     lv.Items.Remove(lvi)
80:                 Next lvi
                    ' Cleared so a later drag that ends outside the list cannot delete rows.
                    hitItem = Nothing
90:             End If
100:        End If
110:    End If
120:    Exit Sub

' The originals are removed only when the drop reported Move and lvFiles_DragDrop set hitItem;
' file drops clear hitItem, so they never delete rows.
ErrorHandler:
130:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmOrder.lvFiles_MouseMove")
    End Sub

    '---------------------------------
#End Region

#Region "listview Drag Enter"

    ''' <summary>
    ''' Outside file drops are always copies; in-list drags are moves unless key state bit 8 (Ctrl)
    ''' is held, which makes them copies that leave the originals in place.
    ''' </summary>
    Private Sub lvFiles_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvFiles.DragEnter
10:     On Error GoTo ErrorHandler

20:     If e.Data.GetDataPresent(DataFormats.FileDrop) Then
30:         e.Effect = DragDropEffects.Copy
40:     ElseIf e.Data.GetDataPresent(GetType(ListView.SelectedListViewItemCollection)) Then
50:         If (e.KeyState And 8) = 8 Then
60:             e.Effect = DragDropEffects.Copy
70:         Else
80:             e.Effect = DragDropEffects.Move
90:         End If
100:    End If

110:    Exit Sub
' Errors are reported and the effect is left at its prior value.
ErrorHandler:
120:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmOrder.lvFiles_DragEnter")
    End Sub

    '---------------------------------
#End Region

#Region "listview Drag drop"
    '----------------------------------

    Private Sub lvFiles_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvFiles.DragDrop
10:     On Error GoTo ErrorHandler:
20:     Dim lv As ListView = CType(sender, ListView)
30:     Dim pt As Point = lv.PointToClient(Cursor.Position)
40:     Dim hti As ListViewHitTestInfo = lv.HitTest(pt)
50:     hitItem = Nothing
        Dim strName As String

70:     Dim items As ListView.SelectedListViewItemCollection = CType(e.Data.GetData(GetType(ListView.SelectedListViewItemCollection)), ListView.SelectedListViewItemCollection)

80:     Dim files() As String = Nothing
90:     files = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
100:    If files.Count > 0 Then
110:        If files.Count > 0 Then
120:            LoadDraggedFilesToListView(files)
130:        End If
140:        Exit Sub
        End If

150:    On Error GoTo ErrorHandler2
160:    lvFiles.ListViewItemSorter = Nothing
170:    Dim newitem As ListViewItem = Nothing

190:    If Not hti Is Nothing Then
200:        hitItem = hti.Item
210:    End If
220:    If Not hitItem Is Nothing Then
230:        For Each lvi As ListViewItem In items
240:            strName = lvi.Name
250:            newitem = lv.Items.Insert(hitItem.Index, lvi.Clone)
260:            newitem.Name = strName
270:        Next lvi
280:    End If
300:    Exit Sub

' Errors during the in-list insert are reported and the drop ends.
ErrorHandler2:
310:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmOrder.lvFiles_DragDrop")
320:    Exit Sub

' An in-list drag carries no FileDrop data, so files is Nothing and files.Count raises; this
' handler clears that error and resumes at 150 to treat the drop as a reorder.
ErrorHandler:
330:    Err.Clear()
340:    GoTo 150
    End Sub


    ''' <summary>
    ''' Expands each dropped folder into its top-level files only (GetFiles without a search option
    ''' does not recurse); other paths are added as they are.
    ''' </summary>
    Private Sub LoadDraggedFilesToListView(files As String())
10:     On Error GoTo ErrorHandler

30:     Dim di As System.IO.DirectoryInfo = Nothing
        Dim strPath As String

50:     For Each strPath In files
60:         If My.Computer.FileSystem.DirectoryExists(strPath) Then
70:             di = My.Computer.FileSystem.GetDirectoryInfo(strPath)
80:             If Not di Is Nothing Then
90:                 For Each fi As System.IO.FileInfo In di.GetFiles()
100:                    AddFileToListView(fi.FullName)
110:                Next
120:            End If
130:            di = Nothing
140:        Else
150:            AddFileToListView(strPath)
160:        End If
170:    Next

190:    Exit Sub
' An error stops the loop, so paths after the failing one are not added.
ErrorHandler:
200:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmOrder.LoadDraggedFilesToListView")
    End Sub

    ''' <summary>
    ''' The full path is the item key, so a file already in the list is skipped; icons are cached in
    ''' ilFiles under the extension without its dot, so each extension's icon is fetched once.
    ''' </summary>
    Private Sub AddFileToListView(strFile As String)
10:     On Error GoTo ErrorHandler
        '----------------------------------
        Dim objIcon As Icon
40:     Dim strExt As String = ""
50:     Dim strExtNoDot As String = ""

80:     If lvFiles.Items.ContainsKey(strFile) = False Then
90:         strExt = GetExtensionNameFromFileName(strFile)
100:        strExtNoDot = GetExtensionNameWithoutDotFromFileName(strFile)
110:        If ilFiles.Images.ContainsKey(strExtNoDot) = False Then
120:            objIcon = FileAssociatedIcon.GetIconForExtension(strExt, ShellIconSize.SmallIcon)
130:            ilFiles.Images.Add(strExtNoDot, objIcon)
                ' The icon is disposed right after it is added to ilFiles.
                objIcon.Dispose()
140:        End If
150:        lvFiles.Items.Add(strFile, fncGetFileName(strFile), strExtNoDot)
210:    End If

230:    Exit Sub
' An error here stops only this file; the caller's loop carries on with the next path.
ErrorHandler:
240:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmOrder.AddFileToListView")
    End Sub

    '-----------------------------
#End Region

    ''' <summary>
    ''' Moves the single selected row one place down by swapping it with its neighbour; no
    ''' selection, several selected rows, or the last row (index Count - 1) leave the list
    ''' unchanged.
    ''' </summary>
    Private Sub cbDown_Click(sender As Object, e As EventArgs) Handles cbDown.Click
10:     On Error GoTo ErrorHandler
        Dim xIndex As Integer
        ' Holds the row below the selection; its Name is read before either slot is overwritten.
        Dim xItem As ListViewItem

20:     If lvFiles.SelectedIndices.Count = 0 Then
30:         Exit Sub
40:     ElseIf lvFiles.SelectedIndices.Count > 1 Then
50:         Exit Sub
60:     End If

70:     xIndex = lvFiles.SelectedIndices(0)

80:     If xIndex = lvFiles.Items.Count - 1 Then
90:         Exit Sub
100:    End If

140:    xItem = lvFiles.Items(xIndex + 1)

150:    Dim strNewName As String = xItem.Name
160:    Dim strOldName As String = lvFiles.Items(xIndex).Name

170:    lvFiles.Items(xIndex + 1) = lvFiles.Items(xIndex).Clone
180:    lvFiles.Items(xIndex) = xItem.Clone

190:    lvFiles.Items(xIndex + 1).Name = strOldName
200:    lvFiles.Items(xIndex).Name = strNewName

210:    lvFiles.Items(xIndex + 1).Focused = True
220:    lvFiles.Items(xIndex + 1).Selected = True

230:    lvFiles.Select()

240:    Exit Sub

' Errors are reported and the list may be left partly swapped.
ErrorHandler:
250:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmOrder.cbDown_Click")
    End Sub

    ''' <summary>
    ''' Mirror of cbDown_Click: a single selected row at index 3 swaps with index 2, while index 0
    ''' stays where it is.
    ''' </summary>
    Private Sub cbUp_Click(sender As Object, e As EventArgs) Handles cbUp.Click
10:     On Error GoTo ErrorHandler
        Dim xIndex As Integer
        ' Both Names are captured before the clones replace the two slots and are set again
        ' afterwards, so each row keeps the full-path key that AddFileToListView gave it and
        ' ContainsKey still finds it.
        Dim xItem As ListViewItem

20:     If lvFiles.SelectedIndices.Count = 0 Then
30:         Exit Sub
40:     ElseIf lvFiles.SelectedIndices.Count > 1 Then
50:         Exit Sub
60:     End If

70:     xIndex = lvFiles.SelectedIndices(0)
80:     If xIndex = 0 Then
90:         Exit Sub
100:    End If

140:    xItem = lvFiles.Items(xIndex - 1)

150:    Dim strNewName As String = xItem.Name
160:    Dim strOldName As String = lvFiles.Items(xIndex).Name

170:    lvFiles.Items(xIndex - 1) = lvFiles.Items(xIndex).Clone
180:    lvFiles.Items(xIndex) = xItem.Clone

190:    lvFiles.Items(xIndex - 1).Name = strOldName
200:    lvFiles.Items(xIndex).Name = strNewName

210:    lvFiles.Items(xIndex - 1).Focused = True
220:    lvFiles.Items(xIndex - 1).Selected = True

230:    lvFiles.Select()

250:    Exit Sub

' Errors are reported and the list may be left partly swapped.
ErrorHandler:
260:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmOrder.cbUp_Click")
    End Sub

    ''' <summary>
    ''' Checks run before anything is saved, so an empty selection or a missing one-PDF name leaves
    ''' both the settings and the dialog open.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
10:     On Error GoTo ErrorHandler
        Dim strSaveTo As String
        ' Not used.
        Dim strContent As String

20:     If lvFiles.CheckedItems.Count = 0 Then
30:         lblWarning.Text = "You need to check at least one item to continue"
40:         Exit Sub
50:     End If

60:     If blnEmailsChoice = True And blnForward = True Then
70:         If txtOnePDFName.Text = "" Then
80:             lblWarning.Text = "You need to specify a name of the One PDF file"
90:             Exit Sub
100:        End If
110:    End If

120:    objGlobalSettings.DefaultTemplateWatermarkAdvanced = cboTemplatesWatermark1.Text
130:    objGlobalSettings.DefaultTemplateSecurityAdvanced = cboTemplatesSecurity1.Text
        ' Profile names are stored as shown in the combos, so the blank entry saves " ", which
        ' Load treats as no default because it trims before comparing.
        objGlobalSettings.DefaultTemplateBatesAdvanced = cboTemplatesBates1.Text

140:    objGlobalSettings.intPaperSizeAdvanced = cboPaperSize.SelectedIndex
        ' Boolean to integer in VB gives -1 for True and 0 for False; Load turns any nonzero value
        ' back into a checked box.
        objGlobalSettings.intOverwritePageSetupAdvanced = chkOverwritePageSetup.Checked
        ' The attachment output choice is saved only in email mode; otherwise the stored value is
        ' kept.
        If blnEmailsChoice = True Then
            objGlobalSettings.intAttachmentOutputAdvanced = cboAttachmentsOuput.SelectedIndex
        End If

200:    If optOrientationPortrait.Checked = True Then
210:        objGlobalSettings.intPaperOrientationAdvanced = 0
220:    Else
230:        objGlobalSettings.intPaperOrientationAdvanced = 1
240:    End If

250:    objGlobalSettings.WriteSettings()

260:    If blnEmailsChoice = False Then 'For Files saving the custom order list

270:        strSaveTo = ""
280:        strContent = ""

290:        strSaveTo = Me.Tag

300:        Dim fullPath As String = fncClearEndSlash(strSaveTo) & "\ReorderList.txt"

320:        Dim strFolders As String = ""

330:        For Each li As ListViewItem In lvFiles.CheckedItems
340:            If strFolders <> "" Then
350:                strFolders = strFolders & vbCrLf & li.Name
360:            Else
370:                strFolders = li.Name
380:            End If
390:        Next
400:        If strFolders <> "" Then
                'Export the folder listing
                On Error Resume Next
410:            My.Computer.FileSystem.WriteAllText(fullPath, strFolders, False)
420:        End If
430:    End If
440:    Me.DialogResult = Windows.Forms.DialogResult.OK
450:    Exit Sub
' Errors before WriteSettings leave the settings unsaved and the dialog open.
ErrorHandler:
460:    Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmOrder.cmdSave_Click")
    End Sub

#Region "listview Drag column_Click"

    ''' <summary>
    ''' Sorting goes through lvwBooks_ColumnClick; lvFiles_DragDrop sets ListViewItemSorter to
    ''' Nothing before inserting, so dropped rows stay where they land.
    ''' </summary>
    Private Sub lvFiles_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvFiles.ColumnClick
        ' Get the new sorting column.
        lvwBooks_ColumnClick(lvFiles, m_SortingColumn, e.Column)
    End Sub

    '---------------------------------
#End Region

    ''' <summary>
    ''' Paper size and orientation can be changed only while overwriting the page setup is checked;
    ''' Load sets the same state once at start.
    ''' </summary>
    Private Sub chkOverwritePageSetup_CheckedChanged(sender As Object, e As EventArgs) Handles chkOverwritePageSetup.CheckedChanged
        optOrientationPortrait.Enabled = chkOverwritePageSetup.Checked
        optOrientationLandscape.Enabled = chkOverwritePageSetup.Checked
        cboPaperSize.Enabled = chkOverwritePageSetup.Checked
    End Sub
End Class
