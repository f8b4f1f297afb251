/*
 * Holds the settings form's controls in fields, each reached through an internal property whose
 * setter runs under a lock on the form instance. Every button setter, some check box setters and
 * the link label setter move the form's event handler from the old control to the new one, so
 * methods such as cmdSave_Click run only for a control assigned through its property. Panel2,
 * Panel3, Panel5 and il16 wrap fields with other names: panelZipFileToPDF,
 * panelOutlookAttachmentsToPDF, panelConvertToTIFF and ImageList1. The remaining setters only
 * store their control.
 */
using Microsoft.VisualBasic;
using System;
using System.ComponentModel;
using System.Resources;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using LorsaRix.FileToPDFHelper;
using LorsaRix.Common;
using LorsaRix.Common.Gui;

namespace LorsaRix.FileToPDFProcess
{
	public partial class frmSettings : System.Windows.Forms.Form
	{

		#region "Windows Form Designer generated code "

		/// <summary>
		/// Backing field for cmdSave. Writing this field directly skips the Click wiring in the
		/// property setter, so a button stored here without going through cmdSave will never call
		/// cmdSave_Click.
		/// </summary>
		internal System.Windows.Forms.Button _cmdSave;

		/// <summary>
		/// The setter keeps exactly one cmdSave_Click subscription on whichever button is current.
		/// It unsubscribes the old button first and then subscribes the new one. Assigning null
		/// leaves the form with no save button wired.
		/// </summary>
		internal System.Windows.Forms.Button cmdSave {
			get { return _cmdSave; }
			// Synchronized makes the setter lock on the form instance, so two threads assigning
			// cmdSave cannot interleave the detach and attach steps. The getter takes no lock and
			// can return the field while a set is in progress.
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				// A delegate built from the same method on the same form instance compares equal
				// to the one added earlier. That equality is what lets the -= below find and
				// remove the earlier subscription.
				System.EventHandler eventHandler = cmdSave_Click;
				// This check is false on the first assignment, when the field is still null, so
				// nothing is removed then.
				if (_cmdSave != null) {

					_cmdSave.Click -= eventHandler;
				}
				_cmdSave = value;
				if (_cmdSave != null) {

					// Worked case: assigning button A and then button B leaves A with no handler
					// and B with one. Assigning A twice also leaves A with one handler, because
					// the first subscription is removed before the second is added.
					_cmdSave.Click += eventHandler;
				}
			}
		}
		/// <summary>
		/// OptionAppendNewFile and OptionAppendExisting attach no handler. Their setters only store
		/// the control, so a change to either button runs no code in this form.
		/// </summary>
		internal RadioButton _OptionAppendNewFile;

		internal System.Windows.Forms.RadioButton OptionAppendNewFile {
			get { return _OptionAppendNewFile; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _OptionAppendNewFile = value; }
		}

		internal System.Windows.Forms.RadioButton _OptionAppendExisting;

		internal System.Windows.Forms.RadioButton OptionAppendExisting {
			get { return _OptionAppendExisting; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _OptionAppendExisting = value; }
		}

		internal System.Windows.Forms.Button _cmdExit;

		internal System.Windows.Forms.Button cmdExit {
			get { return _cmdExit; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				// Same detach-then-attach sequence as cmdSave, here for cmdExit_Click on the exit
				// button's Click event.
				System.EventHandler eventHandler = cmdExit_Click;
				if (_cmdExit != null) {

					_cmdExit.Click -= eventHandler;
				}
				_cmdExit = value;
				if (_cmdExit != null) {

					_cmdExit.Click += eventHandler;
				}
			}
		}
		/// <summary>
		/// This field is reached through the property Panel3. Both names refer to one panel, so
		/// assigning through either one changes what the other returns.
		/// </summary>
		internal System.Windows.Forms.Panel panelOutlookAttachmentsToPDF;

		/// <summary>
		/// Renaming this property or the field breaks any caller that uses the other name. Both
		/// must stay in step.
		/// </summary>
		internal System.Windows.Forms.Panel Panel3 {
			get { return panelOutlookAttachmentsToPDF; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { panelOutlookAttachmentsToPDF = value; }
		}

		internal System.Windows.Forms.RadioButton _optMsgOnePDF;

		internal System.Windows.Forms.RadioButton optMsgOnePDF {
			get { return _optMsgOnePDF; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _optMsgOnePDF = value; }
		}

		internal System.Windows.Forms.RadioButton _optMsgOwnPDFs;

		internal System.Windows.Forms.RadioButton optMsgOwnPDFs {
			get { return _optMsgOwnPDFs; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _optMsgOwnPDFs = value; }
		}

		internal System.Windows.Forms.Label _Label2;

		internal System.Windows.Forms.Label Label2 {
			get { return _Label2; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label2 = value; }
		}

		/// <summary>
		/// Reached through Panel2. As with Panel3, the property and the field share one value.
		/// </summary>
		internal System.Windows.Forms.Panel panelZipFileToPDF;

		internal System.Windows.Forms.Panel Panel2 {
			get { return panelZipFileToPDF; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { panelZipFileToPDF = value; }
		}

		internal System.Windows.Forms.RadioButton _optZipOnePDF;

		internal System.Windows.Forms.RadioButton optZipOnePDF {
			get { return _optZipOnePDF; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _optZipOnePDF = value; }
		}

		internal System.Windows.Forms.RadioButton _optZipOwnPDFs;

		internal System.Windows.Forms.RadioButton optZipOwnPDFs {
			get { return _optZipOwnPDFs; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _optZipOwnPDFs = value; }
		}

		/// <summary>
		/// Unlike the Panel2, Panel3 and Panel5 pairs, this panel's field and property differ only
		/// by the leading underscore.
		/// </summary>
		internal System.Windows.Forms.Panel _panelConvertToPDFAndEmail;

		internal System.Windows.Forms.Panel panelConvertToPDFAndEmail {
			get { return _panelConvertToPDFAndEmail; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _panelConvertToPDFAndEmail = value; }
		}

		internal System.Windows.Forms.RadioButton _optEmailOnePDF;

		internal System.Windows.Forms.RadioButton optEmailOnePDF {
			get { return _optEmailOnePDF; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _optEmailOnePDF = value; }
		}

		internal System.Windows.Forms.RadioButton _optEmailOwnPDFs;

		internal System.Windows.Forms.RadioButton optEmailOwnPDFs {
			get { return _optEmailOwnPDFs; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _optEmailOwnPDFs = value; }
		}

		internal System.Windows.Forms.Label _Label3;

		internal System.Windows.Forms.Label Label3 {
			get { return _Label3; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label3 = value; }
		}

		internal System.Windows.Forms.TextBox _tbEmailOnePDFName;

		internal System.Windows.Forms.TextBox tbEmailOnePDFName {
			get { return _tbEmailOnePDFName; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _tbEmailOnePDFName = value; }
		}

		internal System.Windows.Forms.OpenFileDialog _OFD;

		internal System.Windows.Forms.OpenFileDialog OFD {
			get { return _OFD; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _OFD = value; }
		}

		internal System.Windows.Forms.ImageList _il17;

		internal System.Windows.Forms.ImageList il17 {
			get { return _il17; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _il17 = value; }
		}

		internal System.Windows.Forms.Panel _Panel4;

		internal System.Windows.Forms.Panel Panel4 {
			get { return _Panel4; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Panel4 = value; }
		}

		internal System.Windows.Forms.Label _Label8;

		internal System.Windows.Forms.Label Label8 {
			get { return _Label8; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label8 = value; }
		}

		internal System.Windows.Forms.Label _Label4;

		internal System.Windows.Forms.Label Label4 {
			get { return _Label4; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label4 = value; }
		}

		internal System.Windows.Forms.TabControl _TabControl1;

		internal System.Windows.Forms.TabControl TabControl1 {
			get { return _TabControl1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _TabControl1 = value; }
		}

		internal System.Windows.Forms.TabPage _tabGeneral;

		internal System.Windows.Forms.TabPage tabGeneral {
			get { return _tabGeneral; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _tabGeneral = value; }
		}

		internal System.Windows.Forms.CheckBox _chkShowContextMenuQuickPDF;

		internal System.Windows.Forms.CheckBox chkShowContextMenuQuickPDF {
			get { return _chkShowContextMenuQuickPDF; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				// CheckedChanged is raised whenever Checked changes value, including when code
				// sets it. Loading a saved value into this box therefore runs
				// chkShowContextMenuQuickPDF_CheckedChanged just as a user click would.
				System.EventHandler eventHandler = chkShowContextMenuQuickPDF_CheckedChanged;
				if (_chkShowContextMenuQuickPDF != null) {

					_chkShowContextMenuQuickPDF.CheckedChanged -= eventHandler;
				}
				_chkShowContextMenuQuickPDF = value;
				if (_chkShowContextMenuQuickPDF != null) {

					_chkShowContextMenuQuickPDF.CheckedChanged += eventHandler;
				}
			}
		}
		internal System.Windows.Forms.Label _Label13;

		internal System.Windows.Forms.Label Label13 {
			get { return _Label13; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label13 = value; }
		}

		internal System.Windows.Forms.ComboBox _cboTemplatesSecurity;

		internal System.Windows.Forms.ComboBox cboTemplatesSecurity {
			get { return _cboTemplatesSecurity; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _cboTemplatesSecurity = value; }
		}

		internal System.Windows.Forms.Label _Label14;

		internal System.Windows.Forms.Label Label14 {
			get { return _Label14; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label14 = value; }
		}

		internal System.Windows.Forms.ComboBox _cboTemplatesWatermark;

		internal System.Windows.Forms.ComboBox cboTemplatesWatermark {
			get { return _cboTemplatesWatermark; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _cboTemplatesWatermark = value; }
		}

		internal System.Windows.Forms.TabPage _tabShell;

		internal System.Windows.Forms.TabPage tabShell {
			get { return _tabShell; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _tabShell = value; }
		}

		internal System.Windows.Forms.Label _Label21;

		internal System.Windows.Forms.Label Label21 {
			get { return _Label21; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label21 = value; }
		}

		internal System.Windows.Forms.CheckBox _chkShowContextMenuEmailPDF;

		internal System.Windows.Forms.CheckBox chkShowContextMenuEmailPDF {
			get { return _chkShowContextMenuEmailPDF; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				// Same wiring as chkShowContextMenuQuickPDF, for
				// chkShowContextMenuEmailPDF_CheckedChanged. Setting Checked from code here also
				// raises the handler.
				System.EventHandler eventHandler = chkShowContextMenuEmailPDF_CheckedChanged;
				if (_chkShowContextMenuEmailPDF != null) {

					_chkShowContextMenuEmailPDF.CheckedChanged -= eventHandler;
				}
				_chkShowContextMenuEmailPDF = value;
				if (_chkShowContextMenuEmailPDF != null) {

					_chkShowContextMenuEmailPDF.CheckedChanged += eventHandler;
				}
			}
		}
		/// <summary>
		/// Unlike the two context-menu check boxes above, this one gets no CheckedChanged handler.
		/// Toggling it runs no code in this form.
		/// </summary>
		internal System.Windows.Forms.CheckBox _chkShowContextMenuAppendPDF;

		internal System.Windows.Forms.CheckBox chkShowContextMenuAppendPDF {
			get { return _chkShowContextMenuAppendPDF; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _chkShowContextMenuAppendPDF = value; }
		}

		internal System.Windows.Forms.TabPage _tabWatermark;

		internal System.Windows.Forms.TabPage tabWatermark {
			get { return _tabWatermark; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _tabWatermark = value; }
		}

		internal System.Windows.Forms.TabPage _tabSecurity;

		internal System.Windows.Forms.TabPage tabSecurity {
			get { return _tabSecurity; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _tabSecurity = value; }
		}

		internal System.Windows.Forms.TabPage _tabPageSetup;

		internal System.Windows.Forms.TabPage tabPageSetup {
			get { return _tabPageSetup; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _tabPageSetup = value; }
		}

		internal System.Windows.Forms.Label _Label22;

		internal System.Windows.Forms.Label Label22 {
			get { return _Label22; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label22 = value; }
		}

		internal System.Windows.Forms.ListBox _lbTemplatesWatermark;

		internal System.Windows.Forms.ListBox lbTemplatesWatermark {
			get { return _lbTemplatesWatermark; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbTemplatesWatermark = value; }
		}

		internal System.Windows.Forms.Button _cbRemoveWatermark;

		internal System.Windows.Forms.Button cbRemoveWatermark {
			get { return _cbRemoveWatermark; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				// The three watermark buttons each wire their own Click handler: Remove, New and
				// Edit. Each setter removes the handler from the old button before adding it to
				// the new one.
				System.EventHandler eventHandler = cbRemoveWatermark_Click;
				if (_cbRemoveWatermark != null) {

					_cbRemoveWatermark.Click -= eventHandler;
				}
				_cbRemoveWatermark = value;
				if (_cbRemoveWatermark != null) {

					_cbRemoveWatermark.Click += eventHandler;
				}
			}
		}
		internal System.Windows.Forms.Button _cbNewWatermark;

		internal System.Windows.Forms.Button cbNewWatermark {
			get { return _cbNewWatermark; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				// If the new-watermark button is replaced without going through this property, the
				// replacement will not raise cbNewWatermark_Click.
				System.EventHandler eventHandler = cbNewWatermark_Click;
				if (_cbNewWatermark != null) {

					_cbNewWatermark.Click -= eventHandler;
				}
				_cbNewWatermark = value;
				if (_cbNewWatermark != null) {

					_cbNewWatermark.Click += eventHandler;
				}
			}
		}
		internal System.Windows.Forms.Button _cbEditWatermark;

		internal System.Windows.Forms.Button cbEditWatermark {
			get { return _cbEditWatermark; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				// The edit-watermark button follows the same detach-then-attach rule. Assigning
				// the same button twice leaves one subscription.
				System.EventHandler eventHandler = cbEditWatermark_Click;
				if (_cbEditWatermark != null) {

					_cbEditWatermark.Click -= eventHandler;
				}
				_cbEditWatermark = value;
				if (_cbEditWatermark != null) {

					_cbEditWatermark.Click += eventHandler;
				}
			}
		}
		internal System.Windows.Forms.Button _cbRemoveSecurity;

		internal System.Windows.Forms.Button cbRemoveSecurity {
			get { return _cbRemoveSecurity; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				// The security buttons mirror the watermark trio, wiring cbRemoveSecurity_Click,
				// cbNewSecurity_Click and cbEditSecurity_Click.
				System.EventHandler eventHandler = cbRemoveSecurity_Click;
				if (_cbRemoveSecurity != null) {

					_cbRemoveSecurity.Click -= eventHandler;
				}
				_cbRemoveSecurity = value;
				if (_cbRemoveSecurity != null) {

					_cbRemoveSecurity.Click += eventHandler;
				}
			}
		}
		internal System.Windows.Forms.Button _cbNewSecurity;

		internal System.Windows.Forms.Button cbNewSecurity {
			get { return _cbNewSecurity; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				// The new-security button's Click event reaches cbNewSecurity_Click only while the
				// button is assigned through this property.
				System.EventHandler eventHandler = cbNewSecurity_Click;
				if (_cbNewSecurity != null) {

					_cbNewSecurity.Click -= eventHandler;
				}
				_cbNewSecurity = value;
				if (_cbNewSecurity != null) {

					_cbNewSecurity.Click += eventHandler;
				}
			}
		}
		internal System.Windows.Forms.Button _cbEditSecurity;

		internal System.Windows.Forms.Button cbEditSecurity {
			get { return _cbEditSecurity; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				// The edit-security button uses the same pattern. A null value detaches
				// cbEditSecurity_Click and leaves no button wired.
				System.EventHandler eventHandler = cbEditSecurity_Click;
				if (_cbEditSecurity != null) {

					_cbEditSecurity.Click -= eventHandler;
				}
				_cbEditSecurity = value;
				if (_cbEditSecurity != null) {

					_cbEditSecurity.Click += eventHandler;
				}
			}
		}
		internal System.Windows.Forms.Label _Label23;

		internal System.Windows.Forms.Label Label23 {
			get { return _Label23; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label23 = value; }
		}

		internal System.Windows.Forms.ListBox _lbTemplatesSecurity;

		internal System.Windows.Forms.ListBox lbTemplatesSecurity {
			get { return _lbTemplatesSecurity; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _lbTemplatesSecurity = value; }
		}

		internal System.Windows.Forms.CheckBox _chkZipFileToPDFSubfolder;

		internal System.Windows.Forms.CheckBox chkZipFileToPDFSubfolder {
			get { return _chkZipFileToPDFSubfolder; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				// chkZipFileToPDFSubfolder is the only zip-related check box with a handler. Its
				// CheckedChanged runs chkZipFileToPDFSubfolder_CheckedChanged, including when
				// Checked is set from code.
				System.EventHandler eventHandler = chkZipFileToPDFSubfolder_CheckedChanged;
				if (_chkZipFileToPDFSubfolder != null) {

					_chkZipFileToPDFSubfolder.CheckedChanged -= eventHandler;
				}
				_chkZipFileToPDFSubfolder = value;
				if (_chkZipFileToPDFSubfolder != null) {

					_chkZipFileToPDFSubfolder.CheckedChanged += eventHandler;
				}
			}
		}
		internal System.Windows.Forms.RadioButton _optMsgNone;

		internal System.Windows.Forms.RadioButton optMsgNone {
			get { return _optMsgNone; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _optMsgNone = value; }
		}

		internal System.Windows.Forms.Label _Label25;

		internal System.Windows.Forms.Label Label25 {
			get { return _Label25; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label25 = value; }
		}

		/// <summary>
		/// Reached through Panel5. The property name and field name differ, but they hold one
		/// shared panel.
		/// </summary>
		internal System.Windows.Forms.Panel panelConvertToTIFF;

		internal System.Windows.Forms.Panel Panel5 {
			get { return panelConvertToTIFF; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { panelConvertToTIFF = value; }
		}

		internal System.Windows.Forms.RadioButton _optTiFFOnePDF;

		internal System.Windows.Forms.RadioButton optTiFFOnePDF {
			get { return _optTiFFOnePDF; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _optTiFFOnePDF = value; }
		}

		internal System.Windows.Forms.RadioButton _optTiFFOwnPDFs;

		internal System.Windows.Forms.RadioButton optTiFFOwnPDFs {
			get { return _optTiFFOwnPDFs; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _optTiFFOwnPDFs = value; }
		}

		internal System.Windows.Forms.Label _Label1;

		internal System.Windows.Forms.Label Label1 {
			get { return _Label1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _Label1 = value; }
		}

		/// <summary>
		/// These check boxes have plain setters with no handler. Their Checked state only matters
		/// when other code reads it.
		/// </summary>
		internal System.Windows.Forms.CheckBox _chkZipFileToPDFOpenFolder;

		internal System.Windows.Forms.CheckBox chkZipFileToPDFOpenFolder {
			get { return _chkZipFileToPDFOpenFolder; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _chkZipFileToPDFOpenFolder = value; }
		}

		internal System.Windows.Forms.CheckBox _chkIgnorePassword;

		internal System.Windows.Forms.CheckBox chkIgnorePassword {
			get { return _chkIgnorePassword; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _chkIgnorePassword = value; }
		}

		internal System.Windows.Forms.TabPage _tabOthers;

		internal System.Windows.Forms.TabPage tabOthers {
			get { return _tabOthers; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _tabOthers = value; }
		}

		internal System.Windows.Forms.GroupBox _gbHeader;

		internal System.Windows.Forms.GroupBox gbHeader {
			get { return _gbHeader; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _gbHeader = value; }
		}

		internal System.Windows.Forms.TextBox _tbFooterCaption;

		internal System.Windows.Forms.TextBox tbFooterCaption {
			get { return _tbFooterCaption; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _tbFooterCaption = value; }
		}

		internal System.Windows.Forms.CheckBox _chkAddFooterCaption;

		internal System.Windows.Forms.CheckBox chkAddFooterCaption {
			get { return _chkAddFooterCaption; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				// Toggling this box, by user or by code, runs chkAddFooterCaption_CheckedChanged
				// once for each change of value. Setting Checked to its current value raises
				// nothing.
				System.EventHandler eventHandler = chkAddFooterCaption_CheckedChanged;
				if (_chkAddFooterCaption != null) {

					_chkAddFooterCaption.CheckedChanged -= eventHandler;
				}
				_chkAddFooterCaption = value;
				if (_chkAddFooterCaption != null) {

					_chkAddFooterCaption.CheckedChanged += eventHandler;
				}
			}
		}
		internal System.Windows.Forms.CheckBox _chkAddPageNumber;

		internal System.Windows.Forms.CheckBox chkAddPageNumber {
			get { return _chkAddPageNumber; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				// Same wiring for chkAddPageNumber_CheckedChanged. Replacing the check box through
				// this property moves the handler to the new control.
				System.EventHandler eventHandler = chkAddPageNumber_CheckedChanged;
				if (_chkAddPageNumber != null) {

					_chkAddPageNumber.CheckedChanged -= eventHandler;
				}
				_chkAddPageNumber = value;
				if (_chkAddPageNumber != null) {

					_chkAddPageNumber.CheckedChanged += eventHandler;
				}
			}
		}
		internal System.Windows.Forms.GroupBox _gbPageNumber;

		internal System.Windows.Forms.GroupBox gbPageNumber {
			get { return _gbPageNumber; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _gbPageNumber = value; }
		}

		/// <summary>
		/// The four position buttons optLeft, optRight, optBottom and optTop carry no handlers.
		/// Their setters only store the control.
		/// </summary>
		internal System.Windows.Forms.RadioButton _optLeft;

		internal System.Windows.Forms.RadioButton optLeft {
			get { return _optLeft; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _optLeft = value; }
		}

		internal System.Windows.Forms.RadioButton _optRight;

		internal System.Windows.Forms.RadioButton optRight {
			get { return _optRight; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _optRight = value; }
		}

		internal System.Windows.Forms.RadioButton _optBottom;

		internal System.Windows.Forms.RadioButton optBottom {
			get { return _optBottom; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _optBottom = value; }
		}

		internal System.Windows.Forms.RadioButton _optTop;

		internal System.Windows.Forms.RadioButton optTop {
			get { return _optTop; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _optTop = value; }
		}

		/// <summary>
		/// chkAddBookmark and chkFilterFileExtension only store their control and raise no form
		/// code when toggled.
		/// </summary>
		internal System.Windows.Forms.CheckBox _chkAddBookmark;

		internal System.Windows.Forms.CheckBox chkAddBookmark {
			get { return _chkAddBookmark; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _chkAddBookmark = value; }
		}

		internal System.Windows.Forms.CheckBox _chkFilterFileExtension;

		internal System.Windows.Forms.CheckBox chkFilterFileExtension {
			get { return _chkFilterFileExtension; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _chkFilterFileExtension = value; }
		}

		/// <summary>
		/// The field is declared with the short type name through the System.Windows.Forms import.
		/// It is the same type the il16 property returns, so the two share one image list.
		/// </summary>
		internal ImageList ImageList1;

		internal System.Windows.Forms.ImageList il16 {
			get { return ImageList1; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { ImageList1 = value; }
		}

		/// <summary>
		/// optMsgPortfolio and optZipPortfolio are declared with the short RadioButton type name.
		/// They behave like the other option buttons, with setters that only store the control.
		/// </summary>
		internal RadioButton _optMsgPortfolio;

		internal System.Windows.Forms.RadioButton optMsgPortfolio {
			get { return _optMsgPortfolio; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _optMsgPortfolio = value; }
		}

		internal RadioButton _optZipPortfolio;

		internal System.Windows.Forms.RadioButton optZipPortfolio {
			get { return _optZipPortfolio; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set { _optZipPortfolio = value; }
		}

		internal System.Windows.Forms.LinkLabel _lblLearnAttachmentTypes;

		internal System.Windows.Forms.LinkLabel lblLearnAttachmentTypes {
			get { return _lblLearnAttachmentTypes; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			set {
				// LinkClicked uses LinkLabelLinkClickedEventHandler rather than EventHandler.
				// lblLearnAttachmentTypes_LinkClicked must therefore take
				// LinkLabelLinkClickedEventArgs, or this assignment will not compile.
				LinkLabelLinkClickedEventHandler eventHandler = lblLearnAttachmentTypes_LinkClicked;
				if (_lblLearnAttachmentTypes != null) {

					_lblLearnAttachmentTypes.LinkClicked -= eventHandler;
				}
				_lblLearnAttachmentTypes = value;
				// As with the buttons, the link's handler is removed from the old label first. A
				// replaced or reassigned label keeps exactly one LinkClicked subscription.
				if (_lblLearnAttachmentTypes != null) {

					_lblLearnAttachmentTypes.LinkClicked += eventHandler;
				}
			}
		}
		#endregion
	}
}
