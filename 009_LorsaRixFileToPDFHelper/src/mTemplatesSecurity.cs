using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.FileToPDFHelper
{
	/// <summary>
	/// Reads the security profiles (.sprofile) that frmSecurity.SaveSecurityTemplate writes: root
	/// F2PDF with ENABLEREADPASSWORD, READPASSWORD, ENABLERESTRICTION, EDITPASSWORD, PRINTING, CHANGES,
	/// COPYING, ANNOTATIONS, ASSEMBLY, ACCESSIBILITY and FORMS, flags as -1 or 0. The e-mail helper
	/// (005) writes the same format and its reader reads it.
	/// </summary>
	public partial class mTemplatesSecurity
	{
		/// <summary>
		/// A missing or unreadable file gives no security.
		/// </summary>
		public static mSettings.sPDFSecurity LoadTemplateSecurity(string strTemplateFile)
		{
			mSettings.sPDFSecurity PDFSecurity = new mSettings.sPDFSecurity();
			try
			{
				PeldeNor.EmailToPDFHelper.mSecurityWatermark.sPDFSecurity objProfile = PeldeNor.EmailToPDFHelper.mTemplatesSecurity.LoadTemplateSecurity(strTemplateFile);
				PDFSecurity.blnOpenPassword = objProfile.blnOpenPassword;
				PDFSecurity.strOpenPassword = objProfile.strOpenPassword;
				PDFSecurity.blnPermissionsPassword = objProfile.blnPermissionsPassword;
				PDFSecurity.strPermissionsPassword = objProfile.strPermissionsPassword;
				PDFSecurity.blnAllowPrinting = objProfile.blnAllowPrinting;
				PDFSecurity.blnAllowChanges = objProfile.blnAllowChanges;
				PDFSecurity.blnAllowCopy = objProfile.blnAllowCopy;
				PDFSecurity.blnAllowAnnotation = objProfile.blnAllowAnnotation;
				PDFSecurity.blnAllowAssembly = objProfile.blnAllowAssembly;
				PDFSecurity.blnAllowAccessibility = objProfile.blnAllowAccessibility;
				PDFSecurity.blnAllowFormFilling = objProfile.blnAllowFormFilling;
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "mTemplatesSecurity.LoadTemplateSecurity");
				ProjectData.ClearProjectError();
			}
			return PDFSecurity;
		}
	}
}
