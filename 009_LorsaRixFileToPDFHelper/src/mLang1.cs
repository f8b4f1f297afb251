/*
 * English interface strings for licensing, trial and registration messages. They are public static
 * fields rather than constants, so other code can replace them at run time, and readers always see
 * the current value.
 */
using Microsoft.VisualBasic;

namespace LorsaRix.FileToPDFHelper
{
	public partial class mLang1
	{
		public static string LANG_LICENSE_INFORMATION = "License Information";
		/// <summary>
		/// The 15-day figure is fixed text, not derived from any value.
		/// </summary>
		public static string LANG_TRAIL_EXTENDED = "The trial of this product is successfully extended to 15 more days";
		public static string LANG_LICENSE_APPLIED_SUCCESSFULLY = "License succesfully applied for all users of this product";

		/// <summary>
		/// [X] marks where a day count goes. The text holds no number itself, so the token appears
		/// as written unless it is replaced.
		/// </summary>
		public static string LANG_LICENSE_DESC = "This product can be evaluated for [X] days before you decide if the application meets your requirements. To use the application further, you need a valid license.";

		/// <summary>
		/// Uses the same [X] token as LANG_LICENSE_DESC.
		/// </summary>
		public static string LANG_DAYS_LEFT = "You have [X] days left to evaluate the product.";

		public static string LANG_REGISTER = "Register";

		public static string LANG_REGISTERED_EMAIL = "Registered Email";
		public static string LANG_REGISTREATION_KEY = "Registration Key";
		public static string LANG_ACTIVATE = "Activate";

		public static string LANG_PURCHASE_LICENSE = "Purchase Now";

		public static string LANG_LICENSE_NOTE = "NOTE: Registration requires a live connection to our server!";

		public static string LANG_LICENSE_ENTER_AGAIN = "Registered Email and license key are required fields!";
		public static string LANG_LICENSE_INVALID = "Invalid License Information!";

		public static string LANG_LICENSE_FAILED_POSSIBLE_REASON = "Possible Reason: Please check your internet connection!";
		public static string CONST_TEMPORARY_LICENSE_ALREADY_USED = "Sorry, the temporary license has already been used!";
		public static string LNGUNREG = "Unregistered version!";
		public static string LNGTRIALENDED = "The trial period is over! You need to register to use this application further!";

		public static string CONST_ATTENDTION_NEEDED = "Attention Needed!";
		public static string LANG_EXIT = "Exit";
		public static string LANG_RESET = "Reset";
	}
}
