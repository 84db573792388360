Option Explicit On
Imports System.Data.OleDb

''' <summary>
''' Holds the centre-wide settings as shared fields, so every form reads the same single copy.
''' RefreshCentreDetails fills most of them from one database row; fields it does not assign keep
''' whatever value other code gives them.
''' </summary>
Public Class clsCentreDetails

    ''' <summary>
    ''' Filled by RefreshCentreDetails through String.Format, so a DBNull column becomes an empty
    ''' string rather than Nothing.
    ''' </summary>
    Public Shared PaymentGatewayType As String '' String representing Eziddebit/Unipaas/BPAY
    Public Shared EziDigitalKey As String = ""
    ''' <summary>
    ''' Assigning Nothing to a Date gives Date.MinValue, so a date that was never refreshed reads as
    ''' 1 January of year 1 rather than being empty.
    ''' </summary>
    Public Shared EziLastDownloadDate As Date = Nothing
    ''' <summary>
    ''' Loaded from the KioskLastChangesId column through NumCheck during RefreshCentreDetails.
    ''' </summary>
    Public Shared LastChangesId As Long
    Public Shared CCCALastUpdateDate As Date = Nothing

    'CCS Information
    Public Shared CentreGUID As String
    Public Shared CCMSLoginID As String
    Public Shared CCMSPassword As String
    Public Shared CCMSPayeeID As String
    Public Shared CCMSOrganisationID As String
    'Add 5 x Reg Nos (9/5/05)
    Public Shared RegistrationNoLDC As String
    Public Shared RegistrationNoOCC As String
    Public Shared RegistrationNoBSC As String
    Public Shared RegistrationNoASC As String
    Public Shared RegistrationNoVAC As String
    'Add FDC Reg No 16/3/2021
    Public Shared RegistrationNoFDC As String
    Public Shared RegistrationNoPS As String
    Public Shared RegistrationNoNAN As String
    Public Shared EnableInclusionSupport As Boolean
    Public Shared EMailReportsTo As String

    Public Shared LicExpiryDate As String
    Public Shared LicExpiryDate1 As String
    Public Shared LicExpiryDate2 As String
    Public Shared LicExpiryDate3 As String

    Public Shared Phone As String
    Public Shared Fax As String
    Public Shared ACN As String
    Public Shared OpenTime As Date
    Public Shared CloseTime As Date
    Public Shared SystemDate As Date
    Public Shared CentreName As String
    Public Shared Street As String
    Public Shared Suburb As String
    Public Shared State As String
    Public Shared PostCode As String
    Public Shared CurrentID As Long
    Public Shared RegoNo As String
    Public Shared RegoNo1 As String
    Public Shared RegoNo2 As String
    Public Shared RegoNo3 As String
    Public Shared BackupDrive As String
    Public Shared Licenced As Boolean
    Public Shared Licenced1 As Boolean
    Public Shared Licenced2 As Boolean
    Public Shared Licenced3 As Boolean

    ''' <summary>
    ''' Public backing field, so code can write it directly and bypass the property; both paths hold
    ''' the same value.
    ''' </summary>
    Public Shared _CentreType As Integer
    ''' <summary>
    ''' Set from the TypeOfCentre column on refresh and used by GetAnyApprovalID to choose which
    ''' approval ID to return.
    ''' </summary>
    Public Shared Property CentreType() As Integer
        Get
            Return _CentreType
        End Get
        Set(ByVal Value As Integer)
            _CentreType = Value
        End Set
    End Property

    Public Shared CentreABN As String
    Public Shared CentreYearWeek As String
    Public Shared GroupCode As String 'Time Capture
    Public Shared StandardHourlyRate As Decimal 'Time Capture
    Public Shared BackGroundColour As Long 'Time Capture
    Public Shared GridColumnRatio As Decimal 'Time Capture
    Public Shared SupportExpiryDate As Date
    Public Shared MaxNumberOfChildren As Integer
    Public Shared OpeningTime As String
    Public Shared ClosingTime As String


    'CCS Kiosk database information
    Public Shared ServiceType As String
    Public Shared CCSServiceID As String 'A whole bunch of stuff to eliminate the need for the CCMS database
    Public Shared ShowCCSToolbar As Boolean
    Public Shared DisplayCCSOptions As Boolean
    Public Shared EstimateCCS As Boolean

    'CCS PROVIDER DEvice information
    Public Shared CCSDeviceRegistrationStatus As String
    Public Shared CCSDeviceName As String
    Public Shared CCSDeviceExpiryOn As Date
    Public Shared CCSDeviceKeyExpiryOn As Date
    ''' <summary>
    ''' Nullable, unlike CCSDeviceExpiryOn: when RefreshCentreDetails assigns Nothing through IIf,
    ''' this field becomes null, while the plain Date fields become Date.MinValue.
    ''' </summary>
    Friend Shared CCSPRODADeviceUpdatedOn As Date?
    Public Shared CCSPRODAOrgId As String
    Public Shared CCSRSAPrivateKeyXML As String
    Public Shared CCSProviderId As String

    Public Shared SpecialFlag As Long
    Public Shared DeactivateCCMS As Boolean
    Public Shared CCMSTransactionsHaveAccurred As Boolean


    Public Shared DisplayCCMSOptions As Boolean
    Public Shared ShowCCMSToolbar As Boolean
    Public Shared CCMSStartWeek As String
    Public Shared ServiceCCBApprovalIDLDC As String
    Public Shared ServiceCCBApprovalDateLDC As Date
    Public Shared ServiceExpiryDateLDC As Date
    Public Shared ServiceCCBApprovalIDBSC As String
    Public Shared ServiceCCBApprovalDateBSC As Date
    Public Shared ServiceExpiryDateBSC As Date
    Public Shared ServiceCCBApprovalIDASC As String
    Public Shared ServiceCCBApprovalDateASC As Date
    Public Shared ServiceExpiryDateASC As Date
    Public Shared ServiceCCBApprovalIDVAC As String
    Public Shared ServiceCCBApprovalDateVAC As Date
    Public Shared ServiceExpiryDateVAC As Date
    Public Shared ServiceCCBApprovalIDFDC As String
    Public Shared ServiceCCBApprovalDateFDC As Date
    Public Shared ServiceExpiryDateFDC As Date
    Public Shared ServiceCCBApprovalIDIHC As String
    Public Shared ServiceCCBApprovalDateIHC As Date
    Public Shared ServiceExpiryDateIHC As Date
    Public Shared ServiceCCBApprovalIDOCC As String
    Public Shared ServiceCCBApprovalDateOCC As Date
    Public Shared ServiceExpiryDateOCC As Date
    Public Shared ServiceCCBApprovalIDPS As String
    Public Shared ServiceCCBApprovalDatePS As Date
    Public Shared ServiceExpiryDatePS As Date
    Public Shared ServiceCCBApprovalIDNAN As String
    Public Shared ServiceCCBApprovalDateNAN As Date
    Public Shared ServiceExpiryDateNAN As Date

    Public Shared EmailAddress As String
    Public Shared EmailIncoming As String
    Public Shared EmailOutgoing As String
    Public Shared EmailOutgoingPort As Integer
    Public Shared EmailUsername As String
    Public Shared EmailPassword As String
    Public Shared EmailSSL As Boolean
    Public Shared EmailClient As String
    Public Shared EmailForAccountsDept As String
    Public Shared EmailDefaultSettings As String
    ''' <summary>
    ''' These tables and rows are not filled anywhere in this class.
    ''' </summary>
    Public Shared dtTOC As DataTable
    Public Shared drTOC As DataRow
    Public Shared dtTOR As DataTable
    Public Shared drTOR As DataRow

    Public Shared ProxyUsername As String
    Public Shared ProxyPassword As String

    Public Shared CCMSPayeePassword As String
    Public Shared CCMSPayeeUsername As String

    Public Shared ProgramVersion As String
    Public Shared ProgramConverted As String
    Public Shared DatabaseVersion As Decimal
    ''' <summary>
    ''' Starts as an empty string so callers reading it before a refresh get "" rather than Nothing;
    ''' RefreshCentreDetails overwrites it.
    ''' </summary>
    Public Shared BPayCustomerPrefix As String = ""
    Public Shared BPayBillerCode As String = ""

    Public Shared SigPath As String
    Public Shared StatementLogoPath As String
    Public Shared StatementMessage As String
    Public Shared LogonImagePath As String
    Public Shared OasisExcelFilePath As String
    Public Shared OasisDigitalKey As String
    Public Shared OasisStartDate As String
    Public Shared KmKioskDigitalKey As String
    Public Shared KioskExpiryDate As Date?
    Public Shared KioskType As String
    Public Shared KioskLastDownLoaded As Date?
    Public Shared SignatoryName As String
    Public Shared SignatoryPosition As String
    Public Shared CCCALastUpdate As String
    Public Shared KMStartWeek As String

    'Variables Specific To The Current Login
    Public Shared KMLoginPassword As String
    ''' <summary>
    ''' The login name fields are not read from CentreDetails; RefreshCentreDetails leaves them
    ''' alone, and SetMainCaption and KMLoginFullName read them.
    ''' </summary>
    Public Shared KMLoginFirstName As String
    Public Shared KMLoginLastName As String

    Public Shared EmailAddressName As String
    Public Shared UseKindyManagerFromAddress As Boolean

    ''' <summary>
    ''' String.Format turns a Nothing name into "", so a missing part never throws; with both parts
    ''' missing the result is a single space.
    ''' </summary>
    Public Shared ReadOnly Property KMLoginFullName As String
        Get
            Dim xs As String = String.Format("{0}", KMLoginFirstName).Trim & " " & String.Format("{0}", KMLoginLastName).Trim
            ' Caps the name at 48 characters once it passes 50. For example, a 30-character first
            ' name plus a space plus a 25-character last name is 56 characters, which is cut to
            ' 48; a 50-character name is kept whole.
            If xs.Length > 50 Then
                Return xs.Substring(0, 48)
            Else
                Return xs
            End If
        End Get
    End Property

    Public Shared KMLoginUserID As Integer
    Public Shared KMLoginUserLastMessageTimeStamp As Long
    Public Shared KMLoginUserMessageDisplay As Boolean
    Public Shared KMSupervisor As Boolean

    Public Shared AuthorisedPersonnelFirstName As String
    Public Shared AuthorisedPersonnelLastName As String
    Public Shared AuthorisedPersonnelID As String
    Public Shared AuthorisedIsAuthorised As Boolean
    Public Shared AuthorisedIsKeyPersonnel As Boolean

    Public Shared AuthorisationStatus As String

    Public Shared KFundingScheme As Boolean
    Public Shared KFundingYearlyAmount As Decimal
    Public Shared KFundingWeeksPerYear As Integer
    Public Shared KFundingDaysPerWeek As Integer
    Public Shared KFundingAmountAllocatedPerSession As Decimal

    Public Shared UseTransportOption As Boolean
    Public Shared BookingsUploadedDateUtc As Date?
    Public Shared EziDebitCustomerReference As String
    Public Shared EziDebitCustomerId As String
    Public Shared CCSLoginPersonnelId As String
    Public Shared OnlineBookingsEnabled As Boolean
    Private Shared _CCMaximumHourlyRate As Decimal

    Public Shared DBVersion As Integer
    Public Shared DBLastChange As String
    ''' <summary>
    ''' Starts False and is Friend, so only code in this assembly can turn the super-user view on.
    ''' </summary>
    Friend Shared IsIxririoPassword As Boolean = False
    ''' <summary>
    ''' Defaults to True until RefreshCentreDetails reads the IncludeSignatureOnReports column.
    ''' </summary>
    Public Shared IncludeSignatureOnReports As Boolean = True
    Public Shared EnrolmentUpdatedDate As Date = Nothing

    ''' <summary>
    ''' Builds gblMainFormCaption in one of three forms. A non-blank CentreName gives the normal
    ''' caption, or the "Database Needs Updating" caption when update is True. A blank name gives
    ''' the "Datafile Not Located" caption. The login suffix is then appended in every case.
    ''' </summary>
    Public Shared Sub SetMainCaption(Optional update As Boolean = False)

        ' Tests the current CentreName, so after a failed connection a name loaded by an earlier
        ' refresh still shows instead of "Datafile Not Located".
        If Trim(CentreName) <> "" Then
            If update Then
                ' MinorRevision is the low 16 bits of the assembly Revision number, so the fourth
                ' part shown can differ from the full Revision for large values.
                gblMainFormCaption = "Kindy Manager V " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & "." & My.Application.Info.Version.MinorRevision & " - Childcare Management System (" & CentreName & ") Database Needs Updating"
            Else
                gblMainFormCaption = "Kindy Manager V " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & "." & My.Application.Info.Version.MinorRevision & " - Childcare Management System (" & CentreName & ") "
            End If
        Else
            gblMainFormCaption = "Kindy Manager V " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & "." & My.Application.Info.Version.MinorRevision & " - Childcare Management System (Datafile Not Located)"
        End If

        ' Concatenating Nothing gives "" in VB, so a caption built before login ends with "Logged
        ' On As:" followed by spaces only.
        gblMainFormCaption = gblMainFormCaption & " Logged On As: " & KMLoginFirstName & "  " & KMLoginLastName

    End Sub

    ''' <summary>
    ''' Loads the centre row in three stages, each with its own error handling: open and query, read
    ''' the first row, then copy the columns into the shared fields. Any stage that fails shows a
    ''' message, closes the connection and returns False. Fields copied before an error keep their
    ''' new values, while later ones keep their previous values.
    ''' </summary>
    Public Shared Function RefreshCentreDetails() As Boolean

        Dim thisConnection As OleDbConnection = Nothing
        Dim dbr As OleDbDataReader
        Dim sql As String

        Try
            thisConnection = New OleDbConnection(gblConnectionString)
            thisConnection.Open()
            ' The left join keeps the centre row even when SuburbGuid has no matching
            ' Classifications row; Suburb, Text1 and Text2 are then DBNull and are handled below.
            Dim thisCommand = New OleDbCommand("Select CentreDetails.*,Classifications.Name as Suburb, Classifications.Text1, Classifications.Text2 From CentreDetails left join Classifications on Classifications.ClassificationsGUID = CentreDetails.SuburbGuid  ", thisConnection)
            dbr = thisCommand.ExecuteReader
            ' Marks the database as reachable as soon as the query runs, even if reading the row
            ' or its fields fails later.
            gblDatabaseConnectionSuccessful = True
            RefreshCentreDetails = True
        Catch ex As Exception
            gblDatabaseConnectionSuccessful = False
            RefreshCentreDetails = False
            SetMainCaption()
            MsgBox("No Connection Made With Database", , "Connection Error")
            ' Inside a Catch block VB also loads the Err object, so Err.Description shows the
            ' message of the caught exception.
            MsgBox(Err.Description)
            If Not thisConnection Is Nothing Then
                thisConnection.Close()
                thisConnection = Nothing
            End If
            Exit Function
        End Try

        Try
            ' Only the first row is used; any further rows in CentreDetails are ignored.
            If Not dbr.Read() Then
                MsgBox("No Centre Details Available", , "Connection Error")
                RefreshCentreDetails = False
                dbr.Close()
                If Not thisConnection Is Nothing Then
                    thisConnection.Close()
                    thisConnection = Nothing
                End If
                Exit Function
            End If
        Catch ex As Exception
            ' Passing True shows the "Database Needs Updating" caption, because a failing Read
            ' points to a schema problem rather than a missing connection.
            SetMainCaption(True)
            MsgBox("No Centre Details Available", , "Connection Error")
            RefreshCentreDetails = False
            If Not thisConnection Is Nothing Then
                thisConnection.Close()
                thisConnection = Nothing
            End If
            Exit Function
        End Try

        ' These three reads are outside any Try, so a missing column here throws straight to the
        ' caller instead of returning False.
        ShowCCMSToolbar = BoolCheck(dbr.Item("ShowCCMSToolbar"))
        ShowCCSToolbar = BoolCheck(dbr.Item("ShowCCSToolbar"))
        EstimateCCS = BoolCheck(dbr.Item("EstimateCCS"))

        '*** *** *** *** *** *** ***
        '*** CCMS DATABASE LOGIN ***
        ' *** *** *** *** *** *** ***
        If ShowCCMSToolbar Then

            ' The whole CCMS block shares one empty Catch, so a missing column stops the block
            ' silently. Fields assigned before that column keep their new values, the rest keep
            ' their old values, and loading continues with the fields below. When ShowCCMSToolbar
            ' is False, none of these fields are touched.
            Try
                ' These guarded assignments are overwritten a few lines down by the dbNullCheck
                ' assignments to the same fields, so the final values come from dbNullCheck.
                If Not IsDBNull(dbr.Item("CCBApprovalIDLDC")) Then
                    ServiceCCBApprovalIDLDC = dbr.Item("CCBApprovalIDLDC")
                End If
                If Not IsDBNull(dbr.Item("CCBApprovalIDBSC")) Then
                    ServiceCCBApprovalIDBSC = dbr.Item("CCBApprovalIDBSC")
                End If
                If Not IsDBNull(dbr.Item("CCBApprovalIDASC")) Then
                    ServiceCCBApprovalIDASC = dbr.Item("CCBApprovalIDASC")
                End If
                If Not IsDBNull(dbr.Item("CCBApprovalIDVAC")) Then
                    ServiceCCBApprovalIDVAC = dbr.Item("CCBApprovalIDVAC")
                End If
                If Not IsDBNull(dbr.Item("CCBApprovalIDFDC")) Then
                    ServiceCCBApprovalIDFDC = dbr.Item("CCBApprovalIDFDC")
                End If
                If Not IsDBNull(dbr.Item("CCBApprovalIDOCC")) Then
                    ServiceCCBApprovalIDOCC = dbr.Item("CCBApprovalIDOCC")
                End If
                If Not IsDBNull(dbr.Item("CCBApprovalIDPS")) Then
                    ServiceCCBApprovalIDPS = dbr.Item("CCBApprovalIDPS")
                End If

                StandardHourlyRate = DecCheck(dbr.Item("StandardHourlyRate"))

                ServiceCCBApprovalIDLDC = dbNullCheck(dbr.Item("CCBApprovalIDLDC"))
                ServiceCCBApprovalDateLDC = DateCheck(dbr.Item("CCBApprovalDateLDC"))
                ServiceExpiryDateLDC = DateCheck(dbr.Item("KM_ExpiryDateLDC"))

                ServiceCCBApprovalIDBSC = dbNullCheck(dbr.Item("CCBApprovalIDBSC"))
                ServiceCCBApprovalDateBSC = DateCheck(dbr.Item("CCBApprovalDateBSC"))
                ServiceExpiryDateBSC = DateCheck(dbr.Item("KM_ExpiryDateBSC"))

                ServiceCCBApprovalIDASC = dbNullCheck(dbr.Item("CCBApprovalIDASC"))
                ServiceCCBApprovalDateASC = DateCheck(dbr.Item("CCBApprovalDateASC"))
                ServiceExpiryDateASC = DateCheck(dbr.Item("KM_ExpiryDateASC"))

                ServiceCCBApprovalIDVAC = dbNullCheck(dbr.Item("CCBApprovalIDVAC"))
                ServiceCCBApprovalDateVAC = DateCheck(dbr.Item("CCBApprovalDateVAC"))
                ServiceExpiryDateVAC = DateCheck(dbr.Item("KM_ExpiryDateVAC"))

                ServiceCCBApprovalIDOCC = dbNullCheck(dbr.Item("CCBApprovalIDOCC"))
                ServiceCCBApprovalDateOCC = DateCheck(dbr.Item("CCBApprovalDateOCC"))
                ServiceExpiryDateOCC = DateCheck(dbr.Item("KM_ExpiryDateOCC"))

                ServiceCCBApprovalIDFDC = dbNullCheck(dbr.Item("CCBApprovalIDFDC"))
                ServiceCCBApprovalDateFDC = DateCheck(dbr.Item("CCBApprovalDateFDC"))
                ServiceExpiryDateFDC = DateCheck(dbr.Item("KM_ExpiryDateFDC"))

                ServiceCCBApprovalIDPS = dbNullCheck(dbr.Item("CCBApprovalIDPS"))
                ServiceCCBApprovalDatePS = DateCheck(dbr.Item("CCBApprovalDatePS"))
                ServiceExpiryDatePS = DateCheck(dbr.Item("KM_ExpiryDatePS"))

                CCMSPayeeID = dbNullCheck(dbr.Item("CCMSPayeeID"))
                CCMSOrganisationID = dbNullCheck(dbr.Item("CCMSOrganisationID"))

                'Reg No Fields Added 
                RegistrationNoLDC = dbNullCheck(dbr.Item("KM_RegoNoLDC"))
                RegistrationNoOCC = dbNullCheck(dbr.Item("KM_RegoNoOCC"))
                RegistrationNoBSC = dbNullCheck(dbr.Item("KM_RegoNoBSC"))
                RegistrationNoASC = dbNullCheck(dbr.Item("KM_RegoNoASC"))
                RegistrationNoVAC = dbNullCheck(dbr.Item("KM_RegoNoVAC"))
                RegistrationNoFDC = dbNullCheck(dbr.Item("KM_RegoNoFDC"))
                RegistrationNoPS = dbNullCheck(dbr.Item("KM_RegoNoPS"))

                RegistrationNoNAN = dbNullCheck(dbr.Item("KM_RegoNoNAN"))

                KMStartWeek = dbNullCheck(dbr.Item("KM_StartWeek"))
                CCMSTransactionsHaveAccurred = BoolCheck(dbr.Item("CCMSTransactionsHaveAccurred"))
                ' Becomes "Yes" only when the CCMS block runs with no error up to this point.
                ProgramConverted = "Yes"

                CCMSPayeeUsername = dbNullCheck(dbr.Item("CCMSPayeeUsername"))
                CCMSPayeePassword = dbNullCheck(dbr.Item("CCMSPayeePassword"))

            Catch ex As Exception
            End Try

        End If
        'END OF IF TO FILL CCMS FIELDS ONLY IF CCMS DATABASE LOGIN IS ACTIVE

        'FIELDS INDEPENDANT OF CCMS DATABASE LOGIN
        CCMSPassword = dbNullCheck(dbr.Item("CCMSPassword"))
        ' From here to CentreName the reads are again outside any Try, so a missing column throws
        ' to the caller.
        CCMSLoginID = dbNullCheck(dbr.Item("CCMSLogonID"))
        CentreABN = dbNullCheck(dbr.Item("ABN"))
        GroupCode = dbNullCheck(dbr.Item("GroupCode"))
        GridColumnRatio = DecCheck(dbr.Item("GridColumnRatio"))

        'New Alterations
        CentreType = NumCheck(dbr.Item("TypeOfCentre"))
        EnableInclusionSupport = BoolCheck(dbr.Item("EnableInclusionSupport"))
        SupportExpiryDate = DateCheck(dbr.Item("SupportExpiryDate"))

        CentreName = dbNullCheck(dbr.Item("Name"))
        'Object errors all set to default on error
        Try
            ' String.Format turns DBNull into "", so a null ServiceType or ServiceID leaves the
            ' previous value in place instead of clearing it.
            If Not String.IsNullOrEmpty(String.Format("{0}", dbr.Item("ServiceType"))) Then
                ServiceType = String.Format("{0}", dbr.Item("ServiceType"))
            End If
            If Not String.IsNullOrEmpty(String.Format("{0}", dbr.Item("ServiceID"))) Then
                CCSServiceID = String.Format("{0}", dbr.Item("ServiceID"))
            End If

            ' Street, State and PostCode keep their previous values when the column is DBNull, but
            ' Suburb is reset to "" below. After an unmatched suburb join, State and PostCode can
            ' therefore still hold an earlier centre's values.
            If Not IsDBNull(dbr.Item("Street")) Then
                Street = dbr.Item("Street")
            End If
            If Not IsDBNull(dbr.Item("Text1")) Then
                State = dbr.Item("Text1")
            End If
            If Not IsDBNull(dbr.Item("Suburb")) Then
                Suburb = dbr.Item("Suburb")
            Else
                Suburb = ""
            End If

            If Not IsDBNull(dbr.Item("Text2")) Then
                PostCode = dbr.Item("Text2")
            End If


            Phone = dbNullCheck(dbr.Item("Phone"))
            Fax = dbNullCheck(dbr.Item("Fax"))
            CentreYearWeek = dbNullCheck(dbr.Item("YearWeek"))

            ' The result is set to True before the remaining fields are read; the Catch below sets
            ' it back to False if any later column fails.
            RefreshCentreDetails = True

            ' Runs after CentreName is loaded so the caption shows the new name; if a later column
            ' fails, the Catch replaces it with the "Database Needs Updating" caption.
            SetMainCaption()

            Try
                ' Has its own empty Catch, so a bad colour column leaves BackGroundColour
                ' unchanged without failing the refresh.
                BackGroundColour = NumCheck(dbr.Item("BackGroundColourCode"))
            Catch ex As Exception

            End Try

            EmailAddress = dbNullCheck(dbr.Item("EmailAddress"))
            EmailIncoming = dbNullCheck(dbr.Item("EmailIncoming"))
            EmailOutgoing = dbNullCheck(dbr.Item("EmailOutgoing"))
            EmailOutgoingPort = NumCheck(dbr.Item("EmailPort"))
            EmailUsername = dbNullCheck(dbr.Item("EmailUsername"))
            EmailPassword = dbNullCheck(dbr.Item("EmailPassword"))
            EmailSSL = BoolCheck(dbr.Item("EmailSSL"))
            EmailClient = dbNullCheck(dbr.Item("EmailClient"))
            CentreGUID = dbNullCheck(dbr.Item("CentreDetailsGUID"))
            LastChangesId = NumCheck(dbr.Item("KioskLastChangesId"))
            EmailForAccountsDept = dbNullCheck(dbr.Item("EmailForAccountsDept"))
            EmailDefaultSettings = dbNullCheck(dbr.Item("EmailDefaultSettings"))
            EmailAddressName = dbNullCheck(dbr.Item("EmailAddressName"))

            ProxyUsername = dbNullCheck(dbr.Item("ProxyUserName"))
            ProxyPassword = dbNullCheck(dbr.Item("ProxyUserPassword"))

            'Ezidebit and Oasis Options added in 2013
            EziLastDownloadDate = DateCheck(dbr.Item("EziDebitDownloadedDate"))

            SigPath = dbNullCheck(dbr.Item("SigPath"))
            StatementLogoPath = dbNullCheck(dbr.Item("StatementLogoPath"))
            StatementMessage = dbNullCheck(dbr.Item("StatementMessage"))

            LogonImagePath = dbNullCheck(dbr.Item("LogonImagePath"))
            OasisExcelFilePath = dbNullCheck(dbr.Item("OasisExcelFilePath"))
            SignatoryName = dbNullCheck(dbr.Item("SignatoryName"))
            SignatoryPosition = dbNullCheck(dbr.Item("SignatoryPosition"))

            EziDigitalKey = dbNullCheck(dbr.Item("EziDebitDigitalKey"))
            OasisDigitalKey = dbNullCheck(dbr.Item("OasisDigitalKey"))
            KmKioskDigitalKey = dbNullCheck(dbr.Item("KMKioskDigitalKey"))
            KioskType = dbNullCheck(dbr.Item("KioskType"))
            KioskExpiryDate = DateCheck(dbr.Item("KioskExpiryDate"))
            KioskLastDownLoaded = DateCheck(dbr.Item("KioskLastDownLoaded"))

            EnrolmentUpdatedDate = DateCheck(dbr.Item("EnrolmentUpdatedDate"))

            BPayCustomerPrefix = dbNullCheck(dbr.Item("BPayCustomerPrefix"))
            BPayBillerCode = dbNullCheck(dbr.Item("BPayBillerCode"))
            UseTransportOption = BoolCheck(dbr.Item("UseTransportOption"))

            ' Taken from the running assembly, not from the database row.
            ProgramVersion = GetProgramVersion()
            ' The dbNullCheck result is converted to Decimal on assignment; a value that will not
            ' convert throws into the Catch below.
            DatabaseVersion = dbNullCheck(dbr.Item("DatabaseVersion"))
            ' If() checks for DBNull before calling DateCheck, so a null column gives a null Date?
            ' rather than a value returned by DateCheck.
            BookingsUploadedDateUtc = If(IsDBNull(dbr.Item("BookingsUploadedDateUtc")), CType(Nothing, Date?), DateCheck(dbr.Item("BookingsUploadedDateUtc")))
            EziDebitCustomerId = dbNullCheck(dbr.Item("EziDebitCustomerId"))
            EziDebitCustomerReference = dbNullCheck(dbr.Item("EziDebitCustomerReference"))

            'New CCS device information populated
            CCSDeviceRegistrationStatus = String.Format("{0}", dbr.Item("CCSDeviceREgistrationStatus"))
            CCSDeviceName = String.Format("{0}", dbr.Item("CCSDeviceName"))
            ' IIf evaluates both branches, so DateCheck still runs when the column is empty. The
            ' Nothing branch lands in a plain Date as Date.MinValue, while in the nullable
            ' CCSPRODADeviceUpdatedOn it becomes null.
            CCSDeviceExpiryOn = IIf(String.IsNullOrEmpty(String.Format("{0}", dbr.Item("CCSDeviceExpiryOn"))), Nothing, DateCheck(dbr.Item("CCSDeviceExpiryOn")))
            CCSDeviceKeyExpiryOn = IIf(String.IsNullOrEmpty(String.Format("{0}", dbr.Item("CCSDeviceKeyExpiryOn"))), Nothing, DateCheck(dbr.Item("CCSDeviceKeyExpiryOn")))
            CCSPRODADeviceUpdatedOn = IIf(String.IsNullOrEmpty(String.Format("{0}", dbr.Item("CCSPRODADeviceUpdatedOn"))), Nothing, DateCheck(dbr.Item("CCSPRODADeviceUpdatedOn")))
            CCSPRODAOrgId = String.Format("{0}", dbr.Item("CCSPRODAOrgId"))
            ' Stored exactly as the column text; DBNull becomes "".
            CCSRSAPrivateKeyXML = String.Format("{0}", dbr.Item("CCSRSAPrivateKeyXml"))
            CCSProviderId = String.Format("{0}", dbr.Item("CCSProviderId"))
            OpeningTime = String.Format("{0}", dbr.Item("OpeningTime"))
            ClosingTime = String.Format("{0}", dbr.Item("ClosingTime"))

            ' Read through NumCheck like the other numeric columns.
            SpecialFlag = NumCheck(dbr.Item("SpecialFlag"))
            PaymentGatewayType = String.Format("{0}", dbr.Item("PaymentGatewayType"))
            IncludeSignatureOnReports = BoolCheck(dbr.Item("IncludeSignatureOnReports"))

            ' The connection is closed here only on success; each failure path above closes it in
            ' its own Catch.
            If Not thisConnection Is Nothing Then
                thisConnection.Close()
                thisConnection = Nothing
            End If

        Catch ex As Exception
            ' Marks the caption as "Database Needs Updating" and reports Err.Description, which
            ' holds the failing column's error.
            SetMainCaption(True)
            MsgBox("Unable to Retrieve Information About Your Centre " & vbLf & "Please check that you have the latest version." & vbLf & Err.Description, MsgBoxStyle.OkOnly, "Centre Details Not Complete")
            RefreshCentreDetails = False
            If Not thisConnection Is Nothing Then
                thisConnection.Close()
                thisConnection = Nothing
            End If
            Exit Function
        End Try

    End Function

    'Can be called from anywhere
    Public Shared Function GetProgramVersion() As String
        ' Nothing for a Decimal is 0, so if the conversion below throws, the empty Catch leaves 0
        ' and the function returns "0".
        Dim xs As Decimal = Nothing
        Try
            xs = CType(My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & My.Application.Info.Version.Build & My.Application.Info.Version.MinorRevision, Decimal)
        Catch ex As Exception
        End Try
        Return xs.ToString
    End Function

    ''' <summary>
    ''' Returns the approval ID for the current CentreType. LongDayCare, Occasional and PreSchool
    ''' return their own field as stored, which may be Nothing or blank. OSHC returns the first
    ''' non-blank of BSC, ASC and VAC in that order. Any other type, or OSHC with all three blank,
    ''' returns "".
    ''' </summary>
    Public Shared Function GetAnyApprovalID() As String
        Select Case CentreType
            Case TypeOfCentre.LongDayCare : Return ServiceCCBApprovalIDLDC
            Case TypeOfCentre.Occasional : Return ServiceCCBApprovalIDOCC
            Case TypeOfCentre.PreSchool : Return ServiceCCBApprovalIDPS
            Case TypeOfCentre.OSHC
                ' VB's Trim returns "" for Nothing, so an ID never loaded because ShowCCMSToolbar
                ' was False counts as blank here rather than throwing.
                If Trim(ServiceCCBApprovalIDBSC) <> "" Then Return ServiceCCBApprovalIDBSC
                If Trim(ServiceCCBApprovalIDASC) <> "" Then Return ServiceCCBApprovalIDASC
                If Trim(ServiceCCBApprovalIDVAC) <> "" Then Return ServiceCCBApprovalIDVAC
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' A read-only view of the Friend flag, so code outside the assembly can check it but not set
    ''' it.
    ''' </summary>
    Public Shared ReadOnly Property IsSuperUser() As Boolean
        Get
            Return IsIxririoPassword
        End Get
    End Property

    ''' <summary>
    ''' An auto-property that is not assigned anywhere in this class; it starts as null.
    ''' </summary>
    Public Shared Property KioskExpiryWithGracePeriod As Date?

End Class
