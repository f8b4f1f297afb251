using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using LorsaRix.AnyFileToPdfHelper;

namespace LorsaRix.AnyFileToPdf
{
	/// <summary>
	/// The progress window of a conversion: it runs the queued job (mMain.PDFParameters) on its worker, through
	/// InitializeWatermarkSecurity and ToPDF, shows the reports of the files (outer bar) and of their attachments
	/// (inner bar), and closes with OK when the job is done. Cancel stops the job where ToPDF looks for it.
	/// </summary>
	public class fProgress : Form
	{
		private readonly BackgroundWorker BackgroundWorker1 = new BackgroundWorker { WorkerReportsProgress = true, WorkerSupportsCancellation = true };
		private readonly ProgressBar pb = new ProgressBar { Left = 12, Top = 34, Width = 420 };
		private readonly ProgressBar pb2 = new ProgressBar { Left = 12, Top = 86, Width = 420, Visible = false };
		private readonly Label lblStatusParent = new Label { Left = 12, Top = 12, Width = 420, Text = "Preparing conversion..." };
		private readonly Label lblStatusInner = new Label { Left = 12, Top = 64, Width = 420, Visible = false };
		private readonly Button cmdCancel = new Button { Left = 357, Top = 118, Width = 75, Text = "Cancel" };

		public fProgress()
		{
			Text = "Progress Status";
			FormBorderStyle = FormBorderStyle.FixedDialog;
			MaximizeBox = false;
			MinimizeBox = false;
			ShowInTaskbar = false;
			StartPosition = FormStartPosition.Manual;
			ClientSize = new Size(444, 153);
			Controls.AddRange(new Control[] { lblStatusParent, pb, lblStatusInner, pb2, cmdCancel });
			Load += fProgress_Load;
			cmdCancel.Click += cmdCancel_Click;
			BackgroundWorker1.DoWork += BackgroundWorker1_DoWork;
			BackgroundWorker1.ProgressChanged += BackgroundWorker1_ProgressChanged;
			BackgroundWorker1.RunWorkerCompleted += BackgroundWorker1_RunWorkerCompleted;
		}

		/// <summary>Bottom right of the working area, then the job starts.</summary>
		private void fProgress_Load(object sender, EventArgs e)
		{
			Rectangle objArea = Screen.PrimaryScreen.WorkingArea;
			SetDesktopLocation(objArea.Width - Width, objArea.Height - Height);
			BackgroundWorker1.RunWorkerAsync();
		}

		private void cmdCancel_Click(object sender, EventArgs e)
		{
			BackgroundWorker1.CancelAsync();
			DialogResult = DialogResult.Cancel;
		}

		private void BackgroundWorker1_DoWork(object sender, DoWorkEventArgs e)
		{
			try
			{
				mMain.InitializeWatermarkSecurity();
				BackgroundWorker objWorker = BackgroundWorker1;
				mMain.ToPDF(ref objWorker, ref e, lblStatusInner);
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "fProgress.BackgroundWorker1_DoWork");
				ProjectData.ClearProjectError();
			}
		}

		/// <summary>An outer report moves the files' bar and hides the inner one; an inner report shows the attachments' bar.</summary>
		private void BackgroundWorker1_ProgressChanged(object sender, ProgressChangedEventArgs e)
		{
			if (!(e.UserState is mFileHandling.ControlWithText))
			{
				return;
			}
			mFileHandling.ControlWithText objReport = (mFileHandling.ControlWithText)e.UserState;
			ProgressBar pbReported = objReport.InnerProgressBar ? pb2 : pb;
			pbReported.Maximum = Math.Max(1, objReport.Maximum);
			pbReported.Value = Math.Min(Math.Max(0, e.ProgressPercentage), pbReported.Maximum);
			if (objReport.InnerProgressBar)
			{
				lblStatusInner.Text = objReport.Text;
				lblStatusInner.Visible = true;
				pb2.Visible = true;
			}
			else
			{
				lblStatusParent.Text = objReport.Text;
				lblStatusInner.Visible = false;
				pb2.Visible = false;
				Text = "Progress Status (" + Conversions.ToString((int)Math.Round(pb.Value * 100.0 / pb.Maximum)) + " %)";
			}
		}

		private void BackgroundWorker1_RunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)
		{
			if (DialogResult == DialogResult.None)
			{
				DialogResult = DialogResult.OK;
			}
		}
	}
}
