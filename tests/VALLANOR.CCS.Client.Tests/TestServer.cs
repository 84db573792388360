/*
 * Test helpers for exercising clients against a local HTTP endpoint instead of the real service. A
 * test builds a TestServer with a handler, then passes it to Clients.Create, which constructs the
 * client type by reflection with a configuration whose endpoint URLs all point at that server and
 * an auth client that returns a fixed token. Each call the client makes is recorded in the
 * server's Requests queue for later assertions. Json and Results build replies for the handler,
 * and Dispose stops the background serving loop.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Http;
using System.Net.Sockets;
using System.Text;
using System.Threading.Tasks;
using Microsoft.Extensions.Logging;

namespace VALLANOR.CCS.Client.Tests
{
    /// <summary>
    /// An HTTP listener on 127.0.0.1 for one test: it keeps each request it gets and answers with
    /// what the test's handler returns (status, content type, body).
    /// </summary>
    public sealed class TestServer : IDisposable
    {
        public sealed class Request
        {
            public string Method;
            public string PathAndQuery;
            public string Query;
            public WebHeaderCollection Headers;
            public string ContentType;
            public string Body;
        }

        private readonly HttpListener _listener = new HttpListener();
        private readonly Func<Request, Tuple<int, string, string>> _handler;

        /// <summary>
        /// Filled by the background Serve loop while the test thread reads it, hence the concurrent
        /// queue.
        /// </summary>
        public ConcurrentQueue<Request> Requests { get; } = new ConcurrentQueue<Request>();

        public Uri Url { get; }

        public TestServer(Func<Request, Tuple<int, string, string>> handler)
        {
            _handler = handler;
            // Binding to port 0 makes the OS pick a free port; the probe is then stopped so
            // HttpListener can take that port.
            var probe = new TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            var port = ((IPEndPoint)probe.LocalEndpoint).Port;
            probe.Stop();
            Url = new Uri($"http://127.0.0.1:{port}/");
            _listener.Prefixes.Add(Url.ToString());
            _listener.Start();
            Task.Run(Serve);
        }

        public static Tuple<int, string, string> Json(int status, string body) => Tuple.Create(status, "application/json", body);

        private async Task Serve()
        {
            while (_listener.IsListening)
            {
                HttpListenerContext context;
                try
                {
                    // Once Dispose closes the listener, this wait throws and the catch below ends
                    // the loop.
                    context = await _listener.GetContextAsync();
                }
                catch (Exception)
                {
                    return;
                }

                // Path and query are stored unescaped, and the query loses its leading '?', so
                // "?a=1%202" is recorded as "a=1 2".
                var request = new Request
                {
                    Method = context.Request.HttpMethod,
                    PathAndQuery = Uri.UnescapeDataString(context.Request.Url.PathAndQuery),
                    Query = Uri.UnescapeDataString(context.Request.Url.Query.TrimStart('?')),
                    Headers = (WebHeaderCollection)context.Request.Headers,
                    ContentType = context.Request.ContentType,
                    Body = new StreamReader(context.Request.InputStream, Encoding.UTF8).ReadToEnd()
                };
                Requests.Enqueue(request);

                var reply = _handler(request);
                // A null body is sent as empty, and the length is the UTF-8 byte count, not the
                // character count.
                var bytes = Encoding.UTF8.GetBytes(reply.Item3 ?? "");
                context.Response.StatusCode = reply.Item1;
                context.Response.ContentType = reply.Item2;
                context.Response.ContentLength64 = bytes.Length;
                context.Response.OutputStream.Write(bytes, 0, bytes.Length);
                context.Response.Close();
            }
        }

        public void Dispose()
        {
            _listener.Close();
        }
    }

    public sealed class FakeAuthClient : IAuthClient
    {
        /// <summary>
        /// Returns a constant token without any network call.
        /// </summary>
        public Task<string> GetAccessTokenAsync() => Task.FromResult("test-token");
    }

    public static class Clients
    {
        public static CCSServiceConfiguration Configuration(Uri url)
        {
            var configuration = new CCSServiceConfiguration
            {
                ProviderId = "190-000001",
                ServiceId = "190-000002",
                PersonnelId = "PERS-1",
                ProdaOrgId = "ORG-1",
                DeviceName = "DEVICE-1"
            };
            // All three endpoints share the one server URL, so a single handler must tell requests
            // apart by path or method.
            configuration.UrlCatalog.RestEndpointUrl = url;
            configuration.UrlCatalog.AccessTokenEndpointUrl = url;
            configuration.UrlCatalog.DeviceRegistrationEndpointUrl = url;
            return configuration;
        }

        /// <summary>
        /// T needs a public constructor taking an HttpClient, a configuration, an auth client and a
        /// logger factory, here null.
        /// </summary>
        public static T Create<T>(TestServer server) where T : ClientBase =>
            (T)Activator.CreateInstance(typeof(T), new HttpClient(), Configuration(server.Url), new FakeAuthClient(), (ILoggerFactory)null);

        /// <summary>
        /// Results("{\"a\":1}", "{\"a\":2}") yields {"d":{"results":[{"a":1},{"a":2}]}}.
        /// </summary>
        public static string Results(params string[] items) => "{\"d\":{\"results\":[" + string.Join(",", items) + "]}}";
    }
}
