using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace TestHelpers
{
    /// <summary>
    /// Stands where a vendor's update feed stands: while it lives, the programs started by the test
    /// reach the web through it (http_proxy), and every request gets the same text back. No code
    /// learns another address.
    /// </summary>
    public sealed class FeedServer : IDisposable
    {
        private readonly TcpListener _listener = new TcpListener(IPAddress.Loopback, 0);
        private readonly string _text;

        public FeedServer(string text)
        {
            _text = text;
            _listener.Start();
            new Thread(Serve) { IsBackground = true }.Start();
            Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" + ((IPEndPoint)_listener.LocalEndpoint).Port);
        }

        private void Serve()
        {
            try
            {
                while (true)
                    using (TcpClient client = _listener.AcceptTcpClient())
                    using (NetworkStream stream = client.GetStream())
                    {
                        var reader = new StreamReader(stream, Encoding.ASCII);
                        while (!string.IsNullOrEmpty(reader.ReadLine())) { }
                        byte[] body = Encoding.UTF8.GetBytes(_text);
                        byte[] head = Encoding.ASCII.GetBytes("HTTP/1.1 200 OK\r\nContent-Type: text/plain\r\nContent-Length: " + body.Length + "\r\nConnection: close\r\n\r\n");
                        stream.Write(head, 0, head.Length);
                        stream.Write(body, 0, body.Length);
                    }
            }
            catch (Exception)
            {
                // Stopped: the listener was closed.
            }
        }

        public void Dispose()
        {
            Environment.SetEnvironmentVariable("http_proxy", null);
            _listener.Stop();
        }
    }
}
