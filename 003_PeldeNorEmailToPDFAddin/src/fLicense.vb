Imports PeldeNor.EmailToPDFHelper
Imports PeldeNor.EmailToPDFHelper.mCommonCodes
Imports PeldeNor.EmailToPDFHelper.mFileHandling
Imports PeldeNor.EmailToPDFHelper.mFunctions
Imports PeldeNor.EmailToPDFHelper.mGlobal
Imports PeldeNor.EmailToPDFHelper.mLanguages
Imports PeldeNor.EmailToPDFHelper.mUrl
Imports PeldeNor.EmailToPDFHelper.mHTTPRequest

Public Class fLicense
    ''' <summary>
    ''' Set by the caller before the form is shown; after a successful activation it picks between
    ''' restarting through mMain.subMain and only reloading settings and the license in place.
    ''' </summary>
    Public blnStartupMode As Boolean
    ''' <summary>
    ''' Two frames share the form's top-left corner, and exactly one is made visible: the trial
    ''' frame while unregistered, the registered frame otherwise, so the same form serves for both
    ''' entering a key and showing one.
    ''' </summary>
    Public Sub subApplyLicense(Optional strMessage As String = "")
        On Error GoTo L0
        frameLicenseRegistered.Visible = False
        frameLicenseTrial.Visible = False
        frameLicenseTrial.Top = 0
        frameLicenseTrial.Left = 0
        frameLicenseRegistered.Left = 0
        frameLicenseRegistered.Top = 0
        lblEmail.Text = LANG_REGISTERED_EMAIL
        lblKey.Text = LANG_REGISTREATION_KEY
        cmdActivate.Text = LANG_ACTIVATE
        cmdBuyNow.Text = LANG_PURCHASE_LICENSE
        lblNote.Text = LANG_LICENSE_NOTE
        lblRegisteredVersion.Text = LANG_LICENSE_INFORMATION
        lblRegisteredTo.Text = LANG_REGISTERED_EMAIL
        cmdExit.Text = LANG_EXIT
        cmdChangeLicense.Text = LANG_RESET

        If Not mLicense.blnRegistered Then
            Text = LANG_REGISTER
            ' The [X] placeholder always gets a fixed 30 here, while the days actually left come
            ' from mLicense.intRemainingdays on the next line.
            lblLicenseDesc.Text = Replace(LANG_LICENSE_DESC, "[X]", CStr(30))
            lblTrialDays.Text = Replace(LANG_DAYS_LEFT, "[X]", CStr(mLicense.intRemainingdays))
            frameLicenseTrial.Visible = True

        Else
            Text = LANG_LICENSE_INFORMATION

            txtLicenseKey.Text = mLicense.strLicensedKey
            txtRegisteredUser.Text = mLicense.strRegisteredEmail
            lblActivatedDate.Text = mLicense.strDateActivated

            ' Editions are decided by nested flags: non-enterprise licenses are Professional or
            ' Standard, and enterprise licenses are further split into extended trial (with
            ' remaining days), limited team or plain enterprise.
            If Not mLicense.IsEnterpriseLicense Then
                If mLicense.IsProfessionalLicense Then
                    txtEdition.Text = "Professional Personal License"
                Else
                    txtEdition.Text = "Standard Personal License"
                End If
            Else
                If mLicense.IsExtendedTrial Then
                    txtEdition.Text = "Extended Trial license (" & mLicense.intRemainingdays & " days remaining.)"
                Else
                    If mLicense.IsLimitedTeamLicense Then
                        txtEdition.Text = "Limited Team License"
                    Else
                        txtEdition.Text = "Enterprise license"
                    End If
                End If
            End If

            ' strMessage is only visible in the registered frame; the trial path ignores it.
            lblSuccess.Text = strMessage
            frameLicenseRegistered.Visible = True
        End If

        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "ApplyLicense")

    End Sub
    ''' <summary>
    ''' True means idle: the progress bar is hidden and the inputs are enabled; False means busy,
    ''' with the bar shown and inputs locked while the server call runs.
    ''' </summary>
    Private Sub subIdleProgressBar(ByVal blnProcess As Boolean)
        On Error Resume Next
        pb.Visible = Not blnProcess
        txtCode.Enabled = blnProcess
        txtRegisteredEmail.Enabled = blnProcess
        cmdBuyNow.Enabled = blnProcess
        Err.Clear()
    End Sub
    ''' <summary>
    ''' Validates input, asks fncActivateLicense for a key, then stores and saves the license and
    ''' restarts or reloads depending on blnStartupMode.
    ''' </summary>
    Private Sub cmdActivate_Click(sender As Object, e As EventArgs) Handles cmdActivate.Click
        Dim blnIsExtendedTrial As Boolean
        Dim strKey As String

        On Error GoTo L0

        If Trim(txtCode.Text) = "" Or Trim(txtRegisteredEmail.Text) = "" Then
            lblWarning.Text = LANG_LICENSE_ENTER_AGAIN
            Exit Sub
        End If

        ' Refuses re-entry of either temporary email only when that same email is already the
        ' stored registered email, so a temporary license cannot be activated twice on one setup.
        If (LCase(mLicense.strRegisteredEmail) = "demo@vendor.example" And LCase(Trim(txtRegisteredEmail.Text)) = "demo@vendor.example") Or
            (LCase(mLicense.strRegisteredEmail) = "extendedtrial@vendor.example" And LCase(Trim(txtRegisteredEmail.Text)) = "extendedtrial@vendor.example") Then

            lblWarning.Text = CONST_TEMPORARY_LICENSE_ALREADY_USED
            Exit Sub
        End If

        subIdleProgressBar(False)

        strKey = fncActivateLicense(Trim(txtRegisteredEmail.Text), Trim(txtCode.Text))

        ' An empty result covers an unrecognised key, a server reply with no known marker and a
        ' failed request; "EXPIRED" means a dialog about the rejection was already shown, so the
        ' form just closes.
        If strKey = "" Then
            subIdleProgressBar(True)
            lblWarning.Text = LANG_LICENSE_INVALID
        ElseIf strKey = "EXPIRED" Then
            Me.Close()
            Exit Sub
        Else

            ' Key and email are stored before saving, because SaveLicenseToSettingsFile reads them
            ' from mLicense.
            mLicense.blnEval = True
            subIdleProgressBar(True)
            mLicense.strLicensedKey = strKey
            mLicense.strRegisteredEmail = Trim(txtRegisteredEmail.Text)

            ' A key ending in DX is an extended trial: blnRegistered stays False and TopMost is
            ' dropped so the following popup is not hidden behind this form.
            If Strings.Right(Trim(strKey), 2) = "DX" Then
                blnIsExtendedTrial = True
                Me.TopMost = False
            Else
                mLicense.blnRegistered = True
            End If

            Dim temp As String = CStr(mLicense.SaveLicenseToSettingsFile(blnIsExtendedTrial))
            ' The success popup appears only when saving returns a non-empty value; restart or
            ' reload below happens either way.
            If temp <> "" Then
                Me.Hide()

                If blnIsExtendedTrial Then
                    PopupMessage(LANG_TRAIL_EXTENDED, "Email to PDF for Outlook")
                Else
                    PopupMessage(LANG_LICENSE_APPLIED_SUCCESSFULLY, "Email to PDF for Outlook")
                End If
            End If

            If Not blnStartupMode Then
                mMain.subMain(True)
            Else
                objGlobalSettings = New cSettings
                objGlobalSettings.ReadSettings()
                mLicense.subGetLicense()
            End If

            Me.Close()
        End If
        Exit Sub
L0:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "cmdActivate.Click")
    End Sub
    ''' <summary>
    ''' Returns True only for three fixed email/key pairs, letting fncActivateLicense accept them
    ''' without contacting the server; the email is compared case-insensitively, the key exactly.
    ''' </summary>
    Public Function fncIsLocalLicenses(strEmail As String, strKey As String) As Boolean
        On Error Resume Next
        If LCase(strEmail) = "demo@vendor.example" Then
            If strKey = "DEMO_KEY_PLACEHOLDER_DX" Then
                fncIsLocalLicenses = True
            End If

        ElseIf LCase(strEmail) = "extendedtrial@vendor.example" Then
            If strKey = "EXTENDED_TRIAL_KEY_PLACEHOLDER_DX" Then
                fncIsLocalLicenses = True
            End If

        ElseIf LCase(strEmail) = "licensee@customer.example" Then
            If strKey = "CUSTOMER_KEY_PLACEHOLDER_PRO" Then
                fncIsLocalLicenses = True
            End If
        End If

        Err.Clear()

    End Function
    ''' <summary>
    ''' Returns the trimmed key on success, "EXPIRED" when the server rejects it for support expiry
    ''' or activation count, and an empty string otherwise.
    ''' </summary>
    Public Function fncActivateLicense(strRegisteredEmail As String, strLicenseKey As String) As String
        On Error GoTo L1

        ' The trial description reuses the same fixed 30 as subApplyLicense.
        Dim strURL As String
        Dim strResult As String

        fncActivateLicense = ""

        If fncIsLocalLicenses(strRegisteredEmail, strLicenseKey) Then
            fncActivateLicense = Trim(strLicenseKey)
        Else
            ' The key's ending selects the App value in the request: LE, EL or DX give EPOEL, PRO
            ' gives EPOPRO, and anything else EPOSU; only the DX test trims the key first, so a
            ' trailing space defeats the LE and EL tests.
            If Strings.Right(strLicenseKey, 2) = "LE" Or Strings.Right(strLicenseKey, 2) = "EL" Or Strings.Right(Trim(strLicenseKey), 2) = "DX" Then
                strURL = "https://www.vendor.example/dbscripts/RegisterProduct2.php?App=EPOEL&Email=" & strRegisteredEmail & "&Key=" & strLicenseKey & "&Computer=" & ComputerName() & "&User=" & ComputerUserName() & "&IP=" & IPAddress() & "&Build=" & fncAppVersion()
            ElseIf Strings.Right(strLicenseKey, 3) = "PRO" Then
                strURL = "https://www.vendor.example/dbscripts/RegisterProduct2.php?App=EPOPRO&Email=" & strRegisteredEmail & "&Key=" & strLicenseKey & "&Computer=" & ComputerName() & "&User=" & ComputerUserName() & "&IP=" & IPAddress() & "&Build=" & fncAppVersion()
            Else
                strURL = "https://www.vendor.example/dbscripts/RegisterProduct2.php?App=EPOSU&Email=" & strRegisteredEmail & "&Key=" & strLicenseKey & "&Computer=" & ComputerName() & "&User=" & ComputerUserName() & "&IP=" & IPAddress() & "&Build=" & fncAppVersion()
            End If

            ' Switching to Resume Next here lets the request's error number be tested right after
            ' the call instead of jumping to the handler; error 5 gets an explanatory message and
            ' any other nonzero error leaves the result empty.
            On Error Resume Next
            strResult = ExecuteUrl(strURL, True, -1)

            If Err.Number = 5 Then
                lblFailedMessage.Text = LANG_LICENSE_FAILED_POSSIBLE_REASON
            ElseIf Err.Number = 0 Then

                ' Markers are searched anywhere in the response body, and RegistrationSuccessful
                ' is checked first, so it wins if several appear.
                If InStr(1, strResult, "RegistrationSuccessful") > 0 Then 'ok
                    fncActivateLicense = Trim(strLicenseKey)
                ElseIf InStr(1, strResult, "Support-Contract-Expired-On:") > 0 Then

                    Dim strExpiredDate As String = ""

                    ' Only the text before the first slash is shown; for a response
                    ' "Support-Contract-Expired-On: A/B" the dialog shows "A".
                    strExpiredDate = Trim(Replace(strResult, "Support-Contract-Expired-On:", ""))

                    Dim tmp As Object
                    tmp = Split(strExpiredDate, "/")
                    If UBound(tmp) >= 0 Then strExpiredDate = tmp(0)

                    If MsgBox("The Support Contract for this license had already expired on " & strExpiredDate & "." & vbCrLf & vbCrLf &
                                    "NOTE: You can no longer register this license key with this version of the product." & vbCrLf & vbCrLf &
                                    "Do you like to renew the Support Contract to enable registration of your license again?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "Email to PDF for Outlook") = MsgBoxResult.Yes Then
                        ' Offering renewal does not change the outcome: "EXPIRED" is returned
                        ' whether the user answers Yes or No.
                        mMain.subCheckSupportSubscription(strRegisteredEmail, strLicenseKey)
                    End If
                    fncActivateLicense = "EXPIRED"
                ElseIf InStr(1, strResult, "Maximum-Activation-Exceeded:") > 0 Then
                    Dim numberOfActivationSoFar As Int32 = 0
                    Dim numberOfActivationAllowed As Int32 = 0
                    Dim Result As String = ""

                    Result = Replace(strResult, "Maximum-Activation-Exceeded:", "")
                    Dim tmp As Object
                    tmp = Split(Result, "/")
                    ' For "Maximum-Activation-Exceeded:3/2" the split gives 3 activations so far
                    ' and 2 allowed; without a slash UBound is 0 and both counts stay 0 in the
                    ' message.
                    If UBound(tmp) > 0 Then
                        numberOfActivationSoFar = fNZ(tmp(0), vbInteger)
                        numberOfActivationAllowed = fNZ(tmp(1), vbInteger)
                    End If

                    MsgBox("The number of activation of your license (" & numberOfActivationSoFar & ") has already exceeded the maximum allowed limit (" & numberOfActivationAllowed & ")." & vbCrLf & vbCrLf &
                                   "NOTE: You can no longer register this license key with this version of the product." & vbCrLf & vbCrLf &
                                   "Please contact support@vendor.example for more assistance.", MsgBoxStyle.Information, "Email to PDF for Outlook")

                    fncActivateLicense = "EXPIRED"
                End If
            End If
        End If

        Exit Function

L1:
        ' Reaching the handler leaves the return value as set so far, normally the empty string
        ' assigned at the start.
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "fncActivateLicense")
    End Function

    ''' <summary>
    ''' Called without a message, so lblSuccess starts empty when the form first opens.
    ''' </summary>
    Private Sub fLicense_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        subApplyLicense()
    End Sub

    ''' <summary>
    ''' Any error from opening the purchase page is swallowed so the form stays usable.
    ''' </summary>
    Private Sub cmdBuyNow_Click(sender As Object, e As EventArgs) Handles cmdBuyNow.Click
1:      On Error Resume Next

        PurchaseUrl()

3:      Err.Clear()
    End Sub

    Private Sub cmdExit_Click(sender As Object, e As EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Nothing is cleared from mLicense here; it only swaps to the trial frame so a new key can be
    ''' entered, and describes the current license in the days label.
    ''' </summary>
    Private Sub cmdChangeLicense_Click(sender As Object, e As EventArgs) Handles cmdChangeLicense.Click
10:     On Error Resume Next

        Dim strLicenseType As String

30:     If Not mLicense.IsEnterpriseLicense Then
40:         If mLicense.IsProfessionalLicense Then
50:             strLicenseType = "a Professional Personal License"
60:         Else
70:             strLicenseType = "a Standard Personal License"
80:         End If
90:     Else
100:        If mLicense.IsExtendedTrial Then
110:            strLicenseType = "an Extended Trial License"
120:        Else
130:            strLicenseType = "an Enterprise License"
140:        End If
150:    End If

160:    lblTrialDays.Text = "You currently have " & strLicenseType
170:    lblLicenseDesc.Text = Replace(LANG_LICENSE_DESC, "[X]", CStr(30))
180:    frameLicenseRegistered.Visible = False
190:    frameLicenseTrial.Visible = True

200:    Err.Clear()
    End Sub
End Class
