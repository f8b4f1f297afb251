<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fCombineAll
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fCombineAll))
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblForOutlookMailItem = New System.Windows.Forms.Label()
        Me.optCombine = New System.Windows.Forms.RadioButton()
        Me.optEmbed = New System.Windows.Forms.RadioButton()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.cmdContinue = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.optMSG = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(501, 204)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(132, 32)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'lblForOutlookMailItem
        '
        Me.lblForOutlookMailItem.AutoSize = True
        Me.lblForOutlookMailItem.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblForOutlookMailItem.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForOutlookMailItem.Location = New System.Drawing.Point(12, 9)
        Me.lblForOutlookMailItem.Name = "lblForOutlookMailItem"
        Me.lblForOutlookMailItem.Size = New System.Drawing.Size(583, 18)
        Me.lblForOutlookMailItem.TabIndex = 0
        Me.lblForOutlookMailItem.Text = "How should be the Email and its Attachments placed inside the PDF Portfolio?"
        '
        'optCombine
        '
        Me.optCombine.AutoSize = True
        Me.optCombine.Location = New System.Drawing.Point(53, 94)
        Me.optCombine.Name = "optCombine"
        Me.optCombine.Size = New System.Drawing.Size(387, 17)
        Me.optCombine.TabIndex = 2
        Me.optCombine.Text = "Convert and Combine Email and its Attachments into one continuous PDF file"
        Me.optCombine.UseVisualStyleBackColor = True
        '
        'optEmbed
        '
        Me.optEmbed.AutoSize = True
        Me.optEmbed.Checked = True
        Me.optEmbed.Location = New System.Drawing.Point(53, 56)
        Me.optEmbed.Name = "optEmbed"
        Me.optEmbed.Size = New System.Drawing.Size(445, 17)
        Me.optEmbed.TabIndex = 1
        Me.optEmbed.TabStop = True
        Me.optEmbed.Text = "Convert Email to PDF and embed Attachments in their original file formats into th" & _
    "e PDF file"
        Me.optEmbed.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(15, 79)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 17
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(15, 41)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 16
        Me.PictureBox2.TabStop = False
        '
        'cmdContinue
        '
        Me.cmdContinue.Image = CType(resources.GetObject("cmdContinue.Image"), System.Drawing.Image)
        Me.cmdContinue.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdContinue.Location = New System.Drawing.Point(363, 204)
        Me.cmdContinue.Name = "cmdContinue"
        Me.cmdContinue.Size = New System.Drawing.Size(132, 32)
        Me.cmdContinue.TabIndex = 4
        Me.cmdContinue.Text = "&Continue"
        Me.cmdContinue.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdContinue.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(15, 117)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 19
        Me.PictureBox1.TabStop = False
        '
        'optMSG
        '
        Me.optMSG.AutoSize = True
        Me.optMSG.Location = New System.Drawing.Point(53, 132)
        Me.optMSG.Name = "optMSG"
        Me.optMSG.Size = New System.Drawing.Size(143, 17)
        Me.optMSG.TabIndex = 3
        Me.optMSG.Text = "Embed Email as MSG file"
        Me.optMSG.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(3, 180)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(630, 1)
        Me.Label4.TabIndex = 27
        '
        'fCombineAll
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(642, 274)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.optMSG)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdContinue)
        Me.Controls.Add(Me.lblForOutlookMailItem)
        Me.Controls.Add(Me.optCombine)
        Me.Controls.Add(Me.optEmbed)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fCombineAll"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Choose the format for the email and its attachments in the PDF Portfolio"
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents cmdCancel As Button
    Friend WithEvents cmdContinue As Button
    Friend WithEvents lblForOutlookMailItem As Label
    Friend WithEvents optCombine As RadioButton
    Friend WithEvents optEmbed As RadioButton
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents optMSG As RadioButton
    Friend WithEvents Label4 As Label
End Class
