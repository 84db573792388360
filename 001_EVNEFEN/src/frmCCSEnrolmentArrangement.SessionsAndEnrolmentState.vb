' Turns the rows of a week grid into EnrolmentSession objects, writes enrolment results and child
' or guardian corrections back to the database, and sets which form controls may be edited. The
' form-level fields are shared state: enrolmentGUID keys every enrolment write and delete,
' childGuid and familyGuid key the child and family updates, and enrolmentDataRow and
' childDatatable supply the values the form displays. Every SQL statement is built by string
' formatting, with single quotes doubled in text values and dates written as #yyyy-MM-dd#
' literals. childGuid must be set before LoadBookingsTemplate runs, and childDatatable must be
' filled before FillGuardianDetails runs.
Imports VALLANOR.CCS.Client.Entities.Enrolments
Imports VALLANOR.CCS.Client.Entities.Enrolments.Responses

Partial Public Class frmCCSEnrolmentArrangement
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' childGuid is used by LoadBookingsTemplate and the child update, and familyGuid by the
    ''' guardian update. An empty enrolmentID makes ChangeStateOfEnrolmentStartDate leave the start
    ''' date as it is.
    ''' </summary>
    Private childGuid, familyGuid, enrolmentID As String
    ''' <summary>
    ''' Key of the CCSEnrolments and CCsEnrolmentSessions rows. SaveEnrolmentDetails writes nothing
    ''' while it is Nothing.
    ''' </summary>
    Private enrolmentGUID As String
    ''' <summary>
    ''' Only the first row is read, as the fallback source of guardian name, CRN and date of birth.
    ''' </summary>
    Private childDatatable As DataTable
    Private bookingDataTable As DataTable
    ''' <summary>
    ''' The stored enrolment row. Its individual* columns take priority over childDatatable, and its
    ''' latestStatus column decides whether the start date is locked.
    ''' </summary>
    Private enrolmentDataRow As DataRow

    Friend WithEvents txtEnrolmentID As TextBox
    Friend WithEvents cboxNoticeType As ComboBox
    Friend WithEvents cboxArrangementType As ComboBox
    Friend WithEvents txtChildCRN As TextBox
    Friend WithEvents lblChildCRN As Label
    Friend WithEvents txtChildDateOfBirth As TextBox
    Friend WithEvents lblChildDateOfBirth As Label
    Friend WithEvents txtChildLastName As TextBox
    Friend WithEvents txtChildFirstName As TextBox
    Friend WithEvents cboxSessionIndicator As ComboBox
    Friend WithEvents rbtnWeek1 As RadioButton
    Friend WithEvents rbtnWeek2 As RadioButton
    Friend WithEvents txtIndividualFirstName As TextBox
    Friend WithEvents txtIndividualLastName As TextBox
    Friend WithEvents lblIndividualDateOfBirth As Label
    Friend WithEvents txtIndividualDateOfBirth As TextBox
    Friend WithEvents lblIndividualCRN As Label
    Friend WithEvents txtIndividualCRN As TextBox
    Friend WithEvents txtEndDate As TextBox
    Friend WithEvents txtStartDate As TextBox
    Friend WithEvents lkUnlockStartDate As LinkLabel

    ''' <summary>
    ''' Acts only on record rows that are bound to a DataRowView, so group or header rows are
    ''' ignored. Delete marks the row as deleted in its DataTable.
    ''' </summary>
    Private Sub DeleteRow(ByVal [week] As String, ByVal gr As Janus.Windows.GridEX.GridEXRow)
        If gr.RowType = Janus.Windows.GridEX.RowType.Record AndAlso gr.DataRow IsNot Nothing Then
            DirectCast(gr.DataRow, DataRowView).Row.Delete()
            IsFormChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Builds one EnrolmentSession per grid data row. Each cell goes through String.Format("{0}"),
    ''' so a DBNull becomes an empty string, and a failed parse leaves the default value. For
    ''' example, a ROUTIN row with startTime "7:30 AM" gets StartTime 07:30:00, and its
    ''' HoursInCasualSession is forced to 0.
    ''' </summary>
    Private Function GetSessionList(ByVal gridWeek As Janus.Windows.GridEX.GridEX, ByVal sessionIndicator As String) As List(Of EnrolmentSession)
        Dim result As New List(Of EnrolmentSession)
        For Each item As DataRowView In gridWeek.GetDataRows().Select(Function(r) r.DataRow)
            Dim enrolmentSession As New EnrolmentSession
            Dim sessionType As String = String.Format("{0}", item("sessionType"))
            enrolmentSession.SessionType = sessionType
            ' The cycle week number is copied only for ROUTIN sessions, and only when the session
            ' indicator is not "C".
            If (sessionIndicator <> "C") AndAlso (sessionType = "ROUTIN") Then enrolmentSession.CycleWeekNumber = NumCheck(item("cycleWeekNumber"))
            enrolmentSession.SessionUnitOfMeasure = String.Format("{0}", item("sessionUnitOfMeasure"))
            If enrolmentSession.SessionType = "ROUTIN" Then
                Dim time As DateTime
                ' Only the time-of-day part of the parsed value is kept. An unparsable time leaves
                ' StartTime or EndTime unassigned.
                If DateTime.TryParse(String.Format("{0}", item("startTime")), time) Then enrolmentSession.StartTime = time.TimeOfDay
                If DateTime.TryParse(String.Format("{0}", item("endTime")), time) Then enrolmentSession.EndTime = time.TimeOfDay
                enrolmentSession.SessionDay = String.Format("{0}", item("sessionDay"))
                enrolmentSession.HoursInCasualSession = 0
            Else
                ' Any sessionType other than ROUTIN is treated as casual and takes a description
                ' instead of a day and times.
                enrolmentSession.CasualSessionDescription = String.Format("{0}", item("casualSessionDescription"))
                ' Hours are read only when the unit is SESSIO. For any other unit,
                ' HoursInCasualSession keeps its default.
                If enrolmentSession.SessionUnitOfMeasure = "SESSIO" Then
                    Dim hoursInSession As Decimal
                    Decimal.TryParse(String.Format("{0}", item("hoursInCasualSession")), hoursInSession)
                    enrolmentSession.HoursInCasualSession = hoursInSession
                End If
            End If
            Dim amount As Decimal
            ' An empty or non-numeric standardAmount becomes 0.
            Decimal.TryParse(String.Format("{0}", item("standardAmount")), amount)
            enrolmentSession.StandardAmount = amount
            result.Add(enrolmentSession)
        Next item
        Return result
    End Function

    Private Sub DeleteAll(ByVal gridWeek As Janus.Windows.GridEX.GridEX, ByVal [week] As String)
        ' Removes every data row shown in the grid. IsFormChanged is set even when the grid held
        ' no rows.
        For Each DRow As DataRow In gridWeek.GetDataRows().Select(Function(r) DirectCast(r.DataRow, DataRowView).Row)
            DRow.Delete()
        Next
        IsFormChanged = True
    End Sub

    ''' <summary>
    ''' Status and reason come from enrolment.Status and ReasonCode. When Status is empty, they come
    ''' from the Statuses entry with the latest TimeStamp instead. Any exception raised while
    ''' building or running the update is shown as an "Unsuccessful" message rather than propagated.
    ''' </summary>
    Public Sub SaveEnrolmentDetails(ByVal enrolment As Enrolment)
        Try
            Dim s = enrolment?.Statuses?.OrderByDescending(Function(st) st.TimeStamp).FirstOrDefault()
            Dim status As String = If(String.IsNullOrEmpty(enrolment.Status), s.Status, enrolment.Status)
            Dim reason As String = If(String.IsNullOrEmpty(enrolment.Status), s.Reason, enrolment.ReasonCode)

            ' The last-updated time is stored in UTC, falling back to the current UTC time when
            ' absent. lastEnrolmentSubmittedTime, by contrast, takes the local Date.Now.
            Dim enrolmentDate As DateTime = If(enrolment.LastUpdatedDateTime?.UtcDateTime, DateTime.UtcNow)

            Dim enrolmentEndDate As Nullable(Of DateTime) = enrolment.EnrolmentEndDate
            Dim arrangementEndDate As Nullable(Of DateTime) = enrolment.ArrangementEndDate
            Dim arrangementStartDate As DateTime = enrolment.ArrangementStartDate

            ' Missing end dates are written as SQL null. A start date equal to Nothing
            ' (DateTime.MinValue) is also written as null rather than as a date literal.
            Dim query As String = String.Format("Update CCSEnrolments 
                                            Set LatestStatus = '{0}'
                                               ,LatestStatusReason = '{1}'
                                               ,LatestStatusDateTime = #{2:yyyy-MM-dd HH:mm:ss}#
                                               ,lastEnrolmentSubmittedTime = #{3:yyyy-MM-dd HH:mm:ss}#
                                               ,occurrenceNumber = {4}
                                               ,enrolmentEndDate = {5} 
                                               ,arrangementEndDate = {6} 
                                               ,arrangementStartDate = {7} 
                                         Where EnrolmentGuid = '{8}'", Replace(status, "'", "''"), Replace(reason, "'", "''"), enrolmentDate, [Date].Now,
            NumCheck(enrolment.OccurrenceNumber),
            If(enrolmentEndDate.HasValue, $"#{enrolmentEndDate:yyyy-MM-dd}#", "null"),
            If(arrangementEndDate.HasValue, $"#{arrangementEndDate:yyyy-MM-dd}#", "null"),
            If(arrangementStartDate = Nothing, "null", $"#{arrangementStartDate:yyyy-MM-dd}#"), enrolmentGUID)

            ' The query text is built first but runs only when an enrolment GUID is known.
            If enrolmentGUID Is Nothing Then Exit Sub
            gblDBConnector.ExecuteNonQuery(query)
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        End Try
    End Sub

    Private Sub LoadBookingsTemplate()
        ' Each template row takes its times from the joined Sessions row when Start or Finish is
        ' set, and otherwise keeps its own. The inner join drops templates without a matching
        ' session, and Visible = -1 keeps only visible sessions. Rows are ordered by day of week.
        Dim sqlQuery As String = String.Format("Select bt.*,
	                                            IIf(s.Start Is Null, bt.SessionTimeIn, s.Start) as SessionTimeIn,
	                                            IIf(s.Finish Is Null, bt.SessionTimeOut, s.Finish) as SessionTimeOut
                                            From BookingsTemplate as bt
                                            Inner Join Sessions as s On bt.SessionGuid = s.SessionsGuid
                                            Where ChildGuid = '{0}' and s.Visible = -1
                                            Order By bt.DayOfWeekNo", childGuid)
        bookingDataTable = gblDBConnector.GetDataTable(sqlQuery)
    End Sub

    Private Sub btnDeleteEnrolment_Click(sender As Object, e As EventArgs) Handles btnDeleteEnrolment.Click
        ' A non-empty enrolment ID means the enrolment was submitted, and only a super user may
        ' delete it then.
        If Not clsCentreDetails.IsSuperUser AndAlso Not String.IsNullOrEmpty(txtEnrolmentID.Text) Then
            Me.ShowErrorMessage("Submitted enrolment can not be deleted. Call us if you need help.", "Unsuccessful")
            Exit Sub
        End If
        If Me.ShowConfirm("Are you sure?", "Confirmation") = DialogResult.Yes Then
            ' The enrolment row and its sessions are both removed by the same GUID. IsFormChanged
            ' is then reset before Close, since the tracked record no longer exists.
            gblDBConnector.ExecuteNonQuery($"Delete From CCSEnrolments Where EnrolmentGuid = '{enrolmentGUID}'")
            gblDBConnector.ExecuteNonQuery($"Delete From CCsEnrolmentSessions Where EnrolmentGuid = '{enrolmentGUID}'")
            IsFormChanged = False
            Close()
        End If
    End Sub

    Private Sub btnReenrol_Click(sender As Object, e As EventArgs) Handles btnReenrol.Click
        ' Tag holds the start date to compare against, so re-enrolling needs a different start
        ' date in the box.
        If txtStartDate.Text = txtStartDate.Tag Then
            Me.ShowErrorMessage("The Start Date should be changed first.", "Unsuccessful")
            Exit Sub
        End If
        ' Clearing the end date and forcing notice type 200A must happen before
        ' SubmitEnrolment(True) reads the controls.
        txtEndDate.Text = String.Empty ' force edit 
        cboxNoticeType.SelectedValue = "200A" ' force use this notice type for re-enrolling after unenrolling 
        SubmitEnrolment(True)
    End Sub

    Private Sub lkUnlockStartDate_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lkUnlockStartDate.LinkClicked
        MessageBox.Show("If you already upload session reports, changing the start date might affect previous payments for this enrolment.")
        ' Unlocking the field also undoes the read-only state that ChangeStateOfEnrolmentStartDate
        ' sets.
        txtStartDate.ReadOnly = False
    End Sub

    Private Sub FillGuardianDetails()
        If childDatatable.Rows.Count > 0 Then
            ' For each field, a non-empty value from enrolmentDataRow wins, otherwise the first
            ' child row's family or guardian column is used. A Nothing enrolmentDataRow
            ' interpolates to an empty string, so the fallback applies. Dates are shown as
            ' dd/MM/yyyy.
            Dim guardianFirstName As String = If(String.IsNullOrEmpty($"{enrolmentDataRow?("individualFirstName")}"), $"{childDatatable.Rows(0)("GuardiansFirstName")}", $"{enrolmentDataRow?("individualFirstName")}")
            Dim guardianLastName As String = If(String.IsNullOrEmpty($"{enrolmentDataRow?("individualLastName")}"), $"{childDatatable.Rows(0)("GuardiansSurname")}", $"{enrolmentDataRow?("individualLastName")}")
            Dim guardianCrn As String = If(String.IsNullOrEmpty($"{enrolmentDataRow?("individualCRN")}"), $"{childDatatable.Rows(0)("FamiliesCRN")}", $"{enrolmentDataRow?("individualCRN")}")
            Dim guardianDOB As String = If(String.IsNullOrEmpty($"{enrolmentDataRow?("individualDateOfBirth")}"), $"{childDatatable.Rows(0)("GuardiansDOB"):dd/MM/yyyy}", $"{enrolmentDataRow?("individualDateOfBirth"):dd/MM/yyyy}")

            txtIndividualFirstName.Text = guardianFirstName
            txtIndividualLastName.Text = guardianLastName
            txtIndividualCRN.Text = guardianCrn
            txtIndividualDateOfBirth.Text = guardianDOB

            ' Names stay locked. Date of birth stays editable while either the date of birth or
            ' the CRN is blank, and the CRN stays editable only while it is blank.
            txtIndividualFirstName.Enabled = False
            txtIndividualLastName.Enabled = False
            txtIndividualDateOfBirth.Enabled = (String.IsNullOrWhiteSpace(txtIndividualDateOfBirth.Text) Or String.IsNullOrWhiteSpace(txtIndividualCRN.Text))
            txtIndividualCRN.Enabled = String.IsNullOrWhiteSpace(txtIndividualCRN.Text)
        End If
    End Sub

    Private Sub lblUpdateGuardianDetails_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblUpdateGuardianDetails.LinkClicked
        ' The date must match dd/MM/yyyy exactly. If it does not, MinValue is returned and nothing
        ' is saved, yet the label highlight is still cleared.
        Dim dob As Object = DateTimeUtils.ParseFormattedDateOrDefault(txtIndividualDateOfBirth.Text, Date.MinValue, {"dd/MM/yyyy"})
        Dim crn As String = Replace(txtIndividualCRN.Text, "'", "''")
        If dob <> Date.MinValue Then gblDBConnector.ExecuteNonQuery($"Update Families Set CRN = '{crn}', GuardiansDOB = #{dob:yyyy-MM-dd}# Where FamilyGuid = '{familyGuid}'")
        lblIndividualDateOfBirth.BackColor = Color.Transparent
        lblIndividualCRN.BackColor = Color.Transparent
    End Sub

    Private Sub lblUpdateChildDetails_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblUpdateChildDetails.LinkClicked
        ' Same pattern as the guardian update, but written to Children by childGuid: an unparsable
        ' date skips the update while the highlights are still cleared.
        Dim dob As Object = DateTimeUtils.ParseFormattedDateOrDefault(txtChildDateOfBirth.Text, Date.MinValue, {"dd/MM/yyyy"})
        Dim crn As String = Replace(txtChildCRN.Text, "'", "''")
        If dob <> Date.MinValue Then gblDBConnector.ExecuteNonQuery($"Update Children Set CRN = '{crn}', DOB = #{dob:yyyy-MM-dd}# Where ChildrenGuid = '{childGuid}'")
        lblChildCRN.BackColor = Color.Transparent
        lblChildDateOfBirth.BackColor = Color.Transparent
    End Sub

    Private Sub LkUnlockEnrolmentId_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lkUnlockEnrolmentId.LinkClicked
        txtEnrolmentID.ReadOnly = False
    End Sub

    Private Sub txtStartDate_TextChanged(sender As Object, e As EventArgs) Handles txtStartDate.TextChanged
        ' For a PEA arrangement, every valid start date sets the end date 90 days later, converted
        ' to text in the current culture's date format.
        If cboxArrangementType.SelectedValue = "PEA" Then
            If IsDate(txtStartDate.Text) Then txtEndDate.Text = DateAdd(DateInterval.Day, 90, CDate(txtStartDate.Text))
        End If
    End Sub

    Private Sub UpdateFormControlsStates()
        ' Before submission (no enrolment ID), all guardian fields are editable. Afterwards, each
        ' one stays editable only while it is blank, or for date of birth while date of birth or
        ' CRN is blank.
        Dim isReenroling As Boolean = ("200D").Equals(cboxNoticeType.SelectedValue)
        txtIndividualLastName.Enabled = String.IsNullOrWhiteSpace(txtEnrolmentID.Text) Or String.IsNullOrWhiteSpace(txtIndividualLastName.Text)
        txtIndividualFirstName.Enabled = String.IsNullOrWhiteSpace(txtEnrolmentID.Text) Or String.IsNullOrWhiteSpace(txtIndividualFirstName.Text)
        txtIndividualDateOfBirth.Enabled = (String.IsNullOrWhiteSpace(txtEnrolmentID.Text) Or String.IsNullOrWhiteSpace(txtIndividualDateOfBirth.Text) Or String.IsNullOrWhiteSpace(txtIndividualCRN.Text))
        txtIndividualCRN.Enabled = String.IsNullOrWhiteSpace(txtEnrolmentID.Text) Or String.IsNullOrWhiteSpace(txtIndividualCRN.Text)
        txtChildCRN.Enabled = String.IsNullOrWhiteSpace(txtChildCRN.Text)
        txtChildDateOfBirth.Enabled = (String.IsNullOrWhiteSpace(txtChildDateOfBirth.Text) Or String.IsNullOrWhiteSpace(txtChildCRN.Text))
        txtChildFirstName.Enabled = String.IsNullOrWhiteSpace(txtChildFirstName.Text) Or String.IsNullOrWhiteSpace(txtChildFirstName.Text)
        txtChildLastName.Enabled = String.IsNullOrWhiteSpace(txtChildLastName.Text) Or String.IsNullOrWhiteSpace(txtChildLastName.Text)
        ' Week 1 is shown for indicator "C" or when either week option is checked. Week 2 is shown
        ' only when rbtnWeek2 is checked.
        Week1Visible($"{cboxSessionIndicator.SelectedValue}" = "C" OrElse rbtnWeek1.Checked OrElse rbtnWeek2.Checked)
        Week2Visible(rbtnWeek2.Checked)
    End Sub

    Private Function ChildHasMoreThanOneGuardian(ByVal childCrn As String) As Boolean
        ' Counts visible Children rows whose non-empty CRN equals the given value. For example,
        ' two such rows give a count of 2, so the result is True.
        Dim crn As String = Replace(childCrn, "'", "''")
        Dim str As String = CStr(Vars.gblDBConnector.GetSQLValue($"select count(*) from children where IIf(CRN Is null, 0, Len(CRN)) > 0 And CRN = '{crn}' and Visible = -1"))
        Return Integer.Parse(str) > 1
    End Function

    ''' <summary>
    ''' Returns "" on success and the duplicate enrolment ID text for a duplicate error. In every
    ''' other case, it reaches End Function without a Return and so returns Nothing. Only the first
    ''' error's message is examined for the duplicate case.
    ''' </summary>
    Public Function ShowTransactionStatusMessage(response As EnrolmentSubmissionResponse)
        If response.Success Then
            MessageBox.Show("Data sent successfully to CCS.", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return ""
        ElseIf response.Errors.Any Then
            Dim errors = response.Errors.Select(Function(error1) $"{error1.Code} - {error1.Message}")
            Dim msg = response.Errors(0).Message
            ' Contains is case-sensitive for "Duplicate", while InStr with vbTextCompare finds
            ' "E800" in any case.
            If msg.Contains("Duplicate") AndAlso InStr(1, msg, "E800", vbTextCompare) > 0 Then
                Dim pos1 = InStr(1, msg, "E800", vbTextCompare)
                ' Takes the 11 characters starting at "E800". For example, a match at position 30
                ' yields characters 30 through 40.
                Dim msg1 = Mid(msg, pos1, 11)
                MessageBox.Show($"Duplicate Enrolment ID   {msg1}   found in CCS system.  {Environment.NewLine}   Please try to submit again")
                Return msg1
            End If
            MessageBox.Show($"{String.Join(Environment.NewLine, errors)}{Environment.NewLine}{Environment.NewLine}Please fix the error(s) above and try again.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MessageBox.Show("OoOps, Something happended and no error message was returned from the Government system.  Please try again. =)", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Function

    Public Sub ChangeStateOfEnrolmentStartDate()
        ' Unsubmitted enrolments skip this, so the start date keeps whatever state it already has.
        If String.IsNullOrEmpty(enrolmentID) Then Exit Sub
        ' For these statuses, the start date is editable and no unlock link is needed. For any
        ' other status, it is read-only until lkUnlockStartDate is clicked.
        If $"{enrolmentDataRow("latestStatus")}".StringIn("CEASED", "NOTAPP", "REJECT", "WITHDR") Then
            txtStartDate.ReadOnly = False
            lkUnlockStartDate.Visible = False
        Else
            txtStartDate.ReadOnly = True
            lkUnlockStartDate.Visible = True
        End If
    End Sub

End Class
