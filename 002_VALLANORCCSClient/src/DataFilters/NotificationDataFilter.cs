/*
 * Holds the query values for reading notifications: source, type and a dateTime range. Each With
 * method sets its properties and returns the same instance, so calls can be chained.
 */
using System;

namespace VALLANOR.CCS.Client.DataFilters
{
    /// <summary>
    /// Notifications by source, type and a date range (both ends included).
    /// </summary>
    public class NotificationDataFilter : DataFilter
    {
        [DataFilter("source")]
        public string Source { get; set; }

        [DataFilter("type")]
        public string Type { get; set; }

        /// <summary>
        /// The two bounds share the dateTime field, one with GreaterAndEquals and one with
        /// LessAndEquals.
        /// </summary>
        [DataFilter("dateTime", DataFilterOperators.GreaterAndEquals, "DateTime")]
        public DateTime? DateFrom { get; set; }

        [DataFilter("dateTime", DataFilterOperators.LessAndEquals, "DateTime")]
        public DateTime? DateTo { get; set; }

        public NotificationDataFilter WithSource(string source)
        {
            Source = source;
            return this;
        }

        public NotificationDataFilter WithType(string type)
        {
            Type = type;
            return this;
        }

        /// <summary>
        /// Sets both bounds at once, with no ordering check between them.
        /// </summary>
        public NotificationDataFilter WithDate(DateTime dateFrom, DateTime dateTo)
        {
            DateFrom = dateFrom;
            DateTo = dateTo;
            return this;
        }
    }
}
