using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Pipes;
using System.Threading;

namespace TestHelpers
{
    /// <summary>
    /// Stands where a program's pipe server stands (the add-in's "PeldeNor.EPO", the automation
    /// service's "LorsaRix.FPW") and keeps every message sent to it, such as the error reports.
    /// </summary>
    public sealed class PipeListener : IDisposable
    {
        private readonly string _name;
        private readonly List<string> _messages = new List<string>();
        private readonly Thread _thread;
        private volatile bool _stopping;

        public PipeListener(string name)
        {
            _name = name;
            _thread = new Thread(Listen) { IsBackground = true };
            _thread.Start();
        }

        public List<string> Messages
        {
            get { lock (_messages) return new List<string>(_messages); }
        }

        /// <summary>
        /// Each connection is read while the next instance already listens, so that a message sent
        /// right after another is not lost between the two.
        /// </summary>
        private void Listen()
        {
            NamedPipeServerStream next = null;
            while (!_stopping)
            {
                try
                {
                    using (var server = next ?? new NamedPipeServerStream(_name, PipeDirection.In, NamedPipeServerStream.MaxAllowedServerInstances))
                    {
                        next = null;
                        server.WaitForConnection();
                        next = new NamedPipeServerStream(_name, PipeDirection.In, NamedPipeServerStream.MaxAllowedServerInstances);
                        string text = new StreamReader(server).ReadToEnd();
                        if (!_stopping && text.Length > 0) lock (_messages) _messages.Add(text.TrimEnd('\r', '\n'));
                    }
                }
                catch (IOException)
                {
                    Thread.Sleep(100);
                }
            }
            next?.Dispose();
        }

        public void Dispose()
        {
            _stopping = true;
            try
            {
                using (var client = new NamedPipeClientStream(".", _name, PipeDirection.Out)) client.Connect(1000);
            }
            catch (Exception) { }
            _thread.Join(2000);
        }
    }
}
