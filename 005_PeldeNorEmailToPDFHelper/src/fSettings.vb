' Declares the controls of a Windows Forms settings window as Friend WithEvents fields of a
' designer-generated partial class. Other code in the same assembly can read or set these
' controls, and the class's other part can attach handlers to them through Handles clauses. Each
' field stays Nothing until it is assigned, so any code that touches a control before that
' assignment gets a null reference.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class fSettings
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one moves every
    ''' Handles-clause handler from the old control to the new one.
    ''' </summary>
    Friend WithEvents tpAutomation As System.Windows.Forms.TabPage
    Friend WithEvents chkScanAndConvertEmailsInMonitoredFolder As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents chkFlattenFormFields As System.Windows.Forms.CheckBox
    Friend WithEvents chkRetainExistingBookmarksInCombinedPdf As System.Windows.Forms.CheckBox
    Friend WithEvents tpBatch As System.Windows.Forms.TabPage
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents tbBatchNumber As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox32 As System.Windows.Forms.GroupBox
    Friend WithEvents optProcessingAllAtOnce As System.Windows.Forms.RadioButton
    Friend WithEvents optProcessingInBatchAsync As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents panelBatchNumber As System.Windows.Forms.Panel
    Friend WithEvents optProcessingInBatchSync As System.Windows.Forms.RadioButton
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents cmbDefaultQuickButtonForwardAsPdf As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDefaultQuickButtonSaveAsPdf As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox33 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox31 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPrefixReceivedTimeInBookmarkEntry As System.Windows.Forms.CheckBox
    Friend WithEvents chkByPass As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' This is not a control, so no designer code sets it, and as a Boolean field it starts False
    ''' until code in the class assigns it.
    ''' </summary>
    Private blnResetCounter As Boolean

End Class
