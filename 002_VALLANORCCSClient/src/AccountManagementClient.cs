/*
 * Looks up services, providers and personnel and submits personnel updates. Single-record lookups
 * filter by id and return the first match, or null when nothing matches. Personnel are queried
 * twice, once under the configured provider id and once under the configured service id, and the
 * two result sets are merged. In every lookup, a null expand option is either replaced by an empty
 * FluentExpandOptions or passed through.
 */
using VALLANOR.CCS.Client.DataFilters;
using VALLANOR.CCS.Client.Entities.AccountManagement.Personnel;
using VALLANOR.CCS.Client.Entities.AccountManagement.Provider;
using VALLANOR.CCS.Client.Entities.AccountManagement.Service;
using Microsoft.Extensions.Logging;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Threading.Tasks;

namespace VALLANOR.CCS.Client
{
    public class AccountManagementClient : GenericCCSClient
    {
        public AccountManagementClient(
            HttpClient httpClient,
            CCSServiceConfiguration serviceConfiguration,
            IAuthClient authClient,
            ILoggerFactory loggerFactory)
            : base(httpClient, serviceConfiguration, authClient, loggerFactory)
        { }

        public async Task<CCSService> GetServiceAsync(
            string serviceId,
            FluentExpandOptions expandOptions = null)
        {
            // The id is placed inside quotes in the filter text as given, and a null expandOptions
            // becomes an empty FluentExpandOptions.Create().
            var services = await For<CCSService>()
                .FilterBy($"serviceID eq '{serviceId}'")
                .Expand(expandOptions ?? FluentExpandOptions.Create())
                .QueryAsync();

            // Returns null when no service has that id.
            return services.FirstOrDefault();
        }

        public async Task<CCSProvider> GetProviderAsync(
            string providerId,
            FluentExpandOptions expandOptions = null)
        {
            var providers = await For<CCSProvider>()
                .FilterBy($"providerID eq '{providerId}'")
                .Expand(expandOptions ?? FluentExpandOptions.Create())
                .QueryAsync();

            // Returns null when no provider has that id.
            return providers.FirstOrDefault();
        }

        public Task<IEnumerable<CCSPersonnel>> GetPersonnelsAsync(
            PersonnelDataFilter dataFilter,
            FluentExpandOptions expandOptions = null)
        {
            return For<CCSPersonnel>()
                .FilterBy(dataFilter)
                .Expand(expandOptions ?? FluentExpandOptions.Create())
                .QueryAsync();
        }

        public async Task<IEnumerable<CCSPersonnel>> GetAllPersonnelsAsync(
            FluentExpandOptions expandOptions = null)
        {
            // Normalised once so that both queries below share the same options object.
            expandOptions = expandOptions ?? FluentExpandOptions.Create();

            var filterForProvider = DataFilter.Create<PersonnelDataFilter>()
                .WithProviderId(ServiceConfiguration.ProviderId);

            var filterForService = DataFilter.Create<PersonnelDataFilter>()
                .WithServiceId(ServiceConfiguration.ServiceId);

            // Both requests start before anything is awaited, so they run concurrently. If either
            // one fails, Task.WhenAll fails the whole call.
            var tasks = new Task<IEnumerable<CCSPersonnel>>[]
            {
                GetPersonnelsAsync(filterForProvider, expandOptions),
                GetPersonnelsAsync(filterForService, expandOptions)
            };
            
            // The two result sets are concatenated without removing duplicates, so a person
            // matched by both filters appears twice.
            return (await Task.WhenAll(tasks))
                .SelectMany(t => t);
        }

        public async Task<CCSPersonnel> GetPersonnelAsync(
            string personnelId,
            FluentExpandOptions expandOptions = null)
        {
            // Here expandOptions is passed on as-is; GetPersonnelsAsync substitutes the empty
            // default when it is null.
            var filterForService = DataFilter.Create<PersonnelDataFilter>()
                .WithServiceId(ServiceConfiguration.ServiceId)
                .WithPersonId(personnelId);

            var filterForProvider = DataFilter.Create<PersonnelDataFilter>()
                .WithProviderId(ServiceConfiguration.ProviderId)
                .WithPersonId(personnelId);

            // Each query is wrapped with ContinueWith, which maps a faulted task to an empty
            // sequence. As a result, one failing lookup does not lose the result of the other.
            var tasks = new[]
            {
                GetPersonnelsAsync(filterForService, expandOptions)
                    .ContinueWith(task =>
                        task.IsFaulted
                            ? Enumerable.Empty<CCSPersonnel>()
                            : task.Result
                    ),

                GetPersonnelsAsync(filterForProvider, expandOptions)
                    .ContinueWith(task =>
                        task.IsFaulted
                            ? Enumerable.Empty<CCSPersonnel>()
                            : task.Result
                    )
            };

            var personnel = (await Task.WhenAll(tasks))
                .SelectMany(p => p);

            // Null means neither lookup found the person, which includes the case where both
            // lookups faulted.
            if (!personnel.Any())
            {
                return null;
            }

            var firstPersonnel = personnel.FirstOrDefault();
            // The first record is kept and its Roles are replaced by the roles of every matched
            // record. For example, two roles from the service lookup plus one from the provider
            // lookup give three roles on the returned object.
            firstPersonnel.Roles = personnel
                .SelectMany(p => p.Roles)
                .ToList();

            return firstPersonnel;
        }

        public Task<SubmitPersonnelServiceResponse> SubmitPersonnelAsync(CCSPersonnelUpdate personnel)
        {
            // The update is posted without a null check.
            return PostAsync<CCSPersonnelUpdate, SubmitPersonnelServiceResponse>(personnel);
        }
    }
}
