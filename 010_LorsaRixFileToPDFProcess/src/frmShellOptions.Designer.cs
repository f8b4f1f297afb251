using System.ComponentModel;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
namespace LorsaRix.FileToPDFProcess
{
	[DesignerGenerated()]
	public partial class frmShellOptions : System.Windows.Forms.Form
	{

		#region "Windows Form Designer generated code"

		//Required by the Windows Form Designer
		private System.ComponentModel.IContainer components;
		private string _version;

		private string _productCode;

		private string _productName;

		private string _webSite;

		private string _formCaption;

		private string _companyName;

		private int _trialDays;
























		private System.Windows.Forms.RadioButton _optMultipleOnePDFSameFolderTIFF;

		private System.Windows.Forms.Button _cmdSettings;

		private System.Windows.Forms.LinkLabel _lblHomePage;

		private System.Windows.Forms.LinkLabel _lblFAQs;

		private System.Windows.Forms.Button _cmdLicense;

		private System.Windows.Forms.Button _cmdAbout;

		private System.Windows.Forms.LinkLabel _lblPurchase;

		private System.Windows.Forms.LinkLabel _lblHelp;

		private System.Windows.Forms.LinkLabel _llRemoveSecurity;

		private System.Windows.Forms.LinkLabel _llRemoveWatermark;

		private System.Windows.Forms.LinkLabel _chkNewUpdate;

		private string strZipOrTiffFileName;

		// The current sorting column.
		private ColumnHeader m_SortingColumn;

		private ListViewItem hitItem;

		private string strChosenFilePathTT;

		private System.Windows.Forms.Label _lblSingle;

		private System.Windows.Forms.RadioButton _optSingleCustomFolder;

		private System.Windows.Forms.Panel _panelSingleFile;
		private System.Windows.Forms.Panel _panelMultipleFiles;

		private System.Windows.Forms.Label _lblMultiple;
		private System.Windows.Forms.RadioButton _optMultipleSeparateCustomFolder;

		private System.Windows.Forms.RadioButton _optMultipleSeparatePDFSameFolder;
		private System.Windows.Forms.ImageList _il16;

		private System.Windows.Forms.RadioButton _optMultipleSeparateConvertedSubFolder;

		private System.Windows.Forms.SaveFileDialog _SFD;

		private System.Windows.Forms.FolderBrowserDialog _FBD;

		private System.Windows.Forms.OpenFileDialog _OFD;

		private System.Windows.Forms.TextBox _tbOnePDFName;
		private System.Windows.Forms.RadioButton _optMultipleOnePDFCustomFolder;

		private System.Windows.Forms.ImageList _ilFiles;

		private System.Windows.Forms.Label _lblFiles;
		private System.Windows.Forms.Label _lblDivider;
		private System.Windows.Forms.Panel _panelZip;

		private System.Windows.Forms.RadioButton _optMultipleOnePDFCustomFolderZIP;

		private System.Windows.Forms.RadioButton _optMultipleSeparateXSubFolderZIP;

		private System.Windows.Forms.RadioButton _optMultipleSeparatePDFSameFolderZIP;

		private System.Windows.Forms.Label _lblZip;

		private System.Windows.Forms.RadioButton _optMultipleSeparateCustomFolderZIP;
		private System.Windows.Forms.CheckBox _chkShowOutput;

		private System.Windows.Forms.Label _lblWarningMultiple;

		private System.Windows.Forms.TextBox _tbSinglePDFName;

		private System.Windows.Forms.TextBox _tbOnePDFNameZIP;
		private System.Windows.Forms.Panel _panelTIFF;

		private System.Windows.Forms.TextBox _tbOnePDFNameTIFF;

		private System.Windows.Forms.RadioButton _optMultipleOnePDFCustomFolderTIFF;

		private System.Windows.Forms.RadioButton _optMultipleSeparateXSubFolderTIFF;

		private System.Windows.Forms.RadioButton _optMultipleSeparatePDFSameFolderTIFF;

		private System.Windows.Forms.Label _lblTIFF;

		private System.Windows.Forms.RadioButton _optMultipleSeparateCustomFolderTIFF;

		private System.Windows.Forms.Label _lblMultipleFilesOnePDF;

		private System.Windows.Forms.Label _lblMultipleFilesSeparatePDFs;

		private System.Windows.Forms.Label _lblSingleFilePDF;

		private System.Windows.Forms.Label _lblZipFileToPDFMerge;

		private System.Windows.Forms.Label _lblZipFileToPDFSeparate;

		private System.Windows.Forms.Label _lblTIFFToPDFMerge;

		private System.Windows.Forms.Label _lblTIFFToPDFSeparate;

		private System.Windows.Forms.TableLayoutPanel _tlpMain;

		private System.Windows.Forms.TableLayoutPanel _tlpLeft;

		private System.Windows.Forms.Panel _panelControls;

		private System.Windows.Forms.Panel _panelPDF;

		private System.Windows.Forms.TableLayoutPanel _tlpFiles;

		private System.Windows.Forms.TableLayoutPanel _tlpHeader;
		private System.Windows.Forms.Panel _PanelTB;

		private System.Windows.Forms.TableLayoutPanel _tlpOptions;

		private System.Windows.Forms.StatusStrip _st;

		private System.Windows.Forms.ToolStripStatusLabel _tsQueue;

		private System.Windows.Forms.ToolStripStatusLabel _tsPasswordApplied;

		private System.Windows.Forms.ToolStripStatusLabel _tsWatermarkApplied;

		private System.Windows.Forms.ToolStripProgressBar _tsProgress;

		private System.Windows.Forms.Label _lblOkDivider;

		private System.Windows.Forms.PictureBox _PictureBox1;
		private System.Windows.Forms.PictureBox _PictureBox2;
		private System.Windows.Forms.PictureBox _PictureBox3;
		private System.Windows.Forms.PictureBox _PictureBox4;
		private System.Windows.Forms.PictureBox _PictureBox5;
		private System.Windows.Forms.PictureBox _PictureBox8;
		private System.Windows.Forms.PictureBox _PictureBox7;
		private System.Windows.Forms.PictureBox _PictureBox6;
		private System.Windows.Forms.PictureBox _PictureBox10;
		private System.Windows.Forms.PictureBox _PictureBox9;
		private System.Windows.Forms.PictureBox _PictureBox12;
		private System.Windows.Forms.PictureBox _PictureBox11;
		private System.Windows.Forms.PictureBox _PictureBox20;
		private System.Windows.Forms.PictureBox _PictureBox19;
		private System.Windows.Forms.PictureBox _PictureBox18;
		private System.Windows.Forms.PictureBox _PictureBox17;
		private System.Windows.Forms.PictureBox _PictureBox16;
		private System.Windows.Forms.PictureBox _PictureBox15;
		private System.Windows.Forms.PictureBox _PictureBox14;
		private System.Windows.Forms.PictureBox _PictureBox13;
		private System.Windows.Forms.PictureBox _PictureBox25;
		private System.Windows.Forms.PictureBox _PictureBox26;
		private System.Windows.Forms.PictureBox _PictureBox27;
		private System.Windows.Forms.PictureBox _PictureBox28;
		private System.Windows.Forms.PictureBox _PictureBox24;
		private System.Windows.Forms.PictureBox _PictureBox23;
		private System.Windows.Forms.PictureBox _PictureBox22;
		private System.Windows.Forms.PictureBox _PictureBox21;
		private System.Windows.Forms.PictureBox _PictureBox33;
		private System.Windows.Forms.PictureBox _PictureBox34;
		private System.Windows.Forms.PictureBox _PictureBox35;
		private System.Windows.Forms.PictureBox _PictureBox36;
		private System.Windows.Forms.PictureBox _PictureBox29;
		private System.Windows.Forms.PictureBox _PictureBox30;
		private System.Windows.Forms.PictureBox _PictureBox31;
		private System.Windows.Forms.PictureBox _PictureBox32;
		private System.Windows.Forms.ToolStripStatusLabel _tsPage;

		private System.Windows.Forms.TableLayoutPanel _tlpContinue;

		private System.Windows.Forms.Panel _panelSettings;

		private System.Windows.Forms.Label _lblIssue;
		private System.Windows.Forms.ToolTip _TT;
		#endregion
	}

}
