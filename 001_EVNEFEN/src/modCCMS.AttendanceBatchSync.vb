' Pulls the attendance records that a remote attendance web service holds for one batch and
' approval ID, and mirrors them into the local OleDb database. Attendances_Synchronize signs in
' with the centre's login under a WSE 3 username policy and asks for one page of results. For each
' returned attendance it inserts or refreshes a CCMSAttendance row, finds the child through that
' attendance's enrolment, and writes the attendance ID, CCB percentage and part-time loading into
' the child's CCBSummary row for that week. Rows in the caller's dsAttendances that match the
' provider reference are then marked synchronized, or they get the error text. The last
' CCMSAttendance table fetched is left in the module-level dtAttendanceQuery.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.Office.Interop

Partial Module modCCMS

    ''' <summary>
    ''' Changes ds in place and returns a message. An empty string means the service answered "OK"
    ''' and every returned attendance was attempted. A failure on one attendance is not returned; it
    ''' is written to the Errors column of the matching ds rows. Any other non-OK service message is
    ''' returned unchanged.
    ''' </summary>
    Public Function Attendances_Synchronize(ByVal ds As dsAttendances, ByVal BatchNumber As String, ByVal CCBApprovalID As String) As String

        ' UsernameOverTransportAssertion sends the username token in the SOAP header and relies on
        ' the channel given by the URL to protect it. This matches the plain-text password option
        ' used for the token below.
        Dim mypolicy As Microsoft.Web.Services3.Design.Policy = New Microsoft.Web.Services3.Design.Policy()
        mypolicy.Assertions.Add(New Microsoft.Web.Services3.Design.UsernameOverTransportAssertion())

        Dim svc As CCMSAttendanceInterface.FaCSIAAttendanceInterface = New CCMSAttendanceInterface.FaCSIAAttendanceInterface()
        Dim inputparam As New CCMSAttendanceInterface.QueryAttendances_Input
        Dim returnparam As New CCMSAttendanceInterface.QueryAttendances_Output
        ' PasswordOption.SendPlainText puts the password itself into the token rather than a
        ' digest. Both values come from clsCentreDetails.
        Dim token As New Microsoft.Web.Services3.Security.Tokens.UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, Microsoft.Web.Services3.Security.Tokens.PasswordOption.SendPlainText)
        Dim dt As New DataTable

        ' Lets the Windows Forms message loop run so the UI can repaint before the blocking web
        ' call. The same call appears at each slow step below.
        System.Windows.Forms.Application.DoEvents()



        svc.Url = gblFaCSIA_URL
        svc.SetClientCredential(token)
        svc.SetPolicy(mypolicy)

        SetProxy(svc)

        ' A new GUID per call gives every request its own transaction ID.
        inputparam.TransactionId = Guid.NewGuid().ToString()
        inputparam.SourceSystemCode = gblSourceSystemCode
        inputparam.CCBApprovalId = CCBApprovalID
        inputparam.ServiceProviderAttendanceBatchNumber = BatchNumber

        ' Paging values are passed as zero-padded three-digit strings. Only page 001 is requested,
        ' so this call processes only the attendances returned in that first page of size 050.
        inputparam.PageSize = "050"
        inputparam.PageNumber = "001"

        returnparam = svc.QueryAttendances(inputparam)


        ' Local data is written only when the reply is exactly "OK".
        If returnparam.ReturnMessage = "OK" Then

            For i As Integer = 0 To returnparam.ListOfAttendances.Length - 1
                Dim Attendance As CCMSAttendanceInterface.Attendance = returnparam.ListOfAttendances(i)
                ' Links a service record back to the caller's display rows: TransactionID must
                ' equal the provider reference. If nothing matches, the array is empty and neither
                ' the synchronized flag nor an error message is recorded anywhere.
                Dim drA() As DataRow = ds.DispAttendences.Select("TransactionID = '" + Attendance.ServiceProviderAttendanceReference + "'")

                ' Each attendance gets its own connection, adapter and DataSet, disposed at the
                ' end of the iteration, so a failure on one record leaves nothing open for the
                ' next.
                Using cn As New OleDbConnection(gblConnectionString)
                    Using da As New OleDbDataAdapter("Select * from CCMSAttendance Where FaCSIAAttendanceId =  ?", cn)
                        ' A Nothing ID is sent as an empty string so the positional ? placeholder
                        ' always has a value.
                        da.SelectCommand.Parameters.AddWithValue("@FaCSIAAttendanceId", If(Attendance.FaCSIAAttendanceId, ""))

                        ' The command builder creates the INSERT and UPDATE commands that
                        ' da.Update uses, based on the SELECT. It can only build the UPDATE if the
                        ' schema loaded next includes a key.
                        Dim cmd As New OleDbCommandBuilder(da)

                        Using ds1 As New DataSet("tblAttendances")

                            Try
                                cn.Open()

                                ' FillSchema runs before Fill so the table has the source's column
                                ' types and primary key. A new row then gets typed columns, and
                                ' the command builder can match rows for update.
                                da.FillSchema(ds1, SchemaType.Source, "tblAttendances")
                                da.Fill(ds1, "tblAttendances")

                                ' dtAttendanceQuery is module-level, so once the loop ends it
                                ' still holds the table for the last attendance handled.
                                dtAttendanceQuery = ds1.Tables("tblAttendances")


                                Try

                                    Dim sql As String

                                    System.Windows.Forms.Application.DoEvents()

                                    Dim NewCCBPercentage As Decimal = 0
                                    Dim NewPartTimeLoading As Decimal = 0
                                    Dim newRowA As DataRow

                                    ' If no local row has this attendance ID, every field from the
                                    ' service is copied into a new row. If one exists, the Else
                                    ' branch refreshes only the status fields.
                                    If dtAttendanceQuery.Rows.Count = 0 Then

                                        newRowA = dtAttendanceQuery.NewRow

                                        newRowA.Item("CCBApprovalId") = dbNullCheck(Attendance.CCBApprovalId)
                                        newRowA.Item("FaCSIAEnrolmentID") = dbNullCheck(Attendance.FaCSIAEnrolmentId)
                                        newRowA.Item("FaCSIAAttendanceID") = dbNullCheck(Attendance.FaCSIAAttendanceId)
                                        newRowA.Item("ServiceProviderAttendanceReference") = Attendance.ServiceProviderAttendanceReference
                                        newRowA.Item("ServiceProviderAttendanceBatchNumber") = Attendance.ServiceProviderAttendanceBatchNumber
                                        newRowA.Item("WeekEnding") = DateCheck(Attendance.WeekEnding)
                                        newRowA.Item("FeeForChargedStandardHours") = DecCheck(Attendance.FeeForChargedStandardHours)
                                        newRowA.Item("FeeForChargedNonStandardHours") = DecCheck(Attendance.FeeForChargedNonStandardHours)
                                        newRowA.Item("FeeForChargedAllStandardHours") = DecCheck(Attendance.FeeForAllChargedHours)
                                        newRowA.Item("TotalFee") = DecCheck(Attendance.TotalFee)
                                        newRowA.Item("ChargedStandardHours") = dbNullCheck(Attendance.ChargedStandardHours)
                                        newRowA.Item("ChargedNonStandardHours") = dbNullCheck(Attendance.ChargedNonStandardHours)
                                        newRowA.Item("IncreaseEntitlementReason") = dbNullCheck(Attendance.IncreaseEntitlementReason)
                                        newRowA.Item("IncreaseHoursReason") = dbNullCheck(Attendance.IncreaseHoursReason)
                                        newRowA.Item("NumberofAbsences") = NumCheck(Attendance.NumberofAbsences)
                                        newRowA.Item("ClaimedPeriodsOf24HourCare") = NumCheck(Attendance.ClaimedPeriodsOf24HourCare)
                                        newRowA.Item("ChargedJFAStandardHours") = dbNullCheck(Attendance.ChargedJFAStandardHours)
                                        newRowA.Item("ChargedJFANonStandardHours") = dbNullCheck(Attendance.ChargedJFANonStandardHours)
                                        newRowA.Item("FeeForChargedJFAStandardHours") = DecCheck(Attendance.FeeForChargedJFAStandardHours)
                                        newRowA.Item("FeeForChargedJFANonStandardHours") = DecCheck(Attendance.FeeForChargedJFANonStandardHours)
                                        newRowA.Item("FeeForAllChargedJFAHours") = DecCheck(Attendance.FeeForAllChargedJFAHours)
                                        newRowA.Item("CCBSchoolChild") = dbNullCheck(Attendance.CCBSchoolChild)
                                        newRowA.Item("ClaimedMultipleChildCount") = Attendance.ClaimedMultipleChildCount
                                        newRowA.Item("NominatedHours") = dbNullCheck(Attendance.NominatedHours)
                                        newRowA.Item("AttendanceStatus") = dbNullCheck(Attendance.AttendanceStatus)
                                        newRowA.Item("CCBPaymentStatus") = dbNullCheck(Attendance.CCBPaymentStatus)
                                        newRowA.Item("JFAPaymentStatus") = dbNullCheck(Attendance.JFAPaymentStatus)
                                        newRowA.Item("CentrelinkInterfaceStatus") = dbNullCheck(Attendance.CentrelinkInterfaceStatus)
                                        newRowA.Item("CCBTotalFeeReduction") = DecCheck(Attendance.CCBTotalFeeReduction)
                                        newRowA.Item("CCBAdjustments") = DecCheck(Attendance.CCBAdjustments)
                                        newRowA.Item("CCBPayToService") = DecCheck(Attendance.CCBPayToService)
                                        newRowA.Item("JFATotalEntitlement") = DecCheck(Attendance.JFATotalEntitlement)
                                        newRowA.Item("JFAAdjustments") = DecCheck(Attendance.JFAAdjustments)
                                        newRowA.Item("JFAPayToService") = DecCheck(Attendance.JFAPayToService)
                                        newRowA.Item("CCBTotalHours") = dbNullCheck(Attendance.CCBTotalHours)
                                        newRowA.Item("JFATotalHours") = dbNullCheck(Attendance.JFATotalHours)
                                        newRowA.Item("CCBType") = dbNullCheck(Attendance.CCBType)
                                        newRowA.Item("CCBMethod") = dbNullCheck(Attendance.CCBMethod)
                                        newRowA.Item("CCBPercentage") = DecCheck(Attendance.CCBPercentage)
                                        ' The percentage and part-time loading are also kept in
                                        ' locals, read from the same array element as Attendance,
                                        ' for the CCBSummary update below.
                                        NewCCBPercentage = DecCheck(returnparam.ListOfAttendances(i).CCBPercentage)
                                        newRowA.Item("CCBStandardHoursFeeReduction") = DecCheck(Attendance.CCBStandardHoursFeeReduction)
                                        newRowA.Item("CCBNonStandardHoursFeeReduction") = DecCheck(Attendance.CCBNonStandardHoursFeeReduction)
                                        newRowA.Item("CCBStandardHours") = DecCheck(Attendance.CCBStandardHours)
                                        newRowA.Item("CCBNonStandardHours") = dbNullCheck(Attendance.CCBNonStandardHours)
                                        newRowA.Item("CCBCalculationDetails") = dbNullCheck(Attendance.CCBCalculationDetails)
                                        newRowA.Item("CCBIneligible") = dbNullCheck(Attendance.CCBIneligible)
                                        newRowA.Item("CCBIneligibleReason") = dbNullCheck(Attendance.CCBIneligibleReason)
                                        newRowA.Item("CCBLDCPartTimeRate") = DecCheck(Attendance.CCBLDCPartTimeRate)
                                        NewPartTimeLoading = DecCheck(returnparam.ListOfAttendances(i).CCBLDCPartTimeRate)
                                        newRowA.Item("CCBNumberofAbsencesPaid") = NumCheck(Attendance.CCBNumberofAbsencesPaid)
                                        newRowA.Item("CCBPeriodof24HourCarePaid") = NumCheck(Attendance.CCBPeriodof24HourCarePaid)
                                        newRowA.Item("CCBMultipleChildCount") = NumCheck(Attendance.CCBMultipleChildCount)
                                        newRowA.Item("JFAStandardHoursEntitlement") = DecCheck(Attendance.JFAStandardHoursEntitlement)
                                        newRowA.Item("JFANonStandardHoursEntitlement") = DecCheck(Attendance.JFANonStandardHoursEntitlement)
                                        newRowA.Item("JFAStandardHours") = dbNullCheck(Attendance.JFAStandardHours)
                                        newRowA.Item("JFANonStandardHours") = dbNullCheck(Attendance.JFANonStandardHours)
                                        newRowA.Item("JFACalculationDetails") = dbNullCheck(Attendance.JFACalculationDetails)
                                        newRowA.Item("JFAIneligible") = dbNullCheck(Attendance.JFAIneligible)
                                        newRowA.Item("JFAIneligibleReason") = dbNullCheck(Attendance.JFAIneligibleReason)
                                        newRowA.Item("YTDAbsences") = NumCheck(Attendance.YTDAbsences)
                                        newRowA.Item("CentrelinkProcessedDate") = DateCheck(Attendance.CentrelinkProcessedDate)
                                        newRowA.Item("CCBRecovery") = dbNullCheck(Attendance.CCBRecovery)

                                        dtAttendanceQuery.Rows.Add(newRowA)

                                        ' The command builder's INSERT sends the new row to
                                        ' CCMSAttendance. AcceptChanges then marks the in-memory
                                        ' row as unchanged.
                                        da.Update(ds1, "tblAttendances")

                                        ds1.Tables("tblAttendances").AcceptChanges()

                                    Else

                                        ' The SELECT filtered on the attendance ID, so the first
                                        ' row is taken as the record. Any further rows with the
                                        ' same ID are left alone.
                                        Dim drDB As DataRow = dtAttendanceQuery.Rows(0)

                                        ' Only the status columns and the Centrelink processed
                                        ' date are refreshed. Fees, hours and the other values
                                        ' stay as they were first inserted.
                                        drDB.Item("AttendanceStatus") = dbNullCheck(Attendance.AttendanceStatus)
                                        drDB.Item("CCBPaymentStatus") = dbNullCheck(Attendance.CCBPaymentStatus)
                                        drDB.Item("CentrelinkInterfaceStatus") = dbNullCheck(Attendance.CentrelinkInterfaceStatus)
                                        drDB.Item("CentrelinkProcessedDate") = dbNullCheck(Attendance.CentrelinkProcessedDate)

                                        da.Update(ds1, "tblAttendances")
                                        ds1.Tables("tblAttendances").AcceptChanges()

                                        ' Both branches set these two locals, so the summary
                                        ' update always uses the service's current values, whether
                                        ' the row was new or existing.
                                        NewCCBPercentage = DecCheck(returnparam.ListOfAttendances(i).CCBPercentage)
                                        NewPartTimeLoading = DecCheck(returnparam.ListOfAttendances(i).CCBLDCPartTimeRate)

                                    End If

                                    Dim AStatus As String = dbNullCheck(Attendance.AttendanceStatus)
                                    ' The week-ending date is turned into the YearWeek key that
                                    ' identifies the CCBSummary row for that week.
                                    Dim AttendanceYearWeek As String = clsYearWeekDates.GetYWFromDate(DateCheck(Attendance.WeekEnding))
                                    Dim attID As String
                                    ' Only these statuses keep the service attendance ID. For any
                                    ' other status, a blank ID is used as the summary's attendance ID.
                                    If AStatus = "Processed" Or AStatus = "Processing" Or AStatus = "Submitted" Then
                                        attID = dbNullCheck(Attendance.FaCSIAAttendanceId)
                                    Else
                                        attID = ""
                                    End If


                                    'Need to get child id for the attendance record 
                                    sql = "SELECT CCMSEnrolments.ChildID FROM (CCMSAttendance INNER JOIN CCMSEnrolments ON CCMSAttendance.FaCSIAEnrolmentID = CCMSEnrolments.FaCSIAEnrolmentID) INNER JOIN Children ON CCMSEnrolments.ChildID = Children.ID " & " Where CCMSAttendance.FaCSIAAttendanceID = ? "


                                    ' Runs on cn after the insert or update, so the join can see
                                    ' the row just saved. It reaches ChildID through the
                                    ' attendance's enrolment.
                                    Dim cmdC As New OleDbCommand(sql, cn)
                                    cmdC.CommandType = CommandType.Text
                                    cmdC.CommandText = sql
                                    cmdC.Parameters.AddWithValue("@FaCSIAAttendanceID", dbNullCheck(Attendance.FaCSIAAttendanceId))

                                    ' ExecuteScalar returns the first column of the first row, or
                                    ' Nothing when the join matches nothing. CLng turns Nothing
                                    ' into 0, so the summary update then filters on ChildID = 0. A
                                    ' DBNull value would throw instead, and the outer handler
                                    ' would catch it.
                                    Dim ChildID As Long = CLng(cmdC.ExecuteScalar())

                                    cmdC.Dispose()


                                    System.Windows.Forms.Application.DoEvents()

                                    Dim UpdSql As String = ""

                                    ' The {0} placeholder adds a suffix to the percentage column
                                    ' only. PartTimeLoading is the same column for every approval
                                    ' type. Example: with percentage 50 and loading 1.5 for the
                                    ' before-school approval, this becomes ", CCBPercentBefore =
                                    ' 50, PartTimeLoading = 1.5".
                                    UpdSql = ", CCBPercent{0} = " & NewCCBPercentage & ", PartTimeLoading = " & NewPartTimeLoading

                                    ' The approval ID chooses which CCBSummary attendance and
                                    ' percentage columns belong to this service. The LDC and OCC
                                    ' approvals share the unsuffixed AttendanceID and CCBPercent
                                    ' columns.
                                    Select Case CCBApprovalID
                                        Case clsCentreDetails.ServiceCCBApprovalIDLDC, clsCentreDetails.ServiceCCBApprovalIDOCC
                                            UpdSql = String.Format(UpdSql, "")
                                            ' ChildID is joined into the text directly.
                                            ' AttendanceID and YearWeek are filled from the two ?
                                            ' placeholders, in that order.
                                            sql = "Update CCBSummary Set AttendanceID = ?" + UpdSql + " Where YearWeek  = ? and ChildID = " + CStr(ChildID)
                                        Case clsCentreDetails.ServiceCCBApprovalIDBSC
                                            UpdSql = String.Format(UpdSql, "Before")
                                            sql = "Update CCBSummary Set AttendanceIDBefore = ?" + UpdSql + " Where YearWeek  = ? and ChildID = " + CStr(ChildID)
                                        Case clsCentreDetails.ServiceCCBApprovalIDASC
                                            UpdSql = String.Format(UpdSql, "After")
                                            sql = "Update CCBSummary Set AttendanceIDAfter =  ?" + UpdSql + " Where YearWeek  = ? and ChildID = " + CStr(ChildID)
                                        Case clsCentreDetails.ServiceCCBApprovalIDVAC
                                            UpdSql = String.Format(UpdSql, "Vac")
                                            sql = "Update CCBSummary Set AttendanceIDVAC =    ?" + UpdSql + " Where YearWeek  = ? and ChildID = " + CStr(ChildID)
                                        Case Else
                                            ' Clearing the ID makes the > "" test below fail, so
                                            ' no summary update runs. Because the parameter is not
                                            ' reset, later attendances in this call also skip the
                                            ' update.
                                            CCBApprovalID = ""
                                    End Select


                                    If CCBApprovalID > "" Then
                                        ' The update uses its own new connection while cn is still
                                        ' open. That connection is disposed on both the success
                                        ' path and the error path.
                                        Dim cmdU As New OleDbCommand(sql, New OleDbConnection(gblConnectionString))
                                        Try
                                            cmdU.Connection.Open()
                                            cmdU.CommandType = CommandType.Text
                                            cmdU.CommandText = sql
                                            ' OleDb binds ? placeholders by position, not by name.
                                            ' The attendance ID must be added first and the
                                            ' year-week second to match the SQL text.
                                            cmdU.Parameters.AddWithValue("@AttendanceID", If(attID, ""))
                                            cmdU.Parameters.AddWithValue("@YearWeek", If(AttendanceYearWeek, ""))
                                            cmdU.ExecuteNonQuery()

                                            System.Windows.Forms.Application.DoEvents()

                                            cmdU.Connection.Dispose()
                                            cmdU.Dispose()

                                        Catch ex As Exception
                                            cmdU.Connection.Dispose()
                                            cmdU.Dispose()
                                            ' The exception passes up through the inner handler to
                                            ' the outer one, which records the message on the
                                            ' matching display rows.
                                            Throw

                                        End Try
                                    End If

                                    ' Display rows are marked synchronized only after the
                                    ' attendance row and the summary update have both succeeded.
                                    ' They receive the service ID even when a blank attID was
                                    ' written to the summary.
                                    For Each dr As dsAttendances.DispAttendencesRow In drA
                                        dr.BeginEdit()
                                        dr.Synchronized = True
                                        dr.AttendanceID = dbNullCheck(Attendance.FaCSIAAttendanceId)
                                        dr.EndEdit()
                                    Next

                                Catch ex As Exception
                                    ' Rethrown so that every failure, whether in the attendance
                                    ' upsert, the child lookup or the summary update, ends up in
                                    ' the single handler below.
                                    Throw
                                End Try
                            Catch ex As Exception
                                ' The error is stored on the matching display rows and the
                                ' exception is not rethrown. The For loop then moves on to the
                                ' next attendance, so one bad record does not stop the rest.
                                ' Changes already committed for this record stay in the database.
                                For Each dr As dsAttendances.DispAttendencesRow In drA
                                    dr.BeginEdit()
                                    dr.Errors = "Synchronization error - " & ex.Message
                                    dr.EndEdit()
                                Next
                            End Try

                        End Using

                    End Using

                End Using


            Next

            ' Still empty when some attendances failed. The caller has to check each row's Errors
            ' value to tell whether everything succeeded.
            Return ""

        ElseIf returnparam IsNot Nothing Then
            ' A reply other than "OK" goes back to the caller as it was received, and no local
            ' rows are changed.
            Return returnparam.ReturnMessage
        Else
            Return ""
        End If

    End Function


End Module
