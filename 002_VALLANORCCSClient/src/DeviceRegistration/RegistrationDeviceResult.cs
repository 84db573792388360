using System;
using System.Collections.Generic;

namespace VALLANOR.CCS.Client.DeviceRegistration
{
    /// <summary>
    /// The outcome of activating a device or refreshing its key. When activated it carries the
    /// device's new private key (RSAKeyValue XML) and expiry dates; otherwise ErrorMessage holds
    /// PRODA's error codes (see CCSConstants.PRODAErrorCodesMapping) and messages.
    /// </summary>
    public class RegistrationDeviceResult
    {
        public bool IsDeviceActivated { get; set; }

        public string DeviceName { get; set; }

        public string PRODAOrgId { get; set; }

        public DateTime? DeviceExpiryOn { get; set; }

        public DateTime? KeyExpiryOn { get; set; }

        public DateTime? DeviceUpdatedOn { get; set; }

        public string PrivateRSAKeysXml { get; set; }

        public IDictionary<string, string> ErrorMessage { get; set; }
    }
}
