using System;
using Microsoft.VisualBasic;
using System.Collections.Generic;
using System.Windows.Forms;

namespace LorsaRix.FileToPDFHelper
{
	/// <summary>
	/// The conversion job. It extends mGlobal so that Any File to PDF's mGlobal, which inherits this
	/// class, holds both under one name.
	/// </summary>
	public partial class mMain : mGlobal
	{
		public const string TOOLBARNAME = "PDF Converter for Windows";

		/// <summary>
		/// Holds one source-to-output mapping. The msg/eml flags tell which kind of e-mail the file
		/// is, for handling attachments.
		/// </summary>
		public class cFileInfo
		{
			public string SourceFile;
			public string OutputFile;
			public string AttachmentsFolder;
			public bool IsMsgEml;
			public bool IsMsg;
			public bool IsEml;
			public cFileInfo() : base()
			{
			}
		}

		/// <summary>
		/// Collects all the options for one conversion run. The single shared copy lives in
		/// PDFParameters, and since this is a struct, reading it into a local makes a copy.
		/// </summary>
		public struct PDFparams
		{
			public bool blnContinue;
            public Dictionary<string,cFileInfo> dicFiles;
			public mGlobal.enPDFExportMode PDFExportMode;
			public string ZipFileName;
			public bool AttachToEmail;
			public string OnePDFName;
			public bool blnAppendToExistingPDF;
			public string ExistingPDFFile;
			public string ParentPDFPath;
			public string OutputFolderPath;
			public mSettings.sPDFWatermark PDFWatermark;
			public mSettings.sPDFSecurity PDFSecurity;
		}
		public static PDFparams PDFParameters;
	}
}
