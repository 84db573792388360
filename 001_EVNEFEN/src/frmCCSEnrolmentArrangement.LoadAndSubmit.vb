Imports System.Data.OleDb
Imports Autofac
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.Client.Entities.Enrolments

Partial Public Class frmCCSEnrolmentArrangement
    Inherits Form

    ''' <summary>
    ''' The names of the session tables of cycle weeks 1 and 2 in enrolmentSessionsDataset.
    ''' </summary>
    Private Const Week1TableName As String = "Week1"
    ''' <summary>
    ''' Each name is both the table's name in enrolmentSessionsDataset and the key that the insert
    ''' and delete handlers pass on.
    ''' </summary>
    Private Const Week2TableName As String = "Week2"

    ''' <summary>
    ''' Set by any edit of the enrolment or its sessions; cleared once saved.
    ''' </summary>
    Private Property IsFormChanged As Boolean
        Get
            ' Edits set the flag; for example, the insert handlers set it only when AddNewRow
            ' actually returned a row.
            Return _isFormChanged
        End Get
        Set(value As Boolean)
            _isFormChanged = value
        End Set
    End Property

    Private Shared Function QueryTable(sql As String, ParamArray values As Object()) As DataTable
        Dim table As New DataTable
        Using da As New OleDbDataAdapter(sql, gblDBConnector.GetConnectionString())
            For Each value In values
                da.SelectCommand.Parameters.AddWithValue("@p" & da.SelectCommand.Parameters.Count, value)
            Next
            da.Fill(table)
        End Using
        Return table
    End Function

    Private Sub Week1Visible(visible As Boolean)
        ' The grid and its buttons are shown or hidden together. SubmitEnrolment reads
        ' grdWeek2.Visible to decide whether week 2 sessions are sent.
        For Each ctl As Control In {grdWeek1, btnBookingsWeek1, butWeek1Insert, butWeek1Delete, butWeek1DeleteAll}
            ctl.Visible = visible
        Next
    End Sub

    Private Sub Week2Visible(visible As Boolean)
        For Each ctl As Control In {grdWeek2, btnBookingsWeek2, butWeek2Insert, butWeek2Delete, butWeek2DeleteAll}
            ctl.Visible = visible
        Next
    End Sub

    ''' <summary>
    ''' Loads the child, the family's guardian, the enrolment (when one is open) and its sessions of
    ''' weeks 1 and 2 into the form.
    ''' </summary>
    Private Sub frmCCSEnrolmentArrangement_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' When no child matches, familyGuid is not set and the child fields below are left
            ' empty.
            childDatatable = QueryTable("Select c.*, f.GuardiansFirstName, f.GuardiansSurname, f.CRN As FamiliesCRN, f.GuardiansDOB " &
                                        "From Children As c Inner Join Families As f On c.FamilyGuid = f.FamilyGuid Where c.ChildrenGuid = ?", $"{childGuid}")
            If childDatatable.Rows.Count > 0 Then familyGuid = $"{childDatatable.Rows(0)("FamilyGuid")}"

            ' With no enrolment GUID, no enrolment row is read, and the form is filled from the
            ' child and family records instead.
            If Not String.IsNullOrEmpty(enrolmentGUID) Then
                enrolmentDataRow = QueryTable("Select * From CCSEnrolments Where EnrolmentGuid = ?", enrolmentGUID).AsEnumerable().FirstOrDefault()
            End If
            enrolmentID = If(enrolmentDataRow Is Nothing, Nothing, dbNullCheck(enrolmentDataRow("enrolmentID")))

            ' Only visible sessions are offered. The table sits in the same dataset as the week
            ' tables, and both grids' drop-downs bind to it by name.
            Dim sessions As DataTable = QueryTable("Select SessionsGuid, Name As SessionName, Start, Finish, Hours, Cost From Sessions Where Visible = True Order By Name")
            sessions.TableName = "SessionsTable"
            enrolmentSessionsDataset.Tables.Add(sessions)
            grdWeek1.DropDowns("DropDownSessions").SetDataBinding(enrolmentSessionsDataset, sessions.TableName)
            grdWeek2.DropDowns("DropDownSessions").SetDataBinding(enrolmentSessionsDataset, sessions.TableName)
            ' Week 1 takes rows whose cycle week is null or anything but '2', so sessions of a
            ' one-week cycle land in week 1. With no enrolment GUID, "" is passed, which gives
            ' empty tables that still have the columns the grids need.
            For Each week In {1, 2}
                Dim weekTable As DataTable = QueryTable("Select * From CCSEnrolmentSessions Where EnrolmentGuid = ? And " &
                                                        If(week = 1, "(cycleWeekNumber Is Null Or cycleWeekNumber <> '2')", "cycleWeekNumber = '2'"),
                                                        If(enrolmentGUID, ""))
                ' The names are set before each table is added, so the Tables(Week1TableName)
                ' lookups below and the handlers find them.
                weekTable.TableName = If(week = 1, Week1TableName, Week2TableName)
                enrolmentSessionsDataset.Tables.Add(weekTable)
            Next
            grdWeek1.DataSource = enrolmentSessionsDataset.Tables(Week1TableName)
            grdWeek2.DataSource = enrolmentSessionsDataset.Tables(Week2TableName)

            InitializeData()

            If childDatatable.Rows.Count > 0 Then
                Dim child As DataRow = childDatatable.Rows(0)
                ' Saved enrolment values win over the child record, so the form shows what was
                ' submitted. CRN and date of birth fall back to the child's own values when the
                ' enrolment holds none.
                txtChildFirstName.Text = If(enrolmentDataRow Is Nothing, $"{child("FirstName")}", $"{enrolmentDataRow("childFirstName")}")
                txtChildLastName.Text = If(enrolmentDataRow Is Nothing, $"{child("Surname")}", $"{enrolmentDataRow("childLastName")}")
                txtChildCRN.Text = If(enrolmentDataRow Is Nothing OrElse IsDBNull(enrolmentDataRow("childCRN")), $"{child("CRN")}", $"{enrolmentDataRow("childCRN")}")
                Dim childDob As Object = If(enrolmentDataRow Is Nothing OrElse IsDBNull(enrolmentDataRow("childDateOfBirth")), child("DOB"), enrolmentDataRow("childDateOfBirth"))
                ' Shown as dd/MM/yyyy, one of the formats ParseDate reads back on submit.
                txtChildDateOfBirth.Text = If(IsDBNull(childDob), "", $"{childDob:dd/MM/yyyy}")
            End If
            FillGuardianDetails()

            If enrolmentDataRow IsNot Nothing Then
                txtEnrolmentID.Text = enrolmentID
                cboxNoticeType.SelectedValue = $"{enrolmentDataRow("noticeType")}"
                txtLateSubmissionReason.Text = $"{enrolmentDataRow("lateSubmissionReason")}"
                cboxArrangementType.SelectedValue = $"{enrolmentDataRow("arrangementType")}"
                cBoxReasonForPEA.SelectedValue = $"{enrolmentDataRow("reasonForPEA")}"
                ' The PEA reason is shown only for a PEA arrangement, and SubmitEnrolment sends it
                ' only then.
                lblReasonForPEA.Visible = $"{enrolmentDataRow("arrangementType")}" = "PEA"
                cBoxReasonForPEA.Visible = lblReasonForPEA.Visible
                txtStartDate.Text = If(IsDBNull(enrolmentDataRow("arrangementStartDate")), "", $"{enrolmentDataRow("arrangementStartDate"):dd/MM/yyyy}")
                txtEndDate.Text = If(IsDBNull(enrolmentDataRow("arrangementEndDate")), "", $"{enrolmentDataRow("arrangementEndDate"):dd/MM/yyyy}")
                txtSigningPartyFirstName.Text = $"{enrolmentDataRow("signingPartyIndividualFirstName")}"
                txtSigningPartyLastName.Text = $"{enrolmentDataRow("signingPartyIndividualLastName")}"
                txtSigningPartyOrganisation.Text = $"{enrolmentDataRow("signingPartyOrganisationName")}"
                ckbIsChildInStateCare.Checked = BoolCheck(enrolmentDataRow("isChildInStateCare"))
                cboxSessionIndicator.SelectedValue = $"{enrolmentDataRow("sessionIndicator")}"
                ' Checks the radio button whose Tag equals the stored number of weeks in the
                ' cycle.
                FormUtils.CheckRadioButtonByTagValue(pnWeeksInCycle, $"{enrolmentDataRow("numberOfWeeksCycle")}")
                occurrenceNumber = CInt(NumCheck(enrolmentDataRow("occurrenceNumber")))
                lblOccurrenceNumber.Text = $"Occurrence: {occurrenceNumber}"
                ' Re-enrolment is offered only for these four final statuses. It submits the
                ' details as a new enrolment.
                btnReenrol.Visible = $"{enrolmentDataRow("latestStatus")}".StringIn("CEASED", "NOTAPP", "REJECT", "WITHDR")
                btnGeneAutom.Visible = False
            Else
                ' A new enrolment starts with notice type "200A".
                cboxNoticeType.SelectedValue = "200A"
            End If
            ' The Tag keeps the start date as last loaded, and SubmitEnrolment resets it after
            ' each accepted submit.
            txtStartDate.Tag = txtStartDate.Text

            ' Missing identity details are marked until they are sent to the family's records.
            lblChildCRN.BackColor = If(txtChildCRN.Text = "", Color.Yellow, Color.Transparent)
            lblChildDateOfBirth.BackColor = If(txtChildDateOfBirth.Text = "", Color.Yellow, Color.Transparent)
            lblIndividualCRN.BackColor = If(txtIndividualCRN.Text = "", Color.Yellow, Color.Transparent)
            lblIndividualDateOfBirth.BackColor = If(txtIndividualDateOfBirth.Text = "", Color.Yellow, Color.Transparent)

            ChangeStateOfEnrolmentStartDate()
            UpdateFormControlsStates()
        Catch ex As Exception
            ShowErrorMessage(Me, ex, "Unsuccessful")
        End Try
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            ' The status is shown only when SaveWeek reports that the save worked.
            If SaveWeek() Then lblProcessStatus.Text = "Enrolment saved."
        Catch ex As Exception
            ShowErrorMessage(Me, ex, "Unsuccessful")
        End Try
    End Sub

    Private Sub butWeek1Insert_Click(sender As Object, e As EventArgs) Handles butWeek1Insert.Click
        If AddNewRow(Week1TableName, 1) IsNot Nothing Then IsFormChanged = True
    End Sub

    Private Sub butWeek2Insert_Click(sender As Object, e As EventArgs) Handles butWeek2Insert.Click
        If AddNewRow(Week2TableName, 2) IsNot Nothing Then IsFormChanged = True
    End Sub

    Private Sub butWeek1Delete_Click(sender As Object, e As EventArgs) Handles butWeek1Delete.Click
        ' GetRow gives Nothing when no row is selected, and then nothing is deleted.
        If grdWeek1.GetRow() IsNot Nothing Then DeleteRow(Week1TableName, grdWeek1.GetRow())
    End Sub

    Private Sub butWeek2Delete_Click(sender As Object, e As EventArgs) Handles butWeek2Delete.Click
        If grdWeek2.GetRow() IsNot Nothing Then DeleteRow(Week2TableName, grdWeek2.GetRow())
    End Sub

    Private Sub butWeek1DeleteAll_Click(sender As Object, e As EventArgs) Handles butWeek1DeleteAll.Click
        DeleteAll(grdWeek1, Week1TableName)
    End Sub

    Private Sub butWeek2DeleteAll_Click(sender As Object, e As EventArgs) Handles butWeek2DeleteAll.Click
        DeleteAll(grdWeek2, Week2TableName)
    End Sub

    Private Shared Function ParseDate(text As String) As Date?
        ' Accepts both padded and unpadded day and month, such as 05/03/yyyy or 5/3/yyyy. Text in
        ' neither format, blank included, gives a null date.
        Dim value As Object = ParseFormattedDateOrDefault(text, Nothing, "dd/MM/yyyy", "d/M/yyyy")
        Return If(value Is Nothing, CType(Nothing, Date?), CDate(value))
    End Function

    Private Shared Function TextOrNothing(text As String) As String
        ' Blank text becomes Nothing, so empty fields are sent as absent values rather than empty
        ' strings.
        Return If(String.IsNullOrWhiteSpace(text), Nothing, text.Trim)
    End Function

    ''' <summary>
    ''' Saves the enrolment and its sessions, then sends it to the CCS. A re-enrolment goes as a new
    ''' enrolment (no enrolment ID). On success the CCS enrolment ID and status are kept; when the
    ''' CCS reports a duplicate, its enrolment ID is kept so the next submit updates it.
    ''' </summary>
    Private Async Sub SubmitEnrolment(isReenrol As Boolean)
        Try
            BeginLongTaskRequested()
            ' Saving first keeps the local records matching what is sent. If the save fails,
            ' nothing is submitted, and Finally still ends the long task.
            If Not SaveWeek() Then Return

            Dim indicator As String = $"{cboxSessionIndicator.SelectedValue}"
            ' Weeks in cycle are read only for indicators B and R; any other indicator sends none.
            Dim weeksInCycle As String = If(indicator.StringIn("B", "R"), FormUtils.GetCheckedRadioButtonTagValue(Of String)(pnWeeksInCycle, Nothing), Nothing)
            Dim enrolment As New Enrolment With {
                .EnrolmentId = If(isReenrol, Nothing, TextOrNothing(txtEnrolmentID.Text)),
                .ServiceId = clsCentreDetails.CCSServiceID,
                .NoticeType = TextOrNothing($"{cboxNoticeType.SelectedValue}"),
                .LateSubmissionReason = TextOrNothing(txtLateSubmissionReason.Text),
                .ArrangementType = TextOrNothing($"{cboxArrangementType.SelectedValue}"),
                .ReasonForPEA = If($"{cboxArrangementType.SelectedValue}" = "PEA", TextOrNothing($"{cBoxReasonForPEA.SelectedValue}"), Nothing),
                .ArrangementStartDate = ParseDate(txtStartDate.Text).GetValueOrDefault(),
                .ArrangementEndDate = ParseDate(txtEndDate.Text),
                .ChildCrn = TextOrNothing(txtChildCRN.Text),
                .ChildFirstName = TextOrNothing(txtChildFirstName.Text),
                .ChildLastName = TextOrNothing(txtChildLastName.Text),
                .ChildDateOfBirth = ParseDate(txtChildDateOfBirth.Text),
                .IsChildInStateCare = ckbIsChildInStateCare.Checked,
                .SigningPartyIndividualFirstName = TextOrNothing(txtSigningPartyFirstName.Text),
                .SigningPartyIndividualLastName = TextOrNothing(txtSigningPartyLastName.Text),
                .SigningPartyOrganisationName = TextOrNothing(txtSigningPartyOrganisation.Text),
                .SessionIndicator = TextOrNothing(indicator),
                .NumberOfWeeksCycle = If(String.IsNullOrEmpty(weeksInCycle), CType(Nothing, Integer?), CInt(weeksInCycle))}
            ' Only a complying written arrangement names the individual.
            If enrolment.ArrangementType = "CWA" Then
                enrolment.IndividualCrn = TextOrNothing(txtIndividualCRN.Text)
                enrolment.IndividualFirstName = TextOrNothing(txtIndividualFirstName.Text)
                enrolment.IndividualLastName = TextOrNothing(txtIndividualLastName.Text)
                enrolment.IndividualDateOfBirth = ParseDate(txtIndividualDateOfBirth.Text)
            End If
            ' Week 2 sessions are added only while its grid is visible; otherwise only week 1 is
            ' sent.
            enrolment.Sessions = GetSessionList(grdWeek1, indicator).Concat(If(grdWeek2.Visible, GetSessionList(grdWeek2, indicator), New List(Of EnrolmentSession))).ToList()

            ' Checked before any call to CCS, with every problem listed on its own line.
            Dim errors = ValidateEnrolmentToSubmit(enrolment)
            If errors.Count > 0 Then
                Me.ShowErrorMessage("Please check the enrolment:" & Environment.NewLine & String.Join(Environment.NewLine, errors), "Unsuccessful")
                Return
            End If

            Dim response = Await Bootstrap.Container.Resolve(Of EnrolmentsClient)().SubmitEnrolmentAsync(enrolment)
            ' Shows the outcome to the user and returns the duplicate enrolment ID when the CCS
            ' reports one.
            Dim duplicateId As String = ShowTransactionStatusMessage(response)
            ' If there is neither a result nor a duplicate ID, the method stops here and the
            ' stored enrolment ID stays as it was.
            If response.Success AndAlso response.Result IsNot Nothing Then
                enrolmentID = response.Result.EnrolmentId
            ElseIf Not String.IsNullOrEmpty(duplicateId) Then
                enrolmentID = duplicateId
            Else
                Return
            End If
            txtEnrolmentID.Text = enrolmentID
            Using cn As New OleDbConnection(gblDBConnector.GetConnectionString())
                ' Stores the ID on the saved enrolment row, so the next submit carries it. The
                ' parameters fill the placeholders by position: ID first, then the GUID.
                Using cmd As New OleDbCommand("Update CCSEnrolments Set enrolmentID = ? Where EnrolmentGuid = ?", cn)
                    cmd.Parameters.AddWithValue("@enrolmentID", enrolmentID)
                    cmd.Parameters.AddWithValue("@EnrolmentGuid", enrolmentGUID)
                    cn.Open()
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            ' Status details are saved only for an accepted submit, not for a duplicate.
            If response.Success AndAlso response.Result IsNot Nothing Then SaveEnrolmentDetails(response.Result)
            ' Resets the saved start date, as the load does, now that the CCS holds this start
            ' date.
            txtStartDate.Tag = txtStartDate.Text
            UpdateFormControlsStates()
        Catch ex As Exception
            ShowErrorMessage(Me, ex, "Unsuccessful")
        Finally
            FinishLongTaskRequested()
        End Try
    End Sub

End Class
