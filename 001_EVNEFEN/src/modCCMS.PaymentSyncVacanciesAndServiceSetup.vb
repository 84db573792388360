' Pulls attendance records from the remote child-care web service into local tables, and uploads
' care-provided and vacancy reports to it. SynchronizeAttendancesAfterPayment pages through
' attendance results for each of the centre's five configured approval IDs. It inserts new rows
' into CCMSAttendance or refreshes the status fields of rows already held, then writes the
' attendance link and percentages into CCBSummary for the matching child and week. Each
' web-service client is given the centre login as a username token, a username-over-transport
' policy and the service URL; UploadVacancies and SetWebServiceFields also apply the system
' default proxy through SetProxy and GetCredential. Caught errors are shown in message boxes and
' not rethrown.
Imports CCSServiceProxy
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Security
Imports System.Security.Cryptography
Imports KindyManager.Reports
Imports KindyManager.Services.Utility
Imports KindyManager.Services.ChildCare
Imports KindyManager.Services.ChildCare.Domain
Imports KindyManager.Services.ChildCare.Domain.Enums
Imports KindyManager.GuardianProxy
Imports System.ServiceModel
Imports KindyManager.Services.Process


Partial Module modCCMS
    ''' <summary>
    ''' Fetches attendances changed since updatedSince, one approval ID at a time, and stores them
    ''' locally. The SelectedCCBApprovalID argument is overwritten on each pass of the option loop,
    ''' so the value passed in is not used. lblDisplay shows a running count so the user can follow
    ''' progress during long runs.
    ''' </summary>
    Public Sub SynchronizeAttendancesAfterPayment(ByVal updatedSince As Date, _
      ByVal SelectedCCBApprovalID As String, ByVal lblDisplay As Label)

        ' One policy, one token and one client object are built once and reused for every approval
        ' ID and every page request.
        Dim mypol As New Microsoft.Web.Services3.Design.Policy
        ' apply the username token over transport policy (simplest to use)
        mypol.Assertions.Add(New Microsoft.Web.Services3.Design.UsernameOverTransportAssertion)

        Dim Attendance As New CCMSAttendanceInterface.FaCSIAAttendanceInterface
        Dim AttendanceInput As New CCMSAttendanceInterface.QueryAttendances_Input
        Dim AttendanceOutput As New CCMSAttendanceInterface.QueryAttendances_Output
        ' The centre's login and password come from clsCentreDetails and are sent as a plain-text
        ' username token; the policy above applies that token over the transport.
        Dim UsernameToken As New Microsoft.Web.Services3.Security.Tokens.UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, Microsoft.Web.Services3.Security.Tokens.PasswordOption.SendPlainText)

        Dim AttendanceID As String
        Dim LastPageFlag As Boolean
        Dim i As Integer
        Dim intOption As Integer

        ' DoEvents is called throughout so the form keeps repainting and the label updates while
        ' this long synchronous sub runs.
        Application.DoEvents()

        ' Start and finish times bracket the whole run, and their difference is taken at the end.
        Dim dtStart As Date
        dtStart = Date.Now
        Dim dtFinish As Date
        dtFinish = Date.Now
        ' CommitCount counts every attendance record handled across all pages and all approval
        ' IDs, whether it was inserted or updated, and feeds the progress label.
        Dim CommitCount As Integer
        CommitCount = 0

        ' The whole CCMSEnrolments table is loaded once, before the approval-ID loop, and shared
        ' by all five passes; Fill opens and closes the connection itself.
        Dim cn As New OleDbConnection(gblConnectionString)
        Dim ds As New System.Data.DataSet
        Dim dt As New System.Data.DataTable
        Dim da1 As New System.Data.OleDb.OleDbDataAdapter("Select * From CCMSEnrolments ", cn)
        da1.FillSchema(ds, SchemaType.Source)
        da1.Fill(ds)
        dt = ds.Tables(0)

        ' Each pass picks one of the centre's five approval IDs in a fixed order: LDC, OCC, BSC,
        ' ASC, VAC.
        For intOption = 1 To 5
            Select Case intOption
                Case 1
                    SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDLDC
                Case 2
                    SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDOCC
                Case 3
                    SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDBSC
                Case 4
                    SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDASC
                Case 5
                    SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDVAC
            End Select

            ' An approval ID that is empty or Nothing compares as not greater than an empty
            ' string, so a service type the centre has not configured is skipped with no
            ' web-service call.
            If SelectedCCBApprovalID > "" Then

                Attendance.Url = gblFaCSIA_URL
                Attendance.SetClientCredential(UsernameToken)
                Attendance.SetPolicy(mypol)

                ' Each approval ID gets a fresh transaction GUID, while the page number is reset
                ' by the counter below.
                AttendanceInput.TransactionId = Guid.NewGuid().ToString
                AttendanceInput.SourceSystemCode = gblSourceSystemCode
                AttendanceInput.CCBApprovalId = SelectedCCBApprovalID
                AttendanceInput.UpdatedSince = updatedSince
                AttendanceInput.PageNumber = "001"
                ' Results come back 100 per page; PageNumber is overwritten with the page counter
                ' before every request, starting at 1.
                AttendanceInput.PageSize = "100"

                i = 0
                LastPageFlag = False
                Dim cn2 As New OleDbConnection(gblConnectionString)
                Try
                    ' The command builder generates the insert, update and delete commands from
                    ' this select, so da.Update can save rows added or edited in ds3.
                    Using da As New System.Data.OleDb.OleDbDataAdapter("Select * from CCMSAttendance ", cn2)
                        Dim cmd As New System.Data.OleDb.OleDbCommandBuilder(da)
                        Using ds3 As New System.Data.DataSet("tblAttendances")
                            Try

                                cn2.Open()
                                da.FillSchema(ds3, SchemaType.Source, "tblAttendances")
                                da.Fill(ds3, "tblAttendances")
                                ' The whole CCMSAttendance table is reloaded for each approval ID,
                                ' so rows saved during earlier passes are seen as existing.
                                ' dtAttendanceQuery is not a local of this sub, so the table stays
                                ' reachable after it returns.
                                dtAttendanceQuery = ds3.Tables("tblAttendances")

                                ' Paging stops when the service marks a page as the last one,
                                ' returns anything other than OK, or throws.
                                While LastPageFlag = False
                                    Try

                                        i = i + 1
                                        AttendanceInput.PageNumber = i
                                        AttendanceOutput = Attendance.QueryAttendances(AttendanceInput)

                                        If AttendanceOutput.ReturnMessage = "OK" Then
                                            ' LastPage is compared as the exact string "true"; any
                                            ' other value keeps the loop requesting the next page.
                                            LastPageFlag = If(AttendanceOutput.LastPage = "true", True, False)
                                            ' myLength is the last valid index, so the inner loop
                                            ' visits indexes 0 through myLength; for a page of 100
                                            ' records that is 0 to 99.
                                            Dim myLength As Integer = AttendanceOutput.ListOfAttendances.Length - 1
                                            Dim c As Integer = 0

                                            While c <= myLength

                                                AttendanceID = AttendanceOutput.ListOfAttendances(c).FaCSIAAttendanceId.ToString

                                                Dim drAttend() As DataRow
                                                ' Finds whether this attendance is already held,
                                                ' using an in-memory filter on the loaded table.
                                                ' Rows added earlier in this run are in that table
                                                ' too, so a record that appears twice is updated the
                                                ' second time rather than inserted again.
                                                drAttend = dtAttendanceQuery.Select("FaCSIAAttendanceID = '" & AttendanceID & "'")

                                                Dim drEnrolment() As DataRow
                                                drEnrolment = dt.Select("FaCSIAEnrolmentID = '" & dbNullCheck(AttendanceOutput.ListOfAttendances(c).FaCSIAEnrolmentId & "'"))

                                                ' Each record has its own error handler, so one bad
                                                ' record shows a message and the loop still moves on
                                                ' to the next one.
                                                Try
                                                    CommitCount = CommitCount + 1
                                                    lblDisplay.Text = "Attendances  " & CommitCount
                                                    Application.DoEvents()
                                                    Dim objDataRow As DataRow
                                                    Dim tempCCBPercent As Decimal = 0
                                                    Dim tempPartLoad As Decimal = 0
                                                    ' A new attendance copies every field from the
                                                    ' service; an existing one only refreshes its status
                                                    ' fields and Centrelink processed date. In both
                                                    ' branches the CCB percentage and part-time rate are
                                                    ' captured for the CCBSummary update below.
                                                    If drAttend.Length = 0 Then
                                                        objDataRow = dtAttendanceQuery.NewRow
                                                        ' Excluded AttendanceID
                                                        objDataRow("CCBApprovalId") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).CCBApprovalId)
                                                        objDataRow("FaCSIAEnrolmentID") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).FaCSIAEnrolmentId)
                                                        objDataRow("FaCSIAAttendanceID") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).FaCSIAAttendanceId)
                                                        objDataRow("ServiceProviderAttendanceReference") = AttendanceOutput.ListOfAttendances(c).ServiceProviderAttendanceReference
                                                        objDataRow("ServiceProviderAttendanceBatchNumber") = AttendanceOutput.ListOfAttendances(c).ServiceProviderAttendanceBatchNumber
                                                        objDataRow("WeekEnding") = DateCheck(AttendanceOutput.ListOfAttendances(c).WeekEnding)
                                                        objDataRow("FeeForChargedStandardHours") = DecCheck(AttendanceOutput.ListOfAttendances(c).FeeForChargedStandardHours)
                                                        objDataRow("FeeForChargedNonStandardHours") = DecCheck(AttendanceOutput.ListOfAttendances(c).FeeForChargedNonStandardHours)
                                                        objDataRow("FeeForChargedAllStandardHours") = DecCheck(AttendanceOutput.ListOfAttendances(c).FeeForAllChargedHours)
                                                        objDataRow("TotalFee") = DecCheck(AttendanceOutput.ListOfAttendances(c).TotalFee)
                                                        objDataRow("ChargedStandardHours") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).ChargedStandardHours)
                                                        objDataRow("ChargedNonStandardHours") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).ChargedNonStandardHours)
                                                        objDataRow("IncreaseEntitlementReason") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).IncreaseEntitlementReason)
                                                        objDataRow("IncreaseHoursReason") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).IncreaseHoursReason)
                                                        objDataRow("NumberofAbsences") = NumCheck(AttendanceOutput.ListOfAttendances(c).NumberofAbsences)
                                                        objDataRow("ClaimedPeriodsOf24HourCare") = NumCheck(AttendanceOutput.ListOfAttendances(c).ClaimedPeriodsOf24HourCare)
                                                        objDataRow("ChargedJFAStandardHours") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).ChargedJFAStandardHours)
                                                        objDataRow("ChargedJFANonStandardHours") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).ChargedJFANonStandardHours)
                                                        objDataRow("FeeForChargedJFAStandardHours") = DecCheck(AttendanceOutput.ListOfAttendances(c).FeeForChargedJFAStandardHours)
                                                        objDataRow("FeeForChargedJFANonStandardHours") = DecCheck(AttendanceOutput.ListOfAttendances(c).FeeForChargedJFANonStandardHours)
                                                        objDataRow("FeeForAllChargedJFAHours") = DecCheck(AttendanceOutput.ListOfAttendances(c).FeeForAllChargedJFAHours)

                                                        ' NEW FIELDS
                                                        objDataRow("CCBSchoolChild") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).CCBSchoolChild)
                                                        objDataRow("ClaimedMultipleChildCount") = AttendanceOutput.ListOfAttendances(c).ClaimedMultipleChildCount
                                                        objDataRow("NominatedHours") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).NominatedHours)
                                                        objDataRow("AttendanceStatus") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).AttendanceStatus)
                                                        objDataRow("CCBPaymentStatus") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).CCBPaymentStatus)
                                                        objDataRow("JFAPaymentStatus") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).JFAPaymentStatus)
                                                        objDataRow("CentrelinkInterfaceStatus") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).CentrelinkInterfaceStatus)
                                                        objDataRow("CCBTotalFeeReduction") = DecCheck(AttendanceOutput.ListOfAttendances(c).CCBTotalFeeReduction)
                                                        objDataRow("CCBAdjustments") = DecCheck(AttendanceOutput.ListOfAttendances(c).CCBAdjustments)
                                                        objDataRow("CCBPayToService") = DecCheck(AttendanceOutput.ListOfAttendances(c).CCBPayToService)
                                                        objDataRow("JFATotalEntitlement") = DecCheck(AttendanceOutput.ListOfAttendances(c).JFATotalEntitlement)
                                                        objDataRow("JFAAdjustments") = DecCheck(AttendanceOutput.ListOfAttendances(c).JFAAdjustments)
                                                        objDataRow("JFAPayToService") = DecCheck(AttendanceOutput.ListOfAttendances(c).JFAPayToService)
                                                        objDataRow("CCBTotalHours") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).CCBTotalHours)
                                                        objDataRow("JFATotalHours") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).JFATotalHours)
                                                        objDataRow("CCBType") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).CCBType)
                                                        objDataRow("CCBMethod") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).CCBMethod)
                                                        objDataRow("CCBPercentage") = DecCheck(AttendanceOutput.ListOfAttendances(c).CCBPercentage)
                                                        tempCCBPercent = DecCheck(AttendanceOutput.ListOfAttendances(c).CCBPercentage)
                                                        objDataRow("CCBStandardHoursFeeReduction") = DecCheck(AttendanceOutput.ListOfAttendances(c).CCBStandardHoursFeeReduction)
                                                        objDataRow("CCBNonStandardHoursFeeReduction") = DecCheck(AttendanceOutput.ListOfAttendances(c).CCBNonStandardHoursFeeReduction)
                                                        objDataRow("CCBStandardHours") = DecCheck(AttendanceOutput.ListOfAttendances(c).CCBStandardHours)
                                                        objDataRow("CCBNonStandardHours") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).CCBNonStandardHours)
                                                        objDataRow("CCBCalculationDetails") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).CCBCalculationDetails)
                                                        objDataRow("CCBIneligible") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).CCBIneligible)
                                                        objDataRow("CCBIneligibleReason") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).CCBIneligibleReason)
                                                        objDataRow("CCBLDCPartTimeRate") = DecCheck(AttendanceOutput.ListOfAttendances(c).CCBLDCPartTimeRate)
                                                        tempPartLoad = DecCheck(AttendanceOutput.ListOfAttendances(c).CCBLDCPartTimeRate)
                                                        objDataRow("CCBNumberofAbsencesPaid") = NumCheck(AttendanceOutput.ListOfAttendances(c).CCBNumberofAbsencesPaid)
                                                        objDataRow("CCBPeriodof24HourCarePaid") = NumCheck(AttendanceOutput.ListOfAttendances(c).CCBPeriodof24HourCarePaid)
                                                        objDataRow("CCBMultipleChildCount") = NumCheck(AttendanceOutput.ListOfAttendances(c).CCBMultipleChildCount)
                                                        objDataRow("JFAStandardHoursEntitlement") = DecCheck(AttendanceOutput.ListOfAttendances(c).JFAStandardHoursEntitlement)
                                                        objDataRow("JFANonStandardHoursEntitlement") = DecCheck(AttendanceOutput.ListOfAttendances(c).JFANonStandardHoursEntitlement)
                                                        objDataRow("JFAStandardHours") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).JFAStandardHours)
                                                        objDataRow("JFANonStandardHours") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).JFANonStandardHours)
                                                        objDataRow("JFACalculationDetails") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).JFACalculationDetails)
                                                        objDataRow("JFAIneligible") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).JFAIneligible)
                                                        objDataRow("JFAIneligibleReason") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).JFAIneligibleReason)
                                                        objDataRow("YTDAbsences") = NumCheck(AttendanceOutput.ListOfAttendances(c).YTDAbsences)
                                                        objDataRow("CentrelinkProcessedDate") = DateCheck(AttendanceOutput.ListOfAttendances(c).CentrelinkProcessedDate)
                                                        objDataRow("CCBRecovery") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).CCBRecovery)


                                                        ' A new row is saved at once rather than with the
                                                        ' page batch, because the child lookup below queries
                                                        ' the database by attendance ID and must find this
                                                        ' row there.
                                                        dtAttendanceQuery.Rows.Add(objDataRow)
                                                        da.Update(ds3, "tblAttendances")
                                                        ' Marks the inserted row as unchanged, so the
                                                        ' per-page GetChanges batch does not try to insert
                                                        ' it a second time.
                                                        ds3.Tables("tblAttendances").AcceptChanges()
                                                    Else
                                                        ' Edits made to an existing row are held in ds3 and
                                                        ' are only written by the save that runs after each
                                                        ' page.
                                                        objDataRow = drAttend(0)
                                                        ' Excluded AttendanceID
                                                        objDataRow("AttendanceStatus") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).AttendanceStatus)
                                                        objDataRow("CCBPaymentStatus") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).CCBPaymentStatus)
                                                        objDataRow("CentrelinkInterfaceStatus") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).CentrelinkInterfaceStatus)
                                                        objDataRow("CentrelinkProcessedDate") = dbNullCheck(AttendanceOutput.ListOfAttendances(c).CentrelinkProcessedDate)
                                                        tempCCBPercent = DecCheck(AttendanceOutput.ListOfAttendances(c).CCBPercentage)
                                                        tempPartLoad = DecCheck(AttendanceOutput.ListOfAttendances(c).CCBLDCPartTimeRate)
                                                    End If

                                                    ' The record's own approval ID, not the loop's
                                                    ' selected one, decides which CCBSummary column is
                                                    ' updated.
                                                    Dim approvalID As String = dbNullCheck(AttendanceOutput.ListOfAttendances(c).CCBApprovalId)
                                                    Dim attStatus As String = dbNullCheck(AttendanceOutput.ListOfAttendances(c).AttendanceStatus)
                                                    Dim YearWeek As String = clsYearWeekDates.GetYWFromDate(DateCheck(AttendanceOutput.ListOfAttendances(c).WeekEnding))
                                                    Dim AttendanceFacsiaID As String
                                                    ' Only records with status Processed, Processing or
                                                    ' Submitted keep their attendance ID. Any other
                                                    ' status writes an empty string, which clears the
                                                    ' link in CCBSummary for that week.
                                                    If attStatus = "Processed" Or attStatus = "Processing" Or attStatus = "Submitted" Then
                                                        AttendanceFacsiaID = dbNullCheck(AttendanceOutput.ListOfAttendances(c).FaCSIAAttendanceId)
                                                    Else
                                                        AttendanceFacsiaID = ""
                                                    End If
                                                    ' Finds the child for this attendance by joining
                                                    ' attendance to enrolment on the enrolment ID and
                                                    ' enrolment to Children; it runs on cn2, which is
                                                    ' already open.
                                                    Dim ChildIDStr As String = "SELECT CCMSEnrolments.ChildID FROM (CCMSAttendance INNER JOIN CCMSEnrolments ON CCMSAttendance.FaCSIAEnrolmentID = CCMSEnrolments.FaCSIAEnrolmentID) INNER JOIN Children ON CCMSEnrolments.ChildID = Children.ID  Where CCMSAttendance.FaCSIAAttendanceID = ? "

                                                    Dim cmdChild As New OleDbCommand(ChildIDStr, cn2)

                                                    cmdChild.CommandType = CommandType.Text
                                                    cmdChild.CommandText = ChildIDStr
                                                    cmdChild.Parameters.AddWithValue("?", If(AttendanceID, ""))
                                                    ' When no row matches, ExecuteScalar returns Nothing
                                                    ' and this converts to 0.
                                                    Dim ChildID As Long = cmdChild.ExecuteScalar
                                                    cmdChild.Dispose()

                                                    Application.DoEvents()

                                                    ' The percentage and loading are only added to the
                                                    ' update for processed attendances. For example,
                                                    ' with CCBPercentage 50 and a part-time rate of 1.2
                                                    ' the SET clause gains ", CCBPercent = 50,
                                                    ' PartTimeLoading = 1.2"; other statuses leave those
                                                    ' columns unchanged.
                                                    Dim tempPercent As String = ""
                                                    If UCase(dbNullCheck(AttendanceOutput.ListOfAttendances(c).AttendanceStatus)) = "PROCESSED" Then
                                                        tempPercent = ", CCBPercent = " & tempCCBPercent & ", PartTimeLoading = " & tempPartLoad
                                                    End If

                                                    ' Picks the CCBSummary column from the record's
                                                    ' approval ID: LDC goes to AttendanceID, BSC to
                                                    ' AttendanceIDBefore, ASC to AttendanceIDAfter and
                                                    ' VAC to AttendanceIDVAC. The case order matters if
                                                    ' two configured IDs are equal, because the first
                                                    ' match wins.
                                                    Select Case approvalID
                                                        Case clsCentreDetails.ServiceCCBApprovalIDLDC
                                                            ChildIDStr = "Update CCBSummary Set AttendanceID = ?" & tempPercent & _
                                                                                       " Where YearWeek  = ? and ChildID = " & ChildID
                                                        Case clsCentreDetails.ServiceCCBApprovalIDBSC
                                                            ChildIDStr = "Update CCBSummary Set AttendanceIDBefore = ?" & tempPercent & _
                                                                                       " Where YearWeek  = ? and ChildID = " & ChildID
                                                        Case clsCentreDetails.ServiceCCBApprovalIDASC
                                                            ChildIDStr = "Update CCBSummary Set AttendanceIDAfter =  ?" & tempPercent & _
                                                                                       " Where YearWeek  = ? and ChildID = " & ChildID
                                                        Case clsCentreDetails.ServiceCCBApprovalIDVAC
                                                            ChildIDStr = "Update CCBSummary Set AttendanceIDVAC =    ?" & tempPercent & _
                                                                                       " Where YearWeek  = ? and ChildID = " & ChildID
                                                        ' Records under the OCC approval ID, or under any ID
                                                        ' that matches none of the cases, are still stored
                                                        ' in CCMSAttendance, but approvalID is blanked so no
                                                        ' CCBSummary update runs.
                                                        Case Else
                                                            approvalID = ""
                                                    End Select

                                                    If approvalID > "" Then
                                                        ' The summary update uses its own connection, opened
                                                        ' and disposed for each record.
                                                        Dim cnUpdate As New OleDbConnection(gblConnectionString)
                                                        Try
                                                            Dim cmdUpdateChild As New OleDbCommand(ChildIDStr, cnUpdate)
                                                            cmdUpdateChild.Connection.Open()
                                                            cmdUpdateChild.CommandType = CommandType.Text
                                                            cmdUpdateChild.CommandText = ChildIDStr
                                                            ' OleDb parameters are bound by position, not by
                                                            ' name. The attendance ID must be added first for
                                                            ' the SET placeholder and YearWeek second for the
                                                            ' WHERE placeholder; swapping them would write the
                                                            ' week into the attendance column.
                                                            cmdUpdateChild.Parameters.AddWithValue("?", If(AttendanceFacsiaID, ""))
                                                            cmdUpdateChild.Parameters.AddWithValue("?", If(YearWeek, ""))
                                                            cmdUpdateChild.ExecuteNonQuery()
                                                            Application.DoEvents()
                                                            cmdUpdateChild.Connection.Dispose()
                                                            cmdUpdateChild.Dispose()

                                                        Catch e1 As System.Exception
                                                            MsgBox(e1.Message, MsgBoxStyle.OkOnly, "Error Updating Attendances")
                                                        Finally
                                                            cnUpdate.Dispose()
                                                        End Try
                                                    End If

                                                Catch ex As Exception
                                                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error Updating Attendances")
                                                End Try
                                                c = c + 1
                                            End While

                                        Else
                                            ' A reply other than OK ends paging for this approval
                                            ' ID without any message to the user.
                                            LastPageFlag = True
                                        End If

                                    Catch ex As Exception
                                        ' A failed service call or a failure while reading the
                                        ' page stops paging for this approval ID. The save block
                                        ' below still runs, so edits already made on this page are
                                        ' kept.
                                        MsgBox(ex.Message, MsgBoxStyle.OkOnly, "CCMS System Not Available")
                                        LastPageFlag = True
                                    End Try

                                    'Update edited records after each 100 records
                                    Try
                                        ' GetChanges returns Nothing when no rows were edited, and
                                        ' then there is nothing to save.
                                        Dim dsChanges As DataSet
                                        ' GetChanges returns a copy that holds only the edited
                                        ' existing rows, because inserted rows were accepted as
                                        ' soon as they were saved.
                                        dsChanges = ds3.GetChanges
                                        If dsChanges IsNot Nothing Then
                                            da.Update(dsChanges, "tblAttendances")
                                            ' AcceptChanges is applied to the original table
                                            ' because the update ran on a copy; without it the
                                            ' same edits would be sent again after every later
                                            ' page.
                                            ds3.Tables("tblAttendances").AcceptChanges()
                                            dsChanges.Dispose()
                                        End If
                                    Catch e As System.Exception
                                        MsgBox(e.Message, MsgBoxStyle.OkOnly, "Error Updating Attendances")
                                    End Try

                                End While

                            Catch ex As Exception
                                ' Covers failures opening cn2 or loading the attendance table;
                                ' paging for this approval ID is skipped, and the loop goes on to
                                ' the next one.
                                MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Unable to Open Connection or Open DataSet")
                            End Try
                        End Using
                    End Using

                Finally
                    ' cn2 is disposed at the end of each approval-ID pass, so each pass works on
                    ' its own connection.
                    If Not cn2 Is Nothing Then
                        cn2.Dispose()
                    End If
                End Try
            End If
        Next

        Application.DoEvents()
        dtFinish = Date.Now
        Dim myTimeSpan1 As TimeSpan = dtFinish - dtStart
        Application.DoEvents()

    End Sub


    ''' <summary>
    ''' Sends one care-provided and vacancies report and returns True only when the service replies
    ''' OK. The function has no declared return type, so the result comes back as an Object that
    ''' holds a Boolean.
    ''' </summary>
    Public Function UploadVacancies(ByVal v As CCMSVacanciesInterface.UpdateCareProvidedandVacancies_Input,
                                    ByRef VacancyOutput As CCMSVacanciesInterface.UpdateCareProvidedandVacancies_Output,
                                    ByRef arMessage(,) As String)

        Dim mypol As New Microsoft.Web.Services3.Design.Policy
        mypol.Assertions.Add(New Microsoft.Web.Services3.Design.UsernameOverTransportAssertion)

        Dim Vacancy As New CCMSVacanciesInterface.FaCSIACareProvidedVacanciesInterface
        ' VacancyOutput is replaced with an empty output object before the call, so the caller
        ' gets a non-Nothing object even when the request throws.
        VacancyOutput = New CCMSVacanciesInterface.UpdateCareProvidedandVacancies_Output
        Dim UsernameToken As New Microsoft.Web.Services3.Security.Tokens.UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, Microsoft.Web.Services3.Security.Tokens.PasswordOption.SendPlainText)

        Try
            Vacancy.SetClientCredential(UsernameToken)
            Vacancy.Url = gblFaCSIA_URL

            Vacancy.SetClientCredential(UsernameToken)
            Vacancy.SetPolicy(mypol)
            ' Unlike the attendance sync, this request is routed through the system default proxy.
            SetProxy(Vacancy)

            ' The caller's input object is changed in place: it gets a new transaction GUID and
            ' the source system code on every call.
            v.TransactionId = Guid.NewGuid().ToString
            v.SourceSystemCode = gblSourceSystemCode
            VacancyOutput = Vacancy.UpdateCareProvidedandVacancies(v)

            ' On success the receipt is written into arMessage as label and value pairs, with
            ' index 1 holding the label, index 2 the value, and the second index counting entries
            ' 1 to 5. The caller must size the array to at least (2, 5); a smaller array raises an
            ' error, which the handler below reports before returning False.
            If VacancyOutput.ReturnMessage = "OK" Then
                arMessage(1, 1) = "Care Provided Report Id : "
                arMessage(2, 1) = VacancyOutput.ReceivedCareProvided.CareProvidedReportId
                arMessage(1, 2) = "CCBApprovalId : "
                arMessage(2, 2) = VacancyOutput.ReceivedCareProvided.CCBApprovalId
                arMessage(1, 3) = "Transaction Id : "
                arMessage(2, 3) = VacancyOutput.ReceivedCareProvided.TransactionId
                arMessage(1, 4) = "Time Of Submission : "
                arMessage(2, 4) = VacancyOutput.ReceivedCareProvided.TimeOfSubmission
                arMessage(1, 5) = "Week Ending : "
                arMessage(2, 5) = VacancyOutput.ReceivedCareProvided.WeekEnding
                Return True
            Else
                ' The service's own message is shown to the user, and the output object still
                ' holds the full reply for the caller.
                MsgBox(VacancyOutput.ReturnMessage)
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Returns proxy credentials only when both the proxy username and password are set. If either
    ''' is empty or Nothing it returns Nothing, and the proxy keeps whatever credentials it already
    ''' had.
    ''' </summary>
    Public Function GetCredential() As System.Net.NetworkCredential
        If Not String.IsNullOrEmpty(clsCentreDetails.ProxyUsername) _
 AndAlso Not String.IsNullOrEmpty(clsCentreDetails.ProxyPassword) _
Then
            Return New System.Net.NetworkCredential(clsCentreDetails.ProxyUsername, clsCentreDetails.ProxyPassword)
        End If
        Return Nothing
    End Function


    ''' <summary>
    ''' Points a web-service client at the system default proxy and sets a fixed user agent. If no
    ''' default proxy exists, the client's proxy setting is left as it was.
    ''' </summary>
    Public Sub SetProxy(ByVal webservice As Microsoft.Web.Services3.WebServicesClientProtocol)
        Try
            webservice.UserAgent = "Kindy Manager"
            Dim proxy As System.Net.IWebProxy = System.Net.WebRequest.DefaultWebProxy
            If Not proxy Is Nothing Then

                Dim credential As System.Net.NetworkCredential = GetCredential()
                webservice.Proxy = proxy
                If Not credential Is Nothing Then
                    ' Credentials are set on the proxy object itself, after that object has been
                    ' assigned to the client.
                    proxy.Credentials = credential
                End If
            End If
        Catch ex As Exception
            ' Errors are shown and swallowed, so the caller goes on and sends its request without
            ' the proxy settings.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Gives any web-service client the same setup that the attendance sync builds inline: URL,
    ''' centre username token, username-over-transport policy, and then the default proxy. The
    ''' credential has to be set before the policy that sends it over the transport.
    ''' </summary>
    Public Sub SetWebServiceFields(ByVal webservice As Microsoft.Web.Services3.WebServicesClientProtocol)

        Dim myUsernameToken As New Microsoft.Web.Services3.Security.Tokens.UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, Microsoft.Web.Services3.Security.Tokens.PasswordOption.SendPlainText)

        Dim mypol As New Microsoft.Web.Services3.Design.Policy
        ' apply the username token over transport policy (simplest to use)
        mypol.Assertions.Add(New Microsoft.Web.Services3.Design.UsernameOverTransportAssertion)

        webservice.Url = gblFaCSIA_URL
        ' associate the username token with the web service proxy
        webservice.SetClientCredential(myUsernameToken)
        ' apply the username over tranport policy
        webservice.SetPolicy(mypol)

        SetProxy(webservice)
    End Sub

End Module
