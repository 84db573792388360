' Pulls enrolments, weekly attendances and remittance payments for the centre's CCB approval IDs
' from the government web service and merges them into the local OleDb database. Syncronize drives
' the run. It empties the attendance and session staging tables, then calls SyncEnrolments,
' DownloadAttendances and DownloadPayments for each approval, in that order. Afterwards it copies
' the staged attendances into the permanent tables week by week and updates accounts from the
' payments. The shared DataSet field caches the enrolment and staged-attendance tables between
' those calls, so enrolments must be loaded before attendances are read. Every paged query repeats
' until the service marks a page as the last, and the Progress event fires once per processed
' record.
Imports System.Data.OleDb
Imports EVNEFEN.CCMSRemittanceInterface
Imports EVNEFEN.CCMSAttendanceInterface
Imports EVNEFEN.CCMSEnrolmentInterface
Imports System.Net.WebRequestMethods
Imports Microsoft.Office.Interop
Imports EVNEFEN.CCMSEnrolmentInterface.CCMSEnrolmentInterface
Imports System.Data.SqlClient

''' <summary>
''' Each call to Syncronize replaces the DataSet and both payment lists, so state from a previous
''' run never carries into the next one.
''' </summary>
Public Class SyncronizeCCMS

    Private conn As System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' Caches two tables across every approval in one run: CCMSEnrolments, loaded once by
    ''' SyncEnrolments with an extra OriPercentage column, and CCMSAttendanceTemp, loaded once by
    ''' the attendance download. DownloadAttendances reads the enrolment table from here, so that
    ''' table has to exist before attendances are fetched.
    ''' </summary>
    Private ds As DataSet
    ''' <summary>
    ''' Payment records inserted during this run whose attendance falls in a week outside the
    ''' requested range; DownloadPayments fills this list.
    ''' </summary>
    Private outsidePayments As ArrayList
    ''' <summary>
    ''' Distinct year-week strings of those out-of-range payments, which SyncronizeOldRecords sorts
    ''' and lists to the user.
    ''' </summary>
    Private outsidePaymentWeeks As ArrayList
    ''' <summary>
    ''' Raised with empty arguments once per enrolment, attendance, payment, copied week and account
    ''' row, so a listener can only count ticks and learns neither a total nor a position.
    ''' </summary>
    Public Event Progress As EventHandler

    ''' <summary>
    ''' Runs a full synchronisation for a year-week range. The range arrives as year-week strings,
    ''' and the methods below turn it into Mondays, Sundays or integers as each needs. Any exception
    ''' from a step passes straight through the Catch to the caller.
    ''' </summary>
    Public Sub Syncronize(ByVal fromYW As String, ByVal toYw As String)
        Try
            ds = New DataSet
            outsidePayments = New ArrayList
            outsidePaymentWeeks = New ArrayList
            Dim lstApprovals As New ArrayList

            ' Only the Monday of the first week is used further on, as the UpdatedSince cut-off
            ' for enrolment changes.
            Dim dtfromDate As Date = modDateRoutines.GetMondayDateFromYW(fromYW)
            Dim dtEndDate As Date = modDateRoutines.GetMondayDateFromYW(toYw)

            dtEndDate.AddDays(6)

            ' Builds the approval list from the centre type. OSHC may contribute up to three IDs
            ' and skips blank ones, while every other listed type contributes its single ID as it
            ' stands. A centre type not listed here leaves the list empty, and the loop below then
            ' does nothing.
            Select Case clsCentreDetails.CentreType
                Case TypeOfCentre.LongDayCare
                    lstApprovals.Add(clsCentreDetails.ServiceCCBApprovalIDLDC)
                Case TypeOfCentre.Occasional
                    lstApprovals.Add(clsCentreDetails.ServiceCCBApprovalIDOCC)
                Case TypeOfCentre.OSHC
                    If Trim(clsCentreDetails.ServiceCCBApprovalIDBSC) <> "" Then
                        lstApprovals.Add(clsCentreDetails.ServiceCCBApprovalIDBSC)
                    End If
                    If Trim(clsCentreDetails.ServiceCCBApprovalIDASC) <> "" Then
                        lstApprovals.Add(clsCentreDetails.ServiceCCBApprovalIDASC)
                    End If
                    If Trim(clsCentreDetails.ServiceCCBApprovalIDVAC) <> "" Then
                        lstApprovals.Add(clsCentreDetails.ServiceCCBApprovalIDVAC)
                    End If
                Case TypeOfCentre.FamilyDayCare
                    lstApprovals.Add(clsCentreDetails.ServiceCCBApprovalIDFDC)
                Case TypeOfCentre.Nanny
                    lstApprovals.Add(clsCentreDetails.ServiceCCBApprovalIDNAN)
            End Select


            ' Must run before the loop. DownloadAttendances appends to these staging tables across
            ' all approvals, and UpdateAttendances later copies everything staged for a week into
            ' the permanent tables.
            ClearTempTables()
            For Each approvalId As String In lstApprovals
                ' Enrolments go first for each approval because DownloadAttendances reads the
                ' cached CCMSEnrolments table that SyncEnrolments creates in ds.
                SyncEnrolments(approvalId, dtfromDate)
                DownloadAttendances(approvalId, fromYW, toYw)
                DownloadPayments(approvalId, fromYW, toYw)
            Next

            ' These run once, after all approvals are downloaded, because they work week by week
            ' over the combined staged data rather than per approval.
            UpdateAttendances(fromYW, toYw)
            UpdateAccounts(fromYW, toYw)

            ' Reports earlier weeks that received new payments; it only shows a message and
            ' changes no data.
            SyncronizeOldRecords()

            ' Written last, so a run that fails at any earlier step keeps the previous payment
            ' download date.
            SetLastPaymentDownloadDate(Today)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Syncronize(ByVal fromYW As String, ByVal toYw As String, ByVal ChildId As Integer)
    End Sub

    ''' <summary>
    ''' Empties the staging tables so that they hold only what the current run downloads.
    ''' </summary>
    Private Sub ClearTempTables()
        gblDBConnector.ExecuteNonQuery("delete from CCMSAttendanceTemp")
        gblDBConnector.ExecuteNonQuery("delete from CCMSSessionsTemp")
    End Sub

    ''' <summary>
    ''' Fetches, page by page, the enrolments changed since dtSince for one approval and merges them
    ''' into the cached CCMSEnrolments table. It then refreshes the JFA, IS case and Children or
    ''' Families data for each enrolment. A blank approval does nothing. Most per-record failures
    ''' are shown in message boxes and skipped, while a failing service call or a failing JFA write
    ''' ends the whole run.
    ''' </summary>
    Private Sub SyncEnrolments(ByVal ApprovalId As String, ByVal dtSince As Date)


        Dim tryCount As Integer
        Dim moreData As Boolean
        Dim childID As Long
        Dim TOC As Integer
        If Trim(ApprovalId) <> "" Then
            Dim errorOccurred As Boolean = False

            ' Checked before any service object is built, so a missing endpoint fails at once with
            ' a message that points the user to the settings.
            If Trim(gblFaCSIA_URL) = "" Then Throw New Exception("Government URL Not Provided - Goto Setting then Database Location")
            ' Each service proxy gets its own policy and username token; the attendance and
            ' payment downloads repeat the same setup.
            Dim policy As Microsoft.Web.Services3.Design.Policy = New Microsoft.Web.Services3.Design.Policy
            policy.Assertions.Add(New Microsoft.Web.Services3.Design.UsernameOverTransportAssertion)
            Dim EnrolmentQuery As New CCMSEnrolmentInterface.FaCSIAEnrolmentInterface
            Dim EnrolmentQueryInput As New QueryEnrolments_Input
            Dim EnrolmentQueryOutput As New QueryEnrolments_Output
            Dim EnrolmentDetails As New Enrolment
            Dim userToken As New Microsoft.Web.Services3.Security.Tokens.UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, Microsoft.Web.Services3.Security.Tokens.PasswordOption.SendPlainText)
            EnrolmentQuery.SetClientCredential(userToken)
            EnrolmentQuery.Url = gblFaCSIA_URL

            ' A fresh GUID identifies this query, and the same TransactionId is reused for every
            ' page of the paging loop below.
            EnrolmentQueryInput.TransactionId = Guid.NewGuid().ToString()
            EnrolmentQueryInput.SourceSystemCode = gblSourceSystemCode
            EnrolmentQueryInput.CCBApprovalId = ApprovalId
            ' The page size is sent as text and asks for 50 enrolments per page.
            EnrolmentQueryInput.PageSize = "050"

            ' UpdatedSince is a value type, so the generated proxy includes it only when
            ' UpdatedSinceSpecified is True. The final True is what makes the cut-off date go out
            ' with the request.
            EnrolmentQueryInput.UpdatedSinceSpecified = False
            EnrolmentQueryInput.UpdatedSince = dtSince
            EnrolmentQueryInput.UpdatedSinceSpecified = True

            EnrolmentQuery.SetClientCredential(userToken)
            EnrolmentQuery.SetPolicy(policy)
            ' The whole sync runs on the calling thread. DoEvents lets the form process pending
            ' messages, such as repaints and clicks, before the first, possibly slow, service
            ' call.
            Application.DoEvents()

            Dim CCMSEnrolmentsTable As DataTable

            ' The table is loaded from the database only for the first approval of a run. Later
            ' approvals reuse and extend the same in-memory copy, so the duplicate check below
            ' also sees rows added for earlier approvals. OriPercentage exists only in memory and
            ' keeps the percentage held before an update.
            If ds.Tables.Contains("CCMSEnrolments") = False Then
                CCMSEnrolmentsTable = gblDBConnector.GetDataTable("Select * from CCMSEnrolments")
                CCMSEnrolmentsTable.Columns.Add("OriPercentage", GetType(Decimal))
                CCMSEnrolmentsTable.TableName = "CCMSEnrolments"
                ds.Tables.Add(CCMSEnrolmentsTable)
            Else
                CCMSEnrolmentsTable = ds.Tables("CCMSEnrolments")
            End If


            ' This adapter pushes the cached table's changes back to the database after every
            ' enrolment.
            Dim conn2 As IDbConnection = gblDBConnector.GetDbConnection
            Dim da As IDataAdapter = gblDBConnector.BuildDataAdapter(conn2, "Select * from CCMSEnrolments", "CCMSEnrolments")

            ' tryCount is the 1-based page number. moreData really means "last page reached", so
            ' the loop stops after the page whose LastPage is "true"; for example, three pages of
            ' 50 end after page 3.
            tryCount = 0
            moreData = False
            Dim intRecordCount As Integer = 1

            Do Until moreData = True
                tryCount += 1
                EnrolmentQueryInput.PageNumber = CStr(tryCount)
                Try
                    ' A service exception is rethrown unchanged and ends the whole
                    ' synchronisation; unlike the attendance and payment downloads, this call has
                    ' no retry.
                    EnrolmentQueryOutput = EnrolmentQuery.QueryEnrolments(EnrolmentQueryInput)
                    moreData = EnrolmentQueryOutput.LastPage = "true"
                Catch ex As Exception
                    Throw
                End Try

                ' A reply that is not OK skips the page's records and ends paging in the Else
                ' branch below.
                If EnrolmentQueryOutput.ReturnMessage = "OK" Then

                    Dim procIndex As Integer
                    Dim childCRN As String
                    Dim parentCRN As String

                    Dim chlID As Long = 0
                    Dim parentID As Long = 0
                    For procIndex = 0 To EnrolmentQueryOutput.ListOfEnrolments.Length - 1
                        RaiseEvent Progress(Me, EventArgs.Empty)

                        Application.DoEvents()
                        ' Looks up stored copies by FaCSIAEnrolmentID in the cached table. None
                        ' means a new enrolment, exactly one is updated in place, and more than
                        ' one are all deleted and replaced by a single new row.
                        Dim enrolmentRows As DataRow() = CCMSEnrolmentsTable.Select("FaCSIAEnrolmentID = '" + EnrolmentQueryOutput.ListOfEnrolments(procIndex).FaCSIAEnrolmentId.ToString() + "'")

                        Dim yDays As Integer = 0
                        Dim enddate As Date

                        Dim status As String = EnrolmentQueryOutput.ListOfEnrolments(procIndex).Status

                        If EnrolmentQueryOutput.ListOfEnrolments(procIndex).EndDateSpecified Then
                            enddate = EnrolmentQueryOutput.ListOfEnrolments(procIndex).EndDate
                        End If

                        intRecordCount = intRecordCount + 1

                        ' Duplicates are only marked deleted here. The deletion reaches the
                        ' database at the next da.Update, together with the replacement row added
                        ' below.
                        If enrolmentRows.Length > 1 Then
                            For Each row As DataRow In enrolmentRows
                                row.Delete()
                            Next
                        End If

                        ' These stay empty unless an existing row's CRN differs from the
                        ' downloaded one. A non-empty value later triggers the CRN update in
                        ' Children or Families.
                        Dim currRowChildCrn As String = ""
                        Dim currRowParentCrn As String = ""

                        If enrolmentRows.Length = 0 OrElse enrolmentRows.Length > 1 Then
                            Try
                                ' Matches the enrolment to a local child. Formal enrolments are
                                ' matched by parent CRN, then by child CRN within that family.
                                ' Informal ones are matched by parent date of birth, then by child
                                ' date of birth within that family. If no child is found (ID 0),
                                ' no row is added.
                                Dim type As String = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).Type)
                                If type = "Formal" Then
                                    parentCRN = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ParentGuardianCRN)
                                    ' SqlText doubles any quote inside the CRN so that the filter
                                    ' text holds a single literal.
                                    parentID = NumCheck(GetData("ID", "Families", "CRN = '" + SqlText(parentCRN) + "'"))
                                    childCRN = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ChildCRN)
                                    childID = NumCheck(GetData("ID", "Children", "CRN = '" + SqlText(childCRN) + "' and FamilyID = " & parentID))
                                End If
                                If type = "Informal" Then
                                    Dim parentDOB As Date = DateCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ParentGuardianDateOfBirth)
                                    parentID = NumCheck(GetData("ID", "Families", "GuardiansDOB = " & SqlDate(parentDOB)))
                                    Dim childDOB As Date = DateCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ChildDateOfBirth)
                                    childID = NumCheck(GetData("ID", "Children", "DOB = " & SqlDate(childDOB) & " and FamilyID = " & parentID))
                                End If
                                If childID > 0 Then
                                    Dim drThisEnrolment As DataRow = CCMSEnrolmentsTable.NewRow

                                    drThisEnrolment("CCBApprovalId") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).CCBApprovalId)
                                    drThisEnrolment("FaCSIAEnrolmentID") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).FaCSIAEnrolmentId)
                                    drThisEnrolment("ServiceProviderEnrolmentReference") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ServiceProviderEnrolmentReference)
                                    drThisEnrolment("Type") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).Type)
                                    drThisEnrolment("StartDate") = DateCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).StartDate)
                                    drThisEnrolment("EndDate") = DateCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).EndDate)
                                    drThisEnrolment("DeemedExitDate") = DateCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).DeemedExitDate)
                                    drThisEnrolment("Status") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).Status)
                                    drThisEnrolment("ChildCRN") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ChildCRN)
                                    drThisEnrolment("ChildFirstName") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ChildFirstName)
                                    drThisEnrolment("ChildMiddleName") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ChildMiddleName)
                                    drThisEnrolment("ChildLastName") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ChildLastName)

                                    drThisEnrolment("ChildDateOfBirth") = DateCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ChildDateOfBirth)
                                    drThisEnrolment("ChildGender") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ChildGender)
                                    drThisEnrolment("ParentGuardianCRN") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ParentGuardianCRN)
                                    drThisEnrolment("ParentGuardianFirstName") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ParentGuardianFirstName)
                                    drThisEnrolment("ParentGuardianMiddleName") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ParentGuardianMiddleName)
                                    drThisEnrolment("ParentGuardianLastName") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ParentGuardianLastName)

                                    drThisEnrolment("ParentGuardianDateOfBirth") = DateCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ParentGuardianDateOfBirth)
                                    drThisEnrolment("ParentGuardianGender") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ParentGuardianGender)
                                    drThisEnrolment("CCBEligibleHours") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).CCBEligibleHours)
                                    drThisEnrolment("CCBMethod") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).CCBMethod)
                                    drThisEnrolment("CCBType") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).CCBType)

                                    ' CCBPercentage passes through dbNullCheck before CDec. A
                                    ' value CDec cannot convert raises an exception, which the
                                    ' Catch below reports, and the whole new row is lost.
                                    drThisEnrolment("CCBPercentage") = CDec(dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).CCBPercentage))

                                    drThisEnrolment("CCBParentChildStatus") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).CCBParentChildStatus)
                                    drThisEnrolment("CCBParentChildStartDate") = DateCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).CCBParentChildStartDate)
                                    drThisEnrolment("CCBDetailsUpdated") = DateCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).CCBDetailsUpdated)
                                    ' The absence count is also kept in yDays, which the Children
                                    ' update after the merge uses.
                                    drThisEnrolment("YTDAbsences") = CInt(EnrolmentQueryOutput.ListOfEnrolments(procIndex).YTDAbsences)
                                    yDays = CInt(EnrolmentQueryOutput.ListOfEnrolments(procIndex).YTDAbsences)
                                    drThisEnrolment("RequestEnrolmentAdvance") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).RequestEnrolmentAdvance)
                                    drThisEnrolment("ServiceType") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ServiceType)
                                    drThisEnrolment("EnrolmentAdvanceAmount") = EnrolmentQueryOutput.ListOfEnrolments(procIndex).EnrolmentAdvanceAmount
                                    drThisEnrolment("EnrolmentAdvanceStatus") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).EnrolmentAdvanceStatus)
                                    ' Y/N flags from the service are stored as booleans, and only
                                    ' "Y" gives True.
                                    drThisEnrolment("Disability") = EnrolmentQueryOutput.ListOfEnrolments(procIndex).ChildDisability = "Y"
                                    drThisEnrolment("DisablityEffectiveDate") = DateCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ChildDisabilityEffectiveDate)

                                    drThisEnrolment("SpecialNeeds") = EnrolmentQueryOutput.ListOfEnrolments(procIndex).ChildSpecialNeeds = "Y"
                                    drThisEnrolment("SpecialNeedsEffectiveDate") = DateCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ChildSpecialNeedsEffectiveDate)
                                    drThisEnrolment("JFAEligibilityDetailsRequest") = EnrolmentQueryOutput.ListOfEnrolments(procIndex).JFAEligibilityDetailsRequest = "Y"
                                    drThisEnrolment("ChildServiceClientID") = EnrolmentQueryOutput.ListOfEnrolments(procIndex).ChildServiceClientId
                                    drThisEnrolment("ParentGuardianServiceClientID") = EnrolmentQueryOutput.ListOfEnrolments(procIndex).ParentGuardianServiceClientId
                                    drThisEnrolment("AuthorisedPersonFirstName") = EnrolmentQueryOutput.ListOfEnrolments(procIndex).FormaliseAuthorisedPersonFirstName
                                    drThisEnrolment("AuthorisedPersonLastName") = EnrolmentQueryOutput.ListOfEnrolments(procIndex).FormaliseAuthorisedPersonLastName
                                    drThisEnrolment("AuthorisedPersonId") = EnrolmentQueryOutput.ListOfEnrolments(procIndex).FormaliseAuthorisedPersonId
                                    drThisEnrolment("CCRMethod") = EnrolmentQueryOutput.ListOfEnrolments(procIndex).CCRMethod
                                    ' FormalisedDate is written only when the service marks it as
                                    ' present; otherwise the column keeps its default.
                                    If EnrolmentQueryOutput.ListOfEnrolments(procIndex).FormalisedDateSpecified = True Then drThisEnrolment("FormalisedDate") = EnrolmentQueryOutput.ListOfEnrolments(procIndex).FormalisedDate

                                    If childID > 0 Then
                                        drThisEnrolment("ChildID") = childID
                                    End If

                                    ' Maps the service type code to the local care type, which
                                    ' chooses the Children enrolment column to update later. An
                                    ' unrecognised code leaves TOC unchanged.
                                    Select Case dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ServiceType)
                                        Case "LDC"
                                            TOC = TypeOfCare.LongDayCare
                                        Case "BSC"
                                            TOC = TypeOfCare.BSC
                                        Case "ASC"
                                            TOC = TypeOfCare.ASC
                                        Case "VAC"
                                            TOC = TypeOfCare.VAC
                                        Case "FDC"
                                            TOC = TypeOfCare.FamilyDayCare
                                        Case "OCC"
                                            TOC = TypeOfCare.OccasionalCare
                                    End Select

                                    ' JetDetailsExist records whether the service sent any JFA
                                    ' eligibility entries for this enrolment.
                                    If EnrolmentQueryOutput.ListOfEnrolments(procIndex).ListOfJFAEligibility.Length > 0 Then
                                        drThisEnrolment("JetDetailsExist") = True
                                    Else
                                        drThisEnrolment("JetDetailsExist") = False
                                    End If

                                    CCMSEnrolmentsTable.Rows.Add(drThisEnrolment)

                                End If
                            Catch ex As Exception
                                ' A failure while building a new row is reported with the record's
                                ' index on the page. Processing then carries on with the remaining
                                ' steps for this enrolment.
                                MsgBox(ex.Message, , "New Record " & procIndex)
                            End Try
                        Else
                            Try
                                ' Update path: the single stored row is overwritten field by field
                                ' with the downloaded values.
                                Dim drThisEnrolment As DataRow = enrolmentRows(0)
                                Dim ocp As Decimal
                                ' Saves the stored percentage, or 0 when it is null, in ocp and in
                                ' OriPercentage before it is overwritten, so a change can be
                                ' detected after the merge.
                                If Not IsDBNull(drThisEnrolment("CCBPercentage")) Then
                                    ocp = drThisEnrolment("CCBPercentage")
                                Else
                                    ocp = 0
                                End If
                                drThisEnrolment("OriPercentage") = ocp

                                drThisEnrolment("CCBApprovalId") = EnrolmentQueryOutput.ListOfEnrolments(procIndex).CCBApprovalId.ToString()
                                drThisEnrolment("FaCSIAEnrolmentID") = EnrolmentQueryOutput.ListOfEnrolments(procIndex).FaCSIAEnrolmentId.ToString()
                                drThisEnrolment("ServiceProviderEnrolmentReference") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ServiceProviderEnrolmentReference)
                                drThisEnrolment("Type") = EnrolmentQueryOutput.ListOfEnrolments(procIndex).Type.ToString()
                                drThisEnrolment("StartDate") = DateCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).StartDate)
                                drThisEnrolment("EndDate") = DateCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).EndDate)
                                drThisEnrolment("DeemedExitDate") = DateCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).DeemedExitDate)
                                drThisEnrolment("Status") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).Status)
                                ' A CRN change is detected by comparing the stored text with the
                                ' downloaded value before the row is overwritten. For example, a
                                ' stored "A1" and a downloaded "B2" set currRowChildCrn to "B2",
                                ' while equal values leave it empty.
                                If drThisEnrolment("ChildCRN").ToString <> dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ChildCRN) Then
                                    currRowChildCrn = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ChildCRN)
                                End If

                                If drThisEnrolment("ParentGuardianCRN").ToString <> dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ParentGuardianCRN) Then
                                    currRowParentCrn = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ParentGuardianCRN)
                                End If

                                drThisEnrolment("ChildCRN") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ChildCRN)
                                drThisEnrolment("ChildFirstName") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ChildFirstName)
                                drThisEnrolment("ChildMiddleName") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ChildMiddleName)
                                drThisEnrolment("ChildLastName") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ChildLastName)

                                drThisEnrolment("ChildDateOfBirth") = DateCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ChildDateOfBirth)
                                drThisEnrolment("ChildGender") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ChildGender)
                                drThisEnrolment("ParentGuardianCRN") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ParentGuardianCRN)
                                drThisEnrolment("ParentGuardianFirstName") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ParentGuardianFirstName)
                                drThisEnrolment("ParentGuardianMiddleName") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ParentGuardianMiddleName)
                                drThisEnrolment("ParentGuardianLastName") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ParentGuardianLastName)

                                drThisEnrolment("ParentGuardianDateOfBirth") = DateCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ParentGuardianDateOfBirth)
                                drThisEnrolment("ParentGuardianGender") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ParentGuardianGender)
                                drThisEnrolment("CCBEligibleHours") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).CCBEligibleHours)
                                drThisEnrolment("CCBMethod") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).CCBMethod)
                                drThisEnrolment("CCBType") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).CCBType)

                                drThisEnrolment("CCBPercentage") = CDec(dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).CCBPercentage))

                                drThisEnrolment("CCBParentChildStatus") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).CCBParentChildStatus)
                                drThisEnrolment("CCBParentChildStartDate") = DateCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).CCBParentChildStartDate)
                                drThisEnrolment("CCBDetailsUpdated") = DateCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).CCBDetailsUpdated)
                                drThisEnrolment("YTDAbsences") = CInt(EnrolmentQueryOutput.ListOfEnrolments(procIndex).YTDAbsences)
                                yDays = CInt(EnrolmentQueryOutput.ListOfEnrolments(procIndex).YTDAbsences)
                                drThisEnrolment("RequestEnrolmentAdvance") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).RequestEnrolmentAdvance)
                                drThisEnrolment("ServiceType") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ServiceType)
                                drThisEnrolment("EnrolmentAdvanceAmount") = EnrolmentQueryOutput.ListOfEnrolments(procIndex).EnrolmentAdvanceAmount
                                drThisEnrolment("EnrolmentAdvanceStatus") = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).EnrolmentAdvanceStatus)
                                drThisEnrolment("Disability") = EnrolmentQueryOutput.ListOfEnrolments(procIndex).ChildDisability = "Y"
                                drThisEnrolment("DisablityEffectiveDate") = DateCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ChildDisabilityEffectiveDate)

                                drThisEnrolment("SpecialNeeds") = EnrolmentQueryOutput.ListOfEnrolments(procIndex).ChildSpecialNeeds = "Y"
                                drThisEnrolment("SpecialNeedsEffectiveDate") = DateCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ChildSpecialNeedsEffectiveDate)
                                drThisEnrolment("JFAEligibilityDetailsRequest") = EnrolmentQueryOutput.ListOfEnrolments(procIndex).JFAEligibilityDetailsRequest = "Y"
                                drThisEnrolment("ChildServiceClientID") = EnrolmentQueryOutput.ListOfEnrolments(procIndex).ChildServiceClientId
                                drThisEnrolment("ParentGuardianServiceClientID") = EnrolmentQueryOutput.ListOfEnrolments(procIndex).ParentGuardianServiceClientId
                                drThisEnrolment("AuthorisedPersonFirstName") = EnrolmentQueryOutput.ListOfEnrolments(procIndex).FormaliseAuthorisedPersonFirstName
                                drThisEnrolment("AuthorisedPersonLastName") = EnrolmentQueryOutput.ListOfEnrolments(procIndex).FormaliseAuthorisedPersonLastName
                                drThisEnrolment("AuthorisedPersonId") = EnrolmentQueryOutput.ListOfEnrolments(procIndex).FormaliseAuthorisedPersonId
                                drThisEnrolment("CCRMethod") = EnrolmentQueryOutput.ListOfEnrolments(procIndex).CCRMethod
                                If EnrolmentQueryOutput.ListOfEnrolments(procIndex).FormalisedDateSpecified = True Then drThisEnrolment("FormalisedDate") = EnrolmentQueryOutput.ListOfEnrolments(procIndex).FormalisedDate

                                ' The child comes from the stored row's ChildID rather than from a
                                ' new lookup by CRN or date of birth.
                                childID = NumCheck(drThisEnrolment("ChildID"))
                                parentCRN = dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ParentGuardianCRN)
                                ' The family is looked up by CRN only when the parent CRN changed.
                                ' If parentID is still 0 and a child is known, the child's
                                ' FamilyID is used instead.
                                If currRowParentCrn <> "" Then
                                    parentID = NumCheck(GetData("ID", "Families", "CRN = '" + SqlText(parentCRN) + "'"))
                                End If
                                If parentID = 0 And childID > 0 Then
                                    parentID = NumCheck(GetData("FamilyID", "Children", "ID = " & childID))
                                End If
                                Select Case dbNullCheck(EnrolmentQueryOutput.ListOfEnrolments(procIndex).ServiceType)
                                    Case "LDC"
                                        TOC = TypeOfCare.LongDayCare
                                    Case "BSC"
                                        TOC = TypeOfCare.BSC
                                    Case "ASC"
                                        TOC = TypeOfCare.ASC
                                    Case "VAC"
                                        TOC = TypeOfCare.VAC
                                    Case "OCC"
                                        TOC = TypeOfCare.OccasionalCare
                                    Case "FDC"
                                        TOC = TypeOfCare.FamilyDayCare
                                End Select

                                If EnrolmentQueryOutput.ListOfEnrolments(procIndex).ListOfJFAEligibility.Length > 0 Then
                                    drThisEnrolment("JetDetailsExist") = True
                                Else
                                    drThisEnrolment("JetDetailsExist") = False
                                End If

                                If ocp <> drThisEnrolment("CCBPercentage") AndAlso drThisEnrolment("Status") = "Active" AndAlso ChildActiveAndVisible(childID) Then

                                End If

                            Catch ex As Exception
                                ' An exception on an existing record shows a message and ends the
                                ' paging loop for this approval, so later pages are not fetched.
                                ' The code after the loop still runs.
                                MsgBox(ex.Message, , "Modified Record " & procIndex)
                                Exit Do
                            End Try
                        End If
                        ' Runs after every enrolment whichever branch was taken, so inserts,
                        ' updates and duplicate deletions reach the database one enrolment at a
                        ' time.
                        da.Update(ds)
                        ' JFA processing is not wrapped in a Try, so its rethrown exception stops
                        ' the run. IS case failures are only flagged here, and the flag later
                        ' blocks the enrolment update date.
                        ProcessJetDetails(EnrolmentQueryOutput.ListOfEnrolments(procIndex))

                        Try
                            ProcessISCaseDetails(EnrolmentQueryOutput.ListOfEnrolments(procIndex))
                        Catch ex As Exception
                            errorOccurred = True
                        End Try

                        Try
                            Dim BSCid, ASCID, VACid, OCCid, FDCid, LDCid As String

                            Dim sql As String = ""
                            Dim sql2 As String = ""
                            Dim enrolmentID As String
                            ' The optional ", CRN = ?" goes before the WHERE clause and its
                            ' parameter is added second. This matches OleDb's positional ?
                            ' parameters, where order counts and names do not.
                            If currRowChildCrn <> "" Then
                                sql2 = ", CRN = ?"
                            End If

                            ' Finds the child's enrolment that covers today for this care type; a
                            ' Nothing result is written as an empty string.
                            enrolmentID = GetEnrolmentID(childID, Today, TOC)
                            ' Example: an ASC enrolment for child 42 with 3 year-to-date absences
                            ' and an unchanged CRN builds "Update Children Set EnrolmentIDASC = ?,
                            ' YTDAbsences = 3  Where ID = 42".
                            Select Case TOC
                                Case TypeOfCare.LongDayCare
                                    sql = "Update Children Set EnrolmentIDLDC = ?, YTDAbsences = " & yDays & sql2 & "  Where ID = " & childID
                                Case TypeOfCare.OccasionalCare
                                    sql = "Update Children Set EnrolmentIDOCC = ?, YTDAbsences = " & yDays & sql2 & "  Where ID = " & childID
                                Case TypeOfCare.BSC

                                    sql = "Update Children Set EnrolmentIDBSC = ?, YTDAbsences = " & yDays & sql2 & "  Where ID = " & childID


                                Case TypeOfCare.ASC
                                    sql = "Update Children Set EnrolmentIDASC = ?, YTDAbsences = " & yDays & sql2 & "  Where ID = " & childID
                                Case TypeOfCare.VAC
                                    sql = "Update Children Set EnrolmentIDVac = ?, YTDAbsences = " & yDays & sql2 & "  Where ID = " & childID
                                Case TypeOfCare.FamilyDayCare
                                    sql = "Update Children Set EnrolmentIDFDC = ?, YTDAbsences = " & yDays & sql2 & "  Where ID = " & childID
                            End Select
                            ' Uses its own connection for each enrolment, opened and closed here
                            ' and separate from the adapter's connection.
                            Dim cmd As New OleDbCommand
                            Dim conn1 As New OleDbConnection(gblConnectionString)
                            cmd.Connection = conn1
                            cmd.CommandText = sql
                            cmd.Parameters.AddWithValue("@EnrolmentID", If(enrolmentID, ""))
                            If currRowChildCrn <> "" Then cmd.Parameters.AddWithValue("@CRN", currRowChildCrn)
                            conn1.Open()
                            cmd.ExecuteNonQuery()
                            ' The family CRN is updated only when the CRN changed and a family was
                            ' resolved. The command is reused with its parameters cleared, so the
                            ' single ? takes the new CRN.
                            If currRowParentCrn <> "" AndAlso (parentID > 0) Then
                                sql = "update Families set CRN = ? where ID = " & parentID
                                cmd.CommandText = sql
                                cmd.Parameters.Clear()
                                cmd.Parameters.AddWithValue("@CRN", currRowParentCrn)
                                cmd.ExecuteNonQuery()
                            End If

                            conn1.Close()
                            conn1.Dispose()
                            cmd.Dispose()

                        Catch ex As Exception
                            ' Any failure in this step is shown, and processing continues with the
                            ' next enrolment.
                            MsgBox(ex.Message, , "Updating EnrolmentID  " & procIndex)
                        End Try

                    Next

                Else
                    ' A reply that is not OK ends paging for this approval. errorOccurred is not
                    ' touched, so the enrolment update date below is still written.
                    MsgBox(EnrolmentQueryOutput.ReturnMessage, , "Error while Reading CCMS Data")
                    Exit Do
                End If

            Loop

            System.Windows.Forms.Application.DoEvents()

            ' Any IS case failure during the run leaves EnrolmentUpdatedDate unchanged, so that
            ' date is only advanced by runs in which every IS case was stored.
            If errorOccurred = True Then
                MsgBox("There was an error updating ISS details",,)
                Exit Sub
            End If

            ' The date goes into a # date literal. The escaped slashes in "MM\/dd\/yyyy" are
            ' written literally rather than as the culture's date separator, which gives
            ' month-first text whatever the regional settings.
            gblDBConnector.ExecuteNonQuery("Update CentreDetails Set EnrolmentUpdatedDate = #" & Today.ToString("MM\/dd\/yyyy") & "#")
            clsCentreDetails.EnrolmentUpdatedDate = Today

        End If

    End Sub

    ''' <summary>
    ''' Replaces the stored JFA eligibility rows of one enrolment, but only when the service flags a
    ''' details request with "Y"; otherwise the existing rows are left alone. The rows are deleted
    ''' and then reinserted one per entry, so the table mirrors the latest download. Errors are
    ''' shown and rethrown, and the Finally closes the connection in every case.
    ''' </summary>
    Private Sub ProcessJetDetails(ByVal enrolment As Enrolment)
        If enrolment.JFAEligibilityDetailsRequest = "Y" Then
            Dim conn As New OleDb.OleDbConnection(gblConnectionString)
            conn.Open()
            Try
                Dim cmd As New OleDb.OleDbCommand("Delete from CCMSJFA where EnrolmentID = ?", conn)
                ' Concatenating with "" turns Nothing into an empty string, so a missing ID is
                ' sent as empty text rather than as a null parameter.
                cmd.Parameters.AddWithValue("EnrolmentID", "" & enrolment.FaCSIAEnrolmentId)
                cmd.ExecuteNonQuery()

                Dim jfa As JFAEligibility
                For Each jfa In enrolment.ListOfJFAEligibility
                    ' The DELETE command is reused: its parameters are cleared and ExecuteInsert
                    ' rewrites CommandText from the parameter names. Each parameter name therefore
                    ' has to be an exact CCMSJFA column name.
                    cmd.Parameters.Clear()
                    cmd.Parameters.Add("ChgDate", OleDbType.Date).Value = Today
                    cmd.Parameters.AddWithValue("EnrolmentID", "" & enrolment.FaCSIAEnrolmentId)
                    ' Optional dates are added only when the proxy marks them as present. A
                    ' missing date drops its column from the INSERT and leaves the database
                    ' default.
                    If jfa.EndDateSpecified = True Then cmd.Parameters.Add("EndDate", OleDbType.Date).Value = jfa.EndDate.Date
                    If jfa.StartDateSpecified = True Then cmd.Parameters.Add("StartDate", OleDbType.Date).Value = jfa.StartDate.Date
                    cmd.Parameters.AddWithValue("Days", "" & jfa.Days)
                    cmd.Parameters.AddWithValue("Comments", "" & jfa.Comments)
                    If jfa.JFADetailsUpdatedSpecified = True Then cmd.Parameters.Add("JFADetailsUpdated", OleDbType.Date).Value = jfa.JFADetailsUpdated.Date
                    ExecuteInsert(cmd, "CCMSJFA")
                Next

            Catch ex As Exception
                MsgBox(ex.Message)
                Throw
            Finally
                conn.Close()
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Replaces the stored IS cases of one enrolment when the service returns at least one. It
    ''' deletes the enrolment's ISCase rows, inserts each case, and refreshes each case's care hours
    ''' and payment types. An empty list leaves the existing rows as they are. Errors are shown and
    ''' rethrown, and SyncEnrolments catches them and only sets a flag.
    ''' </summary>
    Private Sub ProcessISCaseDetails(ByVal enrolment As Enrolment)
        If enrolment.ListOfISCases.Length > 0 Then
            Dim conn As New OleDb.OleDbConnection(gblConnectionString)
            conn.Open()
            Try
                Dim cmd As New OleDb.OleDbCommand("Delete from ISCase where EnrolmentID = ?", conn)
                cmd.Parameters.AddWithValue("EnrolmentID", "" & enrolment.FaCSIAEnrolmentId)
                cmd.ExecuteNonQuery()

                Dim ic As ISCase
                For Each ic In enrolment.ListOfISCases
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("ISCaseID", "" & ic.ISCaseId)
                    cmd.Parameters.AddWithValue("EnrolmentID", "" & enrolment.FaCSIAEnrolmentId)
                    If ic.EndDateSpecified = True Then cmd.Parameters.Add("ISCaseEndDate", OleDbType.Date).Value = ic.EndDate.Date
                    ' StartDate is always sent; only the end and review dates are optional.
                    cmd.Parameters.Add("ISCaseStartDate", OleDbType.Date).Value = ic.StartDate.Date
                    cmd.Parameters.AddWithValue("ISCaseType", "" & ic.Type)
                    If ic.ReviewDateSpecified = True Then cmd.Parameters.Add("ISReviewDate", OleDbType.Date).Value = ic.ReviewDate.Date
                    cmd.Parameters.AddWithValue("ISFFirstName", "" & ic.ISFFirstName)
                    cmd.Parameters.AddWithValue("ISFLastName", "" & ic.ISFLastName)
                    cmd.Parameters.AddWithValue("PrimaryCarerId", "" & ic.PrimaryCarerId)
                    cmd.Parameters.AddWithValue("PrimaryCarerFirstName", "" & ic.PrimaryCarerFirstName)
                    cmd.Parameters.AddWithValue("PrimaryCarerLastName", "" & ic.PrimaryCarerLastName)
                    cmd.Parameters.AddWithValue("PrimaryCarerPostcode", "" & ic.PrimaryCarerPostcode)
                    cmd.Parameters.AddWithValue("CCBApprovalID", "" & enrolment.CCBApprovalId)

                    ExecuteInsert(cmd, "ISCase")

                    ' Each child-table refresh opens its own connection while this one stays open.
                    ProcessISCaseCareHours(enrolment, ic)
                    ProcessISCaseCarePaymentType(enrolment, ic)
                Next

            Catch ex As Exception
                MsgBox(ex.Message)
                Throw
            Finally
                conn.Close()
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Deletes the care-hours rows for one enrolment and IS case pair, then inserts one row per
    ''' CareHours entry, with the hours text passed through TrimHourString. A failure is shown and
    ''' rethrown to ProcessISCaseDetails.
    ''' </summary>
    Private Sub ProcessISCaseCareHours(ByVal enrolment As Enrolment, ByVal ic As ISCase)
        Dim conn As New OleDb.OleDbConnection(gblConnectionString)
        conn.Open()
        Try
            ' The two ? placeholders are filled in the order the parameters are added, enrolment
            ' first and then case, matching the WHERE clause.
            Dim cmd As New OleDb.OleDbCommand("Delete from ISCaseHours where FACSIAEnrolmentID = ? and ISCaseID= ?", conn)
            cmd.Parameters.AddWithValue("FACSIAEnrolmentID", "" & enrolment.FaCSIAEnrolmentId)
            cmd.Parameters.AddWithValue("ISCaseID", "" & ic.ISCaseId)
            cmd.ExecuteNonQuery()

            Dim ich As CareHours
            For Each ich In ic.ListOfCareHours
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("ISCaseID", "" & ic.ISCaseId)
                cmd.Parameters.AddWithValue("FACSIAEnrolmentID", "" & enrolment.FaCSIAEnrolmentId)
                cmd.Parameters.AddWithValue("DayOfCare", "" & ich.DayOfCare)
                cmd.Parameters.AddWithValue("PaymentType", "" & ich.PaymentType)
                cmd.Parameters.AddWithValue("MaximumHrsForSetting", "" & TrimHourString(ich.MaximumHrsForSetting))

                ExecuteInsert(cmd, "ISCaseHours")
            Next

        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        Finally
            conn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Applies the same delete-then-insert pattern to the support-hours entries, stored in
    ''' ISCasePaymentType. Hours, Tolerance and Balance all go through TrimHourString.
    ''' </summary>
    Private Sub ProcessISCaseCarePaymentType(ByVal enrolment As Enrolment, ByVal ic As ISCase)
        Dim conn As New OleDb.OleDbConnection(gblConnectionString)
        conn.Open()
        Try
            Dim cmd As New OleDb.OleDbCommand("Delete from ISCasePaymentType where FACSIAEnrolmentID = ? and ISCaseID= ?", conn)
            cmd.Parameters.AddWithValue("FACSIAEnrolmentID", "" & enrolment.FaCSIAEnrolmentId)
            cmd.Parameters.AddWithValue("ISCaseID", "" & ic.ISCaseId)
            cmd.ExecuteNonQuery()

            Dim spt As SupportHours
            For Each spt In ic.ListOfSupportHours
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("ISCaseID", "" & ic.ISCaseId)
                cmd.Parameters.AddWithValue("FACSIAEnrolmentID", "" & enrolment.FaCSIAEnrolmentId)
                cmd.Parameters.AddWithValue("PaymentType", "" & spt.PaymentType)
                cmd.Parameters.AddWithValue("Period", "" & spt.Period)
                cmd.Parameters.AddWithValue("Hours", "" & TrimHourString(spt.Hours))
                cmd.Parameters.AddWithValue("Tolerance", "" & TrimHourString(spt.Tolerance))
                cmd.Parameters.AddWithValue("Balance", "" & TrimHourString(spt.Balance))

                ExecuteInsert(cmd, "ISCasePaymentType")
            Next

        Catch ex As Exception
            MsgBox(ex.Message)
            Throw
        Finally
            conn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Turns a command's parameter list into an INSERT: each parameter name becomes a column and
    ''' gets a ? placeholder, in the same order. For example, parameters ISCaseID and EnrolmentID on
    ''' table ISCase give "insert into ISCase (ISCaseID,EnrolmentID) Values (?,?)". Any previous
    ''' CommandText is discarded, which is why callers can reuse their DELETE command.
    ''' </summary>
    Private Sub ExecuteInsert(ByVal cmd As OleDbCommand, ByVal table As String)
        Dim columns As New List(Of String)
        Dim marks As New List(Of String)
        For Each p As OleDbParameter In cmd.Parameters
            columns.Add(p.ParameterName)
            marks.Add("?")
        Next
        cmd.CommandText = "insert into " & table & " (" & String.Join(",", columns) & ") Values (" & String.Join(",", marks) & ")"
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Escapes text for a single-quoted SQL literal by doubling quotes, so O'Neil becomes O''Neil.
    ''' Convert.ToString turns Nothing into an empty string.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Returns the FaCSIA enrolment ID of the child's enrolment that covers inDate, for the
    ''' approval that matches the care type. A candidate must start on or before inDate and either
    ''' end on or after it or have EndDate 0, meaning open-ended. It must also not be Cancelled or
    ''' disabled by the user. An unmatched care type leaves the approval ID empty.
    ''' </summary>
    Function GetEnrolmentID(ByVal inChildID As Long, ByVal inDate As Date, ByVal TOC As Integer) As String
        Dim enrolmentID As String
        Dim approvalid As String

        approvalid = ""
        Select Case TOC
            Case TypeOfCare.LongDayCare
                approvalid = clsCentreDetails.ServiceCCBApprovalIDLDC
            Case TypeOfCare.BSC
                approvalid = clsCentreDetails.ServiceCCBApprovalIDBSC
            Case TypeOfCare.ASC
                approvalid = clsCentreDetails.ServiceCCBApprovalIDASC
            Case TypeOfCare.VAC
                approvalid = clsCentreDetails.ServiceCCBApprovalIDVAC
            Case TypeOfCare.OccasionalCare
                approvalid = clsCentreDetails.ServiceCCBApprovalIDOCC
            Case TypeOfCare.FamilyDayCare
                approvalid = clsCentreDetails.ServiceCCBApprovalIDFDC
        End Select

        Dim sql As String

        sql = " SELECT CCMSEnrolments.FaCSIAEnrolmentID, CCMSEnrolments.StartDate, CCMSEnrolments.EndDate, CCMSEnrolments.ChildID " & _
 " From CCMSEnrolments " & _
 " Where DateValue(CCMSEnrolments.StartDate) <= " & SqlDate(inDate) & _
 " and (DateValue(CCMSEnrolments.EndDate) >= " & SqlDate(inDate) & " or CCMSEnrolments.EndDate = 0) " & _
 " And CCMSEnrolments.ChildID = " & CStr(inChildID) & _
 " And CCMSEnrolments.Status <> 'Cancelled' " & _
 " and DisabledByUser = " & CStr(False) & _
 " And CCBApprovalID = '" & approvalid & "' " & _
 "ORDER BY CCMSEnrolments.StartDate Desc"

        Dim cmd As New OleDbCommand
        Dim conn As New OleDbConnection(gblConnectionString)
        cmd.Connection = conn
        cmd.CommandText = sql
        conn.Open()
        ' Results are sorted by StartDate descending, so ExecuteScalar returns the first column of
        ' the latest-starting match. When no row matches, ExecuteScalar returns Nothing.
        enrolmentID = dbNullCheck(cmd.ExecuteScalar)
        conn.Close()

        GetEnrolmentID = enrolmentID

    End Function


    ''' <summary>
    ''' Walks the year-week range as integers and downloads each week's attendances, passing the
    ''' week's Sunday (the Monday plus six days). Numbers whose last two digits exceed 53 are
    ''' skipped, so 0950 to 1002 visits 950 to 953 and then 1000 to 1002. A start after the end
    ''' raises an error.
    ''' </summary>
    Private Sub DownloadAttendances(ByVal ApprovalID As String, ByVal fromYw As String, ByVal toYW As String)
        Dim yearweekFrom As Integer = NumCheck(fromYw)
        Dim yearweekTo As Integer = NumCheck(toYW)
        If yearweekFrom <= yearweekTo Then
            For yw As Integer = yearweekFrom To yearweekTo
                Dim weeknum As String = CStr(yw)
                Dim wkn As Integer = CInt(weeknum.Substring(weeknum.Length - 2, 2))
                If wkn > 53 Then Continue For
                ' ZeroFill restores the four-digit form lost in the integer loop, turning 950 back
                ' into "0950", before the Monday is computed.
                DownloadAttendances(ApprovalID, DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(ZeroFill(CStr(yw), 4)))), False)
            Next
        Else
            Throw New Exception("Start Date must be less than End Date")
        End If
    End Sub

    ''' <summary>
    ''' Calls the attendance query up to three times with the same input and treats a ReturnMessage
    ''' other than OK as a failure. The first successful reply is returned, and the third failure
    ''' propagates to the caller.
    ''' </summary>
    Private Function MultiTryAttendanceDL(ByVal AttendanceInterface As FaCSIAAttendanceInterface, ByVal AttendanceQueryInput As QueryAttendances_Input) As QueryAttendances_Output
        Dim AttendanceQueryOutput As QueryAttendances_Output
        'Call interface to Query Attendance
        'This is the actual web service hit
        Try
            AttendanceQueryOutput = AttendanceInterface.QueryAttendances(AttendanceQueryInput)
            'Send Download query to web service
            If AttendanceQueryOutput.ReturnMessage <> "OK" Then
                Throw New Exception(AttendanceQueryOutput.ReturnMessage)
            End If
        Catch ex As Exception
            Try
                AttendanceQueryOutput = AttendanceInterface.QueryAttendances(AttendanceQueryInput)
                If AttendanceQueryOutput.ReturnMessage <> "OK" Then
                    Throw New Exception(AttendanceQueryOutput.ReturnMessage)
                End If
            Catch ex2 As Exception
                Try
                    AttendanceQueryOutput = AttendanceInterface.QueryAttendances(AttendanceQueryInput)
                    If AttendanceQueryOutput.ReturnMessage <> "OK" Then
                        Throw New Exception(AttendanceQueryOutput.ReturnMessage)
                    End If
                Catch ex3 As Exception
                    Throw
                End Try
            End Try
        End Try

        Return AttendanceQueryOutput
    End Function

    ''' <summary>
    ''' Downloads every page of attendances for one approval and week ending into the cached
    ''' CCMSAttendanceTemp table. It links each attendance to the child's CCBSummary row for that
    ''' week and replaces the staged sessions of each attendance. New attendance rows are saved
    ''' immediately, while status changes to existing rows are saved at the end of each page. Any
    ''' exception ends the whole run.
    ''' </summary>
    Private Sub DownloadAttendances(ByVal approvalId As String, ByVal weekEnding As Date, ByVal updateCCBPercentage As Boolean)
        If Trim(approvalId) <> "" Then

            Dim policy As Microsoft.Web.Services3.Design.Policy = New Microsoft.Web.Services3.Design.Policy
            policy.Assertions.Add(New Microsoft.Web.Services3.Design.UsernameOverTransportAssertion)
            Dim AttendanceInterface As New FaCSIAAttendanceInterface
            Dim AttendanceQueryInput As New QueryAttendances_Input
            Dim AttendanceQueryOutput As New QueryAttendances_Output
            Dim userToken As New Microsoft.Web.Services3.Security.Tokens.UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, Microsoft.Web.Services3.Security.Tokens.PasswordOption.SendPlainText)
            Dim enrolmentvb As Boolean
            Dim tryCount As Integer
            Dim moreData As Boolean

            ' A weekEnding equal to the default Date value is rejected with a message instead of
            ' being sent to the service.
            Dim yeasrWeek As Date = DateCheck(weekEnding)
            If yeasrWeek = #12:00:00 AM# Then
                MsgBox("Year Week Number Not Valid", MsgBoxStyle.Information, "Entry Error")
                Exit Sub
            End If

            Application.DoEvents()
            Dim dtFrom As DateTime = DateTime.Now
            Dim dtTo As DateTime = DateTime.Now
            Dim conn2 As IDbConnection = gblDBConnector.GetDbConnection
            Dim daAttendance As IDataAdapter = gblDBConnector.BuildDataAdapter(conn2, "Select * from CCMSAttendanceTemp", "CCMSAttendanceTemp")
            Dim daSession As IDataAdapter = gblDBConnector.BuildDataAdapter(conn2, "Select * from CCMSSessionsTemp", "CCMSSessionsTemp")
            Dim CCMSAttendanceTable As DataTable
            Dim CCMSSessionsTable As DataTable
            ' Read from the shared DataSet, where SyncEnrolments put it; this method never loads
            ' it itself.
            Dim CCMSEnrolmentsTable As DataTable = ds.Tables("CCMSEnrolments")

            ' The staging table is loaded once per run and reused for later approvals and weeks,
            ' so an attendance that is already staged is found and refreshed rather than added
            ' twice.
            If ds.Tables.Contains("CCMSAttendanceTemp") Then
                CCMSAttendanceTable = ds.Tables("CCMSAttendanceTemp")
            Else
                CCMSAttendanceTable = gblDBConnector.GetDataTable("Select * from CCMSAttendanceTemp")
                CCMSAttendanceTable.TableName = "CCMSAttendanceTemp"
                ds.Tables.Add(CCMSAttendanceTable)
            End If

            AttendanceInterface.Url = gblFaCSIA_URL
            AttendanceInterface.SetClientCredential(userToken)
            AttendanceInterface.SetPolicy(policy)

            AttendanceQueryInput.TransactionId = Guid.NewGuid().ToString()
            AttendanceQueryInput.SourceSystemCode = gblSourceSystemCode
            AttendanceQueryInput.CCBApprovalId = approvalId

            AttendanceQueryInput.WeekEndingSpecified = True
            AttendanceQueryInput.WeekEnding = yeasrWeek
            ' PageNumber is overwritten at the top of each loop pass; 20 attendances are requested
            ' per page.
            AttendanceQueryInput.PageNumber = "001"
            AttendanceQueryInput.PageSize = "20"

            tryCount = 0
            moreData = False

            Try
                Do Until moreData = True
                    Try
                        tryCount += 1
                        AttendanceQueryInput.PageNumber = CStr(tryCount)
                        ' Each page goes through the three-attempt wrapper, and every page and
                        ' retry uses the same TransactionId.
                        AttendanceQueryOutput = MultiTryAttendanceDL(AttendanceInterface, AttendanceQueryInput)
                        moreData = AttendanceQueryOutput.LastPage = "true"

                        Dim attendancex As String
                        Dim procIndex As Integer
                        Dim procCount As Integer
                        Dim childCRN As String
                        Dim urclListIndex As Integer

                        Dim chlID As Long = 0
                        Dim parentID As Long = 0

                        For procIndex = 0 To AttendanceQueryOutput.ListOfAttendances.Length - 1
                            procCount += 1
                            attendancex = AttendanceQueryOutput.ListOfAttendances(procIndex).FaCSIAAttendanceId.ToString()
                            ' Matching on FaCSIAAttendanceID in the staging table decides between
                            ' inserting a full row and refreshing only the status fields.
                            Dim attendanceRows As DataRow() = CCMSAttendanceTable.Select("FaCSIAAttendanceID = '" + attendancex + "'")
                            Dim Enrolments As DataRow() = CCMSEnrolmentsTable.Select("FaCSIAEnrolmentID = '" + dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).FaCSIAEnrolmentId + "'"))
                            Try
                                Dim entryCount As Integer
                                entryCount = entryCount + 1
                                RaiseEvent Progress(Me, EventArgs.Empty)

                                Application.DoEvents()
                                Dim drThisAttendance As DataRow
                                Dim tmpCCBPer As Decimal = 0
                                Dim tmpLDCRate As Decimal = 0

                                ' New attendance: every field from the service is copied, with
                                ' money values through DecCheck, counts through NumCheck and dates
                                ' through DateCheck.
                                If attendanceRows.Length = 0 Then
                                    drThisAttendance = CCMSAttendanceTable.NewRow()
                                    drThisAttendance("CCBApprovalId") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CCBApprovalId)
                                    drThisAttendance("FaCSIAEnrolmentID") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).FaCSIAEnrolmentId)
                                    drThisAttendance("FaCSIAAttendanceID") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).FaCSIAAttendanceId)
                                    drThisAttendance("ServiceProviderAttendanceReference") = AttendanceQueryOutput.ListOfAttendances(procIndex).ServiceProviderAttendanceReference
                                    drThisAttendance("ServiceProviderAttendanceBatchNumber") = AttendanceQueryOutput.ListOfAttendances(procIndex).ServiceProviderAttendanceBatchNumber
                                    drThisAttendance("WeekEnding") = DateCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).WeekEnding)
                                    drThisAttendance("FeeForChargedStandardHours") = DecCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).FeeForChargedStandardHours)
                                    drThisAttendance("FeeForChargedNonStandardHours") = DecCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).FeeForChargedNonStandardHours)
                                    drThisAttendance("FeeForChargedAllStandardHours") = DecCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).FeeForAllChargedHours)
                                    drThisAttendance("TotalFee") = DecCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).TotalFee)
                                    drThisAttendance("ChargedStandardHours") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).ChargedStandardHours)
                                    drThisAttendance("ChargedNonStandardHours") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).ChargedNonStandardHours)
                                    drThisAttendance("IncreaseEntitlementReason") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).IncreaseEntitlementReason)
                                    drThisAttendance("IncreaseHoursReason") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).IncreaseHoursReason)
                                    drThisAttendance("NumberofAbsences") = NumCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).NumberofAbsences)
                                    drThisAttendance("ClaimedPeriodsOf24HourCare") = NumCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).ClaimedPeriodsOf24HourCare)
                                    drThisAttendance("ChargedJFAStandardHours") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).ChargedJFAStandardHours)
                                    drThisAttendance("ChargedJFANonStandardHours") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).ChargedJFANonStandardHours)
                                    drThisAttendance("FeeForChargedJFAStandardHours") = DecCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).FeeForChargedJFAStandardHours)
                                    drThisAttendance("FeeForChargedJFANonStandardHours") = DecCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).FeeForChargedJFANonStandardHours)
                                    drThisAttendance("FeeForAllChargedJFAHours") = DecCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).FeeForAllChargedJFAHours)
                                    drThisAttendance("CCBSchoolChild") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CCBSchoolChild)
                                    drThisAttendance("ClaimedMultipleChildCount") = AttendanceQueryOutput.ListOfAttendances(procIndex).ClaimedMultipleChildCount
                                    drThisAttendance("NominatedHours") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).NominatedHours)
                                    drThisAttendance("AttendanceStatus") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).AttendanceStatus)
                                    drThisAttendance("CCBPaymentStatus") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CCBPaymentStatus)
                                    drThisAttendance("JFAPaymentStatus") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).JFAPaymentStatus)
                                    drThisAttendance("CentrelinkInterfaceStatus") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CentrelinkInterfaceStatus)
                                    drThisAttendance("CCBTotalFeeReduction") = DecCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CCBTotalFeeReduction)
                                    drThisAttendance("CCBAdjustments") = DecCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CCBAdjustments)
                                    drThisAttendance("CCBPayToService") = DecCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CCBPayToService)
                                    drThisAttendance("JFATotalEntitlement") = DecCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).JFATotalEntitlement)
                                    drThisAttendance("JFAAdjustments") = DecCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).JFAAdjustments)
                                    drThisAttendance("JFAPayToService") = DecCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).JFAPayToService)
                                    drThisAttendance("CCBTotalHours") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CCBTotalHours)
                                    drThisAttendance("JFATotalHours") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).JFATotalHours)
                                    drThisAttendance("CCBType") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CCBType)
                                    drThisAttendance("CCBMethod") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CCBMethod)
                                    drThisAttendance("CCBPercentage") = DecCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CCBPercentage)
                                    tmpCCBPer = DecCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CCBPercentage)
                                    drThisAttendance("CCBStandardHoursFeeReduction") = DecCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CCBStandardHoursFeeReduction)
                                    drThisAttendance("CCBNonStandardHoursFeeReduction") = DecCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CCBNonStandardHoursFeeReduction)
                                    drThisAttendance("CCBStandardHours") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CCBStandardHours)
                                    drThisAttendance("CCBNonStandardHours") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CCBNonStandardHours)
                                    drThisAttendance("CCBCalculationDetails") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CCBCalculationDetails)
                                    drThisAttendance("CCBIneligible") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CCBIneligible)
                                    drThisAttendance("CCBIneligibleReason") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CCBIneligibleReason)
                                    drThisAttendance("CCBLDCPartTimeRate") = DecCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CCBLDCPartTimeRate)
                                    tmpLDCRate = DecCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CCBLDCPartTimeRate)
                                    drThisAttendance("CCBNumberofAbsencesPaid") = NumCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CCBNumberofAbsencesPaid)
                                    drThisAttendance("CCBPeriodof24HourCarePaid") = NumCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CCBPeriodof24HourCarePaid)
                                    drThisAttendance("CCBMultipleChildCount") = NumCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CCBMultipleChildCount)
                                    drThisAttendance("JFAStandardHoursEntitlement") = DecCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).JFAStandardHoursEntitlement)
                                    drThisAttendance("JFANonStandardHoursEntitlement") = DecCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).JFANonStandardHoursEntitlement)
                                    drThisAttendance("JFAStandardHours") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).JFAStandardHours)
                                    drThisAttendance("JFANonStandardHours") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).JFANonStandardHours)
                                    drThisAttendance("JFACalculationDetails") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).JFACalculationDetails)
                                    drThisAttendance("JFAIneligible") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).JFAIneligible)
                                    drThisAttendance("JFAIneligibleReason") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).JFAIneligibleReason)
                                    drThisAttendance("YTDAbsences") = NumCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).YTDAbsences)
                                    drThisAttendance("CentrelinkProcessedDate") = DateCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CentrelinkProcessedDate)
                                    drThisAttendance("CCBRecovery") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CCBRecovery)
                                    drThisAttendance("TotalJFAFee") = DecCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).TotalJFAFee)
                                    drThisAttendance("ServiceExempt") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).ServiceExempt)

                                    CCMSAttendanceTable.Rows.Add(drThisAttendance)

                                    ' Saving here, before the CCBSummary lookup, is what puts this
                                    ' attendance into the database table that the lookup joins.
                                    daAttendance.Update(ds)

                                Else
                                    ' Existing attendance: only the status fields and the
                                    ' processed date are refreshed. The percentage and the
                                    ' part-time rate are still read for the CCBSummary update.
                                    drThisAttendance = attendanceRows(0)
                                    drThisAttendance("AttendanceStatus") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).AttendanceStatus)
                                    drThisAttendance("CCBPaymentStatus") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CCBPaymentStatus)
                                    drThisAttendance("CentrelinkInterfaceStatus") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CentrelinkInterfaceStatus)
                                    drThisAttendance("CentrelinkProcessedDate") = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CentrelinkProcessedDate)
                                    tmpCCBPer = DecCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CCBPercentage)
                                    tmpLDCRate = DecCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CCBLDCPartTimeRate)

                                End If

                                Dim CCBEnrolApprovalId As String
                                Dim attStatus As String
                                Dim yw As String
                                Dim AliasYW As String
                                Dim sql As String
                                Dim ccbAttendanceID As String
                                Dim selectSQL As String
                                Dim child As Long
                                Dim tmpSQL As String
                                CCBEnrolApprovalId = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).CCBApprovalId)
                                attStatus = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).AttendanceStatus)
                                ' The week comes from the attendance's own WeekEnding, and the
                                ' CCBSummary update matches it against YearWeek.
                                yw = clsYearWeekDates.GetYWFromDate(DateCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).WeekEnding))
                                ' Only attendances that are Processed, Processing or Submitted are
                                ' linked. Any other status writes an empty attendance ID into
                                ' CCBSummary, which clears the link for that week.
                                If attStatus = "Processed" Or attStatus = "Processing" Or attStatus = "Submitted" Then
                                    ccbAttendanceID = dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).FaCSIAAttendanceId)
                                Else
                                    ccbAttendanceID = ""
                                End If

                                ' This reads CCMSAttendanceTemp, which already holds the
                                ' attendances saved in this run. An empty ccbAttendanceID matches
                                ' nothing.
                                selectSQL = "SELECT CCMSEnrolments.ChildID FROM (CCMSAttendanceTemp INNER JOIN CCMSEnrolments ON" & _
" CCMSAttendanceTemp.FaCSIAEnrolmentID = CCMSEnrolments.FaCSIAEnrolmentID) INNER JOIN Children ON" & _
" CCMSEnrolments.ChildID = Children.ID " & _
" Where CCMSAttendanceTemp.FaCSIAAttendanceID = '" & SqlText(ccbAttendanceID) & "' "
                                ' The child found here supplies the ChildID in the CCBSummary
                                ' WHERE clause.
                                child = gblDBConnector.GetSQLValue(selectSQL)

                                tmpSQL = ""

                                ' The percentage columns are appended only when requested and when
                                ' the attendance is neither cancelling nor cancelled. The sole
                                ' call in this class passes False, so the {0} template stays
                                ' empty.
                                If updateCCBPercentage Then
                                    If UCase(drThisAttendance("AttendanceStatus").ToString) <> "CANCELLING" Then
                                        If UCase(drThisAttendance("AttendanceStatus").ToString) <> "CANCELLED" Then
                                            tmpSQL = ", CCBPercent{0} = " & tmpCCBPer & ", PartTimeLoading = " & tmpLDCRate
                                        End If
                                    End If
                                End If

                                ' The approval ID picks the CCBSummary column set. LDC, occasional
                                ' and family day care share the unsuffixed columns, while before
                                ' school, after school and vacation care fill {0} with Before,
                                ' After and VAC. Example with percentages enabled, 50 and 0, for a
                                ' before-school attendance and child 12: "Update CCBSummary Set
                                ' AttendanceIDBefore = ?, CCBPercentBefore = 50, PartTimeLoading =
                                ' 0 Where YearWeek = ? and ChildID = 12".
                                Select Case CCBEnrolApprovalId
                                    Case clsCentreDetails.ServiceCCBApprovalIDLDC, clsCentreDetails.ServiceCCBApprovalIDOCC, clsCentreDetails.ServiceCCBApprovalIDFDC

                                        tmpSQL = String.Format(tmpSQL, "")
                                        sql = "Update CCBSummary Set AttendanceID = ?" & tmpSQL & " Where YearWeek  = ? and ChildID = " & child

                                    Case clsCentreDetails.ServiceCCBApprovalIDBSC
                                        tmpSQL = String.Format(tmpSQL, "Before")
                                        sql = "Update CCBSummary Set AttendanceIDBefore = ?" & tmpSQL & " Where YearWeek  = ? and ChildID = " & child
                                    Case clsCentreDetails.ServiceCCBApprovalIDASC
                                        tmpSQL = String.Format(tmpSQL, "After")
                                        sql = "Update CCBSummary Set AttendanceIDAfter =  ?" & tmpSQL & " Where YearWeek  = ? and ChildID = " & child
                                    Case clsCentreDetails.ServiceCCBApprovalIDVAC
                                        tmpSQL = String.Format(tmpSQL, "VAC")
                                        sql = "Update CCBSummary Set AttendanceIDVAC =    ?" & tmpSQL & " Where YearWeek  = ? and ChildID = " & child
                                    Case Else
                                        ' An approval that matches none of the centre's IDs clears
                                        ' this variable, so the update below is skipped.
                                        CCBEnrolApprovalId = ""
                                End Select

                                ' The string comparison tests for a non-empty value. Failures of
                                ' the update are ignored, so one attendance cannot stop the
                                ' download.
                                If CCBEnrolApprovalId > "" Then
                                    Try
                                        Dim cmd As OleDbCommand = New OleDbCommand(sql, New OleDbConnection(gblConnectionString))
                                        cmd.Parameters.AddWithValue("@AttendanceID", If(ccbAttendanceID, ""))
                                        cmd.Parameters.AddWithValue("@YearWeek", If(yw, ""))
                                        cmd.Connection.Open()
                                        cmd.CommandType = CommandType.Text
                                        cmd.CommandText = sql
                                        cmd.ExecuteNonQuery()
                                        Application.DoEvents()
                                        cmd.Connection.Dispose()
                                        cmd.Dispose()
                                    Catch ex As Exception
                                    End Try
                                End If

                                ' Clears the staged sessions of this attendance before the new
                                ' ones are inserted, so reloading a week replaces sessions instead
                                ' of adding copies. Failures of this delete are ignored.
                                Try
                                    sql = "Delete from CCMSSessionsTemp where AttendanceID = ?"
                                    'Delete all the session records for this attendance.
                                    Dim cmd As OleDbCommand = New OleDbCommand(sql, New OleDbConnection(gblConnectionString))
                                    cmd.Parameters.AddWithValue("@AttendanceID", attendancex)
                                    cmd.Connection.Open()
                                    cmd.CommandType = CommandType.Text
                                    cmd.CommandText = sql
                                    cmd.ExecuteNonQuery()
                                    cmd.Connection.Dispose()
                                    cmd.Dispose()

                                Catch ex As Exception
                                End Try

                                ' session table
                                CCMSSessionsTable = gblDBConnector.GetDataTable("Select * from CCMSSessionsTemp where AttendanceID = '" & SqlText(attendancex) & "'")

                                ' The query above asks for the rows just deleted, so it normally
                                ' returns an empty table that supplies the schema. The table is
                                ' renamed to match the session adapter's mapping and placed in its
                                ' own DataSet, so only this attendance's rows are saved.
                                CCMSSessionsTable.TableName = "CCMSSessionsTemp"
                                Dim dsInternal As New DataSet
                                dsInternal.Tables.Add(CCMSSessionsTable)
                                Dim sesIndex As Integer
                                For sesIndex = 0 To AttendanceQueryOutput.ListOfAttendances(procIndex).ListOfSessions.Length - 1

                                    Dim sessionDate As Date = AttendanceQueryOutput.ListOfAttendances(procIndex).ListOfSessions(sesIndex).SessionDate
                                    Dim StartTime As Date = CDate(AttendanceQueryOutput.ListOfAttendances(procIndex).ListOfSessions(sesIndex).SessionStartTime.ToString())
                                    Dim thisSession As DataRow = CCMSSessionsTable.NewRow()

                                    thisSession("AttendanceID") = attendancex
                                    thisSession("ServiceProviderSessionReference") = AttendanceQueryOutput.ListOfAttendances(procIndex).ListOfSessions(sesIndex).ServiceProviderSessionReference
                                    thisSession("SessionDate") = AttendanceQueryOutput.ListOfAttendances(procIndex).ListOfSessions(sesIndex).SessionDate
                                    thisSession("SessionType") = AttendanceQueryOutput.ListOfAttendances(procIndex).ListOfSessions(sesIndex).SessionType
                                    thisSession("SessionHours") = AttendanceQueryOutput.ListOfAttendances(procIndex).ListOfSessions(sesIndex).SessionHours
                                    thisSession("SessionStartTime") = AttendanceQueryOutput.ListOfAttendances(procIndex).ListOfSessions(sesIndex).SessionStartTime.ToString()
                                    thisSession("SessionEndTime") = AttendanceQueryOutput.ListOfAttendances(procIndex).ListOfSessions(sesIndex).SessionEndTime.ToString()
                                    thisSession("AttendedHours") = AttendanceQueryOutput.ListOfAttendances(procIndex).ListOfSessions(sesIndex).AttendedHours
                                    thisSession("FeeCharged") = AttendanceQueryOutput.ListOfAttendances(procIndex).ListOfSessions(sesIndex).FeeCharged
                                    ' AdditionalAbsenceReason is cut to its first 30 characters;
                                    ' Mid counts from 1.
                                    thisSession("AdditionalAbsenceReason") = Mid(dbNullCheck(AttendanceQueryOutput.ListOfAttendances(procIndex).ListOfSessions(sesIndex).AdditionalAbsenceReason), 1, 30)
                                    thisSession("JFASession") = AttendanceQueryOutput.ListOfAttendances(procIndex).ListOfSessions(sesIndex).JFASession
                                    thisSession("CarerId") = AttendanceQueryOutput.ListOfAttendances(procIndex).ListOfSessions(sesIndex).CarerId
                                    thisSession("TimeIn1") = AttendanceQueryOutput.ListOfAttendances(procIndex).ListOfSessions(sesIndex).TimeIn1.ToString()
                                    thisSession("TimeOut1") = AttendanceQueryOutput.ListOfAttendances(procIndex).ListOfSessions(sesIndex).TimeOut1.ToString()
                                    thisSession("TimeIn2") = AttendanceQueryOutput.ListOfAttendances(procIndex).ListOfSessions(sesIndex).TimeIn2
                                    thisSession("TimeOut2") = AttendanceQueryOutput.ListOfAttendances(procIndex).ListOfSessions(sesIndex).TimeOut2
                                    thisSession("TimeIn3") = AttendanceQueryOutput.ListOfAttendances(procIndex).ListOfSessions(sesIndex).TimeIn3
                                    thisSession("TimeOut3") = AttendanceQueryOutput.ListOfAttendances(procIndex).ListOfSessions(sesIndex).TimeOut3
                                    thisSession("TimeIn4") = AttendanceQueryOutput.ListOfAttendances(procIndex).ListOfSessions(sesIndex).TimeIn4
                                    thisSession("TimeOut4") = AttendanceQueryOutput.ListOfAttendances(procIndex).ListOfSessions(sesIndex).TimeOut4
                                    thisSession("MoreThanFour") = AttendanceQueryOutput.ListOfAttendances(procIndex).ListOfSessions(sesIndex).MoreThanFour
                                    thisSession("Start24HrCarePeriod") = AttendanceQueryOutput.ListOfAttendances(procIndex).ListOfSessions(sesIndex).Start24HrCarePeriod
                                    thisSession("PreSchoolIndicator") = AttendanceQueryOutput.ListOfAttendances(procIndex).ListOfSessions(sesIndex).PreschoolIndicator
                                    thisSession("PreSchoolHours") = AttendanceQueryOutput.ListOfAttendances(procIndex).ListOfSessions(sesIndex).PreschoolHours
                                    Try
                                        CCMSSessionsTable.Rows.Add(thisSession)
                                    Catch ex As Exception
                                        Throw
                                    End Try
                                Next


                                ' Saves all the new sessions of this attendance in one call.
                                daSession.Update(dsInternal)
                                Application.DoEvents()


                            Catch ex As Exception
                                Throw
                            End Try

                        Next
                    Catch ex As Exception
                        Throw
                    End Try

                    Try
                        ' Saves the status changes made to existing attendance rows during this
                        ' page.
                        daAttendance.Update(ds)

                    Catch ex As Exception
                        Throw
                    End Try
                Loop


            Catch ex As Exception
                Throw

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Payment counterpart of the attendance wrapper: up to three identical calls, a reply other
    ''' than OK counts as a failure, and the last failure propagates.
    ''' </summary>
    Private Function MultiTryPaymentDL(ByVal PaymentsInterface As FaCSIARemittanceInterface, ByVal PaymentsInput As QueryPayments_Input) As QueryPayments_Output
        Dim PaymentsOutput As QueryPayments_Output
        'Call interface to Query Payments
        'This is the actual web service hit
        Try
            PaymentsOutput = PaymentsInterface.QueryPayments(PaymentsInput)
            If PaymentsOutput.ReturnMessage <> "OK" Then
                Throw New Exception(PaymentsOutput.ReturnMessage)
            End If
        Catch ex As Exception
            Try
                PaymentsOutput = PaymentsInterface.QueryPayments(PaymentsInput)
                If PaymentsOutput.ReturnMessage <> "OK" Then
                    Throw New Exception(PaymentsOutput.ReturnMessage)
                End If
            Catch ex2 As Exception
                Try
                    PaymentsOutput = PaymentsInterface.QueryPayments(PaymentsInput)
                    If PaymentsOutput.ReturnMessage <> "OK" Then
                        Throw New Exception(PaymentsOutput.ReturnMessage)
                    End If
                Catch ex3 As Exception
                    Throw
                End Try
            End Try
        End Try

        Return PaymentsOutput
    End Function

    ''' <summary>
    ''' Downloads, page by page, the remittance lines for one approval that were updated since the
    ''' Monday of fromYw, and merges them into CCMSPayments by PaymentLineItemID. Newly inserted
    ''' lines whose attendance falls in a week outside fromYw to toYw are remembered in the class
    ''' fields for the final message. Any error ends the run.
    ''' </summary>
    Private Sub DownloadPayments(ByVal approvalID As String, ByVal fromYw As String, ByVal toYw As String)
        'Downloads the remittance advice
        If clsYearWeekDates.GetYWFromDate(Today) <= fromYw OrElse clsYearWeekDates.GetYWFromDate(Today) <= toYw Then
            Throw New Exception("Invalid year week. You cannot download payment for current or future week.")
        End If

        Dim dtFrom As Date
        dtFrom = modDateRoutines.GetMondayDateFromYW(fromYw)

        Dim dtEndDate As Date = modDateRoutines.GetMondayDateFromYW(toYw)

        dtEndDate.AddDays(6)

        ' A blank stored password stops the payment download before any service object is built.
        If clsCentreDetails.CCMSPassword.Length = 0 Then Throw New Exception("No User Password")
        Dim policy As Microsoft.Web.Services3.Design.Policy = New Microsoft.Web.Services3.Design.Policy
        policy.Assertions.Add(New Microsoft.Web.Services3.Design.UsernameOverTransportAssertion)
        Dim PaymentsInterface As New FaCSIARemittanceInterface
        Dim PaymentsInput As New QueryPayments_Input
        Dim PaymentsOutput As New QueryPayments_Output
        Dim userToken As New Microsoft.Web.Services3.Security.Tokens.UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, Microsoft.Web.Services3.Security.Tokens.PasswordOption.SendPlainText)

        PaymentsInterface.Url = gblFaCSIA_URL
        PaymentsInterface.SetClientCredential(userToken)
        PaymentsInterface.SetPolicy(policy)

        PaymentsInput.TransactionId = Guid.NewGuid().ToString()
        PaymentsInput.SourceSystemCode = gblSourceSystemCode
        PaymentsInput.CCBApprovalId = approvalID
        PaymentsInput.UpdatedSinceSpecified = True
        PaymentsInput.UpdatedSince = dtFrom
        ' Asks for 30 payment lines per page.
        PaymentsInput.PageSize = "030"
        Dim tryCount As Integer
        Dim moreData As Boolean
        tryCount = 0
        moreData = False

        Do Until moreData = True
            tryCount += 1
            PaymentsInput.PageNumber = CStr(tryCount)

            Try

                PaymentsOutput = MultiTryPaymentDL(PaymentsInterface, PaymentsInput)
                moreData = PaymentsOutput.LastPage = "true"
                Dim procCount As Integer
                ' Each page opens its own connection, adapter and command builder, and the builder
                ' supplies the INSERT that da.Update uses.
                Using conn3 As New OleDbConnection(gblConnectionString)
                conn3.Open()

                Dim da As New OleDbDataAdapter("Select * From CCMSPayments", conn3)
                Using da

                    Dim cb As New OleDbCommandBuilder(da)
                    ' This local DataSet hides the class field ds inside this method, so nothing
                    ' here touches the cached enrolment or attendance tables.
                    Dim ds As New DataSet("Payments")
                    Using ds
                        ' FillSchema loads only the column layout and none of the stored payments,
                        ' so the table holds just the rows added during this page.
                        da.FillSchema(ds, SchemaType.Source, "Payments")
                        Dim dt As DataTable = ds.Tables("Payments")

                        Dim procIndex As Integer

                        Try
                            For procIndex = 0 To PaymentsOutput.ListOfPayments.Length - 1
                                RaiseEvent Progress(Me, EventArgs.Empty)

                                Application.DoEvents()
                                ' Counts stored copies of the line in the database itself, because
                                ' the page's DataTable holds only rows inserted during this page.
                                Dim rowCount As Object = gblDBConnector.GetSQLValue("select count(*) from CCMSPayments where PaymentLineItemID = '" & SqlText(PaymentsOutput.ListOfPayments(procIndex).PaymentLineItemId) & "'")
                                ' With exactly one stored copy, only ClearingNumber and DatePaid
                                ' are refreshed. With more than one, all copies are deleted and
                                ' the row is inserted once as new. With none, the row is inserted.
                                If Not IsDBNull(rowCount) AndAlso CInt(rowCount) = 1 Then
                                    Dim sqlDatePaid As String
                                    ' A DatePaid equal to the default Date value is written as SQL
                                    ' null instead of a date literal.
                                    If DateCheck(PaymentsOutput.ListOfPayments(procIndex).DatePaid) = #12:00:00 AM# Then
                                        sqlDatePaid = "null"
                                    Else
                                        sqlDatePaid = "#" & DateCheck(PaymentsOutput.ListOfPayments(procIndex).DatePaid).ToString("MM\/dd\/yyyy") & "#"
                                    End If
                                    gblDBConnector.ExecuteNonQuery("Update CCMSPayments SET ClearingNumber = '" & SqlText(dbNullCheck(PaymentsOutput.ListOfPayments(procIndex).ClearingNumber)) & "',DatePaid = " & sqlDatePaid & " where PaymentLineItemID = '" & SqlText(PaymentsOutput.ListOfPayments(procIndex).PaymentLineItemId) & "'")
                                Else
                                    If Not IsDBNull(rowCount) AndAlso CInt(rowCount) > 1 Then
                                        gblDBConnector.ExecuteNonQuery("delete from CCMSPayments where PaymentLineItemID = '" & SqlText(PaymentsOutput.ListOfPayments(procIndex).PaymentLineItemId) & "'")
                                    End If
                                    ' Reached with a count of 0, with more than 1 after the
                                    ' deletion above, or with a null count.
                                    Dim thisPayment As DataRow = dt.NewRow()

                                    thisPayment("ChgDate") = Today
                                    thisPayment("PaymentLineItemID") = dbNullCheck(PaymentsOutput.ListOfPayments(procIndex).PaymentLineItemId)
                                    thisPayment("PayeeId") = dbNullCheck(PaymentsOutput.ListOfPayments(procIndex).PayeeId)
                                    thisPayment("ClearingNumber") = dbNullCheck(PaymentsOutput.ListOfPayments(procIndex).ClearingNumber)
                                    thisPayment("CCBApprovalId") = dbNullCheck(PaymentsOutput.ListOfPayments(procIndex).CCBApprovalId)
                                    thisPayment("DatePaid") = DateCheck(PaymentsOutput.ListOfPayments(procIndex).DatePaid)
                                    thisPayment("FinancialYear") = dbNullCheck(PaymentsOutput.ListOfPayments(procIndex).FinancialYear)
                                    thisPayment("InvoiceNumber") = dbNullCheck(PaymentsOutput.ListOfPayments(procIndex).InvoiceNumber)
                                    thisPayment("OrganisationInvoiceNumber") = dbNullCheck(PaymentsOutput.ListOfPayments(procIndex).OrganisationInvoiceNumber)
                                    thisPayment("PaymentType") = dbNullCheck(PaymentsOutput.ListOfPayments(procIndex).PaymentType)
                                    thisPayment("RemittanceDescription") = dbNullCheck(PaymentsOutput.ListOfPayments(procIndex).RemittanceDescription)
                                    thisPayment("ProcessingDate") = DateCheck(PaymentsOutput.ListOfPayments(procIndex).ProcessingDate)
                                    thisPayment("GSTExclusiveAmount") = dbNullCheck(PaymentsOutput.ListOfPayments(procIndex).GSTExclusiveAmount)
                                    thisPayment("PaymentOrRefund") = dbNullCheck(PaymentsOutput.ListOfPayments(procIndex).PaymentOrRefund)
                                    thisPayment("OffsetIndicator") = dbNullCheck(PaymentsOutput.ListOfPayments(procIndex).OffsetIndicator)
                                    thisPayment("EnrolmentId") = dbNullCheck(PaymentsOutput.ListOfPayments(procIndex).EnrolmentId)
                                    thisPayment("AttendanceId") = dbNullCheck(PaymentsOutput.ListOfPayments(procIndex).AttendanceId)

                                    dt.Rows.Add(thisPayment)
                                    ' Each new payment is written at once and the table's changes
                                    ' are accepted, so the next da.Update on the same table sends
                                    ' only the following row.
                                    da.Update(ds, "Payments")
                                    ds.Tables("Payments").AcceptChanges()

                                    Try

                                        ' The attendance's week is read from the permanent
                                        ' CCMSAttendance table. UpdateAttendances refreshes that
                                        ' table only after all downloads finish, so this lookup
                                        ' sees attendances stored before this run. Example: with a
                                        ' range of 1310 to 1312, an attendance in week 1305 stores
                                        ' the payment and adds "1305" to the week list once.
                                        Dim aliasYW As String = clsYearWeekDates.GetYWFromDate(DateCheck(GetData("WeekEnding", "CCMSAttendance", "FacSIAAttendanceID = '" & SqlText(PaymentsOutput.ListOfPayments(procIndex).AttendanceId.ToString) & "'")))
                                        If aliasYW <> "0100" Then
                                            If aliasYW < fromYw OrElse aliasYW > toYw Then
                                                outsidePayments.Add(PaymentsOutput.ListOfPayments(procIndex))
                                                If Not outsidePaymentWeeks.Contains(aliasYW) Then
                                                    outsidePaymentWeeks.Add(aliasYW)
                                                End If
                                            End If
                                        End If
                                    Catch ex As Exception
                                        'Cannot do anyting about it.
                                    End Try

                                End If

                                Application.DoEvents()

                            Next

                        Catch ex As Exception
                            ' An error inside a page is shown and then rethrown, which ends the
                            ' download. A failed query is rethrown as well.
                            MsgBox(ex.Message & " " & ex.Source)
                            Throw
                        End Try
                        dt.Dispose()
                    End Using
                End Using
                End Using

            Catch ex As Exception
                Throw
            End Try
        Loop


    End Sub

    ''' <summary>
    ''' Copies staged attendances and sessions into the permanent tables for each week of the range.
    ''' It uses the same integer walk and week-number skip as the attendance download.
    ''' </summary>
    Private Sub UpdateAttendances(ByVal fromYW As String, ByVal toYW As String)
        Dim yearweekFrom As Integer = NumCheck(fromYW)
        Dim yearweekTo As Integer = NumCheck(toYW)
        If yearweekFrom <= yearweekTo Then
            For yw As Integer = yearweekFrom To yearweekTo
                Dim weeknum As String = CStr(yw)
                Dim wkn As Integer = CInt(weeknum.Substring(weeknum.Length - 2, 2))
                If wkn > 53 Then Continue For
                UpdateAttendances(DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(ZeroFill(CStr(yw), 4)))))
            Next
        Else
            Throw New Exception("Start Date must be less than End Date")
        End If
    End Sub

    ''' <summary>
    ''' Replaces one week in the permanent tables with what is staged. It first deletes sessions
    ''' dated from that Monday to weekEnding and attendances with that WeekEnding, then inserts the
    ''' staged rows. Because the delete covers the whole week, the permanent tables end up holding
    ''' exactly the staged rows for that week.
    ''' </summary>
    Private Sub UpdateAttendances(ByVal WeekEnding As Date)
        Dim WakStart As Date = WeekEnding.AddDays(-6)
        gblDBConnector.ExecuteNonQuery("Delete from CCMSSessions where SessionDate >= #" & WakStart.ToString("MM\/dd\/yyyy") & "# and SessionDate <= #" & WeekEnding.ToString("MM\/dd\/yyyy") & "#")
        gblDBConnector.ExecuteNonQuery("Delete from CCMSAttendance where WeekEnding = #" & WeekEnding.ToString("MM\/dd\/yyyy") & "#")
        Dim ds As New DataSet
        Dim Dt As DataTable
        Dt = gblDBConnector.GetDataTable("select * from CCMSAttendanceTemp where WeekEnding = #" & WeekEnding.ToString("MM\/dd\/yyyy") & "#")
        Dt.TableName = "CCMSAttendance"
        ds.Tables.Add(Dt)
        ' Rows read from the staging table are Unchanged. SetAdded marks them Added, so the
        ' adapter's Update issues INSERTs into CCMSAttendance.
        For Each dr As DataRow In Dt.Rows
            dr.SetAdded()
        Next
        Dim conn As IDbConnection = gblDBConnector.GetDbConnection
        Dim da As IDataAdapter = gblDBConnector.BuildDataAdapter(conn, "Select * from CCMSAttendance", "CCMSAttendance")
        da.Update(ds)

        Dim dt2 As DataTable
        ' Sessions are selected by SessionDate within the week rather than by attendance, which
        ' matches the date-range delete above.
        dt2 = gblDBConnector.GetDataTable("select * from CCMSSessionsTemp where SessionDate >= #" & WakStart.ToString("MM\/dd\/yyyy") & "# and SessionDate <= #" & WeekEnding.ToString("MM\/dd\/yyyy") & "#")
        dt2.TableName = "CCMSSessions"
        ds.Tables.Add(dt2)
        For Each dr2 As DataRow In dt2.Rows
            dr2.SetAdded()
        Next

        ' A second adapter is built for CCMSSessions; the DataSet now holds both tables.
        da = gblDBConnector.BuildDataAdapter(conn, "select * from CCMSSessions", "CCMSSessions")
        da.Update(ds)
        RaiseEvent Progress(Me, EventArgs.Empty)

        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Applies downloaded payments to accounts week by week across the range. It keeps the same
    ''' current-week guard as the payment download, but a reversed range shows a message instead of
    ''' throwing.
    ''' </summary>
    Private Sub UpdateAccounts(ByVal fromYW As String, ByVal toYW As String)
        If clsYearWeekDates.GetYWFromDate(Today) <= fromYW OrElse clsYearWeekDates.GetYWFromDate(Today) <= toYW Then
            Throw New Exception("Invalid year week. You cannot download payment for current or future week.")
        End If


        ' NumCheck followed by CStr drops leading zeros, and ZeroFill puts them back before each
        ' week is processed.
        Dim strFromYW As String = CStr(NumCheck(fromYW))
        Dim strEndYW As String = CStr(NumCheck(toYW))
        If strFromYW <= strEndYW Then

            For YearWeek As Integer = CInt(strFromYW) To CInt(strEndYW)
                Dim weeknum As String = CStr(YearWeek)
                Dim wkn As Integer = CInt(weeknum.Substring(weeknum.Length - 2, 2))
                If wkn > 53 Then Continue For
                UpdateAccountWeek(ZeroFill(CStr(YearWeek), 4))
            Next
        Else
            MsgBox("Start Date must be less than End Date")
        End If
    End Sub

    ''' <summary>
    ''' Finds every payment line whose attendance has this week's Sunday as WeekEnding, joined
    ''' through the enrolment to the child and family. For each line it calls the child week payment
    ''' update and then the summary update. A child with several payment lines in that week is
    ''' processed once per line.
    ''' </summary>
    Private Sub UpdateAccountWeek(ByVal yearweek As String)
        Dim mDate As Date = GetMondayDateFromYW(yearweek)
        mDate = mDate.AddDays(6)
        Dim sqlQ As String

        ' The comma-listed tables form inner joins, so a payment is included only if its
        ' attendance, its enrolment and that enrolment's child all exist locally.
        sqlQ =
       "select CCMSAttendance.WeekEnding," &
       "CCMSEnrolments.ChildID," &
       "CCMSPayments.AttendanceID," &
       "CCMSPayments.CCBApprovalID," &
       "CCMSPayments.EnrolmentID, Children.FamilyID " &
       "from CCMSPayments,CCMSAttendance,CCMSEnrolments, Children " &
       " where Children.ID = CCMSEnrolments.ChildID and CCMSPayments.AttendanceID = CCMSAttendance.FaCSIAAttendanceID and " &
       "CCMSPayments.EnrolmentID = CCMSEnrolments.FaCSIAEnrolmentID and " &
       " (CCMSAttendance.WeekEnding = #" & DateCheck(mDate).ToString("MM\/dd\/yyyy") & "#)"


        Dim oleDa As New OleDb.OleDbDataAdapter()
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(sqlQ, gblConnectionString)
        Dim dt As New DataTable()
        da.Fill(dt)
        For Each dr As DataRow In dt.Rows
            ' The year-week string is passed along with the WeekEnding date, so both callees
            ' receive the week in both forms.
            UpdateChildWeekPayment(CInt(dr.Item("ChildID")), CInt(dr.Item("FamilyID")), yearweek, CStr(dr.Item("CCBApprovalID")), CDate(dr.Item("WeekEnding")), CStr(dr.Item("AttendanceID")), CStr(dr.Item("EnrolmentID")))
            UpdateSummaryPaymentChildWeek(CInt(dr.Item("ChildID")), CDate(dr.Item("WeekEnding")), yearweek, CStr(dr.Item("CCBApprovalID")))
            RaiseEvent Progress(Me, EventArgs.Empty)

            Application.DoEvents()

        Next

    End Sub

    ''' <summary>
    ''' Tells the user which earlier weeks received new payments during this run so they can
    ''' synchronise them; it changes nothing. For example, collected weeks "1305" and "1301" give
    ''' "Downloaded payments from previous weeks. Please syncronize weeks 1301,1305".
    ''' </summary>
    Private Sub SyncronizeOldRecords()
        Dim msg As String = ""
        If outsidePaymentWeeks.Count > 0 Then
            ' ArrayList.Sort orders the year-week strings as text, which matches week order for
            ' values of equal length.
            outsidePaymentWeeks.Sort()
            msg = "Downloaded payments from previous weeks. Please syncronize weeks "
            For Each yw As String In outsidePaymentWeeks
                msg = msg & yw & ","
            Next
            msg = msg.TrimEnd(",")
            MsgBox(msg)
        End If
    End Sub

End Class
