namespace VALLANOR.CCS.Client.DataFilters
{
    /// <summary>
    /// Payments made to a provider or service.
    /// </summary>
    public class PaymentsDataFilter : DataFilter
    {
    }
}
