/*
 * Serves one local HTTP endpoint on a free port, recording each request's method, query and body
 * on a background thread before answering with Reply; Dispose stops it.
 */
using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Threading;

namespace GateWayLogic.Tests
{
    /// <summary>A local HTTP listener standing in for a provider: it records each request and answers with Reply.</summary>
    public sealed class Provider : IDisposable
    {
        private readonly HttpListener listener = new HttpListener();
        public string Url { get; }
        public string Reply = "OK";
        public int Requests;
        public string LastQuery = "";
        public string LastBody = "";
        public string LastMethod = "";

        public Provider()
        {
            // Port 0 lets the system pick a free port, released here and then claimed by the
            // HttpListener.
            var probe = new TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            int port = ((IPEndPoint)probe.LocalEndpoint).Port;
            probe.Stop();
            Url = "http://127.0.0.1:" + port + "/";
            listener.Prefixes.Add(Url);
            listener.Start();
            // A background thread does not keep the test process alive.
            new Thread(Serve) { IsBackground = true }.Start();
        }

        private void Serve()
        {
            try
            {
                while (true)
                {
                    // GetContext throws once Dispose closes the listener; the empty catch turns
                    // that into the thread's exit.
                    var context = listener.GetContext();
                    LastMethod = context.Request.HttpMethod;
                    LastQuery = context.Request.Url.Query.TrimStart('?');
                    using (var reader = new StreamReader(context.Request.InputStream)) LastBody = reader.ReadToEnd();
                    // Recorded before replying, so a caller holding the reply sees them.
                    Interlocked.Increment(ref Requests);
                    var bytes = System.Text.Encoding.UTF8.GetBytes(Reply);
                    context.Response.OutputStream.Write(bytes, 0, bytes.Length);
                    context.Response.Close();
                }
            }
            catch (Exception) { }
        }

        public void Dispose() => listener.Close();
    }
}
