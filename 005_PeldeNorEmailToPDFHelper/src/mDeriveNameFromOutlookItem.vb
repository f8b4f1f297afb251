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

    Private Sub LoadCombo(cboList As ComboBox, arrItems() As String)
        cboList.Items.Clear()
        cboList.Items.AddRange(arrItems)
    End Sub
End Module
