/*
 * Static helpers for path strings, null-safe value conversion, culture-aware date parsing and
 * starting a file or URL, all built on Visual Basic runtime string and error functions. Most
 * methods share one error pattern: clear the VB project error, do the work, and in the catch
 * record the exception with SetProjectError, pass Err's description and number and Erl to
 * mErrorHandling.subGlobalErrorHandler with a label, then clear it again. After a handled error
 * the method returns whatever its result variable held, usually null or default. GetAppFolderPath
 * relies on fncGetFolderPath, and NullSafeValue's Date branch falls back to GetCuluturedDate.
 */
using System;
using System.Windows.Forms;
using System.Diagnostics;
using LorsaRix.Common;
using System.Reflection;
using System.Globalization;
using System.Runtime.CompilerServices;
using VB = Microsoft.VisualBasic;

namespace LorsaRix.FileToPDFAutomation
{
    /// <summary>
    /// Every member is static, so callers use the class name and never need an instance.
    /// </summary>
    public sealed class mHelper
    {
        public static string GetAppFolderPath()
        {
            string functionReturnValue = null;
            try
            {
                string strFullExePath = null;
                VB::CompilerServices.ProjectData.ClearProjectError();
                strFullExePath = Assembly.GetExecutingAssembly().CodeBase;
                strFullExePath = VB::Strings.Replace(strFullExePath, "file:///", "", 1, -1, VB::CompareMethod.Binary);
                strFullExePath = VB::Strings.Replace(strFullExePath, "/", @"\", 1, -1, VB::CompareMethod.Binary);
                // The result keeps its trailing backslash, for example C:\App\bin\, so callers can
                // append a file name directly.
                strFullExePath = fncGetFolderPath(strFullExePath);
                functionReturnValue = strFullExePath;
                return functionReturnValue;
            }
            catch (Exception ex)
            {
                VB::CompilerServices.ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(VB::Information.Err().Description, VB::Information.Err().Number, VB::Information.Erl(), "FileModule.GetAppFolderPath");
                VB::CompilerServices.ProjectData.ClearProjectError();
            }
            return functionReturnValue;
        }

        public static string fncGetFolderPath(string strFilePath)
        {
            string functionReturnValue = null;
            int i;
            VB::CompilerServices.ProjectData.ClearProjectError();
            // VB strings are 1-based, so the loop walks from the last character down to the first
            // and stops on the last backslash. Forward slashes are not checked here, unlike in
            // fncGetFileName.
            for (i = VB::Strings.Len(strFilePath); i >= 1; i += -1)
            {
                if (VB::CompilerServices.Operators.CompareString(VB::Strings.Mid(strFilePath, i, 1), @"\", false) == 0)
                {
                    break;
                }
            }

            VB::Information.Err().Clear();
            functionReturnValue = VB::Strings.Left(strFilePath, i);
            return functionReturnValue;
        }

        /// <summary>
        /// The default type Char is handled like String. DBNull becomes an empty value of the
        /// requested kind: "", 0, DateTime.MinValue or false. Any VariantType not listed in the
        /// switch returns null.
        /// </summary>
        public static object NullSafeValue(object varValue, VB::VariantType intDataType = VB::VariantType.Char)
        {
            object functionReturnValue = null;
            try
            {
                switch (intDataType)
                {
                    case VB::VariantType.String:
                    case VB::VariantType.Char:
                        {
                            VB::CompilerServices.ProjectData.ClearProjectError();
                            if (VB::Information.IsDBNull(varValue))
                            {
                                functionReturnValue = "";
                            }
                            else
                            {
                                functionReturnValue = VB::CompilerServices.Conversions.ToString(varValue);
                            }

                            break;
                        }
                    case VB::VariantType.Short:
                    case VB::VariantType.Integer:
                    case VB::VariantType.Double:
                    case VB::VariantType.Currency:
                    case VB::VariantType.Decimal:
                    case VB::VariantType.Byte:
                    case VB::VariantType.Long:
                        {
                            VB::CompilerServices.ProjectData.ClearProjectError();
                            if (VB::Information.IsDBNull(varValue))
                            {
                                functionReturnValue = 0;
                            }
                            else
                            {
                                // A numeric value is returned as the original object, not
                                // converted to the requested type, so the string "12" comes back
                                // as the string "12". Only non-numeric input is replaced by the
                                // integer 0.
                                if (!VB::Information.IsNumeric(varValue))
                                {
                                    varValue = 0;
                                }

                                functionReturnValue = RuntimeHelpers.GetObjectValue(varValue);
                            }

                            break;
                        }
                    case VB::VariantType.Date:
                        {
                            {
                                VB::CompilerServices.ProjectData.ClearProjectError();
                                if (VB::Information.IsDBNull(varValue))
                                {
                                    functionReturnValue = DateTime.MinValue;
                                }
                                else if (VB::Information.IsDate(varValue))
                                {
                                    functionReturnValue = VB::CompilerServices.Conversions.ToDate(varValue);
                                }
                                else
                                {
                                    // Values that IsDate rejects go through the culture-pattern
                                    // parsing in GetCuluturedDate, which returns default(DateTime)
                                    // if that also fails.
                                    functionReturnValue = GetCuluturedDate(VB::CompilerServices.Conversions.ToString(varValue));
                                }

                                // This break leaves the switch; the extra braces only form a
                                // nested block.
                                break;
                            }
                        }
                    case VB::VariantType.Boolean:
                        {
                            VB::CompilerServices.ProjectData.ClearProjectError();
                            if (VB::Information.IsDBNull(varValue))
                            {
                                functionReturnValue = false;
                            }
                            else
                            {
                                // The conversion failure is turned into a VB error so the Err
                                // check below can map it to false. For example, "yes" fails and
                                // becomes false, while "1" converts to true.
                                try
                                {
                                    functionReturnValue = VB::CompilerServices.Conversions.ToBoolean(varValue);
                                }
                                catch (Exception exConvert)
                                {
                                    VB::CompilerServices.ProjectData.SetProjectError(exConvert);
                                }

                                if (VB::Information.Err().Number != 0)
                                {
                                    VB::Information.Err().Clear();
                                    functionReturnValue = false;
                                }
                            }

                            break;
                        }

                    default:
                        {
                            VB::CompilerServices.ProjectData.ClearProjectError();
                            break;
                        }
                }

                return functionReturnValue;
            }
            catch (Exception ex)
            {
                VB::CompilerServices.ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(VB::Information.Err().Description, VB::Information.Err().Number, VB::Information.Erl(), "DB.NullSafeValue");
                VB::CompilerServices.ProjectData.ClearProjectError();
            }

            return functionReturnValue;
        }

        /// <summary>
        /// Parsing happens in up to three steps: the VB ToDate conversion, then the current
        /// culture's short date plus long time pattern, then the short date pattern alone. Each
        /// later step runs only if the step before it set an Err number.
        /// </summary>
        public static DateTime GetCuluturedDate(string strDateString)
        {
            DateTime functionReturnValue = default(DateTime);
            try
            {
                // CompareString treats null the same as an empty string, so both return
                // default(DateTime) without any parsing.
                if (VB::CompilerServices.Operators.CompareString(strDateString, "", false) == 0)
                {
                    return functionReturnValue;
                }

                DateTime dtmReturnValue = default(DateTime);
                VB::CompilerServices.ProjectData.ClearProjectError();
                try
                {
                    dtmReturnValue = VB::CompilerServices.Conversions.ToDate(strDateString);
                }
                catch (Exception exConvert)
                {
                    VB::CompilerServices.ProjectData.SetProjectError(exConvert);
                }

                if (VB::Information.Err().Number != 0)
                {
                    VB::Information.Err().Clear();
                    VB::CompilerServices.ProjectData.ClearProjectError();
                    // Each pattern falls back to a US-style pattern when the culture supplies an
                    // empty one.
                    string strDateFormat = CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern;
                    if (VB::CompilerServices.Operators.CompareString(strDateFormat, "", false) == 0)
                        strDateFormat = "M/d/yyyy";
                    string strTimeFormat = CultureInfo.CurrentCulture.DateTimeFormat.LongTimePattern;
                    if (VB::CompilerServices.Operators.CompareString(strTimeFormat, "", false) == 0)
                        strTimeFormat = "h:mm:ss tt";
                    string strDateTimeFormat = strDateFormat + " " + strTimeFormat;
                    VB::CompilerServices.ProjectData.ClearProjectError();
                    try
                    {
                        // The pattern comes from the current culture, but parsing uses the
                        // invariant format info, so the day and month names and the AM/PM
                        // designators are matched in their invariant forms.
                        dtmReturnValue = DateTime.ParseExact(strDateString, strDateTimeFormat, DateTimeFormatInfo.InvariantInfo);
                    }
                    catch (Exception exParse)
                    {
                        VB::CompilerServices.ProjectData.SetProjectError(exParse);
                    }

                    if (VB::Information.Err().Number != 0)
                    {
                        VB::Information.Err().Clear();
                        VB::CompilerServices.ProjectData.ClearProjectError();
                        // This last attempt has no inner try. If it throws, the outer catch
                        // reports the error, and the method returns functionReturnValue, which is
                        // still default(DateTime).
                        dtmReturnValue = DateTime.ParseExact(strDateString, strDateFormat, DateTimeFormatInfo.InvariantInfo);
                    }
                }

                return dtmReturnValue;
            }
            catch (Exception ex)
            {
                VB::CompilerServices.ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(VB::Information.Err().Description, VB::Information.Err().Number, VB::Information.Erl(), "FileHandling.GetCuluturedDate");
                VB::CompilerServices.ProjectData.ClearProjectError();
            }

            return functionReturnValue;
        }

        public static string GetExtensionNameWithoutDotFromFileName(string strFileName)
        {
            string functionReturnValue = null;
            try
            {
                string strReturn = "";
                VB::CompilerServices.ProjectData.ClearProjectError();
                // InStrRev returns the 1-based position of the last dot, or 0 when there is none.
                // Right then takes everything after it: report.final.docx (length 17, dot at 13)
                // gives the last 4 characters, docx.
                long lngPosDot = VB::Strings.InStrRev(strFileName, ".");
                // With no dot, or with a dot as the last character, the result is an empty string.
                if (lngPosDot > 0)
                {
                    strReturn = VB::Strings.Right(strFileName, (int)(VB::Strings.Len(strFileName) - lngPosDot));
                }

                functionReturnValue = strReturn;
                return functionReturnValue;
            }
            catch (Exception ex)
            {
                VB::CompilerServices.ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(VB::Information.Err().Description, VB::Information.Err().Number, VB::Information.Erl(), "FileModule.GetExtensionNameWithoutDotFromFileName");
                VB::CompilerServices.ProjectData.ClearProjectError();
            }

            return functionReturnValue;
        }

        public static string fncGetFileName(string strFullPath)
        {
            string functionReturnValue = null;
            int i;
            try
            {
                VB::CompilerServices.ProjectData.ClearProjectError();
                string strFileNameTemp = "";
                // Both backslash and forward slash count as separators, so this works on Windows
                // paths and on URI-style paths.
                for (i = VB::Strings.Len(strFullPath); i >= 1; i += -1)
                {
                    if (VB::CompilerServices.Operators.CompareString(VB::Strings.Mid(strFullPath, i, 1), @"\", false) == 0 | VB::CompilerServices.Operators.CompareString(VB::Strings.Mid(strFullPath, i, 1), "/", false) == 0)
                    {
                        // Mid with no length returns the rest of the string after the separator,
                        // so C:\docs\a.pdf gives a.pdf.
                        strFileNameTemp = VB::Strings.Mid(strFullPath, i + 1);
                        break;
                    }
                }

                // If no separator is found, strFileNameTemp keeps its empty value; a bare name
                // such as a.pdf yields an empty string, not the name itself.
                functionReturnValue = strFileNameTemp;
                return functionReturnValue;
            }
            catch (Exception ex)
            {
                VB::CompilerServices.ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(VB::Information.Err().Description, VB::Information.Err().Number, VB::Information.Erl(), "FileModule.fncGetFileName");
                VB::CompilerServices.ProjectData.ClearProjectError();
            }

            return functionReturnValue;
        }

        /// <summary>
        /// The string is handed to Process.Start as it is, so it may be a document path, an
        /// executable or a URL.
        /// </summary>
        public static void ExecuteShell(string strFileorURL)
        {
            try
            {
                VB::CompilerServices.ProjectData.ClearProjectError();
                // Unlike the other methods, a failure here is swallowed: nothing is reported to
                // the global handler and the caller gets no sign that the start failed.
                Process.Start(strFileorURL);
            }
            catch
            {
            }

            // Clearing Err here stops a leftover VB error state from reaching later Err-number
            // checks.
            VB::Information.Err().Clear();
        }
    }
}
