/*
 * Helpers for naming PDF output files and for choosing an iTextSharp page size. Two methods trim a
 * file name and append ".pdf" unless it already ends with it, compared without regard to case; one
 * of them also appends ".tmp". The third maps an integer paper-size code to a PageSize rectangle
 * and falls back to A4. Each method catches any exception, reports it through the shared error
 * handler under its own name, and then returns null.
 */
using iTextSharp.text;
using LorsaRix.FileToPDFHelper;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using static Microsoft.VisualBasic.Conversion;
using static Microsoft.VisualBasic.DateAndTime;
using static Microsoft.VisualBasic.Financial;
using static Microsoft.VisualBasic.VBMath;
using static Microsoft.VisualBasic.Information;
using static Microsoft.VisualBasic.Strings;

namespace LorsaRix.FileToPDFProcess
{
    public  sealed class mSupportingFunctions
    {


        /// <summary>
        /// Builds a temporary file name. "Report.PDF " is trimmed to "Report.PDF", and its
        /// lower-cased last four characters equal ".pdf", so the result is "Report.PDF.tmp". For
        /// "Report" the result is "Report.pdf.tmp".
        /// </summary>
        public static string EnsurePDFExtensionInFileNameOrPath(string strFileName)
        {
            string functionReturnValue = null;
            try
            {

                Err().Clear();
                string strResult = Trim(strFileName);

                int lenPDF = 0;
                string result = "";

                // lenPDF is 4, the length of ".pdf", so Right takes the last four characters. A
                // name shorter than that is returned whole by Right and so never matches.
                lenPDF = Len(Constants.vbNullString + ".pdf");
                
                // Only the lower-cased copy is compared, so ".PDF" and ".Pdf" count as present,
                // and the original casing of the name is kept in the result.
                if (Strings.Right(Strings.LCase(strResult), lenPDF) != Constants.vbNullString + ".pdf") 
                {
                    result = strResult + Constants.vbNullString + ".pdf";
                }
                else
                {
                    result = strResult;
                }

                // Added in both branches, so the result always ends in ".pdf.tmp" whatever the
                // casing of the ".pdf" part.
                result = result  + ".tmp";

                functionReturnValue = result;

            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "mSupportingFunctions.EnsurePDFExtensionInFileNameOrPath");
            }
            return functionReturnValue;
        }



        /// <summary>
        /// Same extension check as the method above, without the ".tmp" suffix. Only a trailing
        /// ".pdf" is recognised, so "a.txt" becomes "a.txt.pdf" and no other extension is replaced.
        /// </summary>
        public static string EnsurePDFExtension(string strFileName)
        {
            string functionReturnValue = null;
            try
            {

                Err().Clear();
                string strResult = Trim(strFileName);

                int lenPDF = 0;
                string result = "";

                lenPDF = Len(Constants.vbNullString + ".pdf");

                if (Strings.Right(Strings.LCase(strResult), lenPDF) != Constants.vbNullString + ".pdf")
                {
                    result = strResult + Constants.vbNullString + ".pdf";
                }
                else
                {
                    result = strResult;
                }

                functionReturnValue = result;

            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "mSupportingFunctions.EnsurePDFExtension");
            }
            return functionReturnValue;
        }



        /// <summary>
        /// Maps a paper-size code to an iTextSharp page rectangle. The default argument -2 matches
        /// no case, so a call without an argument yields A4, as does any unlisted code such as 3 or
        /// 8.
        /// </summary>
        public static Rectangle GetImageSize(int intPaperSize = -2)
        {
            Rectangle functionReturnValue = null;
            try
            {

                Err().Clear();

                switch (intPaperSize)
                {

                    case 2:
                        {

                            functionReturnValue = PageSize.Letter;
                            break;
                        }
                    case 23:
                        {

                            functionReturnValue = PageSize.Tabloid;
                            break;
                        }
                    case 19:
                        {

                            functionReturnValue = PageSize.Ledger;
                            break;
                        }
                    case 4:
                        {

                            functionReturnValue = PageSize.Legal;
                            break;
                        }
                    case 5:
                        {

                            functionReturnValue = PageSize.Executive;
                            break;
                        }
                    case 6:
                        {

                            functionReturnValue = PageSize.A3;
                            break;
                        }
                    case 7:
                        {

                            functionReturnValue = PageSize.A4;
                            break;
                        }
                    case 9:
                        {

                            functionReturnValue = PageSize.A5;
                            break;
                        }
                    case 10:
                        {

                            functionReturnValue = PageSize.B4;
                            break;
                        }
                    case 11:
                        {

                            functionReturnValue = PageSize.B5;
                            break;
                        }

                    case 20:
                        {

                            functionReturnValue = PageSize.Note;
                            break;
                        }

                    // Code 1 gives the 11x17 rectangle, kept apart from code 23 (Tabloid) and code
                    // 19 (Ledger).
                    case 1:
                        {

                            functionReturnValue = PageSize._11X17;
                            break;
                        }

                    default:
                        {

                            functionReturnValue = PageSize.A4;
                            break;

                        }
                }

            }
            catch (Exception ex)
            {
                // If this path is reached, the return value stays null rather than falling back to
                // A4.
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "mSupportingFunctions.GetImageSize");
            }
            return functionReturnValue;
        }
    }
}
