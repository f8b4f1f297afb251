/*
 * Fills the watermark and security template pickers from the templates folder and maps a
 * paper-size code to a list position. Templates are sorted into the two pairs of combo box and
 * list box by file extension. Afterwards, default template names from the global settings are
 * preselected in the combo boxes. A failure while listing files is reported and ends loading
 * before any default is applied.
 */
using System;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
namespace LorsaRix.FileToPDFProcess {
    public partial class frmSettings : Form {
        /// <summary>
        /// Fixed lookup from a paper-size code to a list position; any code not listed, such as 0,
        /// falls to 12. For example, 23 gives 1 and 2 gives 0.
        /// </summary>
        private Int32 GetSelectedIndexFromPaperSize(Int32 intPaperSize) {
            switch (intPaperSize) {
                case 2:
                    return 0;
                case 23:
                    return 1;
                case 19:
                    return 2;
                case 4:
                    return 3;
                case 5:
                    return 4;
                case 6:
                    return 5;
                case 7:
                    return 6;
                case 9:
                    return 7;
                case 10:
                    return 8;
                case 11:
                    return 9;
                case 20:
                    return 10;
                case 1:
                    return 11;
                default:
                    return 12;
            }
        }
        /// <summary>
        /// Loads wprofile and sprofile files into comboboxes and listboxes.
        /// </summary>
        private void LoadTemplatesToComboBox(bool blnReload = false) {
            String fileName;
            String templatesFolder;
            try {
                if (blnReload == true) {
                    // This runs before the clears below, so the old items and choices still exist
                    // when it is called.
                    RememberChosenTemplateComboBoxesValues();
                }
                lbTemplatesWatermark.Items.Clear();
                lbTemplatesSecurity.Items.Clear();
                cboTemplatesWatermark.Items.Clear();
                cboTemplatesSecurity.Items.Clear();
                templatesFolder = FileToPDFHelper.mGlobal.GetTemplatesFolder();
                // Each combo box gets a single-space entry at index 0, ahead of the template
                // names; the list boxes get none.
                cboTemplatesWatermark.Items.Add(" ");
                cboTemplatesSecurity.Items.Add(" ");
                foreach (String fullFileName in My.MyProject.Computer.FileSystem.GetFiles(templatesFolder)) {
                    fileName = FileToPDFHelper.mFileHandling.GetFileNameWithoutExtension(fullFileName);
                    // The test lowercases the last nine characters (the length of both
                    // extensions), so "A.WPROFILE" matches. Files with neither extension are
                    // skipped.
                    if (Strings.LCase(Strings.Right(fullFileName, Strings.Len(".wprofile"))) == ".wprofile") {
                        cboTemplatesWatermark.Items.Add(fileName);
                        lbTemplatesWatermark.Items.Add(fileName);
                        continue;
                    }
                    if (Strings.LCase(Strings.Right(fullFileName, Strings.Len(".sprofile"))) != ".sprofile") {
                        continue;
                    }
                    cboTemplatesSecurity.Items.Add(fileName);
                    lbTemplatesSecurity.Items.Add(fileName);
                }
            }
            catch (Exception exception) when (exception is Exception) {
                // Any failure while listing is reported to the global handler and returns, so the
                // lists may be left partly filled and no defaults are set.
                ProjectData.SetProjectError(exception);
                FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "frmSettings.LoadTemplatesToComboBox");
                ProjectData.ClearProjectError();
                return;
            }
            ProjectData.ClearProjectError();
            try {
                // A default is applied only if it is non-blank after trimming, but the untrimmed
                // value is assigned. Each default has its own try, so a failure on one does not
                // block the other.
                if (Operators.CompareString(Strings.Trim(FileToPDFHelper.mGlobal.objGlobalSettings.DefaultTemplateWatermark), "", false) != 0) {
                    cboTemplatesWatermark.Text = FileToPDFHelper.mGlobal.objGlobalSettings.DefaultTemplateWatermark;
                }
            }
            catch (Exception exception) {
                ProjectData.SetProjectError(exception);
            }
            try {
                if (Operators.CompareString(Strings.Trim(FileToPDFHelper.mGlobal.objGlobalSettings.DefaultTemplateSecurity), "", false) != 0) {
                    cboTemplatesSecurity.Text = FileToPDFHelper.mGlobal.objGlobalSettings.DefaultTemplateSecurity;
                }
            }
            catch (Exception exception) {
                ProjectData.SetProjectError(exception);
            }
            // Clears the error state recorded by the two catches above so it does not carry over
            // to later calls.
            Information.Err().Clear();
        }
    }
}
