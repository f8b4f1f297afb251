Imports System.Runtime.InteropServices
Imports AddinExpress.MSO

Partial Public Class DEOAddinModule
    Inherits AddinExpress.MSO.ADXAddinModule
    
    #Region " Add-in Express automatic code "
    
    Private WithEvents objFolderContext As AddinExpress.MSO.ADXRibbonContextMenu
    
    #End Region
    
End Class
