namespace VALLANOR.CCS.Client.DataFilters
{
    /// <summary>
    /// Alternative payment arrangements of a provider.
    /// </summary>
    public class AlternativePaymentArrangementDataFilter : DataFilter
    {
    }
}
