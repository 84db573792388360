/*
 * Reads payments for a filter, which defaults to the configured service id. Pagination is switched
 * on and Top is fixed at 10 for every query.
 */
using VALLANOR.CCS.Client.DataFilters;
using VALLANOR.CCS.Client.Entities.Payments;
using Microsoft.Extensions.Logging;
using System.Collections.Generic;
using System.Net.Http;
using System.Threading.Tasks;

namespace VALLANOR.CCS.Client
{
    public sealed class PaymentsClient : GenericCCSClient
    {
        public PaymentsClient(
            HttpClient httpClient,
            CCSServiceConfiguration serviceConfiguration,
            IAuthClient authClient,
            ILoggerFactory loggerFactory
        ) : base(httpClient, serviceConfiguration, authClient, loggerFactory)
            { }

        public Task<IEnumerable<Payment>> GetPaymentsAsync(
            PaymentsDataFilter filter = null,
            FluentExpandOptions expandOptions = null)
        {
            // The default filter is built only when filter is null.
            filter = filter ??
                DataFilter.Create<PaymentsDataFilter>()
                    .WithServiceId(ServiceConfiguration.ServiceId);

            // UsePagination(true) and Top(10) are hard-coded, so callers cannot change either.
            // expandOptions may be null and is passed through unchanged.
            return For<Payment>()
                .Expand(expandOptions)
                .FilterBy(filter)
                .UsePagination(true)
                .Top(10)
                .QueryAsync();
        }
    }
}
