/*
 * Reports unhandled errors to the user and can start an error email. Either subGlobalErrorHandler
 * overload builds report text and shows it in one shared modal error-report form, labelled with
 * the application version from fncAppVersion. subOpenEmail calls subGetOutlook, which fills the
 * cached automation object oua the first time, then creates, fills, saves and displays a new item
 * through late binding. The version helpers all read the same application version.
 */
using System;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using LorsaRix.Common;
using LorsaRix.FileToPDFAutomation.My;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace LorsaRix
{
	namespace FileToPDFAutomation
{
        /// <summary>
        /// StandardModule makes this a Visual Basic style module, so its static members can be
        /// called from elsewhere without naming the class.
        /// </summary>
        [StandardModule]
	    public sealed class mErrorHandling
	    {
		
		    // Module Globals


		
		    private static frmErrorReport fErrorReport = new frmErrorReport();
		
		    /// <summary>
		    /// Holds the automation object once found, so later subGetOutlook calls reuse it
		    /// instead of searching again.
		    /// </summary>
		    private static object oua = null;
		
		    public static string strErrorMessage;
		
		
		
		
		    public static void subGlobalErrorHandler(string strErrorDescription, long intErrorNumber, int intErrorLine, string strSubRoutine)
		    {
			    try
			    {
			        Information.Err().Clear();

			        // Fields are joined with CRLF, and a blank line ends the text.
			        string strErrorMessage = "PDF Converter Automation Service: " + fncAppVersion() + "\r\n";
			        strErrorMessage += "At Line: " + Conversions.ToString(intErrorLine) + "\r\n";
			        strErrorMessage += "In Function: " + strSubRoutine + "\r\n";
			        strErrorMessage += "Source: " + Information.Err().Source + "\r\n";
			        strErrorMessage += "Exception Number: " + Conversions.ToString(intErrorNumber) + "\r\n";
			        strErrorMessage += "Exception Description: " + strErrorDescription + "\r\n";
			        strErrorMessage += "OS:" + MyProject.Computer.Info.OSVersion + " (" + MyProject.Computer.Info.OSPlatform + ")\r\n";
			        strErrorMessage += "Module Version: " + fncAppVersion() + "\r\n" + "\r\n";

			        // Setting report to null at the end clears only this local variable, so the
			        // shared form stays cached.
			        var report =
				        fErrorReport;
			        report.lblBuild.Text = "Build " + fncAppVersion();
			        report.lblTitle.Text = "PDF Converter Automation Service";
			        report.txtReport.Text = strErrorMessage;
			        // The call blocks until the user closes the form. Any exception while building
			        // or showing the report is swallowed.
			        report.ShowDialog();
			        report = null;
			    }
			    catch (Exception)
			    {
			        Information.Err().Clear();
			    }
		    }
		
		
		    /// <summary>
		    /// The caller supplies the whole report text. Any "[APP_VERSION]" marker in it is
		    /// replaced with the current version.
		    /// </summary>
		    public static void subGlobalErrorHandler(string strToSend)
		    {
			    try
			    {
			        var report =
				        fErrorReport;
			        report.lblBuild.Text = "Build " + fncAppVersion();
			        report.lblTitle.Text = "PDF Converter Automation Service";
			        // Start 1 with count -1 replaces every match, and Binary comparison makes the
			        // match case-sensitive.
			        report.txtReport.Text = Strings.Replace(strToSend, "[APP_VERSION]", fncAppVersion(), 1, -1, CompareMethod.Binary);
			        report.ShowDialog();
			        report = null;
			    }
			    catch (Exception)
			    {
			        Information.Err().Clear();
			    }
		    }
		
		
		
		
		    public static void subOpenEmail(string strToSend)
		    {
			        object oNew = null;
			
			        // When no automation object can be obtained, oua stays null and the method
			        // returns without any message.
			        subGetOutlook(6);
			
			        if (oua != null)
			        {
				        try
				        {
					        // The new item is created on the cached object, and its To, Subject
					        // and Body properties are set by name at run time. Save runs before
					        // Display.
					        oNew = RuntimeHelpers.GetObjectValue(NewLateBinding.LateGet(oua, null, "CreateItem", new object[]{0}, null, null, null));

					        NewLateBinding.LateSet(oNew, null, "To", new object[]{"support@vendor.example"}, null, null);
					        NewLateBinding.LateSet(oNew, null, "Subject", new object[]{"Exception: PDF Converter Automation Service " + fncAppVersion()}, null, null);
					        NewLateBinding.LateSet(oNew, null, "Body", new object[]{strToSend}, null, null);
					        NewLateBinding.LateCall(oNew, null, "Save", new object[0], null, null, null, true);
					        NewLateBinding.LateCall(oNew, null, "Display", new object[0], null, null, null, true);
				        }
				        catch (Exception)
				        {
					        // A failure at any step shows a critical message box instead of an
					        // exception. Steps that ran before the failure are not undone.
					        Interaction.MsgBox("Failed to send error email using Outlook", MsgBoxStyle.Critical, "PDF Converter Automation Service");
				        }

					        Information.Err().Clear();
					
					        oNew = null;
				
			        }
		    }
		
		
		    public static long fileVersionLong()
		    {
			    return Conversions.ToLong(Strings.Replace(fncAppVersion(), ".", "", 1, -1, CompareMethod.Binary));
			
		    }
		
		
		    public static string fncAppVersion()
		    {
			    return MyProject.Application.Info.Version.ToString();
			
		    }
		
		
		    /// <summary>
		    /// Same as fncAppVersion, with "Version " in front.
		    /// </summary>
		    public static string fileVersion()
		    {
			    return "Version " + MyProject.Application.Info.Version.ToString();
			
		    }


            /// <summary>
            /// The search runs only while oua is null and stops at the first object it gets. Each
            /// attempt swallows its own exception.
            /// </summary>
            public static void subGetOutlook(int olDefaultFolder = 6)
            {
                if (oua == null)
                {
                    // Attaching to an instance that is already running is tried before any new
                    // instance is created.
                    try { oua = Interaction.GetObject(Class: "Outlook.Application"); }
                    catch (Exception) { }

                    if (oua == null)
                    {
                        // If that fails, version-numbered class names are tried from highest to
                        // lowest, and the class name without a version is tried last.
                        try { oua = Interaction.CreateObject("Outlook.Application.17"); }
                        catch (Exception) { }

                        if (oua == null)
                        {
                            try { oua = Interaction.CreateObject("Outlook.Application.16"); }
                            catch (Exception) { }

                            if (oua == null)
                            {
                                try { oua = Interaction.CreateObject("Outlook.Application.15"); }
                                catch (Exception) { }

                                if (oua == null)
                                {
                                    try { oua = Interaction.CreateObject("Outlook.Application.14"); }
                                    catch (Exception) { }
                                    if (oua == null)
                                    {
                                        try { oua = Interaction.CreateObject("Outlook.Application.12"); }
                                        catch (Exception) { }
                                        if (oua == null)
                                        {
                                            try { oua = Interaction.CreateObject("Outlook.Application.11"); }
                                            catch (Exception) { }

                                            if (oua == null)
                                            {
                                                try { oua = Interaction.CreateObject("Outlook.Application.10"); }
                                                catch (Exception) { }

                                                if (oua == null)
                                                {
                                                    try { oua = Interaction.CreateObject("Outlook.Application.9"); }
                                                    catch (Exception) { }

                                                    if (oua == null)
                                                    {
                                                        try { oua = Interaction.CreateObject("Outlook.Application"); }
                                                        catch (Exception) { }
                                                    }
                                                }
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                }

                // Clears the error state left by the swallowed attempts.
                Information.Err().Clear();
            }


    }
}
}
