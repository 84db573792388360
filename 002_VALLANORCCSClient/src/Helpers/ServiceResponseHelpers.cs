using System.Collections.Generic;
using System.Net.Http;
using System.Threading.Tasks;

namespace VALLANOR.CCS.Client.Helpers
{
    internal static class ServiceResponseHelpers
    {
        /// <summary>
        /// The errors of a failed reply, read the same way as a ServiceResponse reads them.
        /// </summary>
        public static async Task<IEnumerable<ErrorDetails>> ParseErrorAsync(HttpResponseMessage response)
        {
            var serviceResponse = new ServiceResponse();
            await serviceResponse.LoadFromResponseAsync(response);
            return serviceResponse.Errors;
        }
    }
}
