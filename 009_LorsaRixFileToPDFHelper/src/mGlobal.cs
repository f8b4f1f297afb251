/*
 * Application-wide constants and a few shared fields: titles, file extensions, the supported-file
 * filter, the PDF export mode enum, and a lookup from a paper-size list index to a Word paper-size
 * number. The export mode enum gives many alternative names to the same few values, so code
 * written against any of those names compiles to one set of numbers. mMain derives from this
 * class, so everything here is also reachable through it.
 */
using Microsoft.VisualBasic;

namespace LorsaRix.FileToPDFHelper
{
	public partial class mGlobal
	{
		public const string APP_TITLE = "LorsaRix PDF Converter";
		public const string APP_TITLE_OLD = "File to PDF";

		/// <summary>
		/// Only six distinct values exist. None is -1, so the implicit IndividualPDF, MergeAll and
		/// Portfolio take 0, 1 and 2, while NoAttachmentsPrintFile and Undefined are set to 3 and
		/// 4. Each alias equals its target, so one switch cannot list both as cases, and ToString
		/// may return any name that shares the value.
		/// </summary>
		public enum enPDFExportMode
		{
			None = -1,
			IndividualPDF,
			MergeAll, // Merge all to single PDF
			Portfolio,
			// The converter's own names for these modes. No mode, or no override of the job's mode:
			none = None, enFailure = None, ePDF_None = None, enModeNone = None, zipInPlace = None, pdfOriginalName = None,
			// Each file to its own PDF.
			OnePDFPerFile = IndividualPDF, ePDF_1File_from_1File = IndividualPDF, enSeperateFilesSaveToMatchingPDF = IndividualPDF, PDFEachFileZip = IndividualPDF, SingleTIFFSingleFolder = IndividualPDF,
			// All files merged into one PDF.
			OnePDFForAllFiles = MergeAll, OnePDF = MergeAll, Combined = MergeAll, ePDF_1File_from_nFiles = MergeAll, enBulkFilesSaveToSinglePDF = MergeAll, AllFilesTogetherInOne = MergeAll,
			PDFAllFileZip = MergeAll, enCombineMode = MergeAll, enModeFile = MergeAll, zipIndividualFilesToSeparatePDF = MergeAll, MultiTIFFSingleFiles = MergeAll, AllAttachmentsPrintFile = MergeAll,
			// The original files embedded in one PDF portfolio.
			Separate = Portfolio, PortfolioDocument = Portfolio, AllFilesTogetherInSeparatePDFs = Portfolio, enModeFolder = Portfolio, zipInSecondaryFolders = Portfolio, PDFCombine1stLevelZip = Portfolio,
			// Any File to PDF's names.
			enIndividualPDFs = IndividualPDF, enSinglePDFFile = MergeAll, enPDFPortfolio = Portfolio,
			// Appending to a PDF: the file alone, without the files inside an archive or e-mail.
			NoAttachmentsPrintFile = 3,
			// A zip job whose mode is chosen after extraction: ExtractZipFile registers the extracted files in PDFParameters.dicFiles.
			Undefined = 4
		}

		public const string CONST_MERGED_DOCUMENTS_TITLE = "MergedDocuments.pdf";
		public const string CONST_WATERMARK_TEMPLATE_EXTENSION = ".wprofile";
		public const string CONST_SECURITY_TEMPLATE_EXTENSION = ".sprofile";
		public const string CONST_PASSWORD_EXTENSION = ".PASSWORD";
		public const string CONST_PDF_EXTENSION = ".pdf";
		public const string CONST_TMP_EXTENSION = ".tmp";
		/// <summary>
		/// Spelled out as CONST_PDF_EXTENSION followed by CONST_TMP_EXTENSION. The three are
		/// separate literals, so editing one leaves the others unchanged.
		/// </summary>
		public const string CONST_PDF_TMP_EXTENSION = ".pdf.tmp";

		/// <summary>
		/// Process-wide flag that starts false; nothing in this class changes it.
		/// </summary>
		public static bool blnAddinMode = false;

		/// <summary>
		/// The same text appears twice: this one begins with a double-quote character and the next
		/// does not. They are separate literals, so an edit must be made to both.
		/// </summary>
		public const string strFieldtag = "\"http://schemas.microsoft.com/mapi/string/{00020329-0000-0000-C000-000000000046}";
		public const string strFieldtagWithoutQuote = "http://schemas.microsoft.com/mapi/string/{00020329-0000-0000-C000-000000000046}";

		/// <summary>
		/// Shared settings object, null until assigned.
		/// </summary>
		public static cSettings objGlobalSettings;

		public const string APP_CODE = "FPW";
		public const string HELPCHM = "PDFConverterManual.pdf";

		/// <summary>
		/// One semicolon-separated list of *.ext patterns, built by concatenating groups. Each
		/// group after the first begins with its own semicolon, so a new extension needs a leading
		/// ";*." to keep the list well formed.
		/// </summary>
		public const string SUPPORTED_FILES_FILTER = "*.docx;*.docm;*.xml;*.doc;*.htm;*.html;*.mht;*.mhtml;*.dotx;*.dotm;*.dot;*.rtf;*.txt;*.odt" + ";*.wpd;*.wps" + ";*.pdf" + ";*.log;*.vb;*.c;*.h;*.config;*.ini;*.css" + ";*.xl;*.xlsx;*.xlsm;*.xlsb;*.xlam;*.xltx;*.xltm;*.xls;*.xlt;*.xla;*.xlm;*.xlw;*.odc;*.uxdc;*.ods;*.csv;*.prn" + ";*.pptx;*.ppt;*.pptm;*.ppsx;*.pps;*.ppsm;*.potx;*.pot;*.potm;*.odp" + ";*.bmp;*.cut;*.dds;*.ico;*.gif;*.jpg;*.jpeg;*.lbm;*.pcd;*.pcx;*.pic;*.png;*.psd;*.sgi;*.tga;*.tif;*.tiff" + ";*.zip" + ";*.eml;*.msg" + ";*.j2k;*.jp2;*.jb2;*.jbig2" + ";*.wmf;*.exr;*.hdr;*.iff;*.jng;*.ppm;*.pgm;*.pbm;*.pfm;*.ras;*.wbmp;*.xbm;*.xpm;*.mng;*.koa"
			+ ";*.raw;*.nef;*.nrw;*.cr2;*.crw;*.pef;*.arw;*.srw;*.sr2;*.orf;*.mrw;*.mdc;*.dcr;*.kdc;*.mos;*.erf;*.raf;*.3fr;*.dng;*.mef;*.rw2;*.x3f;*.srf;*.ari;*.bay;*.cri;*.cap;*.iiq;*.eip;*.dcs;*.drf;*.k25;*.fff;*.ptx;*.pxn;*.r3d;*.rwl;*.rwz;*.cs1;*.cxi;*.j6i";

		/// <summary>
		/// Maps a zero-based list position to the number returned for that paper size. Positions 0
		/// to 11 have entries, and anything else, including a negative index, returns 0. For
		/// example, index 7 returns 9.
		/// </summary>
		public static int GetWordPaperSize(int intIndex)
		{
			int GetWordPaperSizeRet = default;
			switch (intIndex)
			{
				case 0: // A4
                    {
                        GetWordPaperSizeRet = 2;
                        break;
                    }
				case 1: // U.S Letter
                    {
                        GetWordPaperSizeRet = 23;
                        break;
                    }
				case 2: // A5
                    {
                        GetWordPaperSizeRet = 19;
                        break;
                    }
				case 3: // iso B3
                    {
                        GetWordPaperSizeRet = 4;
                        break;
                    }
				case 4: // iso B4
                    {
                        GetWordPaperSizeRet = 5;
                        break;
                    }
				case 5: // iso B5
                    {
                        GetWordPaperSizeRet = 6;
                        break;
                    }
				case 6: // iso B6
                    {
                        GetWordPaperSizeRet = 7;
                        break;
                    }
				case 7: // Legal
                    {
                        GetWordPaperSizeRet = 9;
                        break;
                    }
				case 8: // Executive
                    {
                        GetWordPaperSizeRet = 10;
                        break;
                    }
				case 9: // Statement
                    {
                        GetWordPaperSizeRet = 11;
                        break;
                    }
				case 10: // Quarto
                    {
                        GetWordPaperSizeRet = 20;
                        break;
                    }
				case 11: // Tabloid
                    {
                        GetWordPaperSizeRet = 1;
                        break;
                    }
				default:
                    {
                        GetWordPaperSizeRet = 0;
                        break;
                    }

			}

			return GetWordPaperSizeRet;

		}
	}
}
