namespace VALLANOR.CCS.Client.Entities.ACCS
{
    /// <summary>
    /// The reply to a certificate submission: the certificate as the service holds it.
    /// </summary>
    public class SubmitCertificateServiceResponse : GenericServiceResponse<ACCSCertificate>
    {
    }

    /// <summary>
    /// The reply to an application for a determination.
    /// </summary>
    public class ApplyForDeterminationResponse : GenericServiceResponse<ACCSDetermination>
    {
    }

    /// <summary>
    /// The ACCS percentage read for a child.
    /// </summary>
    public class ReadPercentageServiceResponse : GenericServiceResponse<ACCSPercentage>
    {
    }
}
