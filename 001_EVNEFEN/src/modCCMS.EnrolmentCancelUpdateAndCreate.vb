' Sends enrolment cancellations, updates and creations to the CCMS enrolment web service and
' reports the outcome to callers. Each function builds a fresh WSE policy, a username token from
' clsCentreDetails, and a request stamped with a new GUID transaction ID and gblSourceSystemCode.
' It then fills the enrolment payload, including authorised-person details loaded by
' SetAuthorisedPersonDetails. The result comes back as a Boolean plus gblEnrolmentReturnMessage,
' which holds a single space on success or the service's message on rejection. Creation also
' inserts the returned enrolment as a new CCMSEnrolments row, and updates may first write
' generated client IDs to the Children and Families tables.
Imports EVNEFEN.CCMSEnrolmentInterface
Imports EVNEFEN.CCMSReportingInterface
Imports Microsoft.Web.Services3.Design
Imports Microsoft.Web.Services3.Security.Tokens
Imports System.Web.Services.Protocols
Imports System.Net.Mail
Imports Microsoft.VisualBasic.FileIO

Partial Module modCCMS


    ''' <summary>
    ''' Asks the service to cancel enrolment ENID under the given approval, returning True only when
    ''' the reply's ReturnMessage is exactly "OK".
    ''' </summary>
    Public Function EnrolmentsCancel(ServiceCCBApprovalID As String, ENID As String, NameOfTable As String) As Boolean

        Dim objPolicy As New Policy
        ' The username token set below travels under this transport-level assertion, and
        ' PasswordOption.SendPlainText means its password is put into the message as plain text.
        objPolicy.Assertions.Add(New UsernameOverTransportAssertion())
        Dim ccmsInterface As New FaCSIAEnrolmentInterface()
        Dim ccmsRequest As New CancelEnrolment_Input
        Dim ccmsResponse As New CancelEnrolment_Output
        Dim NewEnr As New EnrolmentCancellation
        Dim UserNameToken As New UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, PasswordOption.SendPlainText)

        ccmsInterface.SetClientCredential(UserNameToken)

        ccmsInterface.Url = gblFaCSIA_URL

        ' A new GUID on every call gives each request its own transaction ID, so a repeated call
        ' never reuses an earlier one.
        ccmsRequest.TransactionId = System.Guid.NewGuid().ToString()
        ccmsRequest.SourceSystemCode = gblSourceSystemCode

        NewEnr.CCBApprovalId = ServiceCCBApprovalID
        NewEnr.FaCSIAEnrolmentId = ENID

        ' The authorised-person fields are read from clsCentreDetails right after this call, so
        ' whatever it loads there for ServiceCCBApprovalID is what the request carries.
        SetAuthorisedPersonDetails(ServiceCCBApprovalID, Nothing)

        NewEnr.AuthorisedPersonFirstName = clsCentreDetails.AuthorisedPersonnelFirstName
        NewEnr.AuthorisedPersonLastName = clsCentreDetails.AuthorisedPersonnelLastName

        NewEnr.AuthorisedPersonId = clsCentreDetails.AuthorisedPersonnelID

        ccmsRequest.EnrolmentCancellation = NewEnr

        ' Policy and proxy settings are applied after the payload is built and before the service
        ' call.
        ccmsInterface.SetPolicy(objPolicy)
        SetProxy(ccmsInterface)

        Try
            ccmsResponse = ccmsInterface.CancelEnrolment(ccmsRequest)

        Catch ex As Exception
            ' On any exception the user sees the message, and Exit Function returns the Boolean
            ' default False, leaving gblEnrolmentReturnMessage as it was.
            MsgBox(ex.Message)
            Exit Function
        End Try

        ' The comparison is case-sensitive, so only the exact text "OK" counts as success; success
        ' stores a single space rather than an empty string in gblEnrolmentReturnMessage.
        If (ccmsResponse.ReturnMessage.ToString = "OK") Then
            gblEnrolmentReturnMessage = " "
            Return True
        Else
            gblEnrolmentReturnMessage = ccmsResponse.ReturnMessage
            Return False
        End If

    End Function


    ''' <summary>
    ''' Sends a partial update for enrolment ENID in which each field is sent only when its matching
    ''' Update flag is "Y" or True, so unflagged values are left out of the request.
    ''' </summary>
    Public Function EnrolmentsUpdate(ServiceCCBApprovalID As String, ENID As String,
                                     PassedInUpdateGuardianDOB As String, PassedInGuardianDOB As Date,
                                     PassedInUpdateChildDOB As String, PassedInChildDOB As Date,
                                     PassedInUpdateStartDate As String, PassedInStartDate As Date,
                                     PassedInUpdateEndDate As String, PassedInEndDate As Date,
                                     PassedInClearEndDate As String, NameOfTable As String,
                                     ChildServiceClientID As String, ParentGuardianServiceClientID As String,
                                     IndigineousStatus As String, UpdateIndigeneousStatus As Boolean,
                                     Disability As Boolean, UpdateDisability As Boolean, DisabilityDate As Date,
                                     SpecialNeed As Boolean, UpdateSpecialNeed As Boolean, SpecialNeedDate As Date,
                                     JFAEligibility As Boolean, UpdateJFA As Boolean,
                                     UpdateParentCRN As Boolean, ParentCRN As String,
                                     UpdateChildCRN As Boolean, ChildCRN As String,
                                     SelectedChildID As Long, SelectedFamilyID As Long) As Boolean

        Dim objPolicy As New Policy
        objPolicy.Assertions.Add(New UsernameOverTransportAssertion())
        Dim ccmsInterface As New FaCSIAEnrolmentInterface()
        Dim ccmsRequest As New UpdateEnrolment_Input
        Dim ccmsResponse As New UpdateEnrolment_Output
        Dim NewEnr As New EnrolmentUpdate
        Dim UserNameToken As New UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, PasswordOption.SendPlainText)

        ccmsInterface.SetClientCredential(UserNameToken)

        ccmsInterface.Url = gblFaCSIA_URL

        ccmsRequest.TransactionId = System.Guid.NewGuid().ToString()
        ccmsRequest.SourceSystemCode = gblSourceSystemCode

        SetAuthorisedPersonDetails(ServiceCCBApprovalID, Nothing)

        NewEnr.AuthorisedPersonFirstName = clsCentreDetails.AuthorisedPersonnelFirstName
        NewEnr.AuthorisedPersonLastName = clsCentreDetails.AuthorisedPersonnelLastName

        NewEnr.AuthorisedPersonId = clsCentreDetails.AuthorisedPersonnelID
        NewEnr.CCBApprovalId = ServiceCCBApprovalID
        NewEnr.FaCSIAEnrolmentId = ENID

        ' Flags are compared with the exact string "Y", so "y", "N" or an empty string all skip
        ' the field. Setting the matching Specified property is what makes the XML serializer
        ' include a value-type field; without it the date is left out of the request.
        If PassedInUpdateGuardianDOB = "Y" Then
            NewEnr.ParentGuardianDateOfBirth = PassedInGuardianDOB
            NewEnr.ParentGuardianDateOfBirthSpecified = True
        End If

        If PassedInUpdateChildDOB = "Y" Then
            NewEnr.ChildDateOfBirth = PassedInChildDOB
            NewEnr.ChildDateOfBirthSpecified = True
        End If

        If PassedInUpdateStartDate = "Y" Then
            NewEnr.StartDateSpecified = True
            NewEnr.StartDate = PassedInStartDate
        End If

        If PassedInUpdateEndDate = "Y" Then
            NewEnr.EndDateSpecified = True
            NewEnr.EndDate = PassedInEndDate
        End If

        ' ClearEndDate is passed straight through whatever its value, independent of
        ' PassedInUpdateEndDate.
        NewEnr.ClearEndDate = PassedInClearEndDate

        ' Missing client IDs are generated from local keys and saved before sending. For example,
        ' SelectedChildID 12 and SelectedFamilyID 5 give a child ID of "KM-12Fam5" and a parent ID
        ' of "KM-5". An ID already containing "KM-" is kept as is, and a zero or negative key
        ' skips generation.
        If ChildServiceClientID.Contains("KM-") = False And SelectedChildID > 0 Then
            ChildServiceClientID = "KM-" & SelectedChildID & "Fam" & SelectedFamilyID

            ' SetData receives the value already wrapped in single quotes and the row filter as a
            ' text fragment, so the new ID is stored against the Children row with this ID.
            SetData("ChildServiceClientID", "Children", " ID = " & SelectedChildID, "'" & ChildServiceClientID & "'")
        End If

        If ParentGuardianServiceClientID.Contains("KM-") = False And SelectedFamilyID > 0 Then
            ParentGuardianServiceClientID = "KM-" & SelectedFamilyID

            SetData("ParentGuardianServiceClientID", "Families", " ID = " & SelectedFamilyID, "'" & ParentGuardianServiceClientID & "'")
        End If


        NewEnr.ChildServiceClientId = ChildServiceClientID
        NewEnr.ParentGuardianServiceClientId = ParentGuardianServiceClientID

        If UpdateIndigeneousStatus Then
            ' A blank or whitespace-only status asks the service to clear the indigenous status
            ' instead of sending an empty value.
            If Trim(IndigineousStatus) = "" Then
                NewEnr.ClearIndigenousStatus = "Y"
            Else
                NewEnr.ChildIndigenousStatus = IndigineousStatus
            End If
        End If

        ' For disability and special needs, True sends "Y" with its effective date, while False
        ' sends a clear request rather than "N".
        If UpdateDisability Then
            If Disability = True Then
                NewEnr.ChildDisability = "Y"
                NewEnr.ChildDisabilityEffectiveDate = DisabilityDate
                NewEnr.ChildDisabilityEffectiveDateSpecified = True
            Else
                NewEnr.ClearDisability = "Y"
            End If
        End If

        If UpdateSpecialNeed Then
            If SpecialNeed = True Then
                NewEnr.ChildSpecialNeeds = "Y"
                NewEnr.ChildSpecialNeedsEffectiveDate = SpecialNeedDate
                NewEnr.ChildSpecialNeedsEffectiveDateSpecified = True
            Else
                NewEnr.ClearSpecialNeeds = "Y"
            End If
        End If

        ' JFA is the one flag sent as an explicit "Y" or "N" rather than as a clear request.
        If UpdateJFA Then
            If JFAEligibility Then
                NewEnr.JFAEligibilityDetailsRequest = "Y"
            Else
                NewEnr.JFAEligibilityDetailsRequest = "N"
            End If
        End If

        ' A CRN change always resends the matching date of birth, even when
        ' PassedInUpdateGuardianDOB or PassedInUpdateChildDOB is not "Y". Both CRN blocks set the
        ' same single UpdateCRN marker.
        If UpdateParentCRN Then
            NewEnr.UpdateCRN = "Y"
            NewEnr.ParentGuardianCRN = ParentCRN
            NewEnr.ParentGuardianDateOfBirth = PassedInGuardianDOB
            NewEnr.ParentGuardianDateOfBirthSpecified = True
        End If

        If UpdateChildCRN Then
            NewEnr.UpdateCRN = "Y"
            NewEnr.ChildCRN = ChildCRN
            NewEnr.ChildDateOfBirth = PassedInChildDOB
            NewEnr.ChildDateOfBirthSpecified = True
            NewEnr.ChildCRN = ChildCRN
        End If

        ccmsRequest.EnrolmentUpdate = NewEnr

        ccmsInterface.SetPolicy(objPolicy)
        SetProxy(ccmsInterface)

        Try
            ccmsResponse = ccmsInterface.UpdateEnrolment(ccmsRequest)

        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Function
        End Try

        If (ccmsResponse.ReturnMessage.ToString = "OK") Then
            gblEnrolmentReturnMessage = " "
            Return True
        Else
            gblEnrolmentReturnMessage = ccmsResponse.ReturnMessage
            Return False
        End If

    End Function

    ''' <summary>
    ''' Creates a new enrolment through the service and, when the reply is "OK", records the
    ''' returned enrolment as a new CCMSEnrolments row, returning True only in that case.
    ''' </summary>
    Public Function EnrolmentsCreate_AMEPOther(EnrolmentType As String, EnrolmentChildDateOfBirth As String,
                                         EnrolmentParentGuardianDateOfBirth As Date, EnrolmentStartDate As Date,
                                         EnrolmentEndDateSelected As Boolean, EnrolmentEndDate As Date,
                                         ServiceCCBApprovalID As String, ServiceType As String, EnrolmentRequestEnrolmentAdvance As String,
                                         EnrolmentChildID As Long, ChildServiceClientID As String,
                                         ParentGuardianServiceClientID As String,
                                         IndigineousStatus As String,
                                         Disability As Boolean, DisabilityDate As Date,
                                         SpecialNeed As Boolean, SpecialNeedDate As Date) As Boolean

        Dim objPolicy As New Policy
        objPolicy.Assertions.Add(New UsernameOverTransportAssertion())
        Dim ccmsInterface As New FaCSIAEnrolmentInterface()
        Dim ccmsRequest As New CreateEnrolment_Input
        Dim ccmsResponse As New CreateEnrolment_Output
        Dim NewEnr As New NewEnrolment
        Dim UserNameToken As New UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, PasswordOption.SendPlainText)

        ccmsInterface.SetClientCredential(UserNameToken)

        ccmsInterface.Url = gblFaCSIA_URL

        ccmsRequest.TransactionId = System.Guid.NewGuid().ToString()
        ccmsRequest.SourceSystemCode = gblSourceSystemCode

        ' The provider-side reference is a fresh GUID separate from the transaction ID, and the
        ' reply's copy of it is what gets saved in the local row.
        NewEnr.ServiceProviderEnrolmentReference = System.Guid.NewGuid().ToString()
        NewEnr.Type = EnrolmentType
        ' CRNs are always sent as empty strings here, so the child and parent go out with dates of
        ' birth and service client IDs instead.
        NewEnr.ChildCRN = ""
        ' The child's date of birth arrives as a String and relies on implicit conversion on
        ' assignment, which follows the current culture's date format.
        NewEnr.ChildDateOfBirth = EnrolmentChildDateOfBirth
        NewEnr.ChildDateOfBirthSpecified = True

        NewEnr.ParentGuardianCRN = ""
        ' FormatDateTime turns the Date into a short-date string that is converted back on
        ' assignment, so any time part is dropped. For example, 3:30 PM on a given day becomes
        ' midnight of that day.
        NewEnr.ParentGuardianDateOfBirth = FormatDateTime(EnrolmentParentGuardianDateOfBirth, DateFormat.ShortDate)
        NewEnr.ParentGuardianDateOfBirthSpecified = True

        NewEnr.StartDate = FormatDateTime(EnrolmentStartDate, DateFormat.ShortDate)
        NewEnr.StartDateSpecified = True

        If EnrolmentEndDateSelected = True Then
            NewEnr.EndDateSpecified = True
            NewEnr.EndDate = EnrolmentEndDate
        End If

        NewEnr.CCBApprovalId = ServiceCCBApprovalID
        NewEnr.ServiceType = ServiceType

        SetAuthorisedPersonDetails(ServiceCCBApprovalID, Nothing)

        NewEnr.AuthorisedPersonFirstName = clsCentreDetails.AuthorisedPersonnelFirstName
        NewEnr.AuthorisedPersonLastName = clsCentreDetails.AuthorisedPersonnelLastName
        NewEnr.AuthorisedPersonId = clsCentreDetails.AuthorisedPersonnelID
        ' IIf returns Object, here one of the literal strings "Y" or "N", and the effective date
        ' is sent only alongside a "Y".
        NewEnr.ChildDisability = IIf(Disability, "Y", "N")
        If Disability Then
            NewEnr.ChildDisabilityEffectiveDate = DisabilityDate
            NewEnr.ChildDisabilityEffectiveDateSpecified = True
        End If

        NewEnr.ChildIndigenousStatus = IndigineousStatus
        NewEnr.ChildServiceClientId = ChildServiceClientID
        NewEnr.ChildSpecialNeeds = IIf(SpecialNeed, "Y", "N")
        If SpecialNeed Then
            NewEnr.ChildSpecialNeedsEffectiveDate = SpecialNeedDate
            NewEnr.ChildSpecialNeedsEffectiveDateSpecified = True
        End If

        ' New enrolments always send "N" for the JFA eligibility details request.
        NewEnr.JFAEligibilityDetailsRequest = "N"
        NewEnr.ParentGuardianServiceClientId = ParentGuardianServiceClientID

        ccmsRequest.NewEnrolment = NewEnr

        ccmsInterface.SetClientCredential(UserNameToken)
        ccmsInterface.SetPolicy(objPolicy)

        SetProxy(ccmsInterface)

        Try
            ccmsResponse = ccmsInterface.CreateEnrolment(ccmsRequest)
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Function
        End Try

        ' The connection is opened before the Try, so a failure to open leaves the function by
        ' exception without reaching the Finally block.
        Dim Conae As New OleDb.OleDbConnection(gblConnectionString)

        Conae.Open()

        ' Selecting rows where ID = 0 gives the table's structure for an insert. FillSchema adds
        ' the column types and key information that OleDbCommandBuilder needs to generate the
        ' INSERT statement.
        Dim daenae As New OleDb.OleDbDataAdapter("Select * From CCMSEnrolments Where ID = 0", Conae)

        Dim dsenae As New DataSet("RegData")

        Try

        daenae.FillSchema(dsenae, SchemaType.Source, "Registrations")
        daenae.Fill(dsenae, "Registrations")

        Dim dtenae As DataTable

        dtenae = dsenae.Tables("Registrations")

        If (ccmsResponse.ReturnMessage.ToString = "OK") Then
            EnrolmentsCreate_AMEPOther = True
            Dim newRow As DataRow = dtenae.NewRow()

            newRow("CCBApprovalID") = ServiceCCBApprovalID
            ' Values come from the service's reply rather than the request, so the row holds what
            ' the service recorded, such as its enrolment ID, CCB type and status.
            newRow("FaCSIAEnrolmentID") = ccmsResponse.Enrolment.FaCSIAEnrolmentId
            newRow("ServiceProviderEnrolmentReference") = ccmsResponse.Enrolment.ServiceProviderEnrolmentReference
            newRow("ChildID") = EnrolmentChildID
            newRow("Type") = EnrolmentType
            newRow("ServiceType") = ServiceType
            newRow("CCBType") = ccmsResponse.Enrolment.CCBType
            newRow("StartDate") = ccmsResponse.Enrolment.StartDate
            newRow("EndDate") = ccmsResponse.Enrolment.EndDate
            newRow("DeemedExitDate") = ccmsResponse.Enrolment.StartDate
            newRow("Status") = ccmsResponse.Enrolment.Status
            newRow("CCBEligibleHours") = ccmsResponse.Enrolment.CCBEligibleHours
            newRow("CCBMethod") = ccmsResponse.Enrolment.CCBMethod
            newRow("CCBPercentage") = ccmsResponse.Enrolment.CCBPercentage
            newRow("CCBParentChildStatus") = ccmsResponse.Enrolment.CCBParentChildStatus
            newRow("CCBDetailsUpdated") = ccmsResponse.Enrolment.CCBDetailsUpdated
            newRow("RequestEnrolmentAdvance") = ccmsResponse.Enrolment.RequestEnrolmentAdvance
            newRow("EnrolmentAdvanceAmount") = ccmsResponse.Enrolment.EnrolmentAdvanceAmount
            newRow("EnrolmentAdvanceStatus") = ccmsResponse.Enrolment.EnrolmentAdvanceStatus
            newRow("Disability") = ccmsResponse.Enrolment.ChildDisability

            newRow("DisablityEffectiveDate") = DateCheck(ccmsResponse.Enrolment.ChildDisabilityEffectiveDate)

            newRow("SpecialNeeds") = ccmsResponse.Enrolment.ChildSpecialNeeds

            newRow("SpecialNeedsEffectiveDate") = DateCheck(ccmsResponse.Enrolment.ChildSpecialNeedsEffectiveDate)

            newRow("JFAEligibilityDetailsRequest") = ccmsResponse.Enrolment.JFAEligibilityDetailsRequest
            newRow("ChildServiceClientID") = ccmsResponse.Enrolment.ChildServiceClientId
            newRow("ParentGuardianServiceClientID") = ccmsResponse.Enrolment.ParentGuardianServiceClientId
            ' Authorised-person fields come from clsCentreDetails as loaded by
            ' SetAuthorisedPersonDetails earlier in this call.
            newRow("AuthorisedPersonFirstName") = clsCentreDetails.AuthorisedPersonnelFirstName
            newRow("AuthorisedPersonLastName") = clsCentreDetails.AuthorisedPersonnelLastName
            newRow("AuthorisedPersonId") = clsCentreDetails.AuthorisedPersonnelID

            dtenae.Rows.Add(newRow)

            gblEnrolmentReturnMessage = " "

            ' Creating the builder on the adapter is enough for Update to generate the insert
            ' command for the added row; the variable itself is not used again.
            Dim dcmdenae As New OleDb.OleDbCommandBuilder(daenae)

            ' Update writes the added row back to CCMSEnrolments through the open connection.
            daenae.Update(dsenae, "Registrations")

            daenae.Dispose()
            Conae.Close()
            Conae.Dispose()

            ' Clear data from table
            dtenae.Clear()

        Else
            ' On a rejection nothing is written to the database, and the service's message is kept
            ' for the caller.
            EnrolmentsCreate_AMEPOther = False
            gblEnrolmentReturnMessage = (ccmsResponse.ReturnMessage)
        End If
        Finally
            ' The Finally block releases the adapter and connection on both the success and
            ' rejection paths, including when a database step throws.
            daenae.Dispose()
            Conae.Close()
            Conae.Dispose()
        End Try

    End Function

    Public Function Attendances_CreateSessions(ServiceProviderSessionReference As String, SessionDate As Date,
                                 SessionType As String, SessionHours As String, SessionStartTime As Date,
                                 SessionEndTime As Date, AttendedHours As String,
                                 FeeCharged As Decimal, AdditionalAbsenceReason As String, JFASession As String,
                                 CarerID As String,
                                 TimeIn1 As Date, TimeOut1 As Date, TimeIn12 As Date, TimeOut2 As Date,
                                 TimeIn3 As Date, TimeOut3 As Date, TimeIn4 As Date, TimeOut4 As Date,
                                 MoreThanFour As String, Startof24HourCarePeriod As String) As Boolean


    End Function

End Module
