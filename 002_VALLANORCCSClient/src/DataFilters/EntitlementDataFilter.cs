using System;

namespace VALLANOR.CCS.Client.DataFilters
{
    /// <summary>
    /// Entitlements of a service on a given day, optionally for one enrolment.
    /// </summary>
    public class EntitlementDataFilter : DataFilter
    {
        [DataFilter("enrolmentID")]
        public string EnrolmentId { get; set; }

        [DataFilter("date")]
        public DateTime? Date { get; set; }

        public EntitlementDataFilter WithEnrolmentId(string enrolmentId)
        {
            EnrolmentId = enrolmentId;
            return this;
        }

        public EntitlementDataFilter WithDate(DateTime date)
        {
            Date = date;
            return this;
        }
    }
}
