''' <summary>
''' Opens the vendor's web pages in the default browser.
''' </summary>
Public Module mUrl
    Private Const VENDOR_SITE As String = "https://www.vendor.example/"

    Public Sub PurchaseUrl()
        ExecuteShell(VENDOR_SITE & "email-to-pdf-for-outlook/purchase/")
    End Sub

    Public Sub VideoUrl()
        ExecuteShell(VENDOR_SITE & "email-to-pdf-for-outlook/videos/")
    End Sub

    Public Sub ProductUrl()
        ExecuteShell(VENDOR_SITE & "email-to-pdf-for-outlook/")
    End Sub

    Public Sub CompanyUrl()
        ExecuteShell(VENDOR_SITE)
    End Sub
End Module
