/*
 * Fetches a URL's body as text and reports whether a network is available. ExecuteUrl returns the
 * body only for a 200 response. Any other status, and any transport failure, reaches the caller as
 * an Exception with the message "Unable to execute URL.", with the detail in the inner exceptions.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.IO;
using System.Net;
using System.Text;

namespace LorsaRix.FileToPDFHelper
{
	public partial class mHTTPRequest
	{
		public static string ExecuteUrl(string fullUrl, bool bAllowAutoRedirect = true, int iTimeout = -1)
		{

			int intCurrentStep = 10;

			HttpWebRequest objHttpRequest = null;

			intCurrentStep = 20;

			HttpWebResponse objHttpResponse = null;
			// Sets the process-wide protocol list, so it affects every later request made through
			// ServicePointManager, not just this one.
			ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls | SecurityProtocolType.Tls11 | SecurityProtocolType.Tls12;
			intCurrentStep = 30;

			string strResponse;

			try
			{
				intCurrentStep = 40;
				objHttpRequest = (HttpWebRequest)WebRequest.Create(fullUrl);
				intCurrentStep = 50;

				objHttpRequest.AllowAutoRedirect = bAllowAutoRedirect;

				intCurrentStep = 60;

				// The default of -1 means no time limit.
				objHttpRequest.Timeout = iTimeout;

				intCurrentStep = 70;
				try
				{
					intCurrentStep = 80;
					// GetResponse itself throws WebException for 4xx and 5xx codes, so a 404
					// normally arrives through the WebException catch. Redirects reach the switch
					// only when auto-redirect is off.
					objHttpResponse = (HttpWebResponse)objHttpRequest.GetResponse();

					intCurrentStep = 90;

					switch (objHttpResponse.StatusCode)
					{

						case HttpStatusCode.OK:
							{
								intCurrentStep = 100;
								Stream objResponseStream = objHttpResponse.GetResponseStream();
								// The body is decoded as UTF-8 whatever charset the server
								// declares.
								Encoding objEncoding = Encoding.UTF8;

								intCurrentStep = 120;

								StreamReader objStreamReader = new StreamReader(objResponseStream, objEncoding);

								intCurrentStep = 130;

								strResponse = objStreamReader.ReadToEnd();

								intCurrentStep = 140;

								return strResponse;
							}

						case HttpStatusCode.Moved:
						case HttpStatusCode.Redirect:
							{
								intCurrentStep = 160;
								throw new Exception(string.Format("Unable to read response content.  URL has moved. StatusCode={0}.", objHttpResponse.StatusCode));
							}

						case HttpStatusCode.NotFound:
							{
								intCurrentStep = 180;
								throw new Exception(string.Format("Unable to read response content. URL not found. StatusCode={0}.", objHttpResponse.StatusCode));
							}

						default:
							{
								intCurrentStep = 200;
								throw new Exception(string.Format("Unable to read response content. StatusCode={0}.", objHttpResponse.StatusCode));
							}

					}
				}
				catch (WebException webException)
				{
					intCurrentStep = 220;
					// A WebException is wrapped here and again by the outer catch, so it sits two
					// levels down in InnerException. Status errors thrown in the switch skip this
					// catch and are wrapped only once.
					throw new Exception("Unable to execute URL.", webException);
				}
				finally
				{
					intCurrentStep = 240;

					if (!((objHttpResponse == null)))
					{
						intCurrentStep = 250;
						objHttpResponse.Close();
						intCurrentStep = 260;
					}
					intCurrentStep = 270;
				}
			}
			catch (Exception exx)
			{
				intCurrentStep = 290;
				throw new Exception("Unable to execute URL.", exx);
			}

		}

		public static bool IsOutsideNetworkAvailable()
		{
			// True when any network connection is up. No request is sent, so this does not show
			// that a remote server is reachable.
			if (My.MyProject.Computer.Network.IsAvailable)
			{
				return true;
			}
			else
			{
				return false;
			}
		}
	}
}
