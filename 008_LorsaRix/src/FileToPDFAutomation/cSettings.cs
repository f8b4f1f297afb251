/*
 * Loads program settings from the current user's registry: the automation list, which is parsed
 * into cAutomations, and a license value that is decrypted when present. ReadSettings drives both
 * reads through ReadSettingFromRegistry, which builds the key path, applies a default for empty
 * values and returns null when the read throws. Errors in either method go to the global error
 * handler and do not reach the caller.
 */
using LorsaRix.Licensing;
using Microsoft.Win32;
using System;

namespace LorsaRix.FileToPDFAutomation
{
    public class cSettings
    {
        public string strLicenseXML;
        /// <summary>
        /// Created empty in the constructor, so it can be used before ReadSettings runs;
        /// ReadSettings refills it.
        /// </summary>
        public cAutomations objAutomationList;

        public cSettings()
        {
            objAutomationList = new cAutomations();
        }

        public void ReadSettings()
        {
            string strRegistryValues;

            try
            {
                strRegistryValues = "";

                strRegistryValues = ReadSettingFromRegistry("", "AutomationsList");
                // An empty value gives an empty list, because its only line has no tab.
                objAutomationList.FromText(strRegistryValues);

                strLicenseXML = ReadSettingFromRegistry("", "linfo");

                // VB string comparison treats null as empty, so a null or empty value is left as
                // it is and only a non-empty one is decrypted.
                if (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(strLicenseXML, "", false) == 0)
                {
                }
                else
                {
                    strLicenseXML = mEncrypt.fncDecrypt(strLicenseXML);
                }

                Microsoft.VisualBasic.Information.Err().Clear();
            }
            catch (Exception exc)
            {
                Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(exc);
                mErrorHandling.subGlobalErrorHandler(Microsoft.VisualBasic.Information.Err().Description, Microsoft.VisualBasic.Information.Err().Number, Microsoft.VisualBasic.Information.Erl(), "ReadSettings");
                Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Missing or empty values fall back to byDefaultVal; callers get null only when the read
        /// throws.
        /// </summary>
        public string ReadSettingFromRegistry(string strSection, string strFieldName, string byDefaultVal = "")
        {
            string strResult = null;
            string strSubKey;
            string strRegistryMessage = "";

            try
            {
                // An empty section reads directly under Software\LorsaRix\FPW in
                // HKEY_CURRENT_USER; any other section names a subkey below it.
                if (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(strSection, "", false) == 0)
                {
                    strSubKey = "Software\\LorsaRix\\FPW";
                }
                else
                {
                    strSubKey = "Software\\LorsaRix\\FPW\\" + strSection;
                }

                strResult = mRegistry.ReadFromRegistry(RegistryHive.CurrentUser, strSubKey, strFieldName, ref strRegistryMessage);

                // A null result also matches here, so it takes the default as well. For example,
                // with no AutomationsList value and default "", the result is "".
                if (Microsoft.VisualBasic.CompilerServices.Operators.CompareString(strResult, "", false) == 0)
                {
                    strResult = byDefaultVal;
                }

                Microsoft.VisualBasic.Information.Err().Clear();
            }
            catch (Exception exc)
            {
                // A failed read returns null rather than the default, which lets the caller tell a
                // failure apart from an empty value.
                strResult = null;
                Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(exc);
                mErrorHandling.subGlobalErrorHandler(Microsoft.VisualBasic.Information.Err().Description, Microsoft.VisualBasic.Information.Err().Number, Microsoft.VisualBasic.Information.Erl(), "ReadSettingFromRegistry");
                Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
            }

            return strResult;
        }
    }
}
