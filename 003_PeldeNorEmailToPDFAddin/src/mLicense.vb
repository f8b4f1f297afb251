Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Xml
Imports PeldeNor.EmailToPDFHelper

''' <summary>
''' Keeps the add-in's license and trial state in module-wide variables and stores it as a small XML
''' record in the shared settings object. WriteLicenseXML builds a tblReg/Data record with license,
''' key, user and dateactivated children, and ReadLicenseXML reads them back by position and sets
''' the license-type flags from the key's suffix. The license text is a product prefix plus the
''' installation folder's creation day, with a trailing date only for trials.
''' fncGetTrialDaysRemaining tells registered from trial by rebuilding candidate texts and comparing
''' strings. subGetLicense runs that check, sets blnRegistered and blnEval, and opens the
''' registration dialog when neither holds.
''' </summary>
Module mLicense

    ''' <summary>
    ''' Set True by subGetLicense only when the stored license text matches the dateless form; read
    ''' by IsTrialOver and IsProfessionalFunctionalityAllowed.
    ''' </summary>
    Public blnRegistered As Boolean
    ''' <summary>
    ''' True while a trial has days left, when registered, or when fncRegisterNow returns True after
    ''' the dialog.
    ''' </summary>
    Public blnEval As Boolean
    Public strLicensedKey As String
    Public strRegisteredEmail As String
    ''' <summary>
    ''' Year-month-day text of the activation day; SaveLicenseToSettingsFile sets it to today before
    ''' writing.
    ''' </summary>
    Public strDateActivated As String
    Public Const intTotalTrialDays As Integer = 30
    ''' <summary>
    ''' Result of fncGetTrialDaysRemaining: -1 for registered, 0 for an ended trial or a failed
    ''' check, otherwise days left.
    ''' </summary>
    Public intRemainingdays As Integer
    ''' <summary>
    ''' Set from the key suffix: "EL", "DX" and "LE" turn it on, while "PRO" and unrecognised
    ''' suffixes turn it off.
    ''' </summary>
    Public IsEnterpriseLicense As Boolean
    Public IsLimitedTeamLicense As Boolean
    Public IsEnterpriseSetup As Boolean
    ''' <summary>
    ''' Trial length used instead of intTotalTrialDays when the registered email is one of two fixed
    ''' addresses.
    ''' </summary>
    Public Const intExtendedTrialDays As Integer = 15
    Public IsExtendedTrial As Boolean
    Public IsProfessionalLicense As Boolean

    Function IsTrialOver() As Boolean
        ' The trial counts as over only when both flags are False, which subGetLicense leaves in
        ' place only for an ended trial without a successful registration.
        If Not blnRegistered And Not blnEval Then
            IsTrialOver = True
        Else
            IsTrialOver = False
        End If
    End Function

    ''' <summary>
    ''' Blocks only registered users whose key is neither professional nor enterprise; trial users,
    ''' with blnRegistered False, are let through. With blnSilent False the blocked user is offered
    ''' the purchase page.
    ''' </summary>
    Function IsProfessionalFunctionalityAllowed(Optional blnSilent As Boolean = False) As Boolean
        '10:
        On Error Resume Next
        '30:
        If Not IsProfessionalLicense And Not IsEnterpriseLicense And blnRegistered Then
            '40:
            If blnSilent = False Then
                '50:
                Dim dialog As MsgBoxResult
                dialog = MsgBox("This feature is part of the Professional/Enterprise License!" & vbNewLine & "Do you want to upgrade to one of this license?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Email to PDF for Outlook")
                '60:
                If dialog = vbYes Then
                    PeldeNor.EmailToPDFHelper.mUrl.PurchaseUrl()
                    '80:
                End If
                '90:
            End If
            '100:
            IsProfessionalFunctionalityAllowed = False
            '110:
            Exit Function
            '120:
        Else
            '130:
            Err.Clear()
            ' Clearing Err drops anything Resume Next may have swallowed, so callers see no
            ' leftover error.
            IsProfessionalFunctionalityAllowed = True
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Formats a date as year-month-day with two-digit month and day; the year is not padded, so
    ''' the default Date value gives "1-01-01". Time of day is ignored, which lets callers pass Now.
    ''' </summary>
    Function fncISODate(ByVal dteDate As Date) As String
        Dim strDate As String

        strDate = Year(dteDate)
        ' DatePart returns a number that Option Strict Off turns into text for fncTwoDigits, so
        ' month 3 becomes "03".
        strDate = strDate & "-" & fncTwoDigits(DatePart("m", dteDate))
        strDate = strDate & "-" & fncTwoDigits(DatePart("d", dteDate))

        fncISODate = strDate
    End Function

    Function fncTwoDigits(ByVal strNumber As String) As String
        ' Only one-character input is padded: "7" gives "07", while "12" and an empty string pass
        ' through unchanged.
        If Len(strNumber) = 1 Then
            fncTwoDigits = "0" & strNumber
        Else
            fncTwoDigits = strNumber
        End If
    End Function

    ''' <summary>
    ''' Parses the license XML held in objGlobalSettings and returns the text of the first child of
    ''' the first Data element, which is the stored license text. On the way it fills
    ''' strLicensedKey, strRegisteredEmail and strDateActivated and sets the type flags. It returns
    ''' Nothing when there are no settings or the XML fails with error 5.
    ''' </summary>
    Function ReadLicenseXML() As String
        '10:
        On Error GoTo L1
        '20:
        If objGlobalSettings Is Nothing Then Exit Function
        '30:
        Dim strReadConfig As String
        Dim strLicense As String = ""
        strReadConfig = objGlobalSettings.strLicenseXML
        '40:
        Dim objDoc As New XmlDocument
        ' With no resolver the parser does not fetch external DTDs or entities named in the stored
        ' text.
        objDoc.XmlResolver = Nothing
        ' From here on errors resume at the next statement, so the L1 handler only sees failures
        ' from the steps above, and a missing child element later does not stop the read.
        On Error Resume Next
        '50:
        objDoc.LoadXml(strReadConfig)
        ' Error number 5 leaves the function before any global is touched, so they keep their
        ' earlier values.
        If Err.Number = 5 Then Exit Function
        '60:
        Dim objNode As XmlNode
        ' Children are read by position, not by name: 0 license, 1 key, 2 user, 3 dateactivated,
        ' the order WriteLicenseXML writes them in.
        Dim objNodeList As XmlNodeList = objDoc.GetElementsByTagName("Data")
        '70:
        If Not objNodeList Is Nothing Then
            '80:
            If objNodeList.Count > 0 Then
                '90:
                objNode = objNodeList.Item(0).ChildNodes.Item(0).ChildNodes(0)
                '100:
                If Not objNode Is Nothing Then
                    ' ChildNodes(0) of an element is its text node, so InnerText here is the
                    ' element's content.
                    strLicense = objNode.InnerText
                End If
                '120:
                objNode = objNodeList.Item(0).ChildNodes.Item(1).ChildNodes(0)
                '130:
                If Not objNode Is Nothing Then
                    '140:
                    strLicensedKey = objNode.InnerText
                    '150:
                    If Right(strLicensedKey, 2) = "EL" Or Right(strLicensedKey, 2) = "DX" Then
                        '160:
                        If Right(strLicensedKey, 2) = "DX" Then
                            '170:
                            IsExtendedTrial = True
                            '180:
                        End If
                        '190:
                        IsEnterpriseLicense = True
                    ElseIf Right(strLicensedKey, 2) = "LE" Then
                        ' A "LE" suffix counts as both limited-team and enterprise. Flags not
                        ' assigned in a branch keep their earlier values, since this function does
                        ' not reset them first.
                        IsLimitedTeamLicense = True
                        IsEnterpriseLicense = True
                        '200:
                    ElseIf Right(strLicensedKey, 3) = "PRO" Then
                        '210:
                        IsProfessionalLicense = True
                        '220:
                        IsEnterpriseLicense = False
                        '230:
                        IsExtendedTrial = False
                        '240:
                    Else
                        '250:
                        IsExtendedTrial = False
                        '260:
                        IsEnterpriseLicense = False
                        '270:
                    End If
                    '280:
                End If
                '290:
                objNode = objNodeList.Item(0).ChildNodes.Item(2).ChildNodes(0)
                '300:
                If Not objNode Is Nothing Then
                    strRegisteredEmail = objNode.InnerText
                End If
                '310:
                On Error Resume Next
                '320:
                objNode = objNodeList.Item(0).ChildNodes.Item(3).ChildNodes(0)
                '330:
                If Not objNode Is Nothing Then
                    strDateActivated = objNode.InnerText
                End If
                '340:
            End If
            '350:
        End If
        '370:
        objDoc = Nothing
        '380:
        objNodeList = Nothing
        '390:
        objNode = Nothing
        ' Returning here keeps normal execution from falling into the L1 handler.
        Return strLicense
L1:
        '410:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "License.ReadLicenseXML")
    End Function

    ''' <summary>
    ''' Serialises the license text, key, email and activation date into a tblReg/Data record and
    ''' hands it to objGlobalSettings.WriteRegLicense. The type flags are recomputed from
    ''' strLicensedKey first, so they are updated even when there are no settings to write to.
    ''' </summary>
    Function WriteLicenseXML(ByVal strTrialReg As String) As Boolean
        '10:
        On Error GoTo L0
        '20:
        IsProfessionalLicense = False
        '30:
        IsEnterpriseLicense = False
        '40:
        IsExtendedTrial = False
        ' All four type flags are reset so only the current key's suffix decides them.
        IsLimitedTeamLicense = False
        '50:
        Dim mDoc As New XmlDocument
        '60:
        Dim mElement As XmlElement = mDoc.CreateElement("tblReg")
        '70:
        Dim mNode As XmlNode
        ' Child order here must match the positional reads in ReadLicenseXML.
        Dim mData As XmlNode = mElement.AppendChild(mDoc.CreateElement("Data"))
        '80:
        mNode = mData.AppendChild(mDoc.CreateElement("license"))
        '90:
        mNode.InnerText = strTrialReg
        '100:
        mNode = mData.AppendChild(mDoc.CreateElement("key"))
        '110:
        mNode.InnerText = strLicensedKey
        '120:
        If strLicensedKey <> "" Then
            '130:
            If Right(strLicensedKey, 2) = "EL" Or Right(strLicensedKey, 2) = "DX" Then
                '140:
                If Right(strLicensedKey, 2) = "DX" Then
                    '150:
                    IsExtendedTrial = True
                    '160:
                End If
                '170:
                IsEnterpriseLicense = True
            ElseIf Right(strLicensedKey, 2) = "LE" Then
                ' Same suffix rules as ReadLicenseXML; an empty key skips them and leaves every
                ' flag False.
                IsLimitedTeamLicense = True
                IsEnterpriseLicense = True
                '180:
            ElseIf Right(strLicensedKey, 3) = "PRO" Then
                '190:
                IsProfessionalLicense = True
                '200:
                IsEnterpriseLicense = False
                '210:
                IsExtendedTrial = False
                '220:
            Else
                '230:
                IsExtendedTrial = False
                '240:
                IsEnterpriseLicense = False
                '250:
            End If
            '260:
        End If
        '270:
        mNode = mData.AppendChild(mDoc.CreateElement("user"))
        '280:
        mNode.InnerText = strRegisteredEmail
        '290:
        mNode = mData.AppendChild(mDoc.CreateElement("dateactivated"))
        '300:
        mNode.InnerText = strDateActivated
        '310:
        mDoc.AppendChild(mElement)
        ' Without settings the record is built and then discarded.
        If objGlobalSettings Is Nothing Then Exit Function
        '320:
        objGlobalSettings.WriteRegLicense(mDoc.InnerXml)
        '330:
        mDoc = Nothing
        '340:
        mElement = Nothing
        '350:
        mData = Nothing
        '360:
        mNode = Nothing
        '370:
        Exit Function
L0:
        '380:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "License.WriteLicenseXML")
        Exit Function
    End Function

    ''' <summary>
    ''' Writes a trial license text dated either the installation folder's creation day or, for an
    ''' extended trial key, today, so the countdown in fncGetTrialDaysRemaining starts from that
    ''' day.
    ''' </summary>
    Sub subMarkItem(Optional ByVal blnExtendedTrialKey As Boolean = False)
        '10:
        On Error GoTo L0
        '20:
        '30:
        Dim strTemp As String
        ' The date text passes through GetCuluturedDate, and that result is taken as the Date
        ' argument of fncBuildRegText, which formats it again.
        If (blnExtendedTrialKey = False) Then
            'Create the license value that we would want to store
            '40:
            strTemp = fncBuildRegText(fncGetUniqueString(), PeldeNor.EmailToPDFHelper.mFileHandling.GetCuluturedDate(fncISODate(GetInstallationFolderCreationDate())))
            '50:
        Else
            '60:
            strTemp = fncBuildRegText(fncGetUniqueString(), PeldeNor.EmailToPDFHelper.mFileHandling.GetCuluturedDate(fncISODate(Now())))
            '70:
        End If
        '80:
        WriteLicenseXML(strTemp)
        '90:
        Exit Sub
L0:
        '100:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "License.TagItem")
    End Sub

    ''' <summary>
    ''' Builds the text that fncGetTrialDaysRemaining compares: the product name, a fixed prefix,
    ''' the unique string and a semicolon, then the date only when its year is after 1950. The
    ''' default midnight value has year 1, so leaving out the date gives the dateless registered
    ''' form.
    ''' </summary>
    Function fncBuildRegText(ByVal strUniqueString As String, Optional ByVal dteDate As Date = #12:00:00 AM#) As String
        '10:
        '20:
        On Error Resume Next
        '30:
        Dim strTemp As String = "EPO.v11.0.128;" & strUniqueString & ";"
        '40:
        If Year(dteDate) > 1950 Then
            '50:
            strTemp = strTemp & fncISODate(dteDate)
            '60:
        End If
        '70:
        strTemp = "Email to PDF for Outlook" & strTemp
        '80:
        fncBuildRegText = strTemp
        Exit Function
    End Function

    ''' <summary>
    ''' The unique string is the installation folder's creation day, so a different folder creation
    ''' day changes every expected license text.
    ''' </summary>
    Function fncGetUniqueString() As String
        fncGetUniqueString = fncISODate(GetInstallationFolderCreationDate())
    End Function

    ''' <summary>
    ''' Returns the creation time of the app folder; if the lookup fails, the error is resumed and
    ''' the default Date value comes back.
    ''' </summary>
    Function GetInstallationFolderCreationDate() As Date
        '10:
        On Error Resume Next
        '20:
        Dim objDir As System.IO.DirectoryInfo = My.Computer.FileSystem.GetDirectoryInfo(PeldeNor.EmailToPDFHelper.mFileHandling.GetAppFolderPath())
        '30:
        If Not objDir Is Nothing Then
            '40:
            Return objDir.CreationTime
            '50:
        End If
        '60:
        Err.Clear()
        Exit Function
    End Function

    ''' <summary>
    ''' Stamps today as the activation date and writes the license record. The normal path writes
    ''' the dateless text that fncGetTrialDaysRemaining reads as registered. An extended trial key
    ''' instead writes a dated trial text through subMarkItem, and that branch leaves the result at
    ''' its default False.
    ''' </summary>
    Function SaveLicenseToSettingsFile(Optional ByVal blnExtendedTrialKey As Boolean = False) As Boolean
        '10:
        On Error GoTo L0
        '20:
        strDateActivated = fncISODate(Now())
        '30:
        If (blnExtendedTrialKey = False) Then
            'Create the license value that we would want to store
            '40:
            Dim strTemp As String = fncBuildRegText(fncGetUniqueString())
            '50:
            SaveLicenseToSettingsFile = WriteLicenseXML(strTemp)
            '60:
        Else
            '70:
            subMarkItem(blnExtendedTrialKey)
            '80:
        End If
        '90:
        Exit Function
L0:
        '100:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "License.SaveLicenseToSettings")
    End Function
    'Output: Integer which represents the number of trial days remaining.
    ' Function checks if application has been registered first.
    ' In case app has been registered. The function returns -1 which indicates 
    ' that the application is perpetually licensed.

    Function fncGetTrialDaysRemaining() As Integer
        '10:
        Dim strReadConfig As String
        '20:
        Dim strTempReg As String
        '30:
        Dim strCurrentReg As String
        '40:
        Dim strTempUnique As String
        '50:
        Dim tempVar As Integer, tempTrialLimit As Integer
        '60:
        '70:
        '80:
        On Error GoTo L0
        '90:
        strReadConfig = ReadLicenseXML
        '110:
        If LCase(strRegisteredEmail) = "demo@vendor.example" Or LCase(strRegisteredEmail) = "extendedtrial@vendor.example" Then
            '120:
            tempTrialLimit = intExtendedTrialDays
            '130:
        Else
            '140:
            tempTrialLimit = intTotalTrialDays
            '150:
        End If
        '160:
        strTempUnique = fncGetUniqueString()
        '170:
        strCurrentReg = fncBuildRegText(strTempUnique)
        '180:
        If Trim(strCurrentReg) <> Trim(strReadConfig) Then
            '190:
            For tempVar = 0 To tempTrialLimit
                '200:
                strTempReg = fncBuildRegText(strTempUnique, DateAdd("d", -tempVar, Now))
                '210:
                If strTempReg = strReadConfig Then
                    '220:
                    Exit For
                End If
                '240:
            Next
            '250:
            If tempVar = (tempTrialLimit + 1) Then
                '260:
                fncGetTrialDaysRemaining = 0
                '270:
            Else
                '280:
                fncGetTrialDaysRemaining = tempTrialLimit - tempVar
                '290:
            End If
            '300:
        Else
            '310:
            fncGetTrialDaysRemaining = -1
            '320:
        End If
        '330:
        Exit Function
' Errors end here with the default result 0, so a failed check reads as an ended trial. On the
' normal path the loop tries dates from today back to the limit. With the 30-day limit and a
' stored date five days ago the match comes at 5 and 25 days remain. With no match the counter
' finishes at limit+1 and the result is 0.
L0:
        '350:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "License.Apply")
        Exit Function
    End Function
    'Output: Boolean - indicates that application is licensed.

    Function subGetLicense() As Boolean
        '10:
        On Error GoTo L0
        '30:
        blnRegistered = False
        '40:
        blnEval = False
        '50:
        Dim strMessage As String
        ' Marks the ended-trial case, so a failed registration dialog then gives False.
        Dim blnDemoLicense As Boolean = False
        '80:
        intRemainingdays = fncGetTrialDaysRemaining()
        '90:
        strMessage = LNGUNREG & " Email to PDF for Outlook!"
        '100:
        Select Case intRemainingdays
            ' -1 means registered, 0 covers both an ended trial and a failed check, and positive
            ' values are trial days left. The return value is set True only in the -1 and positive
            ' cases.
            Case -1
                '110:
                blnRegistered = True
                '120:
                subGetLicense = True
                '130:
                blnEval = True
                '140:
            Case 0
                '150:
                strMessage = strMessage & vbNewLine & LNGTRIALENDED
                '160:
                blnDemoLicense = True
                '170:
                blnEval = False
                '180:
            Case Is > 0
                '190:
                blnEval = True
                '200:
                subGetLicense = True
                '210:
        End Select
        '220:
        If blnRegistered = False Then
            '230:
            If blnEval = False Then
                '240:
                blnEval = fncRegisterNow()
                '250:
                If blnEval = False And blnDemoLicense = True Then
                    '260:
                    subGetLicense = False
                    '270:
                End If
                '280:
            End If
            '290:
        End If
        Exit Function
L0:
        '310:
        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "License.LoadLicense")
        Exit Function
    End Function

    'This function would launch the registration window
    Function fncRegisterNow() As Boolean
        '10:
        On Error GoTo L0
        '20:
        '30:
        Dim frmLic As New fLicense
        '40:
        frmLic.blnStartupMode = True
        '50:
        frmLic.ShowDialog()
        '60:
        fncRegisterNow = blnRegistered Or blnEval
        '70:
        Exit Function
' The result is read from the shared flags after the modal dialog closes, so it reflects whatever
' the form left in them. Any error while showing the form is cleared and the result stays False.
L0:
        '90:
        Err.Clear()
        Exit Function
    End Function
End Module
