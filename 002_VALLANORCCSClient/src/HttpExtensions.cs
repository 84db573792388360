/*
 * Turns HTTP content into response objects: a part of a batch reply is reparsed as a full HTTP
 * response, a response is loaded into a ServiceResponse subtype, and many contents are appended to
 * a batch in one call.
 */
using VALLANOR.CCS.Client.Http;
using Newtonsoft.Json.Linq;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Threading.Tasks;

namespace VALLANOR.CCS.Client {
    internal static class HttpExtensions {
        public static async Task<HttpResponseMessage> ReadAsResponseMessageAsync(this HttpContent content) {
            // For multipart content only the first part is used; if there are none, the original
            // content is read instead.
            if (content.IsMimeMultipartContent()) {
                var multipartContent = await content.ReadAsMultipartAsync();
                content = multipartContent.Contents.FirstOrDefault() ?? content;
            }

            var mediaTypeHeader = new MediaTypeHeaderValue("application/http");
            // ReadAsHttpResponseMessageAsync expects the application/http media type with
            // msgtype=response; this overwrites the content's own Content-Type header.
            mediaTypeHeader.Parameters.Add(new NameValueHeaderValue("msgtype", "response"));

            content.Headers.ContentType = mediaTypeHeader;

            return await content.ReadAsHttpResponseMessageAsync();
        }

        public static async Task<TResponse> ToServiceResponseAsync<TResponse>(this HttpResponseMessage response, object additionalParameter = null)
            where TResponse : ServiceResponse, new() {
            var serviceResponse = new TResponse();
            await serviceResponse.LoadFromResponseAsync(response, additionalParameter);

            return serviceResponse;
        }

        /// <summary>
        /// Returns the same batch so calls can be chained.
        /// </summary>
        public static JsonBatchMultipartContent AddRange(this JsonBatchMultipartContent multipartContent, IEnumerable<HttpContent> contents) {
            foreach (var content in contents) {
                multipartContent.Add(content);
            }

            return multipartContent;
        }
    }
}
