Imports AddinExpress.MSO
Imports PeldeNor.EmailToPDFHelper

Partial Public Class DEOAddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

End Class
