Namespace Global.KindyManager.Reports.Entities

    ''' <summary>
    ''' Everything one family's statement shows: the guardian, the children, their account
    ''' transactions and the subsidy (CCS/ACCS) paid for their sessions in the statement period.
    ''' </summary>
    Public Class SubsidyEntitlement
        Public Property Statement As EntitlementStatement
        Public Property Guardian As GuardianDetails
        Public Property Children As New List(Of ChildDetails)
        Public Property AccountTransactions As New List(Of AccountTransactions)
        Public Property AccountTransactionSummary As New AccountTransactionSummary
        Public Property SubsidiesSummary As New List(Of SubsidySummary)
        Public Property SessionsSummary As New List(Of SessionSummary)
        Public Property CareSummary As New List(Of CareSummary)
        Public Property Absences As New List(Of AbsencesSummary)
        Public Property SubsidiesYearToDate As New List(Of SubsidySummaryYearToDate)
    End Class

    Public Class EntitlementStatement
        Public Property PublishedOn As Date
        Public Property StartDate As Date
        Public Property EndDate As Date
        ''' <summary>Image file of the signatory's signature; blank for none.</summary>
        Public Property SignaturePath As String
        Public Property SignatureName As String
    End Class

    Public Class GuardianDetails
        Public Property Name As String
        Public Property AddressLine1 As String
        Public Property AddressLine2 As String
        Public Property BPayNumber As String
    End Class

    Public Class ChildDetails
        Public Property Id As Guid
        Public Property Name As String
        Public Property CRN As String
        Public Property EnrolmentId As String
        Public Property AbsenceCountYearToDate As Integer
    End Class

    Public Class AccountTransactionSummary
        Public Property StatementMessage As String
    End Class

    ''' <summary>
    ''' One child's account for the period: the balance before it, the bond held and the entries.
    ''' </summary>
    Public Class AccountTransactions
        Public Property ChildId As Guid
        Public Property OpenningBalance As Decimal
        Public Property BondHeld As Decimal
        Public Property Records As New List(Of AccountTransactionRecord)
    End Class

    Public Enum AccountTransactionType
        Session
        Sundry
        Excursion
        LookAfter
        ThirdParty
    End Enum

    ''' <summary>
    ''' One account entry, as read from the ledger: Sundry and ThirdParty amounts are credits (a refund is negative).
    ''' </summary>
    Public Class AccountTransactionRecord
        Public Property ChildId As Guid
        Public Property YearWeek As String
        Public Property [Date] As Date
        Public Property Type As AccountTransactionType
        Public Property Description As String
        Public Property ShortDescription As String
        Public Property SessionHours As Decimal
        Public Property Amount As Decimal
        ''' <summary>Shown after the amount, e.g. "(A)" for an absence.</summary>
        Public Property AmountSufix As String
        Public Property AdditionalFee As Decimal
    End Class

    ''' <summary>
    ''' One week of subsidy for a child, as the subsidy system calculated it.
    ''' </summary>
    Public Class SubsidySummary
        Public Property ChildId As Guid
        Public Property WeekStart As Date
        Public Property HoursCharged As Decimal
        Public Property SubsidisedHours As Decimal
        Public Property ActualFeeCharged As Decimal
        Public Property ChildCareSubsidyAmount As Decimal
        Public Property AdditionalCCSAmount As Decimal
    End Class

    ''' <summary>
    ''' One session of care: the fee charged and the subsidy paid against it.
    ''' </summary>
    Public Class SessionSummary
        Public Property ChildId As Guid
        Public Property [Date] As Date
        Public Property Description As String
        Public Property SessionHours As Double
        Public Property UsualFee As Double
        Public Property ActualFeeCharged As Double
        Public Property HourlySessionFee As Double
        Public Property ChildCareSubsidyAmount As Double
        Public Property AdditionalCCSAmount As Double
        Public Property ActualFeeLessSubsidyPaid As Double
    End Class

    ''' <summary>
    ''' One day of care: the booked session times and, when attended, the sign-in and sign-out.
    ''' </summary>
    Public Class CareSummary
        Public Property ChildId As Guid
        Public Property [Date] As Date
        Public Property IsAbsent As Boolean
        Public Property SessionStart As TimeSpan?
        Public Property SessionEnd As TimeSpan?
        Public Property TimeIn As TimeSpan?
        Public Property TimeOut As TimeSpan?
    End Class

    Public Class AbsencesSummary
        Public Property ChildId As Guid
        Public Property AbsencesForStatementPeriod As Integer
    End Class

    Public Class SubsidySummaryYearToDate
        Public Property ChildId As Guid
        Public Property ActualFeeCharged As Decimal
        Public Property CCSPaid As Decimal
        Public Property ACCSPaid As Decimal
    End Class

End Namespace

''' <summary>
''' The centre as the statements show it (CCSReportHelpers.GetCentreDetails).
''' </summary>
Partial Public Class CentreDetails
    Public Property Name As String
    Public Property AddressLine1 As String
    Public Property AddressLine2 As String
    Public Property ContactNumber As String
    Public Property ServiceABN As String
    Public Property ProviderId As String
    Public Property ServiceId As String
    ''' <summary>Image file of the centre's logo; blank for none.</summary>
    Public Property LogoFullPath As String
End Class
