/*
 * Fluent setters that assign ProviderId or ServiceId and return the same instance typed as T, so
 * chained calls keep the derived filter type.
 */
namespace VALLANOR.CCS.Client
{
    public static class DataFilterExtensions
    {
        public static T WithProviderId<T>(this T filter, string providerId) where T : DataFilter
        {
            filter.ProviderId = providerId;
            return filter;
        }

        public static T WithServiceId<T>(this T filter, string serviceId) where T : DataFilter
        {
            filter.ServiceId = serviceId;
            return filter;
        }        
    }
}
