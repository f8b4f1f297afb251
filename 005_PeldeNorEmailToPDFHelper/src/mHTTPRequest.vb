' Fetches a URL over HTTP and returns the response body as text, or throws if the request fails or
' the status is not OK. ExecuteUrl does the request. IsOutsideNetworkAvailable only reports
' whether the machine has any network connection.
Imports System.Net
Imports System.Text
Imports System.IO

Public Module mHTTPRequest
    ''' <summary>
    ''' Executes the URL and returns results as a string.
    ''' </summary>
    Public Function ExecuteUrl(ByVal fullUrl As String, Optional ByVal bAllowAutoRedirect As Boolean = True, Optional ByVal iTimeout As Integer = -1) As String
        Dim intStep As Integer = 10

        Dim request As HttpWebRequest = Nothing
        intStep = 20
        Dim response As HttpWebResponse = Nothing
        ' This setting applies to the whole process, so every later web request it makes may also
        ' use TLS 1.0, 1.1 or 1.2.
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12 Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls
        intStep = 30
        Try
            intStep = 40
            request = DirectCast(WebRequest.Create(fullUrl), HttpWebRequest)
            intStep = 50
            request.AllowAutoRedirect = bAllowAutoRedirect
            intStep = 60
            ' The default of -1 is the framework's value for an infinite timeout, so a caller that
            ' passes nothing waits without limit.
            request.Timeout = iTimeout
            intStep = 70

            Try
                intStep = 80
                ' When bAllowAutoRedirect is False, a 301 or 302 answer is returned here instead
                ' of being followed, and it lands in the Moved/Found branch below.
                response = DirectCast(request.GetResponse(), HttpWebResponse)
                intStep = 90
                Select Case response.StatusCode
                    Case HttpStatusCode.OK
                        'Code to process the web response.
                        intStep = 100

                        Dim stream As Stream = response.GetResponseStream
                        intStep = 110
                        Dim encoding As Encoding = Encoding.UTF8
                        intStep = 120
                        Dim sr As StreamReader = New StreamReader(stream, encoding)
                        intStep = 130
                        ' The body is always decoded as UTF-8, whatever charset the server
                        ' declares.
                        Dim strResults = sr.ReadToEnd
                        intStep = 140
                        Return strResults
                    Case HttpStatusCode.Moved, HttpStatusCode.Found
                        intStep = 160
                        Throw New Exception(String.Format("Unable to read response content.  URL has moved. StatusCode={0}.", response.StatusCode))
                    Case HttpStatusCode.NotFound
                        intStep = 180
                        Throw New Exception(String.Format("Unable to read response content. URL not found. StatusCode={0}.", response.StatusCode))
                    Case Else
                        intStep = 200
                        Throw New Exception(String.Format("Unable to read response content. StatusCode={0}.", response.StatusCode))
                End Select
            Catch webEx As WebException
                intStep = 220
                ' Errors reach the caller wrapped twice. The outer Catch wraps this exception
                ' again, along with the status exceptions thrown above, so the original cause sits
                ' two levels down in InnerException.
                Throw New Exception("Unable to execute URL.", webEx)
            Finally
                intStep = 240
                ' The response is Nothing when GetResponse itself threw, so it is closed only if
                ' one was received. This runs on return and on throw.
                If Not IsNothing(response) Then
                    intStep = 250
                    response.Close()
                    intStep = 260
                End If
                intStep = 270
            End Try
        Catch ex As Exception
            intStep = 290
            Throw New Exception("Unable to execute URL.", ex)
        End Try

    End Function

    Function IsOutsideNetworkAvailable() As Boolean
        IsOutsideNetworkAvailable = False
        ' This only tells whether some network connection is up. It does not check that any
        ' outside host can be reached.
        If My.Computer.Network.IsAvailable Then
            IsOutsideNetworkAvailable = True
        Else
            IsOutsideNetworkAvailable = False
        End If
    End Function
End Module
