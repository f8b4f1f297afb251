/*
 * Manages a helper executable named LorsaRix.FileToPDFAutomation.exe that must sit in the same
 * folder as the running assembly. Setup writes its path to the current user's Run key and starts
 * it at once. Removal deletes that Run value and sends "SHUTDOWN" to the running instance over a
 * named pipe. Both setup and removal do nothing if the executable is missing. They report failures
 * through mErrorHandling.subGlobalErrorHandler, and the errorLine value tells which step was
 * reached.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.IO;
using System.IO.Pipes;
using System.Reflection;
using LorsaRix.FileToPDFHelper;
using LorsaRix.FileToPDFProcess.My;

namespace LorsaRix.FileToPDFProcess
{
	[StandardModule]
	public sealed class mInterProcess
	{
		/// <summary>
		/// Sends one message to the helper over the local pipe "LorsaRix.FPW". If no server accepts
		/// within two seconds, the message is dropped without any error being reported.
		/// </summary>
		public static void subSendMessage(string strMessage)
		{
			string text = "";
			text = "LorsaRix.FPW";
			using (NamedPipeClientStream namedPipeClientStream = new NamedPipeClientStream(".",
				text, PipeDirection.Out, PipeOptions.Asynchronous))
			{
				try
				{
					namedPipeClientStream.Connect(2000);
				}
				catch (Exception ex)
				{
					// The VB error state is set and cleared straight away, so Err holds nothing
					// afterwards and the caller cannot tell that the message was lost.
					ProjectData.SetProjectError(ex);
					ProjectData.ClearProjectError();
					return;
				}
				using (StreamWriter streamWriter = new StreamWriter((Stream)namedPipeClientStream))
				{
					// The message ends with "|" plus a newline. Disposing the writer flushes the
					// text and also closes the pipe stream it wraps.
					streamWriter.WriteLine(strMessage + "|");
				}
			}
		}

		public static void SetPDFAutomationAtWindowsStartup()
		{
			// errorLine records the last step reached. The catch passes it to SetProjectError so
			// Information.Erl() can report it; for example, 80 means the registry write failed.
			int errorLine = 10;
			try
			{
				ProjectData.ClearProjectError();
				errorLine = 30;
				string value = "";
				errorLine = 40;
				// The directory comes from the assembly that defines MyProject.Application's type,
				// so the helper is looked up next to that assembly.
				string directoryName = Path.GetDirectoryName(Assembly.GetAssembly(MyProject.Application.GetType()).Location);
				errorLine = 50;
				value = Path.Combine(directoryName, Path.GetFileName("LorsaRix.FileToPDFAutomation.exe"));
				errorLine = 60;
				if (MyProject.Computer.FileSystem.FileExists(value))
				{
					errorLine = 80;
					// SetValue overwrites any existing value with this name, so repeated calls
					// leave a single Run entry.
					MyProject.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\\Microsoft\\Windows\\CurrentVersion\\Run", writable: true).SetValue("LorsaRixPDFAutomationService", value);
					errorLine = 90;
					// The helper is also started now, so it runs without waiting for the next
					// sign-in.
					mFileHandling.ExecuteShell(value);
					errorLine = 100;
				}
				errorLine = 110;
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex, errorLine);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "SetPDFAutomationAtWindowsStartup");
				ProjectData.ClearProjectError();
			}
		}

		public static void RemovePDFAutomationFromWindowsStartup()
		{
			int errorLine = 10;
			try
			{
				ProjectData.ClearProjectError();
				errorLine = 20;
				string text = "";
				errorLine = 30;
				string directoryName = Path.GetDirectoryName(Assembly.GetAssembly(MyProject.Application.GetType()).Location);
				errorLine = 40;
				text = Path.Combine(directoryName, Path.GetFileName("LorsaRix.FileToPDFAutomation.exe"));
				errorLine = 50;
				if (MyProject.Computer.FileSystem.FileExists(text))
				{
					ProjectData.ClearProjectError();
					errorLine = 60;
					// This try and the next one are separate, so a failed delete (for example,
					// when the value does not exist) does not stop the shutdown message.
					try
					{
						MyProject.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\\Microsoft\\Windows\\CurrentVersion\\Run", writable: true).DeleteValue("LorsaRixPDFAutomationService");
					}
					catch (Exception deleteError)
					{
						ProjectData.SetProjectError(deleteError, errorLine);
					}
					try
					{
						subSendMessage("SHUTDOWN");
					}
					catch (Exception sendError)
					{
						ProjectData.SetProjectError(sendError, errorLine);
					}
					// Clearing Err drops the errors recorded by the two inner catches, so they
					// never reach the global handler.
					Information.Err().Clear();
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex, errorLine);
				mErrorHandling.subGlobalErrorHandler(Information.Err().Description, Information.Err().Number, Information.Erl(), "RemovePDFAutomationFromWindowsStartup");
				ProjectData.ClearProjectError();
			}
		}
	}
}
