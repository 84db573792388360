namespace VALLANOR.CCS.Client
{
    /// <summary>
    /// Describes the supporting operators for data queries
    /// </summary>
    public enum DataFilterOperators
    {
        /// <summary>
        /// Only these three comparisons are supported, so other comparisons need a raw filter
        /// string.
        /// </summary>
        Equals,
        LessAndEquals, 
        GreaterAndEquals
    }
}
