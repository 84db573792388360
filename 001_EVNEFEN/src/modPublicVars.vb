''' <summary>
''' Holds the application's shared state and fixed values in one module, so every form and class
''' reads the same connection string, flags and codes without passing them around. Plain public
''' fields carry run-time state that is set elsewhere, and a few properties wrap private fields or
''' choose a value on read. UseSWTSystem switches gblSourceSystemCode and gblFaCSIA_URL between two
''' sources. Weekly data rests on the per-year start-date and week-count tables, which chain
''' together, and the entry-type constants share the numbers 1 to 9 with the EntryTypes enum, so
''' changes to either must keep them aligned.
''' </summary>
Public Module modPublicVars

    ''' <summary>
    ''' Held as Decimal, so it compares exactly with another Decimal and carries no floating-point
    ''' rounding.
    ''' </summary>
    Public DefaultDatabaseVersion As Decimal = 7.18

    Public IsPartOfDomain As Boolean
    Public gblXMLFileName As String

    Public gblChildID As Long = 0

    'Rebuild - sub in for vbqquotes - string delimiter
    Public Const vbQuotes As String = "'"

    ''' <summary>
    ''' The start dates form a chain: each year's start plus seven times its iNumOfWeeksIn count
    ''' gives the next year's start. For example, dYear2007StartDate plus 53 × 7 = 371 days is
    ''' dYear2008StartDate, and that plus 52 × 7 = 364 days is dYear2009StartDate. Every start falls
    ''' on a Tuesday, so a new year needs both a start date and a week count that keep the chain
    ''' intact.
    ''' </summary>
    Public Const dYear2007StartDate As Date = #1/2/2007#
    Public Const dYear2008StartDate As Date = #1/8/2008#
    Public Const dYear2009StartDate As Date = #1/6/2009#
    Public Const dYear2010StartDate As Date = #1/5/2010#
    Public Const dYear2011StartDate As Date = #1/4/2011#
    Public Const dYear2012StartDate As Date = #1/3/2012#
    Public Const dYear2013StartDate As Date = #1/8/2013#
    Public Const dYear2014StartDate As Date = #1/7/2014#
    Public Const dYear2015StartDate As Date = #1/6/2015#
    Public Const dYear2016StartDate As Date = #1/5/2016#
    Public Const dYear2017StartDate As Date = #1/3/2017#
    Public Const dYear2018StartDate As Date = #1/2/2018#
    Public Const dYear2019StartDate As Date = #1/8/2019#
    Public Const dYear2020StartDate As Date = #1/7/2020#
    Public Const dYear2021StartDate As Date = #1/5/2021#
    Public Const dYear2022StartDate As Date = #1/4/2022#


    Public LAReportPath As String = "M:\Kindy Management\SampleCentre\WeeklyReports\"

    ''' <summary>
    ''' Year-week codes are a two-digit year followed by a two-digit week: "0801" is week 1 of the
    ''' 2008 row, and "2252" is week 52 of the 2022 row, which matches iNumOfWeeksIn2022. Because
    ''' the digits have a fixed width, these strings compare as text in date order.
    ''' </summary>
    Public Const strMinYearWeek = "0801"
    Public Const strMaxYearWeek = "2252"

    ''' <summary>
    ''' Uses the same year-week form, so "1827" is week 27 of the 2018 row. Both values are
    ''' compile-time constants, so any code that branches on them is fixed at build.
    ''' </summary>
    Public Const CCS_START_YEAR_WEEK As String = "1827"
    Public Const CCS_ENABLE_PHASE_2 As Boolean = True

    Public ReturnValue As Integer
    Public Const strInvalidCCMSCharacters As String = "'()*,[]^~<>="
    Public _gblMainFormCaption As String
    Public _gblConnectionString As String
    Public _gblFaCSIA_URL As String

    Public UseEziDebitV3_5 As Boolean = False
    Public UseSWTSystem As Boolean = False
    Public EZIAPPROVALID As String = "YOUR_EZIDEBIT_APPROVAL_ID"

    'Ezi debit API
    Public Const EZI_DEBIT_KM_PCI_SERVICE_ENDPOINT As String = "https://api.ezidebit.com.au/v3-5/pci"
    Public Const EZI_DEBIT_KM_DIGITAL_KEY As String = "YOUR_EZIDEBIT_DIGITAL_KEY"
    Public Const EZI_DEBIT_KM_NONPCI_SERVICE_ENDPOINT As String = "https://api.ezidebit.com.au/v3-5/nonpci"

    Public Const KIOSK_TYPE_OASIS_V1 As String = "oasis_v1"
    Public Const KIOSK_TYPE_OASIS_V2 As String = "oasis_v2"
    Public Const KIOSK_TYPE_KINDYMANAGER As String = "kindymanager"

    Public gblEnrolmentReturnMessage As String
    Public gblSourceSystemCodeType As String
    Public _gblSourceSystemCode As String

    ''' <summary>
    ''' These have no As clause, so they are typed Object, because type inference covers only local
    ''' variables. They start holding an empty string, and reading them as a String needs a
    ''' conversion; ExcursionAttachmentLocation below is declared the same way.
    ''' </summary>
    Public strStartYWForBookingTemplate = ""
    Public strEndYWForBookingTemplate = ""

    Public gblDatabaseConnectionSuccessful As Boolean
    Public gblCentreDetailsLoaded As Boolean

    Public gblMessagesFound As Boolean
    Public gblMessagesFoundToBeDisplayed As Boolean

    ''' <summary>
    ''' Wrapped by gblChildGuid. Because Guid is a value type, test it against Guid.Empty rather
    ''' than Nothing.
    ''' </summary>
    Private _gblChildGuid As Guid = Guid.Empty

    Public gblFamilyGuid As Guid = Guid.Empty

    Public ExcursionAttachmentLocation = "No Attachment"

    ''' <summary>
    ''' This is query text, not a value. Spliced into SQL, it makes the database build the trimmed
    ''' surname in upper case, then a space, then the trimmed first name; the single quotes around
    ''' the space are SQL string delimiters, matching vbQuotes.
    ''' </summary>
    Public Const ChildFullName As String = "Ucase(Trim(SurName)) & ' ' & Trim(FirstName)"

    Public MessageText As String
    Public returnMessage As Boolean

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Use this variable to connect to the database and run SQL statements.
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public strSQL As String

    ''' <summary>
    ''' Three of these rows are 53 and the rest are 52. Each must equal the gap in weeks between its
    ''' year's start date and the next year's start date.
    ''' </summary>
    Public Const iNumOfWeeksIn2007 As Integer = 53
    Public Const iNumOfWeeksIn2008 As Integer = 52
    Public Const iNumOfWeeksIn2009 As Integer = 52
    Public Const iNumOfWeeksIn2010 As Integer = 52
    Public Const iNumOfWeeksIn2011 As Integer = 52
    Public Const iNumOfWeeksIn2012 As Integer = 53
    Public Const iNumOfWeeksIn2013 As Integer = 52
    Public Const iNumOfWeeksIn2014 As Integer = 52
    Public Const iNumOfWeeksIn2015 As Integer = 52
    Public Const iNumOfWeeksIn2016 As Integer = 52
    Public Const iNumOfWeeksIn2017 As Integer = 52
    Public Const iNumOfWeeksIn2018 As Integer = 53
    Public Const iNumOfWeeksIn2019 As Integer = 52
    Public Const iNumOfWeeksIn2020 As Integer = 52
    Public Const iNumOfWeeksIn2021 As Integer = 52
    Public Const iNumOfWeeksIn2022 As Integer = 52

    'Constants For entry types
    Public Const ReceiptType As Integer = 1
    ''' <summary>
    ''' These codes equal the EntryTypes members with the same meaning, from ReceiptType 1 = Payment
    ''' and BookingsType 2 = Fees through to CCRType 9 = CCR. That lets an integer code be compared
    ''' with, or cast to, EntryTypes.
    ''' </summary>
    Public Const BookingsType As Integer = 2
    Public Const RefundType As Integer = 3
    Public Const CCBType As Integer = 4
    Public Const SpecialCCBType As Integer = 5
    Public Const SurchargeFeeType As Integer = 6
    Public Const CreditType As Integer = 7
    Public Const JETCCBType As Integer = 8
    Public Const CCRType As Integer = 9

    'Enum for entry types
    Public Enum EntryTypes
        ''' <summary>
        ''' None is 0 and the unassigned members count up from it, so Payment is 1 and
        ''' ThirdPartyPayment is 16. Inserting a member anywhere in this run renumbers everything
        ''' after it, which puts it out of step with values already stored and with the constants
        ''' above.
        ''' </summary>
        None
        Payment
        Fees
        PaymentRefund
        CCB
        CCBSpecial
        Surcharge
        SurchargeRefund
        CCBJet
        CCR
        KFS
        BondInvoice
        BondRefund
        BondPayment
        BondCredit
        Transport
        ''' <summary>
        ''' As the last counted value, 16, this is followed directly by the explicit 17 to 20
        ''' further down, so a new counted member placed here would collide with
        ''' FinanceAdditionalComponentReduction.
        ''' </summary>
        ThirdPartyPayment
        ' Older names still used in queries: each equals the type above it stands for.
        Fee = Fees
        ''' <summary>
        ''' An alias shares its target's value, so ToString on such a value may return either name.
        ''' Compare by value, not by name.
        ''' </summary>
        Inhours = Fees
        PaymentFromParent = Payment
        PaymentReceipt = Payment
        PaymentAllocation = Payment
        PaymentReversal = PaymentRefund
        PaymentToStaffStore = ThirdPartyPayment
        Fund = CCB
        KeyNanny = CCB
        FundCareSupport = CCBSpecial
        Reimburse = CCBSpecial
        FinanceComponentReduction = CCBJet
        KeyNannyInKind = CCBJet
        ReimburseInKind = CCR
        ' Types of the pre-2010 ledger that no transaction written by this version carries.
        FinanceAdditionalComponentReduction = 17
        CCBAmountPaidToCentre = 18
        AbsenceDueToBCM = 19
        SubsidyIncome = 20
    End Enum

    ''' <summary>
    ''' These are numbered separately from EntryTypes: here CCBSpecial is 2 and CCBJet is 3, while
    ''' EntryTypes.CCBSpecial is 5 and EntryTypes.CCBJet is 8. Inside the enum the bare names mean
    ''' the enum members, so qualify them elsewhere.
    ''' </summary>
    Public Const CCBStandard = 1
    Public Const CCBSpecial = 2
    Public Const CCBJet = 3
    Public Const CCBGrandParent = 4

    ''' <summary>
    ''' MustInherit, so it can't be instantiated; it only groups the constant under a class name.
    ''' </summary>
    Public MustInherit Class CentreDetailsSpecialFlags
        Public Const NEW_CENTRE_FLAG As Long = 10001
    End Class

    Public Property gblChildGuid() As Guid
        Get
            Return _gblChildGuid
        End Get
        Set(ByVal value As Guid)
            _gblChildGuid = value
        End Set
    End Property

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Modified to change the SWT Source System Code.
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Property gblSourceSystemCode() As String
        Get
            Dim strTempString = ""

            ' The flag is read on every Get, so changing UseSWTSystem changes later reads straight
            ' away.
            If UseSWTSystem Then
                strTempString = "YOUR_SOURCE_SYSTEM_CODE"
            Else
                strTempString = "YOUR_PRD_SOURCE_SYSTEM_CODE"
            End If

            Return strTempString
        End Get
        Set(ByVal value As String)
            _gblSourceSystemCode = value
        End Set
    End Property

    Public Property gblConnectionString() As String
        Get
            ' Assigning to the property's own name inside Get sets the return value; it does not
            ' recurse.
            gblConnectionString = _gblConnectionString
        End Get
        Set(ByVal value As String)
            _gblConnectionString = value
            ' The setter also copies the value into the "KMConnection" setting, read back through
            ' the getter, so both hold the same value after each assignment.
            My.Settings.Item("KMConnection") = gblConnectionString
        End Set
    End Property

    Public Property gblMainFormCaption() As String
        Get
            gblMainFormCaption = _gblMainFormCaption
        End Get
        Set(ByVal value As String)
            _gblMainFormCaption = value
        End Set
    End Property

    Public Property gblFaCSIA_URL As String
        Get
            Dim strTemp = ""
            ' Like gblSourceSystemCode, this checks the flag on every read. When the flag is off,
            ' the value comes from the KM_FaCSIA_URL setting.
            If UseSWTSystem Then
                strTemp = "https://nst35-ccms.dss.gov.au/spinterface/provider.interface"
            Else
                strTemp = My.Settings.KM_FaCSIA_URL
            End If
            Return strTemp
        End Get
        Set(value As String)
            Vars.gblXMLDB.FaCSIA_URL = value
        End Set
    End Property

    Public RunInDebugMode As Boolean = False

    ''' <summary>
    ''' GroupFamilyDayCare and Kindergarten alias 4 and 3, so a stored 3 can read back under either
    ''' name.
    ''' </summary>
    Public Enum TypeOfCentre
        LongDayCare = 0
        OSHC = 1
        Occasional = 2
        PreSchool = 3
        FamilyDayCare = 4
        Nanny = 5
        GroupFamilyDayCare = FamilyDayCare
        Kindergarten = PreSchool
    End Enum

    ''' <summary>
    ''' No member has the value 6, so casting 6 gives an unnamed value whose ToString is "6".
    ''' LongDayCare and CenterBaseCare share 0.
    ''' </summary>
    Public Enum TypeOfCare
        LongDayCare = 0
        CenterBaseCare = 0
        BeforeSchoolCare = 1
        AfterSchoolCare = 2
        VacationalCare = 3
        Combinedcare = 4
        OccasionalCare = 5
        PreSchoolCare = 7
        FamilyDayCare = 8
        Nanny = 9
        BSC = BeforeSchoolCare
        ASC = AfterSchoolCare
        VAC = VacationalCare
    End Enum

    ''' <summary>
    ''' The values run from 1 to 21 with nothing at 0, so a TypeOfClassification variable left at
    ''' its default holds an unnamed 0.
    ''' </summary>
    Public Enum TypeOfClassification
        ClassType = 1
        ReligionType = 2
        PaymentType = 3
        SurchargeType = 4
        BookingCategoryType = 5
        SubsidyType = 6
        BankNameType = 7
        AbsencesType = 8
        SchoolsType = 9
        WaitingListPriorityType = 10
        ExcursionType = 11
        SurchargeCreditType = 12
        PaymentRefundType = 13
        SuburbNamesType = 14
        ImmunisationType = 15
        AgeGroupType = 16
        BondType = 17
        BondRefundType = 18
        BusRunType = 19
        ReasonsForSessionChanges = 20
        AdditionalFee = 21
        ssn = ClassType
        excursions = ExcursionType
    End Enum

    ''' <summary>
    ''' How many attendances go to CCMS in one batch.
    ''' </summary>
    Public Enum SendMode
        ''' <summary>
        ''' Each member's value is the count itself: 1 for RealTime and 100 for Periodical.
        ''' </summary>
        RealTime = 1
        Periodical = 100
    End Enum

    ''' <summary>
    ''' A Yes/No value as the database writes it in SQL text.
    ''' </summary>
    Public Enum [Boolean]
        ''' <summary>
        ''' The brackets are needed because these names are keywords. A plain Boolean in this module
        ''' still means System.Boolean, so the enum can only be reached as [Boolean]; [True] = -1 is
        ''' also what CInt(True) gives in Visual Basic.
        ''' </summary>
        [False] = 0
        [True] = -1
    End Enum

    ''' <summary>
    ''' Booking template days run 1 (Monday) to 7 (Sunday), as Weekday(date, vbMonday) gives them; a
    ''' new template row has no day yet, which the grid shows as "(Select)".
    ''' </summary>
    Public Enum DayOfWeekEnum
        ''' <summary>
        ''' 9 lies outside the range 1 to 7, so it can never be mistaken for a real day.
        ''' </summary>
        Undefined = 9
    End Enum

    ''' <summary>
    ''' A type of classification that this version keeps no list of (TypeOfClassification runs 1 to
    ''' 21; a child's disability is a Yes/No on Children), so no Classifications row carries it.
    ''' </summary>
    Public Enum ClassificationTypeEnum
        Disability = 22
    End Enum

End Module
