using System;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace LorsaRix.FileToPDFProcess
{
    public partial class frmShellOptions : Form
    {
        internal RadioButton optMultipleOnePDFSameFolderTIFF
        {
            get
            {
                return _optMultipleOnePDFSameFolderTIFF;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = optMultipleOnePDFSameFolderTIFF_CheckedChanged;
                if (_optMultipleOnePDFSameFolderTIFF != null)
                {
                    _optMultipleOnePDFSameFolderTIFF.CheckedChanged -= handler;
                }

                _optMultipleOnePDFSameFolderTIFF = value;
                if (_optMultipleOnePDFSameFolderTIFF != null)
                {
                    _optMultipleOnePDFSameFolderTIFF.CheckedChanged += handler;
                }
            }
        }

        internal RadioButton optMultipleSeparatePDFSameFolderTIFF { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal Label lblTIFF { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal RadioButton optMultipleSeparateCustomFolderTIFF { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal Label lblMultipleFilesOnePDF { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal Label lblMultipleFilesSeparatePDFs { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal Label lblSingleFilePDF { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal Label lblZipFileToPDFMerge { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal Label lblZipFileToPDFSeparate { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal Label lblTIFFToPDFMerge { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal Label lblTIFFToPDFSeparate { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal TableLayoutPanel tlpMain { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal TableLayoutPanel tlpLeft { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal Panel panelControls { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal Panel panelPDF { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal TableLayoutPanel tlpFiles { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal TableLayoutPanel tlpHeader { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal Panel PanelTB { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal TableLayoutPanel tlpOptions { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal StatusStrip st { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal ToolStripStatusLabel tsQueue { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal ToolStripStatusLabel tsPasswordApplied { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal ToolStripStatusLabel tsWatermarkApplied { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal ToolStripProgressBar tsProgress { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal Label lblOkDivider { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox1 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox2 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox3 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox4 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox5 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox8 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox7 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox6 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox10 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox9 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox12 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox11 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox20 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox19 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox18 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox17 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox16 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox15 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox14 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox13 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox25 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox26 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox27 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox28 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox24 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox23 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox22 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox21 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox33 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox34 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox35 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox36 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox29 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox30 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox31 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal PictureBox PictureBox32 { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal ToolStripStatusLabel tsPage { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal TableLayoutPanel tlpContinue { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal Panel panelSettings { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal Button cmdSettings
        {
            get
            {
                return _cmdSettings;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = cmdSettings_Click;
                if (_cmdSettings != null)
                {
                    _cmdSettings.Click -= handler;
                }

                _cmdSettings = value;
                if (_cmdSettings != null)
                {
                    _cmdSettings.Click += handler;
                }
            }
        }

        internal LinkLabel lblHomePage
        {
            get
            {
                return _lblHomePage;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                LinkLabelLinkClickedEventHandler handler = lblHomePage_LinkClicked;
                if (_lblHomePage != null)
                {
                    _lblHomePage.LinkClicked -= handler;
                }

                _lblHomePage = value;
                if (_lblHomePage != null)
                {
                    _lblHomePage.LinkClicked += handler;
                }
            }
        }

        internal LinkLabel lblFAQs
        {
            get
            {
                return _lblFAQs;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                LinkLabelLinkClickedEventHandler handler = lblFAQs_LinkClicked;
                if (_lblFAQs != null)
                {
                    _lblFAQs.LinkClicked -= handler;
                }

                _lblFAQs = value;
                if (_lblFAQs != null)
                {
                    _lblFAQs.LinkClicked += handler;
                }
            }
        }

        internal Button cmdLicense
        {
            get
            {
                return _cmdLicense;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = cmdLicense_Click;
                if (_cmdLicense != null)
                {
                    _cmdLicense.Click -= handler;
                }

                _cmdLicense = value;
                if (_cmdLicense != null)
                {
                    _cmdLicense.Click += handler;
                }
            }
        }

        internal Button cmdAbout
        {
            get
            {
                return _cmdAbout;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                EventHandler handler = cmdAbout_Click;
                if (_cmdAbout != null)
                {
                    _cmdAbout.Click -= handler;
                }

                _cmdAbout = value;
                if (_cmdAbout != null)
                {
                    _cmdAbout.Click += handler;
                }
            }
        }

        internal LinkLabel lblPurchase
        {
            get
            {
                return _lblPurchase;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                LinkLabelLinkClickedEventHandler handler = lblPurchase_LinkClicked;
                if (_lblPurchase != null)
                {
                    _lblPurchase.LinkClicked -= handler;
                }

                _lblPurchase = value;
                if (_lblPurchase != null)
                {
                    _lblPurchase.LinkClicked += handler;
                }
            }
        }

        internal Label lblIssue { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }

        internal LinkLabel lblHelp
        {
            get
            {
                return _lblHelp;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                LinkLabelLinkClickedEventHandler handler = lblHelp_LinkClicked;
                if (_lblHelp != null)
                {
                    _lblHelp.LinkClicked -= handler;
                }

                _lblHelp = value;
                if (_lblHelp != null)
                {
                    _lblHelp.LinkClicked += handler;
                }
            }
        }

        internal LinkLabel llRemoveSecurity
        {
            get
            {
                return _llRemoveSecurity;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                LinkLabelLinkClickedEventHandler handler = llRemoveSecurity_LinkClicked;
                if (_llRemoveSecurity != null)
                {
                    _llRemoveSecurity.LinkClicked -= handler;
                }

                _llRemoveSecurity = value;
                if (_llRemoveSecurity != null)
                {
                    _llRemoveSecurity.LinkClicked += handler;
                }
            }
        }

        internal LinkLabel llRemoveWatermark
        {
            get
            {
                return _llRemoveWatermark;
            }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                LinkLabelLinkClickedEventHandler handler = llRemoveWatermark_LinkClicked;
                if (_llRemoveWatermark != null)
                {
                    _llRemoveWatermark.LinkClicked -= handler;
                }

                _llRemoveWatermark = value;
                if (_llRemoveWatermark != null)
                {
                    _llRemoveWatermark.LinkClicked += handler;
                }
            }
        }

        internal ToolTip TT { get; [MethodImpl(MethodImplOptions.Synchronized)] set; }
    }
}
