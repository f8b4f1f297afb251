using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.FileToPDFProcess
{
	public partial class frmSecurity
	{
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.IContainer components = null;

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		/// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
		[System.Diagnostics.DebuggerNonUserCode()]
		protected override void Dispose(bool disposing)
		{
			try
			{
				System.ComponentModel.IContainer container = components;
				if (disposing && container != null)
				{
					container.Dispose();
				}
			}
			finally
			{
				base.Dispose(disposing);
			}
		}

		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		[System.Diagnostics.DebuggerStepThrough()]
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmSecurity));
			this.lblOpenPassword = new System.Windows.Forms.Label();
			this.lblSecurity = new System.Windows.Forms.Label();
			this.chkRequireOpenPassword = new System.Windows.Forms.CheckBox();
			this.tbOpenPassword = new System.Windows.Forms.TextBox();
			this.gbOpen = new System.Windows.Forms.GroupBox();
			this.pb1 = new System.Windows.Forms.PictureBox();
			this.lblOpenPasswordInfo = new System.Windows.Forms.Label();
			this.gbPermissions = new System.Windows.Forms.GroupBox();
			this.chkAllowFormFilling = new System.Windows.Forms.CheckBox();
			this.chkAllowAccessibility = new System.Windows.Forms.CheckBox();
			this.chkAllowAssembly = new System.Windows.Forms.CheckBox();
			this.chkAllowAnnotation = new System.Windows.Forms.CheckBox();
			this.pb2 = new System.Windows.Forms.PictureBox();
			this.chkAllowCopy = new System.Windows.Forms.CheckBox();
			this.chkAllowChanges = new System.Windows.Forms.CheckBox();
			this.chkAllowPrinting = new System.Windows.Forms.CheckBox();
			this.lblPermissionsPasswordInfo = new System.Windows.Forms.Label();
			this.chkRestrictPDF = new System.Windows.Forms.CheckBox();
			this.tbPermissionsPassword = new System.Windows.Forms.TextBox();
			this.lblPermissionsPassword = new System.Windows.Forms.Label();
			this.cmdExit = new System.Windows.Forms.Button();
			this.cmdSave = new System.Windows.Forms.Button();
			this.il16 = new System.Windows.Forms.ImageList(this.components);
			this.cbRemove = new System.Windows.Forms.Button();
			this.cbNew = new System.Windows.Forms.Button();
			this.cbSaveTemplate = new System.Windows.Forms.Button();
			this.cboTemplates = new System.Windows.Forms.ComboBox();
			this.lblTemplate = new System.Windows.Forms.Label();
			this.lblWarning = new System.Windows.Forms.Label();
			this.Label4 = new System.Windows.Forms.Label();
			this.PanelCurrentTemplate = new System.Windows.Forms.Panel();
			this.tbTemplateName = new System.Windows.Forms.TextBox();
			this.Label8 = new System.Windows.Forms.Label();
			this.PanelLoadTemplate = new System.Windows.Forms.Panel();
			this.gbOpen.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)this.pb1).BeginInit();
			this.gbPermissions.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)this.pb2).BeginInit();
			this.PanelCurrentTemplate.SuspendLayout();
			this.PanelLoadTemplate.SuspendLayout();
			this.SuspendLayout();
			// 
			// lblOpenPassword
			// 
			this.lblOpenPassword.Location = new System.Drawing.Point(6, 48);
			this.lblOpenPassword.Name = "lblOpenPassword";
			this.lblOpenPassword.Size = new System.Drawing.Size(166, 13);
			this.lblOpenPassword.TabIndex = 16;
			this.lblOpenPassword.Text = "Document Open Password:";
			this.lblOpenPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			// 
			// lblSecurity
			// 
			this.lblSecurity.AutoEllipsis = true;
			this.lblSecurity.Font = new System.Drawing.Font("Tahoma", 13, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, 0);
			this.lblSecurity.ForeColor = System.Drawing.Color.Gray;
			this.lblSecurity.Location = new System.Drawing.Point(10, 9);
			this.lblSecurity.Name = "lblSecurity";
			this.lblSecurity.Size = new System.Drawing.Size(476, 22);
			this.lblSecurity.TabIndex = 17;
			this.lblSecurity.Text = "PDF Security Settings";
			// 
			// chkRequireOpenPassword
			// 
			this.chkRequireOpenPassword.Location = new System.Drawing.Point(9, 19);
			this.chkRequireOpenPassword.Name = "chkRequireOpenPassword";
			this.chkRequireOpenPassword.Size = new System.Drawing.Size(457, 17);
			this.chkRequireOpenPassword.TabIndex = 0;
			this.chkRequireOpenPassword.Text = "Require a password to open the document";
			this.chkRequireOpenPassword.UseVisualStyleBackColor = true;
			this.chkRequireOpenPassword.CheckedChanged += new System.EventHandler(this.chkRequireOpenPassword_CheckedChanged);
			// 
			// tbOpenPassword
			// 
			this.tbOpenPassword.Location = new System.Drawing.Point(178, 45);
			this.tbOpenPassword.Name = "tbOpenPassword";
			this.tbOpenPassword.Size = new System.Drawing.Size(204, 20);
			this.tbOpenPassword.TabIndex = 1;
			// 
			// gbOpen
			// 
			this.gbOpen.Controls.Add(this.pb1);
			this.gbOpen.Controls.Add(this.lblOpenPasswordInfo);
			this.gbOpen.Controls.Add(this.chkRequireOpenPassword);
			this.gbOpen.Controls.Add(this.tbOpenPassword);
			this.gbOpen.Controls.Add(this.lblOpenPassword);
			this.gbOpen.Location = new System.Drawing.Point(10, 93);
			this.gbOpen.Name = "gbOpen";
			this.gbOpen.Size = new System.Drawing.Size(472, 102);
			this.gbOpen.TabIndex = 1;
			this.gbOpen.TabStop = false;
			this.gbOpen.Text = "Document Open";
			// 
			// pb1
			// 
			this.pb1.Image = (System.Drawing.Image)resources.GetObject("pb1.Image");
			this.pb1.Location = new System.Drawing.Point(79, 77);
			this.pb1.Name = "pb1";
			this.pb1.Size = new System.Drawing.Size(16, 16);
			this.pb1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
			this.pb1.TabIndex = 37;
			this.pb1.TabStop = false;
			// 
			// lblOpenPasswordInfo
			// 
			this.lblOpenPasswordInfo.Location = new System.Drawing.Point(94, 80);
			this.lblOpenPasswordInfo.Name = "lblOpenPasswordInfo";
			this.lblOpenPasswordInfo.Size = new System.Drawing.Size(365, 13);
			this.lblOpenPasswordInfo.TabIndex = 34;
			this.lblOpenPasswordInfo.Text = "This password will be required to open the PDF";
			this.lblOpenPasswordInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// gbPermissions
			// 
			this.gbPermissions.Controls.Add(this.chkAllowFormFilling);
			this.gbPermissions.Controls.Add(this.chkAllowAccessibility);
			this.gbPermissions.Controls.Add(this.chkAllowAssembly);
			this.gbPermissions.Controls.Add(this.chkAllowAnnotation);
			this.gbPermissions.Controls.Add(this.pb2);
			this.gbPermissions.Controls.Add(this.chkAllowCopy);
			this.gbPermissions.Controls.Add(this.chkAllowChanges);
			this.gbPermissions.Controls.Add(this.chkAllowPrinting);
			this.gbPermissions.Controls.Add(this.lblPermissionsPasswordInfo);
			this.gbPermissions.Controls.Add(this.chkRestrictPDF);
			this.gbPermissions.Controls.Add(this.tbPermissionsPassword);
			this.gbPermissions.Controls.Add(this.lblPermissionsPassword);
			this.gbPermissions.Location = new System.Drawing.Point(10, 201);
			this.gbPermissions.Name = "gbPermissions";
			this.gbPermissions.Size = new System.Drawing.Size(472, 279);
			this.gbPermissions.TabIndex = 2;
			this.gbPermissions.TabStop = false;
			this.gbPermissions.Text = "Permissions";
			// 
			// chkAllowFormFilling
			// 
			this.chkAllowFormFilling.Location = new System.Drawing.Point(47, 183);
			this.chkAllowFormFilling.Name = "chkAllowFormFilling";
			this.chkAllowFormFilling.Size = new System.Drawing.Size(410, 17);
			this.chkAllowFormFilling.TabIndex = 7;
			this.chkAllowFormFilling.Text = "Allow Filling of form fields";
			this.chkAllowFormFilling.UseVisualStyleBackColor = true;
			// 
			// chkAllowAccessibility
			// 
			this.chkAllowAccessibility.Location = new System.Drawing.Point(47, 160);
			this.chkAllowAccessibility.Name = "chkAllowAccessibility";
			this.chkAllowAccessibility.Size = new System.Drawing.Size(410, 17);
			this.chkAllowAccessibility.TabIndex = 6;
			this.chkAllowAccessibility.Text = "Allow Content Copying for Accessbility";
			this.chkAllowAccessibility.UseVisualStyleBackColor = true;
			// 
			// chkAllowAssembly
			// 
			this.chkAllowAssembly.Location = new System.Drawing.Point(47, 137);
			this.chkAllowAssembly.Name = "chkAllowAssembly";
			this.chkAllowAssembly.Size = new System.Drawing.Size(410, 17);
			this.chkAllowAssembly.TabIndex = 5;
			this.chkAllowAssembly.Text = "Allow Assembly";
			this.chkAllowAssembly.UseVisualStyleBackColor = true;
			// 
			// chkAllowAnnotation
			// 
			this.chkAllowAnnotation.Location = new System.Drawing.Point(47, 114);
			this.chkAllowAnnotation.Name = "chkAllowAnnotation";
			this.chkAllowAnnotation.Size = new System.Drawing.Size(410, 17);
			this.chkAllowAnnotation.TabIndex = 4;
			this.chkAllowAnnotation.Text = "Allow Annotations";
			this.chkAllowAnnotation.UseVisualStyleBackColor = true;
			// 
			// pb2
			// 
			this.pb2.Image = (System.Drawing.Image)resources.GetObject("pb2.Image");
			this.pb2.Location = new System.Drawing.Point(76, 254);
			this.pb2.Name = "pb2";
			this.pb2.Size = new System.Drawing.Size(16, 16);
			this.pb2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize;
			this.pb2.TabIndex = 38;
			this.pb2.TabStop = false;
			// 
			// chkAllowCopy
			// 
			this.chkAllowCopy.Location = new System.Drawing.Point(47, 91);
			this.chkAllowCopy.Name = "chkAllowCopy";
			this.chkAllowCopy.Size = new System.Drawing.Size(410, 17);
			this.chkAllowCopy.TabIndex = 3;
			this.chkAllowCopy.Text = "Allow Copying of Text, Images and other Contents";
			this.chkAllowCopy.UseVisualStyleBackColor = true;
			// 
			// chkAllowChanges
			// 
			this.chkAllowChanges.Location = new System.Drawing.Point(47, 68);
			this.chkAllowChanges.Name = "chkAllowChanges";
			this.chkAllowChanges.Size = new System.Drawing.Size(410, 17);
			this.chkAllowChanges.TabIndex = 2;
			this.chkAllowChanges.Text = "Allow Changes";
			this.chkAllowChanges.UseVisualStyleBackColor = true;
			// 
			// chkAllowPrinting
			// 
			this.chkAllowPrinting.Location = new System.Drawing.Point(47, 45);
			this.chkAllowPrinting.Name = "chkAllowPrinting";
			this.chkAllowPrinting.Size = new System.Drawing.Size(410, 17);
			this.chkAllowPrinting.TabIndex = 1;
			this.chkAllowPrinting.Text = "Allow Printing";
			this.chkAllowPrinting.UseVisualStyleBackColor = true;
			// 
			// lblPermissionsPasswordInfo
			// 
			this.lblPermissionsPasswordInfo.Location = new System.Drawing.Point(94, 254);
			this.lblPermissionsPasswordInfo.Name = "lblPermissionsPasswordInfo";
			this.lblPermissionsPasswordInfo.Size = new System.Drawing.Size(369, 16);
			this.lblPermissionsPasswordInfo.TabIndex = 34;
			this.lblPermissionsPasswordInfo.Text = "This password will be required to change Permission Settings";
			this.lblPermissionsPasswordInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// chkRestrictPDF
			// 
			this.chkRestrictPDF.Location = new System.Drawing.Point(9, 19);
			this.chkRestrictPDF.Name = "chkRestrictPDF";
			this.chkRestrictPDF.Size = new System.Drawing.Size(457, 20);
			this.chkRestrictPDF.TabIndex = 0;
			this.chkRestrictPDF.Text = "Restrict Editing and Printing of the PDF";
			this.chkRestrictPDF.UseVisualStyleBackColor = true;
			this.chkRestrictPDF.CheckedChanged += new System.EventHandler(this.chkRestrictPDF_CheckedChanged);
			// 
			// tbPermissionsPassword
			// 
			this.tbPermissionsPassword.Location = new System.Drawing.Point(178, 219);
			this.tbPermissionsPassword.Name = "tbPermissionsPassword";
			this.tbPermissionsPassword.Size = new System.Drawing.Size(204, 20);
			this.tbPermissionsPassword.TabIndex = 8;
			// 
			// lblPermissionsPassword
			// 
			this.lblPermissionsPassword.Location = new System.Drawing.Point(6, 219);
			this.lblPermissionsPassword.Name = "lblPermissionsPassword";
			this.lblPermissionsPassword.Size = new System.Drawing.Size(166, 16);
			this.lblPermissionsPassword.TabIndex = 16;
			this.lblPermissionsPassword.Text = "Change Permissions Password:";
			this.lblPermissionsPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
			// 
			// cmdExit
			// 
			this.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.cmdExit.Location = new System.Drawing.Point(372, 505);
			this.cmdExit.Name = "cmdExit";
			this.cmdExit.Size = new System.Drawing.Size(110, 28);
			this.cmdExit.TabIndex = 4;
			this.cmdExit.Text = "Cancel";
			this.cmdExit.UseVisualStyleBackColor = true;
			this.cmdExit.Click += new System.EventHandler(this.cmdExit_Click);
			// 
			// cmdSave
			// 
			this.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.cmdSave.ImageKey = "PDFsavePDF";
			this.cmdSave.Location = new System.Drawing.Point(256, 505);
			this.cmdSave.Name = "cmdSave";
			this.cmdSave.Size = new System.Drawing.Size(110, 28);
			this.cmdSave.TabIndex = 3;
			this.cmdSave.Text = "Continue";
			this.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			this.cmdSave.UseVisualStyleBackColor = true;
			this.cmdSave.Click += new System.EventHandler(this.cmdSave_Click);
			// 
			// il16
			// 
			this.il16.ImageStream = (System.Windows.Forms.ImageListStreamer)resources.GetObject("il16.ImageStream");
			this.il16.TransparentColor = System.Drawing.Color.Transparent;
			this.il16.Images.SetKeyName(0, "save");
			this.il16.Images.SetKeyName(1, "new");
			this.il16.Images.SetKeyName(2, "delete");
			this.il16.Images.SetKeyName(3, "image");
			// 
			// cbRemove
			// 
			this.cbRemove.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.cbRemove.ImageKey = "delete";
			this.cbRemove.ImageList = this.il16;
			this.cbRemove.Location = new System.Drawing.Point(399, 2);
			this.cbRemove.Name = "cbRemove";
			this.cbRemove.Size = new System.Drawing.Size(26, 24);
			this.cbRemove.TabIndex = 3;
			this.cbRemove.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			this.cbRemove.UseVisualStyleBackColor = true;
			this.cbRemove.Click += new System.EventHandler(this.cbRemove_Click);
			// 
			// cbNew
			// 
			this.cbNew.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.cbNew.ImageKey = "new";
			this.cbNew.ImageList = this.il16;
			this.cbNew.Location = new System.Drawing.Point(369, 2);
			this.cbNew.Name = "cbNew";
			this.cbNew.Size = new System.Drawing.Size(26, 24);
			this.cbNew.TabIndex = 2;
			this.cbNew.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			this.cbNew.UseVisualStyleBackColor = true;
			this.cbNew.Click += new System.EventHandler(this.cbNew_Click);
			// 
			// cbSaveTemplate
			// 
			this.cbSaveTemplate.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
			this.cbSaveTemplate.ImageKey = "save";
			this.cbSaveTemplate.ImageList = this.il16;
			this.cbSaveTemplate.Location = new System.Drawing.Point(339, 2);
			this.cbSaveTemplate.Name = "cbSaveTemplate";
			this.cbSaveTemplate.Size = new System.Drawing.Size(26, 24);
			this.cbSaveTemplate.TabIndex = 1;
			this.cbSaveTemplate.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
			this.cbSaveTemplate.UseVisualStyleBackColor = true;
			this.cbSaveTemplate.Click += new System.EventHandler(this.cbSaveTemplate_Click);
			// 
			// cboTemplates
			// 
			this.cboTemplates.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cboTemplates.FormattingEnabled = true;
			this.cboTemplates.Location = new System.Drawing.Point(130, 3);
			this.cboTemplates.Name = "cboTemplates";
			this.cboTemplates.Size = new System.Drawing.Size(205, 21);
			this.cboTemplates.TabIndex = 0;
			this.cboTemplates.SelectedIndexChanged += new System.EventHandler(this.cboTemplates_SelectedIndexChanged);
			// 
			// lblTemplate
			// 
			this.lblTemplate.Location = new System.Drawing.Point(3, 6);
			this.lblTemplate.Name = "lblTemplate";
			this.lblTemplate.Size = new System.Drawing.Size(121, 13);
			this.lblTemplate.TabIndex = 93;
			this.lblTemplate.Text = "Load Profile";
			this.lblTemplate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// lblWarning
			// 
			this.lblWarning.ForeColor = System.Drawing.Color.Green;
			this.lblWarning.Location = new System.Drawing.Point(141, 74);
			this.lblWarning.Name = "lblWarning";
			this.lblWarning.Size = new System.Drawing.Size(296, 13);
			this.lblWarning.TabIndex = 98;
			this.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// Label4
			// 
			this.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.Label4.Location = new System.Drawing.Point(-86, 490);
			this.Label4.Name = "Label4";
			this.Label4.Size = new System.Drawing.Size(666, 1);
			this.Label4.TabIndex = 99;
			// 
			// PanelCurrentTemplate
			// 
			this.PanelCurrentTemplate.Controls.Add(this.tbTemplateName);
			this.PanelCurrentTemplate.Controls.Add(this.Label8);
			this.PanelCurrentTemplate.Location = new System.Drawing.Point(535, 173);
			this.PanelCurrentTemplate.Name = "PanelCurrentTemplate";
			this.PanelCurrentTemplate.Size = new System.Drawing.Size(433, 29);
			this.PanelCurrentTemplate.TabIndex = 0;
			this.PanelCurrentTemplate.TabStop = true;
			// 
			// tbTemplateName
			// 
			this.tbTemplateName.BackColor = System.Drawing.SystemColors.Window;
			this.tbTemplateName.Location = new System.Drawing.Point(129, 0);
			this.tbTemplateName.Name = "tbTemplateName";
			this.tbTemplateName.Size = new System.Drawing.Size(287, 20);
			this.tbTemplateName.TabIndex = 0;
			// 
			// Label8
			// 
			this.Label8.Location = new System.Drawing.Point(3, 2);
			this.Label8.Name = "Label8";
			this.Label8.Size = new System.Drawing.Size(120, 13);
			this.Label8.TabIndex = 87;
			this.Label8.Text = "Profile Name";
			this.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// PanelLoadTemplate
			// 
			this.PanelLoadTemplate.Controls.Add(this.lblTemplate);
			this.PanelLoadTemplate.Controls.Add(this.cboTemplates);
			this.PanelLoadTemplate.Controls.Add(this.cbSaveTemplate);
			this.PanelLoadTemplate.Controls.Add(this.cbNew);
			this.PanelLoadTemplate.Controls.Add(this.cbRemove);
			this.PanelLoadTemplate.Location = new System.Drawing.Point(19, 41);
			this.PanelLoadTemplate.Name = "PanelLoadTemplate";
			this.PanelLoadTemplate.Size = new System.Drawing.Size(433, 30);
			this.PanelLoadTemplate.TabIndex = 101;
			this.PanelLoadTemplate.TabStop = true;
			// 
			// frmSecurity
			// 
			this.AcceptButton = this.cmdSave;
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.CancelButton = this.cmdExit;
			this.ClientSize = new System.Drawing.Size(491, 549);
			this.Controls.Add(this.PanelLoadTemplate);
			this.Controls.Add(this.PanelCurrentTemplate);
			this.Controls.Add(this.Label4);
			this.Controls.Add(this.lblWarning);
			this.Controls.Add(this.cmdExit);
			this.Controls.Add(this.cmdSave);
			this.Controls.Add(this.gbPermissions);
			this.Controls.Add(this.gbOpen);
			this.Controls.Add(this.lblSecurity);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.Icon = (System.Drawing.Icon)resources.GetObject("$this.Icon");
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "frmSecurity";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
			this.Text = "Password Security";
			this.gbOpen.ResumeLayout(false);
			this.gbOpen.PerformLayout();
			((System.ComponentModel.ISupportInitialize)this.pb1).EndInit();
			this.gbPermissions.ResumeLayout(false);
			this.gbPermissions.PerformLayout();
			((System.ComponentModel.ISupportInitialize)this.pb2).EndInit();
			this.PanelCurrentTemplate.ResumeLayout(false);
			this.PanelCurrentTemplate.PerformLayout();
			this.PanelLoadTemplate.ResumeLayout(false);
			this.ResumeLayout(false);
		}

		internal System.Windows.Forms.Label lblOpenPassword;

		internal System.Windows.Forms.Label lblSecurity;

		internal System.Windows.Forms.CheckBox chkRequireOpenPassword;

		internal System.Windows.Forms.TextBox tbOpenPassword;

		internal System.Windows.Forms.GroupBox gbOpen;

		internal System.Windows.Forms.Label lblOpenPasswordInfo;

		internal System.Windows.Forms.GroupBox gbPermissions;

		internal System.Windows.Forms.CheckBox chkAllowCopy;

		internal System.Windows.Forms.CheckBox chkAllowChanges;

		internal System.Windows.Forms.CheckBox chkAllowPrinting;

		internal System.Windows.Forms.Label lblPermissionsPasswordInfo;

		internal System.Windows.Forms.CheckBox chkRestrictPDF;

		internal System.Windows.Forms.TextBox tbPermissionsPassword;

		internal System.Windows.Forms.Label lblPermissionsPassword;

		internal System.Windows.Forms.Button cmdExit;

		internal System.Windows.Forms.Button cmdSave;

		internal System.Windows.Forms.PictureBox pb1;

		internal System.Windows.Forms.PictureBox pb2;

		internal System.Windows.Forms.CheckBox chkAllowAssembly;

		internal System.Windows.Forms.CheckBox chkAllowAnnotation;

		internal System.Windows.Forms.CheckBox chkAllowFormFilling;

		internal System.Windows.Forms.CheckBox chkAllowAccessibility;

		internal System.Windows.Forms.ImageList il16;

		internal System.Windows.Forms.Button cbRemove;

		internal System.Windows.Forms.Button cbNew;

		internal System.Windows.Forms.Button cbSaveTemplate;

		internal System.Windows.Forms.ComboBox cboTemplates;

		internal System.Windows.Forms.Label lblTemplate;

		internal System.Windows.Forms.Label lblWarning;

		internal System.Windows.Forms.Label Label4;

		internal System.Windows.Forms.Panel PanelCurrentTemplate;

		internal System.Windows.Forms.TextBox tbTemplateName;

		internal System.Windows.Forms.Label Label8;

		internal System.Windows.Forms.Panel PanelLoadTemplate;
	}
}
