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

    ''' <summary>The validity of the support subscription of a licence.</summary>
    Public Sub SupportSubscriptionUrl(strEmail As String, strKey As String)
        ExecuteShell(VENDOR_SITE & "email-to-pdf-for-outlook/support-subscription/?Email=" & Uri.EscapeDataString(strEmail & "") & "&Key=" & Uri.EscapeDataString(strKey & ""))
    End Sub
End Module
