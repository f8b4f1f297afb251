<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class fChooseMsg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fChooseMsg))
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblForOutlookMailItem = New System.Windows.Forms.Label()
        Me.cmdContinue = New System.Windows.Forms.Button()
        Me.optMsgSaveAsPdfPortfolio = New System.Windows.Forms.RadioButton()
        Me.optMsgIgnoreAttachments = New System.Windows.Forms.RadioButton()
        Me.optMsgOnePDF = New System.Windows.Forms.RadioButton()
        Me.optMsgOwnPDFs = New System.Windows.Forms.RadioButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(417, 240)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(132, 32)
        Me.cmdCancel.TabIndex = 6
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
        Me.lblForOutlookMailItem.Size = New System.Drawing.Size(474, 18)
        Me.lblForOutlookMailItem.TabIndex = 0
        Me.lblForOutlookMailItem.Text = "What do you want to do with the attachments inside the email?"
        '
        'cmdContinue
        '
        Me.cmdContinue.Image = CType(resources.GetObject("cmdContinue.Image"), System.Drawing.Image)
        Me.cmdContinue.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdContinue.Location = New System.Drawing.Point(279, 240)
        Me.cmdContinue.Name = "cmdContinue"
        Me.cmdContinue.Size = New System.Drawing.Size(132, 32)
        Me.cmdContinue.TabIndex = 5
        Me.cmdContinue.Text = "&Continue"
        Me.cmdContinue.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdContinue.UseVisualStyleBackColor = True
        '
        'optMsgSaveAsPdfPortfolio
        '
        Me.optMsgSaveAsPdfPortfolio.AutoSize = True
        Me.optMsgSaveAsPdfPortfolio.Location = New System.Drawing.Point(56, 55)
        Me.optMsgSaveAsPdfPortfolio.Name = "optMsgSaveAsPdfPortfolio"
        Me.optMsgSaveAsPdfPortfolio.Size = New System.Drawing.Size(129, 17)
        Me.optMsgSaveAsPdfPortfolio.TabIndex = 1
        Me.optMsgSaveAsPdfPortfolio.TabStop = True
        Me.optMsgSaveAsPdfPortfolio.Text = "Save as PDF Portfolio"
        Me.optMsgSaveAsPdfPortfolio.UseVisualStyleBackColor = True
        '
        'optMsgIgnoreAttachments
        '
        Me.optMsgIgnoreAttachments.AutoSize = True
        Me.optMsgIgnoreAttachments.Location = New System.Drawing.Point(56, 175)
        Me.optMsgIgnoreAttachments.Name = "optMsgIgnoreAttachments"
        Me.optMsgIgnoreAttachments.Size = New System.Drawing.Size(117, 17)
        Me.optMsgIgnoreAttachments.TabIndex = 4
        Me.optMsgIgnoreAttachments.TabStop = True
        Me.optMsgIgnoreAttachments.Text = "Ignore Attachments"
        Me.optMsgIgnoreAttachments.UseVisualStyleBackColor = True
        '
        'optMsgOnePDF
        '
        Me.optMsgOnePDF.AutoSize = True
        Me.optMsgOnePDF.Location = New System.Drawing.Point(56, 134)
        Me.optMsgOnePDF.Name = "optMsgOnePDF"
        Me.optMsgOnePDF.Size = New System.Drawing.Size(260, 17)
        Me.optMsgOnePDF.TabIndex = 3
        Me.optMsgOnePDF.TabStop = True
        Me.optMsgOnePDF.Text = "Combine Email and Attachments into One PDF file"
        Me.optMsgOnePDF.UseVisualStyleBackColor = True
        '
        'optMsgOwnPDFs
        '
        Me.optMsgOwnPDFs.AutoSize = True
        Me.optMsgOwnPDFs.Location = New System.Drawing.Point(56, 92)
        Me.optMsgOwnPDFs.Name = "optMsgOwnPDFs"
        Me.optMsgOwnPDFs.Size = New System.Drawing.Size(206, 17)
        Me.optMsgOwnPDFs.TabIndex = 2
        Me.optMsgOwnPDFs.TabStop = True
        Me.optMsgOwnPDFs.Text = "Convert Attachments to Own PDF files"
        Me.optMsgOwnPDFs.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(18, 40)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(18, 78)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 8
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(18, 122)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 9
        Me.PictureBox3.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(18, 160)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 10
        Me.PictureBox4.TabStop = False
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(3, 220)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(555, 1)
        Me.Label4.TabIndex = 25
        '
        'fChooseMsg
        '
        Me.AcceptButton = Me.cmdContinue
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(561, 304)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.optMsgSaveAsPdfPortfolio)
        Me.Controls.Add(Me.optMsgIgnoreAttachments)
        Me.Controls.Add(Me.optMsgOnePDF)
        Me.Controls.Add(Me.optMsgOwnPDFs)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdContinue)
        Me.Controls.Add(Me.lblForOutlookMailItem)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fChooseMsg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Choose a Pdf format"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdContinue As System.Windows.Forms.Button
    Friend WithEvents lblForOutlookMailItem As System.Windows.Forms.Label
    Friend WithEvents optMsgSaveAsPdfPortfolio As System.Windows.Forms.RadioButton
    Friend WithEvents optMsgIgnoreAttachments As System.Windows.Forms.RadioButton
    Friend WithEvents optMsgOnePDF As System.Windows.Forms.RadioButton
    Friend WithEvents optMsgOwnPDFs As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents Label4 As Label
End Class
