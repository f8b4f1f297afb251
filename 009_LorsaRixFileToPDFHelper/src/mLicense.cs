using System;
using System.Reflection;
using System.Windows.Forms;
using System.Xml;
using LorsaRix.Licensing;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.FileToPDFHelper
{
	/// <summary>
	/// The licence state of the converter, read once when first asked. It is the state of the
	/// converter's own product in LorsaRix.Licensing (the options dialog checks the same product):
	/// registered, or inside the trial that counts from the first run, or neither. The kind of a
	/// registered licence comes from the end of the stored key (value linfo, as the automation
	/// service reads it): EL, DX or LE enterprise, PRO professional, any other personal.
	/// </summary>
	public partial class mLicense
	{
		/// <summary>
		/// The options dialog's product: its code ends with the converter's major version.
		/// </summary>
		private const string PRODUCT_CODE = "FileToPDFProcess64-V";
		private const string PRODUCT_NAME = "lorsaRix FileToPDFProcess64";
		private const string PRODUCT_WEBSITE = "http://lorsarix.example/";
		private const int TRIAL_DAYS = 14;

		public static bool blnRegistered;
		public static bool blnEval;
		public static bool IsEnterpriseLicense;
		private static string strLicensedKey = "";

		static mLicense()
		{
			try
			{
				Assembly objProgram = Assembly.GetEntryAssembly() ?? Assembly.GetExecutingAssembly();
				LicensingLibrary objLicense = new LicensingLibrary(PRODUCT_CODE + objProgram.GetName().Version.Major.ToString(), PRODUCT_NAME, PRODUCT_WEBSITE, string.Empty, string.Empty);
				objLicense.TrialDays = TRIAL_DAYS;
				blnEval = objLicense.CheckLicense();
				blnRegistered = objLicense.LicensedUser;
				if (blnRegistered)
				{
					strLicensedKey = ReadLicensedKey();
					IsEnterpriseLicense = Strings.Right(strLicensedKey, 2) == "EL" | Strings.Right(strLicensedKey, 2) == "DX" | Strings.Right(strLicensedKey, 2) == "LE";
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "mLicense.New");
				ProjectData.ClearProjectError();
			}
		}

		public static bool IsProfessionalLicense()
		{
			return blnRegistered && Strings.Right(strLicensedKey, 3) == "PRO";
		}

		public static bool IsPersonalLicense()
		{
			return blnRegistered && !IsEnterpriseLicense && !IsProfessionalLicense();
		}

		/// <summary>
		/// Shows an information message with an OK button.
		/// </summary>
		public static void PopupMessage(string strMessage, string strTitle)
		{
			MessageBox.Show(strMessage, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Information);
		}

		/// <summary>
		/// The key element under the first Data element of the stored licence XML, which the
		/// automation service's settings read and decrypt; "" when there is none.
		/// </summary>
		private static string ReadLicensedKey()
		{
			FileToPDFAutomation.cSettings objStoredSettings = new FileToPDFAutomation.cSettings();
			objStoredSettings.ReadSettings();
			if (string.IsNullOrEmpty(objStoredSettings.strLicenseXML))
			{
				return "";
			}
			XmlDocument objDoc = new XmlDocument();
			objDoc.XmlResolver = null;
			objDoc.LoadXml(objStoredSettings.strLicenseXML);
			XmlNodeList objNodeList = objDoc.GetElementsByTagName("Data");
			if (objNodeList.Count > 0 && objNodeList.Item(0).SelectSingleNode("key") != null)
			{
				return objNodeList.Item(0).SelectSingleNode("key").InnerText;
			}
			return "";
		}
	}
}
