/*
 * Reads debts and alternative payment arrangements through filtered queries, submits new
 * arrangements, and uploads debt supporting documents. Queries use the inherited fluent builder
 * and submissions use PostAsync. Null filters and null arrangements throw ArgumentNullException
 * before any request is built. The document upload delegates to the base overload, passing a fixed
 * debts path.
 */
using VALLANOR.CCS.Client.DataFilters;
using VALLANOR.CCS.Client.Entities.Common;
using VALLANOR.CCS.Client.Entities.Common.Responses;
using VALLANOR.CCS.Client.Entities.Debts;
using Microsoft.Extensions.Logging;
using System;
using System.Collections.Generic;
using System.Net.Http;
using System.Threading.Tasks;

namespace VALLANOR.CCS.Client
{
    public sealed class DebtClient : GenericCCSClient
    {

        /// <summary>
        /// Versioned debts path passed to the base upload overload in place of an
        /// entity-description endpoint.
        /// </summary>
        private const string UploadSupportingDocumentsEndpoint = "/rest/ccs/v1.0/debts/supportingdocuments";

        public DebtClient(
            HttpClient httpClient,
            CCSServiceConfiguration serviceConfiguration,
            IAuthClient authClient,
            ILoggerFactory loggerFactory)
            : base(httpClient, serviceConfiguration, authClient, loggerFactory)
        { }

        public Task<IEnumerable<Debt>> GetDebtsAsync(DebtDataFilter dataFilter)
        {
            if (dataFilter == null)
            {
                throw new ArgumentNullException(nameof(dataFilter));
            }

            // No expansions are requested, so related data is not loaded with the debts.
            return For<Debt>()
                .FilterBy(dataFilter)
                .QueryAsync();
        }

        public Task<IEnumerable<AlternativePaymentArrangement>> GetAlternativePaymentArrangementsAsync(
            AlternativePaymentArrangementDataFilter dataFilter)
        {
            if (dataFilter == null)
            {
                throw new ArgumentNullException(nameof(dataFilter));
            }

            // Arrangements are queried only through the supplied filter; the configured service or
            // provider ids are not added.
            return For<AlternativePaymentArrangement>()
                .FilterBy(dataFilter)
                .QueryAsync();
        }

        public Task<CreateAlternativePaymentResponse> SubmitAlternativePaymentArrangement(
            AlternativePaymentArrangement arrangement)
        {
            if (arrangement == null)
            {
                throw new ArgumentNullException(nameof(arrangement));
            }

            // The arrangement itself is the POST body.
            return PostAsync<AlternativePaymentArrangement, CreateAlternativePaymentResponse>(arrangement);
        }

        public Task<DocumentsUploadServiceResponse> UploadSupportingDocumentsAsync(
            IEnumerable<SupportingDocument> documents)
        {
            // Unlike the ACCS upload, this method does not check document ids here; the sequence
            // goes straight to the base overload.
            return UploadSupportingDocumentsAsync(UploadSupportingDocumentsEndpoint, documents);
        }
    }
}
