Option Explicit On

Imports PeldeNor.EmailToPDFHelper
Imports PeldeNor.EmailToPDFHelper.mGlobal
Imports PeldeNor.EmailToPDFHelper.mFileHandling
Imports PeldeNor.EmailToPDFHelper.mLanguages

''' <summary>
''' The add-in's session: what starts once Outlook has loaded it (the licence, the tray popup, the
''' folder monitoring), what ends with it, and the settings, licence, about and help commands. The
''' export commands are in mMain.2.vb.
''' </summary>
Partial Module mMain

    ''' <summary>
    ''' The startup window: it opens the pipe to the document processor and runs subMain on its
    ''' first timer tick.
    ''' </summary>
    Public fSilent As New frmSilentClient

    ''' <summary>
    ''' The tray popup of PopupMessage; Nothing until subMain has run.
    ''' </summary>
    Public fPopupMessage As frmPopupMessage

    ''' <summary>
    ''' The version feed, in the File to PDF converter's form: "version|date|build|features".
    ''' </summary>
    Private Const UPDATE_FEED_URL As String = "http://updates.example/epo_versioninfo.txt"

    ''' <summary>
    ''' Runs after startup (blnRestart False) and again after a licence was activated (True). The
    ''' first run writes the trial record; an expired trial shows the licence window. Only a copy that
    ''' is registered or inside its trial goes on to the folder monitoring and the unprocessed-items
    ''' timer. An enterprise licence counts as an enterprise setup.
    ''' </summary>
    Public Sub subMain(blnRestart As Boolean)
10:     On Error GoTo L0
20:     If objGlobalSettings Is Nothing Then
30:         objGlobalSettings = New cSettings
40:         objGlobalSettings.ReadSettings()
50:     End If

55:     blnAddinMode = True
60:     If fPopupMessage Is Nothing Then fPopupMessage = New frmPopupMessage

        ' The first run of a copy starts its trial.
70:     If objGlobalSettings.strLicenseXML = "" Then mLicense.subMarkItem()

80:     If Not blnRestart Then mLicense.subGetLicense()

90:     mLicense.IsEnterpriseSetup = mLicense.IsEnterpriseLicense
100:    mGlobal.IsEnterpriseSetup = mLicense.IsEnterpriseSetup

110:    objAddinInstance.InvalidateRibbon()

120:    If mLicense.IsTrialOver() Then Exit Sub

130:    RefreshMonitorMailFolders()
140:    fSilent.timerUnprocessedItems.Enabled = True

150:    If Not blnRestart And objGlobalSettings.intCheckNewVersion = 1 And Not mLicense.IsEnterpriseSetup Then subCheckUpgrade(True)

160:    Exit Sub
L0:
170:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.subMain")
    End Sub

    ''' <summary>
    ''' Ends the session when the add-in is unloaded: the folder monitors, the pipe server, the
    ''' startup window and the popup go, and the Outlook objects are let go of.
    ''' </summary>
    Public Sub subEnd()
10:     On Error Resume Next
20:     blnStopProcessing = True
30:     colFolderMonitors = Nothing
40:     PipeServer.stopPipeServer()

50:     If Not fPopupMessage Is Nothing Then fPopupMessage.Dispose()
60:     fPopupMessage = Nothing
70:     fSilent.timerUnprocessedItems.Enabled = False
80:     fSilent.Dispose()

90:     mOutlookCode.ounCurrNameSpace = Nothing
100:    mOutlookCode.oua = Nothing
110:    objAddinInstance = Nothing
120:    Err.Clear()
    End Sub

    ''' <summary>
    ''' False (after showing the licence window) when the trial is over and the copy is not
    ''' registered, so the command does not run.
    ''' </summary>
    Public Function IsValidCall() As Boolean
10:     On Error GoTo L0
20:     IsValidCall = True
30:     If mLicense.IsTrialOver() Then IsValidCall = mLicense.subGetLicense()
40:     Exit Function
L0:
50:     subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.IsValidCall")
    End Function

    ''' <summary>
    ''' The settings dialog of the helper library. Afterwards the ribbon's template lists are read
    ''' again, as the dialog may have added or removed profiles.
    ''' </summary>
    Public Sub ShowSettings()
10:     On Error GoTo L0
20:     Dim frmSettings As New fSettings
30:     frmSettings.ShowDialog()
40:     frmSettings.Dispose()
50:     RefreshSettingsToUiRibbon()
60:     Exit Sub
L0:
70:     subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.ShowSettings")
    End Sub

    ''' <summary>
    ''' The licence window, outside startup mode: an activation runs subMain(True).
    ''' </summary>
    Public Sub ShowRegister()
10:     On Error GoTo L0
20:     Dim frmLic As New fLicense
30:     frmLic.blnStartupMode = False
40:     frmLic.ShowDialog()
50:     Exit Sub
L0:
60:     subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.ShowRegister")
    End Sub

    Public Sub ShowAbout()
10:     On Error GoTo L0
20:     Dim frmAbout As New fAbout
30:     frmAbout.ShowDialog()
40:     Exit Sub
L0:
50:     subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.ShowAbout")
    End Sub

    ''' <summary>
    ''' Opens the manual beside the add-in; nothing opens when it is missing.
    ''' </summary>
    Public Sub OpenHelpPDFFile()
10:     On Error GoTo L0
20:     Dim strPDFFile As String = fncClearEndSlash(GetAppFolderPath()) & "\" & HELPCHM
30:     If My.Computer.FileSystem.FileExists(strPDFFile) Then ExecuteShell(strPDFFile)
40:     Exit Sub
L0:
50:     subGlobalErrorHandler(Err.Description, Err.Number, Erl, "Toolbar.cmdHelpPDF.Click")
    End Sub

    ''' <summary>
    ''' Reads the version feed. A newer build is offered in frmUpdates (its features listed) or a
    ''' message box, and Yes opens the download page. Unless blnSilent, the user also hears when
    ''' there is no newer build or the feed cannot be read.
    ''' </summary>
    Public Sub subCheckUpgrade(blnSilent As Boolean)
10:     On Error GoTo L0
        Dim strFeed As String = ""
        Dim arrVersionInfo() As String
        Dim strBuild As String = ""
        Dim strFeatures As String = ""

20:     On Error Resume Next
30:     strFeed = ExecuteUrl(UPDATE_FEED_URL, True, 10000)
40:     If Err.Number <> 0 Or Trim(strFeed) = "" Then
50:         If Not blnSilent Then MsgBox(CONST_NO_INTERNET_CONNECTION_AVAILABLE, MsgBoxStyle.Information, "Email to PDF for Outlook")
60:         Exit Sub
70:     End If
80:     On Error GoTo L0

90:     arrVersionInfo = Split(Trim(strFeed), "|")
100:    If UBound(arrVersionInfo) >= 2 Then strBuild = arrVersionInfo(2) & " (" & arrVersionInfo(1) & ")"
110:    If UBound(arrVersionInfo) >= 3 Then strFeatures = Trim(arrVersionInfo(3))

120:    If New Version(Trim(arrVersionInfo(0))) > GetType(mMain).Assembly.GetName().Version Then
130:        Dim strProceed As String = Replace(Replace(CONST_NEW_VERSION_AVAILABLE, "[DATE]", "Build: " & strBuild), "[LF]", vbCrLf & vbCrLf)
140:        If strFeatures = "" Then
150:            If MsgBox(strProceed, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Email to PDF for Outlook") = MsgBoxResult.Yes Then ProductUrl()
160:        Else
170:            Dim frmUpdate As New frmUpdates
180:            frmUpdate.lblProceed.Text = strProceed
190:            frmUpdate.wb.DocumentText = "<html><body><font face='Arial' style='font-size: 9pt'><p>What's new in this version?<ul><li>" &
                    Join(Split(Net.WebUtility.HtmlEncode(strFeatures), vbCrLf), "</li><li>") & "</li></ul></p></font></body></html>"
200:            If frmUpdate.ShowDialog() = DialogResult.Yes Then ProductUrl()
210:        End If
220:    ElseIf Not blnSilent Then
230:        MsgBox(Replace(CONST_NO_NEW_VERSION_AVAILABLE, "[BUILD]", GetType(mMain).Assembly.GetName().Version.ToString), MsgBoxStyle.Information, "Email to PDF for Outlook")
240:    End If
250:    Exit Sub
L0:
260:    subGlobalErrorHandler(Err.Description, Err.Number, Erl, "Upgrade.CheckUpgrade")
    End Sub

    ''' <summary>
    ''' Opens the vendor's support-subscription page for the licence: the registered one, or the
    ''' e-mail and key just refused for an expired contract.
    ''' </summary>
    Public Sub subCheckSupportSubscription(Optional strEmail As String = "", Optional strKey As String = "")
10:     On Error GoTo L0
20:     If strEmail = "" And strKey = "" Then
30:         strEmail = mLicense.strRegisteredEmail
40:         strKey = mLicense.strLicensedKey
50:     End If
60:     SupportSubscriptionUrl(strEmail, strKey)
70:     Exit Sub
L0:
80:     subGlobalErrorHandler(Err.Description, Err.Number, Erl, "mMain.subCheckSupportSubscription")
    End Sub

End Module
