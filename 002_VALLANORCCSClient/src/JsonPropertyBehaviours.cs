namespace VALLANOR.CCS.Client
{
    public enum JsonPropertyBehaviours
    {
        /// <summary>
        /// None is the default value, so an unset behaviour includes the property in every
        /// serialization.
        /// </summary>
        None, // Not annotated, include in all json serializations
        ReadWrite, 
        ReadOnly, 
        WriteOnly, 
        FilterOnly
    }
}
