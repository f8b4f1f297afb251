''' <summary>
''' Holds the settings for one monitored folder: its path, a mailbox flag, PDF export mode,
''' destination folder, overwrite option, and five name fields with four separators.
''' </summary>
Public Class cMonitoredFolder
    Public blnMailbox As Boolean
    Public strFolderPath As String
    Public intPDFType As enPDFExportMode
    Public strDestinationFolder As String

    Public intOverwritePdfOutput As Integer

    Public strName1 As String
    Public strName2 As String
    Public strSeparator As String

    Public strName3 As String
    Public strSeparator2 As String

    Public strName4 As String
    Public strSeparator3 As String

    Public strName5 As String
    Public strSeparator4 As String
End Class
