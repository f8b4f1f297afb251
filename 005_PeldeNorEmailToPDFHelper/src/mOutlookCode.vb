' Shared helpers for driving Outlook through COM: two public fields hold one Application and one
' MAPI NameSpace, and the item, folder and default-folder lookups prefer that NameSpace, falling
' back to a fresh "MAPI" namespace from the Application when the NameSpace field is Nothing.
' Folder locations travel as "\\Store\Folder\Sub" strings: funcGetFullFolderPath builds one by
' walking Parent links up to a store root, and funcFolderFromPath walks one back down, decoding
' each segment with DecodeFolderName. OutlookVersion or OutlookVersion2 caches the major version
' in intOutlookVersion, which the command-bar helpers read directly, so one of those calls must
' run first. ReleaseCOM frees COM references, and a set of small mappers turns enum integers into
' display text for GetEnumString. Option Strict Off lets the many late-bound calls on Object
' parameters compile.
Option Strict Off
Option Explicit On

Public Module mOutlookCode

    ''' <summary>
    ''' GetIconForOutlookItem treats this message-class fragment as an appointment, alongside
    ''' IPM.APPOINTMENT. That function upper-cases its input before searching, and this value holds
    ''' no lower-case letters, so the match ignores the casing of the item's class.
    ''' </summary>
    Public Const RECURRINGINST As String = "IPM.OLE.CLASS.{00061055-0000-0000-C000-000000000046}"
    ''' <summary>
    ''' GetItemFromID, GetOutlookFolderFromStoreIDEntryID and GetDefaultFolder fall back to this
    ''' Application when ounCurrNameSpace is Nothing. The window and command-bar helpers use it
    ''' directly, and subKillOutlookObjects releases it and sets it back to Nothing.
    ''' </summary>
    Public oua As Microsoft.Office.Interop.Outlook.Application = Nothing
    ''' <summary>
    ''' The item, folder and default-folder lookups prefer this NameSpace. funcFolderFromPath,
    ''' funcPickOutlookFolder and getOutlookContactFromSenderName use it with no fallback, so they
    ''' fail while it is Nothing.
    ''' </summary>
    Public ounCurrNameSpace As Microsoft.Office.Interop.Outlook.NameSpace = Nothing
    ''' <summary>
    ''' Only OutlookVersion2 sets this field: True for major version 14 or higher, False below.
    ''' </summary>
    Public HideCommandBars As Boolean = False
    ''' <summary>
    ''' A value of 0 means the version has not been read yet. OutlookVersion fills it once and then
    ''' keeps it, while OutlookVersion2 overwrites it on every call. ClickSendReceiveButtonInOutlook
    ''' and EditPostItem read it without refreshing it, so they take their pre-14 branch while it is
    ''' still 0.
    ''' </summary>
    Public intOutlookVersion As Integer = 0
    ''' <summary>
    ''' ClickSendReceiveButtonInOutlook acts only when this value is non-zero. At its default of 0
    ''' that sub returns without touching Outlook.
    ''' </summary>
    Public intHackSendReceivedButton As Integer
    Public Const CONST_CHECK_PERMISSION As String = "Not adequate permission over the folder/items!"
    Public Const CONST_OUTLOOK2003_NEEDED As String = "Microsoft Outlook 2007 or later required to use this application!"

    ''' <summary>
    ''' Returns False on any failure, including items that have no PropertyAccessor. The first
    ''' property must equal one of the two listed values. For the second, only the encrypted bit
    ''' (value 1) counts.
    ''' </summary>
    Public Function IsEncrypted(inboxItem As Object) As Boolean
10:     Dim outPA As Microsoft.Office.Interop.Outlook.PropertyAccessor = Nothing
20:     On Error GoTo L1
30:     IsEncrypted = False
40:     outPA = inboxItem.PropertyAccessor
50:     If outPA.GetProperty("http://schemas.microsoft.com/mapi/proptag/0x10800003") = 306 Or outPA.GetProperty("http://schemas.microsoft.com/mapi/proptag/0x10800003") = 308 Then
60:         IsEncrypted = True
70:     End If
80:     If (outPA.GetProperty("http://schemas.microsoft.com/mapi/proptag/0x6E010003") And 1) <> 0 Then
90:         IsEncrypted = True
100:    End If
' The normal path and the error path both pass through here, so the PropertyAccessor is released
' either way.
L0:
110:    ReleaseCOM(outPA)
120:    outPA = Nothing
130:    Exit Function
' If either property read fails, the result is reset to False, so a True already set by the first
' test is discarded.
L1:
140:    IsEncrypted = False
150:    Resume L0
    End Function

    ''' <summary>
    ''' The test uses the runtime COM interface, not the message class. The six listed item types
    ''' return True, and any other object returns False, including Nothing and a ContactItem, which
    ''' IsSupportedMessageClass would accept through IPM.CONTACT. On an error the global handler
    ''' runs and the result stays False.
    ''' </summary>
    Public Function IsSupportedOutlookItemType(ouiItem As Object) As Boolean
10:     On Error GoTo L0
20:     Dim blnSupported As Boolean = False

30:     If TypeOf ouiItem Is Microsoft.Office.Interop.Outlook.MailItem Then
40:         blnSupported = True
50:     ElseIf TypeOf ouiItem Is Microsoft.Office.Interop.Outlook.AppointmentItem Then
60:         blnSupported = True
70:     ElseIf TypeOf ouiItem Is Microsoft.Office.Interop.Outlook.TaskItem Then
80:         blnSupported = True
90:     ElseIf TypeOf ouiItem Is Microsoft.Office.Interop.Outlook.MeetingItem Then
100:        blnSupported = True
110:    ElseIf TypeOf ouiItem Is Microsoft.Office.Interop.Outlook.JournalItem Then
120:        blnSupported = True
130:    ElseIf TypeOf ouiItem Is Microsoft.Office.Interop.Outlook.PostItem Then
140:        blnSupported = True
150:    End If
160:    Return blnSupported
' Control reaches this label only through an error, because the Return above leaves first. The
' function then ends with its default value.
L0:
180:    mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "IsSupportedOutlookItemType")
    End Function


    ''' <summary>
    ''' Exact, case-insensitive match against eight base classes. Any other class returns True only
    ''' when it is an S/MIME or secure class, so "IPM.Note.SMIME" is True, while
    ''' "IPM.Schedule.Meeting.Request" and "IPM.StickyNote" are not.
    ''' </summary>
    Public Function IsDigitallySignedOrEncryptedItem(MessageClass As String) As Boolean
        Dim blnNormalMessageClass As Boolean = False

        ' Upper-casing makes the eight exact base-class matches case-insensitive. The Case Else
        ' test would also give False for those eight classes, because none of them contains
        ' ".SMIME" or ".SECURE".
        Select Case UCase(MessageClass)
            Case "IPM.NOTE" : blnNormalMessageClass = False
            Case "IPM.APPOINTMENT" : blnNormalMessageClass = False
            Case "IPM.MEETING" : blnNormalMessageClass = False
            Case "IPM.TASK" : blnNormalMessageClass = False
            Case "IPM.CONTACT" : blnNormalMessageClass = False
            Case "IPM.ACTIVITY" : blnNormalMessageClass = False
            Case "IPM.POST" : blnNormalMessageClass = False
            Case "IPM.SCHEDULE" : blnNormalMessageClass = False
            ' InStr is 1-based and returns 0 when the fragment is absent, so "> 0" means the
            ' fragment occurs anywhere in the class. For example, "IPM.Note.Secure.Sign" matches
            ' ".SECURE".
            Case Else : blnNormalMessageClass = (InStr(UCase(MessageClass), ".SMIME") > 0 Or InStr(UCase(MessageClass), ".SECURE") > 0)
        End Select

        ' Despite the variable name, True here means a signed or encrypted class.
        Return blnNormalMessageClass
    End Function

    ''' <summary>
    ''' The match is a substring test, not an exact one. "IPM.Note.SMIME" and "REPORT.IPM.Note.NDR"
    ''' both contain IPM.NOTE and pass, and "IPM.Schedule.Meeting.Request" passes through
    ''' IPM.SCHEDULE. "IPM.StickyNote" does not contain "IPM.NOTE" and returns False. Errors go to
    ''' the global handler and give False.
    ''' </summary>
    Public Function IsSupportedMessageClass(MessageClass As String) As Boolean
10:     On Error GoTo L0
20:     Dim blnSupportedMessageClass As Boolean = False
        Dim strMessageClass As String

30:     strMessageClass = UCase(MessageClass)

50:     If InStr(strMessageClass, "IPM.NOTE") > 0 Then
60:         blnSupportedMessageClass = True
70:     ElseIf InStr(strMessageClass, "IPM.POST") > 0 Then
80:         blnSupportedMessageClass = True
90:     ElseIf InStr(strMessageClass, "IPM.APPOINTMENT") > 0 Then
100:        blnSupportedMessageClass = True
110:    ElseIf InStr(strMessageClass, "IPM.MEETING") > 0 Then
120:        blnSupportedMessageClass = True
130:    ElseIf InStr(strMessageClass, "IPM.TASK") > 0 Then
140:        blnSupportedMessageClass = True
150:    ElseIf InStr(strMessageClass, "IPM.CONTACT") > 0 Then
160:        blnSupportedMessageClass = True
170:    ElseIf InStr(strMessageClass, "IPM.ACTIVITY") > 0 Then
180:        blnSupportedMessageClass = True
190:    ElseIf InStr(strMessageClass, "IPM.SCHEDULE") > 0 Then
200:        blnSupportedMessageClass = True
210:    Else
220:        blnSupportedMessageClass = False
230:    End If
240:    Return blnSupportedMessageClass
L0:
260:    mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "IsSupportedMessageClass")
    End Function


    ''' <summary>
    ''' Finds a user property by name and coerces it to the requested VariantType. The default is
    ''' used only when the stored value is empty or unusable, or when the property is absent. On
    ''' Error Resume Next covers the whole body, so a failed conversion leaves varTemp unchanged,
    ''' usually Nothing, and the function still returns. A type with no Case also returns Nothing.
    ''' When no usable value exists, Date falls back to DateSerial(4501, 1, 1).
    ''' </summary>
    Public Function funcGetUserDefinedFieldValue(ByRef objFields As Microsoft.Office.Interop.Outlook.UserProperties, strPropName As String, intDataType As VariantType, Optional varDefaultValue As Object = "") As Object
10:     Dim outCurrProperty As Microsoft.Office.Interop.Outlook.UserProperty = Nothing
20:     Dim dtMinDate As Date = DateSerial(4501, 1, 1)
30:     Dim varTemp As Object = Nothing

40:     On Error Resume Next
50:     outCurrProperty = objFields.Find(strPropName)
60:     If Not outCurrProperty Is Nothing Then
70:         Select Case intDataType
                ' When the property exists, String uses the default only if the stored text is
                ' empty. Integer and Long return the stored value unconverted when IsNumeric
                ' accepts it, so a stored "42" comes back as a String, while Double and Currency
                ' go through CDbl. A non-numeric value becomes 0. Date tries the stored value,
                ' then the default parsed by mFileHandling.GetCuluturedDate, then 4501-01-01.
                Case VariantType.Boolean
80:                 varTemp = CBool(outCurrProperty.Value)

90:             Case VariantType.String
100:                If CStr(varDefaultValue) <> "" And CStr(outCurrProperty.Value) = "" Then
110:                    varTemp = CStr(varDefaultValue)
120:                Else
130:                    varTemp = CStr(outCurrProperty.Value)
140:                End If

150:            Case VariantType.Integer, VariantType.Long
160:                If IsNumeric(outCurrProperty.Value) Then
170:                    varTemp = outCurrProperty.Value
180:                Else
190:                    varTemp = 0
200:                End If

210:            Case VariantType.Double
220:                If IsNumeric(outCurrProperty.Value) Then
230:                    varTemp = CDbl(outCurrProperty.Value)
240:                Else
250:                    varTemp = 0
260:                End If

270:            Case VariantType.Date
280:                If IsDate(outCurrProperty.Value) Then
290:                    varTemp = CDate(outCurrProperty.Value)
300:                Else
310:                    If varDefaultValue <> "" Then
320:                        varTemp = mFileHandling.GetCuluturedDate(CStr(varDefaultValue))
330:                    Else
340:                        varTemp = dtMinDate
350:                    End If
360:                End If

370:            Case VariantType.Currency
                    'currency
380:                If IsDBNull(outCurrProperty.Value) Then
390:                    varTemp = 0
400:                Else
410:                    On Error Resume Next
420:                    varTemp = CDbl(outCurrProperty.Value)
430:                    Err.Clear()
440:                End If
450:        End Select

        Else
460:        Select Case intDataType
                ' When the property is missing, the numeric types take the default only if
                ' IsNumeric accepts it and otherwise give 0; the inner equals-zero branches
                ' produce the same 0 either way. Boolean also needs a numeric default: 0 gives
                ' False and any other number True, while a non-numeric default leaves Nothing.
                ' Date returns the default exactly as given, without the GetCuluturedDate parsing
                ' used in the other branch. Currency gives 0 here.
                Case VariantType.Boolean
470:                If IsNumeric(varDefaultValue) Then
480:                    varTemp = CBool(varDefaultValue)
490:                End If

500:            Case VariantType.String
510:                If CStr(varDefaultValue) <> "" Then
520:                    varTemp = CStr(varDefaultValue)
530:                Else
540:                    varTemp = ""
550:                End If

560:            Case VariantType.Integer
570:                If IsNumeric(varDefaultValue) Then
580:                    If CInt(varDefaultValue) = 0 Then
590:                        varTemp = 0
600:                    Else
610:                        varTemp = CInt(varDefaultValue)
620:                    End If
630:                Else
640:                    varTemp = 0
650:                End If

660:            Case VariantType.Long
670:                If IsNumeric(varDefaultValue) Then
680:                    If CLng(varDefaultValue) = 0 Then
690:                        varTemp = 0
700:                    Else
710:                        varTemp = CLng(varDefaultValue)
720:                    End If
730:                Else
740:                    varTemp = 0
750:                End If

760:            Case VariantType.Double
770:                If IsNumeric(varDefaultValue) Then
780:                    If CDbl(varDefaultValue) = 0 Then
790:                        varTemp = 0
800:                    Else
810:                        varTemp = CDbl(varDefaultValue)
820:                    End If
830:                Else
840:                    varTemp = 0
850:                End If

860:            Case VariantType.Date
870:                If varDefaultValue <> "" Then
880:                    varTemp = varDefaultValue
890:                Else
900:                    varTemp = dtMinDate
910:                End If

920:            Case VariantType.Currency
930:                varTemp = 0
940:        End Select
        End If

950:    Return varTemp
    End Function


    ''' <summary>
    ''' Builds a "\\Store\Parent\Folder" path by stepping up through Parent until it reaches a
    ''' folder whose name equals one of the store roots listed in oun.Folders. For example, an Inbox
    ''' under store "Mailbox A" takes one step to "Mailbox A", finds it among the roots, and gives
    ''' "\\Mailbox A\Inbox". Matching is by name only, so an intermediate folder that shares a
    ''' root's name ends the walk early. No return type is declared, so the String is returned as
    ''' Object.
    ''' </summary>
    Public Function funcGetFullFolderPath(ByRef oufFolder As Microsoft.Office.Interop.Outlook.MAPIFolder, oun As Microsoft.Office.Interop.Outlook.NameSpace)
1000:   Dim blnFound As Boolean
1010:   Dim strTemp As String
1020:   Dim outCurrFolder As Microsoft.Office.Interop.Outlook.MAPIFolder
1030:   Dim strCurrName As String
1040:   Dim strTopFolders As String = ""
1050:   Dim varFolders As Object
1060:   Dim varCurrFolder As Object


1080:   On Error Resume Next
1090:   strTemp = oufFolder.Name
        'loop through all store roots

1100:   For Each outCurrFolder In oun.Folders
1110:       strTopFolders = strTopFolders & outCurrFolder.Name & ";"
            ' Only the root names are needed for the later comparison, so each root folder is
            ' released right after its name is recorded.
            ReleaseCOM(outCurrFolder)
            outCurrFolder = Nothing
1120:   Next
        'split up all store roots
1130:   varFolders = Split(strTopFolders, ";")
        'loop until reaching the root store folder
1140:   outCurrFolder = oufFolder
1150:   Do Until blnFound  'loop sub folder path
1160:       outCurrFolder = outCurrFolder.Parent
1170:       strCurrName = outCurrFolder.Name
1180:       blnFound = False
            'loop through total Outlook stores
1190:       For Each varCurrFolder In varFolders
1200:           If varCurrFolder = strCurrName Then
1210:               blnFound = True
1220:           End If
1230:       Next
1240:       If blnFound = False Then
                'loop until traverse to root store folder then open the store path from root
1250:           strTemp = strCurrName & "\" & strTemp
1260:       Else
                'root store folder reached
1270:           strTemp = "\\" & strCurrName & "\" & strTemp
1280:       End If
1290:   Loop

        'get full path
1300:   Return strTemp
    End Function

    ''' <summary>
    ''' Tries the EntryID/StoreID lookup first, with its errors swallowed. Only when that lookup
    ''' gives Nothing does it use strFolderPath, and only if a path was supplied. With neither
    ''' source available the result is Nothing.
    ''' </summary>
    Public Function GetFolderFromEntryIDStoreID(EntryID As String, StoreID As String, Optional strFolderPath As String = "") As Microsoft.Office.Interop.Outlook.MAPIFolder
1330:   On Error GoTo L1
1340:   Dim outFolder As Microsoft.Office.Interop.Outlook.MAPIFolder = Nothing

        'try to get with the store/entryID first
1350:   On Error Resume Next
1360:   outFolder = GetOutlookFolderFromStoreIDEntryID(EntryID, StoreID)
1370:   Err.Clear()
1380:   If outFolder Is Nothing Then
            'try with folder path if folder  path exists
1390:       If strFolderPath <> "" Then
1400:           outFolder = funcFolderFromPath(strFolderPath)
1410:       End If
1420:   End If
1430:   Return outFolder
L1:
1450:   mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "GetFolderFromEntryIDStoreID")
    End Function

    ''' <summary>
    ''' Accepts two shapes of input. A string containing "\" is read as "\\Store\Folder\Sub": Split
    ''' puts empty elements at 0 and 1, the store name at 2, and one level per later element. For
    ''' example, "\\Mailbox A\Inbox\Orders" gives five elements and opens Mailbox A, then Inbox,
    ''' then Orders. A string with no "\" is treated as a recipient name and opens that user's
    ''' shared Inbox. Blank input returns Nothing without a message.
    ''' </summary>
    Public Function funcFolderFromPath(strPath As String, Optional blnReportError As Boolean = False) As Microsoft.Office.Interop.Outlook.MAPIFolder
1460:   Dim varPath As Object = Nothing
1470:   Dim intCurr As Integer = 0
1480:   Dim oufTopFolder As Microsoft.Office.Interop.Outlook.MAPIFolder = Nothing
1490:   Dim ourTemp As Microsoft.Office.Interop.Outlook.Recipient = Nothing
1500:   Dim strFolder As String = ""
1510:   On Error GoTo L1

1520:   If Trim(strPath) <> "" Then
1530:       varPath = Split(strPath, "\")

1540:       If UBound(varPath) > 0 Then
1550:           strFolder = DecodeFolderName(varPath(2))
1560:           oufTopFolder = ounCurrNameSpace.Folders(strFolder)
1570:           For intCurr = 3 To UBound(varPath)
1580:               strFolder = DecodeFolderName(varPath(intCurr))
1590:               oufTopFolder = oufTopFolder.Folders(strFolder)
1600:           Next
1610:       Else
1620:           ourTemp = ounCurrNameSpace.CreateRecipient(varPath(0))
1630:           oufTopFolder = ounCurrNameSpace.GetSharedDefaultFolder(ourTemp, Microsoft.Office.Interop.Outlook.OlDefaultFolders.olFolderInbox)
1640:       End If

1650:       If oufTopFolder Is Nothing Then
1660:           If blnReportError Then
1670:               MsgBox("Cannot access the specified path!" & vbNewLine & "Please make sure it exists and you have the appropriate permission!" & vbNewLine & strFolder, MsgBoxStyle.Critical, "Email to PDF for Outlook")
1680:           End If
1690:       End If
1700:   End If
1710:   Return oufTopFolder
' This is the common exit for the error path; the normal path has already returned above.
L0:
1720:   ourTemp = Nothing
1730:   Exit Function
' Any failure, including a path with only one "\" so index 2 does not exist, ends here and returns
' Nothing, showing the message box when blnReportError is set.
L1:
        If blnReportError Then
            MsgBox("Cannot access the specified path!" & vbNewLine & "Please make sure it exists and you have the appropriate permission!" & vbNewLine & strFolder, MsgBoxStyle.Critical, "Email to PDF for Outlook")
        End If
1740:   Resume L0
    End Function


    ''' <summary>
    ''' Reverses the %-escapes in stored path segments, so a folder name can hold "\" or "/" without
    ''' breaking the "\" split in funcFolderFromPath. "%25" is decoded last so it cannot create new
    ''' escapes. For example, "%255C" first survives the "%5C" pass unchanged and only then becomes
    ''' a literal "%5C". The result is trimmed.
    ''' </summary>
    Public Function DecodeFolderName(strRawFolder As String) As String
1750:   On Error GoTo L0
1760:   Dim strTemp As String = ""

1770:   strTemp = Replace(strRawFolder, "%5C", "\")
1780:   strTemp = Replace(strTemp, "%2F", "/")
1790:   strTemp = Replace(strTemp, "%25", "%")

1800:   Return Trim(strTemp)
L0:
1820:   mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "CommonDBCodes.DecodeFolderName")
    End Function


    ''' <summary>
    ''' Releases the NameSpace first, then the Application, and clears both shared fields so later
    ''' lookups see Nothing. Errors are ignored, so a second call does nothing harmful.
    ''' </summary>
    Public Sub subKillOutlookObjects()
1830:   On Error Resume Next
1840:   ReleaseCOM(ounCurrNameSpace)
1850:   ounCurrNameSpace = Nothing
1860:   ReleaseCOM(oua)
1870:   oua = Nothing
1880:   Err.Clear()
    End Sub

    ''' <summary>
    ''' Reads oua.Version only while the cache is 0, then returns the cached major number. If oua is
    ''' Nothing, the error goes to the global handler and 0 is returned. The cache stays at 0, so a
    ''' later call tries again. Unlike OutlookVersion2, this function leaves HideCommandBars
    ''' untouched.
    ''' </summary>
    Public Function OutlookVersion() As Integer
1890:   On Error GoTo L0

1900:   If intOutlookVersion = 0 Then
            intOutlookVersion = fncGetVersion(oua.Version)
1910:   End If
1920:   Return intOutlookVersion
L0:
1940:   mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "GetOVersion")
    End Function

    ''' <summary>
    ''' Reads the version from the Application object passed in rather than from oua, and always
    ''' overwrites the cache. For example, "14.0.0.7000" gives 14 and sets HideCommandBars to True,
    ''' while "12.0.0.6000" gives 12 and sets it to False.
    ''' </summary>
    Public Function OutlookVersion2(ouaTemp As Object) As Integer
1950:   On Error GoTo L0
        intOutlookVersion = fncGetVersion(ouaTemp.Version)
1960:   If intOutlookVersion >= 14 Then
1970:       HideCommandBars = True
1980:   Else
1990:       HideCommandBars = False
2000:   End If
2010:   Return intOutlookVersion
L0:
2030:   mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookVersion2")
    End Function

    Private Function fncGetVersion(strVersion As String) As Integer
        ' InStr is 1-based, so intPos - 1 is the length of the text before the first dot. For
        ' "16.0.0.1234", intPos is 3 and Left keeps "16".
        Dim intPos As Integer = InStr(1, strVersion, ".")
        strVersion = Strings.Left(strVersion, intPos - 1)
        ' Option Strict Off lets the String in strVersion convert implicitly to the Integer return
        ' type, so "16" becomes 16.
        Return strVersion
    End Function


    ''' <summary>
    ''' Brings the Outlook explorer to the front so the folder picker is visible, shows PickFolder,
    ''' then reactivates the calling form by its Text caption. frmToReactiveate is late bound and
    ''' must have Text and Focus members. Every error is ignored, so a cancelled picker or any
    ''' failed step returns Nothing.
    ''' </summary>
    Public Function funcPickOutlookFolder(ByRef frmToReactiveate As Object) As Microsoft.Office.Interop.Outlook.MAPIFolder
2080:   Dim outTemp As Microsoft.Office.Interop.Outlook.MAPIFolder = Nothing
2090:   Dim outExp As Microsoft.Office.Interop.Outlook.Explorer = Nothing

2100:   On Error Resume Next
2110:   outExp = oua.ActiveExplorer()
2120:   outExp.Activate()
2130:   AppActivate(oua.ActiveWindow.caption)

2140:   outTemp = ounCurrNameSpace.PickFolder

        ' reactivate the calling form
2150:   If Not frmToReactiveate Is Nothing Then
2160:       AppActivate(frmToReactiveate.Text)
2170:       frmToReactiveate.Focus()

2180:   End If
2190:   Err.Clear()
2210:   outExp = Nothing
2220:   Return outTemp
    End Function

    ''' <summary>
    ''' Returns everything after the first "@", so a value with two "@" keeps the second one in its
    ''' result. With no "@" the function ends without a Return and yields Nothing.
    ''' </summary>
    Public Function fncFindDomain(strEmail As String) As String
2230:   On Error Resume Next
2240:   Dim intPos As Integer
2250:   intPos = InStr(1, strEmail, "@")
2260:   If intPos > 0 Then
2270:       Return Mid(strEmail, intPos + 1)
2280:   End If
    End Function

    ''' <summary>
    ''' The message uses the current Err object, so this must be called inside an error handler
    ''' before Err is cleared. Otherwise the description part is empty.
    ''' </summary>
    Public Function fncFormsCacheError() As String
        Return "Error with Outlook form cache!" & vbNewLine & vbNewLine & Err.Description
    End Function

    ''' <summary>
    ''' Uses the two-argument GetItemFromID only when a StoreID is given. Resume Next swallows
    ''' lookup errors such as an unknown EntryID, and the caller then receives Nothing.
    ''' </summary>
    Public Function GetItemFromID(EntryID As String, Optional StoreID As String = "") As Object
2300:   On Error GoTo L1
2310:   Dim ouiCurr As Object = Nothing

2320:   If Not ounCurrNameSpace Is Nothing Then  'use the currnamespace to avoid issue with dll in the WEBCACHE
2330:       On Error Resume Next
2340:       If StoreID <> "" Then
2350:           ouiCurr = ounCurrNameSpace.GetItemFromID(EntryID, StoreID)
2360:       Else
2370:           ouiCurr = ounCurrNameSpace.GetItemFromID(EntryID)
2380:       End If
2390:       Err.Clear()
2400:   Else
2410:       On Error Resume Next
2420:       If StoreID <> "" Then
2430:           ouiCurr = oua.GetNamespace("MAPI").GetItemFromID(EntryID, StoreID)
2440:       Else
2450:           ouiCurr = oua.GetNamespace("MAPI").GetItemFromID(EntryID)
2460:       End If
2470:       Err.Clear()
2480:   End If
2490:   Return ouiCurr
L1:
2510:   mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "GetItemFromID")
    End Function

    ''' <summary>
    ''' Follows the same pattern as GetItemFromID but for folders. No return type is declared, so a
    ''' MAPIFolder or Nothing comes back as Object. GetFolderFromEntryIDStoreID relies on the
    ''' Nothing result to try its path fallback.
    ''' </summary>
    Public Function GetOutlookFolderFromStoreIDEntryID(EntryID As String, Optional StoreID As String = "")
2520:   On Error GoTo L0

2530:   Dim outFolder As Microsoft.Office.Interop.Outlook.MAPIFolder = Nothing

2540:   If Not ounCurrNameSpace Is Nothing Then

2550:       On Error Resume Next
2560:       If StoreID <> "" Then
2570:           outFolder = ounCurrNameSpace.GetFolderFromID(EntryID, StoreID)
2580:       Else
2590:           outFolder = ounCurrNameSpace.GetFolderFromID(EntryID)
2600:       End If
2610:       Err.Clear()
2620:   Else
2630:       On Error Resume Next
2640:       If StoreID <> "" Then
2650:           outFolder = oua.GetNamespace("MAPI").GetFolderFromID(EntryID, StoreID)
2660:       Else
2670:           outFolder = oua.GetNamespace("MAPI").GetFolderFromID(EntryID)
2680:       End If
2690:       Err.Clear()
2700:   End If
2710:   Return outFolder
L0:
2730:   mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "GetOutlookFolderFromStoreIDEntryID")
    End Function

    ''' <summary>
    ''' A folder type that cannot be opened gives Nothing, because errors are swallowed on both the
    ''' NameSpace path and the fallback path.
    ''' </summary>
    Public Function GetDefaultFolder(FolderType As Microsoft.Office.Interop.Outlook.OlDefaultFolders) As Microsoft.Office.Interop.Outlook.MAPIFolder
2740:   On Error GoTo L0

2750:   Dim outFolder As Microsoft.Office.Interop.Outlook.MAPIFolder = Nothing

2760:   If Not ounCurrNameSpace Is Nothing Then
2770:       On Error Resume Next
2780:       outFolder = ounCurrNameSpace.GetDefaultFolder(FolderType)
2790:       Err.Clear()
2800:   Else
2810:       On Error Resume Next
2820:       outFolder = oua.GetNamespace("MAPI").GetDefaultFolder(FolderType)
2830:       Err.Clear()
2840:   End If
2850:   Return outFolder
L0:
2870:   mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "GetDefaultFolder")
    End Function


    ''' <summary>
    ''' Classifies a path with the same rule funcFolderFromPath uses. Any "\" gives "Folder", a bare
    ''' name gives "MailBox" (resolved as a shared Inbox there), and blank input gives an empty
    ''' string.
    ''' </summary>
    Public Function fncFolderFromPathType(strPath As String) As String
2890:   On Error GoTo L1
2900:   If Trim(strPath) <> "" Then
2910:       Dim varPath As Object = Split(strPath, "\")

2920:       If UBound(varPath) > 0 Then
2930:           Return "Folder"
2940:       Else
2950:           Return "MailBox"
2960:       End If
2970:   Else
2980:       Return ""
2990:   End If

L0:
3000:   Exit Function
' Any error here returns an empty string.
L1:
3010:   fncFolderFromPathType = ""
3020:   Resume L0
    End Function

    ''' <summary>
    ''' Latch for DisableCCBCC. It is set only there and never cleared within this module, so once
    ''' set, the control is not executed again for any inspector.
    ''' </summary>
    Dim blnDone As Boolean

    ''' <summary>
    ''' Looks up control 1751 on the inspector's command bars and executes it only when it is
    ''' enabled. The latch is set before Execute, so a failure inside Execute still counts as done.
    ''' All errors are ignored.
    ''' </summary>
    Public Sub DisableCCBCC(ByRef ouiCurrInspector As Object)
3030:   On Error Resume Next
3040:   Dim outDisableCCBCC As Object

3050:   If blnDone = False Then
3060:       outDisableCCBCC = ouiCurrInspector.CommandBars.FindControl(, 1751)
3070:       Err.Clear()
3080:       If Not outDisableCCBCC Is Nothing Then
3090:           If outDisableCCBCC.Enabled = True Then
3100:               blnDone = True
3110:               outDisableCCBCC.Execute()
3120:           End If
3130:       End If
3140:   End If
3150:   outDisableCCBCC = Nothing
3160:   Err.Clear()
    End Sub

    ''' <summary>
    ''' Only 0 gives "False"; any other value, such as the -1 of a COM True, gives "True".
    ''' </summary>
    Public Function GetBoolean(intValue As Object) As String
        'get boolean
        If intValue = 0 Then
            Return "False"
        Else
            Return "True"
        End If
    End Function

    ''' <summary>
    ''' Only 1 and 2 are matched, so 0 and any unexpected number both read "Low".
    ''' </summary>
    Public Function GetImportance(intValue As Object) As String
        'importance
        Select Case intValue
            Case 1 : Return "Normal"
            Case 2 : Return "High"
            Case Else : Return "Low"
        End Select
    End Function

    ''' <summary>
    ''' 0 and any value other than 1 or 2 read "None".
    ''' </summary>
    Public Function GetFlagStatus(intValue As Object) As String
        'flag status
        Select Case intValue
            Case 1 : Return "Complete"
            Case 2 : Return "Marked"
            Case Else : Return "None"
        End Select
    End Function

    ''' <summary>
    ''' Each value from 1 to 6 names a colour; 0 and anything outside that range read "None".
    ''' </summary>
    Public Function GetFlagIcon(intValue As Object) As String
        'flag icon
        Select Case intValue
            Case 1 : Return "Purple"
            Case 2 : Return "Orange"
            Case 3 : Return "Green"
            Case 4 : Return "Yellow"
            Case 5 : Return "Blue"
            Case 6 : Return "Red"
            Case Else : Return "None"
        End Select
    End Function

    ''' <summary>
    ''' 0 and any value outside 1 to 3 read "Normal".
    ''' </summary>
    Public Function GetSensitivity(intValue As Object) As String
        'sensitivity
        Select Case intValue
            Case 1 : Return "Personal"
            Case 2 : Return "Private"
            Case 3 : Return "Confidential"
            Case Else : Return "Normal"
        End Select
    End Function

    ''' <summary>
    ''' 0 and any value outside 1 to 3 read "Unspecified".
    ''' </summary>
    Public Function GetBodyFormat(intValue As Object) As String
        'bodyformat
        Select Case intValue
            Case 1 : Return "Plain"
            Case 2 : Return "HTML"
            Case 3 : Return "Rich Text"
            Case Else : Return "Unspecified"
        End Select
    End Function

    ''' <summary>
    ''' 0 and any value outside 1 to 3 read "Free".
    ''' </summary>
    Public Function GetBusyStatus(intValue As Object) As String
        'busystatus
        Select Case intValue
            Case 1 : Return "Tentative"
            Case 2 : Return "Busy"
            Case 3 : Return "Out of Office"
            Case Else : Return "Free"
        End Select
    End Function

    ''' <summary>
    ''' Only 1 reads "Full Item"; 0 and every other value read "Header Only".
    ''' </summary>
    Public Function GetDownloadState(intValue As Object) As String
        'downloadstate
        If intValue = 1 Then
            Return "Full Item"
        Else
            Return "Header Only"
        End If
    End Function

    ''' <summary>
    ''' 0 and any value outside 1 to 4 read "Not Started".
    ''' </summary>
    Public Function GetTaskStatus(intValue As Object) As String
        'task status
        Select Case intValue
            Case 1 : Return "In Progress"
            Case 2 : Return "Completed"
            Case 3 : Return "Waiting"
            Case 4 : Return "Deferred"
            Case Else : Return "Not Started"
        End Select
    End Function

    ''' <summary>
    ''' Only the odd values 1, 3 and 5 are named; 0, 7 and any other number read "Non-Meeting".
    ''' </summary>
    Public Function GetMeetingStatus(intValue As Object) As String
        'meeting status
        Select Case intValue
            Case 1 : Return "Meeting"
            Case 3 : Return "Received"
            Case 5 : Return "Canceled"
            Case Else : Return "Non-Meeting"
        End Select
    End Function

    ''' <summary>
    ''' 0 and any value other than 1 or 2 read "Net Meeting".
    ''' </summary>
    Public Function GetNetMeetingType(intValue As Object) As String
        'netmeeting type
        Select Case intValue
            Case 1 : Return "Net Show"
            Case 2 : Return "Exchange Conferencing"
            Case Else : Return "Net Meeting"
        End Select
    End Function

    Public Function GetContactGender(intValue As Object) As String
        'contact gender
        Select Case intValue
            Case 1 : Return "Female"
            Case 2 : Return "Male"
            Case Else : Return "Unspecified"
        End Select
    End Function

    ''' <summary>
    ''' 0 and any value outside 1 to 3 read "None".
    ''' </summary>
    Public Function GetContactSelectedMailingAddress(intValue As Object) As String
        'contact selected mailing address
        Select Case intValue
            Case 1 : Return "Home"
            Case 2 : Return "Business"
            Case 3 : Return "Other"
            Case Else : Return "None"
        End Select
    End Function

    Public Function GetDelegationState(intValue As Object) As String
        'delegation state
        Select Case intValue
            Case 1 : Return "Delegation Unknown"
            Case 2 : Return "Delegation Accepted"
            Case 3 : Return "Delegation Declined"
            Case Else : Return "Not Delegated"
        End Select
    End Function

    Public Function GetOwnership(intValue As Object) As String
        'ownership
        Select Case intValue
            Case 1 : Return "Delegated Task"
            Case 2 : Return "Own Task"
            Case Else : Return "New Task"
        End Select
    End Function

    ''' <summary>
    ''' 0 and any value outside 1 to 5 read "None".
    ''' </summary>
    Public Function GetResponseStatus(intValue As Object) As String
        'response status
        Select Case intValue
            Case 1 : Return "Organized"
            Case 2 : Return "Tentative"
            Case 3 : Return "Accepted"
            Case 4 : Return "Declined"
            Case 5 : Return "Not Responded"
            Case Else : Return "None"
        End Select
    End Function

    ''' <summary>
    ''' Unlike the other mappers, 0 has its own case here, so only values outside 0 to 3 read
    ''' "None".
    ''' </summary>
    Public Function GetRecurrenceState(intValue As Object) As String
        'recurrence state
        Select Case intValue
            Case 2 : Return "Appointment Occurrence"
            Case 1 : Return "Appointment Master "
            Case 3 : Return "Appointment Exception"
            Case 0 : Return "Appointment Not Recurring"
            Case Else : Return "None"
        End Select
    End Function


    ''' <summary>
    ''' The argument is late bound, so any object with a ShowDialog method works. The dialog result
    ''' is discarded and errors are ignored.
    ''' </summary>
    Public Sub ShowFormModal(ByVal frmWindow As Object)
4660:   On Error Resume Next
4670:   frmWindow.ShowDialog()
4680:   Err.Clear()
    End Sub

    ''' <summary>
    ''' Returns True only for a recurring AppointmentItem whose RecurrenceState is not the master,
    ''' which covers occurrences and exceptions. Every other case, including Nothing, reaches Exit
    ''' Function with the default False.
    ''' </summary>
    Public Function IsRecurrenceAppointmentOccurence(objItem As Object) As Boolean
4690:   On Error GoTo L0
4700:   If objItem Is Nothing = False Then
4710:       If TypeOf objItem Is Microsoft.Office.Interop.Outlook.AppointmentItem Then
4720:           If objItem.IsRecurring = True Then
4730:               If objItem.RecurrenceState <> Microsoft.Office.Interop.Outlook.OlRecurrenceState.olApptMaster Then
4740:                   Return True
4750:               End If
4760:           End If
4770:       End If
4780:   End If
4790:   Exit Function
L0:
4800:   mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "IsRecurrenceAppointmentOccurence")
    End Function

    ''' <summary>
    ''' A master appointment is returned as it is. An occurrence is fetched again from its series
    ''' pattern using its own Start. Non-recurring items and Nothing return Nothing. A failing
    ''' GetOccurrence goes to the global handler and also returns Nothing. No return type is
    ''' declared, so the result is Object.
    ''' </summary>
    Public Function GetRecurrenceAppointment(objRecurringAppointment As Microsoft.Office.Interop.Outlook.AppointmentItem)
4810:   On Error GoTo L0
4820:   Dim objRecPattern As Microsoft.Office.Interop.Outlook.RecurrencePattern
4830:   Dim objRecurringOccurence As Object

4840:   If objRecurringAppointment Is Nothing = False Then
4850:       If objRecurringAppointment.IsRecurring = True Then
4860:           If objRecurringAppointment.RecurrenceState = Microsoft.Office.Interop.Outlook.OlRecurrenceState.olApptMaster Then
                    'master appointment
4870:               Return objRecurringAppointment
4880:           Else
                    'occurence
4890:               objRecPattern = objRecurringAppointment.GetRecurrencePattern
4900:               objRecurringOccurence = objRecPattern.GetOccurrence(objRecurringAppointment.Start)
4910:               If objRecurringOccurence Is Nothing = False Then
4920:                   Return objRecurringOccurence
4930:               End If
4940:               objRecPattern = Nothing
4950:               objRecurringOccurence = Nothing
4960:           End If
4970:       End If
4980:   End If
4990:   Exit Function
L0:
5000:   mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "GetRecurrenceAppointment")
    End Function


    ''' <summary>
    ''' Unlike GetRecurrenceAppointment, the start time comes from the caller, so a master can be
    ''' passed to reach a given occurrence. dtStart must match the start of one occurrence in the
    ''' series.
    ''' </summary>
    Public Function GetOccurenceAppointmentOnly(objRecurringAppointment As Microsoft.Office.Interop.Outlook.AppointmentItem, dtStart As Date) As Microsoft.Office.Interop.Outlook.AppointmentItem
5010:   On Error GoTo L0
5020:   Dim objRecPattern As Microsoft.Office.Interop.Outlook.RecurrencePattern
5030:   Dim objRecurringOccurence As Microsoft.Office.Interop.Outlook.AppointmentItem

5040:   If objRecurringAppointment Is Nothing = False Then
5050:       If objRecurringAppointment.IsRecurring = True Then
5060:           objRecPattern = objRecurringAppointment.GetRecurrencePattern
5070:           objRecurringOccurence = objRecPattern.GetOccurrence(dtStart)
5080:           If objRecurringOccurence Is Nothing = False Then
5090:               Return objRecurringOccurence
5100:           End If
5110:           objRecPattern = Nothing
5120:           objRecurringOccurence = Nothing
5130:       End If
5140:   End If
5150:   Exit Function
L0:
5160:   mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "GetOccurenceAppointmentOnly")
    End Function

    ''' <summary>
    ''' Compares TypeName of the active window with "Inspector". Nothing, any other type name, or an
    ''' error gives False.
    ''' </summary>
    Public Function IsActiveWindowOfInspector() As Boolean
5170:   Dim oCurr As Object
        Dim CurrType As String
5180:   Dim blnResult As Boolean = False
5190:   On Error Resume Next
5200:   oCurr = oua.ActiveWindow
5210:   Err.Clear()
5220:   On Error Resume Next
5230:   If oCurr Is Nothing = False Then
5240:       CurrType = TypeName(oCurr)
5250:       If CurrType = "Inspector" Then
5260:           blnResult = True
5270:       End If
5280:   End If
5290:   Err.Clear()
5300:   oCurr = Nothing
        Return blnResult
    End Function


    ''' <summary>
    ''' Does nothing unless intHackSendReceivedButton is non-zero. It chooses between the ribbon
    ''' command and the legacy controls by the cached intOutlookVersion, so while the cache is 0 the
    ''' legacy branch runs. That branch tries the two control IDs in order and executes the first
    ''' one found.
    ''' </summary>
    Public Sub ClickSendReceiveButtonInOutlook()
5630:   On Error GoTo L0

5640:   Dim outExp As Microsoft.Office.Interop.Outlook.Explorer = Nothing

5650:   If intHackSendReceivedButton <> 0 Then
5660:       outExp = oua.ActiveExplorer
5670:       If intOutlookVersion >= 14 Then
                'Outlook2010
5680:           On Error Resume Next
5690:           outExp.CommandBars.ExecuteMso("SendReceiveAll")
5700:           Err.Clear()
5710:       Else
                'before Outlook 2010
5720:           Dim outMyButton As Object = Nothing
                ' Send/Receive button
5730:           On Error Resume Next
5740:           outMyButton = outExp.CommandBars.FindControl(Type:=1, Id:=5488)
5750:           Err.Clear()
5760:           If outMyButton Is Nothing = True Then
                    ' Send/Receive button in Web views
5770:               On Error Resume Next
5780:               outMyButton = outExp.CommandBars.FindControl(Type:=1, Id:=7095)
5790:               Err.Clear()
5800:           End If
5810:           If outMyButton Is Nothing = False Then outMyButton.Execute()
5820:           outMyButton = Nothing
5830:           Err.Clear()
5840:       End If
5860:       outExp = Nothing
5870:   End If
5880:   Exit Sub
L0:
5890:   mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "ClickSendReceiveButtonInOutlook")
    End Sub

    ''' <summary>
    ''' Resolves the name to a recipient and takes the 48 characters starting at offset 72 of its
    ''' EntryID as the contact's EntryID. An EntryID shorter than 120 characters, or a failed
    ''' lookup, leaves Nothing under Resume Next. The result is assigned to the function name before
    ''' the local is cleared, so the caller still receives the contact.
    ''' </summary>
    Public Function getOutlookContactFromSenderName(strSenderName As String) As Microsoft.Office.Interop.Outlook.ContactItem
5900:   On Error GoTo L0
5910:   Dim ourTemp As Microsoft.Office.Interop.Outlook.Recipient = Nothing
5920:   Dim outCont As Microsoft.Office.Interop.Outlook.ContactItem = Nothing
        'use the sender name to retrieve recipient information
5930:   ourTemp = ounCurrNameSpace.CreateRecipient(strSenderName)

5940:   If ourTemp Is Nothing = False Then
            'resolve the recipient object
5950:       ourTemp.Resolve()
            'retrieve the recipient entryID
5960:       Dim strEntryID As String = ""
5970:       On Error Resume Next
5980:       strEntryID = ourTemp.EntryID.Substring(72, 48)
5990:       outCont = GetItemFromID(strEntryID)

6000:   End If
6010:   getOutlookContactFromSenderName = outCont

6020:   ourTemp = Nothing
6030:   outCont = Nothing
6040:   Exit Function
L0:
6050:   mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "getOutlookContactFromSenderName")
    End Function

    ''' <summary>
    ''' BinaryToString turns the binary sender property into the hex string that
    ''' GetAddressEntryFromID expects. Resume Next stays in force after the Err.Clear, so a failed
    ''' lookup skips the remaining calls and shows no dialog instead of reaching the global handler.
    ''' </summary>
    Public Sub DisplayAddressEntryDetails(oM As Object)
        'Sender AddressEntry object -- the following code calls
        'either the Contact's ItemProperties dialog box or the user's
        'ItemProperties dialog box depending on whether the sender is
        'in the Contacts folder

6060:   Dim SenderID As String
6070:   Dim Sender As Microsoft.Office.Interop.Outlook.AddressEntry
6080:   Dim SenderContact As Microsoft.Office.Interop.Outlook.ContactItem
6090:   Dim mailItemAccessor As Object

6100:   On Error GoTo L0
6110:   mailItemAccessor = oM.PropertyAccessor
6120:   On Error Resume Next
6130:   SenderID = mailItemAccessor.BinaryToString( _
                                mailItemAccessor.GetProperty( _
                                "http://schemas.microsoft.com/mapi/proptag/0x0C190102"))
6140:   Err.Clear()
6150:   Sender = oua.Session.GetAddressEntryFromID(SenderID)
6160:   If Sender.AddressEntryUserType = Microsoft.Office.Interop.Outlook.OlAddressEntryUserType.olOutlookContactAddressEntry Then
6170:       SenderContact = Sender.GetContact
6180:       SenderContact.Display()
6190:   Else
            'Display the dialog for other Outlook or Exchange Accounts
6200:       Sender.Details()
6210:   End If
6220:   Exit Sub
L0:
6230:   mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "DisplayAddressEntryDetails")
    End Sub

    ''' <summary>
    ''' Probes the Bitness value under HKLM for Office 14.0 to 17.0: first the native key from 14.0
    ''' upward, then Wow6432Node from 17.0 downward. It stops at the first non-empty value. Only an
    ''' empty result or "x86" counts as 32-bit, so "x64" or any other text gives True. Errors go to
    ''' the global handler and return False.
    ''' </summary>
    Public Function IsOutlook64Bit() As Boolean
10:     Dim blnIs64 As Boolean = False
20:     On Error GoTo L0
30:     Dim strRes As String = ""

40:     strRes = Trim(mRegistry.ReadFromRegistry(Microsoft.Win32.RegistryHive.LocalMachine, "SOFTWARE\Microsoft\Office\14.0\Outlook", "Bitness", ""))

50:     If strRes = "" Then
60:         strRes = Trim(mRegistry.ReadFromRegistry(Microsoft.Win32.RegistryHive.LocalMachine, "SOFTWARE\Microsoft\Office\15.0\Outlook", "Bitness", ""))
70:     End If
80:     If strRes = "" Then
90:         strRes = Trim(mRegistry.ReadFromRegistry(Microsoft.Win32.RegistryHive.LocalMachine, "SOFTWARE\Microsoft\Office\16.0\Outlook", "Bitness", ""))
100:    End If
110:    If strRes = "" Then
120:        strRes = Trim(mRegistry.ReadFromRegistry(Microsoft.Win32.RegistryHive.LocalMachine, "SOFTWARE\Microsoft\Office\17.0\Outlook", "Bitness", ""))
130:    End If
140:    If strRes = "" Then
150:        strRes = Trim(mRegistry.ReadFromRegistry(Microsoft.Win32.RegistryHive.LocalMachine, "SOFTWARE\Wow6432Node\Microsoft\Office\17.0\Outlook", "Bitness", ""))
160:    End If
170:    If strRes = "" Then
180:        strRes = Trim(mRegistry.ReadFromRegistry(Microsoft.Win32.RegistryHive.LocalMachine, "SOFTWARE\Wow6432Node\Microsoft\Office\16.0\Outlook", "Bitness", ""))
190:    End If
200:    If strRes = "" Then
210:        strRes = Trim(mRegistry.ReadFromRegistry(Microsoft.Win32.RegistryHive.LocalMachine, "SOFTWARE\Wow6432Node\Microsoft\Office\15.0\Outlook", "Bitness", ""))
220:    End If
230:    If strRes = "" Then
240:        strRes = Trim(mRegistry.ReadFromRegistry(Microsoft.Win32.RegistryHive.LocalMachine, "SOFTWARE\Wow6432Node\Microsoft\Office\14.0\Outlook", "Bitness", ""))
250:    End If

260:    If strRes = "" Or strRes = "x86" Then
270:        blnIs64 = False
280:    Else
290:        blnIs64 = True
300:    End If

310:    Return blnIs64
L0:
330:    mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "Outlook.IsOutlook64Bit")
    End Function


    ''' <summary>
    ''' Rejects a name that contains any of 26 listed punctuation characters, and the first hit
    ''' decides. Letters, digits, spaces, underscores, hyphens, "/" and "?" all pass, and so does an
    ''' empty string.
    ''' </summary>
    Public Function IsValidOutlookFieldName(strRawField As String) As Boolean
6490:   On Error GoTo L0
6500:   Dim blnValid As Boolean = True

6510:   If InStr(strRawField, "[") > 0 Then
6520:       blnValid = False
6530:   ElseIf InStr(strRawField, "]") > 0 Then
6540:       blnValid = False
6550:   ElseIf InStr(strRawField, "#") > 0 Then
6560:       blnValid = False
6570:   ElseIf InStr(strRawField, ".") > 0 Then
6580:       blnValid = False
6590:   ElseIf InStr(strRawField, "!") > 0 Then
6600:       blnValid = False
6610:   ElseIf InStr(strRawField, "`") > 0 Then
6620:       blnValid = False
6630:   ElseIf InStr(strRawField, "\") > 0 Then
6640:       blnValid = False
6650:   ElseIf InStr(strRawField, "|") > 0 Then
6660:       blnValid = False
6670:   ElseIf InStr(strRawField, "$") > 0 Then
6680:       blnValid = False
6690:   ElseIf InStr(strRawField, "%") > 0 Then
6700:       blnValid = False
6710:   ElseIf InStr(strRawField, "^") > 0 Then
6720:       blnValid = False
6730:   ElseIf InStr(strRawField, "&") > 0 Then
6740:       blnValid = False
6750:   ElseIf InStr(strRawField, "*") > 0 Then
6760:       blnValid = False
6770:   ElseIf InStr(strRawField, "(") > 0 Then
6780:       blnValid = False
6790:   ElseIf InStr(strRawField, ")") > 0 Then
6800:       blnValid = False
6810:   ElseIf InStr(strRawField, "{") > 0 Then
6820:       blnValid = False
6830:   ElseIf InStr(strRawField, "}") > 0 Then
6840:       blnValid = False
6850:   ElseIf InStr(strRawField, "+") > 0 Then
6860:       blnValid = False
6870:   ElseIf InStr(strRawField, "=") > 0 Then
6880:       blnValid = False
6890:   ElseIf InStr(strRawField, ":") > 0 Then
6900:       blnValid = False
6910:   ElseIf InStr(strRawField, ";") > 0 Then
6920:       blnValid = False
6930:   ElseIf InStr(strRawField, ">") > 0 Then
6940:       blnValid = False
6950:   ElseIf InStr(strRawField, "<") > 0 Then
6960:       blnValid = False
6970:   ElseIf InStr(strRawField, ",") > 0 Then
6980:       blnValid = False
6990:   ElseIf InStr(strRawField, "'") > 0 Then
7000:       blnValid = False
7010:   ElseIf InStr(strRawField, """") > 0 Then
7020:       blnValid = False
7030:   End If
7040:   Return blnValid
L0:
7060:   mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.IsValidOutlookFieldName")
    End Function


    ''' <summary>
    ''' Appointment classes and RECURRINGINST map to "appointment", task classes to "task", and
    ''' every other class, including meetings and contacts, maps to "email". Both checks are
    ''' substring tests, so "IPM.TaskRequest" also counts as a task.
    ''' </summary>
    Public Function GetIconForOutlookItem(strMessageClass As String) As String
7360:   On Error GoTo L0
7370:   Dim strRes As String = ""
        ' Upper-casing the parameter in place lets the comparisons against the upper-case literals
        ' and RECURRINGINST ignore case.
        strMessageClass = UCase(strMessageClass)

7380:   If InStr(strMessageClass, "IPM.APPOINTMENT") > 0 Or InStr(strMessageClass, RECURRINGINST) > 0 Then
7390:       strRes = "appointment"
7400:   ElseIf InStr(strMessageClass, "IPM.TASK") > 0 Then
7410:       strRes = "task"
7420:   Else
7430:       strRes = "email"
7440:   End If
7450:   Return strRes
L0:
7470:   mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.GetIconForOutlookItem")
    End Function

    ''' <summary>
    ''' Runs the "EditMessage" ribbon command on the active inspector for version 14 and up. Below
    ''' 14 it uses control 3273, executed only when the control is both visible and enabled. Every
    ''' error is ignored, so with no active inspector nothing happens. The command bars and the
    ''' button are released on every call; the inspector is released only above version 14.
    ''' </summary>
    Public Sub EditPostItem()
7480:   Dim ouiC As Object = Nothing
7490:   On Error Resume Next
7500:   Dim ouiCurrent As Microsoft.Office.Interop.Outlook.Inspector = Nothing

7510:   Dim outMyButton2 As Object = Nothing
7520:   ouiCurrent = oua.ActiveInspector()
7530:   ouiC = ouiCurrent.CommandBars

7540:   If intOutlookVersion >= 14 Then
7550:       ouiC.ExecuteMso("EditMessage")
7560:   Else
7570:       outMyButton2 = ouiC.FindControl(, 3273)
7580:       If outMyButton2 Is Nothing = False Then
7590:           If outMyButton2.Visible = True Then
7600:               If outMyButton2.Enabled = True Then
7610:                   outMyButton2.Execute()
7620:               End If
7630:           End If
7640:       End If
7650:   End If

7660:   ReleaseCOM(outMyButton2)
7670:   outMyButton2 = Nothing
7680:   ReleaseCOM(ouiC)
7690:   ouiC = Nothing
        'fix for memory leak Outlook 2013
7700:   If intOutlookVersion > 14 Then ReleaseCOM(ouiCurrent)
7710:   ouiCurrent = Nothing
7720:   Err.Clear()
7730:   Exit Sub
    End Sub

    ''' <summary>
    ''' Removes exactly seven characters: underscore, space, comma, ampersand, both square brackets
    ''' and "#". For example, "Due Date_1" becomes "DueDate1".
    ''' </summary>
    Public Function GetValidOutlookFieldName(strName As String) As String
        Dim strResult As String
        strResult = Replace(strName, "_", "")
        strResult = Replace(strResult, " ", "")
        strResult = Replace(strResult, ",", "")
        strResult = Replace(strResult, "&", "")
        strResult = Replace(strResult, "[", "")
        strResult = Replace(strResult, "]", "")
        strResult = Replace(strResult, "#", "")
        Return strResult
    End Function


    ''' <summary>
    ''' Prefixes the cleaned name with "Ticket.", so "Due Date" becomes "Ticket.DueDate".
    ''' </summary>
    Public Function GetTITCustomFieldName(strField As String) As String
7840:   On Error GoTo L0
7850:   Dim strResult As String = ""

7860:   strResult = "Ticket." & GetValidOutlookFieldName(strField)
7870:   Return strResult
L0:
7890:   mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.GetTITCustomFieldName")
    End Function

    ''' <summary>
    ''' Decrements the wrapper's COM reference count once, then collects garbage and waits for
    ''' finalizers twice so released objects are freed promptly. Passing blnGCCollect = False skips
    ''' only the first collection. ByRef lets it clear the caller's variable. Any error is ignored,
    ''' including a Nothing or non-COM argument.
    ''' </summary>
    Public Sub ReleaseCOM(ByRef objCOM As Object, Optional blnGCCollect As Boolean = True)
10:     On Error Resume Next
20:     System.Runtime.InteropServices.Marshal.ReleaseComObject(objCOM)
30:     If blnGCCollect = True Then GC.Collect()
40:     GC.WaitForPendingFinalizers()
50:     GC.Collect()
60:     GC.WaitForPendingFinalizers()
70:     objCOM = Nothing
80:     Err.Clear()
90:     Exit Sub
    End Sub


    ''' <summary>
    ''' Only a window whose type name is "Inspector" gives False; "ExplorerClass" and any unknown
    ''' type name give True. With no active window, or after an error, the function returns its
    ''' default False.
    ''' </summary>
    Public Function IsExplorerWindow() As Boolean
8310:   Dim oCurr As Object
8320:   Dim strType As String
8330:   On Error Resume Next
8340:   oCurr = oua.ActiveWindow
8350:   If oCurr Is Nothing = False Then
8360:       strType = Trim(TypeName(oCurr))
8370:       If strType = "ExplorerClass" Then
8380:           IsExplorerWindow = True
8390:       ElseIf strType = "Inspector" Then
8400:           IsExplorerWindow = False
8410:       Else
8420:           IsExplorerWindow = True
8430:       End If
8440:   End If
8450:   Err.Clear()
8460:   oCurr = Nothing
    End Function

    ''' <summary>
    ''' Dispatches on the lower-cased field name to the mappers above, so "Importance" and
    ''' "importance" behave alike. The field name "status" always uses the task-status mapping.
    ''' </summary>
    Public Function GetEnumString(strField As String, intValue As Object) As String
        Dim strRes As String = ""

        Select Case LCase(strField)
            Case "importance" : strRes = GetImportance(intValue)
            Case "flagstatus" : strRes = GetFlagStatus(intValue)
            Case "flagicon" : strRes = GetFlagIcon(intValue)
            Case "sensitivity" : strRes = GetSensitivity(intValue)
            Case "bodyformat" : strRes = GetBodyFormat(intValue)
            Case "busystatus" : strRes = GetBusyStatus(intValue)
            Case "downloadstate" : strRes = GetDownloadState(intValue)
            Case "status" : strRes = GetTaskStatus(intValue)
            Case "meetingstatus" : strRes = GetMeetingStatus(intValue)
            Case "netmeetingtype" : strRes = GetNetMeetingType(intValue)
            Case "gender" : strRes = GetContactGender(intValue)
            Case "selectedmailingaddress" : strRes = GetContactSelectedMailingAddress(intValue)
            Case "delegationstate" : strRes = GetDelegationState(intValue)
            Case "ownership" : strRes = GetOwnership(intValue)
            Case "responsestatus" : strRes = GetResponseStatus(intValue)
            Case "recurrencestate" : strRes = GetRecurrenceState(intValue)
            ' An unknown field returns the raw value as text; for example, ("Subject", "Hi") gives
            ' "Hi", and CStr(Nothing) gives an empty string.
            Case Else : strRes = CStr(intValue)
        End Select
        Return strRes
    End Function

    ''' <summary>
    ''' Mail and meeting items report ReceivedTime, while appointments, tasks and every other type
    ''' report CreationTime. Nothing matches none of the TypeOf tests and falls into the
    ''' CreationTime branch.
    ''' </summary>
    Public Function GetReceivedTimeFromItem(ouiItem As Object) As Date
10:     On Error GoTo L1
        On Error Resume Next
30:     If TypeOf ouiItem Is Microsoft.Office.Interop.Outlook.MailItem Then
40:         Return ouiItem.ReceivedTime
50:     ElseIf TypeOf ouiItem Is Microsoft.Office.Interop.Outlook.AppointmentItem Then
60:         Return ouiItem.CreationTime
70:     ElseIf TypeOf ouiItem Is Microsoft.Office.Interop.Outlook.MeetingItem Then
80:         Return ouiItem.ReceivedTime
90:     ElseIf TypeOf ouiItem Is Microsoft.Office.Interop.Outlook.TaskItem Then
100:        Return ouiItem.CreationTime
110:    Else
            'other item types use the creation time
120:        Return ouiItem.CreationTime
130:    End If
L1:
160:    mErrorHandling.subGlobalErrorHandler(Err.Description, Err.Number, Erl, "OutlookCode.GetReceivedTimeFromItem")
    End Function
End Module
