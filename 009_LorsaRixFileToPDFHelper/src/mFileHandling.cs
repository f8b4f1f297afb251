/*
 * Static file and text helpers: host and user names, URL scheme trimming, substring counting,
 * digit-only key filtering, byte-size formatting, and delete, copy and rename operations that
 * retry. The three file operations share one pattern: up to five attempts, each exception
 * swallowed, a one-second sleep between failures, then a file-existence check as the result.
 * IsFileInUse tests whether another handle blocks exclusive access.
 */
using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.IO;

namespace LorsaRix.FileToPDFHelper
{
	public partial class mFileHandling
	{
		/// <summary>
		/// Progress report values. Both constructors set FileName, to an empty string when none is
		/// given, but a default struct leaves it null.
		/// </summary>
		public struct ControlWithText
		{
			public string Text;
			public int Maximum;
			public bool InnerProgressBar;
			/// <summary>The file a report is about, as Any File to PDF names it beside the text.</summary>
			public string FileName;
			public ControlWithText(string text, int max, bool InnerBar)
			{
				Text = text;
				Maximum = max;
				InnerProgressBar = InnerBar;
				FileName = "";
			}
			public ControlWithText(string text, int max, bool InnerBar, string strFileName) : this(text, max, InnerBar)
			{
				FileName = strFileName;
			}
		}

		public static string ComputerName()
		{
			string argSource = System.Net.Dns.GetHostName();
			return argSource;
		}

		public static string ComputerUserName()
		{
			string argSource = System.Environment.UserName;
			return argSource;
		}

		/// <summary>
		/// Lowercases first, so the result is always lowercase. Every occurrence of each scheme is
		/// removed, not only a leading one, before the rest goes to fncClearEndSlash.
		/// </summary>
		public static string TrimServerDisplayName(string strURL)
		{
			var _with1 = Strings.LCase(strURL);
			_with1 = Strings.Replace(_with1, "http://", "", 1, -1, CompareMethod.Binary);
			_with1 = Strings.Replace(_with1, "https://", "", 1, -1, CompareMethod.Binary);

			string argSource = fncClearEndSlash(_with1);
			return argSource;
		}

		/// <summary>
		/// Counts non-overlapping matches, because each hit restarts the search just past the
		/// match. "aaaa" with "aa" hits at 1, restarts at 3, hits at 3, restarts at 5 and stops,
		/// giving 2. If either string is empty it returns 0.
		/// </summary>
		public static long StringCountOccurrences(string strText, string strFind, CompareMethod lngCompare = CompareMethod.Binary)
		{
			long StringCountOccurrencesRet = default;
			if (Strings.Len(strText) > 0 & Strings.Len(strFind) > 0)
			{
				long i = 1;
				long iCount = 0;
				do
				{
					i = Strings.InStr(Conversions.ToInteger(i), strText, strFind, lngCompare);
					if (i > 0)
					{
						iCount += 1;
						i += Strings.Len(strFind);
					}
				} while (i != 0);
				StringCountOccurrencesRet = iCount;
			}
			else
			{
				StringCountOccurrencesRet = 0;
			}
			return StringCountOccurrencesRet;
		}

		/// <summary>
		/// Keeps digits 0 to 9 (codes 48 to 57) and backspace (8); any other character is
		/// overwritten through the ref parameter.
		/// </summary>
		public static void AllowOnlyNumericInTextBox(ref char KeyChar)
		{
			long intKeyCode = Strings.Asc(KeyChar);
			if ((intKeyCode < 48 | intKeyCode > 57) & intKeyCode != 8)
			{
				KeyChar = Conversions.ToChar(null);
			}
			Information.Err().Clear();
		}

		/// <summary>
		/// Picks the largest unit the value reaches, dividing by 1024 per step, and shows two
		/// decimals: 1536 gives 1.50 KB and 1048576 gives 1.00 MB. Values under 1024 are not
		/// divided, so 512 gives 512.00 bytes. Any exception returns an empty string.
		/// </summary>
		public static string GetFileSizeFromBytes(UInt64 BytesCaller)
		{
			string Result = default;
			try
			{

				if (BytesCaller >= 1099511627776UL)
				{
					double TmpValue2 = BytesCaller / 1099511627776d;
					Result = Strings.FormatNumber(TmpValue2, 2) + " TB";
				}
				else if (BytesCaller >= 1073741824UL & BytesCaller <= 1099511627775L)
				{
					double TmpValue2 = BytesCaller / 1073741824d;
					Result = Strings.FormatNumber(TmpValue2, 2) + " GB";
				}
				else if (BytesCaller >= 1048576UL & BytesCaller <= 1073741823)
				{
					double TmpValue2 = BytesCaller / 1048576d;
					Result = Strings.FormatNumber(TmpValue2, 2) + " MB";
				}
				else if (BytesCaller >= 1024UL & BytesCaller <= 1048575)
				{
					double TmpValue2 = BytesCaller / 1024d;
					Result = Strings.FormatNumber(TmpValue2, 2) + " KB";
				}
				else if (BytesCaller >= 0UL & BytesCaller <= 1023)
				{
					var TmpValue2 = BytesCaller;
					Result = Strings.FormatNumber(TmpValue2, 2) + " bytes";
				}
				else
				{
					Result = "";
				}
			}
			catch (Exception)
			{
				Result = "";
			}

			return Result;
		}

		/// <summary>
		/// True means the file still exists, so the delete failed; false means it is gone or never
		/// existed. A locked file costs about four seconds, since the fifth failure adds no sleep.
		/// </summary>
		public static bool SafeFileDelete(string FileName)
		{
			bool safeFileDeleteRet = default;

			int intCurrentStep = 10;

			if (My.MyProject.Computer.FileSystem.FileExists(FileName))
			{
				intCurrentStep = 20;
				for (int i = 1; i <= 5; i++)
				{
					intCurrentStep = 30;
					try
					{
						intCurrentStep = 40;
						My.MyProject.Computer.FileSystem.DeleteFile(FileName);
						intCurrentStep = 50;
						break;
					}
					catch (Exception exx)
					{
						var _with3 = exx;

						intCurrentStep = 70;
						if (i == 5)
						{
							intCurrentStep = 80;
						}
						else
						{
							intCurrentStep = 100;
							System.Threading.Thread.Sleep(1000);
							intCurrentStep = 110;
						}
						intCurrentStep = 120;
					}

					intCurrentStep = 130;
				}
				intCurrentStep = 140;
			}
			intCurrentStep = 150;
			safeFileDeleteRet = My.MyProject.Computer.FileSystem.FileExists(FileName);

			return safeFileDeleteRet;
		}

		/// <summary>
		/// Returns whether the destination exists afterwards, which an older copy can make true
		/// even if every attempt failed. An existing destination is overwritten, and identical
		/// names (compared case-sensitively) skip the copy.
		/// </summary>
		public static bool SafeFileCopy(string SourceFileName, string destinationFileName)
		{

			int intCurrentStep;
			if (Operators.CompareString(SourceFileName, destinationFileName, false) != 0)
			{
				intCurrentStep = 10;
				if (My.MyProject.Computer.FileSystem.FileExists(SourceFileName))
				{
					intCurrentStep = 20;
					for (int i = 1; i <= 5; i++)
					{
						intCurrentStep = 30;
						try
						{
							My.MyProject.Computer.FileSystem.CopyFile(SourceFileName, destinationFileName, true);
							intCurrentStep = 40;

							intCurrentStep = 50;
							break;
						}
						catch (Exception exx)
						{
							var _with4 = exx;
							intCurrentStep = 70;
							if (i == 5)
							{
								intCurrentStep = 80;
							}
							else
							{
								intCurrentStep = 100;
								System.Threading.Thread.Sleep(1000);
								intCurrentStep = 110;
							}
							intCurrentStep = 120;
						}
						intCurrentStep = 130;
					}
					intCurrentStep = 140;
				}
			}
			intCurrentStep = 150;

			return My.MyProject.Computer.FileSystem.FileExists(destinationFileName);
		}


		/// <summary>
		/// Returns whether the old path still exists, so false means the rename took place.
		/// RenameFile expects the new name without a folder.
		/// </summary>
		public static bool SafeFileRename(string FileName, string strFinalPDFName)
		{

			int intCurrentStep;
			if (Operators.CompareString(FileName, strFinalPDFName, false) != 0)
			{
				intCurrentStep = 10;
				if (My.MyProject.Computer.FileSystem.FileExists(FileName))
				{
					intCurrentStep = 20;
					for (int i = 1; i <= 5; i++)
					{
						intCurrentStep = 30;
						try
						{
							My.MyProject.Computer.FileSystem.RenameFile(FileName, strFinalPDFName);

							intCurrentStep = 50;
							break;
						}
						catch (Exception exx)
						{
							var _with5 = exx;
							intCurrentStep = 70;
							if (i == 5)
							{
								intCurrentStep = 80;
							}
							else
							{
								intCurrentStep = 100;
								System.Threading.Thread.Sleep(1000);
								intCurrentStep = 110;
							}
							intCurrentStep = 120;
						}
						intCurrentStep = 130;
					}
					intCurrentStep = 140;
				}
			}
			intCurrentStep = 150;

			return My.MyProject.Computer.FileSystem.FileExists(FileName);
		}

		/// <summary>
		/// Opens the file for read and write with no sharing and closes it at once. Any failure,
		/// such as access denied, counts as in use, and a missing file returns false.
		/// </summary>
		public static bool IsFileInUse(string sFile)
		{
			try
			{
				if (My.MyProject.Computer.FileSystem.FileExists(sFile))
				{
					using (FileStream t = new FileStream(sFile, FileMode.Open, FileAccess.ReadWrite, FileShare.None))
					{
					}
				}
				return false;
			}
			catch (Exception exx)
			{
				return true;
			}
		}
	}
}
