namespace LorsaRix.FileToPDFProcess
{
    public partial class frmShellOptions : System.Windows.Forms.Form
    {
    }
}
