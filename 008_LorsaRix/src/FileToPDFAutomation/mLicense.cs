using System;
using System.Xml;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.FileToPDFAutomation
{
    /// <summary>
    /// Licence state of the automation service, read from the licence XML that cSettings.ReadSettings
    /// decrypts from HKCU\Software\LorsaRix\FPW\linfo into strLicenseXML. The XML is the one the
    /// converter writes: &lt;tblReg&gt;&lt;Data&gt;&lt;license/&gt;&lt;key/&gt;&lt;user/&gt;&lt;dateactivated/&gt;&lt;/Data&gt;&lt;/tblReg&gt;.
    /// Nothing here makes or checks a key; only the suffix of the stored key is read.
    /// </summary>
    [StandardModule]
    internal static class mLicense
    {
        /// <summary>
        /// True when the stored key ends in "EL" (enterprise), "DX" (extended trial of the
        /// enterprise licence) or "LE" (limited team licence, an enterprise licence too). The
        /// suffixes compare case-sensitively. No settings, no licence, unreadable XML or no key
        /// give false.
        /// </summary>
        public static bool IsEnterpriseLicense
        {
            get
            {
                string strLicensedKey = ReadLicensedKey();
                return Strings.Right(strLicensedKey, 2) == "EL" | Strings.Right(strLicensedKey, 2) == "DX" | Strings.Right(strLicensedKey, 2) == "LE";
            }
        }

        /// <summary>
        /// The text of the key element under the first Data element of the licence XML held by
        /// mMain.objGlobalSettings, or "" when there is none.
        /// </summary>
        public static string ReadLicensedKey()
        {
            string strLicensedKey = "";
            try
            {
                ProjectData.ClearProjectError();
                if (mMain.objGlobalSettings == null)
                {
                    return "";
                }
                string strReadConfig = mMain.objGlobalSettings.strLicenseXML;
                if (Operators.CompareString(strReadConfig, "", false) == 0)
                {
                    return "";
                }
                XmlDocument objDoc = new XmlDocument();
                objDoc.XmlResolver = null;
                try
                {
                    objDoc.LoadXml(strReadConfig);
                }
                catch (XmlException)
                {
                    // Text that is not XML (an old or damaged value) counts as no licence.
                    return "";
                }
                XmlNodeList objNodeList = objDoc.GetElementsByTagName("Data");
                if (objNodeList.Count > 0)
                {
                    XmlNode objNode = objNodeList.Item(0).SelectSingleNode("key");
                    if (objNode != null)
                    {
                        strLicensedKey = objNode.InnerText;
                    }
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "mLicense.ReadLicensedKey");
                ProjectData.ClearProjectError();
                strLicensedKey = "";
            }
            return strLicensedKey;
        }
    }
}
