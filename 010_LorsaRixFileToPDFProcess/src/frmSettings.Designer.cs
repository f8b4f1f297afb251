using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.CodeDom.Compiler;
using System.Diagnostics;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace LorsaRix.FileToPDFProcess
{
    public partial class frmSettings : System.Windows.Forms.Form
    {

        internal LinkLabel lblLearnPDFPortfolio
        {
            get
            {
                return _lblLearnPDFPortfolio;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                LinkLabelLinkClickedEventHandler value_Renamed = new LinkLabelLinkClickedEventHandler(lblLearnPDFPortfolio_LinkClicked);
                if (_lblLearnPDFPortfolio != null)
                {
                    _lblLearnPDFPortfolio.LinkClicked -= value_Renamed;
                }

                _lblLearnPDFPortfolio = value;
                if (_lblLearnPDFPortfolio != null)
                {
                    _lblLearnPDFPortfolio.LinkClicked += value_Renamed;
                }
            }
        }

        internal Label Label5
        {
            get
            {
                return _Label5;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label5 = value;
            }
        }

        internal TextBox tbEmailPortfolioName
        {
            get
            {
                return _tbEmailPortfolioName;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _tbEmailPortfolioName = value;
            }
        }

        internal RadioButton optEmailPortfolio
        {
            get
            {
                return _optEmailPortfolio;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _optEmailPortfolio = value;
            }
        }

        internal CheckBox chkWatermarkPdfAppended
        {
            get
            {
                return _chkWatermarkPdfAppended;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkWatermarkPdfAppended = value;
            }
        }

        internal CheckBox chkWatermarkPdfEmailed
        {
            get
            {
                return _chkWatermarkPdfEmailed;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkWatermarkPdfEmailed = value;
            }
        }

        internal CheckBox chkWatermarkPdfFileSystem
        {
            get
            {
                return _chkWatermarkPdfFileSystem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkWatermarkPdfFileSystem = value;
            }
        }

        internal CheckBox chkSecurityPdfAppended
        {
            get
            {
                return _chkSecurityPdfAppended;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkSecurityPdfAppended = value;
            }
        }

        internal CheckBox chkSecurityPdfEmailed
        {
            get
            {
                return _chkSecurityPdfEmailed;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkSecurityPdfEmailed = value;
            }
        }

        internal CheckBox chkSecurityPdfFileSystem
        {
            get
            {
                return _chkSecurityPdfFileSystem;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkSecurityPdfFileSystem = value;
            }
        }

        internal GroupBox GroupBox1
        {
            get
            {
                return _GroupBox1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _GroupBox1 = value;
            }
        }

        internal RadioButton optOrientationPortrait
        {
            get
            {
                return _optOrientationPortrait;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _optOrientationPortrait = value;
            }
        }

        internal RadioButton optOrientationLandscape
        {
            get
            {
                return _optOrientationLandscape;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _optOrientationLandscape = value;
            }
        }

        internal GroupBox gbPDFOptimization
        {
            get
            {
                return _gbPDFOptimization;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _gbPDFOptimization = value;
            }
        }

        internal Label lblSmallerSize
        {
            get
            {
                return _lblSmallerSize;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _lblSmallerSize = value;
            }
        }

        internal Label lblLargerSize
        {
            get
            {
                return _lblLargerSize;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _lblLargerSize = value;
            }
        }

        internal RadioButton optionPDFOptimizationSize
        {
            get
            {
                return _optionPDFOptimizationSize;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _optionPDFOptimizationSize = value;
            }
        }

        internal RadioButton optionPDFOptimizationQuality
        {
            get
            {
                return _optionPDFOptimizationQuality;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _optionPDFOptimizationQuality = value;
            }
        }

        internal Label lblPaperSize
        {
            get
            {
                return _lblPaperSize;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _lblPaperSize = value;
            }
        }

        internal PictureBox PictureBox3
        {
            get
            {
                return _PictureBox3;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _PictureBox3 = value;
            }
        }

        internal CheckBox chkUseOriginalImageSize
        {
            get
            {
                return _chkUseOriginalImageSize;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkUseOriginalImageSize = value;
            }
        }

        internal ComboBox cboPaperSize
        {
            get
            {
                return _cboPaperSize;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _cboPaperSize = value;
            }
        }

        internal CheckBox chkPDFACompliant
        {
            get
            {
                return _chkPDFACompliant;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkPDFACompliant = value;
            }
        }

        internal TabPage tabAutomation
        {
            get
            {
                return _tabAutomation;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _tabAutomation = value;
            }
        }
        internal Button cmdRemove
        {
            get
            {
                return _cmdRemove;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler value_Renamed = new System.EventHandler(cmdRemove_Click);
                if (_cmdRemove != null)
                {
                    _cmdRemove.Click -= value_Renamed;
                }

                _cmdRemove = value;
                if (_cmdRemove != null)
                {
                    _cmdRemove.Click += value_Renamed;
                }
            }
        }

        private ListView lvFolders
        {
            get
            {
                return _lvFolders;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _lvFolders = value;
            }
        }
        internal ColumnHeader colFolder
        {
            get
            {
                return _colFolder;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colFolder = value;
            }
        }
        internal ColumnHeader colExtensions
        {
            get
            {
                return _colExtensions;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colExtensions = value;
            }
        }

        internal ColumnHeader colOutputFolder
        {
            get
            {
                return _colOutputFolder;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _colOutputFolder = value;
            }
        }

        internal Button cmdEdit
        {
            get
            {
                return _cmdEdit;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler value_Renamed = new System.EventHandler(cmdEdit_Click);
                if (_cmdEdit != null)
                {
                    _cmdEdit.Click -= value_Renamed;
                }

                _cmdEdit = value;
                if (_cmdEdit != null)
                {
                    _cmdEdit.Click += value_Renamed;
                }
            }
        }
        internal Button cmdAdd
        {
            get
            {
                return _cmdAdd;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler value_Renamed = new System.EventHandler(cmdAdd_Click);
                if (_cmdAdd != null)
                {
                    _cmdAdd.Click -= value_Renamed;
                }

                _cmdAdd = value;
                if (_cmdAdd != null)
                {
                    _cmdAdd.Click += value_Renamed;
                }
            }
        }
        internal CheckBox chkEnableAutomation
        {
            get
            {
                return _chkEnableAutomation;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkEnableAutomation = value;
            }
        }

        internal CheckBox chkWatermarkAutoPdf
        {
            get
            {
                return _chkWatermarkAutoPdf;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkWatermarkAutoPdf = value;
            }
        }

        internal CheckBox chkSecurityAutoPdf
        {
            get
            {
                return _chkSecurityAutoPdf;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkSecurityAutoPdf = value;
            }
        }

        internal ComboBox cboDateFormat
        {
            get
            {
                return _cboDateFormat;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _cboDateFormat = value;
            }
        }

        internal Label lblDateFormatToUse
        {
            get
            {
                return _lblDateFormatToUse;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _lblDateFormatToUse = value;
            }
        }

        internal Label lblUpgradeRequired
        {
            get
            {
                return _lblUpgradeRequired;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _lblUpgradeRequired = value;
            }
        }

        internal LinkLabel lblUpgradeNow
        {
            get
            {
                return _lblUpgradeNow;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                LinkLabelLinkClickedEventHandler value_Renamed = new LinkLabelLinkClickedEventHandler(lblUpgradeNow_LinkClicked);
                if (_lblUpgradeNow != null)
                {
                    _lblUpgradeNow.LinkClicked -= value_Renamed;
                }

                _lblUpgradeNow = value;
                if (_lblUpgradeNow != null)
                {
                    _lblUpgradeNow.LinkClicked += value_Renamed;
                }
            }
        }

        internal Button cmdLicense
        {
            get
            {
                return _cmdLicense;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                System.EventHandler value_Renamed = new System.EventHandler(cmdLicense_Click);
                if (_cmdLicense != null)
                {
                    _cmdLicense.Click -= value_Renamed;
                }

                _cmdLicense = value;
                if (_cmdLicense != null)
                {
                    _cmdLicense.Click += value_Renamed;
                }
            }
        }

        internal LinkLabel lblPurchase
        {
            get
            {
                return _lblPurchase;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                LinkLabelLinkClickedEventHandler value_Renamed = new LinkLabelLinkClickedEventHandler(lblPurchase_LinkClicked);
                if (_lblPurchase != null)
                {
                    _lblPurchase.LinkClicked -= value_Renamed;
                }

                _lblPurchase = value;
                if (_lblPurchase != null)
                {
                    _lblPurchase.LinkClicked += value_Renamed;
                }
            }
        }

        internal LinkLabel lblFAQs
        {
            get
            {
                return _lblFAQs;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                LinkLabelLinkClickedEventHandler value_Renamed = new LinkLabelLinkClickedEventHandler(lblFAQs_LinkClicked);
                if (_lblFAQs != null)
                {
                    _lblFAQs.LinkClicked -= value_Renamed;
                }

                _lblFAQs = value;
                if (_lblFAQs != null)
                {
                    _lblFAQs.LinkClicked += value_Renamed;
                }
            }
        }

        internal LinkLabel lblHelp
        {
            get
            {
                return _lblHelp;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                LinkLabelLinkClickedEventHandler value_Renamed = new LinkLabelLinkClickedEventHandler(lblHelp_LinkClicked);
                if (_lblHelp != null)
                {
                    _lblHelp.LinkClicked -= value_Renamed;
                }

                _lblHelp = value;
                if (_lblHelp != null)
                {
                    _lblHelp.LinkClicked += value_Renamed;
                }
            }
        }

        internal LinkLabel lblHomePage
        {
            get
            {
                return _lblHomePage;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                LinkLabelLinkClickedEventHandler value_Renamed = new LinkLabelLinkClickedEventHandler(lblHomePage_LinkClicked);
                if (_lblHomePage != null)
                {
                    _lblHomePage.LinkClicked -= value_Renamed;
                }

                _lblHomePage = value;
                if (_lblHomePage != null)
                {
                    _lblHomePage.LinkClicked += value_Renamed;
                }
            }
        }

        internal LinkLabel chkNewUpdate
        {
            get
            {
                return _chkNewUpdate;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                LinkLabelLinkClickedEventHandler value_Renamed = new LinkLabelLinkClickedEventHandler(chkNewUpdate_LinkClicked);
                if (_chkNewUpdate != null)
                {
                    _chkNewUpdate.LinkClicked -= value_Renamed;
                }

                _chkNewUpdate = value;
                if (_chkNewUpdate != null)
                {
                    _chkNewUpdate.LinkClicked += value_Renamed;
                }
            }
        }

        internal CheckBox chkPDFGrayscale
        {
            get
            {
                return _chkPDFGrayscale;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkPDFGrayscale = value;
            }
        }

        internal CheckBox chkInsertFolderTitleInPDF
        {
            get
            {
                return _chkInsertFolderTitleInPDF;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkInsertFolderTitleInPDF = value;
            }
        }

        internal CheckBox chkEmbedUnsupportedFilesInOriginalFormat
        {
            get
            {
                return _chkEmbedUnsupportedFilesInOriginalFormat;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkEmbedUnsupportedFilesInOriginalFormat = value;
            }
        }

        internal CheckBox chkDiscardEmailAddresses
        {
            get
            {
                return _chkDiscardEmailAddresses;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkDiscardEmailAddresses = value;
            }
        }

        internal CheckBox chkDiscardMessageHeaders
        {
            get
            {
                return _chkDiscardMessageHeaders;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkDiscardMessageHeaders = value;
            }
        }

        internal ComboBox cboPDFNamingScheme
        {
            get
            {
                return _cboPDFNamingScheme;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _cboPDFNamingScheme = value;
            }
        }

        internal Label Label6
        {
            get
            {
                return _Label6;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label6 = value;
            }
        }

        internal CheckBox chkEmbedPasswordProtectedPdfs
        {
            get
            {
                return _chkEmbedPasswordProtectedPdfs;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkEmbedPasswordProtectedPdfs = value;
            }
        }

        internal CheckBox chkIncludeMarkup
        {
            get
            {
                return _chkIncludeMarkup;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkIncludeMarkup = value;
            }
        }

        internal GroupBox GroupBox2
        {
            get
            {
                return _GroupBox2;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _GroupBox2 = value;
            }
        }

        internal RadioButton optFileNameTop
        {
            get
            {
                return _optFileNameTop;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _optFileNameTop = value;
            }
        }

        internal RadioButton optFileNameBottom
        {
            get
            {
                return _optFileNameBottom;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _optFileNameBottom = value;
            }
        }

        internal CheckBox chkPrintFileNameInHeader
        {
            get
            {
                return _chkPrintFileNameInHeader;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkPrintFileNameInHeader = value;
            }
        }

        internal CheckBox chkIncludeSubFolders
        {
            get
            {
                return _chkIncludeSubFolders;
            }
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _chkIncludeSubFolders = value;
            }
        }

        public frmSettings()
        {
            Load += new System.EventHandler(frmSettings_Load);

            intLocalEnableAutomation = 0;
            InitializeComponent();
        }

        // Form overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                    components.Dispose();
            }
            finally
            {
                base.Dispose(disposing);
            }
        }
    }
}
