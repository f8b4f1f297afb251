''' <summary>
''' Holds add-in-wide state as module-level variables: stop and deploy-mode flags, the
''' folder-monitor collection and the add-in instance. It also holds the bracketed text suffixes,
''' the toolbar name and numbered document-naming options.
''' </summary>
Module mVariables
    Public blnStopProcessing, blnDomainDeployMode, blnMultipleItemsModeExplorer As Boolean
    Public colFolderMonitors As Collection
    Public objAddinInstance As Object

    Public Const WITH_ATTACHMENTS_AS_PAGES = " (with Attachments as Pages)"
    Public Const WITH_ATTACHMENTS_EMBEDDED = " (with Attachments Embedded)"
    Public Const WITH_ATTACHMENTS_OUTSIDE = " (with Attachments Outside)"
    Public Const WITHOUT_ATTACHMENTS = " (without Attachments)"
    Public Const ADVANCED_OPTIONS = " (Advanced...)"

    Public Const TOOLBARNAME As String = "Email to PDF for Outlook"

    Public Enum DocumentNamingOptions As Integer
        Subject_ReceivedDateTime = 0
        Subject_SenderName = 1
        Subject_CurrentDateTime = 2
        Subject_SenderEmailAddress = 3
        Subject = 4
    End Enum

End Module
