/*
 * Debug-level logging of HTTP traffic. The request and response methods return before touching any
 * content when debug is off, so bodies are read only when the entry will actually be written.
 * Headers are flattened into a single string by FormatHeaders.
 */
using System.Linq;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Threading.Tasks;
using Microsoft.Extensions.Logging;

namespace VALLANOR.CCS.Client.Utils
{
    /// <summary>
    /// Writes requests, replies and headers to the debug log; bodies are read only when debug
    /// logging is on (the reply body is buffered so it can still be read afterwards).
    /// </summary>
    internal static class LogUtils
    {
        public static async Task LogRequestAsync(ILogger log, HttpRequestMessage request)
        {
            // Returning here means the request content is never read when nothing would be logged.
            if (!log.IsEnabled(LogLevel.Debug))
            {
                return;
            }

            var body = request.Content == null ? null : await request.Content.ReadAsStringAsync();
            log.LogDebug("HTTP Request {Method} {Uri} {Headers} {Body}", request.Method, request.RequestUri, FormatHeaders(request.Headers), body);
        }

        public static async Task LogResponseAsync(ILogger log, HttpResponseMessage response)
        {
            if (!log.IsEnabled(LogLevel.Debug))
            {
                return;
            }

            string body = null;
            if (response.Content != null)
            {
                // Buffering first lets later code read the reply content again after it has been
                // logged.
                await response.Content.LoadIntoBufferAsync();
                body = await response.Content.ReadAsStringAsync();
            }
            // The status is cast to int so it is logged as a number, for example 404 rather than
            // NotFound.
            log.LogDebug("HTTP Response {StatusCode} {Headers} {Body}", (int)response.StatusCode, FormatHeaders(response.Headers), body);
        }

        /// <summary>
        /// Unlike the other two methods, this one formats the headers whether or not debug logging
        /// is enabled.
        /// </summary>
        public static void LogHeaders(ILogger log, HttpHeaders headers)
        {
            log.LogDebug("HTTP Headers {Headers}", FormatHeaders(headers));
        }

        /// <summary>
        /// For example, an Accept header holding two values and one Host value become "Accept: a,b;
        /// Host: h".
        /// </summary>
        private static string FormatHeaders(HttpHeaders headers) =>
            string.Join("; ", headers.Select(h => h.Key + ": " + string.Join(",", h.Value)));
    }
}
