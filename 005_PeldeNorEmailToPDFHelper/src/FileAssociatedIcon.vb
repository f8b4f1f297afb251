Imports System.Drawing

Public Enum ShellIconSize
    SmallIcon = 0
    LargeIcon = 1
End Enum

''' <summary>
''' The icon that the system shows for files of a given extension, as the file lists show it.
''' </summary>
Public NotInheritable Class FileAssociatedIcon

    ''' <summary>
    ''' strExtension may be given with or without its dot. The icon is taken from an empty temporary
    ''' file of that type and sized 16 or 32 pixels; Nothing when the system has none.
    ''' </summary>
    Public Shared Function GetIconForExtension(strExtension As String, enSize As ShellIconSize) As Icon
        On Error GoTo ErrorHandler
        Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "icon." & strExtension.TrimStart("."c))
        If Not IO.File.Exists(strFile) Then IO.File.WriteAllBytes(strFile, New Byte() {})
        Dim objIcon As Icon = Icon.ExtractAssociatedIcon(strFile)
        If objIcon Is Nothing Then Return Nothing
        Dim intSize As Integer = If(enSize = ShellIconSize.SmallIcon, 16, 32)
        Return New Icon(objIcon, intSize, intSize)
ErrorHandler:
        Return Nothing
    End Function
End Class
