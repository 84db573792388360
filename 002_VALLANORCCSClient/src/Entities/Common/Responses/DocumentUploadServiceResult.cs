using System.Net.Http;
using System.Threading.Tasks;

namespace VALLANOR.CCS.Client.Entities.Common.Responses
{
    /// <summary>
    /// The outcome of uploading one document, with the document it was for.
    /// </summary>
    public class DocumentUploadServiceResult : ServiceResponse
    {
        public SupportingDocument Document { get; private set; }

        internal override Task LoadFromResponseAsync(HttpResponseMessage response, object additionalParameter = null)
        {
            Document = additionalParameter as SupportingDocument;
            return base.LoadFromResponseAsync(response, additionalParameter);
        }
    }
}
