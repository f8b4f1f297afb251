using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using LorsaRix.FileToPDFHelper;
using LorsaRix.FileToPDFProcess.My;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix.FileToPDFProcess
{
    public partial class frmShellOptions : Form
    {
		private void AddFileToListView(string strFile)
		{
			checked
			{
				try
				{
					if (!FileToPDFHelper.mFileExtension.IsFileExtensionSupported(strFile))
					{
						return;
					}
					if (this.lvFiles.Items.ContainsKey(strFile))
					{
						return;
					}
					string text = FileToPDFHelper.mFileHandling.GetExtensionNameFromFileName(strFile);
					string fileNameWithoutDot = FileToPDFHelper.mFileHandling.GetExtensionNameWithoutDotFromFileName(strFile);
					if (!this.ilFiles.Images.ContainsKey(text))
					{
						Icon iconForExtension = FileAssociatedIcon.GetIconForExtension(text, ShellIconSize.SmallIcon);
						try
						{
							this.ilFiles.Images.Add(fileNameWithoutDot, iconForExtension);
						}
						catch (Exception)
						{
							try
							{
								this.ilFiles.Images.Add(fileNameWithoutDot, My.Resources.Resources.blank);
							}
							catch (Exception)
							{
							}
						}
					}
					ListViewItem listViewItem = this.lvFiles.Items.Add(strFile, FileToPDFHelper.mFileHandling.fncGetFileName(strFile), fileNameWithoutDot);
					listViewItem.Tag = strFile;
					var fileInfo = MyProject.Computer.FileSystem.GetFileInfo(strFile);
					listViewItem.SubItems.Add(FileToPDFHelper.mFileHandling.GetFileSizeFromBytes((ulong)fileInfo.Length));
					listViewItem.SubItems.Add(Conversions.ToString(fileInfo.LastWriteTime));
					listViewItem.SubItems.Add(FileToPDFHelper.mFileHandling.fncGetFolderPath(strFile));
				}
				catch (Exception ex)
				{
					ProjectData.SetProjectError(ex);
					mErrorHandling.subGlobalErrorHandler(ex.Message, Information.Err().Number, Information.Erl(), "frmShellOptions.AddFileToListView");
					ProjectData.ClearProjectError();
				}
			}
		}

		private void lvFiles_ColumnClick(object sender, ColumnClickEventArgs e)
		{
			ListView listView = this.lvFiles;
            mListViewFunctions.lvwBooks_ColumnClick(ref listView, ref this.m_SortingColumn, e.Column);
			this.lvFiles = listView;
		}

		private void cmdExit_Click(object sender, EventArgs e)
		{
			try
			{
				this.SaveUISettings();
				base.DialogResult = DialogResult.Cancel;
				this.Hide();
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				mErrorHandling.subGlobalErrorHandler(ex.Message, Information.Err().Number, Information.Erl(), "frmShellOptions.cmdExit_Click");
				ProjectData.ClearProjectError();
			}
		}

		private void cbAdd_Click(object sender, EventArgs e)
		{
			checked
			{
				try
				{
					this.OFD.Filter = "Supported Files|*.docx;*.docm;*.xml;*.doc;*.htm;*.html;*.mht;*.mhtml;*.dotx;*.dotm;*.dot;*.rtf;*.txt;*.odt;*.wpd;*.wps;*.pdf;*.log;*.vb;*.c;*.h;*.config;*.ini;*.css;*.xl;*.xlsx;*.xlsm;*.xlsb;*.xlam;*.xltx;*.xltm;*.xls;*.xlt;*.xla;*.xlm;*.xlw;*.odc;*.uxdc;*.ods;*.csv;*.prn;*.pptx;*.ppt;*.pptm;*.ppsx;*.pps;*.ppsm;*.potx;*.pot;*.potm;*.odp;*.bmp;*.cut;*.dds;*.ico;*.gif;*.jpg;*.jpeg;*.lbm;*.pcd;*.pcx;*.pic;*.png;*.psd;*.sgi;*.tga;*.tif;*.tiff;*.zip;*.eml;*.msg;*.j2k;*.jp2;*.jb2;*.jbig2;*.wmf;*.exr;*.hdr;*.iff;*.jng;*.ppm;*.pgm;*.pbm;*.pfm;*.ras;*.wbmp;*.xbm;*.xpm;*.mng;*.koa;*.raw;*.nef;*.nrw;*.cr2;*.crw;*.pef;*.arw;*.srw;*.sr2;*.orf;*.mrw;*.mdc;*.dcr;*.kdc;*.mos;*.erf;*.raf;*.3fr;*.dng;*.mef;*.rw2;*.x3f;*.srf;*.ari;*.bay;*.cri;*.cap;*.iiq;*.eip;*.dcs;*.drf;*.k25;*.fff;*.ptx;*.pxn;*.r3d;*.rwl;*.rwz;*.cs1;*.cxi;*.j6i";
					this.OFD.FilterIndex = 3;
					this.OFD.Multiselect = true;
					if (this.OFD.ShowDialog() == DialogResult.OK)
					{
						string[] fileNames = this.OFD.FileNames;
						int i = 0;
						while (i < fileNames.Length)
						{
							string text = fileNames[i];
							if (FileToPDFHelper.mFileExtension.IsSupportedSourceFileFormat(text))
							{
								if (!this.lvFiles.Items.ContainsKey(text))
								{
									string text2 = FileToPDFHelper.mFileHandling.GetExtensionNameFromFileName(text);
									string fileNameWithoutDot = FileToPDFHelper.mFileHandling.GetExtensionNameWithoutDotFromFileName(text);
									if (!this.ilFiles.Images.ContainsKey(text2))
									{
										try
										{
											Icon iconForExtension = FileAssociatedIcon.GetIconForExtension(text2, ShellIconSize.SmallIcon);
											this.ilFiles.Images.Add(fileNameWithoutDot, iconForExtension);
										}
										catch (Exception)
										{
											try
											{
												this.ilFiles.Images.Add(fileNameWithoutDot, My.Resources.Resources.blank);
											}
											catch (Exception)
											{
											}
										}
									}
									var fileInfo = MyProject.Computer.FileSystem.GetFileInfo(text);
									ListViewItem listViewItem = this.lvFiles.Items.Add(text, FileToPDFHelper.mFileHandling.fncGetFileName(text), fileNameWithoutDot);
									listViewItem.Tag = text;
									listViewItem.SubItems.Add(FileToPDFHelper.mFileHandling.GetFileSizeFromBytes((ulong)fileInfo.Length));
									listViewItem.SubItems.Add(Conversions.ToString(fileInfo.LastWriteTime));
									listViewItem.SubItems.Add(FileToPDFHelper.mFileHandling.fncGetFolderPath(text));
								}
								this.lblIssue.Text = "";
							}
							i++;
						}
						this.tsQueue.Text = this.GetFilesDisplay();
					}
				}
				catch (Exception ex)
				{
					ProjectData.SetProjectError(ex);
					mErrorHandling.subGlobalErrorHandler(ex.Message, Information.Err().Number, Information.Erl(), "frmShellOptions.cbAdd_Click");
					ProjectData.ClearProjectError();
				}
			}
		}

		private void cbRemove_Click(object sender, EventArgs e)
		{
			checked
			{
				try
				{
					Dictionary<string, string> dictionary = new Dictionary<string, string>();
					foreach (ListViewItem listViewItem in this.lvFiles.SelectedItems)
					{
						if (!dictionary.ContainsKey(listViewItem.Name))
						{
							dictionary.Add(listViewItem.Name, listViewItem.Name);
						}
					}
					foreach (string key in dictionary.Keys)
					{
						this.lvFiles.Items.RemoveByKey(key);
					}
					this.tsQueue.Text = this.GetFilesDisplay();
				}
				catch (Exception ex)
				{
					ProjectData.SetProjectError(ex);
					mErrorHandling.subGlobalErrorHandler(ex.Message, Information.Err().Number, Information.Erl(), "frmShellOptions.cbRemove_Click");
					ProjectData.ClearProjectError();
				}
			}
		}

		private void cbDown_Click(object sender, EventArgs e)
		{
			checked
			{
				try
				{
					if (this.lvFiles.SelectedIndices.Count != 0)
					{
						if (this.lvFiles.SelectedIndices.Count <= 1)
						{
							int num = this.lvFiles.SelectedIndices[0];
							if (num != this.lvFiles.Items.Count - 1)
							{
								ListViewItem listViewItem = this.lvFiles.Items[num + 1];
								string name = listViewItem.Name;
								string name2 = this.lvFiles.Items[num].Name;
								this.lvFiles.Items[num + 1] = (ListViewItem)this.lvFiles.Items[num].Clone();
								this.lvFiles.Items[num] = (ListViewItem)listViewItem.Clone();
								this.lvFiles.Items[num + 1].Name = name2;
								this.lvFiles.Items[num].Name = name;
								this.lvFiles.Items[num + 1].Focused = true;
								this.lvFiles.Items[num + 1].Selected = true;
								this.lvFiles.Select();
							}
						}
					}
				}
				catch (Exception ex)
				{
					ProjectData.SetProjectError(ex);
					mErrorHandling.subGlobalErrorHandler(ex.Message, Information.Err().Number, Information.Erl(), "frmShellOptions.cbDown_Click");
					ProjectData.ClearProjectError();
				}
			}
		}

		private void cbUp_Click(object sender, EventArgs e)
		{
			checked
			{
				try
				{
					if (this.lvFiles.SelectedIndices.Count != 0)
					{
						if (this.lvFiles.SelectedIndices.Count <= 1)
						{
							int num = this.lvFiles.SelectedIndices[0];
							if (num != 0)
							{
								ListViewItem listViewItem = this.lvFiles.Items[num - 1];
								string name = listViewItem.Name;
								string name2 = this.lvFiles.Items[num].Name;
								this.lvFiles.Items[num - 1] = (ListViewItem)this.lvFiles.Items[num].Clone();
								this.lvFiles.Items[num] = (ListViewItem)listViewItem.Clone();
								this.lvFiles.Items[num - 1].Name = name2;
								this.lvFiles.Items[num].Name = name;
								this.lvFiles.Items[num - 1].Focused = true;
								this.lvFiles.Items[num - 1].Selected = true;
								this.lvFiles.Select();
							}
						}
					}
				}
				catch (Exception ex)
				{
					ProjectData.SetProjectError(ex);
					mErrorHandling.subGlobalErrorHandler(ex.Message, Information.Err().Number, Information.Erl(), "frmShellOptions.cbUp_Click");
					ProjectData.ClearProjectError();
				}
			}
		}
    }
}
