''' <summary>
''' Keeps the monitored-folder settings in a dictionary keyed by folder path, and converts them to
''' and from a text block with one tab-separated line per folder. FromString rebuilds the dictionary
''' from that text, and ToStringValues writes it back using the same column positions, so a round
''' trip keeps each field in its column. Both methods report errors through subGlobalErrorHandler,
''' passing the failing line number.
''' </summary>
Public Class cMonitoredFolders
    Public dicList As New Dictionary(Of String, cMonitoredFolder)

    ''' <summary>
    ''' Parsing stops at the first line with no tab, such as an empty line. Columns 4, 5 and 12 to
    ''' 15 are never read, and a mailbox value of -1 becomes True.
    ''' </summary>
    Public Sub FromString(StringToParse As String)
10:     Dim sLine As Object
20:     Dim sValues As Object
30:     Dim objItem As cMonitoredFolder
40:     On Error GoTo err_handler
50:     On Error GoTo err_handler

60:     Dim arrLines As Object = Split(StringToParse, vbCrLf)
70:     dicList = New Dictionary(Of String, cMonitoredFolder)
80:     For Each sLine In arrLines
85:         On Error GoTo err_handler
90:         sValues = Split(sLine, vbTab)
100:        If UBound(sValues) = 0 Then Exit For
110:        objItem = New cMonitoredFolder
120:        With objItem
130:            .strFolderPath = sValues(0)
140:            .blnMailbox = CInt(sValues(1))
150:            .strDestinationFolder = sValues(2)
160:            .intPDFType = CInt(sValues(3))
170:
180:
190:            .intOverwritePdfOutput = sValues(6)
200:            .strName1 = sValues(7)
210:            .strName2 = sValues(8)
220:            .strSeparator = sValues(9)
230:            On Error Resume Next
240:            .strName3 = sValues(10)
250:            .strSeparator2 = sValues(11)
            ' Under Resume Next, a short line just leaves the later names and separators empty, so
            ' a ten-column line still loads. A line missing any of columns 0 to 9 jumps to the
            ' handler instead.
            On Error Resume Next
2401:           .strName4 = sValues(16)
2501:           .strSeparator3 = sValues(17)
2411:           .strName5 = sValues(18)
2511:           .strSeparator4 = sValues(19)
260:        End With
            ' When a folder path repeats, the first entry is kept, and keys are compared
            ' case-sensitively.
            If dicList.ContainsKey(objItem.strFolderPath) = False Then
270:            dicList.Add(objItem.strFolderPath, objItem)
280:        End If
290:    Next
300:    objItem = Nothing
310:    Exit Sub
' After an error, the dictionary keeps only the lines added before it.
err_handler:
320:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "cMonitoredFolders.SetString")
    End Sub

    ''' <summary>
    ''' Columns 4, 5 and 12 to 15 are written empty so that each value lands at the index FromString
    ''' reads, and True is written as -1. With no entries, the result is an empty string.
    ''' </summary>
    Public Function ToStringValues() As String
10:     Dim arrList As Object
20:     Dim strList As String
30:     Dim objItem As cMonitoredFolder
40:     Dim i As Integer
50:     On Error GoTo err_handler

60:     If dicList.Count > 0 Then
70:         ReDim arrList(dicList.Count - 1)
80:     Else
90:         ReDim arrList(0)
100:    End If
110:    For Each objItem In dicList.Values
120:        If objItem IsNot Nothing Then
130:            arrList(i) = objItem.strFolderPath & vbTab &
                             CInt(objItem.blnMailbox) & vbTab &
                             objItem.strDestinationFolder & vbTab &
                             CInt(objItem.intPDFType) & vbTab & vbTab & vbTab &
                             objItem.intOverwritePdfOutput & vbTab &
                             objItem.strName1 & vbTab &
                             objItem.strName2 & vbTab &
                             objItem.strSeparator & vbTab &
                             objItem.strName3 & vbTab &
                             objItem.strSeparator2 & vbTab & vbTab & vbTab & vbTab & vbTab &
                             objItem.strName4 & vbTab &
                             objItem.strSeparator3 & vbTab &
                             objItem.strName5 & vbTab &
                             objItem.strSeparator4
140:            i += 1
150:        End If
160:    Next
170:    strList = Join(arrList, vbCrLf)
190:    objItem = Nothing
180:    Return Trim(strList)
' The function then ends without returning a value, so the caller receives Nothing.
err_handler:
210:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "cMonitoredFolders.ToStringValues")
    End Function
End Class
