namespace VALLANOR.CCS.Client.DeviceRegistration
{
    /// <summary>
    /// The device to activate: its name and organisation as set up in PRODA, and the one-time
    /// activation code PRODA gave for it.
    /// </summary>
    public class RegistrationDevicePayload
    {
        public string ActivationCode { get; set; }

        public string DeviceName { get; set; }

        public string PRODAOrgId { get; set; }
    }
}
