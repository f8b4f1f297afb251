<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class fProgress
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fProgress))
        Me.lblStatusInner = New System.Windows.Forms.Label()
        Me.pb = New System.Windows.Forms.ProgressBar()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.lblStatusParent = New System.Windows.Forms.Label()
        Me.pb2 = New System.Windows.Forms.ProgressBar()
        Me.lblPST = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblStatusInner
        '
        Me.lblStatusInner.ForeColor = System.Drawing.Color.Black
        Me.lblStatusInner.Location = New System.Drawing.Point(9, 147)
        Me.lblStatusInner.Name = "lblStatusInner"
        Me.lblStatusInner.Size = New System.Drawing.Size(571, 31)
        Me.lblStatusInner.TabIndex = 4
        '
        'pb
        '
        Me.pb.Location = New System.Drawing.Point(9, 119)
        Me.pb.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pb.Name = "pb"
        Me.pb.Size = New System.Drawing.Size(571, 8)
        Me.pb.TabIndex = 2
        Me.pb.Value = 50
        '
        'cmdCancel
        '
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.Location = New System.Drawing.Point(453, 211)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(124, 34)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        Me.BackgroundWorker1.WorkerSupportsCancellation = True
        '
        'lblStatusParent
        '
        Me.lblStatusParent.BackColor = System.Drawing.Color.Transparent
        Me.lblStatusParent.ForeColor = System.Drawing.Color.Black
        Me.lblStatusParent.Location = New System.Drawing.Point(9, 78)
        Me.lblStatusParent.Name = "lblStatusParent"
        Me.lblStatusParent.Size = New System.Drawing.Size(571, 37)
        Me.lblStatusParent.TabIndex = 1
        Me.lblStatusParent.Text = "Email 1 of 1"
        Me.lblStatusParent.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'pb2
        '
        Me.pb2.Location = New System.Drawing.Point(9, 133)
        Me.pb2.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pb2.Name = "pb2"
        Me.pb2.Size = New System.Drawing.Size(571, 4)
        Me.pb2.TabIndex = 3
        '
        'lblPST
        '
        Me.lblPST.BackColor = System.Drawing.Color.Transparent
        Me.lblPST.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPST.ForeColor = System.Drawing.Color.Black
        Me.lblPST.Location = New System.Drawing.Point(65, 11)
        Me.lblPST.Name = "lblPST"
        Me.lblPST.Size = New System.Drawing.Size(515, 41)
        Me.lblPST.TabIndex = 0
        Me.lblPST.Text = "Processing MSG files to PDF..."
        Me.lblPST.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.DarkGray
        Me.PictureBox1.Location = New System.Drawing.Point(-1, 197)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(588, 1)
        Me.PictureBox1.TabIndex = 65
        Me.PictureBox1.TabStop = False
        '
        'fProgress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(595, 270)
        Me.ControlBox = False
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblPST)
        Me.Controls.Add(Me.lblStatusInner)
        Me.Controls.Add(Me.pb)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblStatusParent)
        Me.Controls.Add(Me.pb2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fProgress"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Please wait... Processing"
        Me.TopMost = True
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblStatusInner As Label
    Friend WithEvents pb As ProgressBar
    Friend WithEvents cmdCancel As Button
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblStatusParent As Label
    Friend WithEvents pb2 As ProgressBar
    Friend WithEvents lblPST As Label
    Friend WithEvents PictureBox1 As PictureBox
End Class
