' Lets the user maintain two ordered lists of PDF files, lbBOF and lbEOF, which are mirrored from
' objGlobalSettings.dicBofList and dicEofList. On load each dictionary fills its ListView. The
' handlers then add, remove and reorder rows in the ListViews only. Only the save handler copies
' both ListViews back into the settings, calls WriteSettings and closes the form. Every handler
' traps runtime errors with On Error and passes them to subGlobalErrorHandler along with a routine
' tag.
Imports PeldeNor.EmailToPDFHelper.mErrorHandling
Imports PeldeNor.EmailToPDFHelper.mFileHandling
Imports PeldeNor.EmailToPDFHelper.mGlobal

Public Class fAddPdf
    ''' <summary>
    ''' Adds each chosen PDF to lbBOF, using its full path as the item key, its file name as the
    ''' text, and "pdf" as the image key. A second column holds the folder.
    ''' </summary>
    Private Sub cmdAddBof_Click(sender As Object, e As EventArgs) Handles cmdAddBof.Click
        '10:
        On Error GoTo L0
        '20:

        '60:
        OpenFileDialog1.Filter = "PDF Files (*.pdf)|*.pdf"
        '70:
        OpenFileDialog1.FileName = ""
        '80:
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            '110:
            If OpenFileDialog1.FileNames.Count > 0 Then
                '120:
                Dim strFile As String
                Dim li As ListViewItem
                ' Rows are keyed by full path, so a file already in lbBOF is skipped. For example,
                ' picking C:\a\x.pdf a second time adds no row.
                For Each strFile In OpenFileDialog1.FileNames
                    '121:
                    If Not lbBOF.Items.ContainsKey(strFile) Then
                        '122:
                        li = lbBOF.Items.Add(strFile, fncGetFileName(strFile), "pdf")
                        ' The folder goes into the second column, so two files with the same name
                        ' in different folders can still be told apart.
                        li.SubItems.Add(fncGetFolderPath(strFile))
                    End If
                    '170:
                Next
                '1701:
            End If
            '180:
        End If
        '130:
        Exit Sub
' Any runtime error in the handler jumps here. The string passed to the error handler is only a
' tag naming the routine.
L0: '140:
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "FileOI.cmdAddBof_Click")
    End Sub

    ''' <summary>
    ''' Same as the lbBOF add handler, but for lbEOF. The duplicate check is per list, so one path
    ''' can appear in both lists.
    ''' </summary>
    Private Sub cmdAddEof_Click(sender As Object, e As EventArgs) Handles cmdAddEof.Click
        '10:
        On Error GoTo L0
        '20:

        '60:
        OpenFileDialog1.Filter = "PDF Files (*.pdf)|*.pdf"
        '70:
        OpenFileDialog1.FileName = ""
        '80:
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            '110:
            If OpenFileDialog1.FileNames.Count > 0 Then
                '120:
                Dim strFile As String
                Dim li As ListViewItem
                For Each strFile In OpenFileDialog1.FileNames
                    '121:
                    If Not lbEOF.Items.ContainsKey(strFile) Then
                        '122:
                        li = lbEOF.Items.Add(strFile, fncGetFileName(strFile), "pdf")
                        li.SubItems.Add(fncGetFolderPath(strFile))
                    End If
                    '170:
                Next
                '1701:
            End If
            '180:
        End If
        '130:
        Exit Sub
L0: '140:
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "FileOI.cmdAddEof_Click")
    End Sub

    ''' <summary>
    ''' Both ListViews must be copied into the settings dictionaries before WriteSettings. Otherwise
    ''' the written settings would not include the edits made on this form.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        On Error GoTo L0
        '10:
        objGlobalSettings.dicBofList.FromListView(lbBOF)
        '20:
        objGlobalSettings.dicEofList.FromListView(lbEOF)
        '820:
        objGlobalSettings.WriteSettings()
        '830:
        Me.Close()
        '130:
        Exit Sub
L0: '140:
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "FileOI.cmdSave_Click")
    End Sub

    ''' <summary>
    ''' Fills both ListViews from the settings dictionaries, so the form opens showing the stored
    ''' lists and their order.
    ''' </summary>
    Private Sub fAddPdf_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error GoTo L0
        '10:
        objGlobalSettings.dicBofList.ToListView(lbBOF)
        '20:
        objGlobalSettings.dicEofList.ToListView(lbEOF)

        '130:
        Exit Sub
L0: '140:
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "FileOI.fAddPdf_Load")
    End Sub

    ''' <summary>
    ''' Removes every selected row from lbBOF. The loop always takes item 0 because SelectedItems
    ''' shrinks after each removal, which rules out indexing forward or enumerating the collection
    ''' while removing.
    ''' </summary>
    Private Sub cbRemoveBof_Click(sender As Object, e As EventArgs) Handles cbRemoveBof.Click
        '10:
        On Error GoTo L0
        '20:
        If lbBOF.Items.Count = 0 Then Exit Sub
        '30:
        If lbBOF.SelectedItems Is Nothing Then Exit Sub
        '40:
        If lbBOF.SelectedItems.Count > 0 Then
            '50:
            While lbBOF.SelectedItems.Count > 0
                '60:
                lbBOF.Items.Remove(lbBOF.SelectedItems.Item(0))
                '70:
            End While
            '80:
        End If
        '90:
        Exit Sub
L0:     '100:
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fSettings.cbRemoveBof")
    End Sub

    ''' <summary>
    ''' Same removal loop as for lbBOF, applied to lbEOF.
    ''' </summary>
    Private Sub cbRemoveEof_Click(sender As Object, e As EventArgs) Handles cbRemoveEof.Click
        '10:
        On Error GoTo L0
        '20:
        If lbEOF.Items.Count = 0 Then Exit Sub
        '30:
        If lbEOF.SelectedItems Is Nothing Then Exit Sub
        '40:
        If lbEOF.SelectedItems.Count > 0 Then
            '50:
            While lbEOF.SelectedItems.Count > 0
                '60:
                lbEOF.Items.Remove(lbEOF.SelectedItems.Item(0))
                '70:
            End While
            '80:
        End If
        '90:
        Exit Sub
L0:     '100:
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fSettings.cbRemoveEof")
    End Sub

    ''' <summary>
    ''' Swaps the single selected row with the row below it. With no selection or several selected
    ''' rows it does nothing, and the last row cannot move down. Example: with 5 rows and row 2
    ''' selected, rows 2 and 3 trade places, and row 3 ends up selected and focused.
    ''' </summary>
    Private Sub cbDownBof_Click(sender As Object, e As EventArgs) Handles cbDownBof.Click
        '10:
        On Error GoTo L0
        '20:
        If lbBOF.SelectedIndices.Count = 0 Then
            '30:
            Exit Sub
        ElseIf lbBOF.SelectedIndices.Count > 1 Then
            '50:
            Exit Sub
        End If
        '70:
        Dim selectedRowIndex As Integer = lbBOF.SelectedIndices(0)
        '80:
        If selectedRowIndex = lbBOF.Items.Count - 1 Then Exit Sub
        '110:
        Dim selectedKey As String
        ' Despite their names, selectedKey holds the neighbour's key and NextKey holds the moving
        ' row's key. The keys are saved before the clones replace the rows and are assigned back
        ' afterwards, so each path key stays with its own row.
        Dim NextKey As String
        Dim NextLvi As ListViewItem
        '120:
        '130:
        '140:
        NextLvi = lbBOF.Items.Item(selectedRowIndex + 1)
        '150:
        selectedKey = NextLvi.Name
        '160:
        NextKey = lbBOF.Items(selectedRowIndex).Name
        '170:
        lbBOF.Items.Item(selectedRowIndex + 1) = lbBOF.Items(selectedRowIndex).Clone
        '180:
        lbBOF.Items.Item(selectedRowIndex) = NextLvi.Clone
        '190:
        lbBOF.Items.Item(selectedRowIndex + 1).Name = NextKey
        '200:
        lbBOF.Items.Item(selectedRowIndex).Name = selectedKey
        '210:
        lbBOF.Items.Item(selectedRowIndex + 1).Focused = True
        '220:
        lbBOF.Items.Item(selectedRowIndex + 1).Selected = True
        '230:
        lbBOF.Select()
        '240:
        Exit Sub
' Routes errors from the move-down handler to the shared error handler.
L0: '250:
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmOrder.cbDownBof_Click")
    End Sub

    ''' <summary>
    ''' Mirror of the move-down handler, swapping with the row above. Row 0 cannot move up. Example:
    ''' with row 3 selected, rows 2 and 3 swap, and row 2 is selected afterwards.
    ''' </summary>
    Private Sub cbUpBof_Click(sender As Object, e As EventArgs) Handles cbUpBof.Click
        '10:
        On Error GoTo L0
        '20:
        If lbBOF.SelectedIndices.Count = 0 Then
            '30:
            Exit Sub
        ElseIf lbBOF.SelectedIndices.Count > 1 Then
            '50:
            Exit Sub
        End If
        '70:
        Dim selectedRowIndex As Integer = lbBOF.SelectedIndices(0)
        '80:
        If selectedRowIndex = 0 Then Exit Sub
        '110:
        Dim selectedKey As String
        ' Same key bookkeeping as the move-down handler, with the neighbour at selectedRowIndex -
        ' 1.
        Dim NextKey As String
        Dim NextLvi As ListViewItem
        '120:
        '130:
        '140:
        NextLvi = lbBOF.Items.Item(selectedRowIndex - 1)
        '150:
        selectedKey = NextLvi.Name
        '160:
        NextKey = lbBOF.Items(selectedRowIndex).Name
        '170:
        lbBOF.Items.Item(selectedRowIndex - 1) = lbBOF.Items(selectedRowIndex).Clone
        '180:
        lbBOF.Items.Item(selectedRowIndex) = NextLvi.Clone
        '190:
        lbBOF.Items.Item(selectedRowIndex - 1).Name = NextKey
        '200:
        lbBOF.Items.Item(selectedRowIndex).Name = selectedKey
        '210:
        lbBOF.Items.Item(selectedRowIndex - 1).Focused = True
        '220:
        lbBOF.Items.Item(selectedRowIndex - 1).Selected = True
        '230:
        lbBOF.Select()
        '250:
        Exit Sub
L0: '260:
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmOrder.cbUpBof_Click")
    End Sub

    ''' <summary>
    ''' Move-down handler for lbEOF, using the same swap, key restore and reselect steps as the
    ''' lbBOF version.
    ''' </summary>
    Private Sub cbDownEof_Click(sender As Object, e As EventArgs) Handles cbDownEof.Click
        '10:
        On Error GoTo L0
        '20:
        If lbEOF.SelectedIndices.Count = 0 Then
            '30:
            Exit Sub
        ElseIf lbEOF.SelectedIndices.Count > 1 Then
            '50:
            Exit Sub
        End If
        '70:
        Dim selectedRowIndex As Integer = lbEOF.SelectedIndices(0)
        '80:
        If selectedRowIndex = lbEOF.Items.Count - 1 Then Exit Sub
        '110:
        Dim selectedKey As String
        Dim NextKey As String
        Dim NextLvi As ListViewItem
        '120:
        '130:
        '140:
        NextLvi = lbEOF.Items.Item(selectedRowIndex + 1)
        '150:
        selectedKey = NextLvi.Name
        '160:
        NextKey = lbEOF.Items(selectedRowIndex).Name
        '170:
        lbEOF.Items.Item(selectedRowIndex + 1) = lbEOF.Items(selectedRowIndex).Clone
        '180:
        lbEOF.Items.Item(selectedRowIndex) = NextLvi.Clone
        '190:
        lbEOF.Items.Item(selectedRowIndex + 1).Name = NextKey
        '200:
        lbEOF.Items.Item(selectedRowIndex).Name = selectedKey
        '210:
        lbEOF.Items.Item(selectedRowIndex + 1).Focused = True
        '220:
        lbEOF.Items.Item(selectedRowIndex + 1).Selected = True
        '230:
        lbEOF.Select()
        '240:
        Exit Sub
L0: '250:
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmOrder.cbDownEof_Click")
    End Sub

    ''' <summary>
    ''' Move-up handler for lbEOF. The top row is left in place, and the moved row is reselected at
    ''' index selectedRowIndex - 1.
    ''' </summary>
    Private Sub cbUpEof_Click(sender As Object, e As EventArgs) Handles cbUpEof.Click
        '10:
        On Error GoTo L0
        '20:
        If lbEOF.SelectedIndices.Count = 0 Then
            '30:
            Exit Sub
        ElseIf lbEOF.SelectedIndices.Count > 1 Then
            '50:
            Exit Sub
        End If
        '70:
        Dim selectedRowIndex As Integer = lbEOF.SelectedIndices(0)
        '80:
        If selectedRowIndex = 0 Then Exit Sub
        '110:
        Dim selectedKey As String
        Dim NextKey As String
        Dim NextLvi As ListViewItem
        '120:
        '130:
        '140:
        NextLvi = lbEOF.Items.Item(selectedRowIndex - 1)
        '150:
        selectedKey = NextLvi.Name
        '160:
        NextKey = lbEOF.Items(selectedRowIndex).Name
        '170:
        lbEOF.Items.Item(selectedRowIndex - 1) = lbEOF.Items(selectedRowIndex).Clone
        '180:
        lbEOF.Items.Item(selectedRowIndex) = NextLvi.Clone
        '190:
        lbEOF.Items.Item(selectedRowIndex - 1).Name = NextKey
        '200:
        lbEOF.Items.Item(selectedRowIndex).Name = selectedKey
        '210:
        lbEOF.Items.Item(selectedRowIndex - 1).Focused = True
        '220:
        lbEOF.Items.Item(selectedRowIndex - 1).Selected = True
        '230:
        lbEOF.Select()
        '250:
        Exit Sub
' Errors from the lbEOF move-up steps end here with the routine tag.
L0: '260:
        Call subGlobalErrorHandler(Err.Description, Err.Number, Erl, "frmOrder.cbUpEof_Click")
    End Sub
End Class
