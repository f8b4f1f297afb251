using System;
using System.Drawing;
using System.Drawing.Imaging;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.FileToPDFHelper
{
	/// <summary>
	/// Multi-page TIFF files.
	/// </summary>
	public partial class mTIFF
	{
		/// <summary>
		/// Writes each page of the TIFF as a TIFF of its own into strOutputFolder, named after the
		/// file and the page: "scan.tif" gives "scan_001.tif", "scan_002.tif" ... Returns the number
		/// of pages written.
		/// </summary>
		public static int SplitMultiTIFF(string strTiffFile, string strOutputFolder)
		{
			int intPages = 0;
			try
			{
				string strName = mFileHandling.GetFileNameWithoutExtension(strTiffFile);
				using (Image objTiff = Image.FromFile(strTiffFile.Replace('\\', System.IO.Path.DirectorySeparatorChar)))
				{
					int intFrames = objTiff.GetFrameCount(FrameDimension.Page);
					for (int intFrame = 0; intFrame < intFrames; intFrame++)
					{
						objTiff.SelectActiveFrame(FrameDimension.Page, intFrame);
						string strPageFile = mFileHandling.fncClearEndSlash(strOutputFolder) + "\\" + strName + "_" + (intFrame + 1).ToString("000") + ".tif";
						// A copy holds the active page alone; the TIFF itself would be written with all its pages.
						using (Bitmap objPage = new Bitmap(objTiff))
						{
							objPage.Save(strPageFile.Replace('\\', System.IO.Path.DirectorySeparatorChar), ImageFormat.Tiff);
						}
						intPages += 1;
					}
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "mTIFF.SplitMultiTIFF");
				ProjectData.ClearProjectError();
			}
			return intPages;
		}
	}
}
