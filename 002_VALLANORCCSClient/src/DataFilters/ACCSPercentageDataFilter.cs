using System;

namespace VALLANOR.CCS.Client.DataFilters
{
    /// <summary>
    /// The child whose ACCS percentage is read at a service; sent as a query string.
    /// </summary>
    public class ACCSPercentageDataFilter : DataFilter
    {
        [DataFilter("childCRN")]
        public string ChildCRN { get; set; }

        [DataFilter("childDateOfBirth")]
        public DateTime? ChildDateOfBirth { get; set; }

        public ACCSPercentageDataFilter WithChild(string childCRN, DateTime childDateOfBirth)
        {
            ChildCRN = childCRN;
            ChildDateOfBirth = childDateOfBirth;
            return this;
        }
    }
}
