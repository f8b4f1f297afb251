' Sets up the Outlook add-in module: it registers itself for COM, exposes the running instance and
' the Outlook application, and links Outlook items to per-item event handlers. Initialization
' stores the Outlook application, the MAPI namespace, the Outlook version, language phrases and
' settings in shared state. Startup completion creates the dictionary of item handlers and starts
' a startup form's timer. Explorer activation and new inspectors connect item handlers, which
' depend on that dictionary already existing. subKillAddinObjects disconnects and releases the
' handlers, and InvalidateRibbon asks the ribbon controls to refresh.
Imports Microsoft.VisualBasic
Imports System
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Outlook
Imports Microsoft.Office

Imports PeldeNor.EmailToPDFHelper

Imports AddinExpress
Imports AddinExpress.MSO
Imports System.Collections.Generic

Partial Public Class DEOAddinModule
    Inherits ADXAddinModule

    Private canConnect As Boolean = True

    Private strInlineEntryID As String = ""
    Private strInlineStoreID As String = ""
    ''' <summary>
    ''' Holds the last inline response that had no EntryID, so strInlineKeyGUID is reused while that
    ''' same object comes back and is replaced when a different one appears.
    ''' </summary>
    Private objInlineKeyItem As Object = Nothing
    Private strInlineKeyGUID As String = ""

    Private blnRibbonLoaded As Boolean = False

    Public Overrides Function GetContainer() As System.ComponentModel.IContainer
        ' The container is created on first request and then reused by later calls.
        If components Is Nothing Then
            components = New System.ComponentModel.Container()
        End If
        GetContainer = components
    End Function

    ''' <summary>
    ''' COM registration and unregistration are handed entirely to ADXRegister and ADXUnregister.
    ''' </summary>
    <System.Runtime.InteropServices.ComRegisterFunction()> _
    Public Shared Sub AddinRegister(ByVal t As Type)
        ADXRegister(t)
    End Sub

    <System.Runtime.InteropServices.ComUnregisterFunction()> _
    Public Shared Sub AddinUnregister(ByVal t As Type)
        ADXUnregister(t)
    End Sub

    Public Overrides Sub UninstallControls()
        MyBase.UninstallControls()
    End Sub

    Public Sub New()
        MyBase.New()
        Windows.Forms.Application.EnableVisualStyles()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Shadows the base property so callers get the instance already cast to DEOAddinModule.
    ''' </summary>
    Public Shared Shadows ReadOnly Property CurrentInstance() As DEOAddinModule
        Get
            CurrentInstance = CType(ADXAddinModule.CurrentInstance, DEOAddinModule)
        End Get
    End Property

    Public ReadOnly Property OutlookApp() As Outlook._Application
        Get
            OutlookApp = CType(Me.HostApplication, Outlook._Application)
        End Get
    End Property

    Private Sub DEOAddinModule_AddinInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.AddinInitialize
10:         On Error GoTo ErrorHandler
20:         mLicense.blnEval = True
30:         oua = OutlookApp
40:         ounCurrNameSpace = OutlookApp.GetNamespace("MAPI")

50:         objAddinInstance = CurrentInstance
        ' Cached in shared state beside oua and ounCurrNameSpace so other code can use them
        ' without asking the host again.
        intOutlookVersion = OutlookVersion2(OutlookApp)

60:         InitializeLanguagePhrases()

70:         objGlobalSettings = New cSettings
80:         objGlobalSettings.ReadSettings()

130:        Exit Sub
' Erl returns the numbered label of the statement that failed, so the report points at that step,
' and the steps after it are skipped.
ErrorHandler:
140:        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "Toolbar.AddinModule_OnRibbonBeforeLoad")
    End Sub

    Private Sub AddinModule_AddinStartupComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.AddinStartupComplete
10:         On Error Resume Next
        ' Created here rather than at initialize; if an item event arrives earlier, ContainsKey
        ' fails and jumps to that event's error handler.
        dicOutlookItemEvents = New Dictionary(Of String, OutlookItemEventsClass)

30:         fSilent.TopMost = True
40:         fSilent.Show()

        ' The interval is set before the timer is enabled. In enterprise setups the form is
        ' hidden, but the timer still runs.
        fSilent.timerStartup.Interval = 200

50:         If IsEnterpriseSetup Then
70:             fSilent.Hide()
80:         End If

90:         fSilent.timerStartup.Enabled = True

100:        Err.Clear()
    End Sub

    ''' <summary>
    ''' Resume Next lets every disconnect and release be attempted even when one of them fails.
    ''' </summary>
    Private Sub subKillAddinObjects()
10:         On Error Resume Next
        ' Returns early if startup never created the dictionary or an earlier call already cleared
        ' it.
        If dicOutlookItemEvents Is Nothing Then Exit Sub

20:         For Each outlookItemEvents In dicOutlookItemEvents.Values
30:             If Not outlookItemEvents Is Nothing Then outlookItemEvents.RemoveConnection()
40:             outlookItemEvents = Nothing
50:         Next
60:         dicOutlookItemEvents.Clear()
70:         dicOutlookItemEvents = Nothing
80:         outlookItemEvents = Nothing
90:         System.Runtime.InteropServices.Marshal.ReleaseComObject(ouiInlineComposeItem)

100:        Err.Clear()
    End Sub

    Private Sub adxOutlookEvents_ExplorerActivate(ByVal sender As Object, ByVal explorer As Object) Handles adxOutlookEvents.ExplorerActivate
10:         On Error GoTo ErrorHandler
20:         strInlineEntryID = ""

30:         ConnectToSelectedItem(explorer)

40:         ouiInlineComposeItem = explorer.ActiveInlineResponse

50:         If Not ouiInlineComposeItem Is Nothing Then
            ' Reading EntryID can raise an error, so the check below tests Err.Number instead of
            ' jumping to the handler.
            On Error Resume Next
60:             strInlineEntryID = ouiInlineComposeItem.EntryID

            ' Only a successful EntryID read connects the item. Handling then returns to the
            ' error handler, so a failing add or connect jumps there. An empty EntryID gets a
            ' GUID that is kept while the same unsaved inline response comes back.
            If Err.Number = 0 Then
                On Error GoTo ErrorHandler
70:                 If strInlineEntryID = "" Then
                    If Not ouiInlineComposeItem Is objInlineKeyItem Then
                        strInlineKeyGUID = mFileHandling.GenerateGUID()
                        objInlineKeyItem = ouiInlineComposeItem
                    End If
                    ' Example: the first activation of an unsaved reply creates a GUID, G.
                    ' Reactivating the same reply reuses G, so ContainsKey finds it and no second
                    ' handler is connected.
                    strInlineEntryID = strInlineKeyGUID
                End If

80:                 If Not dicOutlookItemEvents.ContainsKey(strInlineEntryID) Then
90:                     outlookItemEvents = New OutlookItemEventsClass(Me)

100:                    outlookItemEvents.ConnectTo(ouiInlineComposeItem, True)
110:                    dicOutlookItemEvents.Add(strInlineEntryID, outlookItemEvents)
120:                End If
            End If
            ' Clears any error left by the Resume Next read so it does not carry forward.
            Err.Clear()
130:        End If

140:        If Not blnRibbonLoaded Then
        End If

150:        Exit Sub
' Errors are dropped here without being reported, so activation never shows an error to the user.
ErrorHandler:
160:        Err.Clear()
    End Sub

    ''' <summary>
    ''' Connects the item opened in the new inspector; errors are dropped the same way as on
    ''' explorer activation.
    ''' </summary>
    Private Sub adxOutlookEvents_NewInspector(ByVal sender As Object, ByVal inspector As Object, ByVal folderName As String) Handles adxOutlookEvents.NewInspector
10:         On Error GoTo ErrorHandler
20:         ConnectToInspectorItem(inspector)

50:         If Not blnRibbonLoaded Then
        End If

90:         Exit Sub
ErrorHandler:
100:        Err.Clear()
    End Sub

    ''' <summary>
    ''' Invalidate makes the ribbon request fresh values for each control, such as labels and
    ''' enabled state.
    ''' </summary>
    Public Sub InvalidateRibbon()
10:         On Error GoTo ErrorHandler
20:         DirectCast(objExplorerRibbonTab, ADXRibbonCustomControl).Invalidate()
30:         DirectCast(objExplorerRibbonTabGroup, ADXRibbonCustomControl).Invalidate()

40:         DirectCast(cmdSaveAsPDF, ADXRibbonCustomControl).Invalidate()
50:         DirectCast(cmdForwardAsPDF, ADXRibbonCustomControl).Invalidate()
60:         DirectCast(cmdAppendToPDF, ADXRibbonCustomControl).Invalidate()
100:        DirectCast(cmdSettings, ADXRibbonCustomControl).Invalidate()

150:        DirectCast(objExplorerAttachmentsContext, ADXRibbonCustomControl).Invalidate()
160:        DirectCast(objExplorerContext, ADXRibbonCustomControl).Invalidate()

170:        If Not DEORibbonInspectorTab Is Nothing Then
180:            DirectCast(DEORibbonInspectorTab, ADXRibbonCustomControl).Invalidate()
190:        End If

260:        Exit Sub
' The inspector tab is checked for Nothing, but the other controls are cast directly; a failure
' skips the rest and is reported.
ErrorHandler:
270:        subGlobalErrorHandler(Err.Description, Err.Number, Erl, "Addin.InvalidateRibbon")
    End Sub

End Class
