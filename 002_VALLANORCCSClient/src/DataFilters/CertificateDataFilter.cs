/*
 * Holds the query values for reading certificates. Each property names its service field through a
 * DataFilter attribute, and the date bounds also carry an operator. The With methods fill related
 * properties and return the same instance, so calls can be chained.
 */
using System;

namespace VALLANOR.CCS.Client.DataFilters
{
    /// <summary>
    /// Child wellbeing certificates by start date range, submission date range and child.
    /// </summary>
    public class CertificateDataFilter : DataFilter
    {
        /// <summary>
        /// Two properties share the certificateStartDate field, one with GreaterAndEquals and one
        /// with LessAndEquals, so both end dates fall inside the range.
        /// </summary>
        [DataFilter("certificateStartDate", DataFilterOperators.GreaterAndEquals, "CertificateStartDate")]
        public DateTime? CertificateStartDateFrom { get; set; }

        [DataFilter("certificateStartDate", DataFilterOperators.LessAndEquals, "CertificateStartDate")]
        public DateTime? CertificateStartDateTo { get; set; }

        [DataFilter("submissionDateTime", DataFilterOperators.GreaterAndEquals, "SubmissionDateTime")]
        public DateTime? SubmissionDateFrom { get; set; }

        [DataFilter("submissionDateTime", DataFilterOperators.LessAndEquals, "SubmissionDateTime")]
        public DateTime? SubmissionDateTo { get; set; }

        [DataFilter("childCRN")]
        public string ChildCRN { get; set; }

        [DataFilter("childDateOfBirth")]
        public DateTime? ChildDateOfBirth { get; set; }

        /// <summary>
        /// Both bounds are set together. Neither is checked against the other, so a from date later
        /// than the to date is passed on as given.
        /// </summary>
        public CertificateDataFilter WithCertificateStartDateRange(DateTime dateFrom, DateTime dateTo)
        {
            CertificateStartDateFrom = dateFrom;
            CertificateStartDateTo = dateTo;
            return this;
        }

        /// <summary>
        /// Fills the SubmissionDateFrom and SubmissionDateTo pair on the submissionDateTime field,
        /// the same way the start date range is filled.
        /// </summary>
        public CertificateDataFilter WithCertificateSubmissionDate(DateTime dateFrom, DateTime dateTo)
        {
            SubmissionDateFrom = dateFrom;
            SubmissionDateTo = dateTo;
            return this;
        }

        /// <summary>
        /// The CRN and the date of birth are always set together.
        /// </summary>
        public CertificateDataFilter WithChild(string childCRN, DateTime childDateOfBirth)
        {
            ChildCRN = childCRN;
            ChildDateOfBirth = childDateOfBirth;
            return this;
        }
    }
}
