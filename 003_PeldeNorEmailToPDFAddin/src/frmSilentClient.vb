Imports PeldeNor.EmailToPDFHelper

Public Class frmSilentClient

    ''' <summary>
    ''' The position is the working area minus the form size, so a 1920x1040 area and a 300x200 form
    ''' put it at 1620,840.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Set in the lower right hand of the screen
        Me.SetDesktopLocation(My.Computer.Screen.WorkingArea.Width - Me.Width, My.Computer.Screen.WorkingArea.Height - Me.Height)

    End Sub

    Private Sub frmSilentClient_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
  10:     On Error GoTo L0
  20:     Dim sInfo As String = ""
  30:     sInfo = String.Format("Version {0}", My.Application.Info.Version.ToString)
  40:     sInfo = sInfo & vbNewLine & My.Application.Info.ProductName
  50:     sInfo = sInfo & vbNewLine & My.Application.Info.Copyright
  60:     lblInfo.Text = sInfo
  70:     LoadPipes()
  80:     Exit Sub
L0:       'Fehlerbehandlung (90/1)
  90:     subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "Main.frmSilentClient_Load")

    End Sub

    ''' <summary>
    ''' createPipeServer runs on the new thread, so pipeName and owner must be set before Start.
    ''' IsBackground keeps this thread from holding the process open on exit.
    ''' </summary>
    Private Sub LoadPipes()
  10:     On Error GoTo L0
  20:     PipeServer.pipeName = "PeldeNor.EPO"
  30:     PipeServer.owner = Me
  40:     Dim piper As New System.Threading.ThreadStart(AddressOf PipeServer.createPipeServer)
  50:     Dim serverThread As New System.Threading.Thread(piper)
  60:     serverThread.SetApartmentState(Threading.ApartmentState.STA)
  70:     serverThread.IsBackground = True
  80:     serverThread.Start()
  90:     Exit Sub
L0:       'Fehlerbehandlung (100/1)
 100:     subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "Main.LoadPipes")
    End Sub

    ''' <summary>
    ''' Disabling the timer first makes subMain run only once, even though the timer stays on the
    ''' form.
    ''' </summary>
    Private Sub timerSplash_Tick(sender As Object, e As System.EventArgs) Handles timerStartup.Tick
  10:     On Error GoTo L0
  20:     Me.timerStartup.Enabled = False
  30:     subMain(False)
  40:     Me.Visible = False
  50:     Exit Sub
L0:       'Fehlerbehandlung (60/1)
  60:     subGlobalErrorHandler(Err.Description, Err.Number, Erl(), "FileOI.timerStartup_Tick")
    End Sub

    Private Sub LinkLabelWwwpeldenorcom_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelWwwpeldenorcom.LinkClicked
        ExecuteShell("http://www.peldenor.com")
    End Sub

    Private Sub timerUpdateCheck_Tick(sender As System.Object, e As System.EventArgs) Handles timerUpdateCheck.Tick

    End Sub

    ''' <summary>
    ''' Disabling the timer first makes the check run once each time it is enabled.
    ''' </summary>
    Private Sub timerUnprocessedItems_Tick(sender As System.Object, e As System.EventArgs) Handles timerUnprocessedItems.Tick
        timerUnprocessedItems.Enabled = False
        CheckForUnprocessedMailsForPDFOutput()
    End Sub
End Class
