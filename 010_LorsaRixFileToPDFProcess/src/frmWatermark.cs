/*
 * Provides a dialog for choosing a PDF watermark (none, text or image) and for keeping named
 * watermark profiles as ".wprofile" XML files in the templates folder. It runs in one of two
 * modes, which the caller picks through blnSettingsMode before the form is shown. Apply mode lists
 * the profiles, lets the user load, create, overwrite or delete them, and starts from the default
 * profile or from the helper's current watermark parameters. Settings mode edits or creates the
 * single profile named by TemplateNameToEdit and writes it on Confirm. On load an sPDFWatermark is
 * copied into the controls, and SaveTemplateWatermark reads the controls back into XML.
 * CheckedChanged, ValueChanged and SelectedIndexChanged handlers keep paired controls in step:
 * rotation presets and the angle box, trackbars and opacity boxes, and the colour swatches and
 * their panel.
 */
using System;
using System.Windows.Forms;

using LorsaRix.FileToPDFHelper;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic.Devices;
using LorsaRix.FileToPDFProcess.My;
using Microsoft.VisualBasic;

namespace LorsaRix.FileToPDFProcess
{
    public partial class frmWatermark : Form
    {

        /// <summary>
        /// The Load handler is attached here. InitializeComponent then assigns every control
        /// through the properties in the designer part, and those property setters attach the
        /// remaining event handlers, so the handlers are live as soon as the controls exist.
        /// </summary>
        public frmWatermark()
        {
            Load += new EventHandler(frmWatermark_Load);
            intFontColor = 0;
            blnSettingsMode = false;
            TemplateNameToEdit = "";
            InitializeComponent();
        }

        /// <summary>
        /// Colour index from 0 to 12, in the same order as the swatch columns in tlpColor (0 black,
        /// 1 blue, through 12 yellow); it is filled from the loaded settings and refreshed by
        /// GetColorIndex.
        /// </summary>
        public int intFontColor;
        /// <summary>
        /// Read in frmWatermark_Load, so the caller must set it before showing the form; true
        /// switches to single-profile editing with the name box instead of the profile list.
        /// </summary>
        public bool blnSettingsMode;
        /// <summary>
        /// An empty name means a new profile in settings mode; cmdSave_Click overwrites it with the
        /// trimmed name typed by the user, so the caller can read back which profile was written.
        /// </summary>
        public string TemplateNameToEdit;

        /// <summary>
        /// Settings currently shown in the controls; frmWatermark_Load reassigns it and
        /// cboTemplates_SelectedIndexChanged replaces it when a profile is picked.
        /// </summary>
        mSettings.sPDFWatermark PDFWatermark;

        /// <summary>
        /// Turns intFontColor into a checked swatch, which then paints tlpColor through that
        /// swatch's CheckedChanged handler. For example, an index of 10 checks optRED, and any
        /// index outside 0 to 12 falls back to black. Nothing happens unless optText is checked, so
        /// callers set the watermark type first.
        /// </summary>
        private void SetChosenColor()
        {
            if (optText.Checked)
            {
                switch (intFontColor)
                {
                    case 0:
                        {
                            optBLACK.Checked = true;
                            break;
                        }

                    case 1:
                        {
                            optBLUE.Checked = true;
                            break;
                        }

                    case 2:
                        {
                            optCYAN.Checked = true;
                            break;
                        }

                    case 3:
                        {
                            optDARK_GRAY.Checked = true;
                            break;
                        }

                    case 4:
                        {
                            optGRAY.Checked = true;
                            break;
                        }

                    case 5:
                        {
                            optGREEN.Checked = true;
                            break;
                        }

                    case 6:
                        {
                            optLIGHT_GRAY.Checked = true;
                            break;
                        }

                    case 7:
                        {
                            optMAGENTA.Checked = true;
                            break;
                        }

                    case 8:
                        {
                            optORANGE.Checked = true;
                            break;
                        }

                    case 9:
                        {
                            optPINK.Checked = true;
                            break;
                        }

                    case 10:
                        {
                            optRED.Checked = true;
                            break;
                        }

                    case 11:
                        {
                            optWHITE.Checked = true;
                            break;
                        }

                    case 12:
                        {
                            optYELLOW.Checked = true;
                            break;
                        }

                    default:
                        {
                            optBLACK.Checked = true;
                            break;
                        }
                }
            }
        }

        /// <summary>
        /// Reverse of SetChosenColor: the first checked swatch in the 0 to 12 order gives the
        /// index, and if no swatch is checked the index is 0 (black). When optText is not checked,
        /// intFontColor keeps its previous value, so an image or none profile still stores the
        /// colour it was loaded with.
        /// </summary>
        private void GetColorIndex()
        {
            try
            {
                if (optText.Checked)
                {
                    if (optBLACK.Checked)
                    {
                        intFontColor = 0;
                    }
                    else if (optBLUE.Checked)
                    {
                        intFontColor = 1;
                    }
                    else if (optCYAN.Checked)
                    {
                        intFontColor = 2;
                    }
                    else if (optDARK_GRAY.Checked)
                    {
                        intFontColor = 3;
                    }
                    else if (optGRAY.Checked)
                    {
                        intFontColor = 4;
                    }
                    else if (optGREEN.Checked)
                    {
                        intFontColor = 5;
                    }
                    else if (optLIGHT_GRAY.Checked)
                    {
                        intFontColor = 6;
                    }
                    else if (optMAGENTA.Checked)
                    {
                        intFontColor = 7;
                    }
                    else if (optORANGE.Checked)
                    {
                        intFontColor = 8;
                    }
                    else if (optPINK.Checked)
                    {
                        intFontColor = 9;
                    }
                    else if (optRED.Checked)
                    {
                        intFontColor = 10;
                    }
                    else if (optWHITE.Checked)
                    {
                        intFontColor = 11;
                    }
                    else if (optYELLOW.Checked)
                    {
                        intFontColor = 12;
                    }
                    else
                    {
                        intFontColor = 0;
                    }
                }
            }
            catch (Exception ex)
            {
                mErrorHandling.subGlobalErrorHandler(ex.Message, Information.Err().Number, Information.Erl(), "frmWatermark.GetColorIndex");
            }
        }

        /// <summary>
        /// Confirm handler. In apply mode it only sets DialogResult to OK, which ends the dialog
        /// when the form was opened with ShowDialog. In settings mode it first writes the profile
        /// file, and any early return leaves DialogResult unset, so the form stays open with a
        /// warning.
        /// </summary>
        private void cmdSave_Click(object sender, EventArgs e)
        {
            try
            {
                GetColorIndex();
                if (blnSettingsMode)
                {
                    // A blank or all-space name is rejected before any path is built, because an
                    // empty name would produce the file name ".wprofile" in the templates folder.
                    if (Strings.Trim(tbTemplateName.Text) == "")
                    {
                        lblWarning.Text = "Enter a profile name to continue!";
                        return;
                    }

                    string strTemplateFile = "";
                    TemplateNameToEdit = Strings.Trim(tbTemplateName.Text);
                    strTemplateFile = mPDFMerger.fncClearEndSlash(mGlobal.GetTemplatesFolder()) + @"\" + TemplateNameToEdit + ".wprofile";
                    // Validation runs before the old file is deleted, so a non-numeric size, angle
                    // or opacity leaves the existing profile on disk untouched.
                    if (!CanConvertValues())
                    {
                        return;
                    }

                    // The existing file is deleted and the profile is written fresh. A failed
                    // delete is swallowed, and the write is still attempted.
                    if (MyProject.Computer.FileSystem.FileExists(strTemplateFile))
                    {
                        try
                        {
                            MyProject.Computer.FileSystem.DeleteFile(strTemplateFile);
                            Information.Err().Clear();
                        }
                        catch
                        {
                        }
                    }

                    SaveTemplateWatermark(strTemplateFile);
                }

                DialogResult = DialogResult.OK;
            }
            catch (Exception ex)
            {
                mErrorHandling.subGlobalErrorHandler(ex.Message, Information.Err().Number, Information.Erl(), "frmWatermark.cmdSave_Click");
            }
        }

        /// <summary>
        /// Rebuilds the profile list from the templates folder. The save and remove buttons are
        /// disabled until cboTemplates_SelectedIndexChanged sees a non-blank name, because after
        /// Items.Clear no profile is selected.
        /// </summary>
        private void LoadTemplatesToComboBox()
        {
            try
            {
                cboTemplates.Items.Clear();
                cbSaveTemplate.Enabled = false;
                cbRemove.Enabled = false;
                string strTemplatesFolder = mGlobal.GetTemplatesFolder();
                int intCount = 0;
                // A single-space entry comes first as the "no profile" choice; it trims to "",
                // which is how the selection handler recognises it.
                cboTemplates.Items.Add(" ");
                foreach (string strTemplateFile in MyProject.Computer.FileSystem.GetFiles(strTemplatesFolder))
                {
                    // Case-insensitive suffix test on the last 9 characters. For example,
                    // "Draft.WPROFILE" ends in ".WPROFILE", which lowercases to ".wprofile", so it
                    // matches and is listed as "Draft".
                    if (Strings.LCase(Strings.Right(strTemplateFile, Strings.Len(".wprofile"))) == ".wprofile")
                    {
                        intCount += 1;
                        cboTemplates.Items.Add(mFileHandling.GetFileNameWithoutExtension(strTemplateFile));
                    }
                }
            }
            catch (Exception ex)
            {
                mErrorHandling.subGlobalErrorHandler(ex.Message, Information.Err().Number, Information.Erl(), "frmWatermark.LoadTemplatesToComboBox");
            }
        }

        /// <summary>
        /// Builds an sPDFWatermark from the controls, then serialises selected fields as child
        /// elements of an F2PDF root and saves the file at the given path. Any conversion or I/O
        /// exception is routed to the global error handler, and in that case no file is written.
        /// </summary>
        public void SaveTemplateWatermark(string strTemplateFile)
        {
            try
            {
                System.Xml.XmlDocument XmlDoc = new System.Xml.XmlDocument();
                var xtmpPDFWatermark = new mSettings.sPDFWatermark();
                GetColorIndex();
                xtmpPDFWatermark.intFontColor = intFontColor;
                xtmpPDFWatermark.FontName = cboFonts.Text;
                xtmpPDFWatermark.blnBold = chkBold.Checked;
                xtmpPDFWatermark.blnItalics = chkItalics.Checked;
                // The opacity comes from whichever opacity box belongs to the chosen mode. In none
                // mode no opacity is assigned, so the new object's own value is what gets written.
                if (optText.Checked)
                {
                    xtmpPDFWatermark.WatermarkType = mSettings.enWatermarkType.WATERMARKTYPE_TEXT;
                    xtmpPDFWatermark.watermarkFontOpacity = Conversions.ToSingle(cboOpacity.Text);
                }
                else if (optImage.Checked)
                {
                    xtmpPDFWatermark.WatermarkType = mSettings.enWatermarkType.WATERMARKTYPE_IMAGE;
                    xtmpPDFWatermark.watermarkFontOpacity = Conversions.ToSingle(cboOpacityImage.Text);
                }
                else
                {
                    xtmpPDFWatermark.WatermarkType = mSettings.enWatermarkType.WATERMARKTYPE_NONE;
                }

                // The text is split on CR LF into one array entry per line, and CONTENT joins the
                // entries back with CR LF. For example, "A\r\nB" becomes {"A","B"} and is then
                // stored again as "A\r\nB".
                xtmpPDFWatermark.watermarkText = Strings.Split(tbTexts.Text, Constants.vbCrLf);
                xtmpPDFWatermark.Font = mSettings.GetFontObject(cboFonts.Text, chkBold.Checked, chkItalics.Checked);
                // Conversions.ToSingle throws on text such as "" or "abc"; CanConvertValues is
                // called first by the overwrite paths for exactly this reason.
                xtmpPDFWatermark.watermarkFontSize = Conversions.ToSingle(cboSize.Text);
                xtmpPDFWatermark.watermarkFontColor = mTemplatesWatermark.GetWatermarkFontColorObjectFromIndex(intFontColor);
                xtmpPDFWatermark.watermarkRotation = Conversions.ToSingle(cboAngle.Text);
                xtmpPDFWatermark.WatermarkImagePath = tbImagePath.Text;

                // Written as a processing instruction named xml, so the saved file begins with an
                // XML declaration of version 1.0.
                var xmlDeclaration = XmlDoc.CreateProcessingInstruction("xml", "version=\"1.0\"");
                XmlDoc.AppendChild(xmlDeclaration);

                var root = XmlDoc.CreateElement("F2PDF");

                var nodeType = XmlDoc.CreateElement("TYPE");
                // The enum is stored as its integer value, so the profile format depends on the
                // numeric values of enWatermarkType.
                nodeType.InnerText = Conversions.ToString((int)xtmpPDFWatermark.WatermarkType);
                root.AppendChild(nodeType);

                nodeType = XmlDoc.CreateElement("IMAGE");
                nodeType.InnerText = xtmpPDFWatermark.WatermarkImagePath;
                root.AppendChild(nodeType);

                nodeType = XmlDoc.CreateElement("CONTENT");
                nodeType.InnerText = string.Join("\r\n", xtmpPDFWatermark.watermarkText);
                root.AppendChild(nodeType);

                nodeType = XmlDoc.CreateElement("FONT");
                nodeType.InnerText = xtmpPDFWatermark.FontName;
                root.AppendChild(nodeType);

                nodeType = XmlDoc.CreateElement("BOLD");
                // Booleans are stored as -1 for true and 0 for false.
                nodeType.InnerText = Conversions.ToString(xtmpPDFWatermark.blnBold ? -1 : 0);
                root.AppendChild(nodeType);

                nodeType = XmlDoc.CreateElement("ITALIC");
                nodeType.InnerText = Conversions.ToString(xtmpPDFWatermark.blnItalics ? -1 : 0);
                root.AppendChild(nodeType);

                nodeType = XmlDoc.CreateElement("SIZE");
                nodeType.InnerText = Conversions.ToString(xtmpPDFWatermark.watermarkFontSize);
                root.AppendChild(nodeType);

                nodeType = XmlDoc.CreateElement("COLOR");
                nodeType.InnerText = Conversions.ToString(xtmpPDFWatermark.intFontColor);
                root.AppendChild(nodeType);

                nodeType = XmlDoc.CreateElement("ROTATION");
                nodeType.InnerText = Conversions.ToString(xtmpPDFWatermark.watermarkRotation);
                root.AppendChild(nodeType);

                nodeType = XmlDoc.CreateElement("OPACITY");
                nodeType.InnerText = Conversions.ToString(xtmpPDFWatermark.watermarkFontOpacity);
                root.AppendChild(nodeType);

                XmlDoc.AppendChild(root);

                // XmlDocument.Save creates or overwrites the file at this path.
                XmlDoc.Save(strTemplateFile);
            }
            catch (Exception ex)
            {
                mErrorHandling.subGlobalErrorHandler(ex.Message, Information.Err().Number, Information.Erl(), "frmWatermark.SaveTemplate");
            }
        }

        /// <summary>
        /// Fills the lists, picks the starting settings for the mode, copies them into the
        /// controls, and then syncs the type, colour and rotation radios to match.
        /// </summary>
        private void frmWatermark_Load(object sender, EventArgs e)
        {
            try
            {
                int intCount;
                foreach (string xtmpStr in new string[] { "Courier", "Helvetica", "Times Roman" })
                    cboFonts.Items.Add(xtmpStr);

                // There are 93 font sizes (8 to 100); cboSize has MaxLength 3, so anything typed
                // is at most three digits.
                for (intCount = 8; intCount <= 100; intCount++)
                    cboSize.Items.Add(intCount);

                // Angles go in as 0 to 180 first and then as the strings "-1" to "-180", giving
                // 361 entries.
                for (intCount = 0; intCount <= 180; intCount++)
                    cboAngle.Items.Add(intCount);
                for (intCount = 1; intCount <= 180; intCount++)
                    cboAngle.Items.Add("-" + Conversions.ToString(intCount));
                // Opacity entries run from 1 to 99, matching the trackbars' Maximum of 99; the
                // trackbars' minimum of 0 has no list entry.
                for (intCount = 1; intCount <= 99; intCount++)
                    cboOpacity.Items.Add(intCount);

                for (intCount = 1; intCount <= 99; intCount++)
                    cboOpacityImage.Items.Add(intCount);


                // The designer leaves PanelCurrentTemplate outside the client area. Moving it onto
                // PanelLoadTemplate makes the two panels share one slot, and only one of them is
                // made visible.
                PanelCurrentTemplate.Left = PanelLoadTemplate.Left;
                PanelCurrentTemplate.Top = PanelLoadTemplate.Top;
                if (!blnSettingsMode)
                {
                    PanelLoadTemplate.Visible = true;
                    PanelCurrentTemplate.Visible = false;
                    LoadTemplatesToComboBox();
                    // Setting Text to a listed profile name selects that item, which raises
                    // cboTemplates_SelectedIndexChanged; that handler loads the profile and
                    // enables the save and remove buttons. A failure in this step is swallowed.
                    if (Strings.Trim(mGlobal.objGlobalSettings.DefaultTemplateWatermark) != "")
                    {
                        try
                        {
                            cboTemplates.Text = mGlobal.objGlobalSettings.DefaultTemplateWatermark;
                            Information.Err().Clear();
                        }
                        catch
                        {
                        }

                        // PDFWatermark is then replaced by the helper's parameters, and the
                        // control filling below uses those parameters, so the combo shows the
                        // default profile's name while the controls show the helper's values.
                        PDFWatermark = LorsaRix.FileToPDFHelper.mMain.PDFParameters.PDFWatermark;
                    }
                    else if (mMain.blnInitializedPDFWatermark)
                    {
                        PDFWatermark = LorsaRix.FileToPDFHelper.mMain.PDFParameters.PDFWatermark;
                    }
                    else
                    {
                        PDFWatermark = mMain.objUISettings.PDFWatermark;
                    }
                }
                else
                {
                    PanelLoadTemplate.Visible = false;
                    PanelCurrentTemplate.Visible = true;
                    tbTemplateName.Text = TemplateNameToEdit;
                    // A non-empty name means an existing profile is being edited. The name box is
                    // locked so saving overwrites that same file.
                    if (!string.IsNullOrEmpty(TemplateNameToEdit))
                    {
                        tbTemplateName.ReadOnly = true;
                        tbTemplateName.BackColor = System.Drawing.SystemColors.Info;
                        lblSecurity.Text = "Edit Watermark";
                    }
                    else
                    {
                        lblSecurity.Text = "New Watermark";
                    }

                    string strTemplateFile = "";
                    // For a new profile the name is "", which gives a path ending in "\.wprofile".
                    // When no file exists at the path, PDFWatermark keeps its previous value.
                    strTemplateFile = mPDFMerger.fncClearEndSlash(mGlobal.GetTemplatesFolder()) + @"\" + TemplateNameToEdit + ".wprofile";
                    if (MyProject.Computer.FileSystem.FileExists(strTemplateFile))
                    {
                        PDFWatermark = mTemplatesWatermark.LoadTemplateWatermark(strTemplateFile);
                    }
                }

                cboFonts.Text = PDFWatermark.FontName;
                chkBold.Checked = PDFWatermark.blnBold;
                chkItalics.Checked = PDFWatermark.blnItalics;
                if (PDFWatermark.watermarkText != null)
                {
                    tbTexts.Text = string.Join("\r\n", PDFWatermark.watermarkText);
                }

                cboSize.Text = Conversions.ToString(PDFWatermark.watermarkFontSize);
                // cboOpacity gets the stored opacity in every mode, while cboOpacityImage gets it
                // only in the image branch below.
                cboOpacity.Text = Conversions.ToString(PDFWatermark.watermarkFontOpacity);
                cboAngle.Text = Conversions.ToString(PDFWatermark.watermarkRotation);
                tbImagePath.Text = PDFWatermark.WatermarkImagePath;
                if (!string.IsNullOrEmpty(tbImagePath.Text))
                {
                    logo.ImageLocation = tbImagePath.Text;
                }

                intFontColor = PDFWatermark.intFontColor;
                // The panels are enabled here explicitly instead of relying on the radio handlers,
                // so the result does not depend on the order in which the radio group raises
                // CheckedChanged.
                if (PDFWatermark.WatermarkType == mSettings.enWatermarkType.WATERMARKTYPE_TEXT)
                {
                    optText.Checked = true;
                    panelText.Enabled = true;
                    panelImage.Enabled = false;
                }
                else if (PDFWatermark.WatermarkType == mSettings.enWatermarkType.WATERMARKTYPE_IMAGE)
                {
                    optImage.Checked = true;
                    panelText.Enabled = false;
                    panelImage.Enabled = true;
                    cboOpacityImage.Text = Conversions.ToString(PDFWatermark.watermarkFontOpacity);
                }
                else
                {
                    optNone.Checked = true;
                    panelText.Enabled = false;
                    panelImage.Enabled = false;
                }

                // This comes after the type radios are set, because SetChosenColor does nothing
                // unless optText is checked.
                SetChosenColor();
                // Picks the rotation radio from the angle text using an exact binary comparison.
                // For example, "45" selects opt45, "-45" selects opt45Minus, "" or "0" selects
                // optNoRotation, and "30" or "45.5" selects optCustom.
                if (Operators.CompareString(cboAngle.Text, "45", false) == 0)
                {
                    opt45.Checked = true;
                }
                else if (Operators.CompareString(cboAngle.Text, "-45", false) == 0)
                {
                    opt45Minus.Checked = true;
                }
                else if (Operators.CompareString(cboAngle.Text, "", false) == 0 | Operators.CompareString(cboAngle.Text, "0", false) == 0)
                {
                    optNoRotation.Checked = true;
                }
                else
                {
                    optCustom.Checked = true;
                }

                // Checking a radio unchecks its sibling, and the sibling's handler rewrites
                // cboAngle.Text (opt45 writes "45" when it unchecks). This line puts the stored
                // angle back; without it a custom angle such as 30 could be lost.
                cboAngle.Text = Conversions.ToString(PDFWatermark.watermarkRotation);

                if (blnSettingsMode)
                {
                    // For a new profile, the built-in defaults replace whatever was filled from
                    // PDFWatermark above.
                    if (Operators.CompareString(TemplateNameToEdit, "", false) == 0)
                    {
                        LoadDefaultparametersToControls();
                    }

                    tbTemplateName.Focus();
                }
            }
            catch (Exception ex)
            {
                mErrorHandling.subGlobalErrorHandler(ex.Message, Information.Err().Number, Information.Erl(), "frmWatermark_Load");
            }
        }

        /// <summary>
        /// Starting values for a new profile: Helvetica bold, text "COMPANY NAME", size 80, opacity
        /// 20, no rotation, text mode. No swatch is chosen here, so if none was checked earlier,
        /// GetColorIndex later yields 0 (black).
        /// </summary>
        private void LoadDefaultparametersToControls()
        {
            try
            {
                cboFonts.Text = "Helvetica";
                chkBold.Checked = true;
                chkItalics.Checked = false;
                tbTexts.Text = "COMPANY NAME";
                cboSize.Text = "80";
                cboOpacity.Text = "20";
                cboOpacityImage.Text = "20";
                cboAngle.Text = "0";
                tbImagePath.Text = "";
                logo.ImageLocation = "";
                // Unchecking a preset that was checked fires its handler, which writes "-45" or
                // "45" into cboAngle. optNoRotation is therefore set after these lines, so its
                // handler leaves the final text at "0".
                opt45.Checked = false;
                opt45Minus.Checked = false;
                optNoRotation.Checked = true;
                optCustom.Checked = false;
                optText.Checked = true;
            }
            catch (Exception ex)
            {
                mErrorHandling.subGlobalErrorHandler(ex.Message, Information.Err().Number, Information.Erl(), "frmWatermark_LoadDefaultparametersToControls");
            }
        }

        /// <summary>
        /// Same copy as the second half of frmWatermark_Load, but it first resets every control so
        /// that nothing from the previous profile survives. The parameter shadows the PDFWatermark
        /// field.
        /// </summary>
        private void LoadSettingsFromParameters(mSettings.sPDFWatermark PDFWatermark)
        {
            try
            {
                cboFonts.Text = "";
                chkBold.Checked = false;
                chkItalics.Checked = false;
                tbTexts.Text = "";
                cboSize.Text = "20";
                cboOpacity.Text = "100";
                cboOpacityImage.Text = "100";
                cboAngle.Text = "0";
                tbImagePath.Text = "";
                opt45.Checked = false;
                opt45Minus.Checked = false;
                optNoRotation.Checked = true;
                optCustom.Checked = false;
                cboFonts.Text = PDFWatermark.FontName;
                chkBold.Checked = PDFWatermark.blnBold;
                chkItalics.Checked = PDFWatermark.blnItalics;
                if (PDFWatermark.watermarkText != null)
                {
                    tbTexts.Text = string.Join("\r\n", PDFWatermark.watermarkText);
                }

                cboSize.Text = Conversions.ToString(PDFWatermark.watermarkFontSize);
                cboOpacity.Text = Conversions.ToString(PDFWatermark.watermarkFontOpacity);
                cboAngle.Text = Conversions.ToString(PDFWatermark.watermarkRotation);
                tbImagePath.Text = PDFWatermark.WatermarkImagePath;
                // The preview is only pointed at a non-empty path. When the new profile has no
                // image, the previous preview image stays in logo.
                if (Operators.CompareString(tbImagePath.Text, "", false) != 0)
                {
                    logo.ImageLocation = tbImagePath.Text;
                }

                intFontColor = PDFWatermark.intFontColor;
                if (PDFWatermark.WatermarkType == mSettings.enWatermarkType.WATERMARKTYPE_TEXT)
                {
                    optText.Checked = true;
                    panelText.Enabled = true;
                    panelImage.Enabled = false;
                }
                else if (PDFWatermark.WatermarkType == mSettings.enWatermarkType.WATERMARKTYPE_IMAGE)
                {
                    optImage.Checked = true;
                    panelText.Enabled = false;
                    panelImage.Enabled = true;
                    cboOpacityImage.Text = Conversions.ToString(PDFWatermark.watermarkFontOpacity);
                }
                else
                {
                    optNone.Checked = true;
                    panelText.Enabled = false;
                    panelImage.Enabled = false;
                }

                SetChosenColor();
                if (Operators.CompareString(cboAngle.Text, "45", false) == 0)
                {
                    opt45.Checked = true;
                }
                else if (Operators.CompareString(cboAngle.Text, "-45", false) == 0)
                {
                    opt45Minus.Checked = true;
                }
                else if (Operators.CompareString(cboAngle.Text, "", false) == 0 | Operators.CompareString(cboAngle.Text, "0", false) == 0)
                {
                    optNoRotation.Checked = true;
                }
                else
                {
                    optCustom.Checked = true;
                }

                // Restores the stored angle after the rotation radio handlers have overwritten the
                // text, as in frmWatermark_Load. For example, with angle 30, checking optCustom
                // unchecks optNoRotation, whose handler writes "0"; this line writes "30" back.
                cboAngle.Text = Conversions.ToString(PDFWatermark.watermarkRotation);
            }
            catch (Exception ex)
            {
                mErrorHandling.subGlobalErrorHandler(ex.Message, Information.Err().Number, Information.Erl(), "frmWatermark.LoadSettingsFromParameters");
            }
        }

        /// <summary>
        /// One half of a two-way link with cboOpacity_SelectedIndexChanged. The loop stops because
        /// TrackBar raises ValueChanged only when its value actually changes, and a value of 0 has
        /// no list entry to select.
        /// </summary>
        private void tbOpacity_ValueChanged(object sender, EventArgs e)
        {
            cboOpacity.Text = Conversions.ToString(tbOpacity.Value);
        }

        /// <summary>
        /// Enables the image panel to follow optImage's own state, so unchecking it disables the
        /// panel.
        /// </summary>
        private void optImage_CheckedChanged(object sender, EventArgs e)
        {
            panelImage.Enabled = optImage.Checked;
        }

        private void optText_CheckedChanged(object sender, EventArgs e)
        {
            panelText.Enabled = optText.Checked;
        }

        /// <summary>
        /// Opens the file dialog on PNG (FilterIndex is 1-based, so 3 is the third pair) and stores
        /// the chosen path, also showing it in the logo preview.
        /// </summary>
        private void cbChooseImageFile_Click(object sender, EventArgs e)
        {
            try
            {
                OFD.Filter = "GIF Image (*.gif)|*.gif|JPEG Image (*.jpg)|*.jpg|PNG Image (*.png)|*.png|All Image Files|*.gif;*.jpg;*.png";
                OFD.FilterIndex = 3;
                // The path is taken only when the dialog returns OK and the file exists; a
                // cancelled dialog leaves the previous path and preview in place.
                if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(OFD.ShowDialog(), DialogResult.OK, false)) && MyProject.Computer.FileSystem.FileExists(OFD.FileName))
                {
                    tbImagePath.Text = OFD.FileName;
                    logo.ImageLocation = tbImagePath.Text;
                }
            }
            catch (Exception ex)
            {
                mErrorHandling.subGlobalErrorHandler(ex.Message, Information.Err().Number, Information.Erl(), "frmWatermark.cbChooseImageFile_Click");
            }
        }

        /// <summary>
        /// Closes the dialog as cancelled; the button's DialogResult and the form's CancelButton
        /// are also set to Cancel in the designer part.
        /// </summary>
        private void cmdExit_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
        }

        /// <summary>
        /// Whether size, angle and the chosen mode's opacity are numbers, as SaveTemplateWatermark needs; if not, the
        /// warning asks for them, so a profile is not deleted and then left unwritten.
        /// </summary>
        private bool CanConvertValues()
        {
            try
            {
                Conversions.ToSingle(cboSize.Text);
                Conversions.ToSingle(cboAngle.Text);
                if (optText.Checked)
                {
                    Conversions.ToSingle(cboOpacity.Text);
                }
                else if (optImage.Checked)
                {
                    Conversions.ToSingle(cboOpacityImage.Text);
                }

                return true;
            }
            catch
            {
                lblWarning.Text = "Enter numeric size, angle and opacity values to continue!";
                return false;
            }
        }

        /// <summary>
        /// Runs on both check and uncheck, so the angle text is written either way. When the preset
        /// is unchecked, the angle box becomes visible again.
        /// </summary>
        private void opt45Minus_CheckedChanged(object sender, EventArgs e)
        {
            cboAngle.Text = "-45";
            cboAngle.Visible = !opt45Minus.Checked;
        }

        /// <summary>
        /// Same pattern with the angle "0". LoadDefaultparametersToControls and
        /// LoadSettingsFromParameters rely on this when they check optNoRotation last.
        /// </summary>
        private void optNoRotation_CheckedChanged(object sender, EventArgs e)
        {
            cboAngle.Text = "0";
            cboAngle.Visible = !optNoRotation.Checked;
        }

        private void opt45_CheckedChanged(object sender, EventArgs e)
        {
            cboAngle.Text = "45";
            cboAngle.Visible = !opt45.Checked;
        }

        /// <summary>
        /// It only shows or hides the box and leaves its text alone. Switching from 45 to Custom
        /// therefore starts the box at "45", written by opt45's uncheck.
        /// </summary>
        private void optCustom_CheckedChanged(object sender, EventArgs e)
        {
            cboAngle.Visible = optCustom.Checked;
        }

        /// <summary>
        /// The key character is passed by reference to the helper, and whatever the helper leaves
        /// in it becomes the keystroke, so the helper can filter typed input.
        /// </summary>
        private void cboSize_KeyPress(object sender, KeyPressEventArgs e)
        {
            char xtmp = e.KeyChar;
            mFileHandling.AllowOnlyNumericInTextBox(ref xtmp);
            e.KeyChar = xtmp;
        }

        /// <summary>
        /// This box also allows a minus sign, because the angle list holds negative values down to
        /// -180.
        /// </summary>
        private void cboAngle_KeyPress(object sender, KeyPressEventArgs e)
        {
            char xtmp = e.KeyChar;
            mFileHandling.AllowOnlyNumericAndMinusInTextBox(ref xtmp);
            e.KeyChar = xtmp;
        }

        private void cboOpacity_KeyPress(object sender, KeyPressEventArgs e)
        {
            char xtmp = e.KeyChar;
            mFileHandling.AllowOnlyNumericInTextBox(ref xtmp);
            e.KeyChar = xtmp;
        }

        /// <summary>
        /// Each swatch handler acts only when its own swatch becomes checked. The panel background
        /// then shows the chosen colour, and the event from the swatch being unchecked does not
        /// overwrite it.
        /// </summary>
        private void optBLACK_CheckedChanged(object sender, EventArgs e)
        {
            if (optBLACK.Checked)
            {
                tlpColor.BackColor = optBLACK.BackColor;
            }
        }

        private void optBLUE_CheckedChanged(object sender, EventArgs e)
        {
            if (optBLUE.Checked)
            {
                tlpColor.BackColor = optBLUE.BackColor;
            }
        }

        private void optCYAN_CheckedChanged(object sender, EventArgs e)
        {
            if (optCYAN.Checked)
            {
                tlpColor.BackColor = optCYAN.BackColor;
            }
        }

        private void optDARK_GRAY_CheckedChanged(object sender, EventArgs e)
        {
            if (optDARK_GRAY.Checked)
            {
                tlpColor.BackColor = optDARK_GRAY.BackColor;
            }
        }

        private void optGRAY_CheckedChanged(object sender, EventArgs e)
        {
            if (optGRAY.Checked)
            {
                tlpColor.BackColor = optGRAY.BackColor;
            }
        }

        private void optGREEN_CheckedChanged(object sender, EventArgs e)
        {
            if (optGREEN.Checked)
            {
                tlpColor.BackColor = optGREEN.BackColor;
            }
        }

        private void optLIGHT_GRAY_CheckedChanged(object sender, EventArgs e)
        {
            if (optLIGHT_GRAY.Checked)
            {
                tlpColor.BackColor = optLIGHT_GRAY.BackColor;
            }
        }

        private void optMAGENTA_CheckedChanged(object sender, EventArgs e)
        {
            if (optMAGENTA.Checked)
            {
                tlpColor.BackColor = optMAGENTA.BackColor;
            }
        }

        private void optORANGE_CheckedChanged(object sender, EventArgs e)
        {
            if (optORANGE.Checked)
            {
                tlpColor.BackColor = optORANGE.BackColor;
            }
        }

        private void optPINK_CheckedChanged(object sender, EventArgs e)
        {
            if (optPINK.Checked)
            {
                tlpColor.BackColor = optPINK.BackColor;
            }
        }

        private void optRED_CheckedChanged(object sender, EventArgs e)
        {
            if (optRED.Checked)
            {
                tlpColor.BackColor = optRED.BackColor;
            }
        }

        private void optWHITE_CheckedChanged(object sender, EventArgs e)
        {
            if (optWHITE.Checked)
            {
                tlpColor.BackColor = optWHITE.BackColor;
            }
        }

        private void optYELLOW_CheckedChanged(object sender, EventArgs e)
        {
            if (optYELLOW.Checked)
            {
                tlpColor.BackColor = optYELLOW.BackColor;
            }
        }

        /// <summary>
        /// Selecting a list entry moves the trackbar to match. Typing does not raise
        /// SelectedIndexChanged, so typed values do not move the trackbar, and a conversion or
        /// range error is swallowed.
        /// </summary>
        private void cboOpacity_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                tbOpacity.Value = Conversions.ToInteger(cboOpacity.Text);
            }
            catch
            {
                Information.Err().Clear();
            }
        }

        /// <summary>
        /// Unlike the text and image handlers, it does not read its own Checked state; it disables
        /// both panels on every change.
        /// </summary>
        private void optNone_CheckedChanged(object sender, EventArgs e)
        {
            panelText.Enabled = false;
            panelImage.Enabled = false;
        }

        /// <summary>
        /// Loads the picked profile into the controls when its file exists. The blank " " entry
        /// builds a path that does not exist, so nothing loads, and it trims to "", which disables
        /// the save and remove buttons.
        /// </summary>
        private void cboTemplates_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                string strTemplateName = "";
                string strTemplateFile = "";
                strTemplateName = cboTemplates.Text;
                strTemplateFile = mPDFMerger.fncClearEndSlash(mGlobal.GetTemplatesFolder()) + @"\" + strTemplateName + ".wprofile";
                if (MyProject.Computer.FileSystem.FileExists(strTemplateFile))
                {
                    PDFWatermark = mTemplatesWatermark.LoadTemplateWatermark(strTemplateFile);
                    LoadSettingsFromParameters(PDFWatermark);
                    lblWarning.Text = "'" + strTemplateName + "' loaded!";
                }

                if (Operators.CompareString(Strings.Trim(strTemplateName), "", false) != 0)
                {
                    cbSaveTemplate.Enabled = true;
                    cbRemove.Enabled = true;
                }
                else
                {
                    cbSaveTemplate.Enabled = false;
                    cbRemove.Enabled = false;
                }
            }
            catch (Exception ex)
            {
                mErrorHandling.subGlobalErrorHandler(ex.Message, Information.Err().Number, Information.Erl(), "frmWatermark.cboTemplates_SelectedIndexChanged");
            }
        }

        /// <summary>
        /// Creates a profile from the current controls under a name entered by the user. InputBox
        /// returns "" when cancelled, which ends the method, and an existing file with the same
        /// name is refused instead of overwritten.
        /// </summary>
        private void cbNew_Click(object sender, EventArgs e)
        {
            try
            {
                string strName = "";
                string strTemplateFile = "";
                strName = Interaction.InputBox("Enter a name for the Profile", "New Profile", "Profile1");
                if (Operators.CompareString(strName, "", false) == 0)
                {
                    return;
                }

                strTemplateFile = mPDFMerger.fncClearEndSlash(mGlobal.GetTemplatesFolder()) + @"\" + strName + ".wprofile";
                if (MyProject.Computer.FileSystem.FileExists(strTemplateFile))
                {
                    Interaction.MsgBox("A Profile with the same name already exists!" + "\r\n" + "Please try with another name");
                    return;
                }

                SaveTemplateWatermark(strTemplateFile);
                LoadTemplatesToComboBox();
                // Selecting the new name raises cboTemplates_SelectedIndexChanged, which reloads
                // the file just written and shows "loaded!". The next line then replaces that
                // message.
                cboTemplates.Text = strName;
                lblWarning.Text = "Profile Created!";
            }
            catch (Exception ex)
            {
                mErrorHandling.subGlobalErrorHandler(ex.Message, Information.Err().Number, Information.Erl(), "frmWatermark.cbNew_Click");
            }
        }

        /// <summary>
        /// Overwrites the selected profile with the current controls. It does nothing when no file
        /// exists for the selected name, and it validates the values before deleting the old file,
        /// as cmdSave_Click does.
        /// </summary>
        private void cbSaveTemplate_Click(object sender, EventArgs e)
        {
            try
            {
                string strName = "";
                string strTemplateFile = "";
                strName = cboTemplates.Text;
                strTemplateFile = mPDFMerger.fncClearEndSlash(mGlobal.GetTemplatesFolder()) + @"\" + strName + ".wprofile";
                if (MyProject.Computer.FileSystem.FileExists(strTemplateFile))
                {
                    if (!CanConvertValues())
                    {
                        return;
                    }

                    try
                    {
                        MyProject.Computer.FileSystem.DeleteFile(strTemplateFile);
                    }
                    catch
                    {
                    }

                    SaveTemplateWatermark(strTemplateFile);
                    lblWarning.Text = "Profile Saved!";
                }
            }
            catch (Exception ex)
            {
                mErrorHandling.subGlobalErrorHandler(ex.Message, Information.Err().Number, Information.Erl(), "frmWatermark.cbSaveTemplate_Click");
            }
        }

        /// <summary>
        /// Deletes the selected profile file (a failed delete is swallowed), rebuilds the list, and
        /// selects the blank entry, whose selection handler leaves save and remove disabled.
        /// </summary>
        private void cbRemove_Click(object sender, EventArgs e)
        {
            try
            {
                string strName = "";
                string strTemplateFile = "";
                strName = cboTemplates.Text;
                strTemplateFile = mPDFMerger.fncClearEndSlash(mGlobal.GetTemplatesFolder()) + @"\" + strName + ".wprofile";
                if (MyProject.Computer.FileSystem.FileExists(strTemplateFile))
                {
                    try
                    {
                        MyProject.Computer.FileSystem.DeleteFile(strTemplateFile);
                    }
                    catch
                    {
                    }
                }

                LoadTemplatesToComboBox();
                cboTemplates.Text = " ";
            }
            catch (Exception ex)
            {
                mErrorHandling.subGlobalErrorHandler(ex.Message, Information.Err().Number, Information.Erl(), "frmWatermark.cbRemove_Click");
            }
        }

        /// <summary>
        /// Image-opacity counterpart of tbOpacity_ValueChanged, linked the same way with
        /// cboOpacityImage_SelectedIndexChanged.
        /// </summary>
        private void tbOpacityImage_ValueChanged(object sender, EventArgs e)
        {
            cboOpacityImage.Text = Conversions.ToString(tbOpacityImage.Value);
        }

        /// <summary>
        /// Moves the image trackbar when a list entry is selected; an invalid value is swallowed
        /// and the trackbar keeps its position.
        /// </summary>
        private void cboOpacityImage_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                tbOpacityImage.Value = Conversions.ToInteger(cboOpacityImage.Text);
            }
            catch
            {
                Information.Err().Clear();
            }
        }

        /// <summary>
        /// Keystroke filter for the image opacity box, using the same helper as cboOpacity.
        /// </summary>
        private void cboOpacityImage_KeyPress(object sender, KeyPressEventArgs e)
        {
            char xtmp = e.KeyChar;
            mFileHandling.AllowOnlyNumericInTextBox(ref xtmp);
            e.KeyChar = xtmp;
        }
    }
}
