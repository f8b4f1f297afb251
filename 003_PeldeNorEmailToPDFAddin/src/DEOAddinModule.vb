' Extends the Add-in Express add-in module with one ribbon tab field.
Imports AddinExpress.MSO

Partial Public Class DEOAddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to this tab's events.
    ''' </summary>
    Private WithEvents objExplorerAttachmentsContext As AddinExpress.MSO.ADXRibbonTab

End Class
