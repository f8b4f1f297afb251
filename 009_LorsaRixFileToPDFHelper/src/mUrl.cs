namespace LorsaRix.FileToPDFHelper
{
	/// <summary>
	/// Opens the maker's web pages in the default browser: the product's site (as the options
	/// dialog knows it) and the vendor's shop (as the settings' upgrade links know it).
	/// </summary>
	public partial class mUrl
	{
		private const string PRODUCT_SITE = "http://lorsarix.example/";
		private const string VENDOR_SITE = "http://www.vendor.example/";

		public static void ProductUrl()
		{
			mFileHandling.ExecuteShell(PRODUCT_SITE);
		}

		public static void PurchaseUrl()
		{
			mFileHandling.ExecuteShell(VENDOR_SITE);
		}

		/// <summary>
		/// The questions and answers are on the product's site.
		/// </summary>
		public static void KbUrl()
		{
			mFileHandling.ExecuteShell(PRODUCT_SITE);
		}

		/// <summary>
		/// A new version is downloaded from the product's site.
		/// </summary>
		public static void DownloadUrl()
		{
			mFileHandling.ExecuteShell(PRODUCT_SITE);
		}
	}
}
