/*
 * Holds state shared across the PDF conversion process and decides whether output should be a PDF
 * portfolio. The check reads the current action type from the helper settings, then looks at the
 * export mode or global settings for that action. Print and export count a portfolio export mode
 * or embedding unsupported files in their original format; command-line and no-action cases use
 * only the embed setting, and email uses the email choice.
 */
#pragma warning disable 1591
using System;
using System.Windows.Forms;
using LorsaRix.FileToPDFHelper;
using LorsaRix.Common;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.FileToPDFProcess
{
    [StandardModule]
    public sealed partial class mMain
    {
        public const string TOOLBARNAME = "LorsaRix PDF Converter Process";

        /// <summary>
        /// Progress form held in a static field so the module's static members can share one
        /// instance.
        /// </summary>
        static frmProgress fProgress;

        public static bool blnInitializedPDFWatermark;
        public static bool blnInitializePDFSecurity;
        public static bool blnSingleFileMode;
        public static bool blnZipFile;
        public static bool blnFolderModeOnly;
        public static string strRootFolderName;
        public static bool blnMultiPagesTiffFile;
        public static bool blnPasswordOrWatermarkAction;

        static bool IsPortFolioOutput()
        {
            // Stays false unless a branch below sets it, so an action type with no branch, or an
            // exception, yields false.
            bool functionReturnValue = false;
            int intErrLineNumber = 0;

            try {
                ProjectData.ClearProjectError();

                LorsaRix.FileToPDFHelper.mSettings.enActionType switchVar1 = LorsaRix.FileToPDFHelper.mSettings.ActionType;

                if (switchVar1 == LorsaRix.FileToPDFHelper.mSettings.enActionType.ActionCLI) {
                    // Any nonzero value counts as enabled, so 1 and -1 both give true.
                    if (LorsaRix.FileToPDFHelper.mGlobal.objGlobalSettings.intEmbedUnsupportedFilesInOriginalFormat != 0) {
                        functionReturnValue = true;
                    }

                } else if (switchVar1 == LorsaRix.FileToPDFHelper.mSettings.enActionType.ActionPrint) {
                    // Portfolio export mode wins first; the embed setting is only consulted when
                    // the export mode is something else.
                    if (LorsaRix.FileToPDFHelper.mMain.PDFParameters.PDFExportMode == LorsaRix.FileToPDFHelper.mGlobal.enPDFExportMode.PortfolioDocument) {
                        functionReturnValue = true;
                    } else if (LorsaRix.FileToPDFHelper.mGlobal.objGlobalSettings.intEmbedUnsupportedFilesInOriginalFormat != 0) {
                        functionReturnValue = true;
                    }

                } else if (switchVar1 == LorsaRix.FileToPDFHelper.mSettings.enActionType.ActionExport) {
                    if (LorsaRix.FileToPDFHelper.mMain.PDFParameters.PDFExportMode == LorsaRix.FileToPDFHelper.mGlobal.enPDFExportMode.PortfolioDocument) {
                        functionReturnValue = true;
                    } else if (LorsaRix.FileToPDFHelper.mGlobal.objGlobalSettings.intEmbedUnsupportedFilesInOriginalFormat != 0) {
                        functionReturnValue = true;
                    }

                } else if (switchVar1 == LorsaRix.FileToPDFHelper.mSettings.enActionType.ActionEmail) {
                    // Only the value 2 means portfolio for email, so a choice of 1 returns false.
                    if (LorsaRix.FileToPDFHelper.mGlobal.objGlobalSettings.intEmailChoice == 2) {
                        functionReturnValue = true;
                    }

                } else if (switchVar1 == LorsaRix.FileToPDFHelper.mSettings.enActionType.None) {
                    if (LorsaRix.FileToPDFHelper.mGlobal.objGlobalSettings.intEmbedUnsupportedFilesInOriginalFormat != 0) {
                        functionReturnValue = true;
                    }
                }

            } catch (Exception ex) {
                // The error is recorded, its message and Err number go to the global handler, then
                // it is cleared so it does not linger.
                ProjectData.SetProjectError(ex, intErrLineNumber);
                LorsaRix.FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(ex.Message, Information.Err().Number, intErrLineNumber, "FileToPDFMain.IsPortFolioOutput");
                ProjectData.ClearProjectError();
            }

            return functionReturnValue;
        }
    }
}
