/*
 * Turns the HTTP reply to a session report submission into a SubmitSessionReportResult.
 */
using System.Net.Http;
using System.Threading.Tasks;

namespace VALLANOR.CCS.Client.Entities.SessionReports.Responses
{
    /// <summary>
    /// Submit session Response
    /// </summary>
    public sealed class SessionReportSubmissionResponse : GenericServiceResponse<SubmitSessionReportResult>
    {
        internal override Task LoadFromResponseAsync(HttpResponseMessage response, object additionalParameter = null)
        {
            // On a failed status, when the submitted SessionReport is passed in, Result is built
            // from that report's service, enrolment and start date before the base loader runs,
            // and InitialSubmittedDate keeps its default. In every other case Result is left to
            // the base.
            if (!response.IsSuccessStatusCode && additionalParameter is SessionReport sessionReport)
            {
                Result = new SubmitSessionReportResult()
                {
                    ServiceId = sessionReport.ServiceId,
                    EnrolmentId = sessionReport.EnrolmentId,
                    ReportStartDate = sessionReport.SessionReportStartDate,
                };
            }

            return base.LoadFromResponseAsync(response, additionalParameter);
        }
    }
}
