using System;
using System.Collections.Generic;
using System.IO;
using iTextSharp.text;
using iTextSharp.text.pdf;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.util;

namespace LorsaRix.FileToPDFHelper
{
    /// <summary>
    /// The PDF steps after conversion, done with iTextSharp: merging with bookmarks, embedding files,
    /// page numbers, footer caption and file name, watermark and password. A path may carry the
    /// ".PASSWORD" marker, which names a copied PDF that may be password protected; the marker is
    /// removed before the file is opened, and a protected file is left as it is.
    /// </summary>
    public partial class mPDFMerger
    {
        private const string PASSWORD_MARKER = ".PASSWORD";
        // Header and footer text is set in 9 point Helvetica. The file name sits on the line nearest
        // the page edge, page numbers and the caption one line further in, so they never overlap.
        private const float TEXT_SIZE = 9f;
        private const float FILE_NAME_MARGIN = 10f;
        private const float FOOTER_MARGIN = 22f;
        private const float SIDE_MARGIN = 20f;

        /// <summary>
        /// Removes one trailing slash or backslash, as 009's mFileHandling does: "C:\Temp\" gives "C:\Temp".
        /// </summary>
        public static string fncClearEndSlash(string strPath)
        {
            return FileToPDFHelper.mFileHandling.fncClearEndSlash(strPath);
        }

        /// <summary>
        /// Merges the PDFs of strPdfFiles, in order, into strDestinationPdfFile. With the Add Bookmarks setting,
        /// the first page of each file gets a bookmark named by the line of strFileNames (a CRLF list) at the same
        /// position; a file without a line gets none. Missing and blank entries are skipped. A password protected
        /// file is left out when the Ignore setting is on, otherwise it is embedded whole into the result. With
        /// blnAppendToExistingPdf the destination is an existing PDF listed among the inputs, and the files
        /// embedded in it are kept. Once the result is written, the inputs other than the destination are deleted
        /// unless blnKeepSourceFiles is set. Returns true when the merge ran, also when no readable page was found
        /// and nothing was written or deleted; false after an error.
        /// </summary>
        public static bool PerformPDFMerger(string[] strPdfFiles, string strFileNames, string strDestinationPdfFile, bool blnAppendToExistingPdf, bool blnKeepSourceFiles)
        {
            bool PerformPDFMergerRet = false;
            try
            {
                string[] arrFileNames = Strings.Split(strFileNames, "\r\n");
                var lstProtectedFiles = new List<string>();
                var lstBookmarks = new List<INullValueDictionary<string, object>>();
                var objOutput = new MemoryStream();
                var objDocument = new Document();
                PdfCopy objCopy = null;
                int intPageCount = 0;

                for (int intIndex = 0; intIndex < strPdfFiles.Length; intIndex++)
                {
                    string strPdfFile = Strings.Replace(strPdfFiles[intIndex], PASSWORD_MARKER, "");
                    if (Operators.CompareString(strPdfFile, "", false) == 0 || !File.Exists(strPdfFile))
                    {
                        continue;
                    }

                    PdfReader objReader = OpenPdfReader(strPdfFile, "");
                    if (objReader == null)
                    {
                        if (FileToPDFHelper.mGlobal.objGlobalSettings.intIgnorePassword == 0)
                        {
                            lstProtectedFiles.Add(strPdfFile);
                        }
                        continue;
                    }

                    // The writer is started with the first readable file, because a document without
                    // pages cannot be closed.
                    if (objCopy == null)
                    {
                        objCopy = new PdfCopy(objDocument, objOutput);
                        objDocument.Open();
                    }

                    for (int intPage = 1; intPage <= objReader.NumberOfPages; intPage++)
                    {
                        objCopy.AddPage(objCopy.GetImportedPage(objReader, intPage));
                    }

                    string strTitle = intIndex < arrFileNames.Length ? arrFileNames[intIndex] : "";
                    if (FileToPDFHelper.mGlobal.objGlobalSettings.intAddBookmark != 0 && Operators.CompareString(strTitle, "", false) != 0)
                    {
                        if (FileToPDFHelper.mGlobal.objGlobalSettings.intFilterFileExtension != 0)
                        {
                            strTitle = FileToPDFHelper.mFileHandling.GetFileNameWithoutExtension(strTitle);
                        }

                        var objBookmark = new NullValueDictionary<string, object>();
                        objBookmark["Title"] = strTitle;
                        objBookmark["Action"] = "GoTo";
                        objBookmark["Page"] = Conversions.ToString(intPageCount + 1) + " Fit";
                        lstBookmarks.Add(objBookmark);
                    }

                    if (blnAppendToExistingPdf && Operators.CompareString(Strings.LCase(strPdfFile), Strings.LCase(strDestinationPdfFile), false) == 0)
                    {
                        CopyEmbeddedFiles(objReader, objCopy);
                    }

                    intPageCount += objReader.NumberOfPages;
                    objCopy.FreeReader(objReader);
                    objReader.Close();
                }

                if (objCopy != null)
                {
                    if (lstBookmarks.Count > 0)
                    {
                        objCopy.Outlines = lstBookmarks;
                        objCopy.ViewerPreferences = PdfWriter.PageModeUseOutlines;
                    }

                    objDocument.Close();
                    // The destination may be one of the inputs; every input was read into memory, so it
                    // can be overwritten now.
                    File.WriteAllBytes(strDestinationPdfFile, objOutput.ToArray());

                    if (lstProtectedFiles.Count > 0)
                    {
                        EmbedAttachmentToExistingPdfFile(strDestinationPdfFile, lstProtectedFiles.ToArray(), "", 1, "");
                    }

                    if (!blnKeepSourceFiles)
                    {
                        foreach (string strSourceFile in strPdfFiles)
                        {
                            string strPdfFile = Strings.Replace(strSourceFile, PASSWORD_MARKER, "");
                            if (Operators.CompareString(strPdfFile, "", false) != 0 && Operators.CompareString(Strings.LCase(strPdfFile), Strings.LCase(strDestinationPdfFile), false) != 0)
                            {
                                FileToPDFHelper.mFileHandling.SafeFileDelete(strPdfFile);
                            }
                        }
                    }
                }

                PerformPDFMergerRet = true;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description + "\r\ndestination=" + strDestinationPdfFile, Information.Err().Number, Information.Erl(), "mPDFMerger.PerformPDFMerger");
                ProjectData.ClearProjectError();
            }

            return PerformPDFMergerRet;
        }

        /// <summary>
        /// Embeds the existing files of strAttachments into the PDF as file attachments and opens the PDF on its
        /// attachments panel. Each is shown under the line of strNames (a CRLF list) at its position, or under its
        /// own file name when that line is missing or empty, and described as "Attachment n", counting from
        /// intFirstNumber. strPassword opens a protected PDF; a PDF that stays closed is not changed. Returns the
        /// PDF's path without the ".PASSWORD" marker, or null after an error.
        /// </summary>
        public static string EmbedAttachmentToExistingPdfFile(string strPdfFile, string[] strAttachments, string strNames, int intFirstNumber, string strPassword)
        {
            string EmbedAttachmentToExistingPdfFileRet = null;
            try
            {
                string strFile = Strings.Replace(strPdfFile, PASSWORD_MARKER, "");
                string[] arrNames = Strings.Split(strNames, "\r\n");
                int intEmbedded = 0;

                PdfReader objReader = OpenPdfReader(strFile, strPassword);
                if (objReader != null)
                {
                    var objOutput = new MemoryStream();
                    var objStamper = new PdfStamper(objReader, objOutput);
                    foreach (string strAttachment in strAttachments)
                    {
                        if (File.Exists(strAttachment))
                        {
                            string strName = intEmbedded < arrNames.Length ? arrNames[intEmbedded] : "";
                            if (Operators.CompareString(strName, "", false) == 0)
                            {
                                strName = FileToPDFHelper.mFileHandling.fncGetFileName(strAttachment);
                            }

                            // With no bytes given, iTextSharp reads the file from its path.
                            objStamper.AddFileAttachment("Attachment " + Conversions.ToString(intFirstNumber + intEmbedded), null, strAttachment, strName);
                            intEmbedded += 1;
                        }
                    }

                    if (intEmbedded > 0)
                    {
                        objStamper.ViewerPreferences = PdfWriter.PageModeUseAttachments;
                    }

                    objStamper.Close();
                    if (intEmbedded > 0)
                    {
                        File.WriteAllBytes(strFile, objOutput.ToArray());
                    }
                }

                EmbedAttachmentToExistingPdfFileRet = strFile;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description + "\r\nfile=" + strPdfFile, Information.Err().Number, Information.Erl(), "mPDFMerger.EmbedAttachmentToExistingPdfFile");
                ProjectData.ClearProjectError();
            }

            return EmbedAttachmentToExistingPdfFileRet;
        }

        /// <summary>
        /// Writes "Page n of m" on every page (intAddPageNumber), at intPageNumberLocation: 0 top centre,
        /// 1 bottom centre, 2 bottom left, 3 bottom right. Writes strFooterCaption at the bottom centre
        /// (intAddFooterCaption), or at the bottom left when the page number is at the bottom centre. The file is
        /// changed in place; a missing or protected file, or one with neither setting on, is left as it is.
        /// </summary>
        public static void AddPageNumberAndFooterCaption(string strPdfFile)
        {
            try
            {
                var objSettings = FileToPDFHelper.mGlobal.objGlobalSettings;
                string strFile = Strings.Replace(strPdfFile, PASSWORD_MARKER, "");
                bool blnPageNumber = objSettings.intAddPageNumber != 0;
                bool blnCaption = objSettings.intAddFooterCaption != 0 && Operators.CompareString(Strings.Trim(objSettings.strFooterCaption), "", false) != 0;
                if (!(blnPageNumber || blnCaption) || !File.Exists(strFile))
                {
                    return;
                }

                PdfReader objReader = OpenPdfReader(strFile, "");
                if (objReader == null)
                {
                    return;
                }

                BaseFont objFont = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.WINANSI, BaseFont.NOT_EMBEDDED);
                int intPages = objReader.NumberOfPages;
                var objOutput = new MemoryStream();
                var objStamper = new PdfStamper(objReader, objOutput);
                for (int intPage = 1; intPage <= intPages; intPage++)
                {
                    Rectangle objSize = objReader.GetPageSizeWithRotation(intPage);
                    PdfContentByte objCanvas = objStamper.GetOverContent(intPage);
                    float sngCentre = (objSize.Left + objSize.Right) / 2;
                    float sngBottom = objSize.Bottom + FOOTER_MARGIN;

                    if (blnPageNumber)
                    {
                        string strPageNumber = "Page " + Conversions.ToString(intPage) + " of " + Conversions.ToString(intPages);
                        switch (objSettings.intPageNumberLocation)
                        {
                            case 0:
                                WriteLine(objCanvas, objFont, PdfContentByte.ALIGN_CENTER, strPageNumber, sngCentre, objSize.Top - FOOTER_MARGIN - TEXT_SIZE);
                                break;
                            case 2:
                                WriteLine(objCanvas, objFont, PdfContentByte.ALIGN_LEFT, strPageNumber, objSize.Left + SIDE_MARGIN, sngBottom);
                                break;
                            case 3:
                                WriteLine(objCanvas, objFont, PdfContentByte.ALIGN_RIGHT, strPageNumber, objSize.Right - SIDE_MARGIN, sngBottom);
                                break;
                            default:
                                WriteLine(objCanvas, objFont, PdfContentByte.ALIGN_CENTER, strPageNumber, sngCentre, sngBottom);
                                break;
                        }
                    }

                    if (blnCaption)
                    {
                        if (blnPageNumber && objSettings.intPageNumberLocation == 1)
                        {
                            WriteLine(objCanvas, objFont, PdfContentByte.ALIGN_LEFT, Strings.Trim(objSettings.strFooterCaption), objSize.Left + SIDE_MARGIN, sngBottom);
                        }
                        else
                        {
                            WriteLine(objCanvas, objFont, PdfContentByte.ALIGN_CENTER, Strings.Trim(objSettings.strFooterCaption), sngCentre, sngBottom);
                        }
                    }
                }

                objStamper.Close();
                File.WriteAllBytes(strFile, objOutput.ToArray());
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description + "\r\nfile=" + strPdfFile, Information.Err().Number, Information.Erl(), "mPDFMerger.AddPageNumberAndFooterCaption");
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// With the Print File Name setting (intPrintFileNameInHeader), writes strFileName centred on every page,
        /// at the top (intPrintFileNameLocation 0) or at the bottom (1). The file is changed in place; a missing or
        /// protected file is left as it is.
        /// </summary>
        public static void PrintFileNameinFooter(string strPdfFile, string strFileName)
        {
            try
            {
                var objSettings = FileToPDFHelper.mGlobal.objGlobalSettings;
                string strFile = Strings.Replace(strPdfFile, PASSWORD_MARKER, "");
                if (objSettings.intPrintFileNameInHeader == 0 || !File.Exists(strFile))
                {
                    return;
                }

                PdfReader objReader = OpenPdfReader(strFile, "");
                if (objReader == null)
                {
                    return;
                }

                BaseFont objFont = BaseFont.CreateFont(BaseFont.HELVETICA, BaseFont.WINANSI, BaseFont.NOT_EMBEDDED);
                var objOutput = new MemoryStream();
                var objStamper = new PdfStamper(objReader, objOutput);
                for (int intPage = 1; intPage <= objReader.NumberOfPages; intPage++)
                {
                    Rectangle objSize = objReader.GetPageSizeWithRotation(intPage);
                    float sngY = objSettings.intPrintFileNameLocation == 0 ? objSize.Top - FILE_NAME_MARGIN - TEXT_SIZE : objSize.Bottom + FILE_NAME_MARGIN;
                    WriteLine(objStamper.GetOverContent(intPage), objFont, PdfContentByte.ALIGN_CENTER, strFileName, (objSize.Left + objSize.Right) / 2, sngY);
                }

                objStamper.Close();
                File.WriteAllBytes(strFile, objOutput.ToArray());
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description + "\r\nfile=" + strPdfFile, Information.Err().Number, Information.Erl(), "mPDFMerger.PrintFileNameinFooter");
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Writes strInputPdfFile to strOutputPdfFile with the watermark and passwords of objPDFParams. A text
        /// watermark (lines of text in Courier, Helvetica or Times, bold or italic, at its size, colour, rotation and
        /// opacity) or an image watermark (at its opacity, shrunk to the page when larger) is drawn centred over
        /// every page. An open password and a permissions password, each when switched on and not empty, encrypt
        /// the file (AES 128); the permission flags apply only with a permissions password. Returns false, and
        /// writes nothing, when the input is protected or an error occurs.
        /// </summary>
        public static bool ApplyWatermarkOrPassword(string strInputPdfFile, string strOutputPdfFile, FileToPDFHelper.mMain.PDFparams objPDFParams)
        {
            bool ApplyWatermarkOrPasswordRet = false;
            try
            {
                var objWatermark = objPDFParams.PDFWatermark;
                var objSecurity = objPDFParams.PDFSecurity;

                PdfReader objReader = OpenPdfReader(strInputPdfFile, "");
                if (objReader == null)
                {
                    return ApplyWatermarkOrPasswordRet;
                }

                var objOutput = new MemoryStream();
                var objStamper = new PdfStamper(objReader, objOutput);

                string strOpenPassword = objSecurity.blnOpenPassword && Operators.CompareString(objSecurity.strOpenPassword, "", false) != 0 ? objSecurity.strOpenPassword : null;
                string strPermissionsPassword = objSecurity.blnPermissionsPassword && Operators.CompareString(objSecurity.strPermissionsPassword, "", false) != 0 ? objSecurity.strPermissionsPassword : null;
                if (strOpenPassword != null || strPermissionsPassword != null)
                {
                    int intPermissions = PdfWriter.ALLOW_PRINTING | PdfWriter.ALLOW_DEGRADED_PRINTING | PdfWriter.ALLOW_MODIFY_CONTENTS | PdfWriter.ALLOW_COPY | PdfWriter.ALLOW_MODIFY_ANNOTATIONS | PdfWriter.ALLOW_ASSEMBLY | PdfWriter.ALLOW_SCREENREADERS | PdfWriter.ALLOW_FILL_IN;
                    if (strPermissionsPassword != null)
                    {
                        intPermissions = 0;
                        if (objSecurity.blnAllowPrinting)
                            intPermissions |= PdfWriter.ALLOW_PRINTING | PdfWriter.ALLOW_DEGRADED_PRINTING;
                        if (objSecurity.blnAllowChanges)
                            intPermissions |= PdfWriter.ALLOW_MODIFY_CONTENTS;
                        if (objSecurity.blnAllowCopy)
                            intPermissions |= PdfWriter.ALLOW_COPY;
                        if (objSecurity.blnAllowAnnotation)
                            intPermissions |= PdfWriter.ALLOW_MODIFY_ANNOTATIONS;
                        if (objSecurity.blnAllowAssembly)
                            intPermissions |= PdfWriter.ALLOW_ASSEMBLY;
                        if (objSecurity.blnAllowAccessibility)
                            intPermissions |= PdfWriter.ALLOW_SCREENREADERS;
                        if (objSecurity.blnAllowFormFilling)
                            intPermissions |= PdfWriter.ALLOW_FILL_IN;
                    }

                    // Without a permissions password iTextSharp makes a random one. The encryption is set
                    // before anything is drawn, as the stamper requires.
                    objStamper.SetEncryption(PdfWriter.ENCRYPTION_AES_128, strOpenPassword, strPermissionsPassword, intPermissions);
                }

                if (objWatermark.WatermarkType == FileToPDFHelper.mSettings.enWatermarkType.WATERMARK_TEXT && objWatermark.watermarkText != null && Operators.CompareString(Strings.Trim(string.Join("", objWatermark.watermarkText)), "", false) != 0)
                {
                    AddTextWatermark(objStamper, objReader, objWatermark);
                }
                else if (objWatermark.WatermarkType == FileToPDFHelper.mSettings.enWatermarkType.WATERMARK_FILE_IMAGE && Operators.CompareString(objWatermark.WatermarkImagePath, "", false) != 0)
                {
                    AddImageWatermark(objStamper, objReader, objWatermark);
                }

                objStamper.Close();
                File.WriteAllBytes(strOutputPdfFile, objOutput.ToArray());
                ApplyWatermarkOrPasswordRet = true;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                FileToPDFHelper.mErrorHandling.subGlobalErrorHandler(Information.Err().Description + "\r\nfile=" + strInputPdfFile, Information.Err().Number, Information.Erl(), "mPDFMerger.ApplyWatermarkOrPassword");
                ProjectData.ClearProjectError();
            }

            return ApplyWatermarkOrPasswordRet;
        }

        /// <summary>
        /// Draws the watermark lines as one block centred on each page and turned by the rotation (degrees,
        /// anticlockwise) about the page centre.
        /// </summary>
        private static void AddTextWatermark(PdfStamper objStamper, PdfReader objReader, FileToPDFHelper.mSettings.sPDFWatermark objWatermark)
        {
            string strFontName = Strings.LCase(objWatermark.FontName ?? "");
            string strBaseFont;
            if (strFontName.Contains("courier"))
            {
                strBaseFont = objWatermark.blnBold ? (objWatermark.blnItalics ? BaseFont.COURIER_BOLDOBLIQUE : BaseFont.COURIER_BOLD) : (objWatermark.blnItalics ? BaseFont.COURIER_OBLIQUE : BaseFont.COURIER);
            }
            else if (strFontName.Contains("times"))
            {
                strBaseFont = objWatermark.blnBold ? (objWatermark.blnItalics ? BaseFont.TIMES_BOLDITALIC : BaseFont.TIMES_BOLD) : (objWatermark.blnItalics ? BaseFont.TIMES_ITALIC : BaseFont.TIMES_ROMAN);
            }
            else
            {
                strBaseFont = objWatermark.blnBold ? (objWatermark.blnItalics ? BaseFont.HELVETICA_BOLDOBLIQUE : BaseFont.HELVETICA_BOLD) : (objWatermark.blnItalics ? BaseFont.HELVETICA_OBLIQUE : BaseFont.HELVETICA);
            }

            BaseFont objFont = BaseFont.CreateFont(strBaseFont, BaseFont.WINANSI, BaseFont.NOT_EMBEDDED);
            var objState = new PdfGState();
            objState.FillOpacity = objWatermark.watermarkFontOpacity / 100f;
            float sngSize = objWatermark.watermarkFontSize;
            float sngLeading = sngSize * 1.2f;
            double dblAngle = objWatermark.watermarkRotation * Math.PI / 180;
            string[] arrLines = objWatermark.watermarkText;

            for (int intPage = 1; intPage <= objReader.NumberOfPages; intPage++)
            {
                Rectangle objSize = objReader.GetPageSizeWithRotation(intPage);
                float sngCentreX = (objSize.Left + objSize.Right) / 2;
                float sngCentreY = (objSize.Bottom + objSize.Top) / 2;
                PdfContentByte objCanvas = objStamper.GetOverContent(intPage);
                objCanvas.SaveState();
                objCanvas.SetGState(objState);
                objCanvas.SetColorFill(objWatermark.watermarkFontColor);
                objCanvas.BeginText();
                objCanvas.SetFontAndSize(objFont, sngSize);
                for (int intLine = 0; intLine < arrLines.Length; intLine++)
                {
                    // Distance of the line's baseline from the block's centre line, before turning.
                    float sngOffset = ((arrLines.Length - 1) / 2f - intLine) * sngLeading - sngSize / 3;
                    objCanvas.ShowTextAligned(PdfContentByte.ALIGN_CENTER, arrLines[intLine], sngCentreX - sngOffset * (float)Math.Sin(dblAngle), sngCentreY + sngOffset * (float)Math.Cos(dblAngle), objWatermark.watermarkRotation);
                }

                objCanvas.EndText();
                objCanvas.RestoreState();
            }
        }

        /// <summary>
        /// Draws the watermark image centred on each page, shrunk to the page when it is larger.
        /// </summary>
        private static void AddImageWatermark(PdfStamper objStamper, PdfReader objReader, FileToPDFHelper.mSettings.sPDFWatermark objWatermark)
        {
            Image objImage = Image.GetInstance(objWatermark.WatermarkImagePath);
            var objState = new PdfGState();
            objState.FillOpacity = objWatermark.watermarkFontOpacity / 100f;

            for (int intPage = 1; intPage <= objReader.NumberOfPages; intPage++)
            {
                Rectangle objSize = objReader.GetPageSizeWithRotation(intPage);
                objImage.ScaleToFit(Math.Min(objImage.Width, objSize.Width), Math.Min(objImage.Height, objSize.Height));
                objImage.SetAbsolutePosition((objSize.Left + objSize.Right - objImage.ScaledWidth) / 2, (objSize.Bottom + objSize.Top - objImage.ScaledHeight) / 2);
                PdfContentByte objCanvas = objStamper.GetOverContent(intPage);
                objCanvas.SaveState();
                objCanvas.SetGState(objState);
                objCanvas.AddImage(objImage);
                objCanvas.RestoreState();
            }
        }

        /// <summary>
        /// Adds the files embedded in the reader's document to the merged document, under their names and
        /// descriptions.
        /// </summary>
        private static void CopyEmbeddedFiles(PdfReader objReader, PdfCopy objCopy)
        {
            PdfDictionary objNames = objReader.Catalog.GetAsDict(PdfName.Names);
            PdfDictionary objEmbeddedFiles = objNames == null ? null : objNames.GetAsDict(PdfName.Embeddedfiles);
            if (objEmbeddedFiles == null)
            {
                return;
            }

            foreach (var objEntry in PdfNameTree.ReadTree(objEmbeddedFiles))
            {
                var objSpecification = (PdfDictionary)PdfReader.GetPdfObject(objEntry.Value);
                var objStream = (PrStream)PdfReader.GetPdfObject(objSpecification.GetAsDict(PdfName.EF).Get(PdfName.F));
                PdfString objName = objSpecification.GetAsString(PdfName.Uf) ?? objSpecification.GetAsString(PdfName.F);
                PdfString objDescription = objSpecification.GetAsString(PdfName.Desc);
                string strName = objName == null ? objEntry.Key : objName.ToUnicodeString();
                objCopy.AddFileAttachment(objDescription == null ? strName : objDescription.ToUnicodeString(), PdfReader.GetStreamBytes(objStream), strName, strName);
            }
        }

        /// <summary>
        /// Opens the PDF from memory, so the file itself can be overwritten. Returns null when the PDF is password
        /// protected: it needs an open password other than strPassword, or it was opened without the rights to
        /// change it.
        /// </summary>
        private static PdfReader OpenPdfReader(string strPdfFile, string strPassword)
        {
            PdfReader objReader;
            try
            {
                objReader = new PdfReader(File.ReadAllBytes(strPdfFile), DocWriter.GetIsoBytes(strPassword));
            }
            catch (BadPasswordException)
            {
                return null;
            }

            if (!objReader.IsOpenedWithFullPermissions)
            {
                objReader.Close();
                return null;
            }

            return objReader;
        }

        /// <summary>Writes one line of header or footer text at x, y.</summary>
        private static void WriteLine(PdfContentByte objCanvas, BaseFont objFont, int intAlign, string strText, float sngX, float sngY)
        {
            objCanvas.BeginText();
            objCanvas.SetFontAndSize(objFont, TEXT_SIZE);
            objCanvas.ShowTextAligned(intAlign, strText, sngX, sngY, 0);
            objCanvas.EndText();
        }
    }
}
