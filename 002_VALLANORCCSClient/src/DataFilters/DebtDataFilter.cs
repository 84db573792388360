namespace VALLANOR.CCS.Client.DataFilters
{
    /// <summary>
    /// Debts raised against a provider or service.
    /// </summary>
    public class DebtDataFilter : DataFilter
    {
    }
}
