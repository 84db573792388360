using System.Threading.Tasks;

namespace VALLANOR.CCS.Client.DeviceRegistration
{
    /// <summary>
    /// Registration yields the device token that RefreshDeviceAccessAsync reuses, so a device must
    /// register successfully before its access can be refreshed.
    /// </summary>
    public interface IDeviceServices
    {

        /// <summary>
        /// Attempts to register a device with the CCS 
        /// </summary>
        /// <param name="payload">The object represnting the device as represented by the platform and any registration attributes, user data...</param>
        /// <returns>The <see cref="RegistrationDeviceResult"/> object </returns>
        Task<RegistrationDeviceResult> RegisterDeviceAsync(RegistrationDevicePayload payload);


        /// <summary>
        /// Re-registers a device with the C.A.R.E.S Service by re-using the DeviceToken that was supplied after the initial registration.
        /// </summary>
        /// <returns>The <see cref="RegistrationDeviceResult"/> object </returns>
        Task<RegistrationDeviceResult> RefreshDeviceAccessAsync();
    }
}
