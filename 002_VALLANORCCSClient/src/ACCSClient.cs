/*
 * Wraps the ACCS endpoints for certificates, determinations, supporting documents, percentages and
 * at-risk advice. Reads go through the inherited fluent query builder (For, FilterBy, Expand,
 * QueryAsync). Writes go through the inherited PostAsync and PatchAsync helpers, and per-record
 * addresses come from the endpoint in EntityUtils' entity description. Most methods check their
 * arguments and throw before any request is built, so bad input never reaches the network.
 */
using VALLANOR.CCS.Client.DataFilters;
using VALLANOR.CCS.Client.Entities.ACCS;
using VALLANOR.CCS.Client.Entities.Common;
using VALLANOR.CCS.Client.Entities.Common.Responses;
using VALLANOR.CCS.Client.Utils;
using Microsoft.Extensions.Logging;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Threading.Tasks;

namespace VALLANOR.CCS.Client
{
    public sealed class ACCSClient : GenericCCSClient
    {
        /// <summary>
        /// Versioned path handed to the base UploadSupportingDocumentsAsync overload; unlike the
        /// other calls here, it does not come from an entity description.
        /// </summary>
        private const string SupportingDocumentEndpoint = "/rest/ccs/v3.0/accs/supportingdocuments";

        public ACCSClient(
            HttpClient httpClient,
            CCSServiceConfiguration serviceConfiguration,
            IAuthClient authClient,
            ILoggerFactory loggerFactory)
            : base(httpClient, serviceConfiguration, authClient, loggerFactory)
        {
        }

        public Task<IEnumerable<ACCSCertificate>> GetCertificatesAsync(CertificateDataFilter dataFilter)
        {
            // A null filter is refused here rather than letting the builder run an unfiltered
            // certificate query.
            if (dataFilter == null)
            {
                throw new ArgumentNullException(nameof(dataFilter));
            }

            // Both SupportingDocuments and RiskReasons are expanded, so each returned certificate
            // carries those related collections without further requests.
            return For<ACCSCertificate>()
                .FilterBy(dataFilter)
                .Expand(p => p.SupportingDocuments)
                .Expand(p => p.RiskReasons)
                .QueryAsync();
        }

        public Task<SubmitCertificateServiceResponse> SubmitCertificateAsync(ACCSCertificate certificate)
        {
            if (certificate == null)
            {
                throw new ArgumentNullException(nameof(certificate));
            }

            // No URI is passed, unlike the PATCH calls below, so the target comes from what
            // PostAsync derives for ACCSCertificate.
            return PostAsync<ACCSCertificate, SubmitCertificateServiceResponse>(certificate);
        }

        public Task<ServiceResponse> UpdateStateTerritoryAsync(string certificateId, StateTerritoryBodyUpdate stateTerritory)
        {
            // Blank, empty and null ids are all rejected, because any of them would produce a
            // malformed key address.
            if (string.IsNullOrWhiteSpace(certificateId))
            {
                throw new ArgumentNullException(nameof(certificateId));
            }
            if (stateTerritory == null)
            {
                throw new ArgumentNullException(nameof(stateTerritory));
            }

            // Record address in the form Endpoint('id'); for example, id C123 gives
            // {Endpoint}('C123'). The PATCH body is the caller's StateTerritoryBodyUpdate as
            // given.
            var uri = $"{EntityUtils.GetEntityDescription<ACCSCertificate>().Endpoint}('{certificateId}')";

            return PatchAsync<StateTerritoryBodyUpdate, ServiceResponse>(stateTerritory, uri);
        }

        public Task<ServiceResponse> CancelCertificateAsync(string certificateId, string reason, bool declarationGiven)
        {
            if (string.IsNullOrWhiteSpace(certificateId))
            {
                throw new ArgumentNullException(nameof(certificateId));
            }
            // A missing reason throws ArgumentException, not ArgumentNullException, so callers
            // that catch by exception type see different types for the two checks.
            if (string.IsNullOrWhiteSpace(reason))
            {
                throw new ArgumentException("Invalid reason of the cancellation.");
            }

            // Same key address form as UpdateStateTerritoryAsync; only the body differs.
            var uri = $"{EntityUtils.GetEntityDescription<ACCSCertificate>().Endpoint}('{certificateId}')";
            // The cancellation body combines the caller's reason and declaration flag with
            // ServiceId and ProviderId taken from the client's configuration.
            var requestObject = new CancelCertificateRequest()
            {
                ServiceId = ServiceConfiguration.ServiceId,
                ProviderId = ServiceConfiguration.ProviderId,
                DeclarationGiven = declarationGiven,
                ReasonForCancellation = reason
            };

            return PatchAsync<CancelCertificateRequest, ServiceResponse>(requestObject, uri);
        }

        public Task<IEnumerable<ACCSDetermination>> GetDeterminationsAsync(
            DeterminationDataFilter dataFilter)
        {
            if (dataFilter == null)
            {
                throw new ArgumentNullException(nameof(dataFilter));
            }

            // Only SupportingDocuments is expanded for determinations.
            return For<ACCSDetermination>()
                .Expand(c => c.SupportingDocuments)
                .FilterBy(dataFilter)
                .QueryAsync();
        }

        public Task<ApplyForDeterminationResponse> ApplyForDeterminationAsync(ACCSDetermination determination)
        {
            if (determination == null)
            {
                throw new ArgumentNullException($"{nameof(determination)}");
            }

            // Determinations are created by POST with the entity itself as the body.
            return PostAsync<ACCSDetermination, ApplyForDeterminationResponse>(determination);
        }

        public Task<DocumentsUploadServiceResponse> UploadSupportingDocumentsAsync(
            IEnumerable<SupportingDocument> documents)
        {
            // Every document is checked before anything is sent, so a single missing or blank Id
            // stops the whole upload. A null documents sequence throws from Any.
            if (documents.Any(s => string.IsNullOrWhiteSpace(s.Id)))
            {
                throw new InvalidOperationException(
                    "All documents should have an ID specified."
                );
            }
            // Resolves to the base overload that takes an endpoint, passing the fixed ACCS
            // supporting-documents path.
            return UploadSupportingDocumentsAsync(SupportingDocumentEndpoint, documents);
        }

        public Task<ReadPercentageServiceResponse> ReadPercentageAsync(ACCSPercentageDataFilter dataFilter)
        {
            // Percentages are read with a plain GET on Endpoint?query, where the query is the
            // filter's ToQueryString result. The filter is not null-checked, so a null filter
            // throws when ToQueryString is called.
            var url = $"{EntityUtils.GetEntityDescription<ACCSPercentage>().Endpoint}?{dataFilter.ToQueryString()}";
            return GetEntityAsync<ReadPercentageServiceResponse>(url);
        }

        public Task<ServiceResponse> AdviseChildNoLongerAtRiskAsync(ChildNoLongerAtRiskRequest request)
        {
            // The request is posted unchecked; a null request goes straight to PostAsync.
            return PostAsync<ChildNoLongerAtRiskRequest, ServiceResponse>(request);
        }
    }
}
