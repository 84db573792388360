/*
 * Reads entitlements through the inherited query builder. When no filter is given, it defaults to
 * the configured service id and the current date.
 */
using VALLANOR.CCS.Client.DataFilters;
using VALLANOR.CCS.Client.Entities.Entitlements;
using Microsoft.Extensions.Logging;
using System;
using System.Collections.Generic;
using System.Net.Http;
using System.Threading.Tasks;

namespace VALLANOR.CCS.Client
{
    public sealed class EntitlementClient : GenericCCSClient
    {
        public EntitlementClient(
            HttpClient httpClient,
            CCSServiceConfiguration serviceConfiguration,
            IAuthClient authClient,
            ILoggerFactory loggerFactory)
            : base(httpClient, serviceConfiguration, authClient, loggerFactory)
        { }

        /// <summary>
        /// If no filter is passed, then the data fetched are for the ServiceId specified in the config for today
        /// </summary>
        public Task<IEnumerable<Entitlement>> GetEntitlementsAsync(
            EntitlementDataFilter filter = null)
        {
            // DateTime.Today is the local date of the machine running the code. A filter supplied
            // by the caller is used as-is, with no service id or date added.
            filter = filter ??
                DataFilter.Create<EntitlementDataFilter>()
                          .WithServiceId(ServiceConfiguration.ServiceId)
                          .WithDate(DateTime.Today);

            // Only filtering is applied; no expansions are requested.
            return base.For<Entitlement>()
                .FilterBy(filter)
                .QueryAsync();
        }
    }
}
