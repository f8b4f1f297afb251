<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class fChooseZip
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fChooseZip))
        Me.optZipOnePDF = New System.Windows.Forms.RadioButton()
        Me.optZipOwnPDFs = New System.Windows.Forms.RadioButton()
        Me.lblForOutlookMailItem = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdContinue = New System.Windows.Forms.Button()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'optZipOnePDF
        '
        Me.optZipOnePDF.AutoSize = True
        Me.optZipOnePDF.Location = New System.Drawing.Point(53, 96)
        Me.optZipOnePDF.Name = "optZipOnePDF"
        Me.optZipOnePDF.Size = New System.Drawing.Size(163, 17)
        Me.optZipOnePDF.TabIndex = 2
        Me.optZipOnePDF.Text = "Combine All into One PDF file"
        Me.optZipOnePDF.UseVisualStyleBackColor = True
        '
        'optZipOwnPDFs
        '
        Me.optZipOwnPDFs.AutoSize = True
        Me.optZipOwnPDFs.Checked = True
        Me.optZipOwnPDFs.Location = New System.Drawing.Point(53, 51)
        Me.optZipOwnPDFs.Name = "optZipOwnPDFs"
        Me.optZipOwnPDFs.Size = New System.Drawing.Size(168, 17)
        Me.optZipOwnPDFs.TabIndex = 1
        Me.optZipOwnPDFs.TabStop = True
        Me.optZipOwnPDFs.Text = "Convert Files to Own PDF files"
        Me.optZipOwnPDFs.UseVisualStyleBackColor = True
        '
        'lblForOutlookMailItem
        '
        Me.lblForOutlookMailItem.AutoSize = True
        Me.lblForOutlookMailItem.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblForOutlookMailItem.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblForOutlookMailItem.Location = New System.Drawing.Point(12, 9)
        Me.lblForOutlookMailItem.Name = "lblForOutlookMailItem"
        Me.lblForOutlookMailItem.Size = New System.Drawing.Size(404, 18)
        Me.lblForOutlookMailItem.TabIndex = 0
        Me.lblForOutlookMailItem.Text = "What do you want to do with the files inside the ZIP ?"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(427, 161)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(132, 32)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdContinue
        '
        Me.cmdContinue.Image = CType(resources.GetObject("cmdContinue.Image"), System.Drawing.Image)
        Me.cmdContinue.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdContinue.Location = New System.Drawing.Point(289, 161)
        Me.cmdContinue.Name = "cmdContinue"
        Me.cmdContinue.Size = New System.Drawing.Size(132, 32)
        Me.cmdContinue.TabIndex = 3
        Me.cmdContinue.Text = "&Continue"
        Me.cmdContinue.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdContinue.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(15, 81)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 10
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(15, 36)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 9
        Me.PictureBox2.TabStop = False
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(3, 140)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(565, 1)
        Me.Label4.TabIndex = 26
        '
        'fChooseZip
        '
        Me.AcceptButton = Me.cmdContinue
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(571, 223)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdContinue)
        Me.Controls.Add(Me.lblForOutlookMailItem)
        Me.Controls.Add(Me.optZipOnePDF)
        Me.Controls.Add(Me.optZipOwnPDFs)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fChooseZip"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Choose a Pdf Format "
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents optZipOnePDF As RadioButton
    Friend WithEvents optZipOwnPDFs As RadioButton
    Friend WithEvents lblForOutlookMailItem As Label
    Friend WithEvents cmdCancel As Button
    Friend WithEvents cmdContinue As Button
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents Label4 As Label
End Class
