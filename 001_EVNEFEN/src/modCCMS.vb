' Sends child-care enrolment requests to a SOAP enrolment web service and copies each accepted
' result into the local CCMSEnrolments table through OLE DB. Each function builds a WSE3 client
' from the same pieces: a username token from clsCentreDetails, a username-over-transport policy,
' and the URL and source system code from modPublicVars. Each request also gets a fresh GUID
' transaction id. A function reads the service's Enrolment record only when ReturnMessage is "OK".
' EnrolmentsCreate_Informal creates an enrolment without CRNs, EnrolmentsFormalise later adds CRNs
' to an existing enrolment id once EnrolmentsUpdate succeeds, and EnrolmentsCreate_Formal creates
' one with CRNs in a single step. Each function returns False on failure: a rejected request
' leaves the service text in gblEnrolmentReturnMessage, and an exception from the call is shown in
' a message box.
Imports EVNEFEN.CCMSEnrolmentInterface
Imports System.Xml.Serialization
Imports System.Web.Services.Protocols
Imports System.ServiceModel
Imports Microsoft.Web.Services3
Imports Microsoft.Web.Services3.Design
Imports Microsoft.Web.Services3.Security.Tokens
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography.Xml
Imports System.Net.Security
Imports MODkmStartup

Partial Module modCCMS

    ''' <summary>
    ''' Module fields are global and live for the whole run, so any part of the program can read or
    ''' replace these attendance and sessions query holders, and their contents persist until
    ''' reassigned.
    ''' </summary>
    Public dtAttendanceQuery As System.Data.DataTable
    Public dtSessionsQuery As System.Data.DataTable
    Public drSessionsQuery As System.Data.DataRow
    Public dsSessionsQuery As System.Data.DataSet

    ''' <summary>
    ''' Creates an enrolment without child or guardian CRNs, identifying the child by dates of birth
    ''' and service client ids. On success it inserts one new CCMSEnrolments row built from the
    ''' service's reply plus the local ChildID and authorised person details. It returns True only
    ''' when ReturnMessage is "OK". An exception from the service call ends the function early, so
    ''' it returns the Boolean default False and the database is not touched.
    ''' </summary>
    Public Function EnrolmentsCreate_Informal(ByVal EnrolmentType As String, ByVal EnrolmentChildDateOfBirth As Date, ByVal EnrolmentParentGuardianDateOfBirth As Date, ByVal EnrolmentStartDate As Date, ByVal ServiceCCBApprovalID As String, ByVal ServiceType As String, ByVal EnrolmentRequestEnrolmentAdvance As String, ByVal ChildID As Long, ByVal ChildServiceClientID As String, ByVal ParentGuardianServiceClientID As String, ByVal IndigineousStatus As String, Disability As Boolean, DisabilityDate As Date, SpecialNeed As Boolean, SpecialNeedDate As Date) As Boolean

        ' Stays False unless the OK branch runs; the exception exit relies on this default.
        Dim myReturnValue As Boolean
        ' The policy is handed to the client at SetPolicy below, which is how the username token
        ' is placed in the outgoing message's security header.
        Dim objCCMSEnrolmentPolicy As New Policy
        Call objCCMSEnrolmentPolicy.Assertions.Add(New UsernameOverTransportAssertion)
        Dim objCCMSSense As New FaCSIAEnrolmentInterface
        Dim objCCMSCreationInput As New CreateEnrolment_Input
        ' This placeholder is replaced by the object the service call returns.
        Dim objCCMSCreationOutput As New CreateEnrolment_Output
        Dim objCCMSCreation As New NewEnrolment
        ' The login and password strings are read from clsCentreDetails here, so later changes to
        ' those fields do not affect this call; the token sends the password as plain text.
        Dim token As New UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, PasswordOption.SendPlainText)


        objCCMSSense.SetClientCredential(token)

        objCCMSSense.Url = modPublicVars.gblFaCSIA_URL

        ' A new GUID on every call, so two submissions of the same enrolment carry different
        ' transaction ids.
        objCCMSCreationInput.TransactionId = System.Guid.NewGuid.ToString
        objCCMSCreationInput.SourceSystemCode = modPublicVars.gblSourceSystemCode

        ' A second GUID, separate from the transaction id; the reply's copy of this reference is
        ' what is stored in the new row.
        objCCMSCreation.ServiceProviderEnrolmentReference = System.Guid.NewGuid.ToString
        objCCMSCreation.Type = EnrolmentType
        objCCMSCreation.ChildDateOfBirth = EnrolmentChildDateOfBirth
        ' XmlSerializer writes a value-type element only when its Specified flag is True, so each
        ' flag set here must go with its value or the field is left out of the request.
        objCCMSCreation.ChildDateOfBirthSpecified = True

        ' FormatDateTime with ShortDate keeps only the date as text, which is converted back on
        ' assignment, so a time of day such as 14:30 is dropped and the day arrives at midnight.
        objCCMSCreation.ParentGuardianDateOfBirth = FormatDateTime(EnrolmentParentGuardianDateOfBirth, DateFormat.ShortDate)
        objCCMSCreation.ParentGuardianDateOfBirthSpecified = True

        objCCMSCreation.StartDate = FormatDateTime(EnrolmentStartDate, DateFormat.ShortDate)
        objCCMSCreation.StartDateSpecified = True

        objCCMSCreation.CCBApprovalId = ServiceCCBApprovalID
        objCCMSCreation.ServiceType = ServiceType

        Dim tempSetAuthorisedPersonnelDetailsString As String = Nothing

        ' The three authorised person fields are read from clsCentreDetails straight after this
        ' call for the same approval id, so this call has to come first.
        SetAuthorisedPersonDetails(ServiceCCBApprovalID, tempSetAuthorisedPersonnelDetailsString)

        objCCMSCreation.AuthorisedPersonFirstName = clsCentreDetails.AuthorisedPersonnelFirstName
        objCCMSCreation.AuthorisedPersonLastName = clsCentreDetails.AuthorisedPersonnelLastName
        objCCMSCreation.AuthorisedPersonId = clsCentreDetails.AuthorisedPersonnelID

        ' IIf yields "Y" or "N". The effective date is sent only when the flag is True; otherwise
        ' its Specified flag stays False and DisabilityDate is ignored.
        objCCMSCreation.ChildDisability = IIf(Disability, "Y", "N")
        If Disability Then
            objCCMSCreation.ChildDisabilityEffectiveDate = DisabilityDate
            objCCMSCreation.ChildDisabilityEffectiveDateSpecified = True
        End If

        objCCMSCreation.ChildIndigenousStatus = IndigineousStatus
        objCCMSCreation.ChildServiceClientId = ChildServiceClientID
        objCCMSCreation.ChildSpecialNeeds = IIf(SpecialNeed, "Y", "N")

        ' Same pattern as disability: SpecialNeedDate reaches the request only when SpecialNeed is
        ' True.
        If SpecialNeed Then
            objCCMSCreation.ChildSpecialNeedsEffectiveDate = SpecialNeedDate
            objCCMSCreation.ChildSpecialNeedsEffectiveDateSpecified = True
        End If
        ' This path always sends "N"; EnrolmentsFormalise later writes "Y" into the local row.
        objCCMSCreation.JFAEligibilityDetailsRequest = "N"

        objCCMSCreation.ParentGuardianServiceClientId = ParentGuardianServiceClientID
        objCCMSCreationInput.NewEnrolment = objCCMSCreation

        ' Need to set these every time...
        objCCMSSense.SetClientCredential(token)
        objCCMSSense.SetPolicy(objCCMSEnrolmentPolicy)

        ' The proxy is applied last, after URL, credential and policy, just before the call.
        SetProxy(objCCMSSense)

        Try
            ' On any exception the user sees only the message and the function returns False,
            ' leaving gblEnrolmentReturnMessage as it was before the call.
            objCCMSCreationOutput = objCCMSSense.CreateEnrolment(objCCMSCreationInput)
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Function
        End Try

        Dim conRegData As OleDb.OleDbConnection
        Dim dadRegData As OleDb.OleDbDataAdapter
        Dim dsRegData As DataSet
        Dim dtRegData As DataTable

        conRegData = New OleDb.OleDbConnection(modPublicVars.gblConnectionString)

        ' The connection opens before the reply is checked, so both branches rely on the close
        ' further down.
        conRegData.Open()

        ' Filtering on ID = 0 gives the adapter its column list and a table to add to without
        ' loading the stored enrolments; Update later sends only rows marked as added or changed.
        dadRegData = New OleDb.OleDbDataAdapter( _
                           "Select * From CCMSEnrolments where ID = 0", conRegData)

        dsRegData = New DataSet("RegData")

        ' FillSchema copies column types, constraints and the primary key from the source; the key
        ' lets OleDbCommandBuilder generate update commands and lets Rows.Find work in
        ' EnrolmentsFormalise.
        dadRegData.FillSchema(dsRegData, SchemaType.Source, "Registrations")
        dadRegData.Fill(dsRegData, "Registrations")

        dtRegData = dsRegData.Tables("Registrations")

        Dim drRegData As DataRow

        ' Only the text "OK" counts as success; any other text is passed back to the caller
        ' through gblEnrolmentReturnMessage.
        If objCCMSCreationOutput.ReturnMessage.ToString = "OK" Then
            myReturnValue = True
            drRegData = dtRegData.NewRow

            ' Most columns come from the reply rather than the request, so stored dates and flags
            ' are those the service returned; ChildID, Type, ServiceType, CCBApprovalID and the
            ' authorised person fields come from local values.
            drRegData("ParentGuardianDateOfBirth") = objCCMSCreationOutput.Enrolment.ParentGuardianDateOfBirth
            drRegData("ChildDateOfBirth") = objCCMSCreationOutput.Enrolment.ChildDateOfBirth
            drRegData("CCBApprovalID") = ServiceCCBApprovalID
            drRegData("FaCSIAEnrolmentID") = objCCMSCreationOutput.Enrolment.FaCSIAEnrolmentId
            drRegData("ChildID") = ChildID
            drRegData("ServiceProviderEnrolmentReference") = objCCMSCreationOutput.Enrolment.ServiceProviderEnrolmentReference
            drRegData("Type") = EnrolmentType
            drRegData("ServiceType") = ServiceType
            drRegData("CCBType") = objCCMSCreationOutput.Enrolment.CCBType
            drRegData("StartDate") = objCCMSCreationOutput.Enrolment.StartDate
            drRegData("EndDate") = objCCMSCreationOutput.Enrolment.EndDate
            drRegData("DeemedExitDate") = objCCMSCreationOutput.Enrolment.DeemedExitDate
            drRegData("Status") = objCCMSCreationOutput.Enrolment.Status
            drRegData("CCBEligibleHours") = objCCMSCreationOutput.Enrolment.CCBEligibleHours
            drRegData("CCBMethod") = objCCMSCreationOutput.Enrolment.CCBMethod
            drRegData("CCBPercentage") = objCCMSCreationOutput.Enrolment.CCBPercentage
            drRegData("CCBParentChildStatus") = objCCMSCreationOutput.Enrolment.CCBParentChildStatus
            drRegData("CCBDetailsUpdated") = objCCMSCreationOutput.Enrolment.CCBDetailsUpdated
            drRegData("YTDAbsences") = NumCheck(objCCMSCreationOutput.Enrolment.YTDAbsences)
            drRegData("RequestEnrolmentAdvance") = objCCMSCreationOutput.Enrolment.RequestEnrolmentAdvance
            drRegData("EnrolmentAdvanceAmount") = objCCMSCreationOutput.Enrolment.EnrolmentAdvanceAmount
            drRegData("EnrolmentAdvanceStatus") = objCCMSCreationOutput.Enrolment.EnrolmentAdvanceStatus
            drRegData("Disability") = objCCMSCreationOutput.Enrolment.ChildDisability
            drRegData("DisablityEffectiveDate") = DateCheck(objCCMSCreationOutput.Enrolment.ChildDisabilityEffectiveDate)
            drRegData("SpecialNeeds") = objCCMSCreationOutput.Enrolment.ChildSpecialNeeds
            drRegData("SpecialNeedsEffectiveDate") = DateCheck(objCCMSCreationOutput.Enrolment.ChildSpecialNeedsEffectiveDate)
            drRegData("JFAEligibilityDetailsRequest") = objCCMSCreationOutput.Enrolment.JFAEligibilityDetailsRequest
            drRegData("ChildServiceClientID") = objCCMSCreationOutput.Enrolment.ChildServiceClientId
            drRegData("ParentGuardianServiceClientID") = objCCMSCreationOutput.Enrolment.ParentGuardianServiceClientId
            drRegData("AuthorisedPersonFirstName") = clsCentreDetails.AuthorisedPersonnelFirstName
            drRegData("AuthorisedPersonLastName") = clsCentreDetails.AuthorisedPersonnelLastName
            drRegData("AuthorisedPersonId") = clsCentreDetails.AuthorisedPersonnelID

            ' Adding the row marks it as Added, which makes Update issue an INSERT for it.
            dtRegData.Rows.Add(drRegData)
            ' Cleared on success so text from an earlier rejection does not remain.
            modPublicVars.gblEnrolmentReturnMessage = ""

            Dim cbRegData As OleDb.OleDbCommandBuilder
            ' The builder attaches itself to the adapter and derives the INSERT from the select;
            ' without it Update has no insert command and throws.
            cbRegData = New OleDb.OleDbCommandBuilder(dadRegData)
            dadRegData.Update(dsRegData, "Registrations")

            ' Empties only the in-memory table; the inserted row is already written.
            dtRegData.Clear()
        Else
            myReturnValue = False
            modPublicVars.gblEnrolmentReturnMessage = objCCMSCreationOutput.ReturnMessage
        End If

        ' Both branches reach this point, so the connection is closed whether or not the service
        ' accepted the request.
        conRegData.Close()
        conRegData.Dispose()

        Return myReturnValue

    End Function

    ''' <summary>
    ''' Turns an existing enrolment into a formal one by sending child and guardian CRNs. The
    ''' service record is named by EnrolmentID and the local row by ENID. It first calls
    ''' EnrolmentsUpdate and contacts the service only if that returns True. On an OK reply it
    ''' overwrites the names, CRNs, type, dates, CCB figures and advance fields on the existing row.
    ''' </summary>
    Public Function EnrolmentsFormalise(ByVal ENID As Long, ByVal EnrolmentType As String, ByVal ServiceType As String, ByVal EnrolmentChildCRN As String, ByVal EnrolmentParentGuardianCRN As String, ByVal ServiceCCBApprovalID As String, ByVal EnrolmentRequestEnrolmentAdvance As String, ByVal EnrolmentID As String, ByVal ChildDOB As Date, ByVal GuardianDOB As Date, ByVal ChildServiceClientID As String, ByVal ParentGuardianServiceClientID As String, JFAEligibilityRequest As Boolean) As Boolean

        Dim myReturnValue As Boolean


        ' The #12:00:00 AM# literals have no date part, so each equals the default Date value, 1
        ' January of year 1. Apart from the approval id, enrolment id, dates of birth and service
        ' client ids, every argument is a fixed value. If EnrolmentsUpdate returns False, so does
        ' this function, with no service call or database work.
        If EnrolmentsUpdate(ServiceCCBApprovalID, EnrolmentID, "Y", GuardianDOB, "Y", ChildDOB, "", #12:00:00 AM#, "", #12:00:00 AM#, "", "", ChildServiceClientID, ParentGuardianServiceClientID, "", False, False, False, #12:00:00 AM#, False, False, #12:00:00 AM#, False, False, False, "", False, "", 0, 0) Then

            Dim objCCMSEnrolmentPolicy As New Policy
            Call objCCMSEnrolmentPolicy.Assertions.Add(New UsernameOverTransportAssertion)
            Dim objCCMSSense As New FaCSIAEnrolmentInterface
            Dim objCCMSCreationInput As New FormaliseEnrolment_Input
            Dim objCCMSCreationOutput As New FormaliseEnrolment_Output
            Dim objCCMSCreation As New FormaliseEnrolment
            ' Same token pattern as the create functions: credentials are read from
            ' clsCentreDetails at this point.
            Dim token As New UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, PasswordOption.SendPlainText)

            objCCMSSense.SetClientCredential(token)

            objCCMSSense.Url = modPublicVars.gblFaCSIA_URL

            objCCMSCreationInput.TransactionId = System.Guid.NewGuid.ToString
            objCCMSCreationInput.SourceSystemCode = modPublicVars.gblSourceSystemCode

            objCCMSCreation.CCBApprovalId = ServiceCCBApprovalID
            ' The service-side record to formalise is named by this id; ENID is used only to find
            ' the local row.
            objCCMSCreation.FaCSIAEnrolmentId = EnrolmentID
            objCCMSCreation.ChildCRN = EnrolmentChildCRN
            objCCMSCreation.ParentGuardianCRN = EnrolmentParentGuardianCRN
            ' The advance request is sent here, whereas the informal create does not set it.
            objCCMSCreation.RequestEnrolmentAdvance = EnrolmentRequestEnrolmentAdvance

            Dim tempSetAuthorisedPersonnelDetailsString As String = Nothing

            ' Must run before the authorised person fields are read from clsCentreDetails on the
            ' next lines.
            SetAuthorisedPersonDetails(ServiceCCBApprovalID, tempSetAuthorisedPersonnelDetailsString)

            objCCMSCreation.AuthorisedPersonFirstName = clsCentreDetails.AuthorisedPersonnelFirstName
            objCCMSCreation.AuthorisedPersonLastName = clsCentreDetails.AuthorisedPersonnelLastName
            objCCMSCreation.AuthorisedPersonId = clsCentreDetails.AuthorisedPersonnelID

            objCCMSCreationInput.FormaliseEnrolment = objCCMSCreation

            ' Need to set these every time...
            objCCMSSense.SetClientCredential(token)
            objCCMSSense.SetPolicy(objCCMSEnrolmentPolicy)
            SetProxy(objCCMSSense)

            Try
                ' If this throws, the function returns False after a message box, but the
                ' EnrolmentsUpdate call made above is not undone here.
                objCCMSCreationOutput = objCCMSSense.FormaliseEnrolment(objCCMSCreationInput)
            Catch ex As Exception
                MsgBox(ex.Message)
                Exit Function
            End Try

            Dim conRegData As OleDb.OleDbConnection
            Dim dadRegData As OleDb.OleDbDataAdapter
            Dim dsRegData As DataSet
            Dim dtRegData As DataTable

            conRegData = New OleDb.OleDbConnection(modPublicVars.gblConnectionString)

            conRegData.Open()

            ' ENID is a Long, so only its digits are joined into the query, which loads just the
            ' rows with that ID.
            dadRegData = New OleDb.OleDbDataAdapter( _
                               "Select * From  CCMSEnrolments where ID = " & ENID, conRegData)

            dsRegData = New DataSet("RegData")

            ' FillSchema gives the table its primary key; Rows.Find below throws without one.
            dadRegData.FillSchema(dsRegData, SchemaType.Source, "Registrations")
            dadRegData.Fill(dsRegData, "Registrations")

            dtRegData = dsRegData.Tables("Registrations")
            Dim drRegData As DataRow


            If objCCMSCreationOutput.ReturnMessage.ToString = "OK" Then
                myReturnValue = True
                ' Find returns Nothing when no loaded row has key ENID, and BeginEdit would then
                ' throw, so ENID must name an existing CCMSEnrolments row.
                drRegData = dtRegData.Rows.Find(ENID)


                ' The edit block groups the field changes, and the row is written as one UPDATE
                ' when Update runs.
                drRegData.BeginEdit()

                drRegData("ChildFirstName") = objCCMSCreationOutput.Enrolment.ChildFirstName
                drRegData("ChildLastName") = objCCMSCreationOutput.Enrolment.ChildLastName
                drRegData("ParentGuardianCRN") = objCCMSCreationOutput.Enrolment.ParentGuardianCRN
                drRegData("ChildCRN") = objCCMSCreationOutput.Enrolment.ChildCRN
                drRegData("Type") = objCCMSCreationOutput.Enrolment.Type
                drRegData("ServiceType") = objCCMSCreationOutput.Enrolment.ServiceType
                drRegData("CCBType") = objCCMSCreationOutput.Enrolment.CCBType
                drRegData("StartDate") = objCCMSCreationOutput.Enrolment.StartDate
                drRegData("EndDate") = objCCMSCreationOutput.Enrolment.EndDate
                drRegData("Status") = objCCMSCreationOutput.Enrolment.Status
                drRegData("CCBEligibleHours") = objCCMSCreationOutput.Enrolment.CCBEligibleHours
                drRegData("CCBMethod") = objCCMSCreationOutput.Enrolment.CCBMethod
                drRegData("CCBPercentage") = objCCMSCreationOutput.Enrolment.CCBPercentage
                drRegData("CCBParentChildStatus") = objCCMSCreationOutput.Enrolment.CCBParentChildStatus
                drRegData("CCBDetailsUpdated") = objCCMSCreationOutput.Enrolment.CCBDetailsUpdated
                drRegData("YTDAbsences") = NumCheck(objCCMSCreationOutput.Enrolment.YTDAbsences)
                drRegData("RequestEnrolmentAdvance") = objCCMSCreationOutput.Enrolment.RequestEnrolmentAdvance
                drRegData("EnrolmentAdvanceAmount") = objCCMSCreationOutput.Enrolment.EnrolmentAdvanceAmount
                drRegData("EnrolmentAdvanceStatus") = objCCMSCreationOutput.Enrolment.EnrolmentAdvanceStatus
                ' Every successful formalise records "Y" here, whatever the earlier create stored.
                drRegData("JFAEligibilityDetailsRequest") = "Y"
                drRegData("ChildServiceClientID") = objCCMSCreationOutput.Enrolment.ChildServiceClientId
                drRegData("ParentGuardianServiceClientID") = objCCMSCreationOutput.Enrolment.ParentGuardianServiceClientId
                drRegData("CCRMethod") = objCCMSCreationOutput.Enrolment.CCRMethod

                drRegData.EndEdit()

                modPublicVars.gblEnrolmentReturnMessage = ""

            Else
                myReturnValue = False
                modPublicVars.gblEnrolmentReturnMessage = objCCMSCreationOutput.ReturnMessage
            End If

            ' Runs on both branches; after a rejected reply no row has changed, so Update writes
            ' nothing.
            Dim cbRegData As OleDb.OleDbCommandBuilder
            cbRegData = New OleDb.OleDbCommandBuilder(dadRegData)
            dadRegData.Update(dsRegData, "Registrations")

            dtRegData.Clear()
            conRegData.Close()
            conRegData.Dispose()
        Else
            myReturnValue = False
        End If

        Return myReturnValue

    End Function

    ''' <summary>
    ''' Creates a formal enrolment in one step, sending child and guardian CRNs with dates of birth,
    ''' an optional end date and the caller's JFA choice. On success it inserts a new CCMSEnrolments
    ''' row from the reply. It then marks CentreDetails as having had CCMS transactions if the
    ''' in-memory flag says none have yet.
    ''' </summary>
    Public Function EnrolmentsCreate_Formal(ByVal EnrolmentType As String, ByVal EnrolmentChildID As Long, ByVal EnrolmentChildCRN As String, ByVal EnrolmentChildDateOfBirth As String, ByVal EnrolmentParentGuardianCRN As String, ByVal EnrolmentParentGuardianDateOfBirth As Date, ByVal EnrolmentStartDate As Date, ByVal EnrolmentEndDateSelected As Boolean, ByVal EnrolmentEndDate As Date, ByVal ServiceCCBApprovalID As String, ByVal ServiceType As String, ByVal EnrolmentRequestEnrolmentAdvance As String, ByVal ChildServiceClientID As String, ByVal ParentGuardianServiceClientID As String, ByVal IndigineousStatus As String, ByVal Disability As Boolean, ByVal DisabilityDate As Date, ByVal SpecialNeed As Boolean, ByVal SpecialNeedDate As Date, ByVal JFAEligibility As Boolean) As Boolean

        Dim myReturnValue As Boolean

        Dim objCCMSEnrolmentPolicy As New Policy
        Call objCCMSEnrolmentPolicy.Assertions.Add(New UsernameOverTransportAssertion)
        Dim objCCMSSense As New FaCSIAEnrolmentInterface
        Dim objCCMSCreationInput As New CreateEnrolment_Input
        Dim objCCMSCreationOutput As New CreateEnrolment_Output
        Dim objCCMSCreation As New NewEnrolment
        Dim token As New UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, PasswordOption.SendPlainText)

        objCCMSSense.SetClientCredential(token)

        objCCMSSense.Url = modPublicVars.gblFaCSIA_URL

        objCCMSCreationInput.TransactionId = System.Guid.NewGuid.ToString
        objCCMSCreationInput.SourceSystemCode = modPublicVars.gblSourceSystemCode

        objCCMSCreation.ServiceProviderEnrolmentReference = System.Guid.NewGuid.ToString
        objCCMSCreation.Type = EnrolmentType
        objCCMSCreation.ChildCRN = EnrolmentChildCRN
        ' The child date of birth arrives as a String and is converted on assignment; the guardian
        ' date below goes through FormatDateTime instead.
        objCCMSCreation.ChildDateOfBirth = EnrolmentChildDateOfBirth
        objCCMSCreation.ChildDateOfBirthSpecified = True
        objCCMSCreation.ParentGuardianCRN = EnrolmentParentGuardianCRN


        objCCMSCreation.ParentGuardianDateOfBirth = FormatDateTime(EnrolmentParentGuardianDateOfBirth, DateFormat.ShortDate)
        objCCMSCreation.ParentGuardianDateOfBirthSpecified = True

        objCCMSCreation.StartDateSpecified = True
        objCCMSCreation.StartDate = FormatDateTime(EnrolmentStartDate, DateFormat.ShortDate)

        ' The end date is sent only when the caller selected it; otherwise EndDateSpecified stays
        ' False and EnrolmentEndDate is ignored.
        If EnrolmentEndDateSelected = True Then

            objCCMSCreation.EndDateSpecified = True
            objCCMSCreation.EndDate = EnrolmentEndDate
        End If
        objCCMSCreation.CCBApprovalId = ServiceCCBApprovalID
        objCCMSCreation.ServiceType = ServiceType
        objCCMSCreation.RequestEnrolmentAdvance = EnrolmentRequestEnrolmentAdvance

        Dim tempSetAuthorisedPersonnelDetailsString As String = Nothing

        SetAuthorisedPersonDetails(ServiceCCBApprovalID, tempSetAuthorisedPersonnelDetailsString)

        objCCMSCreation.AuthorisedPersonFirstName = clsCentreDetails.AuthorisedPersonnelFirstName
        objCCMSCreation.AuthorisedPersonLastName = clsCentreDetails.AuthorisedPersonnelLastName
        objCCMSCreation.AuthorisedPersonId = clsCentreDetails.AuthorisedPersonnelID

        objCCMSCreation.ChildDisability = IIf(Disability, "Y", "N")
        If Disability Then
            objCCMSCreation.ChildDisabilityEffectiveDate = DisabilityDate
            objCCMSCreation.ChildDisabilityEffectiveDateSpecified = True
        End If

        objCCMSCreation.ChildIndigenousStatus = IndigineousStatus
        objCCMSCreation.ChildServiceClientId = ChildServiceClientID
        objCCMSCreation.ChildSpecialNeeds = IIf(SpecialNeed, "Y", "N")

        If SpecialNeed Then
            objCCMSCreation.ChildSpecialNeedsEffectiveDate = SpecialNeedDate
            objCCMSCreation.ChildSpecialNeedsEffectiveDateSpecified = True
        End If
        ' Unlike the informal path, the caller's flag decides the JFA request here.
        objCCMSCreation.JFAEligibilityDetailsRequest = IIf(JFAEligibility, "Y", "N")

        objCCMSCreation.ParentGuardianServiceClientId = ParentGuardianServiceClientID
        objCCMSCreationInput.NewEnrolment = objCCMSCreation

        ' Need to set these every time...
        objCCMSSense.SetClientCredential(token)
        objCCMSSense.SetPolicy(objCCMSEnrolmentPolicy)
        SetProxy(objCCMSSense)

        Try
            ' An exception ends the function with False before any connection is opened, so
            ' nothing needs closing on that path.
            objCCMSCreationOutput = objCCMSSense.CreateEnrolment(objCCMSCreationInput)


        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Function
        End Try


        Dim conRegData As OleDb.OleDbConnection
        Dim dadRegData As OleDb.OleDbDataAdapter
        Dim dsRegData As DataSet
        Dim dtRegData As DataTable

        conRegData = New OleDb.OleDbConnection(modPublicVars.gblConnectionString)

        conRegData.Open()

        ' As in the informal create, the filtered select supplies the schema and a table to add
        ' the new row to.
        dadRegData = New OleDb.OleDbDataAdapter( _
                           "Select * From CCMSEnrolments where ID = 0", conRegData)

        dsRegData = New DataSet("RegData")

        dadRegData.FillSchema(dsRegData, SchemaType.Source, "Registrations")
        dadRegData.Fill(dsRegData, "Registrations")

        dtRegData = dsRegData.Tables("Registrations")

        Dim drRegData As DataRow


        ' Only "OK" counts as success; other text goes to gblEnrolmentReturnMessage in the Else
        ' branch.
        If objCCMSCreationOutput.ReturnMessage.ToString = "OK" Then
            myReturnValue = True

            drRegData = dtRegData.NewRow

            drRegData("ParentGuardianDateOfBirth") = objCCMSCreationOutput.Enrolment.ParentGuardianDateOfBirth
            drRegData("ChildDateOfBirth") = objCCMSCreationOutput.Enrolment.ChildDateOfBirth
            drRegData("ParentGuardianCRN") = objCCMSCreationOutput.Enrolment.ParentGuardianCRN
            drRegData("ChildCRN") = objCCMSCreationOutput.Enrolment.ChildCRN
            drRegData("ChildFirstName") = objCCMSCreationOutput.Enrolment.ChildFirstName
            drRegData("ChildLastName") = objCCMSCreationOutput.Enrolment.ChildLastName
            drRegData("CCBApprovalID") = ServiceCCBApprovalID
            drRegData("FaCSIAEnrolmentID") = objCCMSCreationOutput.Enrolment.FaCSIAEnrolmentId
            drRegData("ChildID") = EnrolmentChildID
            drRegData("Type") = EnrolmentType
            drRegData("ServiceType") = ServiceType

            drRegData("CCBType") = objCCMSCreationOutput.Enrolment.CCBType
            drRegData("StartDate") = objCCMSCreationOutput.Enrolment.StartDate
            drRegData("EndDate") = objCCMSCreationOutput.Enrolment.EndDate
            drRegData("Status") = objCCMSCreationOutput.Enrolment.Status
            drRegData("CCBEligibleHours") = objCCMSCreationOutput.Enrolment.CCBEligibleHours
            drRegData("CCBMethod") = objCCMSCreationOutput.Enrolment.CCBMethod
            drRegData("CCBPercentage") = objCCMSCreationOutput.Enrolment.CCBPercentage
            drRegData("CCBParentChildStatus") = objCCMSCreationOutput.Enrolment.CCBParentChildStatus
            drRegData("CCBDetailsUpdated") = objCCMSCreationOutput.Enrolment.CCBDetailsUpdated
            drRegData("YTDAbsences") = NumCheck(objCCMSCreationOutput.Enrolment.YTDAbsences)
            drRegData("RequestEnrolmentAdvance") = objCCMSCreationOutput.Enrolment.RequestEnrolmentAdvance
            drRegData("EnrolmentAdvanceAmount") = objCCMSCreationOutput.Enrolment.EnrolmentAdvanceAmount
            drRegData("EnrolmentAdvanceStatus") = objCCMSCreationOutput.Enrolment.EnrolmentAdvanceStatus
            ' Any reply value other than "Y", such as an empty or missing one, is stored as "N";
            ' the same rule applies to SpecialNeeds and JFAEligibilityDetailsRequest below.
            drRegData("Disability") = IIf(objCCMSCreationOutput.Enrolment.ChildDisability = "Y", "Y", "N")
            drRegData("DisablityEffectiveDate") = DateCheck(objCCMSCreationOutput.Enrolment.ChildDisabilityEffectiveDate)
            drRegData("SpecialNeeds") = IIf(objCCMSCreationOutput.Enrolment.ChildSpecialNeeds = "Y", "Y", "N")
            drRegData("SpecialNeedsEffectiveDate") = DateCheck(objCCMSCreationOutput.Enrolment.ChildSpecialNeedsEffectiveDate)
            drRegData("JFAEligibilityDetailsRequest") = IIf(objCCMSCreationOutput.Enrolment.JFAEligibilityDetailsRequest = "Y", "Y", "N")
            drRegData("ChildServiceClientID") = objCCMSCreationOutput.Enrolment.ChildServiceClientId
            drRegData("ParentGuardianServiceClientID") = objCCMSCreationOutput.Enrolment.ParentGuardianServiceClientId
            drRegData("AuthorisedPersonFirstName") = clsCentreDetails.AuthorisedPersonnelFirstName
            drRegData("AuthorisedPersonLastName") = clsCentreDetails.AuthorisedPersonnelLastName
            drRegData("AuthorisedPersonId") = clsCentreDetails.AuthorisedPersonnelID
            drRegData("CCRMethod") = objCCMSCreationOutput.Enrolment.CCRMethod

            dtRegData.Rows.Add(drRegData)
            ' Success here leaves a single space, unlike the empty string the other two functions
            ' leave.
            modPublicVars.gblEnrolmentReturnMessage = " "

            Dim cbRegData As OleDb.OleDbCommandBuilder
            cbRegData = New OleDb.OleDbCommandBuilder(dadRegData)
            dadRegData.Update(dsRegData, "Registrations")

            ' The adapter and connection are released on this branch; the Else branch closes the
            ' connection itself.
            dadRegData.Dispose()
            conRegData.Close()
            conRegData.Dispose()

            dtRegData.Clear()

            ' Only the in-memory flag is checked, and this code does not set it after the update,
            ' so the UPDATE runs again on each later success until something sets that flag.
            If clsCentreDetails.CCMSTransactionsHaveAccurred = False Then
                Dim myModifyCentreDetails As String = ""
                ' Any failure opening the connection or running the UPDATE is swallowed, so the
                ' enrolment still returns True and the stored flag stays as it was.
                Try
                    Dim myConnection As OleDb.OleDbConnection = New OleDb.OleDbConnection(gblConnectionString)
                    myConnection.Open()
                    ' There is no WHERE clause, so every CentreDetails row gets -1, the numeric
                    ' value VB uses for True.
                    myModifyCentreDetails = "Update CentreDetails Set CCMSTransactionsHaveAccurred = " & -1
                    Dim myCommand As OleDb.OleDbCommand = New OleDb.OleDbCommand(myModifyCentreDetails, myConnection)
                    myCommand.ExecuteNonQuery()
                    myCommand.Dispose()
                    myConnection.Close()
                    myConnection.Dispose()
                Catch ex As Exception

                End Try
            End If

        Else
            ' The rejection text is handed to the caller, and the connection opened above is
            ' closed here.
            myReturnValue = False
            modPublicVars.gblEnrolmentReturnMessage = objCCMSCreationOutput.ReturnMessage
            conRegData.Close()
            conRegData.Dispose()
        End If

        ' True only after an OK reply and the insert; False after a rejection or an exception from
        ' the service call.
        Return myReturnValue

    End Function


End Module
