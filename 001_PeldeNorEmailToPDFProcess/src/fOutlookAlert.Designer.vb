<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class fOutlookAlert
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblStatusParent = New System.Windows.Forms.Label()
        Me.pb = New System.Windows.Forms.ProgressBar()
        Me.lblStatusInner = New System.Windows.Forms.Label()
        Me.pb2 = New System.Windows.Forms.ProgressBar()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.SuspendLayout()
        '
        'lblStatusParent
        '
        Me.lblStatusParent.Location = New System.Drawing.Point(9, 12)
        Me.lblStatusParent.Name = "lblStatusParent"
        Me.lblStatusParent.Size = New System.Drawing.Size(571, 37)
        Me.lblStatusParent.Text = "Converting to PDF..."
        Me.lblStatusParent.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'pb
        '
        Me.pb.Location = New System.Drawing.Point(9, 53)
        Me.pb.Name = "pb"
        Me.pb.Size = New System.Drawing.Size(571, 8)
        '
        'lblStatusInner
        '
        Me.lblStatusInner.Location = New System.Drawing.Point(9, 81)
        Me.lblStatusInner.Name = "lblStatusInner"
        Me.lblStatusInner.Size = New System.Drawing.Size(571, 31)
        Me.lblStatusInner.Visible = False
        '
        'pb2
        '
        Me.pb2.Location = New System.Drawing.Point(9, 67)
        Me.pb2.Name = "pb2"
        Me.pb2.Size = New System.Drawing.Size(571, 4)
        Me.pb2.Visible = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(456, 124)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(124, 30)
        Me.cmdCancel.Text = "Cancel"
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'fOutlookAlert
        '
        Me.ClientSize = New System.Drawing.Size(592, 166)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblStatusParent)
        Me.Controls.Add(Me.pb)
        Me.Controls.Add(Me.pb2)
        Me.Controls.Add(Me.lblStatusInner)
        Me.Controls.Add(Me.cmdCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "fOutlookAlert"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Please wait... Processing"
        Me.TopMost = True
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lblStatusParent As System.Windows.Forms.Label
    Friend WithEvents pb As System.Windows.Forms.ProgressBar
    Friend WithEvents lblStatusInner As System.Windows.Forms.Label
    Friend WithEvents pb2 As System.Windows.Forms.ProgressBar
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
End Class
