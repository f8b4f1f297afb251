' Sorts a Windows Forms ListView when one of its column headers is clicked. The click handler
' flips the direction when the same column is clicked again and starts at ascending for a new
' column. It marks the sorted header with a "> " (ascending) or "< " (descending) prefix and
' strips the prefix from the previously marked header. It then installs a ListViewComparer for
' that column and calls Sort. The caller keeps the marked column in the ByRef m_SortingColumn
' between clicks, so the same variable must be passed on every click.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Imports System.Collections.Generic
Imports System.Windows.Forms
Public Module mListViewFunctions
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '
    'Sort the list view
    '
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Sub lvwBooks_ColumnClick(ByRef lvwBooks As ListView, ByRef m_SortingColumn As ColumnHeader, ByVal eColumn As Integer)
        ' This holds the clicked column. Example: clicking a header that shows "> Title" gives
        ' Descending and turns it into "< Title", while a different column strips "> " from ">
        ' Title" and shows "> Date".
        Dim lvw As ColumnHeader
        Dim eSortOrder As SortOrder
10:     On Error Resume Next
20:     lvw = lvwBooks.Columns(eColumn)

30:
40:     If m_SortingColumn Is Nothing Then
50:         eSortOrder = SortOrder.Ascending
60:     Else
70:         If lvw.Equals(m_SortingColumn) Then
80:             If m_SortingColumn.Text.StartsWith("> ") Then
90:                 eSortOrder = SortOrder.Descending
100:            Else
110:                eSortOrder = SortOrder.Ascending
120:            End If
130:        Else
140:            eSortOrder = SortOrder.Ascending
150:        End If
160:        m_SortingColumn.Text = m_SortingColumn.Text.Substring(2)
170:    End If

180:    m_SortingColumn = lvw

190:    If eSortOrder = SortOrder.Ascending Then
200:        m_SortingColumn.Text = "> " & m_SortingColumn.Text

210:    Else
220:        m_SortingColumn.Text = "< " & m_SortingColumn.Text
230:    End If
240:    lvwBooks.ListViewItemSorter = New ListViewComparer(eColumn, eSortOrder)
250:    lvwBooks.Sort()
260:    Err.Clear()


    End Sub
    ''' <summary>
    ''' Orders ListViewGroups by comparing their Header strings.
    ''' </summary>
    Private Class groupSorter
        Implements IComparer(Of ListViewGroup)
        Private RequiredSortOrder As SortOrder
        Public Sub New(ByRef RequiredOrder As SortOrder)
            MyBase.New()
            RequiredSortOrder = RequiredOrder
        End Sub

        Public Function Compare(ByVal x As ListViewGroup, ByVal y As ListViewGroup) As Integer Implements IComparer(Of ListViewGroup).Compare
            If RequiredSortOrder = SortOrder.Ascending Then
                Return x.Header.CompareTo(y.Header)
            Else
                ' Swapping x and y reverses the ascending result, so descending needs no separate
                ' comparison.
                Return y.Header.CompareTo(x.Header)
            End If
        End Function

    End Class
    ''' <summary>
    ''' Serves as the ListView's ListViewItemSorter. It compares one column numerically when both
    ''' values are numeric, as dates when both parse as dates, and as strings otherwise. Example:
    ''' "10" and "9" sort as 9 then 10 numerically, but as "10" then "9" when compared as strings.
    ''' </summary>
    Public Class ListViewComparer
        Implements System.Collections.IComparer
        ''' <summary>
        ''' This is a zero-based SubItems index, where index 0 is the item's own text.
        ''' </summary>
        Private m_ColumnNumber As Integer
        Private m_SortOrder As SortOrder

        Public Sub New(ByVal column_number As Integer, ByVal sort_order As SortOrder)
            m_ColumnNumber = column_number
            m_SortOrder = sort_order
        End Sub

        ' Compare the items in the appropriate column
        ' for objects x and y.
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
            Implements IComparer.Compare
1:          Dim item_x As ListViewItem = DirectCast(x, ListViewItem)
2:          Dim item_y As ListViewItem = DirectCast(y, ListViewItem)
3:          On Error Resume Next
            ' Get the sub-item values.
            Dim string_x As String
4:          If item_x.SubItems.Count <= m_ColumnNumber Then
5:              string_x = ""
6:          Else
7:              string_x = item_x.SubItems(m_ColumnNumber).Text
8:          End If
9:
            ' As with string_x, an item with too few subitems compares as an empty string instead
            ' of failing.
            Dim string_y As String
10:         If item_y.SubItems.Count <= m_ColumnNumber Then
11:             string_y = ""
12:         Else
13:             string_y = item_y.SubItems(m_ColumnNumber).Text
14:         End If

            ' Compare them.
            If m_SortOrder = SortOrder.Ascending Then
15:             If IsNumeric(string_x) And IsNumeric(string_y) Then
16:                 Return Val(string_x).CompareTo(Val(string_y))
17:             ElseIf IsDate(string_x) And IsDate(string_y) Then
18:                 Return (DateTime.Parse(string_x).CompareTo(DateTime.Parse(string_y)))
19:             Else
20:                 Return String.Compare(string_x, string_y)
21:             End If
22:         Else
23:             If IsNumeric(string_x) And IsNumeric(string_y) Then
24:                 Return Val(string_y).CompareTo(Val(string_x))
25:             ElseIf IsDate(string_x) And IsDate(string_y) Then
26:                 Return (DateTime.Parse(string_y).CompareTo(DateTime.Parse(string_x)))
27:             Else
28:                 Return String.Compare(string_y, string_x)
29:             End If
30:         End If
31:         Err.Clear()

        End Function
    End Class
End Module
