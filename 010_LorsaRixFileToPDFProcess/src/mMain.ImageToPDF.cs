/*
 * Converts one picture file to PDF by one of three routes, and maps file extensions to FreeImage
 * formats and load flags. fncConvertImageToPDF sends TIFF files to a multipage TIFF converter and
 * tries a direct image-to-PDF call for formats that pass the iText check. Anything still
 * unconverted is rescaled to PNG and handed to SaveImageToHTMLFile, which wraps it in a temporary
 * HTML page and passes that page to the Word automation converter. Every route reads paper size,
 * orientation and the original-size flag from mGlobal.objGlobalSettings. Each method catches its
 * own exceptions, reports them to mErrorHandling.subGlobalErrorHandler and returns a fallback
 * value instead of throwing.
 */
using System;
using FreeImageAPI;
using LorsaRix.FileToPDFHelper;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using FileSystem = Microsoft.VisualBasic.FileIO.FileSystem;

namespace LorsaRix.FileToPDFProcess;

public partial class mMain
{
    /// <summary>
    /// Returns the output path on success and "" when neither the direct route nor the HTML route
    /// yields a file. Returns null when an exception is caught.
    /// </summary>
    public static string fncConvertImageToPDF(string imageName, string strImagePath, string strOutputFile)
    {
        string fncConvertImageToPDF;
        try
        {
            fncConvertImageToPDF = "";

            // Multipage TIFFs go straight to the TIFF converter, and the output path is returned
            // once that call comes back.
            if (mFileExtension.IsTiffFile(strImagePath))
            {
                PdfManipulation2 objPDFManipulation;
                objPDFManipulation = new PdfManipulation2();
                // The original-size flag becomes a VB-style integer: true gives 1 * -1 = -1 and
                // false gives 0 * -1 = 0. The same conversion is used on all three routes.
                objPDFManipulation.ConvertMultipageTifftoPdf(strImagePath, strOutputFile, (mGlobal.objGlobalSettings.intOriginalSize ? 1 : 0) * -1, mGlobal.objGlobalSettings.intPaperSize, mGlobal.objGlobalSettings.intPaperOrientation);
                objPDFManipulation = null;
                fncConvertImageToPDF = strOutputFile;
            }
            else
            {
                bool blnConverted = false;

                // Images that fail this format check skip the direct route, leave blnConverted
                // false and go to the PNG and HTML route.
                if (mFileExtension.IsiTextSupportedImageFormat(strImagePath))
                {
                    PdfManipulation2 objPDFManipulation;
                    objPDFManipulation = new PdfManipulation2();
                    // A false result is remembered so the check below fails and the picture falls
                    // through to the HTML route instead of being reported as converted.
                    bool blnDirectConverted = true;
                    if ((bool)(objPDFManipulation.ImageToPDF(strImagePath, strOutputFile, imageName, (mGlobal.objGlobalSettings.intOriginalSize ? 1 : 0) * -1, mGlobal.objGlobalSettings.intPaperSize, mGlobal.objGlobalSettings.intPaperOrientation) == false))
                    {
                        blnDirectConverted = false;
                    }
                    objPDFManipulation = null;

                    // Success needs both a true return from ImageToPDF and the output file on
                    // disk. If either fails, blnConverted stays false and the HTML route runs.
                    if (blnDirectConverted && (bool)(FileSystem.FileExists(strOutputFile) == true))
                    {
                        fncConvertImageToPDF = strOutputFile;
                        blnConverted = true;
                    }
                }

                if (!blnConverted)
                {
                    int intBestFitWidth = 0;
                    int intBestFitHeight = 0;
                    string strImageName;
                    // ProcessImageToPNG fills intBestFitWidth and intBestFitHeight through ref.
                    // Both start at 0, and if the width is still 0, SaveImageToHTMLFile writes the
                    // img tag without size attributes.
                    strImageName = mBestFitImage.ProcessImageToPNG(strImagePath, ref intBestFitWidth, ref intBestFitHeight, (mGlobal.objGlobalSettings.intOriginalSize ? 1 : 0) * -1, mGlobal.objGlobalSettings.intPaperSize);
                    // A null or empty name means no PNG was produced, so the function returns the
                    // "" set at the start.
                    if (!string.IsNullOrEmpty(strImageName))
                    {
                        fncConvertImageToPDF = SaveImageToHTMLFile(imageName, strImageName, intBestFitWidth, intBestFitHeight, strOutputFile, mGlobal.objGlobalSettings.intPaperSize, mGlobal.objGlobalSettings.intPaperOrientation, mGlobal.objGlobalSettings.intPDFOptimizedFor);
                    }
                }
            }

            return fncConvertImageToPDF;
        }
        catch (Exception e)
        {
            ProjectData.SetProjectError(e);
            // The error is registered, reported with this method's label and then cleared, so
            // control falls through to return null instead of rethrowing.
            mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.fncConvertImageToPDF");
            Information.Err().Clear();
        }

        return null;
    }

    /// <summary>
    /// Returns whatever path fncConvertRTF2WordDocuments gives back, or "" if the temporary page is
    /// not found, or null after a caught exception. The -2 defaults are passed unchanged to the
    /// converter.
    /// </summary>
    public static string SaveImageToHTMLFile(
        string imageName,
        string strImagePath,
        int bestFitWidth,
        int bestFitHeight,
        string strOutputFile,
        int intPaperSize = -2,
        int intPaperOrientation = -2,
        int intOptimizedPDFFor = -2)
    {
        string SaveImageToHTMLFile = null;
        try
        {
            string strOutputFile2 = "";
            string strTempFile;
            string strContent;
            
            // A width of 0 means no best-fit size, and in that case bestFitHeight is not read at
            // all. With a width of 800 and a height of 600, the else branch writes width="800"
            // height="600" into the img tag.
            if ((bestFitWidth.Equals(0)))
            {
                strContent = "<html>" +
                             "\r\n<head>" + "\r\n" +
                             "<meta http-equiv=\"Content-Type\" content=\"text/html; charset=utf-8\">" +
                             "\r\n" + "<title>Image</title>" +
                             "\r\n" + "</head>" +
                             "\r\n" + "<body>" +
                             "\r\n" + "<p>" +
                             "\r\n" + "<img border=\"0\" src=\"" + strImagePath + "\">" +
                             "\r\n" + "</p>" +
                             "\r\n" + "</body>" +
                             "\r\n" + "</html>";
            }
            else
            {
                strContent = "<html>" +
                             "\r\n<head>" + "\r\n" +
                             "<meta http-equiv=\"Content-Type\" content=\"text/html; charset=utf-8\">" +
                             "\r\n" + "<title>Image</title>" +
                             "\r\n" + "</head>" +
                             "\r\n" + "<body>" +
                             "\r\n" + "<p>" +
                             "\r\n" + "<img border=\"0\" src=\"" + strImagePath + "\"" + " " + "width=\"" + bestFitWidth + "\"" + " " + "height=\"" + bestFitHeight + "\">" +
                             "\r\n" + "</p>" +
                             "\r\n" + "</body>" +
                             "\r\n" + "</html>";
            }

            // The trailing slash is trimmed from the temp folder before a backslash, a new GUID
            // and ".htm" are appended, so each call writes its own page.
            strTempFile = mPDFMerger.fncClearEndSlash(mFileHandling.GetWindowsTempFolder()) + @"\" + mFileHandling.GenerateGUID() + ".htm";

            // The false argument overwrites any existing file instead of appending to it.
            FileSystem.WriteAllText(strTempFile, strContent, false);

            if ((bool)(strTempFile != ""))
            {
                if (FileSystem.FileExists(strTempFile) == true)
                {
                    // The Word automation routine converts the page and also receives the best-fit
                    // size, paper size, orientation and optimization setting. Its return value
                    // becomes this method's result.
                    strOutputFile2 = mWordAutomation.fncConvertRTF2WordDocuments(strTempFile, strOutputFile, false, intPaperSize, intPaperOrientation, bestFitWidth, bestFitHeight, intOptimizedPDFFor);
                }
            }

            try
            {
                // The page is deleted whether or not the converter returned a path. A failed
                // delete is cleared and ignored, so it cannot discard a result that was already
                // produced.
                FileSystem.DeleteFile(strTempFile);
            }
            catch (Exception e)
            {
                Information.Err().Clear();
            }

            SaveImageToHTMLFile = strOutputFile2;
        }
        catch (Exception e)
        {

            ProjectData.SetProjectError(e);
            mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.SaveImageToHTMLFile");
            Information.Err().Clear();
        }

        return SaveImageToHTMLFile;
    }

    /// <summary>
    /// Maps the extension to a FreeImage format and sets the matching load flags through intLoad.
    /// Unknown or missing extensions give FIF_UNKNOWN with DEFAULT flags, and a caught exception
    /// returns FIF_BMP.
    /// </summary>
    public static FREE_IMAGE_FORMAT getFreeImageFormat(string strFile, ref FREE_IMAGE_LOAD_FLAGS intLoad)
    {
        FREE_IMAGE_FORMAT getFreeImageFormat = FREE_IMAGE_FORMAT.FIF_BMP;
        try
        {
            string strFileType;
            strFileType = mFileHandling.GetExtensionNameWithoutDotFromFileName(strFile);
            // The flags are reset to DEFAULT first, so only the cases that set their own flag
            // change them: jpeg, pcd, png, tiff, gif and raw.
            intLoad = FREE_IMAGE_LOAD_FLAGS.DEFAULT;

            FREE_IMAGE_FORMAT format;
            // A null extension becomes "" and falls to the default case. LCase makes the match
            // case-insensitive, so "JPG" is matched as "jpg".
            switch (Strings.LCase(strFileType ?? ""))
            {
                case "bmp":
                    format = FREE_IMAGE_FORMAT.FIF_BMP;
                    break;

                case "ico":
                    format = FREE_IMAGE_FORMAT.FIF_ICO;
                    break;

                case "jpg":
                case "jpeg":
                    format = FREE_IMAGE_FORMAT.FIF_JPEG;
                    intLoad = FREE_IMAGE_LOAD_FLAGS.JPEG_ACCURATE;
                    break;

                case "jng":
                    format = FREE_IMAGE_FORMAT.FIF_JNG;
                    break;

                case "koa":
                    format = FREE_IMAGE_FORMAT.FIF_KOALA;
                    break;

                case "lbm":
                    format = FREE_IMAGE_FORMAT.FIF_LBM;
                    break;

                // "iff" maps to the same LBM format as "lbm".
                case "iff":
                    format = FREE_IMAGE_FORMAT.FIF_LBM;
                    break;

                case "mng":
                    format = FREE_IMAGE_FORMAT.FIF_MNG;
                    break;

                case "pbm":
                    format = FREE_IMAGE_FORMAT.FIF_PBM;
                    break;

                case "pcx":
                    format = FREE_IMAGE_FORMAT.FIF_PCX;
                    break;

                case "pcd":
                    format = FREE_IMAGE_FORMAT.FIF_PCD;
                    intLoad = FREE_IMAGE_LOAD_FLAGS.PCD_BASE;
                    break;

                case "png":
                    format = FREE_IMAGE_FORMAT.FIF_PNG;
                    intLoad = FREE_IMAGE_LOAD_FLAGS.PNG_IGNOREGAMMA;
                    break;

                case "ppm":
                    format = FREE_IMAGE_FORMAT.FIF_PPM;
                    break;

                case "ras":
                    format = FREE_IMAGE_FORMAT.FIF_RAS;
                    break;

                case "tga":
                    format = FREE_IMAGE_FORMAT.FIF_TARGA;
                    break;

                case "tif":
                case "tiff":
                    format = FREE_IMAGE_FORMAT.FIF_TIFF;
                    intLoad = FREE_IMAGE_LOAD_FLAGS.TIFF_CMYK;
                    break;

                case "wbmp":
                    format = FREE_IMAGE_FORMAT.FIF_WBMP;
                    break;

                case "psd":
                    format = FREE_IMAGE_FORMAT.FIF_PSD;
                    break;

                case "cut":
                    format = FREE_IMAGE_FORMAT.FIF_CUT;
                    break;

                case "xbm":
                    format = FREE_IMAGE_FORMAT.FIF_XBM;
                    break;

                case "xpm":
                    format = FREE_IMAGE_FORMAT.FIF_XPM;
                    break;

                case "dds":
                    format = FREE_IMAGE_FORMAT.FIF_DDS;
                    break;

                case "gif":
                    format = FREE_IMAGE_FORMAT.FIF_GIF;
                    intLoad = FREE_IMAGE_LOAD_FLAGS.GIF_LOAD256;
                    break;

                case "hdr":
                    format = FREE_IMAGE_FORMAT.FIF_HDR;
                    break;

                case "sgi":
                    format = FREE_IMAGE_FORMAT.FIF_SGI;
                    break;

                case "j2k":
                    format = FREE_IMAGE_FORMAT.FIF_J2K;
                    break;

                case "jp2":
                    format = FREE_IMAGE_FORMAT.FIF_JP2;
                    break;

                case "pfm":
                    format = FREE_IMAGE_FORMAT.FIF_PFM;
                    break;

                case "pict":
                case "pic":
                    format = FREE_IMAGE_FORMAT.FIF_PICT;
                    break;

                case "raw":
                    format = FREE_IMAGE_FORMAT.FIF_RAW;
                    intLoad = FREE_IMAGE_LOAD_FLAGS.RAW_DISPLAY;
                    break;

                default:
                    format = FREE_IMAGE_FORMAT.FIF_UNKNOWN;
                    break;
            }

            // The result is assigned only after the switch finishes, so an exception before this
            // point leaves the FIF_BMP start value.
            getFreeImageFormat = format;
        }
        catch (Exception e)
        {
            ProjectData.SetProjectError(e);
            mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "FileToPDFMain.getFreeImageFormat");
            // After the error is cleared, the method returns FIF_BMP, and intLoad keeps whatever
            // value it was last given.
            ProjectData.ClearProjectError();
        }

        return getFreeImageFormat;
    }
}
