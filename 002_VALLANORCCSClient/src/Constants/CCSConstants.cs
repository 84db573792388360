/*
 * Holds the fixed code tables and a few small rules the client uses to turn short service codes
 * into display text and to decide how session reports and payments are described. Most members are
 * dictionaries from code to description. Some sit at the top level; others sit inside nested
 * classes that pair named code constants with an All or Names map keyed by those constants. Every
 * dictionary is built by a static initializer with the default string comparer, so lookups are
 * exact and case-sensitive. The helpers only read these tables and, for the date rules,
 * DateTime.Today. GetLatestStatusDescription, for example, first calls WasSessionReportWithdrawn
 * and then resolves the newest status and reason through SessionReportStatuses.All and
 * SessionReportReasonsForChange.All.
 */
namespace VALLANOR.CCS.Client.Constants
{
    using VALLANOR.CCS.Client.Entities.SessionReports;
    using VALLANOR.CCS.Client.Extensions;
    using System;
    using System.Collections.Generic;
    using System.Linq;

    /// <summary>
    /// Static container, so it is never instantiated. Tables written with indexer syntax (["KEY"] =
    /// ...) let a repeated key silently replace the earlier entry. Tables written with Add syntax
    /// ({ "KEY", ... }) throw on a repeated key while the type initializes, which makes the whole
    /// containing class unusable at first access.
    /// </summary>
    public static class CCSConstants
    {
        /// <summary>
        /// A custom format string: "MM" is the month, while lowercase "mm" would mean minutes, so
        /// the case must stay as written. ToString and ParseExact also apply the culture passed to
        /// them, or the current culture's calendar when none is given.
        /// </summary>
        public const string ServiceDateFormat = "yyyy-MM-dd";
        /// <summary>
        /// Single-letter flags that are compared as strings, so a lowercase "y" or "n" does not
        /// equal these values.
        /// </summary>
        public const string FlagYes = "Y";
        public const string FlagNo = "N";
        public const string FlagNoPopulated = "";

        /// <summary>
        /// Read by ShouldRequestReasonForLateWithdrawal, which compares the whole elapsed days with
        /// a strict greater-than. A start exactly 28 days back needs no reason, and 29 days back
        /// does.
        /// </summary>
        public const int WithdrawalTimeframeDays = 28;

        /// <summary>
        /// Read by ShouldRequestReasonForLateChange, which subtracts this count from today's
        /// midnight. Only start dates strictly earlier than that boundary need a reason.
        /// </summary>
        public const int ReasonForLateChangeTimeframeDays = 28;

        /// <summary>
        /// A get-only auto-property initialized once, so every read returns the same read-only
        /// view. Keys are upper-case codes, and a lookup with any other casing finds nothing.
        /// </summary>
        public static IReadOnlyDictionary<string, string> ChildWellbeingRiskReasons { get; } = new Dictionary<string, string>
        {
            ["COSTB"] = "Under care and protection of a State/Territory child protection legislation.",
            ["ABUSED"] = "Suffered harm due to experiencing physical, emotional or psychological abuse.",
            ["SABUSE"] = "Is being subjected to sexual abuse.",
            ["DOMVIO"] = "Suffering as a result of exposure to domestic of family violence.",
            ["NEGLEC"] = "Suffering, or is at risk of suffering harm caused by neglect.",
            ["ABPAST"] = "Suffered harm due to experiencing physical, emotional or psychologial abuse.",
            ["SAPAST"] = "Suffered harm in the past due to being subjected to sexual abuse.",
            ["VIPAST"] = "Suffered harm in the past due to exposure to domestic or family violence.",
            ["NEGPST"] = "Suffered harm in the past due to experiencing neglect."
        }.AsReadOnly();

        /// <summary>
        /// Keys are zero-padded, so sorting them as strings (CODE01 … CODE12) gives the same order
        /// as their numbers. The trailing comma after the last entry is allowed by C# initializer
        /// syntax.
        /// </summary>
        public static IReadOnlyDictionary<string, string> ChildWellbeingBodyTypes { get; } = new Dictionary<string, string>
        {
            ["CODE01"] = "Parenting Assist, Family Support Program",
            ["CODE02"] = "Conflict/Separation/Mediation services",
            ["CODE03"] = "Child and Maternal Health Services",
            ["CODE04"] = "Drug/Substance Abuse Services",
            ["CODE05"] = "Community Health Services",
            ["CODE06"] = "Domestic Violence/Rape Victim Support",
            ["CODE07"] = "Homelessness, Crisis or Public Housing",
            ["CODE08"] = "Financial/Gambling Counselling Services",
            ["CODE09"] = "Aboriginal Torres Strait Services",
            ["CODE10"] = "School Education Related Services",
            ["CODE11"] = "Other Early Intervention Services",
            ["CODE12"] = "Child Protection Agency",
        }.AsReadOnly();

        /// <summary>
        /// Three possible outcomes keyed by code. Callers looking up a code not in this set get no
        /// entry and must handle that themselves.
        /// </summary>
        public static IReadOnlyDictionary<string, string> CertificateOrApplicationToBeSubmitted { get; } = new Dictionary<string, string>
        {
            ["CERT"] = "Certificate",
            ["APPL"] = "Application",
            ["NOACTN"] = "No action required.",
        }.AsReadOnly();

        /// <summary>
        /// Shares the APPROV and REJECT codes, with the same text, with
        /// ChildWellbeingDeterminationStatuses. CANCEL and INEFF exist only here, so the caller
        /// must pick the table by record kind.
        /// </summary>
        public static IReadOnlyDictionary<string, string> ChildWellbeingCertificateStatuses { get; } = new Dictionary<string, string>
        {
            ["APPROV"] = "Approved",
            ["CANCEL"] = "Cancelled",
            ["INEFF"] = "Ineffective",
            ["REJECT"] = "Rejected",
        }.AsReadOnly();

        /// <summary>
        /// REVOKE exists only in this table, so looking up a determination status in the
        /// certificate table (or the reverse) can miss entries.
        /// </summary>
        public static IReadOnlyDictionary<string, string> ChildWellbeingDeterminationStatuses { get; } = new Dictionary<string, string>
        {
            ["REJECT"] = "Rejected",
            ["APPROV"] = "Approved",
            ["REVOKE"] = "Revocation",
        }.AsReadOnly();

        /// <summary>
        /// Keys are digit strings, so a numeric week count must go through ToString before lookup.
        /// This table stops at "6", so looking up "7" here finds nothing, although the
        /// determination table below has it.
        /// </summary>
        public static IReadOnlyDictionary<string, string> ChildWellbeingNumberOfWeeksAtRiskForCertificate { get; } = new Dictionary<string, string>
        {
            ["1"] = "1 Week",
            ["2"] = "2 Weeks",
            ["3"] = "3 Weeks",
            ["4"] = "4 Weeks",
            ["5"] = "5 Weeks",
            ["6"] = "6 Weeks"
        }.AsReadOnly();

        /// <summary>
        /// The same key pattern as the certificate table, extended to "13". Both tables repeat the
        /// labels for "1" to "6" separately, so a wording change must be made in both.
        /// </summary>
        public static IReadOnlyDictionary<string, string> ChildWellbeingNumberOfWeeksAtRiskForDetermination { get; } = new Dictionary<string, string>
        {
            ["1"] = "1 Week",
            ["2"] = "2 Weeks",
            ["3"] = "3 Weeks",
            ["4"] = "4 Weeks",
            ["5"] = "5 Weeks",
            ["6"] = "6 Weeks",
            ["7"] = "7 Weeks",
            ["8"] = "8 Weeks",
            ["9"] = "9 Weeks",
            ["10"] = "10 Weeks",
            ["11"] = "11 Weeks",
            ["12"] = "12 Weeks",
            ["13"] = "13 Weeks"
        }.AsReadOnly();

        /// <summary>
        /// A plain static field rather than a get-only property. Readers get whichever dictionary
        /// the field holds when they read it.
        /// </summary>
        public static IReadOnlyDictionary<string, string> ChildWellbeingDecisionMakingAgency = new Dictionary<string, string>
        {
            ["SA"] = "Services Australia",
            ["DESE"] = "Department of Education, Skills and Employment"
        }.AsReadOnly();

        /// <summary>
        /// Single-letter record status codes. As with every table here, "c" or "p" in lower case
        /// would not match.
        /// </summary>
        public static IReadOnlyDictionary<string, string> ChildWellbeingRecordStatus = new Dictionary<string, string>
        {
            ["C"] = "Confirmed",
            ["P"] = "Provisional"
        }.AsReadOnly();

        /// <summary>
        /// Full CCS Service Start Date
        /// </summary>
        public static readonly DateTime CCSStartDate = new DateTime(2018, 7, 2);

        /// <summary>
        /// Maps the codes for what is included with a vacancy to their labels. The field is
        /// readonly, so the reference itself cannot be replaced after type initialization.
        /// </summary>
        public static readonly IReadOnlyDictionary<string, string> VacancyAgeGroupInclusions = new Dictionary<string, string>
        {
            ["AFTTEA"] = "Afternoon Tea",
            ["BRKFST"] = "Breakfast",
            ["EDUPRO"] = "Education Programs",
            ["EXCINC"] = "Excursions Incursions",
            ["LUNCH"] = "Lunch",
            ["MORTEA"] = "Morning Tea",
            ["NAPPIE"] = "Nappies",
            ["OTHMEA"] = "Other Meals",
            ["TRANSP"] = "Transport",
        };

        /// <summary>
        /// Keys are two-digit zero-padded strings, so sorting them as strings gives numeric order
        /// and an int must be formatted with two digits ("01", not "1") before lookup. The Add
        /// syntax means a repeated key would throw during type initialization.
        /// </summary>
        public static readonly IReadOnlyDictionary<string, string> ProviderEntityTypes = new Dictionary<string, string>
        {
            { "01", "Incorporated Body/Association" },
            { "02", "Indigenous Corporation" },
            { "03", "Sole Trader/Individual" },
            { "04", "Partnership" },
            { "05", "Private Company" },
            { "06", "Public Company" },
            { "07", "Registered Co-operative" },
            { "08", "Australian Government" },
            { "09", "State/Territory Government" },
            { "10", "Local Government" },
            { "11", "Unincorporated Body" },
        }.AsReadOnly();

        /// <summary>
        /// Four-letter approval status codes. The descriptions are the labels shown for each.
        /// </summary>
        public static readonly IReadOnlyDictionary<string, string> ApprovalStatus = new Dictionary<string, string>
        {
            ["CURR"] = "Current",
            ["SUSP"] = "Suspended",
            ["CANC"] = "Cancelled",
            ["REFU"] = "Refused",
        }.AsReadOnly();

        /// <summary>
        /// Service type codes all carry a leading "Z". A lookup must use the full code, not the
        /// short suffix.
        /// </summary>
        public static readonly IReadOnlyDictionary<string, string> ServicesType = new Dictionary<string, string>
        {
            ["ZCDC"] = "Centre-based Day Care",
            ["ZFDC"] = "Family Day Care",
            ["ZOSH"] = "Outside School Hours Care",
            ["ZIHC"] = "In Home Care"
        }.AsReadOnly();

        /// <summary>
        /// Provider and service exception codes share one dictionary because their keys never
        /// collide. Only the comments inside record which group a key belongs to, so code that
        /// needs the group must keep its own list.
        /// </summary>
        public static readonly IReadOnlyDictionary<string, string> ACECQAExceptionReasons = new Dictionary<string, string>
        {
            // Provider exception values:
            ["FRBBFP"] = "Former BBF Provider",
            ["FROCCP"] = "Former Occasional Care Provider",
            ["FRNFFP"] = "Former Non-Formula Occasional Care Provider",
            ["NAPPRV"] = "Provider has not applied for Provider Approval under the National Law",
            ["PRVOOS"] = "Provider that is considered to be out of scope with the Education and Care Services National Law",
            ["PRVTLD"] = "Provider with (a) service(s) on Federation Trust Land",
            ["INHPRV"] = "Child Care in My Home Provider",
            ["NFIPRV"] = "Norfolk Island Provider",

            //Service exception values:
            ["FRBBFS"] = "Former BBF Service",
            ["FROCCS"] = "Former Occasional Care Service",
            ["FRNFFS"] = "Former Non-Formula Occasional Care Service",
            ["NAPSRV"] = "Service of a Provider that has not applied for Service Approval under the National Law",
            ["SRVOOS"] = "Service that is considered to be out of scope with the Education and Care Services National Law",
            ["SRVTLD"] = "Service on Federation Trust Land",
            ["INHSRV"] = "Child Care in My Home Service",
            ["NFISRV"] = "Norfolk Island Service",
            ["UVDT"] = "Unable to verify during transition"
        }.AsReadOnly();

        /// <summary>
        /// The keys must be matched exactly as written. For example, the per-session key is the
        /// six-letter "SESSIO", so the seven-letter word finds no entry.
        /// </summary>
        public static readonly IReadOnlyDictionary<string, string> FeeUnitOfMeasures = new Dictionary<string, string>
        {
            { "HOUR", "Per Hour" },
            { "SESSIO", "Per Session" }
        }.AsReadOnly();

        /// <summary>
        /// The keys are used as they stand. The warning key is the six-letter "WARNIG", so any
        /// other spelling finds no entry.
        /// </summary>
        public static readonly IReadOnlyDictionary<string, string> NotificationTypes = new Dictionary<string, string>
        {
            { "IMMED", "Immediate action required" },
            { "ERROR", "An error has occurred" },
            { "WARNIG", "Warning only" },
            { "INFO", "Information only" }
        }.AsReadOnly();

        /// <summary>
        /// Built with Add syntax, so a repeated key would throw while the class initializes. Each
        /// key names the area that raised a notification.
        /// </summary>
        public static readonly IReadOnlyDictionary<string, string> NotificationSources = new Dictionary<string, string>
        {
            { "ENRCRT", "Enrolment - Create" },
            { "ENRUPD", "Enrolment - Update" },
            { "SSRCRT", "Session Report - Create" },
            { "SSRUPD", "Session Report - Update" },
            { "FDXEXM", "FDC Exception" },
            { "ACCTMG", "Account Management" },
            { "ACCSCW", "ACCS Child Wellbeing" },
            { "PAYMNT", "Payment" },
            { "RTNFEE", "Return Fee Reduction" },
            { "ENTTLM", "Entitlement" },
            { "CAREPV", "Care Provided and Vacancy" },
            { "DEBTMG", "Debt Management" }
        };

        /// <summary>
        /// Keys run AM0001 to AM0030 without gaps. Several descriptions contain typographic quotes
        /// and en dashes, so comparing them against text typed with plain ASCII punctuation will
        /// not match.
        /// </summary>
        public static readonly IReadOnlyDictionary<string, string> DocumentTypesAccountManagement = new Dictionary<string, string>
        {
            ["AM0001"] = "Partnership agreement/deed between all members of the Partnership",
            ["AM0002"] = "Rules/Constitution of Association",
            ["AM0003"] = "Financial statement for previous financial year",
            ["AM0004"] = "Annual General Meeting Minutes",
            ["AM0005"] = "List of elected office bearers",
            ["AM0006"] = "Letters Patent (Provider)",
            ["AM0007"] = "Letters Patent (Personnel)",
            ["AM0008"] = "Evidence from your state or territory regulatory authority which states the Service is ‘out of scope with the national law’",
            ["AM0009"] = "Service Approval issued by the State/Territory Regulatory Authority",
            ["AM0010"] = "Evidence of place of business",
            ["AM0011"] = "Historical and Current Company Extract Report from ASIC",
            ["AM0012"] = "List of Directors",
            ["AM0013"] = "Certified copy of the rules as registered",
            ["AM0014"] = "Board appointed person",
            ["AM0015"] = "Evidence that the person has authority to apply",
            ["AM0016"] = "Extract of relevant legislation",
            ["AM0017"] = "Governing documents outlining the relevant rules and how the governing body will be run",
            ["AM0018"] = "Certified copy of an Australian National Police Criminal History Check",
            ["AM0019"] = "Extract from the National Personal Insolvency Index Bankruptcy search",
            ["AM0020"] = "Current and historical personal name extract search of the Australian Securities and Investments Commission",
            ["AM0021"] = "Copy of the Trust Deed",
            ["AM0022"] = "Evidence of a signed agreement with the ‘External Management’ or attach any additional information",
            ["AM0023"] = "Details of governance arrangements",
            ["AM0024"] = "Evidence External Administrator appointed",
            ["AM0025"] = "Copy of notice to parents/guardians regarding service closure",
            ["AM0026"] = "Evidence of Service name change",
            ["AM0027"] = "Evidence of Provider name change",
            ["AM0028"] = "CCS related document – for Provider (A generic document upload or when further information is requested)",
            ["AM0029"] = "CCS related document – for Service (A generic document upload or when further information is requested)",
            ["AM0030"] = "CCS related document – for Personnel (A generic document upload or when further information is requested)"
        }.AsReadOnly();

        public static readonly IReadOnlyDictionary<string, string> PRODAErrorCodesMapping = new Dictionary<string, string>
        {
            ["DE.2"] = "The organisation's identifier (PRODA Org ID) provided in the request is not associated with an active organisation.",
            ["DE.4"] = "The device name provided in the service request is not associated with the identified organisation.",
            ["DE.5"] = "Only devices that are in the 'Inactive' state and are associated with an active 'activation code' can be activated.",
            ["DE.7"] = "The activation code provided in the request\u00A0does not match the device's activation code.",
            ["DE.9"] = "The device must be associated with an active organisation.",
            ["JWK.1"] = "The public key provided is not in the valid format.",
            ["JWK.2"] = "The key provided must be an RSA public key with the following properties.",
            ["JWK.8"] = "The key 'use' value must be provided and set to 'sig'.",
            ["JWK.9"] = "The key provided in the request\u00A0is a historical key that was already assigned to the device.",
            ["RNF.0"] = "Resource not found response, indicating that the requested device was not found by the system. The device must be in the 'Active' state.",
            ["RNF.1"] = "Resource not found response, indicating that the requested organisation was not available by the system.",
            ["1111"] = "Identifies an input validation error."
        }.AsReadOnly();

        /// <summary>
        /// Single-letter personnel business types, matched exactly.
        /// </summary>
        public static readonly IReadOnlyDictionary<string, string> PersonnelBusinessTypes = new Dictionary<string, string>
        {
            ["R"] = "RTO (Registered Training Organisation)",
            ["O"] = "Other Business"
        }.AsReadOnly();

        /// <summary>
        /// Four-letter suitability reason codes mapped to the full text shown to users.
        /// </summary>
        public static readonly IReadOnlyDictionary<string, string> NotificationOfSuitabilityReason = new Dictionary<string, string>
        {
            ["OFPR"] = "Charging, convictions or findings of guilt for an offence punishable by up to 2 years imprisonment or 40 penalty units.",
            ["OFVI"] = "Charging, conviction of finding of guilt for an offence involving violence.",
            ["OFSE"] = "Charging, conviction or finding of guilt for a sexual offence.",
            ["OFFR"] = "Charging, conviction or finding of guilt for an offence involving fraud, stealing or dishonesty.",
            ["CUBA"] = "Current bankruptcy.",
            ["DIBA"] = "The person was a Director or Secretary of a corporation when it went into administration, receivership or liquidation.",
            ["WWST"] = "Change in status of working with children card.",
            ["OTMA"] = "Other matter potentially affecting the person’s suitability"
        }.AsReadOnly();

        /// <summary>
        /// The keys are not contiguous: there are no P4 or P7 entries, so looking those up returns
        /// no value.
        /// </summary>
        public static readonly IReadOnlyDictionary<string, string> PaymentsGSTCodes = new Dictionary<string, string>
        {
            ["P0"] = "Zero Percent",
            ["P1"] = "BUY Paid 10%",
            ["P2"] = "BUY GST Free",
            ["P3"] = "BUY Input Taxed Supplies",
            ["P5"] = "BUY Out of Scope or No GST",
            ["P6"] = "BUY Not paid in price",
            ["P8"] = "BUY Imported Supplies"
        }.AsReadOnly();

        /// <summary>
        /// Three-letter statuses for alternative payment arrangements. Only the two listed codes
        /// resolve.
        /// </summary>
        public static IReadOnlyDictionary<string, string> AlternativeArrangementStatuses { get; } = new Dictionary<string, string>
        {
            ["PND"] = "Pending Approval",
            ["CUR"] = "Current"
        }.AsReadOnly();

        /// <summary>
        /// Keys are the digit strings "2" to "6". A period of one month, or a value passed as an
        /// int, does not match.
        /// </summary>
        public static IReadOnlyDictionary<string, string> DebtPaymentPeriods { get; } = new Dictionary<string, string>
        {
            ["2"] = "2 months",
            ["3"] = "3 months",
            ["4"] = "4 months",
            ["5"] = "5 months",
            ["6"] = "6 months"
        }.AsReadOnly();

        /// <summary>
        /// Three-letter debt status codes mapped to their labels. Unknown codes find no entry.
        /// </summary>
        public static IReadOnlyDictionary<string, string> DebtStatuses { get; } = new Dictionary<string, string>
        {
            ["DET"] = "Determined",
            ["PAJ"] = "Pending Adjustment",
            ["PFD"] = "Pending Finalised No Debt",
            ["DWO"] = "Determined Written-off",
            ["DMC"] = "Referred to Collection Agent",
            ["PWO"] = "Pending Write-off",
            ["PWV"] = "Pending Waiver",
            ["MRG"] = "Merged",
            ["XFR"] = "Transferred"
        }.AsReadOnly();

        /// <summary>
        /// Holds a single entry. A lookup of any other debt document code returns nothing.
        /// </summary>
        public static IReadOnlyDictionary<string, string> DebtDocumentTypes { get; } = new Dictionary<string, string>
        {
            ["DBT001"] = "Debt evidence of alternative payment arrangement"
        }.AsReadOnly();

        /// <summary>
        /// The All map is keyed by the constants above it, so renaming a code value updates both
        /// together. Because they are const, the values are compiled into calling code, and callers
        /// must be rebuilt when a value changes.
        /// </summary>
        public static class ChildWellbeingExtensionReasons
        {
            public const string LongTermProtection = "LONGPO";
            public const string FosterOrKinshipCare = "FOSKIN";

            public static IReadOnlyDictionary<string, string> All = new Dictionary<string, string>
            {
                [LongTermProtection] = "The child is on long term protection order",
                [FosterOrKinshipCare] = "The child is in formal foster care/kinship care",
            }.AsReadOnly();
        }

        /// <summary>
        /// Same pattern as ChildWellbeingExtensionReasons: two named codes plus an All map keyed by
        /// those constants.
        /// </summary>
        public static class ChildWellbeingExceptionalCircumstanceReasons
        {
            public const string DelayBeyondProviderControl = "BEYOND";
            public const string Other = "OTHER";

            public static IReadOnlyDictionary<string, string> All = new Dictionary<string, string>
            {
                [DelayBeyondProviderControl] = "Delay in evidence beyond Provider’s control",
                [Other] = "Other"
            }.AsReadOnly();
        }

        /// <summary>
        /// Only two codes have named constants, and those constants are reused as keys. The other
        /// six keys are literals. The descriptions for ACC006 and ACC007 end with a trailing space,
        /// which becomes part of the text returned.
        /// </summary>
        public static class ChildWellbeingDocumentTypes
        {
            public const string ChildNoLongerAtRisk = "ACC005";
            public const string EvidenceExceptionalCircumstance = "ACC008";

            public static readonly IReadOnlyDictionary<string, string> All = new Dictionary<string, string>
            {
                ["ACC001"] = "Supporting evidence for change to ACCS Child Wellbeing cap (non-mandatory)",
                ["ACC002"] = "ACCS ChildWellBeing Evidence",
                ["ACC003"] = "State/Territory notice (204K notice)",
                ["ACC004"] = "ACCS ChildWellBeing other supporting documents",
                [ChildNoLongerAtRisk] = "Advise child no longer at risk (67FC)",
                ["ACC006"] = "CCS related document (A generic document upload or when further information is requested – for Provider) ",
                ["ACC007"] = "CCS related document (A generic document upload or when further information is requested – for Service) ",
                [EvidenceExceptionalCircumstance] = "Evidence of exceptional circumstance",
            }.AsReadOnly();
        }

        /// <summary>
        /// An abstract class holding only static rules, so it is never instantiated. The rules keep
        /// no state: they depend only on their arguments and, for the two date checks, the local
        /// DateTime.Today.
        /// </summary>
        public abstract class SessionReportRules
        {
            /// <summary>
            /// Subtracts the start from today's midnight and takes TimeSpan.Days, which counts only
            /// whole days. A start 29 days ago at midnight gives 29 &gt; 28, so the result is true.
            /// A start 29 days ago at 18:00 gives 28 days and 6 hours, so Days is 28 and the result
            /// is false. A future start gives a negative count and false.
            /// </summary>
            public static bool ShouldRequestReasonForLateWithdrawal(DateTime sessionReportStartDate)
                => (DateTime.Today - sessionReportStartDate).Days > WithdrawalTimeframeDays;

            /// <summary>
            /// Compares the start against the moment 28 days before today's midnight. A start 29
            /// days ago at 18:00 is earlier than that moment, so this returns true while the
            /// withdrawal rule above returns false for the same value. A start exactly 28 days ago
            /// at midnight is not earlier, so the result is false.
            /// </summary>
            public static bool ShouldRequestReasonForLateChange(DateTime sessionReportStartDate)
                => sessionReportStartDate < DateTime.Today.AddDays(-ReasonForLateChangeTimeframeDays);

            /// <summary>
            /// True only when the newest status is Processed and the history contains a Withdrawn
            /// entry at any position. For example, RECEIV, WITHDR, PROCES with rising timestamps
            /// gives true, while the same list ending in WITHDR gives false. A null sequence makes
            /// the LINQ call throw.
            /// </summary>
            public static bool WasSessionReportWithdrawn(IEnumerable<SessionReportStatus> statuses)
            {
                // Materializing once means the input is enumerated a single time, and both checks
                // below read the same list. OrderByDescending is stable, so entries with equal
                // timestamps keep their input order.
                var ordered = statuses.OrderByDescending(s => s.TimeStamp).ToList();
                // Null when the list is empty, which the null-conditional access below turns into
                // false.
                var mostRecent = ordered.FirstOrDefault();

                return mostRecent?.Status == SessionReportStatuses.Processed
                    && ordered.Any(s => s.Status == SessionReportStatuses.Withdrawn);
            }

            /// <summary>
            /// Looks at every entry in the history, not just the newest, so a report that was
            /// disputed once stays true even after later statuses. An empty list gives false.
            /// </summary>
            public static bool IsReportInDisputeState(IEnumerable<SessionReportStatus> statuses)
                => statuses.Any(s => s.Status.StringIn(SessionReportStatuses.DisputedAfterPayment, SessionReportStatuses.DisputedBeforePayment));

            /// <summary>
            /// Also scans the whole history. Unlike WasSessionReportWithdrawn, it does not require
            /// the newest status to be Processed, so RECEIV followed by WITHDR is true here but
            /// false there.
            /// </summary>
            public static bool IsReportInWithdrawState(IList<SessionReportStatus> statuses)
                => statuses.Any(s => s.Status.StringIn(SessionReportStatuses.Withdrawn));

            /// <summary>
            /// Builds the label for the newest status. It returns a fixed label when the report was
            /// withdrawn and then processed, null when there is no usable status, and otherwise the
            /// status name plus an optional " - reason" suffix.
            /// </summary>
            public static string GetLatestStatusDescription(IList<SessionReportStatus> statuses)
            {
                // Checked before the general path, because otherwise the newest status (Processed)
                // would be shown as plain "Processed". The list is sorted again in the next step
                // because this call keeps its own ordering.
                if (WasSessionReportWithdrawn(statuses))
                {
                    return "Withdrawn - Processed";
                }

                // With equal timestamps, the stable sort keeps the earliest entry from the input
                // first, so that entry is treated as the most recent.
                var mostRecentStatus = statuses.OrderByDescending(s => s.TimeStamp).FirstOrDefault();

                // Covers both an empty list (null status entry) and a blank status code. Callers
                // must therefore handle a null result.
                if (string.IsNullOrWhiteSpace(mostRecentStatus?.Status))
                {
                    return null;
                }

                // Unknown codes fall back to themselves. For example, "MANUAL" becomes "Manual
                // review", while an unlisted "XYZ" stays "XYZ".
                var statusName = SessionReportStatuses.All.GetValueOrDefault(mostRecentStatus.Status, mostRecentStatus.Status);
                // The suffix is added only when a reason is present. Its text comes from
                // SessionReportReasonsForChange.All and falls back to the raw reason code, so
                // "ADMIN" becomes " - Administrative error".
                var reasonPart = string.IsNullOrEmpty(mostRecentStatus.Reason)
                    ? ""
                    : " - " + SessionReportReasonsForChange.All.GetValueOrDefault(mostRecentStatus.Reason, mostRecentStatus.Reason);

                // For example, status MANUAL with reason ADMIN yields "Manual review -
                // Administrative error", and APPROV with no reason yields "Approved".
                return statusName + reasonPart;
            }
        }

        /// <summary>
        /// Holds words, not short codes, for the two device registration states. Comparisons
        /// against these are exact and case-sensitive.
        /// </summary>
        public abstract class DeviceRegistration
        {
            public const string Activated = "Activated";
            public const string Unregistered = "Unregistered";
        }

        /// <summary>
        /// Three-letter codes that tell a legal name from a business name on a provider record.
        /// </summary>
        public abstract class ProviderNameTypes
        {
            public const string LegalName = "LGL";
            public const string BusinessName = "BUS";
        }

        /// <summary>
        /// Address type codes carry a leading "Z". Callers must use the full values.
        /// </summary>
        public abstract class AddressTypes
        {
            public const string Physical = "ZPHYSICAL";
            public const string Postal = "ZPOSTAL";
        }

        /// <summary>
        /// Upper-case result words. "Success" or "error" in other casing does not equal them.
        /// </summary>
        public abstract class TransactionStatus
        {
            public const string Success = "SUCCESS";
            public const string Error = "ERROR";
        }

        /// <summary>
        /// Keeps each management type code next to its display name with no dictionary linking
        /// them. Code that converts between them must map Individual to "1" and Organisation to "2"
        /// itself.
        /// </summary>
        public abstract class ManagementTypes
        {
            public const string Individual = "1";
            public const string IndividualName = "Individual";
            public const string Organisation = "2";
            public const string OrganisationName = "Organisation";
        }

        /// <summary>
        /// Zero-padded two-character strings, so an int 1 or the string "1" does not equal Add.
        /// </summary>
        public abstract class AccountManagementActions
        {
            public const string Add = "01";
            public const string Update = "02";
            public const string Remove = "03";
        }

        /// <summary>
        /// Role codes whose Names map is keyed by these same constants. IsProviderRole compares
        /// ordinally and returns false for null or any other role, including other roles in this
        /// class.
        /// </summary>
        public abstract class PersonnelRoles
        {
            public const string ManagementOrControl = "MANCON";
            public const string Operational = "OPERAT";
            public const string Contact = "CONTAC";
            public const string Educator = "FDCEDU";

            /// <summary>
            /// Checks the passed value against the provider role type
            /// </summary>
            /// <param name="type">the type to check is a provider</param>
            /// <returns>boolean</returns>
            public static bool IsProviderRole(string type) => ManagementOrControl.Equals(type);

            /// <summary>
            /// Built from the constants above, so code values and labels stay paired when a value
            /// changes.
            /// </summary>
            public static readonly IReadOnlyDictionary<string, string> Names = new Dictionary<string, string>
            {
                [ManagementOrControl] = "Management or Control",
                [Operational] = "Operational",
                [Contact] = "Contact",
                [Educator] = "Educator"
            }.AsReadOnly();
        }

        /// <summary>
        /// Keys run Z7 to Z23. Sorting them as strings puts Z10 to Z19 before Z7, so numeric order
        /// needs the number after "Z" parsed.
        /// </summary>
        public abstract class PersonnelPositions
        {
            public static readonly IReadOnlyDictionary<string, string> Names = new Dictionary<string, string>
            {
                ["Z7"] = "Chairperson",
                ["Z8"] = "Chief Executive Officer",
                ["Z9"] = "Child Care Service Director",
                ["Z10"] = "Company Director",
                ["Z11"] = "Company Financial Officer",
                ["Z12"] = "Company Secretary",
                ["Z13"] = "Coordinator",
                ["Z14"] = "Executive Officer",
                ["Z15"] = "General Manager",
                ["Z16"] = "Manager",
                ["Z17"] = "Nominated Supervisor",
                ["Z18"] = "Operator",
                ["Z19"] = "President",
                ["Z20"] = "Principal",
                ["Z21"] = "Program Manager",
                ["Z22"] = "Treasurer",
                ["Z23"] = "Other",
            }.AsReadOnly();
        }

        /// <summary>
        /// Removal reason codes, with a Names map keyed by these constants so labels follow any
        /// change to a code.
        /// </summary>
        public abstract class PersonnelRemovalReasons
        {
            public const string NotFitAndProper = "NOFP";
            public const string PersonDeceased = "DCSD";
            public const string TerminatedEmployment = "TERM";
            public const string Resigned = "RSGN";
            public const string Other = "OTHR";

            public static readonly IReadOnlyDictionary<string, string> Names = new Dictionary<string, string>
            {
                [NotFitAndProper] = "Not fit and proper",
                [PersonDeceased] = "Person deceased",
                [TerminatedEmployment] = "Terminated employment",
                [Resigned] = "Resigned",
                [Other] = "Other",
            }.AsReadOnly();
        }

        /// <summary>
        /// Age group codes paired with a Names map built from them. Names is a plain static field,
        /// not readonly.
        /// </summary>
        public abstract class VacancyAgeGroups
        {
            public const string Age0To12Months = "0012MN";
            public const string Age13To24Months = "1324MN";
            public const string Age25To35Months = "2535MN";
            public const string Age36ToPreSchool = "36MNPR";
            public const string OverPreSchool = "OVPRAG";

            public static IReadOnlyDictionary<string, string> Names = new Dictionary<string, string>
            {
                [Age0To12Months] = "0-12 Months",
                [Age13To24Months] = "13-24 Months",
                [Age25To35Months] = "25-35 Months",
                [Age36ToPreSchool] = "36 months to PS",
                [OverPreSchool] = "Over PS Age",
            }.AsReadOnly();
        }

        /// <summary>
        /// Session type codes and their labels. Names is keyed by the constants, so the two cannot
        /// drift apart.
        /// </summary>
        public abstract class VacancySessionTypes
        {
            public const string AfterSchool = "AFTSCH";
            public const string BeforeSchool = "BEFSCH";
            public const string FullDay = "FULLDY";
            public const string HalfDay = "HALFDY";
            public const string Hourly = "HOURLY";

            public static IReadOnlyDictionary<string, string> Names = new Dictionary<string, string>
            {
                [AfterSchool] = "After school",
                [BeforeSchool] = "Before school",
                [FullDay] = "Full Day",
                [HalfDay] = "Half Day",
                [Hourly] = "Hourly"
            }.AsReadOnly();
        }

        /// <summary>
        /// Two vacancy type codes of different lengths. Comparisons must use the full strings.
        /// </summary>
        public abstract class VacancyTypes
        {
            public const string Permanent = "PRMNT";
            public const string Casual = "CASUAL";
        }

        /// <summary>
        /// Converts .NET day-of-week values to the numbering used by the All map below, where
        /// Monday is "1" and Sunday is "7".
        /// </summary>
        public abstract class VacancyDaysOfWeek
        {
            /// <summary>
            /// DayOfWeek numbers Sunday as 0 and Monday to Saturday as 1 to 6. Monday therefore
            /// becomes "1", Saturday "6", and Sunday is remapped to "7". A value outside the enum's
            /// named range is converted as-is, for example 9 becomes "9", which has no entry in
            /// All.
            /// </summary>
            public static string ParseDay(DayOfWeek dayOfWeek)
            {
                // Sunday is the only day whose enum value differs from its code here, so it is the
                // only special case.
                return dayOfWeek == DayOfWeek.Sunday
                    ? "7"
                    : Convert.ToInt32(dayOfWeek).ToString();
            }

            /// <summary>
            /// Keys "1" to "7" are exactly the strings ParseDay can produce for the seven named
            /// days.
            /// </summary>
            public static readonly IReadOnlyDictionary<string, string> All = new Dictionary<string, string>
            {
                { "1", "Monday" },
                { "2", "Tuesday" },
                { "3", "Wednesday" },
                { "4", "Thursday" },
                { "5", "Friday" },
                { "6", "Saturday" },
                { "7", "Sunday" }
            }.AsReadOnly();
        }

        /// <summary>
        /// Declared as a plain class, unlike its abstract neighbours, though it has only static
        /// members. All uses literal keys that equal the constants, so changing a constant alone
        /// leaves the map unchanged.
        /// </summary>
        public class VacancyServicesBeingOffered
        {
            public const string NonOSHC = "NONOSH";
            public const string BeforeSchoolCare = "OSHBSC";
            public const string AfterSchoolCare = "OSHASC";
            public const string VacationCare = "OSHVAC";

            public static readonly IReadOnlyDictionary<string, string> All = new Dictionary<string, string>
            {
                { "NONOSH", "Non OSHC" },
                { "OSHBSC", "OSHC - Before school care" },
                { "OSHASC", "OSHC - After school care" },
                { "OSHVAC", "OSHC - Vacation care" }
            }.AsReadOnly();
        }

        /// <summary>
        /// Reason codes that GetLatestStatusDescription resolves through All when building a status
        /// label.
        /// </summary>
        public abstract class SessionReportReasonsForChange
        {
            public const string AdministrativeError = "ADMIN";
            public const string RespondingParentDispute = "PARDIS";
            public const string GeneralAmendment = "GENAMD";
            public const string SecretaryCorrections = "SECCOR"; // CCS Only
            public const string SecretaryOtherCalculation = "SECOTH"; // CCS Only
            public const string RespondingTo204C = "RE204C";

            /// <summary>
            /// The full set, used to display any reason a report may carry, including the two
            /// reasons not offered for selection.
            /// </summary>
            public static readonly IReadOnlyDictionary<string, string> All = new Dictionary<string, string>
            {
                { AdministrativeError, "Administrative error" },
                { RespondingParentDispute, "Responding to parent dispute" },
                { GeneralAmendment, "General Amendment" },
                { SecretaryCorrections, "Secretary corrections (204C(5))" },
                { SecretaryOtherCalculation, "Secretary calculation purposes (67CD(2))" },
                { RespondingTo204C, "Responding to 204C" }
            }.AsReadOnly();

            /// <summary>
            /// All without SecretaryCorrections and SecretaryOtherCalculation. The labels are
            /// written out again here, so a wording change must be made in both maps.
            /// </summary>
            public static readonly IReadOnlyDictionary<string, string> AllSelectable = new Dictionary<string, string>
            {
                { AdministrativeError, "Administrative error" },
                { RespondingParentDispute, "Responding to parent dispute" },
                { GeneralAmendment, "General Amendment" },
                { RespondingTo204C, "Responding to 204C" }
            }.AsReadOnly();
        }

        /// <summary>
        /// Status codes read by the SessionReportRules helpers. These constants are what
        /// WasSessionReportWithdrawn and the dispute check compare against.
        /// </summary>
        public abstract class SessionReportStatuses
        {
            public const string Approved = "APPROV";
            public const string DisputedAfterPayment = "DISPTA";
            public const string DisputedBeforePayment = "DISPTB";
            public const string ManualReview = "MANUAL";
            public const string NotToBeProcessed = "NOPROC";
            public const string NotApproved = "NOTAPP";
            public const string Processed = "PROCES";
            public const string Received = "RECEIV";
            public const string Replaced = "REPLAC";
            public const string Withdrawn = "WITHDR";
            public const string WithdrawNotApproved = "WITNAP";
            public const string NoChangedByProvider = "NOCHAN";

            /// <summary>
            /// Keyed by literals rather than the constants, so changing a constant does not change
            /// its key here. GetLatestStatusDescription falls back to the raw code for any key
            /// missing from this map.
            /// </summary>
            public static readonly IReadOnlyDictionary<string, string> All = new Dictionary<string, string>
            {
                { "APPROV", "Approved" },
                { "DISPTA", "Disputed after payment" },
                { "DISPTB", "Disputed before payment" },
                { "MANUAL", "Manual review" },
                { "NOPROC", "Not to be processed" },
                { "NOTAPP", "Not approved" },
                { "PROCES", "Processed" },
                { "RECEIV", "Received" },
                { "REPLAC", "Replaced" },
                { "WITHDR", "Withdrawn" },
                { "WITNAP", "WithdrawNotApproved" },
                { "NOCHAN", "No change by provider" }
            }.AsReadOnly();
        }

        /// <summary>
        /// Action codes for a session report. "NOCARE" is also the value of
        /// EnrolmentReasonsForPEA.NoEligibleCarer, so a code is meaningful only together with the
        /// table it came from.
        /// </summary>
        public abstract class SessionReportActions
        {
            public const string Initial = "INIT";
            public const string VarySubstitute = "VARY";
            public const string NoChange = "NOCHG";
            public const string NoCareProvided = "NOCARE";
        }

        /// <summary>
        /// The main transaction codes. These are the prefixes that PaymentsSubTransactionCodes
        /// joins to sub-codes when building lookup keys.
        /// </summary>
        public abstract class PaymentsMainTransactionCodes
        {
            public const string ChildCareSubsidy = "Z401";
            public const string ACCSChildCareSubsidy = "Z402";
            public const string Reversal = "4030";
            public const string PaymentOnAccount = "0060";
            public const string DebtRepayment = "ZRPY";
            public const string CCSDataMigration = "ZMIG";

            /// <summary>
            /// Null is replaced by "" before the check, so a null code gives false instead of
            /// reaching StringIn as null. Only Z401 and Z402 return true.
            /// </summary>
            public static bool IsSubsidyPayment(string code)
                => (code ?? "").StringIn(ChildCareSubsidy, ACCSChildCareSubsidy);

            /// <summary>
            /// Keyed by the constants above, so it follows any change to them.
            /// </summary>
            public static readonly IReadOnlyDictionary<string, string> All = new Dictionary<string, string>
            {
                { ChildCareSubsidy, "CCS Child Care Subsidy" },
                { ACCSChildCareSubsidy, "ACCS Additional Child Care Subsidy" },
                { Reversal, "Reversal" },
                { PaymentOnAccount, "Payment on Account" },
                { DebtRepayment, "Debt Repayment" },
                { CCSDataMigration, "CCS Data Migration" }
            }.AsReadOnly();
        }

        /// <summary>
        /// OneOffPayment equals the sub-code part of both "Z401-P060" and "Z402-P060" in All, so it
        /// must be joined with a main code before lookup.
        /// </summary>
        public abstract class PaymentsSubTransactionCodes
        {
            public const string OneOffPayment = "P060";

            /// <summary>
            /// Builds a composite key and looks it up in All, returning the key itself when there
            /// is no match. For example, ("Z401", "P010") gives "CCS Payt.Centre-Based Day Care",
            /// ("4030", "4030") gives "Reversal", and ("Z401", "Q999") returns "Z401-Q999".
            /// </summary>
            public static string GetDescription(string mainCode, string subCode)
            {
                // Both branches below overwrite this starting value.
                var key = "";

                // Debt repayment entries are stored under the main code alone, so the sub-code is
                // ignored here. ("ZRPY", anything) resolves to "Debt Repayment".
                if (PaymentsMainTransactionCodes.DebtRepayment == mainCode)
                {
                    key = mainCode;
                }
                else
                {
                    // String concatenation treats null as empty. A null sub-code therefore gives
                    // "Z401-", and a null main code gives "-P010", both of which miss and are
                    // returned as-is.
                    key = mainCode + "-" + subCode;
                }

                return All.GetValueOrDefault(key, key);
            }

            public static readonly IReadOnlyDictionary<string, string> All = new Dictionary<string, string>
            {
                // ReSharper disable StringLiteralTypo
                { "Z401-D010", "CCS Debt Centre-Based DayCare" },
                { "Z401-D020", "CCS Debt Outside School Hours" },
                { "Z401-D030", "CCS Debt Family Day Care" },
                { "Z401-D040", "CCS Debt In Home Child Care" },
                { "Z401-D050", "CCS Debt Business Continuity" },
                { "Z401-D060", "CCS Debt One Off Manual" },
                { "Z401-D070", "CCS Returned Fee Reduction" },
                { "Z401-P010", "CCS Payt.Centre-Based Day Care" },
                { "Z401-P020", "CCS Payt. Outside School Hours" },
                { "Z401-P030", "CCS Payt. Family Day Care" },
                { "Z401-P040", "CCS Payt. In Home Child Care" },
                { "Z401-P050", "CCS Payt. Business Continuity" },
                { "Z401-P060", "CCS Payt. One Off Payment" },
                { "Z401-P070", "CCS Payt Returned from Service" },
                { "Z401-T010", "CCS Debt Centre Based Rev Dist" },
                { "Z401-T020", "CCS Debt Out Sch Hrs Rev Dist" },
                { "Z401-T030", "CCS Debt Family Day Care RD" },
                { "Z401-T040", "CCS Debt In Home Child Care RD" },
                { "Z401-T050", "CCS Debt Business Cont RD" },
                { "Z401-T060", "CCS Debt Adhoc Manual RD" },
                { "Z401-W010", "CCS Withholding" },
                { "Z401-X010", "CCS Dedn for Withholding" },
                { "Z401-X100", "CCS PRVDR Debt Withholding Deduction" },
                { "Z401-X200", "CCS CUST Debt Withholding Deduction" },
                { "Z401-Y010", "CCS Rev Distr. Withholding" },
                { "Z401-Y030", "CCS Rev Distr. Enrol. Advances" },
                { "Z401-Y040", "CCS Rev Distr. Formal Debts" },
                { "Z401-Y050", "Returned Fee Reduction" },
                { "Z401-Y100", "CCS PRVDR Debt Withholding Applied" },
                { "Z401-Y200", "CCS CUST Debt Withholding Applied" },
                { "Z402-D010", "ACCS Debt Child wellbeing\u00A0 CDC" },
                { "Z402-D011", "ACCS Debt GrandParent CDC" },
                { "Z402-D012", "ACCS Debt Temp Hardship CDC" },
                { "Z402-D013", "ACCS Debt Trans to work CDC" },
                { "Z402-D020", "ACCS Debt Child wellbeing OSH" },
                { "Z402-D021", "ACCS Debt GrandParent OSH" },
                { "Z402-D022", "ACCS Debt Temp Hardship OSH" },
                { "Z402-D023", "ACCS Debt Trans to work OSH" },
                { "Z402-D030", "ACCS Debt Child wellbeing\u00A0 FDC" },
                { "Z402-D031", "ACCS Debt Grandparent\u00A0\u00A0 FDC" },
                { "Z402-D032", "ACCS Debt Temp Hardship FDC" },
                { "Z402-D033", "ACCS Debt Trans to work FDC" },
                { "Z402-D040", "ACCS Debt Child wellbeing IHC" },
                { "Z402-D041", "ACCS Debt Grandparent\u00A0 IHC" },
                { "Z402-D042", "ACCS Debt Temp Hardship IHC" },
                { "Z402-D043", "ACCS Debt Trans to work IHC" },
                { "Z402-D060", "ACCS Debt One Off Manual" },
                { "Z402-P010", "ACCS Payt Child Wellbeing CDC" },
                { "Z402-P011", "ACCS Payt. Grandparent(CDC)" },
                { "Z402-P012", "ACCS Payt. TempHardship(CDC)" },
                { "Z402-P013", "ACCS Payt. Trans.ToWork(CDC)" },
                { "Z402-P020", "ACCS Payt Child Wellbeing OSH" },
                { "Z402-P021", "ACCS Payt. Grandparent(OSH)" },
                { "Z402-P022", "ACCS Payt. TempHardship(OSH)" },
                { "Z402-P023", "ACCS Payt. Trans.ToWork(OSH)" },
                { "Z402-P030", "ACCS Payt Child Wellbeing FDC" },
                { "Z402-P031", "ACCS Payt. Grandparent(FDC)" },
                { "Z402-P032", "ACCS Payt. TempHardship(FDC)" },
                { "Z402-P033", "ACCS Payt. Trans.ToWork(FDC)" },
                { "Z402-P040", "ACCS Payt Child Wellbeing IHC" },
                { "Z402-P041", "ACCS Payt. Grandparent(IHC)" },
                { "Z402-P042", "ACCS Payt. TempHardship(IHC)" },
                { "Z402-P043", "ACCS Payt. Trans.ToWork(IHC)" },
                { "Z402-P060", "ACCS Payt. One Off Payment" },
                { "Z402-T010", "ACCS Trans Child at Risk\u00A0 CDC" },
                { "Z402-T011", "ACCS Debt GrandParent CDC RD" },
                { "Z402-T012", "ACCS Debt Temp Hardsp CDC RD" },
                { "Z402-T013", "ACCS Debt Trans work CDC RD" },
                { "Z402-T020", "ACCS Debt Child at Ris OSH RD" },
                { "Z402-T021", "ACCS Debt GrandParent OSH RD" },
                { "Z402-T022", "ACCS Debt Temp Hard OSH RD" },
                { "Z402-T023", "ACCS Debt Trans work OSH RD" },
                { "Z402-T030", "ACCS Debt Child Risk FDC RDist" },
                { "Z402-T031", "ACCS Debt Child atRisk FDC RD" },
                { "Z402-T032", "ACCS Debt Temp Hard FDC RD" },
                { "Z402-T033", "ACCS Debt Trans work FDC\u00A0 RD" },
                { "Z402-T040", "ACCS Debt ChildatRisk IHC RD" },
                { "Z402-T041", "ACCS Debt Child atRisk IHC RD" },
                { "Z402-T042", "ACCS Debt Temp Hard IHC RD" },
                { "Z402-T043", "ACCS Debt Trans work IHC RD" },
                { "Z402-T050", "ACCS Debt Business Cont RD" },
                { "Z402-T060", "ACCS Debt Adhoc Manual\u00A0 RD" },
                { "Z402-X050", "Reduced Fee Reduction" },
                { "4030-4030", "Reversal" },
                { "0060-0100", "PmtOnAcct" },
                { "ZRPY", "Debt Repayment" },
                { "ZMIG-DM60", "Enrolment Advance Debt" }
                // ReSharper restore StringLiteralTypo
            }.AsReadOnly();
        }

        /// <summary>
        /// Payment status codes and their labels. All is keyed by the constants.
        /// </summary>
        public abstract class PaymentStatuses
        {
            public const string CLEAR = "CLEAR";
            public const string OPEN = "OPEN";

            public static readonly IReadOnlyDictionary<string, string> All = new Dictionary<string, string>
            {
                [CLEAR] = "Cleared",
                [OPEN] = "Open"
            }.AsReadOnly();
        }

        /// <summary>
        /// Keys mix zero-padded digit strings with "Z3". A clearing reason passed as an int must be
        /// formatted as two digits before lookup.
        /// </summary>
        public abstract class PaymentClearingReasons
        {
            public static readonly IReadOnlyDictionary<string, string> All = new Dictionary<string, string>
            {
                { "01", "Incoming Payment (to clear against formal debt)" },
                { "02", "Outgoing Payment (cleared/paid against service/provider)" },
                { "08", "Account Maintenance (offset payment against informal/undetermined debt)" },
                { "10", "Returns (Bank Returns posted against payment for service/provider)" },
                { "15", "Automatic Clearing (offset payment against informal/undetermined debt)" },
                { "Z3", "Withholdings (debt withholding to clear formal debt against provider)" },
            }.AsReadOnly();
        }

        /// <summary>
        /// Arrangement type codes of two or three letters. All is keyed by these constants.
        /// </summary>
        public abstract class EnrolmentArrangementTypes
        {
            public const string ComplyingWrittenArrangement = "CWA";
            public const string RelevantArrangement = "RA";
            public const string ArrangementWithOrganisation = "OA";
            public const string ProviderEligibleArrangement = "PEA";

            public static IReadOnlyDictionary<string, string> All { get; } = new Dictionary<string, string>
            {
                { ComplyingWrittenArrangement, "Complying Written Arrangement" },
                { RelevantArrangement, "Relevant Arrangement" },
                { ArrangementWithOrganisation, "Arrangement with an Organisation" },
                { ProviderEligibleArrangement, "Provider Eligible Arrangement" }
            }.AsReadOnly();
        }

        /// <summary>
        /// All uses literal keys equal to the constants, so the two must be edited together.
        /// </summary>
        public abstract class AlternativeArrangementTypes
        {
            public const string Instalments = "P2P";
            public const string Withholdings = "WHS";

            public static IReadOnlyDictionary<string, string> All { get; } = new Dictionary<string, string>()
            {
                { "P2P", "Instalments" },
                { "WHS", "Withholdings" }
            }.AsReadOnly();
        }

        /// <summary>
        /// The two "other" codes are private and reachable only through IsOtherReason.
        /// </summary>
        public abstract class ServiceTemporarilyCeasingReasons
        {
            private const string OTHER_FORESEEABLE = "FOTH";
            private const string OTHER_UNFORESEEABLE = "UOTH";

            /// <summary>
            /// Uses string ==, which compares ordinally and is false for null. Only "FOTH" and
            /// "UOTH" return true.
            /// </summary>
            public static bool IsOtherReason(string reason) => reason == OTHER_FORESEEABLE || reason == OTHER_UNFORESEEABLE;

            /// <summary>
            /// A fixed list of reason codes and labels. Lookups use the exact four-letter code.
            /// </summary>
            public static IReadOnlyDictionary<string, string> All { get; } = new Dictionary<string, string>
            {
                { "ASRE", "Asbestos removal" },
                { "CLHO", "Closure over Christmas or other holiday period(s)" },
                { "CYCL", "Cyclones" },
                { "FIRE", "Fire" },
                { "FLOO", "Flooding" },
                { "INFE", "Infectious disease outbreak" },
                { "LACH", "Lack of children" },
                { "LAST", "Lack of available staff" },
                { "QUAK", "Earthquake" },
                { "PTDY", "Planning/training days" },
                { "RCDY", "Religious/cultural days" },
                { "RENO", "Building/facility renovations" },
                { "STDA", "Storm damage" },
                { "TOFU", "Toxic fumes" },
                { "UTIN", "Utility interruption" },
                { "UOTH", "Other - Unforeseeable" },
            }.AsReadOnly();
        }

        /// <summary>
        /// Reason codes for an ACCS change request, with All keyed by the constants.
        /// </summary>
        public abstract class ServiceACCSRequestChangeReasons
        {
            public const string Service = "SERVIC";
            public const string Other = "OTHER";
            /// <summary>
            /// True only for the exact value "SERVIC". "OTHER", null and any other casing return
            /// false.
            /// </summary>
            public static bool ShouldIncludeListOfAgencies(string reason) => reason == Service;

            public static IReadOnlyDictionary<string, string> All { get; } = new Dictionary<string, string>
            {
                { Service, "Service" },
                { Other, "Other" },
            }.AsReadOnly();
        }

        /// <summary>
        /// Several codes (APPROV, MANUAL, NOTAPP, RECEIV, WITHDR) match SessionReportStatuses
        /// values. They are separate tables, though, and the labels differ in capitalisation, for
        /// example "Manual Review" here against "Manual review" there.
        /// </summary>
        public static class EnrolmentStatuses
        {
            public const string Approved = "APPROV";
            public const string Ceased = "CEASED";
            public const string Confirmed = "CONFIR";
            public const string Disputed = "DISPUT";
            public const string ManualReview = "MANUAL";
            public const string NotApproved = "NOTAPP";
            public const string PendingEligibility = "PENDEL";
            public const string PendingConfirmation = "PENDIN";
            public const string Received = "RECEIV";
            public const string Rejected = "REJECT";
            public const string Withdrawn = "WITHDR";


            /// <summary>
            /// Keyed by literals equal to the constants above, so a constant change must be
            /// repeated here.
            /// </summary>
            public static readonly IReadOnlyDictionary<string, string> All = new Dictionary<string, string>
            {
                { "APPROV", "Approved" },
                { "CEASED", "Ceased" },
                { "CONFIR", "Confirmed" },
                { "DISPUT", "Disputed" },
                { "MANUAL", "Manual Review" },
                { "NOTAPP", "Not Approved" },
                { "PENDEL", "Pending Eligibility" },
                { "PENDIN", "Pending Confirmation" },
                { "RECEIV", "Received" },
                { "REJECT", "Rejected" },
                { "WITHDR", "Withdrawn" },
            }.AsReadOnly();
        }

        /// <summary>
        /// Reason codes for an enrolment's status. All uses literal keys that match the constants.
        /// </summary>
        public static class EnrolmentStatusReasons
        {
            public const string ArrangementEndend = "ARRAEN";
            public const string NoAttendance8Weeks = "NOATTE";
            public const string CertificateEndend = "CERTEN";
            public const string DeterminationEndend = "DETEEN";
            public const string ServiceCancelled = "SERCAN";

            public static readonly IReadOnlyDictionary<string, string> All = new Dictionary<string, string>
            {
                { "ARRAEN", "Arrangement Ended" },
                { "NOATTE", "No Attendance for 8 weeks" },
                { "CERTEN", "Certificate Ended" },
                { "DETEEN", "Determination Ended" },
                { "SERCAN", "Service Cancelled" }
            }.AsReadOnly();
        }

        /// <summary>
        /// "FOSKIN" here also appears as ChildWellbeingExtensionReasons.FosterOrKinshipCare, and
        /// "NOCARE" as SessionReportActions.NoCareProvided. Each code is interpreted by the table
        /// it is read from.
        /// </summary>
        public static class EnrolmentReasonsForPEA
        {
            public const string NoEligibleCarer = "NOCARE";
            public const string InFosterOrKinshipCare = "FOSKIN";

            public static readonly IReadOnlyDictionary<string, string> All = new Dictionary<string, string>
            {
                { NoEligibleCarer, "Service not able to identify a CCS eligible carer" },
                { InFosterOrKinshipCare, "Child is in formal foster/kinship care" }
            }.AsReadOnly();
        }

        /// <summary>
        /// Keys include the literal characters "%" and "$" ("CUST%0", "SESS0$"). In a C# string
        /// these are ordinary characters, so they must appear exactly in the code being looked up.
        /// </summary>
        public abstract class SubsidyEntitlementReasons
        {
            public static IReadOnlyDictionary<string, string> All { get; } = new Dictionary<string, string>
            {
                { "ABREAS", "Absence Reason" },
                { "ABSENC", "Absence Over 42 Days" },
                { "ABSEND", "Absence Prior To Enrolment Cease Date" },
                { "ABSFIR", "Absence Prior To 1st Physical Attendance" },
                { "ACEXHT", "Annual Cap Exhausted" },
                { "APTEXH", "Apportioned Hours Exhausted" },
                { "ATREXH", "Activity Test Results Exhausted" },
                { "CESENR", "Enrolment Ceased" },
                { "CUST%0", "Customer's CCS Subsidy % is 0" },
                { "DISENR", "Disputed Enrolment" },
                { "FDCCHS", "FDC Child Swapping" },
                { "IHCFEE", "More Than One Session Fee" },
                { "INVSER", "Service Is Invalid" },
                { "INVWWC", "Invalid WWC card" },
                { "LCLEMR", "Local Emergency" },
                { "MANENR", "Manual Enrolment" },
                { "NOATR", "No Activity Test Result" },
                { "NOCARE", "No Care Indicator in Session Report" },
                { "NOCWB", "No CWB Certificate or Application" },
                { "NOENR", "No Active Enrolment" },
                { "NOENT", "No Entitlement Exists" },
                { "PAYREV", "Payment Reversal" },
                { "PELENR", "Enrolment Pending Eligibility (Claim)" },
                { "PENENR", "Enrolment Pending Confirmation" },
                { "PRELIG", "Provider Not Eligible" },
                { "PROSUS", "Provider Suspended" },
                { "RECENR", "Enrolment Received (CRN Pending)" },
                { "REPLAC", "Session Report Replaced" },
                { "SERCAN", "Service Is Cancelled" },
                { "SERSUS", "Service Suspended" },
                { "SESS0$", "Session Of Care Amt is $0" },
                { "SVELIG", "Service Not Eligible" },
                { "TRANSP", "Transport only checked in Session Of care" },
                { "WITHDR", "Session Report Withdrawn" },
                { "WTHAPP", "Withholding Applied" }
            }.AsReadOnly();
        }

        /// <summary>
        /// "SERVIC" is also the value of ServiceACCSRequestChangeReasons.Service, but the two are
        /// unrelated tables. All uses literal keys equal to the constants.
        /// </summary>
        public static class SubsidyRecipientIndicator
        {
            public const string Service = "SERVIC";
            public const string Individual = "INDIVI";

            public static IReadOnlyDictionary<string, string> All { get; } = new Dictionary<string, string>
            {
                { "SERVIC", "Service" },
                { "INDIVI", "Individual" }
            }.AsReadOnly();
        }

        /// <summary>
        /// Only code constants with no description map. Callers compare against these values
        /// directly.
        /// </summary>
        public static class SubsidyEntitlementTypes
        {
            public const string ChildCareSubsidy = "CCS";
            public const string AdditionalChildCareSubsidy = "ACCS";
        }
    }
}
