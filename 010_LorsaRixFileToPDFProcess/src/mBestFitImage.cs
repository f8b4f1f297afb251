/*
 * Loads an image file with FreeImage, optionally fits it to a paper size, shrinks it to the
 * maximum point dimensions, and returns the path to a PNG copy in the Windows temp folder (or, for
 * web image types, the original path). ProcessImageToPNG drives the flow, and each time ScaleImage
 * returns a resized copy it swaps in that copy and disposes the previous bitmap. ConvertToPNG
 * writes the final bitmap. Failures go to the global error handler and return null, while
 * ReadImageWidth only returns false.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using FreeImageAPI;
using LorsaRix.FileToPDFHelper;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.FileToPDFProcess
{
	[StandardModule]
	public sealed class mBestFitImage
	{
		/// <summary>
		/// The ref sizes are set only when a bitmap loads; otherwise they keep the caller's values
		/// and the method returns an empty string.
		/// </summary>
		public static string ProcessImageToPNG(string strImagePath, ref int bestFitWidth, ref int bestFitHeight, int intOriginalSizeImage = -2, int intPaperSize = -2)
		{
			try
			{
				string text = "";
				Bitmap bitmap = null;
				FREE_IMAGE_FORMAT freeImageFormat = FREE_IMAGE_FORMAT.FIF_BMP;
				// RAW files try the full display decode first and fall back to the embedded
				// preview; the format is reset because the ref argument may have been changed by
				// the first attempt.
				if (mFileExtension.IsFreeImageRAW(strImagePath))
				{
					freeImageFormat = FREE_IMAGE_FORMAT.FIF_RAW;
					try
					{
						bitmap = FreeImage.LoadBitmap(strImagePath, FREE_IMAGE_LOAD_FLAGS.RAW_DISPLAY, ref freeImageFormat);
					}
					catch (Exception)
					{
					}
					if (bitmap == null)
					{
						freeImageFormat = FREE_IMAGE_FORMAT.FIF_RAW;
						try
						{
							bitmap = FreeImage.LoadBitmap(strImagePath, FREE_IMAGE_LOAD_FLAGS.RAW_PREVIEW, ref freeImageFormat);
						}
						catch (Exception)
						{
						}
					}
				}
				else
				{
					FREE_IMAGE_LOAD_FLAGS loadFlags = FREE_IMAGE_LOAD_FLAGS.DEFAULT;
					try
					{
						// If detection throws, the format stays FIF_BMP for the load below.
						freeImageFormat = mMain.getFreeImageFormat(strImagePath, ref loadFlags);
					}
					catch (Exception)
					{
					}
					try
					{
						bitmap = FreeImage.LoadBitmap(strImagePath, FREE_IMAGE_LOAD_FLAGS.DEFAULT, ref freeImageFormat);
					}
					catch (Exception)
					{
					}
				}
				if (bitmap != null)
				{
					// The -2 default becomes 1, so only an explicit 0 triggers paper fitting.
					if (intOriginalSizeImage == -2)
					{
						intOriginalSizeImage = 1;
					}
					if (intOriginalSizeImage == 0)
					{
						try
						{
							iTextSharp.text.Rectangle paperSize = mSupportingFunctions.GetImageSize(intPaperSize);
							Bitmap originalBitmap = bitmap;
							// ScaleImage takes height before width, so the paper height is passed
							// first.
							bitmap = (Bitmap)ScaleImage(bitmap, checked((int)Math.Round((double)paperSize.Height)), checked((int)Math.Round((double)paperSize.Width)));
							originalBitmap.Dispose();
						}
						catch (Exception)
						{
						}
					}
					try
					{
						bestFitWidth = bitmap.Width;
						bestFitHeight = bitmap.Height;
					}
					catch (Exception)
					{
					}
					// A non-short-circuit OR is used here, so the image is rescaled when either
					// dimension reaches or passes its limit.
					if (bestFitWidth >= mWordAutomation.CONST_POINTS_MAX_WIDTH | bestFitHeight >= mWordAutomation.CONST_POINTS_MAX_HEIGHT)
					{
						try
						{
							iTextSharp.text.Rectangle maxSize = new iTextSharp.text.Rectangle(mWordAutomation.CONST_POINTS_MAX_WIDTH, mWordAutomation.CONST_POINTS_MAX_HEIGHT);
							Bitmap unscaledBitmap = bitmap;
							bitmap = (Bitmap)ScaleImage(bitmap, checked((int)Math.Round((double)maxSize.Height)), checked((int)Math.Round((double)maxSize.Width)));
							unscaledBitmap.Dispose();
							bestFitWidth = bitmap.Width;
							bestFitHeight = bitmap.Height;
						}
						catch (Exception)
						{
						}
					}
					// Web image types keep the source file, so any scaling above only changes the
					// reported sizes and no PNG is written.
					if (mFileExtension.IsWebImages(strImagePath))
					{
						text = strImagePath;
					}
					else
					{
						text = ConvertToPNG(bitmap);
					}
					try
					{
						bitmap.Dispose();
					}
					catch (Exception)
					{
					}
					bitmap = null;
				}
				Information.Err().Clear();
				return text;
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description + "\r\nfile=" + strImagePath, Information.Err().Number, Information.Erl(), "mBestFitImage.ProcessImageToPNG");
				ProjectData.ClearProjectError();
				return null;
			}
		}

		public static string ConvertToPNG(Bitmap m_bmp)
		{
			try
			{
				// Each call writes a new file with a fresh GUID name, so repeated conversions
				// never overwrite each other.
				string text = mPDFMerger.fncClearEndSlash(mFileHandling.GetWindowsTempFolder()) + "\\" + mFileHandling.GenerateGUID() + ".png";
				FreeImage.SaveBitmap(m_bmp, text, FREE_IMAGE_SAVE_FLAGS.PNG_Z_DEFAULT_COMPRESSION);
				string result = text;
				return result;
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "mBestFitImage.ConvertToPNG");
				ProjectData.ClearProjectError();
				return null;
			}
		}

		public static Image ScaleImage(Image OldImage, int TargetHeight, int TargetWidth)
		{
			try
			{
				// Example: a 4000x3000 image with a target height of 800 and width of 600 first
				// gets 800 high and 1067 wide, then is fitted to the width as 600x450. A zero
				// source height makes the conversion throw, so null is returned.
				int tempHeight = TargetHeight;
				int tempWidth = System.Convert.ToInt32(System.Math.Round((double)tempHeight / OldImage.Height * OldImage.Width));
				// An image wider than the target is fitted to it; a narrower one keeps its own size
				// unless it is taller than TargetHeight, when the height-based size above is used.
				if (OldImage.Width > TargetWidth)
				{
					if (tempWidth > TargetWidth)
					{
						tempWidth = TargetWidth;
						tempHeight = System.Convert.ToInt32(System.Math.Round((double)tempWidth / OldImage.Width * OldImage.Height));
					}
				}
				else if (OldImage.Height <= TargetHeight)
				{
					tempWidth = OldImage.Width;
					tempHeight = OldImage.Height;
				}
				// This returns a new resized bitmap and leaves OldImage for the caller to dispose.
				Image result = new Bitmap(OldImage, tempWidth, tempHeight);
				return result;
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "mBestFitImage.ScaleImage");
				ProjectData.ClearProjectError();
				return null;
			}
		}

		public static bool ReadImageWidth(string strImageFile, ref float TiffWidth, ref float TiffHeight)
		{
			try
			{
				using (FileStream fileStream = new FileStream(strImageFile, FileMode.Open, FileAccess.Read))
				{
					// Image data is not validated, so only the header needs to be read to get the
					// size.
					using (Image image = Image.FromStream(fileStream, false, false))
					{
						TiffWidth = image.Width;
						TiffHeight = image.Height;
					}
				}
				return true;
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				// Failures are cleared silently without reporting, and the ref sizes are left
				// unchanged.
				Information.Err().Clear();
				ProjectData.ClearProjectError();
				return false;
			}
		}
	}
}
