/*
 * Holds, as private fields, the controls of a Windows Forms settings dialog: link labels, add,
 * edit and remove buttons, watermark and security check boxes for each output destination, page
 * layout and PDF options, and an automation tab listing watched folders. No field has an
 * initializer here, so each stays null until it is assigned. The class is partial, so its members
 * may be declared in more than one file.
 */
using System.Windows.Forms;
using System.ComponentModel;


namespace LorsaRix.FileToPDFProcess
{
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class frmSettings : System.Windows.Forms.Form
    {
        private IContainer components;
        private System.Windows.Forms.LinkLabel _lblLearnPDFPortfolio;
        private System.Windows.Forms.Button _cmdRemove;
        private System.Windows.Forms.Button _cmdEdit;
        private System.Windows.Forms.Button _cmdAdd;
        private System.Windows.Forms.LinkLabel _lblUpgradeNow;
        private System.Windows.Forms.Button _cmdLicense;
        private System.Windows.Forms.LinkLabel _lblPurchase;
        private System.Windows.Forms.LinkLabel _lblFAQs;
        private System.Windows.Forms.LinkLabel _lblHelp;
        private System.Windows.Forms.LinkLabel _lblHomePage;
        private System.Windows.Forms.LinkLabel _chkNewUpdate;
        /// <summary>
        /// The one field here that is not a control: a plain int beside the automation controls,
        /// which is 0 until assigned.
        /// </summary>
        private int intLocalEnableAutomation;
        private System.Windows.Forms.Panel _Panel3;
        private System.Windows.Forms.Panel _Panel2;
        /// <summary>
        /// One shared file dialog serves every browse action on the form, so each caller sets its
        /// own filter and title before showing it.
        /// </summary>
        /// <summary>
        /// Two image lists are kept, at two sizes; controls refer to images by index, so reordering
        /// a list changes the icons shown.
        /// </summary>
        /// <summary>
        /// Settings are split across tab pages; controls on tabs that have not been shown still
        /// exist and hold their values, so they can be read on save.
        /// </summary>
        private System.Windows.Forms.Panel _Panel5;
        private System.Windows.Forms.ImageList _il16;
        private System.Windows.Forms.Label _Label5;
        private System.Windows.Forms.TextBox _tbEmailPortfolioName;
        private System.Windows.Forms.RadioButton _optEmailPortfolio;
        /// <summary>
        /// The watermark and security check boxes come in matching sets, one box per destination:
        /// appended, emailed or written to the file system. The auto-PDF pair further down adds
        /// automation as a fourth destination.
        /// </summary>
        private System.Windows.Forms.CheckBox _chkWatermarkPdfAppended;
        private System.Windows.Forms.CheckBox _chkWatermarkPdfEmailed;
        private System.Windows.Forms.CheckBox _chkWatermarkPdfFileSystem;
        private System.Windows.Forms.CheckBox _chkSecurityPdfAppended;
        private System.Windows.Forms.CheckBox _chkSecurityPdfEmailed;
        private System.Windows.Forms.CheckBox _chkSecurityPdfFileSystem;
        private System.Windows.Forms.GroupBox _GroupBox1;
        /// <summary>
        /// Orientation is a pair of radio buttons. When both share a parent container, Windows
        /// Forms lets only one of them be checked at a time.
        /// </summary>
        private System.Windows.Forms.RadioButton _optOrientationPortrait;
        private System.Windows.Forms.RadioButton _optOrientationLandscape;
        private System.Windows.Forms.GroupBox _gbPDFOptimization;
        private System.Windows.Forms.Label _lblSmallerSize;
        private System.Windows.Forms.Label _lblLargerSize;
        /// <summary>
        /// This pair chooses between favouring file size and favouring quality. The smaller and
        /// larger size labels above belong to the same optimization group.
        /// </summary>
        private System.Windows.Forms.RadioButton _optionPDFOptimizationSize;
        private System.Windows.Forms.RadioButton _optionPDFOptimizationQuality;
        private System.Windows.Forms.Label _lblPaperSize;
        private System.Windows.Forms.PictureBox _PictureBox3;
        private System.Windows.Forms.CheckBox _chkUseOriginalImageSize;
        private System.Windows.Forms.ComboBox _cboPaperSize;
        private System.Windows.Forms.CheckBox _chkPDFACompliant;
        private System.Windows.Forms.TabPage _tabAutomation;
        private System.Windows.Forms.ListView _lvFolders;
        /// <summary>
        /// The three column headers give the folder list its columns in this order: folder,
        /// extensions and output folder.
        /// </summary>
        private System.Windows.Forms.ColumnHeader _colFolder;
        private System.Windows.Forms.ColumnHeader _colExtensions;
        private System.Windows.Forms.ColumnHeader _colOutputFolder;
        private System.Windows.Forms.CheckBox _chkEnableAutomation;
        private System.Windows.Forms.CheckBox _chkWatermarkAutoPdf;
        /// <summary>
        /// These two check boxes sit beside the automation enable box and apply watermark and
        /// security to automatically produced PDFs.
        /// </summary>
        private System.Windows.Forms.CheckBox _chkSecurityAutoPdf;
        private System.Windows.Forms.ComboBox _cboDateFormat;
        private System.Windows.Forms.Label _lblDateFormatToUse;
        private System.Windows.Forms.Label _lblUpgradeRequired;
        private System.Windows.Forms.CheckBox _chkPDFGrayscale;
        private System.Windows.Forms.CheckBox _chkInsertFolderTitleInPDF;
        private System.Windows.Forms.CheckBox _chkEmbedUnsupportedFilesInOriginalFormat;
        private System.Windows.Forms.CheckBox _chkDiscardEmailAddresses;
        private System.Windows.Forms.CheckBox _chkDiscardMessageHeaders;
        private System.Windows.Forms.ComboBox _cboPDFNamingScheme;
        private System.Windows.Forms.Label _Label6;
        private System.Windows.Forms.CheckBox _chkEmbedPasswordProtectedPdfs;
        private System.Windows.Forms.CheckBox _chkIncludeMarkup;
        private System.Windows.Forms.GroupBox _GroupBox2;
        /// <summary>
        /// This top or bottom pair gives a position for the file name, next to the check box that
        /// prints the file name in the header.
        /// </summary>
        private System.Windows.Forms.RadioButton _optFileNameTop;
        private System.Windows.Forms.RadioButton _optFileNameBottom;
        private System.Windows.Forms.CheckBox _chkPrintFileNameInHeader;
        private System.Windows.Forms.CheckBox _chkIncludeSubFolders;
    }
}
