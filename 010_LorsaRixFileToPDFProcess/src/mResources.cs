/*
 * Returns a text resource for an identifier. The identifier is upper-cased before the switch, so
 * "lang", "Lang" and "LANG" all return the LANG.DEO2 resource as a string. Any other identifier
 * returns an empty string. An exception goes to the global error handler, and the method then
 * returns null.
 */
using System;
using LorsaRix.FileToPDFHelper;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using static Microsoft.VisualBasic.Information;

namespace LorsaRix.FileToPDFProcess
{
    public  sealed class mResources
    {


        public static string ExtractResourceTextContent(string strRescID)
        {
            string functionReturnValue = null;
            try
            {

                string strResult = "";
                Err().Clear();
                switch (Strings.UCase(strRescID))
                {
                    case "LANG":
                        {


                            strResult = My.Resources.LANG.DEO2.ToString();

                            break;
                        }
                }

                // Reached for unmatched identifiers too, so they return an empty string rather
                // than null.
                functionReturnValue = strResult;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Err().Description, Err().Number, Erl(), "mResources.ExtractResourceTextContent");
            }
            return functionReturnValue;
        }
    }
}
