namespace VALLANOR.CCS.Client.Entities.ReturnFeeReduction
{
    /// <summary>
    /// Response to return fee reduction
    /// </summary>
    public class ReturnFeeReductionResponse : GenericServiceResponse<ReturnFeeReductionResult>
    {
    }
}
