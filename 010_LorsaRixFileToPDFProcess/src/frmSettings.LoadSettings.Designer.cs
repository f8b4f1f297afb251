using System;
using System.Windows.Forms;
using LorsaRix.FileToPDFHelper;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.FileToPDFProcess
{
    public partial class frmSettings : System.Windows.Forms.Form
    {
        private void frmSettings_Load(object sender, EventArgs e)
        {
            int num = 0;
            Action<Action> resumeNext = action =>
            {
                try
                {
                    action();
                }
                catch (Exception exception)
                {
                    ProjectData.SetProjectError(exception, num);
                }
            };

            try
            {
                num = 10;
                ProjectData.ClearProjectError();
                chkIncludeSubFolders.Checked = mGlobal.objGlobalSettings.intIncludeSubFolders != 0;
                num = 20;
                chkPrintFileNameInHeader.Checked = mGlobal.objGlobalSettings.intPrintFileNameInHeader != 0;
                num = 30;
                bool flag = mGlobal.objGlobalSettings.intPrintFileNameLocation == 0;
                if (flag)
                {
                    num = 40;
                    optFileNameTop.Checked = true;
                }
                else
                {
                    num = 60;
                    optFileNameBottom.Checked = true;
                }

                num = 80;
                chkShowContextMenuQuickPDF.Checked = mGlobal.objGlobalSettings.intShowContextMenuQuickPDF != 0;
                num = 90;
                chkShowContextMenuAppendPDF.Checked = mGlobal.objGlobalSettings.intShowContextMenuAppendPDF != 0;
                num = 100;
                chkShowContextMenuEmailPDF.Checked = mGlobal.objGlobalSettings.intShowContextMenuEmailPDF != 0;
                num = 110;
                switch (mGlobal.objGlobalSettings.intMSGChoice)
                {
                    case 0:
                        {
                            num = 120;
                            optMsgOwnPDFs.Checked = true;
                            break;
                        }

                    case 1:
                        {
                            num = 140;
                            optMsgOnePDF.Checked = true;
                            break;
                        }

                    case 2:
                        {
                            num = 160;
                            optMsgPortfolio.Checked = true;
                            break;
                        }

                    default:
                        {
                            num = 180;
                            optMsgNone.Checked = true;
                            break;
                        }
                }

                num = 200;
                switch (mGlobal.objGlobalSettings.intZIPChoice)
                {
                    case 0:
                        {
                            num = 210;
                            optZipOwnPDFs.Checked = true;
                            break;
                        }

                    case 1:
                        {
                            num = 230;
                            optZipOnePDF.Checked = true;
                            break;
                        }

                    default:
                        {
                            num = 250;
                            optZipPortfolio.Checked = true;
                            break;
                        }
                }

                num = 270;
                switch (mGlobal.objGlobalSettings.intTiFFChoice)
                {
                    case 0:
                        {
                            num = 280;
                            optTiFFOwnPDFs.Checked = true;
                            break;
                        }

                    default:
                        {
                            num = 300;
                            optTiFFOnePDF.Checked = true;
                            break;
                        }
                }

                num = 320;
                switch (mGlobal.objGlobalSettings.intEmailChoice)
                {
                    case 0:
                        {
                            num = 330;
                            optEmailOwnPDFs.Checked = true;
                            break;
                        }

                    case 1:
                        {
                            num = 350;
                            optEmailOnePDF.Checked = true;
                            break;
                        }

                    default:
                        {
                            num = 370;
                            optEmailPortfolio.Checked = true;
                            break;
                        }
                }

                num = 390;
                tbEmailOnePDFName.Text = mGlobal.objGlobalSettings.EmailOnePDFName;
                num = 400;
                tbEmailPortfolioName.Text = mGlobal.objGlobalSettings.EmailPortfolioName;
                num = 410;
                chkZipFileToPDFSubfolder.Checked = mGlobal.objGlobalSettings.intZipFileToPDFSubfolder != 0;
                num = 420;
                chkZipFileToPDFOpenFolder.Checked = mGlobal.objGlobalSettings.intZipFileToPDFOpenFolder != 0;
                num = 430;
                chkIgnorePassword.Checked = mGlobal.objGlobalSettings.intIgnorePassword != 0;
                num = 440;
                chkEmbedPasswordProtectedPdfs.Checked = mGlobal.objGlobalSettings.intEmbedPasswordProtectedPdfs != 0;
                num = 450;
                chkIncludeMarkup.Checked = mGlobal.objGlobalSettings.intIncludeMarkup != 0;
                num = 460;
                chkAddPageNumber.Checked = mGlobal.objGlobalSettings.intAddPageNumber != 0;
                num = 470;
                switch (mGlobal.objGlobalSettings.intPageNumberLocation)
                {
                    case 0:
                        {
                            num = 480;
                            optTop.Checked = true;
                            break;
                        }

                    case 1:
                        {
                            num = 500;
                            optBottom.Checked = true;
                            break;
                        }

                    case 2:
                        {
                            num = 520;
                            optLeft.Checked = true;
                            break;
                        }

                    case 3:
                        {
                            num = 540;
                            optRight.Checked = true;
                            break;
                        }
                }

                num = 560;
                chkAddFooterCaption.Checked = mGlobal.objGlobalSettings.intAddFooterCaption != 0;
                num = 570;
                tbFooterCaption.Text = mGlobal.objGlobalSettings.strFooterCaption;
                num = 580;
                chkFilterFileExtension.Checked = mGlobal.objGlobalSettings.intFilterFileExtension != 0;
                num = 590;
                chkAddBookmark.Checked = mGlobal.objGlobalSettings.intAddBookmark != 0;
                num = 600;
                Information.Err().Clear();
                num = 610;
                LoadTemplatesToComboBox(false);
                num = 620;
                panelConvertToPDFAndEmail.Enabled = chkShowContextMenuEmailPDF.Checked;
                num = 630;
                chkZipFileToPDFSubfolder.Enabled = chkShowContextMenuQuickPDF.Checked;
                num = 640;
                chkZipFileToPDFOpenFolder.Enabled = chkZipFileToPDFSubfolder.Enabled && chkZipFileToPDFSubfolder.Checked;
                num = 650;
                tbFooterCaption.Enabled = chkAddFooterCaption.Checked;
                num = 660;
                gbPageNumber.Enabled = chkAddPageNumber.Checked;
                num = 670;
                chkWatermarkPdfFileSystem.Checked = mGlobal.objGlobalSettings.intWatermarkPdfFileSystem != 0;
                num = 680;
                chkWatermarkPdfEmailed.Checked = mGlobal.objGlobalSettings.intWatermarkPdfEmailed != 0;
                num = 690;
                chkWatermarkPdfAppended.Checked = mGlobal.objGlobalSettings.intWatermarkPdfAppended != 0;
                num = 700;
                chkWatermarkAutoPdf.Checked = mGlobal.objGlobalSettings.intWatermarkAutoPdf != 0;
                num = 710;
                chkSecurityAutoPdf.Checked = mGlobal.objGlobalSettings.intSecurityAutoPdf != 0;
                num = 720;
                chkSecurityPdfFileSystem.Checked = mGlobal.objGlobalSettings.intSecurityPdfFileSystem != 0;
                num = 730;
                chkSecurityPdfEmailed.Checked = mGlobal.objGlobalSettings.intSecurityPdfEmailed != 0;
                num = 740;
                chkSecurityPdfAppended.Checked = mGlobal.objGlobalSettings.intSecurityPdfAppended != 0;
                num = 750;
                chkPDFACompliant.Checked = mGlobal.objGlobalSettings.intPDFACompliant != 0;
                num = 760;
                chkPDFGrayscale.Checked = mGlobal.objGlobalSettings.intPDFGrayscale != 0;
                num = 770;
                chkInsertFolderTitleInPDF.Checked = mGlobal.objGlobalSettings.intInsertFolderTitlePage != 0;
                num = 780;
                chkDiscardMessageHeaders.Checked = mGlobal.objGlobalSettings.intDiscardMessageHeaders != 0;
                num = 790;
                chkDiscardEmailAddresses.Checked = mGlobal.objGlobalSettings.intDiscardEmailAddresses != 0;
                num = 800;
                chkEmbedUnsupportedFilesInOriginalFormat.Checked = mGlobal.objGlobalSettings.intEmbedUnsupportedFilesInOriginalFormat != 0;
                num = 810;
                ComboBox box = cboPaperSize;
                num = 820;
                box.Items.Add("Letter");
                num = 830;
                box.Items.Add("Tabloid");
                num = 840;
                box.Items.Add("Ledger");
                num = 850;
                box.Items.Add("Legal");
                num = 860;
                box.Items.Add("Executive");
                num = 870;
                box.Items.Add("A3");
                num = 880;
                box.Items.Add("A4");
                num = 890;
                box.Items.Add("A5");
                num = 900;
                box.Items.Add("B4");
                num = 910;
                box.Items.Add("B5");
                num = 920;
                box.Items.Add("Note");
                num = 930;
                box.Items.Add("11x17");
                num = 940;
                box.Items.Add("");
                num = 950;
                box = null;
                num = 960;
                ComboBox box1 = cboDateFormat;
                num = 970;
                box1.Items.Add("");
                num = 980;
                box1.Items.Add("yyyyMMdd.HHmmss");
                num = 990;
                box1.Items.Add("yyyyMMdd_HHmmss");
                num = 1000;
                box1.Items.Add("yyyyMMdd-HHmmss");
                num = 1010;
                box1.Items.Add("yyyy.MM.dd.HH.mm.ss");
                num = 1020;
                box1.Items.Add("yyyy_MM_dd_HH_mm_ss");
                num = 1030;
                box1.Items.Add("yyyy-MM-dd-HH-mm-ss");
                num = 1040;
                box1.Items.Add("MM.dd.yyyy.HH.mm.ss");
                num = 1050;
                box1.Items.Add("MM_dd_yyyy_HH_mm_ss");
                num = 1060;
                box1.Items.Add("MM-dd-yyyy-HH-mm-ss");
                num = 1070;
                box1.Items.Add("dd.MM.yyyy.HH.mm.ss");
                num = 1080;
                box1.Items.Add("dd_MM_yyyy_HH_mm_ss");
                num = 1090;
                box1.Items.Add("dd-MM-yyyy-HH-mm-ss");
                num = 1100;
                box1.Items.Add("yyyyMMdd");
                num = 1110;
                box1.Items.Add("yyyy.MM.dd");
                num = 1120;
                box1.Items.Add("yyyy_MM_dd");
                num = 1130;
                box1.Items.Add("yyyy-MM-dd");
                num = 1140;
                box1.Items.Add("MM.dd.yyyy");
                num = 1150;
                box1.Items.Add("MM_dd_yyyy");
                num = 1160;
                box1.Items.Add("MM-dd-yyyy");
                num = 1170;
                box1.Items.Add("dd.MM.yyyy");
                num = 1180;
                box1.Items.Add("dd_MM_yyyy");
                num = 1190;
                box1.Items.Add("dd-MM-yyyy");
                num = 1200;
                box1.Items.Add("yyyyMMddHHmm");
                num = 1210;
                box1 = null;
                num = 1220;
                ComboBox box2 = cboPDFNamingScheme;
                num = 1230;
                box2.Items.Add("Source Filename");
                num = 1240;
                box2.Items.Add("Source Filename + Source Extension");
                num = 1250;
                box2.Items.Add("Source Filename + Created TimeStamp");
                num = 1260;
                box2.Items.Add("Source Filename + TimeStamp (Now)");
                num = 1270;
                box2.Items.Add("Created TimeStamp + Source Filename");
                num = 1280;
                box2.Items.Add("TimeStamp (Now) + Source Filename");
                num = 1290;
                box2 = null;
                num = 1300;
                var objGlobalSettings = mGlobal.objGlobalSettings;
                num = 1310;
                Information.Err().Clear();
                num = 1320;
                resumeNext(() => cboPDFNamingScheme.SelectedIndex = objGlobalSettings.intNamingScheme);
                num = 1330;
                Information.Err().Clear();
                num = 1340;
                Information.Err().Clear();
                num = 1350;
                resumeNext(() => cboDateFormat.SelectedItem = objGlobalSettings.DateFormatToUse);
                num = 1360;
                Information.Err().Clear();
                num = 1370;
                resumeNext(() => cboPaperSize.SelectedIndex = GetSelectedIndexFromPaperSize(objGlobalSettings.intPaperSize));
                num = 1380;
                resumeNext(() => chkUseOriginalImageSize.Checked = objGlobalSettings.intOriginalSize);
                num = 1390;
                switch (objGlobalSettings.intPaperOrientation)
                {
                    case 0:
                        {
                            num = 1400;
                            resumeNext(() => optOrientationPortrait.Checked = true);
                            break;
                        }

                    default:
                        {
                            num = 1420;
                            resumeNext(() => optOrientationLandscape.Checked = true);
                            break;
                        }
                }

                num = 1440;
                switch (objGlobalSettings.intPDFOptimizedFor)
                {
                    case 0:
                        {
                            num = 1450;
                            resumeNext(() => optionPDFOptimizationQuality.Checked = true);
                            break;
                        }

                    default:
                        {
                            num = 1470;
                            resumeNext(() => optionPDFOptimizationSize.Checked = true);
                            break;
                        }
                }

                num = 1490;
                resumeNext(() => intLocalEnableAutomation = objGlobalSettings.intEnableAutomation);
                num = 1500;
                resumeNext(() => chkEnableAutomation.Checked = objGlobalSettings.intEnableAutomation != 0);
                num = 1510;
                objGlobalSettings = null;
                num = 1520;
                resumeNext(() =>
                {
                    var customerList = mGlobal.objGlobalSettings.objAutomationList;
                    var listView1 = lvFolders;
                    customerList.ToListView(ref listView1);
                    lvFolders = listView1;
                });
                num = 1530;
                bool isEnterpriseLicense = true;
                resumeNext(() => isEnterpriseLicense = mLicense.IsEnterpriseLicense);
                switch (isEnterpriseLicense)
                {
                    case true:
                        {
                            num = 1540;
                            resumeNext(() => cmdLicense.Visible = false);
                            num = 1550;
                            resumeNext(() => lblPurchase.Visible = false);
                            num = 1560;
                            resumeNext(() => chkNewUpdate.Visible = false);
                            num = 1570;
                            resumeNext(() => lblUpgradeRequired.Visible = false);
                            num = 1580;
                            resumeNext(() => lblUpgradeNow.Visible = false);
                            break;
                        }

                    default:
                        {
                            num = 1600;
                            resumeNext(() => lblPurchase.Visible = !mLicense.blnRegistered);
                            num = 1610;
                            bool isPersonalLicense = true;
                            resumeNext(() => isPersonalLicense = mLicense.IsPersonalLicense());
                            switch (isPersonalLicense)
                            {
                                case true:
                                    {
                                        num = 1620;
                                        resumeNext(() => chkEnableAutomation.Enabled = false);
                                        num = 1630;
                                        resumeNext(() => cmdAdd.Enabled = false);
                                        num = 1640;
                                        resumeNext(() => cmdEdit.Enabled = false);
                                        num = 1650;
                                        resumeNext(() => cmdRemove.Enabled = false);
                                        num = 1660;
                                        resumeNext(() => lvFolders.Enabled = false);
                                        num = 1670;
                                        resumeNext(() => lblUpgradeRequired.Visible = true);
                                        num = 1680;
                                        resumeNext(() => lblUpgradeNow.Visible = true);
                                        break;
                                    }

                                default:
                                    {
                                        num = 1700;
                                        resumeNext(() => chkEnableAutomation.Enabled = true);
                                        num = 1710;
                                        resumeNext(() => cmdAdd.Enabled = true);
                                        num = 1720;
                                        resumeNext(() => cmdEdit.Enabled = true);
                                        num = 1730;
                                        resumeNext(() => cmdRemove.Enabled = true);
                                        num = 1740;
                                        resumeNext(() => lvFolders.Enabled = true);
                                        num = 1750;
                                        resumeNext(() => lblUpgradeRequired.Visible = false);
                                        num = 1760;
                                        resumeNext(() => lblUpgradeNow.Visible = false);
                                        break;
                                    }
                            }

                            break;
                        }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex, num);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Conversions.ToInteger(Information.Err().Number), Information.Erl(), "fSettings.frmSettings_Load");
                ProjectData.ClearProjectError();
            }
        }
    }
}
