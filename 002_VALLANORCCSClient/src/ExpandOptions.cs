/*
 * Holds the names of related data that a query can ask the server to expand, grouped in nested
 * structs by the entity they apply to. The structs serve only as containers for constants; a
 * caller passes the strings on, for example through FluentExpandOptions.To, which joins them with
 * commas.
 */
namespace VALLANOR.CCS.Client
{
    public class ExpandOptions
    {
        /// <summary>
        /// Same text as the SupportingDocuments constants in Provider, Service and Personnel, so
        /// either can be used.
        /// </summary>
        public const string SupportingDocuments = "SupportingDocuments";

        /// <summary>
        /// Expansions for enrolments; several can be combined, so Statuses and Sessions become
        /// "Statuses,Sessions" once joined.
        /// </summary>
        public struct Enrolments
        {
            public const string Statuses = "Statuses";
            public const string Sessions = "Sessions";
            public const string EnrolmentAdvances = "EnrolmentAdvances";
        }

        public struct Certificate
        {
            public const string RiskReasons = "RiskReasons";
        }

        /// <summary>
        /// Items expands the line items of a payment.
        /// </summary>
        public struct Payments
        {
            public const string Items = "Items";
        }

        public struct Provider
        {
            // Common
            public const string IsForProfitIsCharitable = "IsForProfitIsCharitable";

            public const string ProviderName = "ProviderName";
            public const string CCSApproval = "CCSApproval";
            public const string Address = "Address";
            public const string Contact = "Contact";
            public const string Financial = "Financial";
            public const string ExternalAdministrator = "ExternalAdministrator";
            /// <summary>
            /// A slash forms a path: Address is expanded beneath ExternalAdministrator, following
            /// the OData expand path form.
            /// </summary>
            public const string ExternalAdministrator_Address = "ExternalAdministrator/Address";

            public const string FinancialStatus = "FinancialStatus";

            public const string UltimateHoldingEntity = "UltimateHoldingEntity";

            public const string Service = "Service";

            public const string Partner = "Partner";
            /// <summary>
            /// Partner/Member reaches the members under each partner in a single expansion.
            /// </summary>
            public const string Partner_Member = "Partner/Member";

            public const string ProviderLocationOfRecord = "ProviderLocationOfRecord";
            public const string ProviderLocationOfRecord_Address = "ProviderLocationOfRecord/Address";
            public const string ConflictOfInterests = "ConflictOfInterests";
            public const string SupportingDocuments = "SupportingDocuments";
            public const string ApprovalConditions = "ApprovalConditions";
            public const string ApprovalConditions_Personnels = "ApprovalConditions/Personnels";
        }

        /// <summary>
        /// Service repeats several names found in Provider, such as CCSApproval and Address, but
        /// they are separate constants, so changing one set leaves the other untouched.
        /// </summary>
        public struct Service
        {
            // Common
            public const string ChildCarePlaces = "ChildCarePlaces";

            public const string ServiceName = "ServiceName";
            public const string CCSApproval = "CCSApproval";
            public const string Address = "Address";
            public const string Contact = "Contact";
            public const string Financial = "Financial";
            public const string Fees = "Fees";
            public const string Trustee = "Trustee";
            public const string ExternalManagement = "ExternalManagement";
            public const string ExternalManagement_Address = "ExternalManagement/Address";
            public const string ServiceLocationOfRecord = "ServiceLocationOfRecord";
            public const string ServiceLocationOfRecord_Address = "ServiceLocationOfRecord/Address";
            public const string ServiceTemporarilyCeasing = "ServiceTemporarilyCeasing";
            public const string SupportingDocuments = "SupportingDocuments";
            public const string ApprovalConditions = "ApprovalConditions";
            public const string ApprovalConditions_Personnels = "ApprovalConditions/Personnels";
            /// <summary>
            /// RecordsToBeProvided sits under ApprovalConditions, alongside the Personnels path
            /// above.
            /// </summary>
            public const string ApprovalConditions_RecordsToBeProvided = "ApprovalConditions/RecordsToBeProvided";

            public const string ACCSCapPercentages = "ACCSCapPercentages";
        }

        public struct Personnel
        {
            public const string PreviousHistory = "PreviousHistory";
            public const string Roles = "Roles";
            public const string WWCC = "WWCC";
            public const string OperationOfService = "OperationOfService";
            public const string EmployedInAService = "EmployedInAService";
            public const string OtherEnterprise = "OtherEnterprise";
            public const string SupportingDocuments = "SupportingDocuments";
            public const string ConflictOfInterest = "ConflictOfInterest";
        }        
    }    
}
