/*
 * Holds the base address for each remote endpoint group, each with a default that callers may
 * replace. CCSServiceConfiguration.Clone copies the catalog reference, so a clone and its source
 * share one catalog and a change through either shows in both.
 */
using System;

namespace VALLANOR.CCS.Client
{
    public class ServiceUrlCatalog
    {
        public Uri SOAPEndpointUrl { get; set; } = new Uri("https://2.wsp.humanservices.gov.au");

        /// <summary>
        /// https://proda.direct.humanservices.gov.au/api/device/v1/register
        /// https://proda.humanservices.gov.au/api/device/v1/register
        /// https://2.rsp.humanservices.gov.au/api/device/v1/register
        /// </summary>
        public Uri AccessTokenEndpointUrl { get; set; } = new Uri("https://proda.humanservices.gov.au");
                
        /// <summary>
        /// /api/device/v1/register/00000017
        /// /api/exchange/v1/access/00000017
        /// </summary>
        public Uri DeviceRegistrationEndpointUrl { get; set; } = new Uri("https://5.rsp.humanservices.gov.au");               

        public Uri CCMSRestEndpointUrl { get; set; } = new Uri("https://gws.dss.gov.au");

        public Uri RestEndpointUrl { get; set; } = new Uri("https://2.rsp.humanservices.gov.au");
    }
}
