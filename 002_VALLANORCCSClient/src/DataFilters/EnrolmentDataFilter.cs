namespace VALLANOR.CCS.Client.DataFilters
{
    /// <summary>
    /// Enrolments of a provider or service.
    /// </summary>
    public class EnrolmentDataFilter : DataFilter
    {
    }
}
