using System.Collections.Generic;
using System.Linq;

namespace VALLANOR.CCS.Client.Entities.Common.Responses
{
    /// <summary>
    /// The outcome of a set of uploads: successful only when every document was accepted; Errors
    /// gathers the errors of the failed ones.
    /// </summary>
    public class DocumentsUploadServiceResponse : ServiceResponse
    {
        public IEnumerable<DocumentUploadServiceResult> Results { get; private set; } = Enumerable.Empty<DocumentUploadServiceResult>();

        public static DocumentsUploadServiceResponse CreateResponse(IEnumerable<DocumentUploadServiceResult> results)
        {
            var list = results.ToList();
            return new DocumentsUploadServiceResponse
            {
                Results = list,
                Success = list.All(r => r.Success),
                Errors = list.SelectMany(r => r.Errors).ToList()
            };
        }
    }
}
