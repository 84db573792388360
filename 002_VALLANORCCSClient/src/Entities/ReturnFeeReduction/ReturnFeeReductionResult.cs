namespace VALLANOR.CCS.Client.Entities.ReturnFeeReduction
{
    /// <summary>
    /// Represents result of return fee reduction
    /// </summary>
    public class ReturnFeeReductionResult
    {
        /// <summary>
        /// No JsonProperty attributes, so these bind by property name.
        /// </summary>
        public string EnrolmentId { get; set; }
        public string ReturnFeeReductionId { get; set; }
    }
}
