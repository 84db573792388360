using System;
using System.Collections.Generic;

namespace VALLANOR.CCS.Client
{
    /// <summary>
    /// Endpoint, identity and product settings for calls to the CCS services.
    /// </summary>
    public sealed class CCSServiceConfiguration
    {
        /// <summary>
        /// Your Application must be associated with a pair of RSA public key and private key. The public key will be registered with PRODA, your application will use your RSA private key to generate access token upon PRODA request.
        /// </summary>
        public string RSAPrivateKeyXml { get; set; }

        /// <summary>
        /// PRODA will grant your Application a OrgId when a Service Relaytionship has been already created between your usage provider and PRODA Org.
        /// </summary>
        public string ProdaOrgId { get; set; }

        /// <summary>
        /// Defaults to "P" unless changed.
        /// </summary>
        public string ProcessMode { get; set; } = "P";

        public string ProductName { get; set; } = "Care Suite";

        public string ProductVersion { get; set; } = "v6";

        /// <summary>
        /// Defaults to "CareSuite-Device" unless changed.
        /// </summary>
        public string DeviceName { get; set; } = "CareSuite-Device";

        public string Platform { get; set; } = "KM_Desktop";
        
        /// <summary>
        /// Get or set the List of CCS service URLs.
        /// </summary>
        public ServiceUrlCatalog UrlCatalog { get; private set; } = new ServiceUrlCatalog();

        /// <summary>
        /// Client id is the identification of PRODA Org.
        /// </summary>
        public string ClientId { get; set; } = "YOUR_PRODA_CLIENT_ID";

        /// <summary>
        /// The usage provoider id include it's state initial.
        /// </summary>
        public string ProviderId { get; set; }

        /// <summary>
        /// Get or set the personnal Id of application who deal with the CCS.
        /// </summary>
        public string PersonnelId { get; set; }

        /// <summary>
        /// Get or set the Service Id which has been associated with a usage provider.
        /// </summary>
        public string ServiceId { get; set; }

        /// <summary>
        /// Get or set the expiry time of generated access token. This value should not beyond 60 mins.
        /// </summary>
        public TimeSpan TokenExpiryInterval { get; set; } = TimeSpan.FromMinutes(30);

        public string CCMS_UserName { get; set; }

        public string CCMS_Password { get; set; }

        /// <summary>
        /// Placeholder that must be replaced with the assigned source system code.
        /// </summary>
        public string CCMS_SourceSystemCode { get; set; } = "YOUR_SOURCE_SYSTEM_CODE";

        /// <summary>
        /// Shallow copy; the URL catalog is shared, so changing endpoints on a clone also changes
        /// them on the original.
        /// </summary>
        public CCSServiceConfiguration Clone()
        {
            var clone = (CCSServiceConfiguration)this.MemberwiseClone();
            clone.UrlCatalog = this.UrlCatalog;
            return clone;
        }
    }
}
