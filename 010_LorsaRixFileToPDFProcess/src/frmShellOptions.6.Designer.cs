namespace LorsaRix.FileToPDFProcess
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class frmShellOptions : System.Windows.Forms.Form
    {
        internal System.Windows.Forms.SaveFileDialog SFD { get; set; }
        internal System.Windows.Forms.FolderBrowserDialog FBD { get; set; }
        internal System.Windows.Forms.RadioButton optMultipleOnePDFEmailAttachmentZIP { get; set; }
        internal System.Windows.Forms.RadioButton optMultipleSeparateEmailAttachmentZIP { get; set; }
        internal System.Windows.Forms.RadioButton optMultipleOnePDFCustomFolderZIP { get; set; }
        internal System.Windows.Forms.RadioButton optMultipleOnePDFXSubfolderZIP { get; set; }
        internal System.Windows.Forms.RadioButton optMultipleSeparateXSubFolderZIP { get; set; }
        internal System.Windows.Forms.RadioButton optMultipleOnePDFSameFolderZIP { get; set; }
        internal System.Windows.Forms.RadioButton optMultipleSeparatePDFSameFolderZIP { get; set; }
        internal System.Windows.Forms.RadioButton optMultipleSeparateCustomFolderZIP { get; set; }
        internal System.Windows.Forms.TextBox tbOnePDFNameZIP { get; set; }
    }
}
