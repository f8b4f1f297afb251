/*
 * Part of the options form. The constructor hooks its Load and ResizeEnd handlers, resets its
 * state fields and builds the controls. It then derives the product code, caption and trial length
 * from the executing assembly's version. The chkNewUpdate property moves its click handler from
 * the old link label to the new one whenever the label is replaced, and Dispose frees the designer
 * components.
 */
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Windows.Forms;

using System.Reflection;

using LorsaRix.Common;
using LorsaRix.Common.Gui;


using System.Runtime.CompilerServices;
using System.Diagnostics;



namespace LorsaRix.FileToPDFProcess
{
    public partial class frmShellOptions : System.Windows.Forms.Form
	{
		internal System.Windows.Forms.LinkLabel chkNewUpdate
		{
			get
			{
				return _chkNewUpdate;
			}
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				// A new delegate to the same method can still remove the handler, because delegate
				// equality compares the target and the method. Null labels are skipped, so
				// assigning null only detaches the handler.
				LinkLabelLinkClickedEventHandler value2 = new LinkLabelLinkClickedEventHandler(chkNewUpdate_LinkClicked);
				LinkLabel linkLabel = this._chkNewUpdate;
				if (linkLabel != null) {
					linkLabel.LinkClicked -= value2;
				}
				this._chkNewUpdate = value;
				linkLabel = this._chkNewUpdate;
				if (linkLabel != null) {
					linkLabel.LinkClicked += value2;
				}
			}
		}


        private bool _trialMode = true;
        public frmShellOptions()
		{
            Load += frmShellOptions_Load;

            ResizeEnd += frmShellOptions_ResizeEnd;

            strZipOrTiffFileName = "";
            m_SortingColumn = null;
            hitItem = null;
            strChosenFilePathTT = "";


            InitializeComponent();

            this._version = Assembly.GetExecutingAssembly().GetName().Version.Major.ToString();
            // Only the major version goes into the product code, so version 3.2 gives
            // "FileToPDFProcess64-V3" while the caption shows "lorsaRix FileToPDFProcess64 3.2".
            this._productCode = "FileToPDFProcess64-V" + this._version;
            this._productName = "lorsaRix FileToPDFProcess64";
            this._webSite = "http://lorsarix.example/";
            this._formCaption = _productName + " " + _version + "." + Assembly.GetExecutingAssembly().GetName().Version.Minor;
            this._companyName = "LorsaRix";
            this._trialDays = 14;
            
            

            // This is set after _productName is assigned, so error reports carry the product name.
            GuiException.ProgramName = this._productName;

		}

		//Form overrides dispose to clean up the component list.
		[System.Diagnostics.DebuggerNonUserCode]
		protected override void Dispose(bool disposing)
		{
			try
			{
				if (disposing && components != null) {
					components.Dispose();
				}
			}
			finally
			{
				// This sits in finally so the base form is disposed even if releasing the
				// components throws.
				base.Dispose(disposing);
			}
		}
		
	}
	
}
