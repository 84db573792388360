/*
 * Holds the query values for reading determinations: a determinationStartDate range plus a child
 * given by CRN and date of birth. The With methods set pairs of properties and return the same
 * instance for chaining.
 */
using System;

namespace VALLANOR.CCS.Client.DataFilters
{
    /// <summary>
    /// Child wellbeing determinations by start date range and child.
    /// </summary>
    public class DeterminationDataFilter : DataFilter
    {
        /// <summary>
        /// The From and To properties share one field, with GreaterAndEquals and LessAndEquals, so
        /// both end dates are included.
        /// </summary>
        [DataFilter("determinationStartDate", DataFilterOperators.GreaterAndEquals, "DeterminationStartDate")]
        public DateTime? StartDateFrom { get; set; }

        [DataFilter("determinationStartDate", DataFilterOperators.LessAndEquals, "DeterminationStartDate")]
        public DateTime? StartDateTo { get; set; }

        [DataFilter("childCRN")]
        public string ChildCRN { get; set; }

        [DataFilter("childDateOfBirth")]
        public DateTime? ChildDateOfBirth { get; set; }

        /// <summary>
        /// Dates are stored as given, with no check that dateFrom is on or before dateTo.
        /// </summary>
        public DeterminationDataFilter WithStartDateRange(DateTime dateFrom, DateTime dateTo)
        {
            StartDateFrom = dateFrom;
            StartDateTo = dateTo;
            return this;
        }

        public DeterminationDataFilter WithChild(string childCRN, DateTime childDateOfBirth)
        {
            ChildCRN = childCRN;
            ChildDateOfBirth = childDateOfBirth;
            return this;
        }
    }
}
