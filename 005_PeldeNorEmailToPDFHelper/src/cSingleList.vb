Imports System.Windows.Forms

''' <summary>
''' The automation service's list of unique strings (key and value the same trimmed text), with the
''' members for the lists of PDF files that the settings dialog shows in a ListView: each item's
''' Name is the file's full path, its text the file name and its sub-item the folder.
''' </summary>
Public Class cSingleList
    Inherits LorsaRix.FileToPDFAutomation.cSingleList

    Public Sub ToListView(ByRef lv As ListView)
        On Error GoTo ErrorHandler
        lv.Items.Clear()
        For Each strFile As String In dicList.Values
            If Trim(strFile) <> "" Then lv.Items.Add(strFile, fncGetFileName(strFile), "pdf").SubItems.Add(fncGetFolderPath(strFile))
        Next
        Exit Sub
ErrorHandler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "SingleList.ToListView")
    End Sub

    ''' <summary>
    ''' Replaces the list with the full paths of the ListView's items, in their order.
    ''' </summary>
    Public Sub FromListView(ByRef lv As ListView)
        On Error GoTo ErrorHandler
        dicList = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each objItem As ListViewItem In lv.Items
            If Trim(objItem.Name) <> "" And Not dicList.ContainsKey(Trim(objItem.Name)) Then dicList.Add(Trim(objItem.Name), Trim(objItem.Name))
        Next
        Exit Sub
ErrorHandler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "SingleList.FromListView")
    End Sub

    ''' <summary>The full paths, joined with the separator.</summary>
    Public Function ToStringFiles(strSeparator As String) As String
        Return String.Join(strSeparator, dicList.Values)
    End Function

    ''' <summary>The file names without their folders, in the same order as ToStringFiles.</summary>
    Public Function ToStringNamesOnly(strSeparator As String) As String
        Return String.Join(strSeparator, dicList.Values.Select(Function(strFile) fncGetFileName(strFile)))
    End Function
End Class
