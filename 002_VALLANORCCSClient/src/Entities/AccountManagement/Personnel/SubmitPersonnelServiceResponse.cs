namespace VALLANOR.CCS.Client.Entities.AccountManagement.Personnel
{
    /// <summary>
    /// The reply to a personnel submission: the person as the service holds it.
    /// </summary>
    public class SubmitPersonnelServiceResponse : GenericServiceResponse<CCSPersonnel>
    {
    }
}
