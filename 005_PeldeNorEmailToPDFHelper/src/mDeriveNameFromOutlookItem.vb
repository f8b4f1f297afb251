Imports System.Windows.Forms

''' <summary>
''' The parts that a document name can be built from: the Outlook fields of each item type and the
''' separators between them, as the naming lists of the settings dialog offer them.
''' </summary>
Public Module mDeriveNameFromOutlookItem
    Private ReadOnly arrMailFields() As String = {"", "Subject", "Sender Name", "Sender Email Address", "To", "CC",
        "Received Date", "Received Time", "Sent Date", "Sent Time", "Categories", "Folder Name"}
    Private ReadOnly arrAppointmentFields() As String = {"", "Subject", "Organizer", "Location", "Start Date", "Start Time",
        "End Date", "End Time", "Categories", "Folder Name"}
    Private ReadOnly arrTaskFields() As String = {"", "Subject", "Owner", "Status", "Start Date", "Due Date", "Categories",
        "Folder Name"}
    Private ReadOnly arrSeparators() As String = {"None", "Space", "-", "_", ".", ",", "+", "~", "#"}
    ''' <summary>The e-mail's fields that can name the PDFs of its attachments (GetDefaultNameForAttachment).</summary>
    Private ReadOnly arrAttachmentFields() As String = {"", "Subject", "Sender Name"}

    Public Sub LoadComboMailFields(cboFields As ComboBox)
        LoadCombo(cboFields, arrMailFields)
    End Sub

    Public Sub LoadComboAppointmentFields(cboFields As ComboBox)
        LoadCombo(cboFields, arrAppointmentFields)
    End Sub

    Public Sub LoadComboTaskFields(cboFields As ComboBox)
        LoadCombo(cboFields, arrTaskFields)
    End Sub

    Public Sub LoadComboSeparator(cboSeparators As ComboBox)
        LoadCombo(cboSeparators, arrSeparators)
    End Sub

    Public Sub LoadComboAttachmentFields(cboFields As ComboBox)
        LoadCombo(cboFields, arrAttachmentFields)
    End Sub

    ''' <summary>
    ''' The name that the attachment naming of the settings builds from the e-mail: its 1st part, the
    ''' separator and its 2nd part, then the 2nd separator, to stand before the names of the PDFs of
    ''' its attachments ("Report - notes.pdf"). "" when no part is chosen or the fields are empty.
    ''' </summary>
    Public Function GetDefaultNameForAttachment(objItem As Object) As String
        On Error GoTo ErrorHandler
        Dim strName As String = GetItemField(objItem, objGlobalSettings.strDefaultNameAttachment1)
        Dim strPart2 As String = GetItemField(objItem, objGlobalSettings.strDefaultNameAttachment2)
        If strName <> "" And strPart2 <> "" Then strName = strName & GetSeparatorText(objGlobalSettings.strDefaultNameSeparatorAttachment)
        strName = strName & strPart2
        If strName = "" Then Return ""
        Return GetValidWindowsFileName(strName) & GetSeparatorText(objGlobalSettings.strDefaultNameSeparatorAttachment2)
ErrorHandler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "mDeriveNameFromOutlookItem.GetDefaultNameForAttachment")
        Return ""
    End Function

    ''' <summary>
    ''' The name of a document from up to five fields of the item joined by the separators between
    ''' them ("Subject", "-", "Received Date" gives "Report-2024-05-01"); empty fields and their
    ''' separators are left out. "" when all fields are empty.
    ''' </summary>
    Public Function GetBatchDefaultNameForDocument(objItem As Object, strName1 As String, strName2 As String, strName3 As String, strName4 As String, strName5 As String,
                                                   strSeparator1 As String, strSeparator2 As String, strSeparator3 As String, strSeparator4 As String) As String
        On Error GoTo ErrorHandler
        Dim arrNames() As String = {strName1, strName2, strName3, strName4, strName5}
        Dim arrSeparators() As String = {"", strSeparator1, strSeparator2, strSeparator3, strSeparator4}
        Dim strName As String = ""
        Dim strPart As String
        For intPart As Integer = 0 To 4
            strPart = GetItemField(objItem, arrNames(intPart) & "")
            If strPart <> "" Then
                If strName <> "" Then strName = strName & GetSeparatorText(arrSeparators(intPart) & "")
                strName = strName & strPart
            End If
        Next
        Return strName
ErrorHandler:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "mDeriveNameFromOutlookItem.GetBatchDefaultNameForDocument")
        Return ""
    End Function

    ''' <summary>The document name the naming of a monitored folder (automatic export) gives the item.</summary>
    Public Function GetAutoDefaultNameForDocument(objItem As Object, objMonitoredFolder As cMonitoredFolder) As String
        With objMonitoredFolder
            Return GetBatchDefaultNameForDocument(objItem, .strName1, .strName2, .strName3, .strName4, .strName5, .strSeparator, .strSeparator2, .strSeparator3, .strSeparator4)
        End With
    End Function

    Private Function GetItemField(objItem As Object, strField As String) As String
        On Error Resume Next
        GetItemField = ""
        Select Case strField
            Case "Subject"
                GetItemField = Trim(objItem.Subject & "")
            Case "Sender Name"
                GetItemField = Trim(objItem.SenderName & "")
            Case "Sender Email Address"
                GetItemField = Trim(objItem.SenderEmailAddress & "")
            Case "To"
                GetItemField = Trim(objItem.To & "")
            Case "CC"
                GetItemField = Trim(objItem.CC & "")
            Case "Received Date"
                GetItemField = Format(objItem.ReceivedTime, "yyyy-MM-dd")
            Case "Received Time"
                GetItemField = Format(objItem.ReceivedTime, "HH-mm-ss")
            Case "Sent Date"
                GetItemField = Format(objItem.SentOn, "yyyy-MM-dd")
            Case "Sent Time"
                GetItemField = Format(objItem.SentOn, "HH-mm-ss")
            Case "Categories"
                GetItemField = Trim(objItem.Categories & "")
            Case "Folder Name"
                GetItemField = Trim(objItem.Parent.Name & "")
            Case "Organizer"
                GetItemField = Trim(objItem.Organizer & "")
            Case "Location"
                GetItemField = Trim(objItem.Location & "")
            Case "Start Date"
                GetItemField = Format(objItem.Start, "yyyy-MM-dd")
            Case "Start Time"
                GetItemField = Format(objItem.Start, "HH-mm-ss")
            Case "End Date"
                GetItemField = Format(objItem.End, "yyyy-MM-dd")
            Case "End Time"
                GetItemField = Format(objItem.End, "HH-mm-ss")
            Case "Owner"
                GetItemField = Trim(objItem.Owner & "")
            Case "Status"
                GetItemField = GetTaskStatus(objItem.Status)
            Case "Due Date"
                GetItemField = Format(objItem.DueDate, "yyyy-MM-dd")
        End Select
        Err.Clear()
    End Function

    ''' <summary>The text a separator of the list stands for: "None" none, "Space" a space.</summary>
    Private Function GetSeparatorText(strSeparator As String) As String
        Select Case strSeparator
            Case "", "None"
                Return ""
            Case "Space"
                Return " "
            Case Else
                Return strSeparator
        End Select
    End Function

    Private Sub LoadCombo(cboList As ComboBox, arrItems() As String)
        cboList.Items.Clear()
        cboList.Items.AddRange(arrItems)
    End Sub
End Module
