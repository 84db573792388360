/*
 * Reads, creates and cancels return fee reductions. Reads always carry a service id, because the
 * configured one is filled in when the filter lacks one. Cancellation builds a per-record address
 * from the entity endpoint and sends a small JSON body through the string-based PatchAsync
 * overload.
 */
using VALLANOR.CCS.Client.DataFilters;
using VALLANOR.CCS.Client.Entities.ReturnFeeReduction;
using VALLANOR.CCS.Client.Utils;
using Microsoft.Extensions.Logging;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Net.Http;
using System.Threading.Tasks;

namespace VALLANOR.CCS.Client
{
    public sealed class ReturnFeeReductionClient : GenericCCSClient
    {
        public ReturnFeeReductionClient(
            HttpClient httpClient,
            CCSServiceConfiguration serviceConfiguration,
            IAuthClient authClient,
            ILoggerFactory loggerFactory
        ) : base(httpClient, serviceConfiguration, authClient, loggerFactory)
        { }

        public Task<IEnumerable<ReturnFeeReduction>> GetFeeReductionsAsync(
            ReturnFeeReductionFilter filter)
        {
            // A null filter is replaced by an empty one, so the service-id check below always has
            // a filter to inspect.
            filter = filter ?? ReturnFeeReductionFilter.Create();
            // The configured service id is added only when the filter has none, so a caller's own
            // service id is kept.
            if (string.IsNullOrEmpty(filter.ServiceId))
            {
                // The return value of WithServiceId is discarded, so this line relies on the call
                // updating the filter it is called on.
                filter.WithServiceId(ServiceConfiguration.ServiceId);
            }

            return For<ReturnFeeReduction>()
                .FilterBy(filter)
                .QueryAsync();
        }

        public Task<ReturnFeeReductionResponse> CreateAsync(ReturnFeeReduction returnFeeReduction)
        {
            // The reduction is posted without a null check.
            return PostAsync<ReturnFeeReduction, ReturnFeeReductionResponse>(returnFeeReduction);
        }

        public Task<ServiceResponse> CancelAsync(string returnFeeReductionId, string returnFeeReductionCancelReason)
        {
            if (string.IsNullOrWhiteSpace(returnFeeReductionId))
            {
                throw new ArgumentNullException(nameof(returnFeeReductionId));
            }
            if (string.IsNullOrWhiteSpace(returnFeeReductionCancelReason))
            {
                throw new ArgumentNullException(nameof(returnFeeReductionCancelReason));
            }

            // Record address in the form Endpoint('id'); for example, id R7 gives
            // {Endpoint}('R7').
            var uri = $"{EntityUtils.GetEntityDescription<ReturnFeeReduction>().Endpoint}('{returnFeeReductionId}')";
            // An anonymous object serialised by Newtonsoft gives a body such as
            // {"reasonForCancellation":"text"}. The property name's casing is kept as written.
            var request = new { reasonForCancellation = returnFeeReductionCancelReason };
            var content = 
                JsonConvert.SerializeObject(request);

            // This overload takes the address and a JSON string that is already serialised, rather
            // than a typed body.
            return PatchAsync<ServiceResponse>(uri, content);
        }
    }
}
