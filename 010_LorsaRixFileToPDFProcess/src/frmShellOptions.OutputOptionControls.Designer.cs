using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using System.ComponentModel.Design;
using Microsoft.VisualBasic;

namespace LorsaRix.FileToPDFProcess
{
    public partial class frmShellOptions : Form
    {
        internal Label lblSingle { get; set; }

        private RadioButton _optSingleSameFolder;

        internal RadioButton optSingleSameFolder
        {
            get
            {
                return _optSingleSameFolder;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(optSingleSameFolder_CheckedChanged);
                RadioButton radioButton = _optSingleSameFolder;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged -= eventHandler;
                }

                _optSingleSameFolder = value;
                radioButton = _optSingleSameFolder;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged += eventHandler;
                }
            }
        }

        internal RadioButton optSingleCustomFolder { get; set; }
        internal Panel panelSingleFile { get; set; }
        internal Panel panelMultipleFiles { get; set; }
        internal Label lblMultiple { get; set; }
        internal RadioButton optMultipleSeparateCustomFolder { get; set; }
        private RadioButton _optSingleAsEmailAttachment;

        internal RadioButton optSingleAsEmailAttachment
        {
            get
            {
                return _optSingleAsEmailAttachment;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(optSingleAsEmailAttachment_CheckedChanged);
                RadioButton radioButton = _optSingleAsEmailAttachment;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged -= eventHandler;
                }

                _optSingleAsEmailAttachment = value;
                radioButton = _optSingleAsEmailAttachment;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged += eventHandler;
                }
            }
        }

        private RadioButton _optMultipleOnePDFSameFolder;

        internal RadioButton optMultipleOnePDFSameFolder
        {
            get
            {
                return _optMultipleOnePDFSameFolder;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(optMultipleOnePDFSameFolder_CheckedChanged);
                RadioButton radioButton = _optMultipleOnePDFSameFolder;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged -= eventHandler;
                }

                _optMultipleOnePDFSameFolder = value;
                radioButton = _optMultipleOnePDFSameFolder;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged += eventHandler;
                }
            }
        }

        internal RadioButton optMultipleSeparatePDFSameFolder { get; set; }
        internal ImageList il16 { get; set; }
        internal Panel panelZip { get; set; }
        private RadioButton _optMultipleOnePDFEmailAttachmentZIP;

        internal RadioButton optMultipleOnePDFEmailAttachmentZIP
        {
            get
            {
                return _optMultipleOnePDFEmailAttachmentZIP;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(optMultipleOnePDFEmailAttachmentZIP_CheckedChanged);
                RadioButton radioButton = _optMultipleOnePDFEmailAttachmentZIP;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged -= eventHandler;
                }

                _optMultipleOnePDFEmailAttachmentZIP = value;
                radioButton = _optMultipleOnePDFEmailAttachmentZIP;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged += eventHandler;
                }
            }
        }

        private RadioButton _optMultipleSeparateEmailAttachmentZIP;

        internal RadioButton optMultipleSeparateEmailAttachmentZIP
        {
            get
            {
                return _optMultipleSeparateEmailAttachmentZIP;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(optMultipleSeparateEmailAttachmentZIP_CheckedChanged);
                RadioButton radioButton = _optMultipleSeparateEmailAttachmentZIP;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged -= eventHandler;
                }

                _optMultipleSeparateEmailAttachmentZIP = value;
                radioButton = _optMultipleSeparateEmailAttachmentZIP;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged += eventHandler;
                }
            }
        }

        internal RadioButton optMultipleOnePDFCustomFolderZIP { get; set; }
        private RadioButton _optMultipleOnePDFXSubfolderZIP;

        internal RadioButton optMultipleOnePDFXSubfolderZIP
        {
            get
            {
                return _optMultipleOnePDFXSubfolderZIP;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(optMultipleOnePDFXSubfolderZIP_CheckedChanged);
                RadioButton radioButton = _optMultipleOnePDFXSubfolderZIP;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged -= eventHandler;
                }

                _optMultipleOnePDFXSubfolderZIP = value;
                radioButton = _optMultipleOnePDFXSubfolderZIP;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged += eventHandler;
                }
            }
        }

        internal RadioButton optMultipleSeparateXSubFolderZIP { get; set; }
        private RadioButton _optMultipleOnePDFSameFolderZIP;

        internal RadioButton optMultipleOnePDFSameFolderZIP
        {
            get
            {
                return _optMultipleOnePDFSameFolderZIP;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(optMultipleOnePDFSameFolderZIP_CheckedChanged);
                RadioButton radioButton = _optMultipleOnePDFSameFolderZIP;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged -= eventHandler;
                }

                _optMultipleOnePDFSameFolderZIP = value;
                radioButton = _optMultipleOnePDFSameFolderZIP;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged += eventHandler;
                }
            }
        }

        internal RadioButton optMultipleSeparatePDFSameFolderZIP { get; set; }
        internal Label lblZip { get; set; }
        internal RadioButton optMultipleSeparateCustomFolderZIP { get; set; }
        internal Panel panelTIFF { get; set; }
        internal CheckBox chkShowOutput { get; set; }
        internal Label lblWarningMultiple { get; set; }
        internal TextBox tbSinglePDFName { get; set; }
        internal TextBox tbOnePDFNameZIP { get; set; }
        internal TextBox tbOnePDFNameTIFF { get; set; }
        private RadioButton _optMultipleOnePDFEmailAttachmentTIFF;

        internal RadioButton optMultipleOnePDFEmailAttachmentTIFF
        {
            get
            {
                return _optMultipleOnePDFEmailAttachmentTIFF;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(optMultipleOnePDFEmailAttachmentTIFF_CheckedChanged);
                RadioButton radioButton = _optMultipleOnePDFEmailAttachmentTIFF;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged -= eventHandler;
                }

                _optMultipleOnePDFEmailAttachmentTIFF = value;
                radioButton = _optMultipleOnePDFEmailAttachmentTIFF;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged += eventHandler;
                }
            }
        }

        private RadioButton _optMultipleSeparateEmailAttachmentTIFF;

        internal RadioButton optMultipleSeparateEmailAttachmentTIFF
        {
            get
            {
                return _optMultipleSeparateEmailAttachmentTIFF;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(optMultipleSeparateEmailAttachmentTIFF_CheckedChanged);
                RadioButton radioButton = _optMultipleSeparateEmailAttachmentTIFF;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged -= eventHandler;
                }

                _optMultipleSeparateEmailAttachmentTIFF = value;
                radioButton = _optMultipleSeparateEmailAttachmentTIFF;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged += eventHandler;
                }
            }
        }

        internal RadioButton optMultipleOnePDFCustomFolderTIFF { get; set; }
        private RadioButton _optMultipleOnePDFXSubfolderTIFF;

        internal RadioButton optMultipleOnePDFXSubfolderTIFF
        {
            get
            {
                return _optMultipleOnePDFXSubfolderTIFF;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(optMultipleOnePDFXSubfolderTIFF_CheckedChanged);
                RadioButton radioButton = _optMultipleOnePDFXSubfolderTIFF;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged -= eventHandler;
                }

                _optMultipleOnePDFXSubfolderTIFF = value;
                radioButton = _optMultipleOnePDFXSubfolderTIFF;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged += eventHandler;
                }
            }
        }

        internal RadioButton optMultipleSeparateXSubFolderTIFF { get; set; }
        private RadioButton _optSingleConvertedSubFolder;

        internal RadioButton optSingleConvertedSubFolder
        {
            get
            {
                return _optSingleConvertedSubFolder;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(optSingleConvertedSubFolder_CheckedChanged);
                RadioButton radioButton = _optSingleConvertedSubFolder;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged -= eventHandler;
                }

                _optSingleConvertedSubFolder = value;
                radioButton = _optSingleConvertedSubFolder;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged += eventHandler;
                }
            }
        }

        internal RadioButton optMultipleSeparateConvertedSubFolder { get; set; }
        internal SaveFileDialog SFD { get; set; }
        internal FolderBrowserDialog FBD { get; set; }
        internal ImageList ilFiles { get; set; }
        private ListView _lvFiles;
        internal ListView lvFiles
        {
            get
            {
                return _lvFiles;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var mouseEventHandler = new MouseEventHandler(lvFiles_MouseMove);
                var dragEventHandler = new DragEventHandler(lvFiles_DragEnter);
                var dragEventHandler2 = new DragEventHandler(lvFiles_DragDrop);
                var columnClickEventHandler = new ColumnClickEventHandler(lvFiles_ColumnClick);
                var eventHandler = new EventHandler(lvFiles_SelectedIndexChanged);
                ListView listView = _lvFiles;
                if (listView != null)
                {
                    listView.MouseMove -= mouseEventHandler;
                    listView.DragEnter -= dragEventHandler;
                    listView.DragDrop -= dragEventHandler2;
                    listView.ColumnClick -= columnClickEventHandler;
                    listView.SelectedIndexChanged -= eventHandler;
                }

                _lvFiles = value;
                listView = _lvFiles;
                if (listView != null)
                {
                    listView.MouseMove += mouseEventHandler;
                    listView.DragEnter += dragEventHandler;
                    listView.DragDrop += dragEventHandler2;
                    listView.ColumnClick += columnClickEventHandler;
                    listView.SelectedIndexChanged += eventHandler;
                }
            }
        }

        internal Label lblFiles { get; set; }

        private Button _cbAdd;

        internal Button cbAdd
        {
            get
            {
                return _cbAdd;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(cbAdd_Click);
                Button button = _cbAdd;
                if (button != null)
                {
                    button.Click -= eventHandler;
                }

                _cbAdd = value;
                button = _cbAdd;
                if (button != null)
                {
                    button.Click += eventHandler;
                }
            }
        }

        private Button _cbRemove;

        internal Button cbRemove
        {
            get
            {
                return _cbRemove;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(cbRemove_Click);
                Button button = _cbRemove;
                if (button != null)
                {
                    button.Click -= eventHandler;
                }

                _cbRemove = value;
                button = _cbRemove;
                if (button != null)
                {
                    button.Click += eventHandler;
                }
            }
        }

        private Button _cbDown;

        internal Button cbDown
        {
            get
            {
                return _cbDown;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(cbDown_Click);
                Button button = _cbDown;
                if (button != null)
                {
                    button.Click -= eventHandler;
                }

                _cbDown = value;
                button = _cbDown;
                if (button != null)
                {
                    button.Click += eventHandler;
                }
            }
        }

        private Button _cbUp;

        internal Button cbUp
        {
            get
            {
                return _cbUp;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(cbUp_Click);
                Button button = _cbUp;
                if (button != null)
                {
                    button.Click -= eventHandler;
                }

                _cbUp = value;
                button = _cbUp;
                if (button != null)
                {
                    button.Click += eventHandler;
                }
            }
        }

        internal Label lblDivider { get; set; }
        private Button _cmdExit;

        internal Button cmdExit
        {
            get
            {
                return _cmdExit;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(cmdExit_Click);
                Button button = _cmdExit;
                if (button != null)
                {
                    button.Click -= eventHandler;
                }

                _cmdExit = value;
                button = _cmdExit;
                if (button != null)
                {
                    button.Click += eventHandler;
                }
            }
        }

        private Button _cmdSave;

        internal Button cmdSave
        {
            get
            {
                return _cmdSave;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(cmdSave_Click);
                Button button = _cmdSave;
                if (button != null)
                {
                    button.Click -= eventHandler;
                }

                _cmdSave = value;
                button = _cmdSave;
                if (button != null)
                {
                    button.Click += eventHandler;
                }
            }
        }

        internal OpenFileDialog OFD { get; set; }
        private RadioButton _optMultipleOnePDFEmailAttachment;

        internal RadioButton optMultipleOnePDFEmailAttachment
        {
            get
            {
                return _optMultipleOnePDFEmailAttachment;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(optMultipleOnePDFEmailAttachment_CheckedChanged);
                RadioButton radioButton = _optMultipleOnePDFEmailAttachment;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged -= eventHandler;
                }

                _optMultipleOnePDFEmailAttachment = value;
                radioButton = _optMultipleOnePDFEmailAttachment;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged += eventHandler;
                }
            }
        }

        private RadioButton _optMultipleSeparateEmailAttachment;

        internal RadioButton optMultipleSeparateEmailAttachment
        {
            get
            {
                return _optMultipleSeparateEmailAttachment;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(optMultipleSeparateEmailAttachment_CheckedChanged);
                RadioButton radioButton = _optMultipleSeparateEmailAttachment;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged -= eventHandler;
                }

                _optMultipleSeparateEmailAttachment = value;
                radioButton = _optMultipleSeparateEmailAttachment;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged += eventHandler;
                }
            }
        }

        internal TextBox tbOnePDFName { get; set; }
        internal RadioButton optMultipleOnePDFCustomFolder { get; set; }
        private RadioButton _optMultipleOnePDFConvertedSubfolder;

        internal RadioButton optMultipleOnePDFConvertedSubfolder
        {
            get
            {
                return _optMultipleOnePDFConvertedSubfolder;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(optMultipleOnePDFConvertedSubfolder_CheckedChanged);
                RadioButton radioButton = _optMultipleOnePDFConvertedSubfolder;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged -= eventHandler;
                }

                _optMultipleOnePDFConvertedSubfolder = value;
                radioButton = _optMultipleOnePDFConvertedSubfolder;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged += eventHandler;
                }
            }
        }

        private RadioButton _optSingleXSubFolder;

        internal RadioButton optSingleXSubFolder
        {
            get
            {
                return _optSingleXSubFolder;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(optSingleXSubFolder_CheckedChanged);
                RadioButton radioButton = _optSingleXSubFolder;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged -= eventHandler;
                }

                _optSingleXSubFolder = value;
                radioButton = _optSingleXSubFolder;
                if (radioButton != null)
                {
                    radioButton.CheckedChanged += eventHandler;
                }
            }
        }

        private Button _cmdSecurity;

        internal Button cmdSecurity
        {
            get
            {
                return _cmdSecurity;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(cmdSecurity_Click);
                Button button = _cmdSecurity;
                if (button != null)
                {
                    button.Click -= eventHandler;
                }

                _cmdSecurity = value;
                button = _cmdSecurity;
                if (button != null)
                {
                    button.Click += eventHandler;
                }
            }
        }

        private Button _cmdWatermark;

        internal Button cmdWatermark
        {
            get
            {
                return _cmdWatermark;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                var eventHandler = new EventHandler(cmdWatermark_Click);
                Button button = _cmdWatermark;
                if (button != null)
                {
                    button.Click -= eventHandler;
                }

                _cmdWatermark = value;
                button = _cmdWatermark;
                if (button != null)
                {
                    button.Click += eventHandler;
                }
            }
        }
    }
}
