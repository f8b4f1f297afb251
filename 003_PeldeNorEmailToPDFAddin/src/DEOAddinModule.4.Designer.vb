Imports System.Resources
Imports System.Windows.Forms
Imports AddinExpress.MSO

Partial Public Class DEOAddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

End Class
