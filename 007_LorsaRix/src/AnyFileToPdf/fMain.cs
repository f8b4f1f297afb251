/*
 * Collects files into a checked, reorderable list and hands them to a PDF conversion step. Files
 * arrive through the open-file dialog, a folder picker, or drag and drop. Each path passes a
 * format check, gets a shell icon and gets one row whose Name and Tag both hold the full path. On
 * conversion, the checked or selected rows are copied into the shared PDF parameter dictionary
 * keyed by that path, a global merge flag is set, a processing routine is called and a progress
 * form is shown modally. On load, licensing is checked first and the list columns are built from
 * saved UI settings; on close, widths, sort column, window state and size are written back.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using LorsaRix.AnyFileToPdfHelper;
using Redemption;

namespace LorsaRix.AnyFileToPdf
{
	/// <summary>
	/// Controls are reached through properties whose setters move the event handlers from the old
	/// control to the new one, so assigning a control through its property is what wires its
	/// events.
	/// </summary>
	[DesignerGenerated]
	public class fMain : Form
	{
		/// <summary>
		/// Owns the image list and the context menu, which are created with it, and is disposed in
		/// Dispose.
		/// </summary>
		private IContainer components;

		/// <summary>
		/// Holds only the major version number, as text; it forms part of the product code and the
		/// caption.
		/// </summary>
		private string _version;

		private string _productCode;

		private string _productName;

		private string _webSite;

		private string _formCaption;

		private string _companyName;

		/// <summary>
		/// Trial length handed to every licensing library instance created in load, About and
		/// license information.
		/// </summary>
		private int _trialDays;
		
		[AccessedThroughProperty("lvFiles")]
		private ListView _lvFiles;

		[AccessedThroughProperty("cmdAddFiles")]
		private ToolStripButton _cmdAddFiles;

		[AccessedThroughProperty("cmdSettings")]
		private ToolStripButton _cmdSettings;

		[AccessedThroughProperty("lblFolderName")]
		private CheckBox _lblFolderName;

		[AccessedThroughProperty("HelpManualToolStripMenuItem")]
		private ToolStripMenuItem _HelpManualToolStripMenuItem;

		[AccessedThroughProperty("ProductWebsiteToolStripMenuItem")]
		private ToolStripMenuItem _ProductWebsiteToolStripMenuItem;

		[AccessedThroughProperty("FAQsToolStripMenuItem")]
		private ToolStripMenuItem _FAQsToolStripMenuItem;

		[AccessedThroughProperty("LicenseInformationToolStripMenuItem")]
		private ToolStripMenuItem _LicenseInformationToolStripMenuItem;

		[AccessedThroughProperty("CheckSupportValidityToolStripMenuItem")]
		private ToolStripMenuItem _CheckSupportValidityToolStripMenuItem;

		[AccessedThroughProperty("AboutToolStripMenuItem")]
		private ToolStripMenuItem _AboutToolStripMenuItem;
		
		[AccessedThroughProperty("cmdAddFolders")]
		private ToolStripButton _cmdAddFolders;

		[AccessedThroughProperty("cbCancelLoading")]
		private ToolStripSplitButton _cbCancelLoading;

		[AccessedThroughProperty("cmdDelete")]
		private ToolStripButton _cmdDelete;

		[AccessedThroughProperty("cmdUp")]
		private ToolStripButton _cmdUp;

		[AccessedThroughProperty("cmdDown")]
		private ToolStripButton _cmdDown;

		[AccessedThroughProperty("cmdSaveAsPdf")]
		private ToolStripButton _cmdSaveAsPdf;

		[AccessedThroughProperty("cmdCombineToOnePdf")]
		private ToolStripButton _cmdCombineToOnePdf;

		[AccessedThroughProperty("ConvertToPDFToolStripMenuItem")]
		private ToolStripMenuItem _ConvertToPDFToolStripMenuItem;

		[AccessedThroughProperty("RemoveFromQueueToolStripMenuItem")]
		private ToolStripMenuItem _RemoveFromQueueToolStripMenuItem;

		[AccessedThroughProperty("MoveUpInTheQueueToolStripMenuItem")]
		private ToolStripMenuItem _MoveUpInTheQueueToolStripMenuItem;

		[AccessedThroughProperty("MoveDownInTheQueueToolStripMenuItem")]
		private ToolStripMenuItem _MoveDownInTheQueueToolStripMenuItem;
		
		[AccessedThroughProperty("cmdClearList")]
		private ToolStripButton _cmdClearList;

		/// <summary>
		/// When non-empty and naming an existing folder, that folder is deleted permanently on
		/// close, and the field is then reset to empty.
		/// </summary>
		private string strTempSubFolder;

		/// <summary>
		/// Column the list is sorted by. Its header text carries a "&gt; " or "&lt; " prefix that
		/// SaveUISettings reads back as the sort order. When it is null, no sort is applied after
		/// files are loaded.
		/// </summary>
		private ColumnHeader m_SortingColumn;

		/// <summary>
		/// Cleared at the start of each load loop and set by the status-bar Cancel button; the
		/// loops check it after each path and stop when it is true.
		/// </summary>
		private bool blnCancelLoading;

		/// <summary>
		/// Row under the cursor at the last drop. MouseMove reads it after DoDragDrop returns to
		/// decide whether to delete the dragged originals.
		/// </summary>
		private ListViewItem hitItem;

		internal virtual ListView lvFiles
		{
			get => this._lvFiles;
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				// Fresh delegates for the handler methods; removing them from the old list view
				// works because delegates to the same target and method compare equal.
				ColumnClickEventHandler value2 = new ColumnClickEventHandler(this.lvEmails_ColumnClick);
				KeyEventHandler value3 = new KeyEventHandler(this.lvEmails_KeyDown);
				DragEventHandler value4 = new DragEventHandler(this.lvFiles_DragEnter);
				DragEventHandler value5 = new DragEventHandler(this.lvFiles_DragDrop);
				EventHandler value6 = new EventHandler(this.lvFiles_SelectedIndexChanged);
				MouseEventHandler value7 = new MouseEventHandler(this.lvFiles_MouseClick);
				MouseEventHandler value8 = new MouseEventHandler(this.lvFiles_MouseMove);
				ListView listView = this._lvFiles;
				if (listView != null)
				{
					listView.ColumnClick -= value2;
					listView.KeyDown -= value3;
					listView.DragEnter -= value4;
					listView.DragDrop -= value5;
					listView.SelectedIndexChanged -= value6;
					listView.MouseClick -= value7;
					listView.MouseMove -= value8;
				}
				// Code elsewhere in this class assigns the same instance back after sorting, so
				// the setter removes and re-adds the same seven handlers, leaving each one
				// subscribed once.
				this._lvFiles = value;
				listView = this._lvFiles;
				if (listView != null)
				{
					listView.ColumnClick += value2;
					listView.KeyDown += value3;
					listView.DragEnter += value4;
					listView.DragDrop += value5;
					listView.SelectedIndexChanged += value6;
					listView.MouseClick += value7;
					listView.MouseMove += value8;
				}
			}
		}

		/// <summary>
		/// Plain auto properties like this one wire no handlers; only the controls with backing
		/// fields get events attached in their setters.
		/// </summary>
		internal virtual StatusStrip sbBar { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

		internal virtual ToolStrip tb { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
		internal virtual ToolStripButton cmdAddFiles
		{
			get => this._cmdAddFiles;
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler value2 = new EventHandler(this.cmdOpen_Click);
				ToolStripButton cmdAddFiles = this._cmdAddFiles;
				if (cmdAddFiles != null)
				{
					cmdAddFiles.Click -= value2;
				}
				this._cmdAddFiles = value;
				cmdAddFiles = this._cmdAddFiles;
				if (cmdAddFiles != null)
				{
					cmdAddFiles.Click += value2;
				}
			}
		}

		internal virtual ToolStripSeparator ToolStripSeparator1 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
		internal virtual SaveFileDialog SaveFileDialog1 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

		internal virtual OpenFileDialog OpenFileDialog1 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

		internal virtual ToolStripButton cmdSettings
		{
			get => this._cmdSettings;
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler value2 = new EventHandler(this.cmdSettings_Click);
				ToolStripButton cmdSettings = this._cmdSettings;
				if (cmdSettings != null)
				{
					cmdSettings.Click -= value2;
				}
				this._cmdSettings = value;
				cmdSettings = this._cmdSettings;
				if (cmdSettings != null)
				{
					cmdSettings.Click += value2;
				}
			}
		}

		internal virtual TableLayoutPanel tlpFolder { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

		internal virtual TableLayoutPanel tlpFolderTop { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
		
		internal virtual CheckBox lblFolderName
		{
			get => this._lblFolderName;
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler value2 = new EventHandler(this.lblFolderName_CheckedChanged);
				CheckBox lblFolderName = this._lblFolderName;
				if (lblFolderName != null)
				{
					lblFolderName.CheckedChanged -= value2;
				}
				this._lblFolderName = value;
				lblFolderName = this._lblFolderName;
				if (lblFolderName != null)
				{
					lblFolderName.CheckedChanged += value2;
				}
			}
		}

		internal virtual ToolStripSeparator ToolStripSeparator3 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

		internal virtual ToolStripDropDownButton cmdHelp { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

		internal virtual ToolStripMenuItem HelpManualToolStripMenuItem
		{
			get => this._HelpManualToolStripMenuItem;
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler value2 = new EventHandler(this.HelpManualToolStripMenuItem_Click);
				ToolStripMenuItem HelpManualToolStripMenuItem = this._HelpManualToolStripMenuItem;
				if (HelpManualToolStripMenuItem != null)
				{
					HelpManualToolStripMenuItem.Click -= value2;
				}
				this._HelpManualToolStripMenuItem = value;
				HelpManualToolStripMenuItem = this._HelpManualToolStripMenuItem;
				if (HelpManualToolStripMenuItem != null)
				{
					HelpManualToolStripMenuItem.Click += value2;
				}
			}
		}

		internal virtual ToolStripMenuItem ProductWebsiteToolStripMenuItem
		{
			get => this._ProductWebsiteToolStripMenuItem;
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler value2 = new EventHandler(this.ProductWebsiteToolStripMenuItem_Click);
				ToolStripMenuItem ProductWebsiteToolStripMenuItem = this._ProductWebsiteToolStripMenuItem;
				if (ProductWebsiteToolStripMenuItem != null)
				{
					ProductWebsiteToolStripMenuItem.Click -= value2;
				}
				this._ProductWebsiteToolStripMenuItem = value;
				ProductWebsiteToolStripMenuItem = this._ProductWebsiteToolStripMenuItem;
				if (ProductWebsiteToolStripMenuItem != null)
				{
					ProductWebsiteToolStripMenuItem.Click += value2;
				}
			}
		}

		internal virtual ToolStripMenuItem FAQsToolStripMenuItem
		{
			get => this._FAQsToolStripMenuItem;
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler value2 = new EventHandler(this.FAQsToolStripMenuItem_Click);
				ToolStripMenuItem FAQsToolStripMenuItem = this._FAQsToolStripMenuItem;
				if (FAQsToolStripMenuItem != null)
				{
					FAQsToolStripMenuItem.Click -= value2;
				}
				this._FAQsToolStripMenuItem = value;
				FAQsToolStripMenuItem = this._FAQsToolStripMenuItem;
				if (FAQsToolStripMenuItem != null)
				{
					FAQsToolStripMenuItem.Click += value2;
				}
			}
		}

		internal virtual ToolStripSeparator ToolStripMenuItem8 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

		internal virtual ToolStripMenuItem LicenseInformationToolStripMenuItem
		{
			get => this._LicenseInformationToolStripMenuItem;
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler value2 = new EventHandler(this.LicenseInformationToolStripMenuItem_Click);
				ToolStripMenuItem LicenseInformationToolStripMenuItem = this._LicenseInformationToolStripMenuItem;
				if (LicenseInformationToolStripMenuItem != null)
				{
					LicenseInformationToolStripMenuItem.Click -= value2;
				}
				this._LicenseInformationToolStripMenuItem = value;
				LicenseInformationToolStripMenuItem = this._LicenseInformationToolStripMenuItem;
				if (LicenseInformationToolStripMenuItem != null)
				{
					LicenseInformationToolStripMenuItem.Click += value2;
				}
			}
		}

		internal virtual ToolStripMenuItem CheckSupportValidityToolStripMenuItem
		{
			get => this._CheckSupportValidityToolStripMenuItem;
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler value2 = new EventHandler(this.CheckSupportValidityToolStripMenuItem_Click);
				ToolStripMenuItem CheckSupportValidityToolStripMenuItem = this._CheckSupportValidityToolStripMenuItem;
				if (CheckSupportValidityToolStripMenuItem != null)
				{
					CheckSupportValidityToolStripMenuItem.Click -= value2;
				}
				this._CheckSupportValidityToolStripMenuItem = value;
				CheckSupportValidityToolStripMenuItem = this._CheckSupportValidityToolStripMenuItem;
				if (CheckSupportValidityToolStripMenuItem != null)
				{
					CheckSupportValidityToolStripMenuItem.Click += value2;
				}
			}
		}

		internal virtual ToolStripSeparator ToolStripMenuItem7 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

		internal virtual ToolStripMenuItem AboutToolStripMenuItem
		{
			get => this._AboutToolStripMenuItem;
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler value2 = new EventHandler(this.AboutToolStripMenuItem_Click);
				ToolStripMenuItem AboutToolStripMenuItem = this._AboutToolStripMenuItem;
				if (AboutToolStripMenuItem != null)
				{
					AboutToolStripMenuItem.Click -= value2;
				}
				this._AboutToolStripMenuItem = value;
				AboutToolStripMenuItem = this._AboutToolStripMenuItem;
				if (AboutToolStripMenuItem != null)
				{
					AboutToolStripMenuItem.Click += value2;
				}
			}
		}
		internal virtual ToolStripButton cmdAddFolders
		{
			get => this._cmdAddFolders;
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler value2 = new EventHandler(this.cmdAddFolders_Click);
				ToolStripButton cmdAddFolders = this._cmdAddFolders;
				if (cmdAddFolders != null)
				{
					cmdAddFolders.Click -= value2;
				}
				this._cmdAddFolders = value;
				cmdAddFolders = this._cmdAddFolders;
				if (cmdAddFolders != null)
				{
					cmdAddFolders.Click += value2;
				}
			}
		}

		internal virtual ToolStripSeparator ToolStripSeparator2 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

		internal virtual ToolStripStatusLabel lblPSTsOpened { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

		internal virtual ToolStripStatusLabel lblLoadingFolder { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
		internal virtual ToolStripProgressBar pbLoadingFolder { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

		internal virtual ToolStripSplitButton cbCancelLoading
		{
			get => this._cbCancelLoading;
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				// Only ButtonClick is wired, so the main part of the split button, not its
				// drop-down arrow, raises the cancel.
				EventHandler value2 = new EventHandler(this.cbCancelLoading_ButtonClick);
				ToolStripSplitButton cbCancelLoading = this._cbCancelLoading;
				if (cbCancelLoading != null)
				{
					cbCancelLoading.ButtonClick -= value2;
				}
				this._cbCancelLoading = value;
				cbCancelLoading = this._cbCancelLoading;
				if (cbCancelLoading != null)
				{
					cbCancelLoading.ButtonClick += value2;
				}
			}
		}

		internal virtual ToolStripStatusLabel lblVersion { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

		internal virtual ToolStripStatusLabel lblFilter { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

		internal virtual FolderBrowserDialog FBD { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
		internal virtual ImageList ilFiles { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

		internal virtual ToolStripButton cmdDelete
		{
			get => this._cmdDelete;
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler value2 = new EventHandler(this.cmdDelete_Click);
				ToolStripButton cmdDelete = this._cmdDelete;
				if (cmdDelete != null)
				{
					cmdDelete.Click -= value2;
				}
				this._cmdDelete = value;
				cmdDelete = this._cmdDelete;
				if (cmdDelete != null)
				{
					cmdDelete.Click += value2;
				}
			}
		}

		internal virtual ToolStripButton cmdUp
		{
			get => this._cmdUp;
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler value2 = new EventHandler(this.cmdUp_Click);
				ToolStripButton cmdUp = this._cmdUp;
				if (cmdUp != null)
				{
					cmdUp.Click -= value2;
				}
				this._cmdUp = value;
				cmdUp = this._cmdUp;
				if (cmdUp != null)
				{
					cmdUp.Click += value2;
				}
			}
		}

		internal virtual ToolStripButton cmdDown
		{
			get => this._cmdDown;
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler value2 = new EventHandler(this.cmdDown_Click);
				ToolStripButton cmdDown = this._cmdDown;
				if (cmdDown != null)
				{
					cmdDown.Click -= value2;
				}
				this._cmdDown = value;
				cmdDown = this._cmdDown;
				if (cmdDown != null)
				{
					cmdDown.Click += value2;
				}
			}
		}

		internal virtual ToolStripSeparator ToolStripSeparator5 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
		internal virtual ToolStripSeparator ToolStripSeparator4 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

		internal virtual ToolStripSeparator ToolStripSeparator6 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

		internal virtual ToolStripButton cmdSaveAsPdf
		{
			get => this._cmdSaveAsPdf;
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler value2 = new EventHandler(this.cmdSaveAsPdf_Click);
				ToolStripButton cmdSaveAsPdf = this._cmdSaveAsPdf;
				if (cmdSaveAsPdf != null)
				{
					cmdSaveAsPdf.Click -= value2;
				}
				this._cmdSaveAsPdf = value;
				cmdSaveAsPdf = this._cmdSaveAsPdf;
				if (cmdSaveAsPdf != null)
				{
					cmdSaveAsPdf.Click += value2;
				}
			}
		}

		internal virtual ToolStripButton cmdCombineToOnePdf
		{
			get => this._cmdCombineToOnePdf;
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler value2 = new EventHandler(this.cmdCombineToOnePdf_Click);
				ToolStripButton cmdCombineToOnePdf = this._cmdCombineToOnePdf;
				if (cmdCombineToOnePdf != null)
				{
					cmdCombineToOnePdf.Click -= value2;
				}
				this._cmdCombineToOnePdf = value;
				cmdCombineToOnePdf = this._cmdCombineToOnePdf;
				if (cmdCombineToOnePdf != null)
				{
					cmdCombineToOnePdf.Click += value2;
				}
			}
		}

		internal virtual ToolStripSeparator ToolStripSeparator9 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

		internal virtual ToolStripSeparator ToolStripSeparator8 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

		internal virtual ContextMenuStrip cms { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

		internal virtual ToolStripMenuItem ConvertToPDFToolStripMenuItem
		{
			get => this._ConvertToPDFToolStripMenuItem;
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler value2 = new EventHandler(this.ConvertToPDFToolStripMenuItem_Click);
				ToolStripMenuItem ConvertToPDFToolStripMenuItem = this._ConvertToPDFToolStripMenuItem;
				if (ConvertToPDFToolStripMenuItem != null)
				{
					ConvertToPDFToolStripMenuItem.Click -= value2;
				}
				this._ConvertToPDFToolStripMenuItem = value;
				ConvertToPDFToolStripMenuItem = this._ConvertToPDFToolStripMenuItem;
				if (ConvertToPDFToolStripMenuItem != null)
				{
					ConvertToPDFToolStripMenuItem.Click += value2;
				}
			}
		}

		internal virtual ToolStripSeparator ToolStripMenuItem1 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

		internal virtual ToolStripMenuItem RemoveFromQueueToolStripMenuItem
		{
			get => this._RemoveFromQueueToolStripMenuItem;
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler value2 = new EventHandler(this.RemoveFromQueueToolStripMenuItem_Click);
				ToolStripMenuItem RemoveFromQueueToolStripMenuItem = this._RemoveFromQueueToolStripMenuItem;
				if (RemoveFromQueueToolStripMenuItem != null)
				{
					RemoveFromQueueToolStripMenuItem.Click -= value2;
				}
				this._RemoveFromQueueToolStripMenuItem = value;
				RemoveFromQueueToolStripMenuItem = this._RemoveFromQueueToolStripMenuItem;
				if (RemoveFromQueueToolStripMenuItem != null)
				{
					RemoveFromQueueToolStripMenuItem.Click += value2;
				}
			}
		}

		internal virtual ToolStripMenuItem MoveUpInTheQueueToolStripMenuItem
		{
			get => this._MoveUpInTheQueueToolStripMenuItem;
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler value2 = new EventHandler(this.MoveUpInTheQueueToolStripMenuItem_Click);
				ToolStripMenuItem MoveUpInTheQueueToolStripMenuItem = this._MoveUpInTheQueueToolStripMenuItem;
				if (MoveUpInTheQueueToolStripMenuItem != null)
				{
					MoveUpInTheQueueToolStripMenuItem.Click -= value2;
				}
				this._MoveUpInTheQueueToolStripMenuItem = value;
				MoveUpInTheQueueToolStripMenuItem = this._MoveUpInTheQueueToolStripMenuItem;
				if (MoveUpInTheQueueToolStripMenuItem != null)
				{
					MoveUpInTheQueueToolStripMenuItem.Click += value2;
				}
			}
		}

		internal virtual ToolStripMenuItem MoveDownInTheQueueToolStripMenuItem
		{
			get => this._MoveDownInTheQueueToolStripMenuItem;
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler value2 = new EventHandler(this.MoveDownInTheQueueToolStripMenuItem_Click);
				ToolStripMenuItem MoveDownInTheQueueToolStripMenuItem = this._MoveDownInTheQueueToolStripMenuItem;
				if (MoveDownInTheQueueToolStripMenuItem != null)
				{
					MoveDownInTheQueueToolStripMenuItem.Click -= value2;
				}
				this._MoveDownInTheQueueToolStripMenuItem = value;
				MoveDownInTheQueueToolStripMenuItem = this._MoveDownInTheQueueToolStripMenuItem;
				if (MoveDownInTheQueueToolStripMenuItem != null)
				{
					MoveDownInTheQueueToolStripMenuItem.Click += value2;
				}
			}
		}

		internal virtual ToolStripButton cmdClearList
		{
			get => this._cmdClearList;
			[MethodImpl(MethodImplOptions.Synchronized)]
			set
			{
				EventHandler value2 = new EventHandler(this.cmdClearList_Click);
				ToolStripButton cmdClearList = this._cmdClearList;
				if (cmdClearList != null)
				{
					cmdClearList.Click -= value2;
				}
				this._cmdClearList = value;
				cmdClearList = this._cmdClearList;
				if (cmdClearList != null)
				{
					cmdClearList.Click += value2;
				}
			}
		}
		
		internal virtual ToolStripSeparator ToolStripSeparator10 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

		/// <summary>
		/// Starts true and is set false in load once the licensing library reports a licensed user.
		/// </summary>
		private bool _trialMode = true;

		/// <summary>
		/// Load and FormClosing are hooked before InitializeComponent; the designer code then
		/// assigns each control through its property, which wires that control's handlers.
		/// </summary>
		public fMain()
		{
			base.Load += this.fMain_Load;
			base.FormClosing += this.fMain_FormClosing;
			this.strTempSubFolder = "";
			this.m_SortingColumn = null;
			this.blnCancelLoading = false;
			this.hitItem = null;
			this.InitializeComponent();
			// Example: assembly version 3.2 gives the product code AnyFileToPdf-V3 and a caption
			// of the product name followed by " 3.2".
			this._version = Assembly.GetExecutingAssembly().GetName().Version.Major.ToString();
			this._productCode = "AnyFileToPdf-V" + this._version;
			this._productName = "lorsaRix AnyFileToPdf";
			this._webSite = "http://www.vendor.example/";
			this._formCaption = this._productName + " " + this._version + "." + Assembly.GetExecutingAssembly().GetName().Version.Minor.ToString();
			this._companyName = "LorsaRix";
			this._trialDays = 14;
			// Sets the program name shown by the shared exception dialog.
			LorsaRix.Common.Gui.GuiException.ProgramName = "lorsaRix AnyFileToPdf";
		}

		/// <summary>
		/// Disposes the components container, and with it the image list and context menu, then
		/// calls the base dispose in finally so it runs even if that throws.
		/// </summary>
		[DebuggerNonUserCode]
		protected override void Dispose(bool disposing)
		{
			try
			{
				if (disposing && this.components != null)
				{
					this.components.Dispose();
				}
			}
			finally
			{
				base.Dispose(disposing);
			}
		}

		/// <summary>
		/// Designer layout. It builds every control through the wiring properties, then lays out
		/// the toolbar, a two-row table with the header checkbox above the list view, and the
		/// status strip. The list view gets no columns here; ReadUISettings adds them at load. The
		/// loading label, progress bar and Cancel button start hidden.
		/// </summary>
		[DebuggerStepThrough]
		private void InitializeComponent()
		{
			this.components = new Container();
			ComponentResourceManager resources = new ComponentResourceManager(typeof(fMain));
			this.lvFiles = new ListView();
			this.ilFiles = new ImageList(this.components);
			this.sbBar = new StatusStrip();
			this.lblFilter = new ToolStripStatusLabel();
			this.lblPSTsOpened = new ToolStripStatusLabel();
			this.lblVersion = new ToolStripStatusLabel();
			this.lblLoadingFolder = new ToolStripStatusLabel();
			this.pbLoadingFolder = new ToolStripProgressBar();
			this.cbCancelLoading = new ToolStripSplitButton();
			this.tb = new ToolStrip();
			this.cmdAddFiles = new ToolStripButton();
			this.ToolStripSeparator1 = new ToolStripSeparator();
			this.cmdAddFolders = new ToolStripButton();
			this.ToolStripSeparator2 = new ToolStripSeparator();
			this.cmdDelete = new ToolStripButton();
			this.ToolStripSeparator3 = new ToolStripSeparator();
			this.cmdUp = new ToolStripButton();
			this.ToolStripSeparator9 = new ToolStripSeparator();
			this.cmdDown = new ToolStripButton();
			this.ToolStripSeparator4 = new ToolStripSeparator();
			this.cmdSaveAsPdf = new ToolStripButton();
			this.ToolStripSeparator8 = new ToolStripSeparator();
			this.cmdCombineToOnePdf = new ToolStripButton();
			this.ToolStripSeparator5 = new ToolStripSeparator();
			this.cmdSettings = new ToolStripButton();
			this.ToolStripSeparator6 = new ToolStripSeparator();
			this.cmdHelp = new ToolStripDropDownButton();
			this.HelpManualToolStripMenuItem = new ToolStripMenuItem();
			this.ProductWebsiteToolStripMenuItem = new ToolStripMenuItem();
			this.FAQsToolStripMenuItem = new ToolStripMenuItem();
			this.ToolStripMenuItem8 = new ToolStripSeparator();
			this.LicenseInformationToolStripMenuItem = new ToolStripMenuItem();
			this.CheckSupportValidityToolStripMenuItem = new ToolStripMenuItem();
			this.ToolStripMenuItem7 = new ToolStripSeparator();
			this.AboutToolStripMenuItem = new ToolStripMenuItem();
			this.tlpFolder = new TableLayoutPanel();
			this.tlpFolderTop = new TableLayoutPanel();
			this.lblFolderName = new CheckBox();
			this.SaveFileDialog1 = new SaveFileDialog();
			this.OpenFileDialog1 = new OpenFileDialog();
			this.FBD = new FolderBrowserDialog();
			this.cms = new ContextMenuStrip(this.components);
			this.ConvertToPDFToolStripMenuItem = new ToolStripMenuItem();
			this.ToolStripMenuItem1 = new ToolStripSeparator();
			this.RemoveFromQueueToolStripMenuItem = new ToolStripMenuItem();
			this.MoveUpInTheQueueToolStripMenuItem = new ToolStripMenuItem();
			this.MoveDownInTheQueueToolStripMenuItem = new ToolStripMenuItem();
			this.cmdClearList = new ToolStripButton();
			this.ToolStripSeparator10 = new ToolStripSeparator();
			this.sbBar.SuspendLayout();
			this.tb.SuspendLayout();
			this.tlpFolder.SuspendLayout();
			this.tlpFolderTop.SuspendLayout();
			this.cms.SuspendLayout();
			this.SuspendLayout();
            this.lvFiles.AllowColumnReorder = true;
            this.lvFiles.AllowDrop = true;
            this.lvFiles.CheckBoxes = true;
            this.lvFiles.Dock = DockStyle.Fill;
            this.lvFiles.Font = new Font("Microsoft Sans Serif", 9.5f, FontStyle.Regular, GraphicsUnit.Point, 0);
            this.lvFiles.FullRowSelect = true;
            this.lvFiles.Location = new Point(0, 30);
            this.lvFiles.Margin = new Padding(0, 2, 3, 0);
            this.lvFiles.Name = "lvFiles";
            this.lvFiles.Size = new Size(1355, 521);
            this.lvFiles.SmallImageList = this.ilFiles;
            this.lvFiles.TabIndex = 1;
            this.lvFiles.UseCompatibleStateImageBehavior = false;
            this.lvFiles.View = View.Details;
            this.ilFiles.ColorDepth = ColorDepth.Depth32Bit;
            this.ilFiles.ImageSize = new Size(16, 16);
            this.ilFiles.TransparentColor = Color.Transparent;
            this.sbBar.Items.AddRange(new ToolStripItem[]
            {
                lblFilter,
                lblPSTsOpened,
                lblVersion,
                lblLoadingFolder,
                pbLoadingFolder,
                cbCancelLoading
            });
            this.sbBar.Location = new Point(0, 605);
            this.sbBar.Name = "sbBar";
            this.sbBar.Size = new Size(1358, 22);
            this.sbBar.TabIndex = 2;
            this.sbBar.Text = "StatusStrip1";
            this.lblFilter.BorderStyle = Border3DStyle.Bump;
            this.lblFilter.Name = "lblFilter";
            this.lblFilter.Size = new Size(0, 17);
            this.lblFilter.TextAlign = ContentAlignment.MiddleLeft;
            this.lblPSTsOpened.AutoSize = false;
			this.lblPSTsOpened.ImageScaling = ToolStripItemImageScaling.None;
			this.lblPSTsOpened.Name = "lblPSTsOpened";
			this.lblPSTsOpened.Size = new Size(200, 17);
			this.lblPSTsOpened.Text = "Files in List : None";
			this.lblPSTsOpened.TextAlign = ContentAlignment.MiddleLeft;
			this.lblVersion.AutoSize = false;
			this.lblVersion.Name = "lblVersion";
			this.lblVersion.Size = new Size(150, 17);
			this.lblVersion.Text = "FREE VERSION";
			this.lblVersion.TextAlign = ContentAlignment.MiddleRight;
			this.lblLoadingFolder.Name = "lblLoadingFolder";
			this.lblLoadingFolder.Size = new Size(117, 17);
			this.lblLoadingFolder.Text = "Please wait... loading";
			this.lblLoadingFolder.Visible = false;
			this.pbLoadingFolder.AutoSize = false;
			this.pbLoadingFolder.Name = "pbLoadingFolder";
			this.pbLoadingFolder.Size = new Size(250, 16);
			this.pbLoadingFolder.Visible = false;
			this.cbCancelLoading.DisplayStyle = ToolStripItemDisplayStyle.Text;
			this.cbCancelLoading.Image = (Image)resources.GetObject("cbCancelLoading.Image");
			this.cbCancelLoading.ImageTransparentColor = Color.Magenta;
			this.cbCancelLoading.Name = "cbCancelLoading";
			this.cbCancelLoading.Size = new Size(59, 20);
			this.cbCancelLoading.Text = "Cancel";
			this.cbCancelLoading.Visible = false;
			this.tb.GripStyle = ToolStripGripStyle.Hidden;
			this.tb.ImageScalingSize = new Size(32, 32);
			this.tb.Items.AddRange(new ToolStripItem[]
			{
				cmdAddFiles,
				ToolStripSeparator1,
				cmdAddFolders,
				ToolStripSeparator2,
				cmdDelete,
				ToolStripSeparator3,
				cmdUp,
				ToolStripSeparator9,
				cmdDown,
				ToolStripSeparator4,
				cmdClearList,
				ToolStripSeparator10,
				cmdSaveAsPdf,
				ToolStripSeparator8,
				cmdCombineToOnePdf,
				ToolStripSeparator5,
				cmdSettings,
				ToolStripSeparator6,
				cmdHelp
			});
			this.tb.Location = new Point(0, 0);
			this.tb.Name = "tb";
			this.tb.Size = new Size(1358, 54);
			this.tb.TabIndex = 0;
			this.tb.Text = "ToolStrip1";
			this.cmdAddFiles.Image = (Image)resources.GetObject("cmdAddFiles.Image");
			this.cmdAddFiles.ImageScaling = ToolStripItemImageScaling.None;
			this.cmdAddFiles.ImageTransparentColor = Color.Magenta;
			this.cmdAddFiles.Name = "cmdAddFiles";
			this.cmdAddFiles.Size = new Size(57, 51);
			this.cmdAddFiles.Text = "Add files";
			this.cmdAddFiles.TextImageRelation = TextImageRelation.ImageAboveText;
			this.cmdAddFiles.ToolTipText = " Add files or documents to the queue list from your local or network drives";
			this.ToolStripSeparator1.Name = "ToolStripSeparator1";
			this.ToolStripSeparator1.Size = new Size(6, 54);
			this.cmdAddFolders.Image = (Image)resources.GetObject("cmdAddFolders.Image");
			this.cmdAddFolders.ImageScaling = ToolStripItemImageScaling.None;
			this.cmdAddFolders.ImageTransparentColor = Color.Magenta;
			this.cmdAddFolders.Name = "cmdAddFolders";
			this.cmdAddFolders.Size = new Size(69, 51);
			this.cmdAddFolders.Text = "Add Folder";
			this.cmdAddFolders.TextImageRelation = TextImageRelation.ImageAboveText;
			this.cmdAddFolders.ToolTipText = "Add a folder containing files and documents to the queue list below from your local or network drives";
			this.ToolStripSeparator2.Name = "ToolStripSeparator2";
			this.ToolStripSeparator2.Size = new Size(6, 54);
			this.cmdDelete.Image = (Image)resources.GetObject("cmdDelete.Image");
			this.cmdDelete.ImageTransparentColor = Color.Magenta;
			this.cmdDelete.Name = "cmdDelete";
			this.cmdDelete.Size = new Size(44, 51);
			this.cmdDelete.Text = "Delete";
			this.cmdDelete.TextImageRelation = TextImageRelation.ImageAboveText;
			this.cmdDelete.ToolTipText = "Remove the selected files from the queue list";
			this.ToolStripSeparator3.Name = "ToolStripSeparator3";
			this.ToolStripSeparator3.Size = new Size(6, 54);
			this.cmdUp.Image = (Image)resources.GetObject("cmdUp.Image");
			this.cmdUp.ImageTransparentColor = Color.Magenta;
			this.cmdUp.Name = "cmdUp";
			this.cmdUp.Size = new Size(36, 51);
			this.cmdUp.Text = "Up";
			this.cmdUp.TextImageRelation = TextImageRelation.ImageAboveText;
			this.cmdUp.ToolTipText = "Move the selected files one level up in the queue";
			this.ToolStripSeparator9.Name = "ToolStripSeparator9";
			this.ToolStripSeparator9.Size = new Size(6, 54);
			this.cmdDown.Image = (Image)resources.GetObject("cmdDown.Image");
			this.cmdDown.ImageTransparentColor = Color.Magenta;
			this.cmdDown.Name = "cmdDown";
			this.cmdDown.Size = new Size(42, 51);
			this.cmdDown.Text = "Down";
			this.cmdDown.TextImageRelation = TextImageRelation.ImageAboveText;
			this.cmdDown.ToolTipText = "Move the selected files one level down in the queue";
			this.ToolStripSeparator4.Name = "ToolStripSeparator4";
			this.ToolStripSeparator4.Size = new Size(6, 54);
			this.cmdSaveAsPdf.Image = (Image)resources.GetObject("cmdSaveAsPdf.Image");
			this.cmdSaveAsPdf.ImageTransparentColor = Color.Magenta;
			this.cmdSaveAsPdf.Name = "cmdSaveAsPdf";
			this.cmdSaveAsPdf.Size = new Size(97, 51);
			this.cmdSaveAsPdf.Text = "Convert To PDFs";
			this.cmdSaveAsPdf.TextImageRelation = TextImageRelation.ImageAboveText;
			this.cmdSaveAsPdf.ToolTipText = "Convert the selected/checked Files To PDFs in bulk";
			this.ToolStripSeparator8.Name = "ToolStripSeparator8";
			this.ToolStripSeparator8.Size = new Size(6, 54);
			this.cmdCombineToOnePdf.Image = (Image)resources.GetObject("cmdCombineToOnePdf.Image");
			this.cmdCombineToOnePdf.ImageTransparentColor = Color.Magenta;
			this.cmdCombineToOnePdf.Name = "cmdCombineToOnePdf";
			this.cmdCombineToOnePdf.Size = new Size(99, 51);
			this.cmdCombineToOnePdf.Text = "Combine to One";
			this.cmdCombineToOnePdf.TextImageRelation = TextImageRelation.ImageAboveText;
			this.cmdCombineToOnePdf.ToolTipText = "Combine the checked Files to One PDF file";
			this.ToolStripSeparator5.Name = "ToolStripSeparator5";
			this.ToolStripSeparator5.Size = new Size(6, 54);
			this.cmdSettings.Image = (Image)resources.GetObject("cmdSettings.Image");
			this.cmdSettings.ImageScaling = ToolStripItemImageScaling.None;
			this.cmdSettings.ImageTransparentColor = Color.Magenta;
			this.cmdSettings.Name = "cmdSettings";
			this.cmdSettings.Size = new Size(62, 51);
			this.cmdSettings.Text = "Settings...";
			this.cmdSettings.TextImageRelation = TextImageRelation.ImageAboveText;
			this.ToolStripSeparator6.Name = "ToolStripSeparator6";
			this.ToolStripSeparator6.Size = new Size(6, 54);
			this.cmdHelp.DropDownItems.AddRange(new ToolStripItem[]
			{
				HelpManualToolStripMenuItem,
				ProductWebsiteToolStripMenuItem,
				FAQsToolStripMenuItem,
				ToolStripMenuItem8,
				LicenseInformationToolStripMenuItem,
				CheckSupportValidityToolStripMenuItem,
				ToolStripMenuItem7,
				AboutToolStripMenuItem
			});
			this.cmdHelp.Image = (Image)resources.GetObject("cmdHelp.Image");
			this.cmdHelp.ImageTransparentColor = Color.Magenta;
			this.cmdHelp.Name = "cmdHelp";
			this.cmdHelp.Size = new Size(45, 51);
			this.cmdHelp.Text = "Help";
			this.cmdHelp.TextImageRelation = TextImageRelation.ImageAboveText;
			this.HelpManualToolStripMenuItem.Name = "HelpManualToolStripMenuItem";
			this.HelpManualToolStripMenuItem.Size = new Size(193, 22);
			this.HelpManualToolStripMenuItem.Text = "Help Manual";
			this.HelpManualToolStripMenuItem.Visible = false;
			this.HelpManualToolStripMenuItem.Enabled = false;
			this.ProductWebsiteToolStripMenuItem.Name = "ProductWebsiteToolStripMenuItem";
			this.ProductWebsiteToolStripMenuItem.Size = new Size(193, 22);
			this.ProductWebsiteToolStripMenuItem.Text = "Product Website";
			this.FAQsToolStripMenuItem.Name = "FAQsToolStripMenuItem";
			this.FAQsToolStripMenuItem.Size = new Size(193, 22);
			this.FAQsToolStripMenuItem.Text = "FAQs";
			this.ToolStripMenuItem8.Name = "ToolStripMenuItem8";
			this.ToolStripMenuItem8.Size = new Size(190, 6);
			this.LicenseInformationToolStripMenuItem.Name = "LicenseInformationToolStripMenuItem";
			this.LicenseInformationToolStripMenuItem.Size = new Size(193, 22);
			this.LicenseInformationToolStripMenuItem.Text = "License Information";
			this.CheckSupportValidityToolStripMenuItem.Name = "CheckSupportValidityToolStripMenuItem";
			this.CheckSupportValidityToolStripMenuItem.Size = new Size(193, 22);
			this.CheckSupportValidityToolStripMenuItem.Text = "Check Support validity";
			this.CheckSupportValidityToolStripMenuItem.Visible = false;
			this.CheckSupportValidityToolStripMenuItem.Enabled = false;
			this.ToolStripMenuItem7.Name = "ToolStripMenuItem7";
			this.ToolStripMenuItem7.Size = new Size(190, 6);
			this.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem";
			this.AboutToolStripMenuItem.Size = new Size(193, 22);
			this.AboutToolStripMenuItem.Text = "About";
			this.tlpFolder.ColumnCount = 1;
			this.tlpFolder.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100f));
			this.tlpFolder.Controls.Add(this.lvFiles, 0, 1);
			this.tlpFolder.Controls.Add(this.tlpFolderTop, 0, 0);
			this.tlpFolder.Dock = DockStyle.Fill;
			this.tlpFolder.Location = new Point(0, 54);
			this.tlpFolder.Name = "tlpFolder";
			this.tlpFolder.RowCount = 2;
			this.tlpFolder.RowStyles.Add(new RowStyle(SizeType.Absolute, 28f));
			this.tlpFolder.RowStyles.Add(new RowStyle(SizeType.Percent, 100f));
			this.tlpFolder.Size = new Size(1358, 551);
			this.tlpFolder.TabIndex = 1;
			this.tlpFolderTop.ColumnCount = 2;
			this.tlpFolderTop.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100f));
			this.tlpFolderTop.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 150f));
			this.tlpFolderTop.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 20f));
			this.tlpFolderTop.ColumnStyles.Add(new ColumnStyle(SizeType.Absolute, 20f));
			this.tlpFolderTop.Controls.Add(this.lblFolderName, 0, 0);
			this.tlpFolderTop.Dock = DockStyle.Fill;
			this.tlpFolderTop.Location = new Point(0, 1);
			this.tlpFolderTop.Margin = new Padding(0, 1, 0, 0);
			this.tlpFolderTop.Name = "tlpFolderTop";
			this.tlpFolderTop.RowCount = 1;
			this.tlpFolderTop.RowStyles.Add(new RowStyle(SizeType.Percent, 100f));
			this.tlpFolderTop.Size = new Size(1358, 27);
			this.tlpFolderTop.TabIndex = 0;
			this.lblFolderName.AutoSize = true;
			this.lblFolderName.Checked = true;
			this.lblFolderName.CheckState = CheckState.Checked;
			this.lblFolderName.Dock = DockStyle.Fill;
			this.lblFolderName.Font = new Font("Microsoft Sans Serif", 10f, FontStyle.Bold, GraphicsUnit.Point, 0);
			this.lblFolderName.Location = new Point(3, 3);
			this.lblFolderName.Name = "lblFolderName";
			this.lblFolderName.Size = new Size(1202, 21);
			this.lblFolderName.TabIndex = 0;
			this.lblFolderName.Text = "List of files for Conversion to PDF";
			this.lblFolderName.UseVisualStyleBackColor = true;
			this.OpenFileDialog1.FileName = "OpenFileDialog1";
			this.OpenFileDialog1.Multiselect = true;
			this.cms.Items.AddRange(new ToolStripItem[]
			{
				ConvertToPDFToolStripMenuItem,
				ToolStripMenuItem1,
				RemoveFromQueueToolStripMenuItem,
				MoveUpInTheQueueToolStripMenuItem,
				MoveDownInTheQueueToolStripMenuItem
			});
			this.cms.Name = "cms";
			this.cms.Size = new Size(210, 98);
			this.ConvertToPDFToolStripMenuItem.Image = (Image)resources.GetObject("ConvertToPDFToolStripMenuItem.Image");
			this.ConvertToPDFToolStripMenuItem.Name = "ConvertToPDFToolStripMenuItem";
			this.ConvertToPDFToolStripMenuItem.Size = new Size(209, 22);
			this.ConvertToPDFToolStripMenuItem.Text = "Convert to PDF";
			this.ToolStripMenuItem1.Name = "ToolStripMenuItem1";
			this.ToolStripMenuItem1.Size = new Size(206, 6);
			this.RemoveFromQueueToolStripMenuItem.Name = "RemoveFromQueueToolStripMenuItem";
			this.RemoveFromQueueToolStripMenuItem.Size = new Size(209, 22);
			this.RemoveFromQueueToolStripMenuItem.Text = "Remove from Queue";
			this.MoveUpInTheQueueToolStripMenuItem.Name = "MoveUpInTheQueueToolStripMenuItem";
			this.MoveUpInTheQueueToolStripMenuItem.Size = new Size(209, 22);
			this.MoveUpInTheQueueToolStripMenuItem.Text = "Move Up in the Queue";
			this.MoveDownInTheQueueToolStripMenuItem.Name = "MoveDownInTheQueueToolStripMenuItem";
			this.MoveDownInTheQueueToolStripMenuItem.Size = new Size(209, 22);
			this.MoveDownInTheQueueToolStripMenuItem.Text = "Move Down in the Queue";
			this.cmdClearList.Image = (Image)resources.GetObject("cmdClearList.Image");
			this.cmdClearList.ImageTransparentColor = Color.Magenta;
			this.cmdClearList.Name = "cmdClearList";
			this.cmdClearList.Size = new Size(59, 51);
			this.cmdClearList.Text = "Clear List";
			this.cmdClearList.TextImageRelation = TextImageRelation.ImageAboveText;
			this.ToolStripSeparator10.Name = "ToolStripSeparator10";
			this.ToolStripSeparator10.Size = new Size(6, 54);
			this.AllowDrop = true;
			this.AutoScaleDimensions = new SizeF(6f, 13f);
			this.AutoScaleMode = AutoScaleMode.Font;
			base.ClientSize = new Size(1358, 627);
			base.Controls.Add(this.tlpFolder);
			base.Controls.Add(this.tb);
			base.Controls.Add(this.sbBar);
			base.Icon = (Icon)resources.GetObject("$this.Icon");
			base.Name = "fMain";
			this.Text = "LorsaRix AnyFile to PDF Converter";
			this.sbBar.ResumeLayout(false);
			this.sbBar.PerformLayout();
			this.tb.ResumeLayout(false);
			this.tb.PerformLayout();
			this.tlpFolder.ResumeLayout(false);
			this.tlpFolderTop.ResumeLayout(false);
			this.tlpFolderTop.PerformLayout();
			this.cms.ResumeLayout(false);
			ResumeLayout(false);
			PerformLayout();
		}

		/// <summary>
		/// Loads the exception into the Visual Basic Err object so the shared global handler
		/// receives its description and number, together with Erl and the given source label, then
		/// clears the error state again.
		/// </summary>
		private void HandleError(Exception ex, string source)
		{
			ProjectData.SetProjectError(ex);
			mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), source);
			ProjectData.ClearProjectError();
		}

        /// <summary>
        /// Shows the multi-select open dialog with an all-files filter and passes the chosen paths
        /// to ListEmailsInLV. A cancelled dialog yields null, so nothing is loaded.
        /// </summary>
        private void cmdOpen_Click(object sender, EventArgs e)
        {
            try
            {
                string[] strPSTFiles = null;
                strPSTFiles = this.OpenFileFromDisk("All files (*.*)|*.*");
                if (strPSTFiles != null && Enumerable.Count(strPSTFiles) > 0)
                {
                    this.ListEmailsInLV(strPSTFiles);
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex, "FileOI.cmdOpen_Click");
            }
        }

        /// <summary>
        /// Maps a numeric item type to an icon key. 1 to 4 give appointment, contact, task and
        /// journal, while 0 and any other value, such as 7, give folder.
        /// </summary>
        private string getIconForMapiItemType(int intType)
        {
            string result = null;
            try
            {
                string icon = "";
                switch (intType)
                {
                    case 0:
                        icon = "folder";
                        break;
                    case 1:
                        icon = "appointment";
                        break;
                    case 2:
                        icon = "contact";
                        break;
                    case 3:
                        icon = "task";
                        break;
                    case 4:
                        icon = "journal";
                        break;
                    default:
                        icon = "folder";
                        break;
                }
                result = icon;
            }
            catch (Exception ex)
            {
                this.HandleError(ex, "FileOI.getIconForMapiItemType");
            }
            return result;
        }

        /// <summary>
        /// Adds the given paths to the list while driving the status progress bar, whose maximum is
        /// the number of paths. The Cancel button and the trial cap can both end the loop early;
        /// the progress widgets are hidden again afterwards.
        /// </summary>
        private void ListEmailsInLV(string[] strPSTFiles)
        {
            try
            {
                this.blnCancelLoading = false;
                int fileCount = 0;
                int passedCnt = 0;
                fileCount = Enumerable.Count(strPSTFiles);
                if (fileCount > 0)
                {
                    this.pbLoadingFolder.Maximum = fileCount;
                    this.pbLoadingFolder.Visible = true;
                    this.lblLoadingFolder.Visible = true;
                    this.cbCancelLoading.Visible = true;
                    int cntr = 0;
                    foreach (string file in strPSTFiles)
                    {
                        // Support is judged from the path alone by the shared formats module;
                        // unsupported paths are skipped but still advance the bar.
                        if (mFileFormats.IsSupportedSourceFileFormat(file))
                        {
                            passedCnt++;
                            // Once the trial is over, the eleventh supported path triggers the
                            // upgrade nag and ends the loop. Of 15 supported paths, 10 are added
                            // and the rest are dropped; unsupported paths do not raise the count.
                            if (mLicense.IsTrialOver() && passedCnt > 10)
                            {
                                mLicense.subNagUpgradeToPaidVersion();
                                break;
                            }
                            this.AddFileToList(file);
                        }
                        // Cancel is checked after the current path is handled, so that path is
                        // still added, and the bar then stops short of its maximum.
                        if (this.blnCancelLoading)
                        {
                            break;
                        }
                        // The counter advances for every path, supported or not. With 5 paths and
                        // no cancel or cap, the bar ends at 5, equal to its maximum.
                        cntr++;
                        this.pbLoadingFolder.Value = cntr;
                    }
                    this.pbLoadingFolder.Visible = false;
                    this.lblLoadingFolder.Visible = false;
                    this.cbCancelLoading.Visible = false;
                    // The list is re-sorted only when a sort column exists; assigning the view
                    // back passes through the wiring setter.
                    if (this.m_SortingColumn != null)
                    {
                        ListView listView = this.lvFiles;
                        listView.Sort();
                        this.lvFiles = listView;
                    }
                    // The count covers all rows, including those already listed before this batch.
                    this.lblPSTsOpened.Text = "Files in List : " + Conversions.ToString(this.lvFiles.Items.Count);
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex, "FileOI.ListEmailsInLV");
            }
        }
        
        /// <summary>
        /// Runs the same load loop as ListEmailsInLV, fed by the files directly inside the chosen
        /// folder; subfolders are not searched. The 10-file trial cap counts only supported files
        /// in this batch.
        /// </summary>
        private void cmdAddFolders_Click(object sender, EventArgs e)
		{
			try
			{
				this.FBD.Description = "Choose a folder from your disk where your files are located.";
				if (this.FBD.ShowDialog() == DialogResult.OK)
				{
					this.blnCancelLoading = false;
					int fileCount = 0;
					DirectoryInfo directoryInfo = My.MyProject.Computer.FileSystem.GetDirectoryInfo(this.FBD.SelectedPath);
					fileCount = Enumerable.Count(directoryInfo.GetFiles());
					// An empty folder skips the whole loop and leaves the file count label as it
					// was.
					if (fileCount > 0)
					{
						this.pbLoadingFolder.Maximum = fileCount;
						this.pbLoadingFolder.Visible = true;
						this.lblLoadingFolder.Visible = true;
						this.cbCancelLoading.Visible = true;
						int passedCnt = 0;
						int cntr = 0;
						FileInfo[] files = directoryInfo.GetFiles();
						foreach (FileInfo fileInfo in files)
						{
							if (mFileFormats.IsSupportedSourceFileFormat(fileInfo.FullName))
							{
								passedCnt++;
								if (mLicense.IsTrialOver() && passedCnt > 10)
								{
									mLicense.subNagUpgradeToPaidVersion();
									break;
								}
								this.AddFileToList(fileInfo.FullName);
							}
							if (this.blnCancelLoading)
							{
								break;
							}
							cntr++;
							this.pbLoadingFolder.Value = cntr;
						}
						this.pbLoadingFolder.Visible = false;
						this.lblLoadingFolder.Visible = false;
						this.cbCancelLoading.Visible = false;
						if (this.m_SortingColumn != null)
						{
							ListView listView = this.lvFiles;
							listView.Sort();
							this.lvFiles = listView;
						}
						this.lblPSTsOpened.Text = "Files in List : " + Conversions.ToString(this.lvFiles.Items.Count);
					}
					directoryInfo = null;
				}
			}
			catch (Exception ex)
			{
				this.HandleError(ex, "frmShellOptions.cmdAddFolders_Click");
			}
		}

		/// <summary>
		/// Adds one row for an existing file, keyed by its full path so that adding the same path
		/// again is ignored. Sub-items are added in the column order created in ReadUISettings:
		/// size, type, created, modified, folder.
		/// </summary>
		private void AddFileToList(string strFile)
		{
            try
            {
                ListViewItem item = null;
                string extension = "";
                string extWithOutDot = "";
                FileInfo fileInf = null;
                // A missing path returns silently, with no message.
                if (!My.MyProject.Computer.FileSystem.FileExists(strFile))
                {
                    return;
                }
                // Items.ContainsKey compares against each row's Name, which Items.Add below sets
                // to the full path.
                if (this.lvFiles.Items.ContainsKey(strFile))
                {
                    return;
                }
                extension = mFileHandling.GetExtensionNameFromFileName(strFile);
                extWithOutDot = mFileHandling.GetExtensionNameWithoutDotFromFileName(strFile);
                // The shell icon lookup and the image add are guarded separately. If either fails,
                // the blank resource image is stored under the same key; if that also fails, the
                // row is still added without an image of its own.
                if (!this.ilFiles.Images.ContainsKey(extension))
                {
                    Icon icon = null;
                    bool iconFailed = false;
                    try
                    {
                        icon = FileAssociatedIcon.GetIconForExtension(extension, ShellIconSize.SmallIconSize);
                    }
                    catch (Exception)
                    {
                        iconFailed = true;
                    }
                    try
                    {
                        this.ilFiles.Images.Add(extWithOutDot, icon);
                    }
                    catch (Exception)
                    {
                        iconFailed = true;
                    }
                    if (iconFailed)
                    {
                        try
                        {
                            this.ilFiles.Images.Add(extWithOutDot, My.Resources.files.blank);
                        }
                        catch (Exception)
                        {
                        }
                    }
                }
                // File details come from FileInfo, so the size and the two timestamps reflect the
                // file at the moment it is added.
                fileInf = My.MyProject.Computer.FileSystem.GetFileInfo(strFile);
                // Items.Add(key, text, imageKey): the full path is the key, the text comes from
                // fncGetFileName, and the extension without its dot selects the icon.
                item = this.lvFiles.Items.Add(strFile, mFileHandling.fncGetFileName(strFile), extWithOutDot);
                // Tag duplicates the path and serves as the fallback key in the queue builders
                // when Name is empty.
                item.Tag = strFile;
                // The checked conversion to ulong throws on a negative value, and the outer
                // handler would then report it.
                item.SubItems.Add(mFileHandling.GetFileSizeFromBytes(checked((ulong)fileInf.Length)));
                item.SubItems.Add(mFileTypeInfo.GetFileTypeInfo(strFile));
                item.SubItems.Add(Conversions.ToString(fileInf.CreationTime));
                item.SubItems.Add(Conversions.ToString(fileInf.LastWriteTime));
                item.SubItems.Add(mFileHandling.fncGetFolderPath(strFile));
                // New rows start checked, so they take part in the next bulk conversion unless
                // they are unticked.
                item.Checked = true;
            }
            catch (Exception ex)
            {
                this.HandleError(ex, "frmShellOptions.AddFileToList");
            }
        }

        /// <summary>
        /// Returns true as soon as the message's attachment collection yields one item, releasing
        /// that attachment and the collection through ReleaseCOM before leaving the loop. With no
        /// attachments, it releases the collection and returns false.
        /// </summary>
        private bool hasEmbeddedImage(ref RDOMail objEmail)
        {
            bool result = false;
            try
            {
                bool hasImage = false;
                object attachments = null;
                attachments = objEmail.Attachments;
                IEnumerator enumerator = ((IEnumerable)attachments).GetEnumerator();
                while (enumerator.MoveNext())
                {
                    RDOAttachment attach = (RDOAttachment)enumerator.Current;
                    hasImage = true;
                    object att = attach;
                    mRedemption.ReleaseCOM(ref att, true);
                    attach = (RDOAttachment)att;
                    attach = null;
                    mRedemption.ReleaseCOM(ref attachments, true);
                    attachments = null;
                    break;
                }
                if (enumerator is IDisposable)
                {
                    (enumerator as IDisposable).Dispose();
                }
                mRedemption.ReleaseCOM(ref attachments, true);
                attachments = null;
                result = hasImage;
            }
            catch (Exception ex)
            {
                this.HandleError(ex, "FileOI.hasEmbeddedImage");
            }
            return result;
        }

        /// <summary>
        /// Turns an attachment count into display text: 3 gives "3", while 0 or a negative count
        /// gives an empty string.
        /// </summary>
        private string GetAttachmentsInfoListView(int intAttachmentsCount)
        {
            string result = null;
            try
            {
                string attInf = "";
                if (intAttachmentsCount > 0)
                {
                    attInf = Conversions.ToString(intAttachmentsCount);
                }
                result = attInf;
            }
            catch (Exception ex)
            {
                this.HandleError(ex, "FileOI.GetAttachmentsInfoListView");
            }
            return result;
        }

        /// <summary>
        /// Asks for a PDF path, suggesting the given file name. Returns an empty string on cancel
        /// and null if an error reached the handler.
        /// </summary>
        public string AskForFilePathToSave(string filename = "")
        {
            string result = null;
            try
            {
                string str = "";
                str = this.SaveFileToDisk(" Adobe Portable (*.pdf)|*.pdf", filename);
                result = str;
            }
            catch (Exception ex)
            {
                this.HandleError(ex, "FileOI.OpenFileFromDisk");
            }
            return result;
        }
        
        /// <summary>
        /// Shows the save dialog, starting in the last destination folder when it still exists. On
        /// OK, it records the chosen folder as the new default, saves the settings and returns the
        /// chosen path. A cancelled dialog, or one that fails to open, returns an empty string.
        /// </summary>
        public string SaveFileToDisk(string strFilter, string filename = "")
		{
            string result = null;
            try
            {
                string strTempFile = "";
                int counter = 0;
                // The loop repeats only for error number 5 while reading the file name. Failures
                // with counter 0, 1 and 2 show a path-too-long message and reopen the dialog; the
                // fourth such failure, with counter 3, shows a critical box and returns null.
                while (true)
                {
                    if (My.MyProject.Computer.FileSystem.DirectoryExists(mMain.objUISettings.EmailDestinationFolder))
                    {
                        this.SaveFileDialog1.InitialDirectory = mMain.objUISettings.EmailDestinationFolder;
                    }
                    this.SaveFileDialog1.Filter = strFilter;
                    this.SaveFileDialog1.FileName = filename;
                    DialogResult dialogResult = DialogResult.None;
                    try
                    {
                        // If showing the dialog throws, the result stays None and control falls
                        // through to return the empty path.
                        dialogResult = this.SaveFileDialog1.ShowDialog();
                    }
                    catch (Exception)
                    {
                    }
                    if (dialogResult == DialogResult.OK)
                    {
                        try
                        {
                            // Recording the folder and saving the settings are each guarded on
                            // their own, so a failure in either still lets the path be returned.
                            mMain.objUISettings.EmailDestinationFolder = mFileHandling.fncGetFolderPath(this.SaveFileDialog1.FileName);
                        }
                        catch (Exception)
                        {
                        }
                        try
                        {
                            mMain.objUISettings.SaveUICommon();
                        }
                        catch (Exception)
                        {
                        }
                        Exception fileNameError = null;
                        try
                        {
                            strTempFile = this.SaveFileDialog1.FileName;
                        }
                        catch (Exception ex)
                        {
                            fileNameError = ex;
                        }
                        if (fileNameError != null)
                        {
                            ProjectData.SetProjectError(fileNameError);
                            // Any error number other than 5 goes to the global handler, and null
                            // is returned without retrying.
                            if (Information.Err().Number == 5)
                            {
                                if (counter > 2)
                                {
                                    Interaction.MsgBox("Cannot Output because of the following error:\r\n" + Information.Err().Description, MsgBoxStyle.Critical, null);
                                    Information.Err().Clear();
                                    ProjectData.ClearProjectError();
                                    return null;
                                }
                                Information.Err().Clear();
                                counter++;
                                Interaction.MsgBox(filename + "\r\n\r\nPath is too long. Try with a shorter name.", MsgBoxStyle.Exclamation, null);
                                ProjectData.ClearProjectError();
                                continue;
                            }
                            mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileOI.SaveFileToDisk");
                            ProjectData.ClearProjectError();
                            return null;
                        }
                    }
                    Information.Err().Clear();
                    result = strTempFile;
                    break;
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex, "FileOI.SaveFileToDisk");
            }
            return result;
        }

        /// <summary>
        /// Shows the multi-select open dialog, starting in the last-used source folder when it
        /// exists. Returns the selected paths, or null when the dialog is cancelled. On OK, the
        /// folder of the first path is saved as the new default.
        /// </summary>
        public string[] OpenFileFromDisk(string strFilter)
		{
			string[] result = null;
			try
			{
				string[] selectedFiles = null;
				if (My.MyProject.Computer.FileSystem.DirectoryExists(mMain.objUISettings.strPSTFolder))
				{
					this.OpenFileDialog1.InitialDirectory = mMain.objUISettings.strPSTFolder;
				}
				this.OpenFileDialog1.Filter = strFilter;
				this.OpenFileDialog1.FileName = "";
				if (this.OpenFileDialog1.ShowDialog() == DialogResult.OK)
				{
					selectedFiles = this.OpenFileDialog1.FileNames;
					string strFile = "";
					if (Enumerable.Count(selectedFiles) > 0)
					{
						strFile = selectedFiles[0];
						// The folder is remembered only when the first selected path exists as a
						// file.
						if (My.MyProject.Computer.FileSystem.FileExists(strFile))
						{
							mMain.objUISettings.strPSTFolder = mFileHandling.fncGetFolderPath(strFile);
							mMain.objUISettings.SaveUICommon();
						}
					}
				}
				result = selectedFiles;
			}
			catch (Exception ex)
			{
				this.HandleError(ex, "FileOI.OpenFileFromDisk");
			}
			return result;
		}

		/// <summary>
		/// Checks the license before anything else, then reads the UI settings and restores the
		/// saved sort. Licensing errors go to the shared exception dialog and do not stop the
		/// settings part from running.
		/// </summary>
		private void fMain_Load(object sender, EventArgs e)
		{
			try
			{
				Licensing.LicensingLibrary licensingLibrary = new Licensing.LicensingLibrary(this._productCode, this._productName, this._webSite, string.Empty, string.Empty);
                licensingLibrary.TrialDays = this._trialDays;
                licensingLibrary.CheckLicense();
                if (!licensingLibrary.LicensedUser)
                {
                    new LorsaRix.Common.Gui.frmNag(licensingLibrary, "http://www.vendor.example").ShowDialog(this);
                    // After the nag dialog, the license is checked again. Application.Exit returns
                    // to this method, so the code below, including ReadUISettings, still runs
                    // before the application closes.
                    if (!licensingLibrary.CheckLicense())
                    {
                        // The window closes before its layout is built, so there is none to save.
                        base.FormClosing -= this.fMain_FormClosing;
                        Application.Exit();
                    }
                    // A user who registers inside the nag dialog leaves trial mode here.
                    if (licensingLibrary.LicensedUser)
                    {
                        this._trialMode = false;
                    }
                }
                else
                {
                    this._trialMode = false;
                }
			}
			catch (Exception ex)
			{
                LorsaRix.Common.Gui.GuiException.HandleException(ex);
			}
			try
			{
				this.ReadUISettings();
				// On first load the field is null, so the saved column name is looked up among the
				// columns ReadUISettings has just created.
				if (this.m_SortingColumn == null)
				{
					if (this.lvFiles.Columns.ContainsKey(mMain.objUISettings.SortingColumnName))
					{
						this.m_SortingColumn = this.lvFiles.Columns[mMain.objUISettings.SortingColumnName];
						if (this.m_SortingColumn != null)
						{
							string prefix = "";
							// A saved order of ">" gives the header prefix "< ", and "<" gives ">
							// "; any other value gives no prefix. Trim lets a saved "> " with its
							// trailing space match.
							if (Operators.CompareString(Strings.Trim(mMain.objUISettings.SortingColumnOrder), ">", false) == 0)
							{
								prefix = "< ";
							}
							else if (Operators.CompareString(Strings.Trim(mMain.objUISettings.SortingColumnOrder), "<", false) == 0)
							{
								prefix = "> ";
							}
							this.m_SortingColumn.Text = prefix + this.m_SortingColumn.Text;
							// ReadUISettings ran before the column was known, so its sort is done here; the click turns the prefix back.
							ListView sortedView = this.lvFiles;
							mListViewFunctions.lvwBooks_ColumnClick(ref sortedView, ref this.m_SortingColumn, this.m_SortingColumn.Index);
						}
					}
				}
				else
				{
					// When a sort column is already set, only its header prefix is swapped between
					// "> " and "< ", and no sort runs.
					if (this.m_SortingColumn.Text.StartsWith("> "))
					{
						this.m_SortingColumn.Text = Strings.Replace(this.m_SortingColumn.Text, "> ", "< ", 1, -1, CompareMethod.Binary);
					}
					else if (this.m_SortingColumn.Text.StartsWith("< "))
					{
						this.m_SortingColumn.Text = Strings.Replace(this.m_SortingColumn.Text, "< ", "> ", 1, -1, CompareMethod.Binary);
					}
				}
			}
			catch (Exception ex)
			{
				this.HandleError(ex, "FileOI.fMain_Load");
			}
		}

		/// <summary>
		/// Saves layout and sort on each close; the licensing exit path removes this handler first.
		/// </summary>
		private void fMain_FormClosing(object sender, FormClosingEventArgs e)
		{
			this.SaveUISettings();
		}

		/// <summary>
		/// Creates and reads a fresh settings object, shows the edition text, builds the six list
		/// columns with their saved widths, and restores the window state and size.
		/// </summary>
		private void ReadUISettings()
		{
            try
            {
                mMain.objUISettings = new cUISettings();
                mMain.objUISettings.ReadUICommon();
                string strOutVersion = "";
                // The caption and status text depend on the registration flag of the license
                // module, which is separate from the licensing library checked in load.
                if (mLicense.blnRegistered)
                {
                    strOutVersion = "LORSARIX";
                }
                else
                {
                    strOutVersion = "FREE EDITION";
                }
                this.lblVersion.Text = strOutVersion;
                this.Text = "LorsaRix AnyFile to PDF Converter (" + mFunctions.fncAppVersion() + ") " + strOutVersion;
                int intWidth_Name = mMain.objUISettings.Col_File;
                int intWidth_Type = mMain.objUISettings.Col_Type;
                int intWidth_Created = mMain.objUISettings.Col_Created;
                int intWidth_Modified = mMain.objUISettings.Col_Modified;
                int intWidth_Size = mMain.objUISettings.Col_Size;
                int intWidth_Folder = mMain.objUISettings.Col_Folder;
                // A stored width of 0 counts as unset. Name and folder default to 200, created and
                // modified to 150, and size and type to 100.
                if (intWidth_Name == 0)
                {
                    intWidth_Name = 200;
                }
                if (intWidth_Created == 0)
                {
                    intWidth_Created = 150;
                }
                if (intWidth_Modified == 0)
                {
                    intWidth_Modified = 150;
                }
                if (intWidth_Folder == 0)
                {
                    intWidth_Folder = 200;
                }
                if (intWidth_Size == 0)
                {
                    intWidth_Size = 100;
                }
                if (intWidth_Type == 0)
                {
                    intWidth_Type = 100;
                }
                // Each column gets its settings key as Name and Tag, and SaveUISettings finds the
                // columns by these names. The column order must match the sub-items added per row:
                // name, size, type, created, modified, folder.
                ListView listView = this.lvFiles;
                listView.Columns.Add("Col_File", "File Name", intWidth_Name).Tag = "Col_File";
                listView.Columns.Add("Col_Size", "Size", intWidth_Size).Tag = "Col_Size";
                listView.Columns.Add("Col_Type", "Type", intWidth_Type).Tag = "Col_Type";
                listView.Columns.Add("Col_Created", "Created", intWidth_Created).Tag = "Col_Created";
                listView.Columns.Add("Col_Modified", "Modified", intWidth_Modified).Tag = "Col_Modified";
                listView.Columns.Add("Col_Folder", "Folder", intWidth_Folder).Tag = "Col_Folder";
                listView = null;
                int intWidth_Form = mMain.objUISettings.Form_Width;
                int intHeight_Form = mMain.objUISettings.Form_Height;
                // Form size is raised to at least 800 by 500; for example, a stored 640 by 480
                // becomes 800 by 500.
                if (intWidth_Form < 800)
                {
                    intWidth_Form = 800;
                }
                if (intHeight_Form < 500)
                {
                    intHeight_Form = 500;
                }
                // A saved minimized state opens as normal and skips the stored size; any other
                // saved state applies the clamped width and height.
                base.WindowState = (FormWindowState)mMain.objUISettings.WindowState;
                if (this.WindowState == FormWindowState.Minimized)
                {
                    this.WindowState = FormWindowState.Normal;
                }
                else
                {
                    base.Width = intWidth_Form;
                    base.Height = intHeight_Form;
                }
                if (this.m_SortingColumn != null)
                {
                    ListView sortedView = this.lvFiles;
                    mListViewFunctions.lvwBooks_ColumnClick(ref sortedView, ref this.m_SortingColumn, this.m_SortingColumn.Index);
                    this.lvFiles = sortedView;
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex, "FileOI.ReadUISettings");
            }
        }

        /// <summary>
        /// Removes the temporary folder if one is set, then copies the column widths, sort column
        /// and order, window state and size into the settings and saves them.
        /// </summary>
        private void SaveUISettings()
        {
            try
            {
                if (Operators.CompareString(this.strTempSubFolder, "", false) != 0)
                {
                    if (My.MyProject.Computer.FileSystem.DirectoryExists(this.strTempSubFolder))
                    {
                        try
                        {
                            My.MyProject.Computer.FileSystem.DeleteDirectory(this.strTempSubFolder, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently);
                        }
                        catch (Exception)
                        {
                        }
                    }
                    this.strTempSubFolder = "";
                }
                // Widths are read by the column names ReadUISettings gave, so renaming a column
                // there must be mirrored here.
                mMain.objUISettings.Col_File = this.lvFiles.Columns["Col_File"].Width;
                mMain.objUISettings.Col_Type = this.lvFiles.Columns["Col_Type"].Width;
                mMain.objUISettings.Col_Created = this.lvFiles.Columns["Col_Created"].Width;
                mMain.objUISettings.Col_Modified = this.lvFiles.Columns["Col_Modified"].Width;
                mMain.objUISettings.Col_Size = this.lvFiles.Columns["Col_Size"].Width;
                mMain.objUISettings.Col_Folder = this.lvFiles.Columns["Col_Folder"].Width;
                // The order is taken from the header prefix; a column without a prefix leaves the
                // previously saved order in place.
                if (this.m_SortingColumn != null)
                {
                    mMain.objUISettings.SortingColumnName = this.m_SortingColumn.Name;
                    if (this.m_SortingColumn.Text.StartsWith("> "))
                    {
                        mMain.objUISettings.SortingColumnOrder = "> ";
                    }
                    else if (this.m_SortingColumn.Text.StartsWith("< "))
                    {
                        mMain.objUISettings.SortingColumnOrder = "< ";
                    }
                }
                // A minimized window keeps the last saved state. Size is stored only in the normal
                // state, so a maximized size never replaces the stored normal size.
                if (this.WindowState != FormWindowState.Minimized)
                {
                    mMain.objUISettings.WindowState = (int)this.WindowState;
                }
                if (this.WindowState == FormWindowState.Normal)
                {
                    mMain.objUISettings.Form_Width = base.Width;
                    mMain.objUISettings.Form_Height = base.Height;
                }
                mMain.objUISettings.SaveUICommon();
            }
            catch (Exception ex)
            {
                this.HandleError(ex, "frmShellOptions.SaveUISettings");
            }
        }
        
		/// <summary>
		/// The settings dialog is modal, so this handler returns only after the dialog closes.
		/// </summary>
		private void cmdSettings_Click(object sender, EventArgs e)
		{
			try
			{
				fSettings fSettings = new fSettings();
				fSettings.ShowDialog();
				fSettings = null;
			}
			catch (Exception ex)
			{
				this.HandleError(ex, "FileOI.cmdSettings_Click");
			}
		}

		/// <summary>
		/// The header checkbox ticks or unticks every row to match its own state.
		/// </summary>
		private void lblFolderName_CheckedChanged(object sender, EventArgs e)
		{
			try
			{
				foreach (ListViewItem lvw in this.lvFiles.Items)
				{
					lvw.Checked = this.lblFolderName.Checked;
				}
			}
			catch (Exception ex)
			{
				this.HandleError(ex, "MSOffice.lblFolderName_CheckedChanged");
			}
		}

		/// <summary>
		/// Bulk conversion of the checked rows. The options dialog runs first; only on OK are the
		/// shared queue rebuilt, the merge flag set, and the matching processing routine given the
		/// destination folder from the dialog. The progress form opens modally after that call
		/// returns.
		/// </summary>
		private void subSaveFilesToPdfs(mGlobal.ePdfExportMode intPdfOption = mGlobal.ePdfExportMode.Individually)
		{
			try
			{
				// With no checked rows, nothing happens and no message is shown.
				if (this.lvFiles.CheckedItems.Count > 0)
				{
					fSaveFilesAsPdf saveFilesAsPdf = new fSaveFilesAsPdf();
					// The mode is passed to the dialog, but the switch below uses the caller's
					// mode, not anything read back from the dialog.
					saveFilesAsPdf.intPdfOption = intPdfOption;
					if (saveFilesAsPdf.ShowDialog() == DialogResult.OK)
					{
						fSaveFilesAsPdf fSaveFilesAsPdf = saveFilesAsPdf;
						this.UpdateFilesQueue();
						switch (intPdfOption)
						{
						case mGlobal.ePdfExportMode.Individually:
							string destinationFolder = "";
                            mGlobal.blnMergeAllFilesToOnePdf = false;
							destinationFolder = fSaveFilesAsPdf.tbDestinationFolder.Text;
							mMain.ProcessFilesToForOwnPdfsConversion(destinationFolder);
							break;
						case mGlobal.ePdfExportMode.MergedInOnePDF:
                            mGlobal.blnMergeAllFilesToOnePdf = true;
							string destinationFolder2 = "";
							destinationFolder2 = fSaveFilesAsPdf.tbDestinationFolder.Text;
							mMain.ProcessFilesForOnePdfConversion(destinationFolder2);
							break;
						}
						fSaveFilesAsPdf = null;
						// The progress form is kept in a shared field, where other modules can
						// reach it while it is shown.
						mMain.frmOutlookAlert = new fProgress();
						mMain.frmOutlookAlert.ShowDialog(this);
					}
				}
			}
			catch (Exception ex)
			{
				this.HandleError(ex, "MSOffice.subSaveFilesToPdfs");
			}
		}

		private void UpdateFilesQueue()
		{
			try
			{
				ListViewItem lvw = null;
				string key = "";
                // The shared dictionary is cleared first, so files from a previous run are not
                // carried into this one.
                mGlobal.PDFParameters.dicFiles.Clear();
				// Checked rows are visited in display order. Name, the full path, is the key, with Tag as
				// the fallback for a row without a name. A path already queued is skipped, so the
				// first row wins.
				IEnumerator enumerator = this.lvFiles.CheckedItems.GetEnumerator();
				while (enumerator.MoveNext())
				{
					lvw = (ListViewItem)enumerator.Current;
					key = lvw.Name;
					if (Operators.CompareString(key, "", false) == 0)
					{
						key = Conversions.ToString(lvw.Tag);
					}
					mGlobal.cFileInfo cFileInfo = new mGlobal.cFileInfo();
					cFileInfo.SourceFile = key;
					if (!mGlobal.PDFParameters.dicFiles.ContainsKey(key))
					{
                        mGlobal.PDFParameters.dicFiles.Add(cFileInfo.SourceFile, cFileInfo);
					}
				}
				if (enumerator is IDisposable)
				{
					(enumerator as IDisposable).Dispose();
				}
			}
			catch (Exception ex)
			{
				this.HandleError(ex, "frmShellOptions.UpdateFilesQueue");
			}
		}

		/// <summary>
		/// Converts one row to a PDF whose path is chosen in the save dialog. The guard counts
		/// checked rows, but the row queued is the first selected one; the context menu that calls
		/// this opens only when exactly one row is selected.
		/// </summary>
		private void subSaveFileToPdf()
		{
			try
			{
				if (this.lvFiles.CheckedItems.Count > 0)
				{
					this.UpdateSelectedFileQueue();
					ListViewItem listViewItem = null;
					string strInoutputFile = "";
					listViewItem = this.lvFiles.SelectedItems[0];
					if (listViewItem != null)
					{
						// The row text without its extension becomes the suggested file name.
						strInoutputFile = mFileHandling.GetFileNameWithoutExtension(listViewItem.Text);
					}
					listViewItem = null;
					string str = "";
                    mGlobal.blnMergeAllFilesToOnePdf = false;
					str = Strings.Trim(this.AskForFilePathToSave(strInoutputFile));
					// An empty answer after trimming, as from a cancelled dialog, ends here
					// without processing.
					if (Operators.CompareString(str, "", false) != 0)
					{
						mMain.ProcessFileForConversion(str);
						mMain.frmOutlookAlert = new fProgress();
						mMain.frmOutlookAlert.ShowDialog(this);
					}
				}
			}
			catch (Exception ex)
			{
				this.HandleError(ex, "MSOffice.subSaveFilesToPdfs");
			}
		}

		/// <summary>
		/// Puts only the first selected row into the cleared shared dictionary, keyed by its Name
		/// or, when that is empty, by its Tag.
		/// </summary>
		private void UpdateSelectedFileQueue()
		{
			try
			{
				ListViewItem listViewItem = null;
				string key = "";
                mGlobal.PDFParameters.dicFiles.Clear();
				listViewItem = this.lvFiles.SelectedItems[0];
				key = listViewItem.Name;
				if (Operators.CompareString(key, "", false) == 0)
				{
					key = Conversions.ToString(listViewItem.Tag);
				}
                mGlobal.cFileInfo cFileInfo = new mGlobal.cFileInfo();
				cFileInfo.SourceFile = key;
				if (!mGlobal.PDFParameters.dicFiles.ContainsKey(key))
				{
                    mGlobal.PDFParameters.dicFiles.Add(cFileInfo.SourceFile, cFileInfo);
				}
			}
			catch (Exception ex)
			{
				this.HandleError(ex, "frmShellOptions.UpdateSelectedFileQueue");
			}
		}

		/// <summary>
		/// Passes the clicked column index to the shared sort helper, which can replace
		/// m_SortingColumn through the ref parameter; the view is then assigned back through the
		/// wiring setter.
		/// </summary>
		private void lvEmails_ColumnClick(object sender, ColumnClickEventArgs e)
		{
			try
			{
				ListView listView = this.lvFiles;
				mListViewFunctions.lvwBooks_ColumnClick(ref listView, ref this.m_SortingColumn, e.Column);
				this.lvFiles = listView;
			}
			catch (Exception ex)
			{
				this.HandleError(ex, "MSOffice.lvEmails_ColumnClick");
			}
		}

		/// <summary>
		/// Only raises the flag; the running load loop stops at its next check.
		/// </summary>
		private void cbCancelLoading_ButtonClick(object sender, EventArgs e)
		{
			this.blnCancelLoading = true;
		}

		/// <summary>
		/// Builds a fresh licensing instance and checks it, so the About dialog shows current
		/// license details.
		/// </summary>
		private void AboutToolStripMenuItem_Click(object sender, EventArgs e)
		{
            Licensing.LicensingLibrary licensingLibrary = new Licensing.LicensingLibrary(this._productCode, this._productName, this._webSite, string.Empty, string.Empty);
            licensingLibrary.TrialDays = this._trialDays;
            licensingLibrary.CheckLicense();
            new LorsaRix.Common.Gui.frmAbout(_productName, this._formCaption, this._companyName, this._webSite, "info@vendor.example", "support@vendor.example", licensingLibrary.AdditionalInfo).ShowDialog(this);
        }

		private void ProductWebsiteToolStripMenuItem_Click(object sender, EventArgs e)
		{
			mUrl.ProductUrl();
		}

		private void FAQsToolStripMenuItem_Click(object sender, EventArgs e)
		{
			mUrl.KnowledgeBaseUrl();
		}

		private void CheckSupportValidityToolStripMenuItem_Click(object sender, EventArgs e)
		{
			mLicense.subCheckSupportSubscription();
		}

		/// <summary>
		/// Opens the registration dialog with a new licensing instance; CheckLicense is not called
		/// before showing it.
		/// </summary>
		private void LicenseInformationToolStripMenuItem_Click(object sender, EventArgs e)
		{
            Licensing.LicensingLibrary licensingLibrary = new Licensing.LicensingLibrary(this._productCode, this._productName, this._webSite, string.Empty, string.Empty);
            licensingLibrary.TrialDays = this._trialDays;
            new LorsaRix.Common.Gui.frmRegistration(licensingLibrary).ShowDialog(this);
        }
        
        private void HelpManualToolStripMenuItem_Click(object sender, EventArgs e)
		{
			mMain.OpenHelpPDFFile();
		}

		/// <summary>
		/// Ctrl+A selects every row, Ctrl+Z clears the selection, and Delete removes the selected
		/// rows. The item-count guards make the first two do nothing on an empty list.
		/// </summary>
		private void lvEmails_KeyDown(object sender, KeyEventArgs e)
		{
			try
			{
				if (e.KeyCode == Keys.A && e.Control)
				{
					if (this.lvFiles.Items.Count > 0)
					{
						foreach (ListViewItem lvw in this.lvFiles.Items)
						{
							lvw.Selected = true;
						}
					}
				}
				else if (e.KeyCode == Keys.Z && e.Control)
				{
					if (this.lvFiles.Items.Count > 0)
					{
						foreach (ListViewItem lvw2 in this.lvFiles.Items)
						{
							lvw2.Selected = false;
						}
					}
				}
				else if (e.KeyCode == Keys.Delete)
				{
					this.RemoveFiles();
				}
			}
			catch (Exception ex)
			{
				this.HandleError(ex, "lvEmails_KeyDown");
			}
		}

		/// <summary>
		/// Removes the selected rows and refreshes the count label; with nothing selected, it does
		/// nothing. A single selection is removed directly, while several go through a key list and
		/// then a pass over SelectedItems.
		/// </summary>
		private void RemoveFiles()
		{
			try
			{
				if (this.lvFiles.SelectedItems.Count > 0)
				{
					ListViewItem item = null;
					string key = "";
					if (this.lvFiles.SelectedItems.Count == 1)
					{
						item = this.lvFiles.SelectedItems[0];
						item.Remove();
					}
					else
					{
						List<string> keys = new List<string>();
						IEnumerator enumerator = this.lvFiles.SelectedItems.GetEnumerator();
						while (enumerator.MoveNext())
						{
							item = (ListViewItem)enumerator.Current;
							key = item.Name;
							keys.Add(key);
						}
						if (enumerator is IDisposable)
						{
							(enumerator as IDisposable).Dispose();
						}
						if (keys.Count > 0)
						{
							IEnumerator removeEnumerator = this.lvFiles.SelectedItems.GetEnumerator();
							while (removeEnumerator.MoveNext())
							{
								item = (ListViewItem)removeEnumerator.Current;
								item.Remove();
							}
							if (removeEnumerator is IDisposable)
							{
								(removeEnumerator as IDisposable).Dispose();
							}
						}
					}
					this.lblPSTsOpened.Text = "Files in List : " + Conversions.ToString(this.lvFiles.Items.Count);
				}
			}
			catch (Exception ex)
			{
				this.HandleError(ex, "RemoveMsgFiles");
			}
		}

		private void cmdSaveAsPdf_Click(object sender, EventArgs e)
		{
			this.subSaveFilesToPdfs(mGlobal.ePdfExportMode.Individually);
		}

		private void cmdCombineToOnePdf_Click(object sender, EventArgs e)
		{
			this.subSaveFilesToPdfs(mGlobal.ePdfExportMode.MergedInOnePDF);
		}

		/// <summary>
		/// A file drop from the shell is accepted as a copy. A dragged row collection is a copy
		/// when Ctrl is held and a move otherwise.
		/// </summary>
		private void lvFiles_DragEnter(object sender, DragEventArgs e)
		{
            try
            {
                if (e.Data.GetDataPresent(DataFormats.FileDrop))
                {
                    e.Effect = DragDropEffects.Copy;
                }
                else if (e.Data.GetDataPresent(typeof(ListView.SelectedListViewItemCollection)))
                {
                    // Bit 8 of KeyState is the Ctrl key.
                    if ((e.KeyState & 8) == 8)
                    {
                        e.Effect = DragDropEffects.Copy;
                    }
                    else
                    {
                        e.Effect = DragDropEffects.Move;
                    }
                }
            }
            catch (Exception ex)
            {
                this.HandleError(ex, "frmShellOptions.lvFiles_DragEnter");
            }
        }

        /// <summary>
        /// Handles both kinds of drop. Shell files go to LoadDraggedFilesToListView and the method
        /// returns early. A row drag carries no FileDrop data, so the cast gives null, the count
        /// call throws, and the empty catch lets control reach the reorder block.
        /// </summary>
        private void lvFiles_DragDrop(object sender, DragEventArgs e)
        {
			ListView listView = null;
			ListViewHitTestInfo listViewHitTestInfo = null;
			ListView.SelectedListViewItemCollection selectedListViewItemCollection = null;
			try
			{
				listView = (ListView)sender;
				Point pt = listView.PointToClient(Cursor.Position);
				listViewHitTestInfo = listView.HitTest(pt);
				this.hitItem = null;
				selectedListViewItemCollection = (ListView.SelectedListViewItemCollection)e.Data.GetData(typeof(ListView.SelectedListViewItemCollection));
				string[] senderFiles = null;
				senderFiles = (string[])e.Data.GetData(DataFormats.FileDrop);
				// An empty file list also falls through to the reorder block.
				if (Enumerable.Count(senderFiles) > 0)
				{
					this.LoadDraggedFilesToListView(senderFiles);
					return;
				}
			}
			catch (Exception)
			{
			}
			try
			{
				// Clearing the sorter keeps the list from re-sorting the inserted rows away from
				// the drop position.
				this.lvFiles.ListViewItemSorter = null;
				ListViewItem listViewItem = null;
				if (listViewHitTestInfo != null)
				{
					this.hitItem = listViewHitTestInfo.Item;
				}
				// A drop on empty space leaves hitItem null, so nothing is inserted and MouseMove
				// does not delete the originals.
				if (this.hitItem != null)
				{
					IEnumerator enumerator = selectedListViewItemCollection.GetEnumerator();
					while (enumerator.MoveNext())
					{
						ListViewItem listViewItem2 = (ListViewItem)enumerator.Current;
						string name = listViewItem2.Name;
						// Insert is called through late binding with the hit row's current index
						// and a clone. That row shifts down with each insert, so rows A and B
						// dropped on row 4 end up at indexes 4 and 5 in their original order.
						listViewItem = (ListViewItem)NewLateBinding.LateGet(listView.Items, null, "Insert", new object[]
						{
							this.hitItem.Index,
							listViewItem2.Clone()
						}, null, null, null);
						// The original's Name, the full-path key, is written onto the inserted
						// clone so that ContainsKey and the queue builders still find it.
						listViewItem.Name = name;
					}
					if (enumerator is IDisposable)
					{
						(enumerator as IDisposable).Dispose();
					}
				}
			}
			catch (Exception ex)
			{
				this.HandleError(ex, "frmShellOptions.lvFiles_DragDrop");
			}
		}

        /// <summary>
        /// Expands dropped folders into the files directly inside them and sends each path through
        /// AddFileToListView. Unlike the button paths, this one shows no progress bar and offers no
        /// cancel.
        /// </summary>
        private void LoadDraggedFilesToListView(string[] files)
		{
			try
			{
				DirectoryInfo directoryInfo = null;
				foreach (string file in files)
				{
					// A dropped path that is a directory adds only its top-level files; any other
					// path is treated as a file.
					if (My.MyProject.Computer.FileSystem.DirectoryExists(file))
					{
						directoryInfo = My.MyProject.Computer.FileSystem.GetDirectoryInfo(file);
						if (directoryInfo != null)
						{
							foreach (FileInfo fileInfo in directoryInfo.GetFiles())
							{
								this.AddFileToListView(fileInfo.FullName);
							}
						}
						directoryInfo = null;
					}
					else
					{
						this.AddFileToListView(file);
					}
				}
			}
			catch (Exception ex)
			{
				this.HandleError(ex, "frmShellOptions.LoadDraggedFilesToListView");
			}
		}

		/// <summary>
		/// Drag-and-drop counterpart of AddFileToList. It gates on the extension check rather than
		/// on file existence, and builds the same row layout with the same full-path key.
		/// </summary>
		private void AddFileToListView(string strFile)
		{
			try
			{
				ListViewItem item = null;
				string extension = "";
				string extWithOutDot = "";
				FileInfo fileInf = null;
				if (!mFileFormats.IsFileExtensionSupported(strFile))
				{
					return;
				}
				if (this.lvFiles.Items.ContainsKey(strFile))
				{
					return;
				}
				extension = mFileHandling.GetExtensionNameFromFileName(strFile);
				extWithOutDot = mFileHandling.GetExtensionNameWithoutDotFromFileName(strFile);
				if (!this.ilFiles.Images.ContainsKey(extension))
				{
					// The icon lookup here sits outside the inner try, so a lookup failure reaches
					// the outer handler and the file is not added. Only a failing image add falls
					// back to the blank image.
					Icon icon = FileAssociatedIcon.GetIconForExtension(extension, ShellIconSize.SmallIconSize);
					bool iconFailed = false;
					try
					{
						this.ilFiles.Images.Add(extWithOutDot, icon);
					}
					catch (Exception)
					{
						iconFailed = true;
					}
					if (iconFailed)
					{
						try
						{
							this.ilFiles.Images.Add(extWithOutDot, My.Resources.files.blank);
						}
						catch (Exception)
						{
						}
					}
				}
				fileInf = My.MyProject.Computer.FileSystem.GetFileInfo(strFile);
				item = this.lvFiles.Items.Add(strFile, mFileHandling.fncGetFileName(strFile), extWithOutDot);
				item.Tag = strFile;
				item.SubItems.Add(mFileHandling.GetFileSizeFromBytes(checked((ulong)fileInf.Length)));
				item.SubItems.Add(mFileTypeInfo.GetFileTypeInfo(strFile));
				item.SubItems.Add(Conversions.ToString(fileInf.CreationTime));
				item.SubItems.Add(Conversions.ToString(fileInf.LastWriteTime));
				item.SubItems.Add(mFileHandling.fncGetFolderPath(strFile));
				item.Checked = true;
			}
			catch (Exception ex)
			{
				this.HandleError(ex, "frmShellOptions.AddFileToListView");
			}
		}

		private void cmdUp_Click(object sender, EventArgs e)
		{
			this.subMoveUp();
		}

		/// <summary>
		/// Moves the only selected row one place up by swapping cloned rows. It does nothing when
		/// zero or several rows are selected, or when the first row is selected.
		/// </summary>
		private void subMoveUp()
		{
			try
			{
				if (this.lvFiles.SelectedIndices.Count == 0)
				{
					return;
				}
				if (this.lvFiles.SelectedIndices.Count > 1)
				{
					return;
				}
				int selI = this.lvFiles.SelectedIndices[0];
				if (selI == 0)
				{
					return;
				}
				ListViewItem listViewItem = this.lvFiles.Items[selI - 1];
				string text = listViewItem.Name;
				string SourceFile = this.lvFiles.Items[selI].Name;
				// Example: rows A, B, C with C selected at index 2. The clones put C at 1 and B at
				// 2, their Names are restored from the saved keys, and index 1 is focused and
				// selected.
				this.lvFiles.Items[selI - 1] = (ListViewItem)this.lvFiles.Items[selI].Clone();
				this.lvFiles.Items[selI] = (ListViewItem)listViewItem.Clone();
				this.lvFiles.Items[selI - 1].Name = SourceFile;
				this.lvFiles.Items[selI].Name = text;
				this.lvFiles.Items[selI - 1].Focused = true;
				this.lvFiles.Items[selI - 1].Selected = true;
				this.lvFiles.Select();
			}
			catch (Exception ex)
			{
				this.HandleError(ex, "frmShellOptions.cbUp_Click");
			}
		}

		private void cmdDown_Click(object sender, EventArgs e)
		{
			this.subMoveDown();
		}

		/// <summary>
		/// Mirror of subMoveUp: it swaps the single selected row with the row below, and the last
		/// row stays where it is.
		/// </summary>
		private void subMoveDown()
		{
			try
			{
				if (this.lvFiles.SelectedIndices.Count == 0)
				{
					return;
				}
				if (this.lvFiles.SelectedIndices.Count > 1)
				{
					return;
				}
				int selI = this.lvFiles.SelectedIndices[0];
				if (selI == this.lvFiles.Items.Count - 1)
				{
					return;
				}
				ListViewItem listViewItem = this.lvFiles.Items[selI + 1];
				string text = listViewItem.Name;
				string SourceFile = this.lvFiles.Items[selI].Name;
				this.lvFiles.Items[selI + 1] = (ListViewItem)this.lvFiles.Items[selI].Clone();
				this.lvFiles.Items[selI] = (ListViewItem)listViewItem.Clone();
				this.lvFiles.Items[selI + 1].Name = SourceFile;
				this.lvFiles.Items[selI].Name = text;
				this.lvFiles.Items[selI + 1].Focused = true;
				this.lvFiles.Items[selI + 1].Selected = true;
				this.lvFiles.Select();
			}
			catch (Exception ex)
			{
				this.HandleError(ex, "frmShellOptions.cbDown_Click");
			}
		}

		private void cmdDelete_Click(object sender, EventArgs e)
		{
			this.RemoveFiles();
		}

		private void lvFiles_SelectedIndexChanged(object sender, EventArgs e)
		{
		}

		/// <summary>
		/// A right-click shows the context menu only when exactly one row is selected. Errors are
		/// swallowed, and the Visual Basic error object is cleared.
		/// </summary>
		private void lvFiles_MouseClick(object sender, MouseEventArgs e)
		{
			try
			{
				if (e.Button == MouseButtons.Right)
				{
					if (this.lvFiles.SelectedItems != null)
					{
						if (this.lvFiles.SelectedItems.Count == 1)
						{
							this.cms.Show((Control)sender, e.Location);
						}
					}
				}
			}
			catch (Exception)
			{
			}
			Information.Err().Clear();
		}

		/// <summary>
		/// Dragging with the left button starts a drag of the selected rows. DoDragDrop blocks
		/// until the drop ends; when the result is Move and the drop set hitItem, the
		/// still-selected originals are removed, completing the move begun by the inserted clones.
		/// </summary>
		private void lvFiles_MouseMove(object sender, MouseEventArgs e)
		{
			try
			{
				if (e.Button == MouseButtons.Left)
				{
					ListView listView = (ListView)sender;
					if (listView.DoDragDrop(listView.SelectedItems, DragDropEffects.Copy | DragDropEffects.Move) == DragDropEffects.Move)
					{
						if (this.hitItem != null)
						{
							IEnumerator enumerator = listView.SelectedItems.GetEnumerator();
							while (enumerator.MoveNext())
							{
								ListViewItem listViewItem = (ListViewItem)enumerator.Current;
								listView.Items.Remove(listViewItem);
							}
							if (enumerator is IDisposable)
							{
								(enumerator as IDisposable).Dispose();
							}
							this.hitItem = null;
						}
					}
				}
			}
			catch (Exception ex)
			{
				this.HandleError(ex, "frmShellOptions.lvFiles_MouseMove");
			}
		}

		private void ConvertToPDFToolStripMenuItem_Click(object sender, EventArgs e)
		{
			this.subSaveFileToPdf();
		}

		private void RemoveFromQueueToolStripMenuItem_Click(object sender, EventArgs e)
		{
			this.RemoveFiles();
		}

		private void MoveUpInTheQueueToolStripMenuItem_Click(object sender, EventArgs e)
		{
			this.subMoveUp();
		}

		private void MoveDownInTheQueueToolStripMenuItem_Click(object sender, EventArgs e)
		{
			this.subMoveDown();
		}

		/// <summary>
		/// Removes every row at once.
		/// </summary>
		private void cmdClearList_Click(object sender, EventArgs e)
		{
			this.lvFiles.Items.Clear();
		}
	}
}
