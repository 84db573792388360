namespace VALLANOR.CCS.Client.DataFilters
{
    /// <summary>
    /// Fee reductions of a service.
    /// </summary>
    public class ReturnFeeReductionFilter : DataFilter
    {
        public static ReturnFeeReductionFilter Create()
        {
            return new ReturnFeeReductionFilter();
        }
    }
}
