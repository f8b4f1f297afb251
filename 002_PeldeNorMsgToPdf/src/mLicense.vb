Imports System.Xml
Imports PeldeNor.EmailToPDFHelper

''' <summary>
''' The licence state of the batch program. It keeps the licence record of Email to PDF for Outlook
''' (the add-in's mLicense): the XML tblReg/Data/license in cSettings.strLicenseXML, stored encrypted
''' in the registry value "linfo". Its text is "Email to PDF for OutlookEPO.v11.0.128;", a unique
''' string and ";", then for an evaluation copy the ISO date of the trial's first day; a record
''' without that date is a registered copy. The first run of a copy with no record starts the trial
''' (its day is also the unique string). The trial lasts intTotalTrialDays days.
''' </summary>
Public Module mLicense

    Public blnRegistered As Boolean
    Public Const intTotalTrialDays As Integer = 30
    Public intRemainingdays As Integer
    Public Const RequireLicenseCaption As String = "The trial period is over! A license is required for the premium features."
    Private Const LICENSE_TEXT As String = "Email to PDF for OutlookEPO.v11.0.128;"

    ''' <summary>The caption of the premium options during the trial, with the days left.</summary>
    Public ReadOnly Property PremiumCaption As String
        Get
            Return "Premium feature: free for " & intRemainingdays & " more days of the trial"
        End Get
    End Property

    Function IsTrialOver() As Boolean
        IsTrialOver = Not blnRegistered And intRemainingdays <= 0
    End Function

    ''' <summary>
    ''' Reads the licence record into blnRegistered and intRemainingdays, writing the trial's record
    ''' on the first run. A record of another form, or a first day that is more than
    ''' intTotalTrialDays days ago or still to come, leaves no days.
    ''' </summary>
    Sub subGetLicense()
10:     On Error GoTo L0
20:     blnRegistered = False
30:     intRemainingdays = 0
40:     If objGlobalSettings.strLicenseXML = "" Then
50:         Dim strToday As String = Format(Today, "yyyy-MM-dd")
60:         WriteLicenseText(LICENSE_TEXT & strToday & ";" & strToday)
70:     End If
80:     Dim strLicense As String = ReadLicenseText()
90:     If Left(strLicense, Len(LICENSE_TEXT)) <> LICENSE_TEXT Then Exit Sub
100:    Dim arrLicense() As String = Split(Mid(strLicense, Len(LICENSE_TEXT) + 1), ";")
110:    If UBound(arrLicense) <> 1 Then Exit Sub
120:    If arrLicense(1) = "" Then
130:        blnRegistered = True
140:    Else
150:        Dim intDaysUsed As Long = DateDiff(DateInterval.Day, Date.ParseExact(arrLicense(1), "yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture), Today)
160:        If intDaysUsed >= 0 And intDaysUsed < intTotalTrialDays Then intRemainingdays = intTotalTrialDays - intDaysUsed
170:    End If
180:    Exit Sub
L0:
190:    subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "License.subGetLicense")
    End Sub

    ''' <summary>The licence text of the record; "" when there is none.</summary>
    Private Function ReadLicenseText() As String
        On Error Resume Next
        ReadLicenseText = ""
        Dim objDoc As New XmlDocument
        objDoc.XmlResolver = Nothing
        objDoc.LoadXml(objGlobalSettings.strLicenseXML)
        ReadLicenseText = objDoc.SelectSingleNode("tblReg/Data/license").InnerText
        Err.Clear()
    End Function

    ''' <summary>Stores the record in the add-in's layout: license, key, user and dateactivated.</summary>
    Private Sub WriteLicenseText(strLicense As String)
        Dim objDoc As New XmlDocument
        Dim objData As XmlNode = objDoc.AppendChild(objDoc.CreateElement("tblReg")).AppendChild(objDoc.CreateElement("Data"))
        For Each strName As String In {"license", "key", "user", "dateactivated"}
            objData.AppendChild(objDoc.CreateElement(strName))
        Next
        objData.Item("license").InnerText = strLicense
        objGlobalSettings.WriteRegLicense(objDoc.InnerXml)
    End Sub
End Module
