' Talks to the CCMS attendance and message web services and copies their replies into the local
' OleDb database. Each of the three public functions builds its service client the same way: a
' policy with a username-over-transport assertion, a plain-text username token from
' clsCentreDetails, the URL in gblFaCSIA_URL and a call to SetProxy. The request is then stamped
' with a fresh GUID transaction id and gblSourceSystemCode. Attendance_Synchronize111 queries one
' attendance, inserts or refreshes its CCMSAttendance row, then writes the attendance id, CCB
' percentage and part-time loading into the CCBSummary columns chosen by the approval id.
' Attendances_Cancel sends one cancellation and reports the outcome as a Boolean, while
' RetrieveMessages downloads the message list and stores only messages whose MessageId is not
' already in CCMSMessages.
Imports System.Data.SqlClient
Imports System.Data.OleDb

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Outlook

Imports EVNEFEN.CCMSAttendanceInterface

Imports System.Web
Imports System.Web.Mail

Imports System.Security.Cryptography.X509Certificates

Imports Microsoft.Win32
Imports System.ServiceModel

Imports System.ServiceModel.Security
Imports System.Security.Cryptography


Imports Microsoft.Web.Services3
Imports Microsoft.Web.Services3.Design
Imports Microsoft.Web.Services3.Security.Tokens

Partial Module modCCMS

    ''' <summary>
    ''' Queries CCMS for one attendance and synchronises it locally. It returns the service's
    ''' ReturnMessage whether or not the local writes succeed, so a result of "OK" only shows that
    ''' the query worked. The database is touched only when the message is exactly "OK".
    ''' </summary>
    Public Function Attendance_Synchronize111(CCBApprovalID As String, EnrolmentID As String, AttendanceID As String) As String
        ' Both values are filled from the service reply in either the insert branch or the refresh
        ' branch. They are later written to CCBSummary together with the attendance id.
        Dim CCBPercent As Decimal = 0
        Dim LDCParttimeLoading As Decimal = 0

        Dim AttendanceStatus As String
        Dim YearWeek As String

        Dim CCMSAttendanceID As String

        Dim SQLAttendance As String
        Dim ChildID As Long

        Dim objCommand As OleDbCommand
        Dim strUpdate As String

        Dim p As New Policy()
        p.Assertions.Add(New UsernameOverTransportAssertion())

        Dim svc As New FaCSIAAttendanceInterface()
        Dim Input As New QueryAttendances_Input()
        Dim Output As New QueryAttendances_Output()
        Dim uToken As New UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, PasswordOption.SendPlainText)
        Dim SourceSystemCode As String

        Dim dtAttendance As New DataTable
        Dim strCriteria As String
        Dim arrCriteria() As String
        Dim varCriteria As Object
        Dim i As Integer

        Dim AttendanceItem As Integer

        ' DoEvents lets queued window messages run between the blocking steps, so the form keeps
        ' repainting while the service and database calls run.
        Application.DoEvents()

        ' The client must be fully configured with URL, credential, policy and proxy before
        ' QueryAttendances is called below.
        svc.Url = gblFaCSIA_URL
        svc.SetClientCredential(uToken)
        svc.SetPolicy(p)
        SetProxy(svc)

        ' A new GUID per request gives every service call its own transaction id.
        Input.TransactionId = System.Guid.NewGuid().ToString()
        Input.SourceSystemCode = gblSourceSystemCode
        Input.CCBApprovalId = CCBApprovalID
        Input.FaCSIAAttendanceId = AttendanceID
        Input.FaCSIAEnrolmentId = EnrolmentID
        ' The paging values are sent as zero-padded strings. Only the first element of
        ' ListOfAttendances is ever read below.
        Input.PageSize = "010"
        Input.PageNumber = "001"

        ' This call sits outside any Try, so a transport or SOAP failure propagates to the caller
        ' instead of producing a return message.
        Output = svc.QueryAttendances(Input)

        If Output.ReturnMessage = "OK" Then

            Using cn As OleDb.OleDbConnection = New OleDb.OleDbConnection(gblConnectionString)
                ' The local lookup uses the AttendanceID argument, not the id in the reply.
                ' If(AttendanceID, "") turns Nothing into an empty string so the parameter always
                ' has a value. OleDb binds the ? placeholders by position, and the parameter name
                ' is only a label.
                Using da As OleDbDataAdapter = New OleDbDataAdapter("Select * from CCMSAttendance Where FaCSIAAttendanceId =  ?", cn)
                    da.SelectCommand.Parameters.AddWithValue("@FaCSIAAttendanceId", If(AttendanceID, ""))
                    ' The command builder derives the INSERT and UPDATE commands that da.Update
                    ' uses from this SELECT. For that it needs the table to have a key.
                    Dim cb As New OleDb.OleDbCommandBuilder(da)
                    Using ds As DataSet = New DataSet("tblAttendances")
                        Try
                            cn.Open()
                            ' FillSchema runs before Fill so the DataTable carries the source
                            ' column types and key. The new row and the typed assignments below
                            ' depend on that schema.
                            da.FillSchema(ds, SchemaType.Source, "tblAttendances")
                            da.Fill(ds, "tblAttendances")

                            ' dtAttendanceQuery is not a local variable, so the filled table stays
                            ' reachable after this function returns.
                            dtAttendanceQuery = ds.Tables("tblAttendances")

                            Try
                                Application.DoEvents()

                                CCBPercent = 0
                                LDCParttimeLoading = 0

                                ' With no local row, the whole reply is copied into a new row.
                                ' Otherwise only the status fields are refreshed. An empty
                                ' ListOfAttendances makes the index (0) throw, and the inner Catch
                                ' reports that as "Error Updating Attendances".
                                If dtAttendanceQuery.Rows.Count = 0 Then
                                    Dim dr As DataRow
                                    dr = dtAttendanceQuery.NewRow()

                                    ' Each reply field goes through the conversion helper for its
                                    ' column type. ServiceProviderAttendanceReference,
                                    ' ServiceProviderAttendanceBatchNumber and
                                    ' ClaimedMultipleChildCount are assigned without conversion.
                                    dr.Item("CCBApprovalId") = dbNullCheck(Output.ListOfAttendances(0).CCBApprovalId)
                                    dr.Item("FaCSIAEnrolmentID") = dbNullCheck(Output.ListOfAttendances(0).FaCSIAEnrolmentId)
                                    dr.Item("FaCSIAAttendanceID") = dbNullCheck(Output.ListOfAttendances(0).FaCSIAAttendanceId)
                                    dr.Item("ServiceProviderAttendanceReference") = Output.ListOfAttendances(0).ServiceProviderAttendanceReference
                                    dr.Item("ServiceProviderAttendanceBatchNumber") = Output.ListOfAttendances(0).ServiceProviderAttendanceBatchNumber
                                    dr.Item("WeekEnding") = DateCheck(Output.ListOfAttendances(0).WeekEnding)

                                    dr.Item("FeeForChargedStandardHours") = DecCheck(Output.ListOfAttendances(0).FeeForChargedStandardHours)
                                    dr.Item("FeeForChargedNonStandardHours") = DecCheck(Output.ListOfAttendances(0).FeeForChargedNonStandardHours)
                                    ' The local column FeeForChargedAllStandardHours receives the
                                    ' reply's FeeForAllChargedHours value.
                                    dr.Item("FeeForChargedAllStandardHours") = DecCheck(Output.ListOfAttendances(0).FeeForAllChargedHours)
                                    dr.Item("TotalFee") = DecCheck(Output.ListOfAttendances(0).TotalFee)

                                    dr.Item("ChargedStandardHours") = dbNullCheck(Output.ListOfAttendances(0).ChargedStandardHours)
                                    dr.Item("ChargedNonStandardHours") = dbNullCheck(Output.ListOfAttendances(0).ChargedNonStandardHours)
                                    dr.Item("IncreaseEntitlementReason") = dbNullCheck(Output.ListOfAttendances(0).IncreaseEntitlementReason)
                                    dr.Item("IncreaseHoursReason") = dbNullCheck(Output.ListOfAttendances(0).IncreaseHoursReason)
                                    dr.Item("NumberofAbsences") = NumCheck(Output.ListOfAttendances(0).NumberofAbsences)
                                    dr.Item("ClaimedPeriodsOf24HourCare") = NumCheck(Output.ListOfAttendances(0).ClaimedPeriodsOf24HourCare)
                                    dr.Item("ChargedJFAStandardHours") = dbNullCheck(Output.ListOfAttendances(0).ChargedJFAStandardHours)
                                    dr.Item("ChargedJFANonStandardHours") = dbNullCheck(Output.ListOfAttendances(0).ChargedJFANonStandardHours)

                                    dr.Item("FeeForChargedJFAStandardHours") = DecCheck(Output.ListOfAttendances(0).FeeForChargedJFAStandardHours)
                                    dr.Item("FeeForChargedJFANonStandardHours") = DecCheck(Output.ListOfAttendances(0).FeeForChargedJFANonStandardHours)
                                    dr.Item("FeeForAllChargedJFAHours") = DecCheck(Output.ListOfAttendances(0).FeeForAllChargedJFAHours)

                                    dr.Item("CCBSchoolChild") = dbNullCheck(Output.ListOfAttendances(0).CCBSchoolChild)

                                    dr.Item("ClaimedMultipleChildCount") = Output.ListOfAttendances(0).ClaimedMultipleChildCount

                                    dr.Item("NominatedHours") = dbNullCheck(Output.ListOfAttendances(0).NominatedHours)

                                    dr.Item("AttendanceStatus") = dbNullCheck(Output.ListOfAttendances(0).AttendanceStatus)
                                    dr.Item("CCBPaymentStatus") = dbNullCheck(Output.ListOfAttendances(0).CCBPaymentStatus)
                                    dr.Item("JFAPaymentStatus") = dbNullCheck(Output.ListOfAttendances(0).JFAPaymentStatus)
                                    dr.Item("CentrelinkInterfaceStatus") = dbNullCheck(Output.ListOfAttendances(0).CentrelinkInterfaceStatus)

                                    dr.Item("CCBTotalFeeReduction") = DecCheck(Output.ListOfAttendances(0).CCBTotalFeeReduction)
                                    dr.Item("CCRTotalFeeReduction") = DecCheck(Output.ListOfAttendances(0).CCRTotalFeeReduction)
                                    dr.Item("CCBAdjustments") = DecCheck(Output.ListOfAttendances(0).CCBAdjustments)
                                    dr.Item("CCBPayToService") = DecCheck(Output.ListOfAttendances(0).CCBPayToService)
                                    dr.Item("JFATotalEntitlement") = DecCheck(Output.ListOfAttendances(0).JFATotalEntitlement)
                                    dr.Item("JFAAdjustments") = DecCheck(Output.ListOfAttendances(0).JFAAdjustments)
                                    dr.Item("JFAPayToService") = DecCheck(Output.ListOfAttendances(0).JFAPayToService)
                                    dr.Item("CCBTotalHours") = dbNullCheck(Output.ListOfAttendances(0).CCBTotalHours)
                                    dr.Item("JFATotalHours") = dbNullCheck(Output.ListOfAttendances(0).JFATotalHours)

                                    dr.Item("CCBType") = dbNullCheck(Output.ListOfAttendances(0).CCBType)
                                    dr.Item("CCBMethod") = dbNullCheck(Output.ListOfAttendances(0).CCBMethod)
                                    dr.Item("CCBPercentage") = DecCheck(Output.ListOfAttendances(0).CCBPercentage)
                                    ' The percentage is kept in a local as well as the row because
                                    ' it is written to CCBSummary after the row is saved.
                                    CCBPercent = DecCheck(Output.ListOfAttendances(0).CCBPercentage)

                                    dr.Item("CCBStandardHoursFeeReduction") = DecCheck(Output.ListOfAttendances(0).CCBStandardHoursFeeReduction)
                                    dr.Item("CCBNonStandardHoursFeeReduction") = DecCheck(Output.ListOfAttendances(0).CCBNonStandardHoursFeeReduction)
                                    dr.Item("CCBStandardHours") = DecCheck(Output.ListOfAttendances(0).CCBStandardHours)
                                    dr.Item("CCBNonStandardHours") = dbNullCheck(Output.ListOfAttendances(0).CCBNonStandardHours)

                                    dr.Item("CCBCalculationDetails") = dbNullCheck(Output.ListOfAttendances(0).CCBCalculationDetails)
                                    dr.Item("CCBIneligible") = dbNullCheck(Output.ListOfAttendances(0).CCBIneligible)
                                    dr.Item("CCBIneligibleReason") = dbNullCheck(Output.ListOfAttendances(0).CCBIneligibleReason)
                                    dr.Item("CCBLDCPartTimeRate") = DecCheck(Output.ListOfAttendances(0).CCBLDCPartTimeRate)

                                    ' The part-time rate is kept for the CCBSummary
                                    ' PartTimeLoading column, the same way as CCBPercent.
                                    LDCParttimeLoading = DecCheck(Output.ListOfAttendances(0).CCBLDCPartTimeRate)
                                    dr.Item("CCBNumberofAbsencesPaid") = NumCheck(Output.ListOfAttendances(0).CCBNumberofAbsencesPaid)
                                    dr.Item("CCBPeriodof24HourCarePaid") = NumCheck(Output.ListOfAttendances(0).CCBPeriodof24HourCarePaid)
                                    dr.Item("CCBMultipleChildCount") = NumCheck(Output.ListOfAttendances(0).CCBMultipleChildCount)
                                    dr.Item("JFAStandardHoursEntitlement") = DecCheck(Output.ListOfAttendances(0).JFAStandardHoursEntitlement)
                                    dr.Item("JFANonStandardHoursEntitlement") = DecCheck(Output.ListOfAttendances(0).JFANonStandardHoursEntitlement)
                                    dr.Item("JFAStandardHours") = dbNullCheck(Output.ListOfAttendances(0).JFAStandardHours)
                                    dr.Item("JFANonStandardHours") = dbNullCheck(Output.ListOfAttendances(0).JFANonStandardHours)

                                    dr.Item("JFACalculationDetails") = dbNullCheck(Output.ListOfAttendances(0).JFACalculationDetails)
                                    dr.Item("JFAIneligible") = dbNullCheck(Output.ListOfAttendances(0).JFAIneligible)
                                    dr.Item("JFAIneligibleReason") = dbNullCheck(Output.ListOfAttendances(0).JFAIneligibleReason)

                                    dr.Item("YTDAbsences") = NumCheck(Output.ListOfAttendances(0).YTDAbsences)
                                    dr.Item("CentrelinkProcessedDate") = DateCheck(Output.ListOfAttendances(0).CentrelinkProcessedDate)
                                    dr.Item("CCBRecovery") = dbNullCheck(Output.ListOfAttendances(0).CCBRecovery)

                                    dtAttendanceQuery.Rows.Add(dr)

                                    ' The insert is sent immediately, so the join query below can
                                    ' find this attendance on the same open connection.
                                    da.Update(ds, "tblAttendances")
                                    ds.Tables("tblAttendances").AcceptChanges()

                                Else
                                    ' Only four columns are refreshed here, and the fee and hour
                                    ' columns keep the values stored on insert.
                                    ' CentrelinkProcessedDate passes through dbNullCheck here,
                                    ' while the insert branch uses DateCheck.
                                    With dtAttendanceQuery.Rows(0)
                                        .Item("AttendanceStatus") = dbNullCheck(Output.ListOfAttendances(0).AttendanceStatus)
                                        .Item("CCBPaymentStatus") = dbNullCheck(Output.ListOfAttendances(0).CCBPaymentStatus)
                                        .Item("CentrelinkInterfaceStatus") = dbNullCheck(Output.ListOfAttendances(0).CentrelinkInterfaceStatus)
                                        .Item("CentrelinkProcessedDate") = dbNullCheck(Output.ListOfAttendances(0).CentrelinkProcessedDate)

                                        da.Update(ds, "tblAttendances")
                                        ds.Tables("tblAttendances").AcceptChanges()

                                        ' These values are read after the refresh, so the summary
                                        ' gets the reply's current values even when the row
                                        ' already existed.
                                        CCBPercent = DecCheck(Output.ListOfAttendances(0).CCBPercentage)
                                        LDCParttimeLoading = DecCheck(Output.ListOfAttendances(0).CCBLDCPartTimeRate)

                                    End With
                                End If

                                ' The status comes from the service reply, not from the stored
                                ' row.
                                AttendanceStatus = dbNullCheck(Output.ListOfAttendances(0).AttendanceStatus)
                                ' The reply's WeekEnding is converted to the YearWeek value that,
                                ' together with ChildID, picks the CCBSummary row.
                                YearWeek = clsYearWeekDates.GetYWFromDate(DateCheck(Output.ListOfAttendances(0).WeekEnding))
                                ' Only these three statuses link the attendance to the weekly
                                ' summary. Any other status writes an empty id, so the summary's
                                ' attendance column is blanked.
                                If AttendanceStatus = "Processed" Or AttendanceStatus = "Processing" Or AttendanceStatus = "Submitted" Then
                                    CCMSAttendanceID = dbNullCheck(Output.ListOfAttendances(0).FaCSIAAttendanceId)
                                Else
                                    CCMSAttendanceID = ""
                                End If

                                ' The join runs from the attendance through CCMSEnrolments to
                                ' Children to find the child. Both branches above make sure the
                                ' attendance row exists locally first, but the enrolment and child
                                ' rows must also exist for a match.
                                SQLAttendance = "SELECT CCMSEnrolments.ChildID FROM (CCMSAttendance INNER JOIN CCMSEnrolments ON CCMSAttendance.FaCSIAEnrolmentID = CCMSEnrolments.FaCSIAEnrolmentID) INNER JOIN Children ON CCMSEnrolments.ChildID = Children.ID  Where CCMSAttendance.FaCSIAAttendanceID = ? "

                                Dim cmd As OleDbCommand = New OleDbCommand(SQLAttendance, cn)
                                cmd.CommandType = CommandType.Text
                                cmd.CommandText = SQLAttendance
                                cmd.Parameters.AddWithValue("@FaCSIAAttendanceID", If(AttendanceID, ""))
                                ' If the join finds no row, ExecuteScalar returns Nothing and CLng
                                ' turns it into 0. The update then targets ChildID 0.
                                ChildID = CLng(cmd.ExecuteScalar())
                                cmd.Dispose()

                                Application.DoEvents()

                                strCriteria = ""
                                ' The {0} slot picks the percentage column. LDC gives ",
                                ' CCBPercent = ?, PartTimeLoading = ?", BSC gives
                                ' CCBPercentBefore, ASC gives CCBPercentAfter and VAC gives
                                ' CCBPercentVac. All four share the PartTimeLoading column.
                                strCriteria = ", CCBPercent{0} = ?, PartTimeLoading = ?"
                                ' The argument is compared with the service approval ids held in
                                ' clsCentreDetails. VB uses the first matching Case, so if two of
                                ' those ids are equal the earlier column set wins.
                                Select Case CCBApprovalID

                                    Case clsCentreDetails.ServiceCCBApprovalIDLDC
                                        strCriteria = String.Format(strCriteria, "")
                                        SQLAttendance = "Update CCBSummary Set AttendanceID = ?" & strCriteria & " Where YearWeek  = ? and ChildID = ?"
                                    Case clsCentreDetails.ServiceCCBApprovalIDBSC
                                        strCriteria = String.Format(strCriteria, "Before")
                                        SQLAttendance = "Update CCBSummary Set AttendanceIDBefore = ?" & strCriteria & " Where YearWeek  = ? and ChildID = ?"
                                    Case clsCentreDetails.ServiceCCBApprovalIDASC
                                        strCriteria = String.Format(strCriteria, "After")
                                        SQLAttendance = "Update CCBSummary Set AttendanceIDAfter =  ?" & strCriteria & " Where YearWeek  = ? and ChildID = ?"
                                    Case clsCentreDetails.ServiceCCBApprovalIDVAC
                                        strCriteria = String.Format(strCriteria, "Vac")
                                        SQLAttendance = "Update CCBSummary Set AttendanceIDVAC =    ?" & strCriteria & " Where YearWeek  = ? and ChildID = ?"
                                    Case Else
                                        ' An approval id that matches no service is cleared, so
                                        ' the summary update below is skipped.
                                        CCBApprovalID = ""
                                End Select

                                ' The comparison > "" is true for any non-empty string, which here
                                ' means one of the four cases matched.
                                If CCBApprovalID > "" Then
                                    ' Errors in the summary update are shown in a message box. The
                                    ' caller still gets the service's return message.
                                    Try
                                        ' The update uses its own connection, separate from cn.
                                        ' That connection is opened here and disposed in the
                                        ' Finally block.
                                        objCommand = New OleDbCommand(SQLAttendance, New OleDbConnection(gblConnectionString))
                                        objCommand.Connection.Open()

                                        objCommand.CommandType = CommandType.Text
                                        objCommand.CommandText = SQLAttendance
                                        ' The parameters must be added in the same order as the ?
                                        ' placeholders: attendance id, percentage, loading,
                                        ' YearWeek, then ChildID.
                                        objCommand.Parameters.AddWithValue("@AttendanceID", If(CCMSAttendanceID, ""))
                                        objCommand.Parameters.AddWithValue("@CCBPercent", CCBPercent)
                                        objCommand.Parameters.AddWithValue("@PartTimeLoading", LDCParttimeLoading)
                                        objCommand.Parameters.AddWithValue("@YearWeek", If(YearWeek, ""))
                                        objCommand.Parameters.AddWithValue("@ChildID", ChildID)

                                        objCommand.ExecuteNonQuery()

                                        Application.DoEvents()

                                    Catch ex As Exception
                                        MsgBox(ex.Message, , "Error Updating Attendances")
                                    Finally
                                        ' The guard covers the case where objCommand was never
                                        ' assigned because the constructor threw.
                                        If objCommand IsNot Nothing Then
                                            objCommand.Connection.Dispose()
                                            objCommand.Dispose()
                                        End If
                                    End Try
                                End If


                            Catch ex As Exception
                                ' This catches any failure while handling the reply, including the
                                ' insert or refresh and the child lookup, so the summary update is
                                ' not attempted.
                                MsgBox(ex.Message, , "Error Updating Attendances")
                            End Try

                        Catch ex As Exception
                            ' The outer catch covers opening cn and the schema and data fills.
                            MsgBox(ex.Message, , "CCMS System Not Available")
                        End Try

                    End Using

                End Using
            End Using

        End If

        ' The service message is returned even if a local step failed and was reported in a
        ' message box.
        Return Output.ReturnMessage

    End Function

    ''' <summary>
    ''' Sends a single attendance cancellation. It returns True unless the service rejects it or the
    ''' call throws, and in either failure case the reason is shown in a message box.
    ''' </summary>
    Public Function Attendances_Cancel(CCBApprovalID As String, FaCSIAEnrolmentID As String, FaCSIAAttendanceID As String) As Boolean

        Dim p As New Policy()
        p.Assertions.Add(New UsernameOverTransportAssertion())

        Dim svc As New CCMSAttendanceInterface.FaCSIAAttendanceInterface()
        Dim Input As New CCMSAttendanceInterface.CancelAttendance_Input()
        Dim Output As New CCMSAttendanceInterface.CancelAttendance_Output()
        Dim uToken As New UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, PasswordOption.SendPlainText)

        svc.Url = gblFaCSIA_URL
        svc.SetClientCredential(uToken)
        svc.SetPolicy(p)
        SetProxy(svc)

        Input.TransactionId = System.Guid.NewGuid().ToString()
        Input.SourceSystemCode = gblSourceSystemCode

        ' A one-element array is built, and only element 0 is sent as the request's
        ' AttendanceCancellation.
        Dim cancelLists(0) As AttendanceCancellation
        cancelLists(0) = New AttendanceCancellation() With
              {
                   .CCBApprovalId = CCBApprovalID,
                   .FaCSIAEnrolmentId = FaCSIAEnrolmentID,
                   .FaCSIAAttendanceId = FaCSIAAttendanceID
              }

        Dim AuthorisedPersonFirstName As String = Nothing
        Dim AuthorisedPersonLastName As String = Nothing
        Dim AuthorisedPersonId As String = Nothing

        ' This runs before the authorised-person fields are copied from clsCentreDetails into the
        ' request. The three locals declared above are not what gets sent.
        SetAuthorisedPersonDetails(CCBApprovalID, AuthorisedPersonId)

        Input.AttendanceCancellation = cancelLists(0)
        Input.AttendanceCancellation.AuthorisedPersonFirstName = clsCentreDetails.AuthorisedPersonnelFirstName
        Input.AttendanceCancellation.AuthorisedPersonLastName = clsCentreDetails.AuthorisedPersonnelLastName
        Input.AttendanceCancellation.AuthorisedPersonId = clsCentreDetails.AuthorisedPersonnelID

        ' The result starts as True and is cleared on either failure path.
        returnMessage = True

        Try

            Output = svc.CancelAttendance(Input)

            ' A ReturnCode above zero is treated as a rejection, and the service's message is
            ' shown. A ReturnCode of zero or below leaves the result True.
            If Output.ReturnCode > 0 Then
                MsgBox(Output.ReturnMessage, , "Error with Attendance Cancellation")
                returnMessage = False
            End If

        Catch ex As Exception
            ' Transport and SOAP exceptions are reported separately from service rejections, and
            ' both yield False.
            MsgBox(ex.Message, , "Error with Transmission of Attendance")
            returnMessage = False
        End Try

        Return returnMessage

    End Function

    ''' <summary>
    ''' The result is set through the function name. The Exit Function paths below leave it at the
    ''' default, False.
    ''' </summary>
    Public Function RetrieveMessages(SelectedCCBApprovalID As String, TOC As String) As Boolean
        '==============================================================================================
        '===    PROCEDURE: RetrieveMessages()
        '===    INPUT: CCB APPROVAL ID, MESSAGE BOX TITLE
        '===    PERFORMS: GETS LIST OF MESSAGES FOR SPECIFIED CCB FROM CCMS AND STORES THE NEW ONES
        '===    RETURNS: TRUE IF THE MESSAGES WERE RETRIEVED
        '=============================================================================================

        Dim p As New Policy()
        p.Assertions.Add(New Microsoft.Web.Services3.Design.UsernameOverTransportAssertion())

        Dim message As New CCMSMessageInterface.FaCSIAMessageInterface()
        Dim retrieveMessagesInput As New CCMSMessageInterface.RetrieveMessages_Input()
        Dim retrieveMessagesOutput As New CCMSMessageInterface.RetrieveMessages_Output()
        Dim msg As New CCMSMessageInterface.Message()
        Dim uToken As New Microsoft.Web.Services3.Security.Tokens.UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, PasswordOption.SendPlainText)

        Dim s As Integer

        Dim cn As OleDbConnection
        Dim cmd As OleDbCommand
        Dim da As OleDbDataAdapter
        Dim By As Integer

        Dim dt As DataTable
        Dim newTr As DataRow
        Dim SQLTrans As String
        Dim dr As DataRow
        Dim NumNewTans As Integer


        Try
            message.SetClientCredential(uToken)

            ' authenticate to the URL
            message.Url = gblFaCSIA_URL
            message.SetClientCredential(uToken)
            message.SetPolicy(p)
            SetProxy(message)

            ' We have access, so set up the parameter required to get all messages and generate a GUID for the transaction
            retrieveMessagesInput.TransactionId = System.Guid.NewGuid().ToString()
            retrieveMessagesInput.SourceSystemCode = gblSourceSystemCode
            retrieveMessagesInput.CCBApprovalId = SelectedCCBApprovalID

            ' request all messages from the message store, not only the new ones
            retrieveMessagesInput.OnlyNewMessages = "N"
            ' Only one call is made, with a page size of 30 and no page number. Whatever comes
            ' back in ListOfMessages is processed.
            retrieveMessagesInput.PageSize = 30

            SetProxy(message)
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Function
        End Try

        ' invoke the RetrieveMessages model method to return the messages
        Try
            ' A failed call is both shown to the user and written through LogProxy before the
            ' function exits with False.
            retrieveMessagesOutput = message.RetrieveMessages(retrieveMessagesInput)
        Catch ex As Exception
            MsgBox(ex.Message)
            LogProxy("Error retrieving message" & ex.Message)
            Exit Function
        End Try

        ' The connection is opened before the reply is checked, and it is disposed at the end on
        ' both paths.
        cn = New OleDbConnection(gblConnectionString)

        cn.Open()
        NumNewTans = 0

        ' check return message from CCMS, it will be a success or fail message
        If retrieveMessagesOutput.ReturnMessage.ToString() <> "OK" Then
            ' Any reply other than "OK" is reported as no new messages. The result stays False
            ' because it is never set True on this path.
            MsgBox("No New Messages ", MsgBoxStyle.Information, TOC)
        Else

            ' The result is set True before storing, and a storage error later resets it to False.
            RetrieveMessages = True
            '   make sure none of the new messages are already in CCMSMessages
            da = New OleDbDataAdapter("Select * From CCMSMessages ", cn)

            ' The whole CCMSMessages table is loaded so duplicates can be checked in memory. This
            ' load grows with the table.
            Using da
                Dim cb As New OleDbCommandBuilder(da)
                Using ds As DataSet = New DataSet("Messages")

                    da.FillSchema(ds, SchemaType.Source, "CCMSMessages")
                    da.Fill(ds, "CCMSMessages")

                    dt = ds.Tables("CCMSMessages")

                    Try
                        For By = 0 To retrieveMessagesOutput.ListOfMessages.Length - 1

                            Dim info() As DataRow
                            ' The MessageId is matched as a quoted string literal, and any match
                            ' means the message is already stored and is skipped. A message
                            ' repeated within one reply is also skipped, because its first copy
                            ' was already added to dt.
                            info = dt.Select("MessageId = '" & retrieveMessagesOutput.ListOfMessages(By).MessageId & "'")

                            If info.Length = 0 Then
                                newTr = dt.NewRow()

                                newTr.Item("CCBApprovalID") = retrieveMessagesOutput.ListOfMessages(By).CCBApprovalId
                                newTr.Item("MessageID") = retrieveMessagesOutput.ListOfMessages(By).MessageId
                                newTr.Item("Generated") = retrieveMessagesOutput.ListOfMessages(By).Generated
                                newTr.Item("Source") = retrieveMessagesOutput.ListOfMessages(By).Source
                                newTr.Item("SourceID") = retrieveMessagesOutput.ListOfMessages(By).SourceId
                                newTr.Item("Type") = retrieveMessagesOutput.ListOfMessages(By).Type
                                newTr.Item("DateofEffect") = retrieveMessagesOutput.ListOfMessages(By).DateOfEffect
                                newTr.Item("Comments") = retrieveMessagesOutput.ListOfMessages(By).Comments

                                ' DateReceived records the local clock at the time of storing, not
                                ' a value from the service.
                                newTr.Item("DateReceived") = Date.Now()

                                dt.Rows.Add(newTr)

                                ' Each new row is saved as soon as it is added. Messages stored
                                ' before an exception therefore stay saved and are counted.
                                da.Update(ds, "CCMSMessages")
                                ds.Tables("CCMSMessages").AcceptChanges()
                                NumNewTans = NumNewTans + 1

                            End If

                        Next

                    Catch Ex As Exception
                        ' An error stops the loop and makes the result False, but the rows saved
                        ' so far are kept and the count below is still shown.
                        RetrieveMessages = False
                        MsgBox(Ex.Message & " " & Ex.Source)
                    End Try

                    dt.Dispose()


                End Using


            End Using
            ' The count covers only rows actually inserted. For example, a reply of 5 messages
            ' where 2 are already stored reports "3 New Messages".
            MsgBox(NumNewTans & " New Messages have been Received  ", MsgBoxStyle.Information, TOC)

        End If

        ' This disposes the connection opened above, which the adapter used for both the fill and
        ' the inserts.
        cn.Dispose()


    End Function


End Module
