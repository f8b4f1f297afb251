using System.Drawing;

namespace LorsaRix.FileToPDFHelper
{
	public enum ShellIconSize
	{
		SmallIcon = 0,
		LargeIcon = 1,
		// Any File to PDF's name.
		SmallIconSize = SmallIcon
	}

	/// <summary>
	/// The icon the system shows for files of a given extension, as the file lists show it. The
	/// e-mail helper (005) finds it.
	/// </summary>
	public class FileAssociatedIcon
	{
		/// <summary>
		/// strExtension with or without its dot; the icon 16 (small) or 32 pixels wide, or null
		/// when the system has none.
		/// </summary>
		public static Icon GetIconForExtension(string strExtension, ShellIconSize enSize)
		{
			return PeldeNor.EmailToPDFHelper.FileAssociatedIcon.GetIconForExtension(strExtension, (PeldeNor.EmailToPDFHelper.ShellIconSize)(int)enSize);
		}
	}
}
