using System;
using System.Collections.Generic;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.FileToPDFHelper
{
	/// <summary>
	/// One watched folder of the automation service: the files with these extensions that arrive in
	/// SourceFolder are converted to PDF into OutputFolder while the folder is active.
	/// </summary>
	public class cAutomation
	{
		public string SourceFolder = "";
		public string OutputFolder = "";
		public cSingleList Extensions = new cSingleList();
		public bool IsActive;
	}

	/// <summary>
	/// The watched folders, keyed by source folder. Stored as text, one CRLF line a folder with the
	/// TAB-separated fields source folder, comma-separated extensions, output folder and active flag
	/// (-1 or 0): the rows the automation service (008 cAutomations.FromText) reads.
	/// </summary>
	public class cAutomations
	{
		public Dictionary<string, cAutomation> dicList = new Dictionary<string, cAutomation>();

		/// <summary>
		/// Replaces the list with the rows of the text; a line with fewer than four fields ends the
		/// list, as it does for the automation service.
		/// </summary>
		public void FromText(string strText)
		{
			try
			{
				dicList = new Dictionary<string, cAutomation>();
				foreach (string strLine in Strings.Split(strText, "\r\n"))
				{
					string[] arrFields = Strings.Split(strLine, "\t");
					if (arrFields.Length < 4)
					{
						break;
					}
					cAutomation objAutomation = new cAutomation();
					objAutomation.SourceFolder = arrFields[0];
					objAutomation.Extensions.FromString(arrFields[1], ",");
					objAutomation.OutputFolder = arrFields[2];
					objAutomation.IsActive = Conversions.ToInteger(arrFields[3]) != 0;
					if (!dicList.ContainsKey(objAutomation.SourceFolder))
					{
						dicList.Add(objAutomation.SourceFolder, objAutomation);
					}
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "cAutomations.FromText");
				ProjectData.ClearProjectError();
			}
		}

		/// <summary>
		/// The rows that FromText reads back; "" for no folders.
		/// </summary>
		public string ToText()
		{
			List<string> lstLines = new List<string>();
			foreach (cAutomation objAutomation in dicList.Values)
			{
				lstLines.Add(objAutomation.SourceFolder + "\t" + objAutomation.Extensions.ToStringValues(",") + "\t" + objAutomation.OutputFolder + "\t" + (objAutomation.IsActive ? "-1" : "0"));
			}
			return string.Join("\r\n", lstLines);
		}

		/// <summary>
		/// Replaces the list with the rows of the settings' folder list: the item's text is the
		/// source folder, its sub-items the extensions and the output folder, its check the active flag.
		/// </summary>
		public void FromListView(ref ListView lvFolders)
		{
			try
			{
				dicList = new Dictionary<string, cAutomation>();
				foreach (ListViewItem objItem in lvFolders.Items)
				{
					cAutomation objAutomation = new cAutomation();
					objAutomation.SourceFolder = objItem.Text;
					objAutomation.Extensions.FromString(objItem.SubItems[1].Text, ",");
					objAutomation.OutputFolder = objItem.SubItems[2].Text;
					objAutomation.IsActive = objItem.Checked;
					if (!dicList.ContainsKey(objAutomation.SourceFolder))
					{
						dicList.Add(objAutomation.SourceFolder, objAutomation);
					}
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "cAutomations.FromListView");
				ProjectData.ClearProjectError();
			}
		}

		/// <summary>
		/// Fills the settings' folder list, one item a folder, as FromListView reads it.
		/// </summary>
		public void ToListView(ref ListView lvFolders)
		{
			try
			{
				lvFolders.Items.Clear();
				foreach (cAutomation objAutomation in dicList.Values)
				{
					ListViewItem objItem = lvFolders.Items.Add(objAutomation.SourceFolder, "folder");
					objItem.SubItems.Add(objAutomation.Extensions.ToStringValues(","));
					objItem.SubItems.Add(objAutomation.OutputFolder);
					objItem.Checked = objAutomation.IsActive;
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "cAutomations.ToListView");
				ProjectData.ClearProjectError();
			}
		}
	}
}
