' Fills the About dialog from assembly info and the licence state, then closes it on OK or opens
' the company link. Registration labels appear only outside domain deploy mode and are hidden
' again for enterprise licences.
Imports PeldeNor.EmailToPDFHelper
Public Class fAbout
    Private Sub fAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LabelVersion.Text = "Build " & mFunctions.fncAppVersion
        Me.Text = mLanguages.LANG_ABOUT
        LabelProductName.Text = My.Application.Info.ProductName
        LabelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
        LabelCopyright.Text = My.Application.Info.Copyright
        TextBoxDescription.Text = My.Application.Info.Description
        If Not blnDomainDeployMode Then
            lblregisteredName.Visible = True
            lblRegisteredlabel.Visible = True

            ' An empty registered email counts as unregistered, so "[Evaluation]" is shown.
            If Not strRegisteredEmail = "" Then
                lblregisteredName.Text = strRegisteredEmail
            Else
                lblregisteredName.Text = "[Evaluation]"
            End If
        Else
            lblregisteredName.Visible = False
            lblRegisteredlabel.Visible = False
        End If
        ' This check runs after the deploy-mode branch, so an enterprise licence hides both labels
        ' whatever was set above.
        If mLicense.IsEnterpriseLicense Then
            lblregisteredName.Visible = False
            lblRegisteredlabel.Visible = False
        End If
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Call CompanyUrl()
    End Sub
End Class
