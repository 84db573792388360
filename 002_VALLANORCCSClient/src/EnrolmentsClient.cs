/*
 * Queries and submits enrolments. When no filter is given, the query is limited to the service id
 * from the client's configuration. Results can be capped with top and expanded with
 * caller-supplied options.
 */
using VALLANOR.CCS.Client.DataFilters;
using VALLANOR.CCS.Client.Entities.Enrolments;
using VALLANOR.CCS.Client.Entities.Enrolments.Responses;
using Microsoft.Extensions.Logging;
using System.Net.Http;
using System.Threading.Tasks;
using System.Collections.Generic;

namespace VALLANOR.CCS.Client
{
    public sealed class EnrolmentsClient : GenericCCSClient
    {
        public EnrolmentsClient(
            HttpClient httpClient,
            CCSServiceConfiguration serviceConfiguration,
            IAuthClient authClient,
            ILoggerFactory loggerFactory)
            : base(httpClient, serviceConfiguration, authClient, loggerFactory)
        { }

        /// <summary>
        /// If no filter is provided, then the filter is based on the service id in the configuration.
        /// </summary>
        public Task<IEnumerable<Enrolment>> GetEnrolmentsAsync(
            EnrolmentDataFilter filter = null,
            FluentExpandOptions expandTo = null,
            int? top = null)
        {
            if(filter == null)
            {
                // Default filter built only when the caller passes none; a caller-supplied filter
                // is used unchanged and gets no service id added.
                filter = DataFilter.Create<EnrolmentDataFilter>()
                    .WithServiceId(ServiceConfiguration.ServiceId);
            }

            // top and expandTo go to the builder as given, including null.
            return For<Enrolment>()
                .Top(top)
                .FilterBy(filter)
                .Expand(expandTo)
                .QueryAsync();
        }

        public Task<EnrolmentSubmissionResponse> SubmitEnrolmentAsync(Enrolment enrolment)
        {
            // The enrolment is posted without a null check.
            return PostAsync<Enrolment, EnrolmentSubmissionResponse>(enrolment);
        }
    }
}
