' Adds a ribbon context menu field to the partial add-in module.
Imports AddinExpress.MSO
Imports Outlook = Microsoft.Office.Interop.Outlook


Partial Public Class DEOAddinModule
    Inherits ADXAddinModule


    ''' <summary>
    ''' WithEvents lets methods handle this menu's events through Handles clauses.
    ''' </summary>
    Private WithEvents objExplorerContext As ADXRibbonContextMenu

End Class
