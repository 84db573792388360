using System.Globalization;
using System.Net.Http;

namespace VALLANOR.CCS.Client.Http
{
    /// <summary>
    /// A batch request body: one JSON part per entity, each numbered in its Content-ID header in
    /// the order added, which is the order the replies come back in.
    /// </summary>
    public class JsonBatchMultipartContent : MultipartContent
    {
        private int _partCount;

        public JsonBatchMultipartContent(string subtype, string boundary) : base(subtype, boundary)
        {
        }

        public new void Add(HttpContent content)
        {
            content.Headers.TryAddWithoutValidation("Content-ID", (++_partCount).ToString(CultureInfo.InvariantCulture));
            base.Add(content);
        }
    }
}
