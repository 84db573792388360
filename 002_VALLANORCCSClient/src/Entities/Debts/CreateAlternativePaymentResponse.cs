namespace VALLANOR.CCS.Client.Entities.Debts
{
    /// <summary>
    /// The reply to a new alternative payment arrangement, with its id.
    /// </summary>
    public class CreateAlternativePaymentResponse : GenericServiceResponse<AlternativePaymentArrangement>
    {
    }
}
