/*
 * Runs the PDF job chosen by mSettings.ActionType on a background worker and mirrors its progress
 * on this small always-on-top form. Loading the form places it in the bottom-right corner and
 * starts the worker. DoWork hands the worker, its event arguments and lblStatusInner to ToPDF or
 * ToPDFAppend. ProgressChanged reads a ControlWithText from each report to decide whether the
 * outer bar or the inner bar is updated. Completion or Cancel disposes the worker and closes the
 * form.
 */
using LorsaRix.FileToPDFHelper;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic.FileIO;
using System;
using System.Windows.Forms;
using static LorsaRix.FileToPDFHelper.mFileHandling;
using static LorsaRix.FileToPDFHelper.mSettings;
using static LorsaRix.FileToPDFProcess.mMain;

namespace LorsaRix.FileToPDFProcess
{
    public partial class frmProgress
    {
        private void cmdCancel_Click(object sender, EventArgs e)
        {
            // CancelAsync only sets the worker's CancellationPending flag; the form closes at once
            // without waiting for DoWork to return.
            BackgroundWorker1.CancelAsync();
            BackgroundWorker1.Dispose();
            Close();
        }

        private void frmProgressDialog2_Load(object sender, EventArgs e)
        {
            // Pending messages are pumped and the form repainted so it is drawn before the worker
            // starts reporting.
            Application.DoEvents();

            Refresh();

            // Subtracting the form's size from the working area puts it in the bottom-right
            // corner: a 1920x1040 area and a 473x171 form give (1447, 869); StartPosition is
            // Manual, so this location is kept.
            SetDesktopLocation((int)(My.MyProject.Computer.Screen.WorkingArea.Width - Width), (int)(My.MyProject.Computer.Screen.WorkingArea.Height - Height));
            BackgroundWorker1.RunWorkerAsync();
        }

        // BKG Do PDF Conversion
        private void BackgroundWorker1_DoWork(object sender, System.ComponentModel.DoWorkEventArgs e)
        {
            try
            {
                switch (mSettings.ActionType)
                {
                    // Any action type not listed falls through to the enPDF branch; only enMerge
                    // goes to ToPDFAppend.
                    default:
                    case enActionType.enPDF:
                        {
                            // A property can't be passed by ref, so the worker is copied to a
                            // local and written back, which runs the BackgroundWorker1 setter
                            // again.
                            var argworker = BackgroundWorker1;
                            ToPDF(BackgroundWorker1: ref argworker, e: ref e, lblStatusInner);
                            BackgroundWorker1 = argworker;
                            break;
                        }
                    case enActionType.enMerge:
                        {
                            var argworker1 = BackgroundWorker1;
                            ToPDFAppend(BackgroundWorker1: ref argworker1, e: ref e, lbl: lblStatusInner);
                            BackgroundWorker1 = argworker1;
                            break;
                        }
                    case enActionType.enPDFA:
                        {
                            var argworker2 = BackgroundWorker1;
                            ToPDF(BackgroundWorker1: ref argworker2, e: ref e, lblStatusInner);
                            BackgroundWorker1 = argworker2;
                            break;
                        }
                    case enActionType.enOptimize:
                        {
                            var argworker3 = BackgroundWorker1;
                            ToPDF(BackgroundWorker1: ref argworker3, e: ref e, lblStatusInner);
                            BackgroundWorker1 = argworker3;
                            break;
                        }
                    case enActionType.enPureImage:
                        {
                            var argworker4 = BackgroundWorker1;
                            ToPDF(BackgroundWorker1: ref argworker4, e: ref e, lblStatusInner);
                            BackgroundWorker1 = argworker4;
                            break;
                        }

                    case enActionType.enPeldeNor:
                        {
                            var argworker5 = BackgroundWorker1;
                            ToPDF(BackgroundWorker1: ref argworker5, e: ref e, lblStatusInner);
                            BackgroundWorker1 = argworker5;
                            break;
                        }
                }
            }
            catch (Exception ex)
            {
                // Because the exception is caught here, DoWork ends normally and
                // RunWorkerCompleted sees no Error.
                mErrorHandling.subGlobalErrorHandler(ex.Message, ex.HResult, Information.Erl(), module: "fProgressBar.BackgroundWorker1_DoWork");
            }
        }

        private void BackgroundWorker1_ProgressChanged(object sender, System.ComponentModel.ProgressChangedEventArgs e)
        {
            try
            {
                // Reports whose UserState is not a ControlWithText are ignored.
                if (e.UserState is ControlWithText)
                {
                    var cwt = (ControlWithText)e.UserState;
                    if (cwt.InnerProgressBar == false)
                    {
                        // Maximum is set before Value because a Value outside the range throws;
                        // that exception is caught below. The title percentage for value 1 of
                        // maximum 4 is 25.
                        pb.Maximum = cwt.Maximum;
                        pb.Value = e.ProgressPercentage;
                        Text = "Progress Status (" + Conversions.ToString((int)Math.Round(pb.Value / (double)pb.Maximum * 100d)) + " %)";
                        // An outer-bar report hides the inner bar and its label until the next
                        // inner report shows them again.
                        pb2.Visible = false;
                        lblStatusInner.Visible = false;
                        lblStatusParent.Text = cwt.Text;
                    }
                    else
                    {
                        pb2.Maximum = cwt.Maximum;
                        pb2.Visible = true;
                        pb2.Value = e.ProgressPercentage;
                        lblStatusInner.Text = cwt.Text;
                        lblStatusInner.Visible = true;
                    }
                }
            }
            catch (Exception ex)
            {
                mErrorHandling.subGlobalErrorHandler(ex.Message, ex.HResult, Information.Erl(), module: "fProgressBar.BackgroundWorker1_ProgressChanged");
            }
        }

        private void BackgroundWorker1_RunWorkerCompleted(object sender, System.ComponentModel.RunWorkerCompletedEventArgs e)
        {
            // The form closes with DialogResult OK whether the work finished, was cancelled or
            // failed.
            mMain.ProcessedPDFFiles = "";
            cmdCancel.Visible = false;
            BackgroundWorker1.Dispose();
            DialogResult = DialogResult.OK;
            Close();
        }
    }
}
