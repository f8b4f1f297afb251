/*
 * Converts an image file to PDF using the global paper size, orientation and original-size
 * settings, choosing one of three routes by format. TIFF files go through a multipage converter,
 * and other iText-supported formats go through a single-image converter. If neither applies, or
 * the single-image output file is missing, the image is fitted into a PNG, wrapped in a temporary
 * HTML page and handed to Word automation. Both methods pass exceptions to the global error
 * handler and then return null.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using LorsaRix.AnyFileToPdf.My;
using System;


using LorsaRix.AnyFileToPdfHelper;

namespace LorsaRix.AnyFileToPdf
{
	public sealed class mExportToWordApp
	{

		public static string fncConvertImageToPDF(string imageName, string strImagePath, string strOutputFile)
		{
			string fncConvertImageToPDFRet = default(string);
			try
			{
				// Without global settings nothing is converted, and null is returned.
				if (mGlobal.objGlobalSettings == null)
				{
					return fncConvertImageToPDFRet;
				}
				string strHTMLOutput = "";
				int intPageSize = mGlobal.objGlobalSettings.intPaperSize;
				int intDefaultOrientation = mGlobal.objGlobalSettings.intPaperOrientation;
				// Swaps in a name that does not clash with an existing file, so every route writes
				// to a fresh path.
				strOutputFile = mFileHandling.GetFileNamePathWithoutOverwriting(strOutputFile);
				if (mFileFormats.IsTiffFile(strImagePath))
				{
					// The original-size flag becomes -1 when set and 0 when not: true gives 0 - 1
					// = -1.
					strOutputFile = new PdfManipulation2().ConvertMultipageTifftoPdf(strImagePath, strOutputFile, 0 - (mGlobal.objGlobalSettings.intUseImageOriginalSize ? 1 : 0), intPageSize, intDefaultOrientation);
					fncConvertImageToPDFRet = strOutputFile;
					return fncConvertImageToPDFRet;
				}
				else if (mFileFormats.IsiTextSupportedImageFormat(strImagePath))
				{
					strOutputFile = new PdfManipulation2().ImageToPDF(strImagePath, strOutputFile, imageName, 0 - (mGlobal.objGlobalSettings.intUseImageOriginalSize ? 1 : 0), intPageSize, intDefaultOrientation);
					// If the iText route leaves no file, control falls through to the HTML route
					// below instead of returning.
					if (MyProject.Computer.FileSystem.FileExists(strOutputFile))
					{
						fncConvertImageToPDFRet = strOutputFile;
						return fncConvertImageToPDFRet;
					}
				}
				int intBestFitWidth = 0;
				int intBestFitHeight = 0;
				string strBestFitTempFilePath = mBestFitImage.ProcessImageToPNG(strImagePath, ref intBestFitWidth, ref intBestFitHeight, 0 - (mGlobal.objGlobalSettings.intUseImageOriginalSize ? 1 : 0), intPageSize);
				// An empty path means the PNG step produced nothing, and the method then returns
				// an empty string rather than null.
				if (Operators.CompareString(strBestFitTempFilePath, "", false) != 0)
				{
					strHTMLOutput = SaveImageToHTMLFile(imageName, strBestFitTempFilePath, intBestFitWidth, intBestFitHeight, strOutputFile);
				}
				fncConvertImageToPDFRet = strHTMLOutput;

				return fncConvertImageToPDFRet;
			}
			catch (Exception exc)
			{
				mErrorHandling.subGlobalErrorHandler(exc.Message, exc.HResult, -1, "FileToPDFMain.fncConvertImageToPDF");
			}
			return fncConvertImageToPDFRet;
		}


		public static string SaveImageToHTMLFile(string imageName, string strImagePath, int bestFitWidth, int bestFitHeight, string strOutputFile)
		{
			string SaveImageToHTMLFileRet = default(string);
			try
			{
				string strHTMLOutput = "";
				// A GUID file name keeps each call's temporary page distinct inside the shared
				// temp folder.
				string strTempFilePath = mFileHandling.fncClearEndSlash(mFileHandling.GetWindowsTempFolder()) + "\\" + mFileHandling.GenerateGUID() + ".htm";
                string strFileContent = "<html>";
                strFileContent += "\r\n<head>";
                strFileContent += "\r\n<meta http-equiv=\"Content-Type\" content=\"text/html; charset=utf-8\">";
                strFileContent += "\r\n<title>Image</title>";
                strFileContent += "\r\n</head>";
                strFileContent += "\r\n<body>";
                strFileContent += "\r\n<p>";
                // A width of 0 means no best-fit size was supplied, so the image keeps its natural
                // dimensions.
                if (bestFitWidth == 0)
                {
                    strFileContent = strFileContent + "\r\n<img border=\"0\" src=\"" + strImagePath + "\">";
                }
                else
                {
                    strFileContent = strFileContent + "\r\n<img border=\"0\" src=\"" + strImagePath + "\" width=\"" + Conversions.ToString(bestFitWidth) + "\" height=\"" + Conversions.ToString(bestFitHeight) + "\">";
                }
                strFileContent += "\r\n</p>";
                strFileContent += "\r\n</body>";
                strFileContent += "\r\n</html>";

                // Written as UTF-8, which the utf-8 meta declares.
                MyProject.Computer.FileSystem.WriteAllText(strTempFilePath, strFileContent, false, System.Text.Encoding.UTF8);
				if (Operators.CompareString(strTempFilePath, "", false) != 0)
				{
					if (MyProject.Computer.FileSystem.FileExists(strTempFilePath))
					{
                        // The value returned by the Word conversion becomes this method's result;
                        // it stays empty if the temporary page does not exist.
                        strHTMLOutput = mWordAutomation.fncConvertRTF2WordDocuments(strTempFilePath, strOutputFile, true, -2, bestFitWidth, bestFitHeight, 0f, -2);
					}
				}
				// Deletion failures are ignored so that a leftover temporary file does not discard
				// a finished conversion.
				try
				{
					MyProject.Computer.FileSystem.DeleteFile(strTempFilePath);
				}
				catch (Exception)
				{
				}
				SaveImageToHTMLFileRet = strHTMLOutput;
				return SaveImageToHTMLFileRet;
			}
			catch (Exception exc)
			{
				mErrorHandling.subGlobalErrorHandler(exc.Message, exc.HResult, -1, "FileToPDFMain.SaveImageToHTMLFile");
			}
			return SaveImageToHTMLFileRet;
		}
	}
}
