namespace VALLANOR.CCS.Client.Entities.Enrolments.Responses
{
    /// <summary>
    /// The reply to an enrolment submission: the enrolment as the service holds it, with its id.
    /// </summary>
    public class EnrolmentSubmissionResponse : GenericServiceResponse<Enrolment>
    {
    }
}
