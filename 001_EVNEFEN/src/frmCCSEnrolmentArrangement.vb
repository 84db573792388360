' Edits one CCS enrolment arrangement for a child: a header record (arrangement and notice type,
' dates, signing party, individual and child details, session indicator, weeks in cycle) and up to
' two weeks of booked sessions held in enrolmentSessionsDataset and shown in grdWeek1 and
' grdWeek2. Session rows are generated from the booking template matched against the
' "SessionsTable" catalog, then edited in the grids, where the CellValueChanged handler keeps
' type, day, times, hours and cost consistent. SaveWeek runs SaveEnrolment first, which writes the
' CCSEnrolments row and may create the enrolment GUID. It then stamps and validates each week
' table and pushes both tables to CCSEnrolmentSessions. IsFormChanged records unsaved edits; it is
' cleared when the form is shown and after a successful SaveWeek.
Imports System.Data.OleDb
Imports JanusGridEx = Janus.Windows.GridEX
Imports Janus.Windows.GridEX
Imports KindyManager.Infrastructure
Imports KindyManager.Infrastructure.DateTimeUtils
Imports VALLANOR.CCS.Client
Imports KM.Core.Data

Partial Public Class frmCCSEnrolmentArrangement
    Inherits Form

    ''' <summary>
    ''' Becomes True once the notice-type combo is clicked; nothing in this class sets it back to
    ''' False.
    ''' </summary>
    Dim IsNoticeTypeChangedByUser As Boolean = False

#Region "Constructors"

    ''' <summary>
    ''' enrolmentGuid may name an enrolment that has no CCSEnrolments row yet; SaveEnrolment then
    ''' creates the row under a fresh GUID.
    ''' </summary>
    Public Sub New(passedinChildGuid As String,
                   enrolmentGuid As String)

        ' This call is required by the designer.

        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        childGuid = passedinChildGuid
        ' Me. is required because VB is case-insensitive, so the parameter enrolmentGuid hides the
        ' field; without it the parameter would be assigned to itself.
        Me.enrolmentGUID = enrolmentGuid
    End Sub
#End Region

#Region "Members"
    Dim occurrenceNumber As Integer = 0

    ''' <summary>
    ''' Holds the two week tables and "SessionsTable", the session catalog (SessionsGuid, Start,
    ''' Finish, Hours, Cost, SessionName) used for lookups when rows are filled or edited.
    ''' </summary>
    Private Property enrolmentSessionsDataset As New DataSet()
    Private Property lastEnrolmentSubmittedDate As DateTime? = Nothing

    ''' <summary>
    ''' Backing field for IsFormChanged.
    ''' </summary>
    Private _isFormChanged As Boolean = False
#End Region

#Region "Events"


#Region "Action Events"

    ''' <summary>
    ''' Existing week 2 rows are marked Deleted rather than removed, so SaveWeek's adapter update
    ''' later sends the deletes before the template rows are inserted.
    ''' </summary>
    Private Sub btnBookingsWeek2_Click(sender As Object,
                                       e As EventArgs) Handles btnBookingsWeek2.Click
        ' ToList takes a snapshot because deleting a row still in the Added state detaches it from
        ' Rows, which would break enumeration of the live collection. Rows already marked Deleted
        ' are skipped.
        For Each row As DataRow In enrolmentSessionsDataset.Tables(Week2TableName).AsEnumerable().ToList()
            If row.RowState <> DataRowState.Deleted Then
                row.Delete()
            End If
        Next
        FillBookingsFromTemplate(Week2TableName, 2)
    End Sub

    ''' <summary>
    ''' Same replace-from-template flow as the week 2 button, but for week 1 and cycle week number
    ''' 1.
    ''' </summary>
    Private Sub btnBookingsWeek1_Click(sender As Object,
                                       e As EventArgs) Handles btnBookingsWeek1.Click
        For Each row As DataRow In enrolmentSessionsDataset.Tables(Week1TableName).AsEnumerable().ToList()
            If row.RowState <> DataRowState.Deleted Then
                row.Delete()
            End If
        Next
        FillBookingsFromTemplate(Week1TableName, 1)
    End Sub


    ''' <summary>
    ''' Seeds a new enrolment only while both grids are empty. It fills in defaults that are still
    ''' blank, builds week 1 from the template, selects a one-week cycle, copies the individual's
    ''' names to the signing party, and hides itself so it cannot run twice.
    ''' </summary>
    Private Sub btnGeneAutom_Click(sender As Object,
                                   e As EventArgs) Handles btnGeneAutom.Click
        Try
            If grdWeek1.GetDataRows().Count > 0 OrElse grdWeek2.GetDataRows().Count > 0 Then
                MessageBox.Show("Enrolment already contains some sessions, use the button Template instead.")
                Return
            End If
            ' String.Format turns a Nothing SelectedValue into "", so this catches both no
            ' selection and the blank first entry that InitializeData inserts.
            If _
                String.IsNullOrEmpty(String.Format("{0}",
                                                   cboxArrangementType.SelectedValue)) Then
                cboxArrangementType.SelectedValue = "CWA"
            End If
            ' The PEA reason controls are hidden even when an arrangement type other than the CWA
            ' default was already chosen.
            lblReasonForPEA.Visible = False
            cBoxReasonForPEA.Visible = False

            ' -1 is the state InitializeData leaves the session indicator in, so untouched forms
            ' default to "B".
            If cboxSessionIndicator.SelectedIndex = -1 Then
                cboxSessionIndicator.SelectedValue = "B"
            End If
            If String.IsNullOrWhiteSpace(txtStartDate.Text) Then
                txtStartDate.Text = GetMondayDate(DateTime.Today).ToString("dd/MM/yyyy")
            End If
            FillBookingsFromTemplate(Week1TableName, 1)
            Week1Visible(True)
            FormUtils.CheckRadioButtonByTagValue(pnWeeksInCycle, 1)
            If String.IsNullOrEmpty(txtSigningPartyFirstName.Text) Then txtSigningPartyFirstName.Text = txtIndividualFirstName.Text
            If String.IsNullOrEmpty(txtSigningPartyLastName.Text) Then txtSigningPartyLastName.Text = txtIndividualLastName.Text
            btnGeneAutom.Visible = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' For each template row whose SessionGuid is found in the catalog, adds a session row to the
    ''' given week; template rows with no catalog match are skipped without a message. Example:
    ''' indicator "B", template row with DayOfWeekNo 2 and a catalog entry of Hours 10 and Cost 95
    ''' gives a ROUTIN row with sessionDay 2, hoursInCasualSession 10 and standardAmount 95.
    ''' </summary>
    Private Sub FillBookingsFromTemplate(week As String,
                                         cycleWeekNumber As Integer)
        Try
            ' The template is loaded on first use if InitializeData has not already loaded it.
            If bookingDataTable Is Nothing Then LoadBookingsTemplate()
            If bookingDataTable.Rows.Count > 0 Then
                For Each tRow As DataRow In bookingDataTable.Rows
                    Dim sessionRow As DataRow = enrolmentSessionsDataset.Tables("SessionsTable").Select(String.Format("SessionsGuid  ='{0}'", tRow("SessionGuid"))).FirstOrDefault()

                    If sessionRow IsNot Nothing Then
                        ' AddNewRow returns Nothing when the week table is missing, hence the
                        ' check below.
                        Dim newRow As DataRow = AddNewRow(week,
                                                          cycleWeekNumber)
                        If newRow IsNot Nothing Then
                            newRow("SessionsGuid") = tRow("SessionGuid")
                            newRow("startTime") = tRow("SessionTimeIN")
                            newRow("endTime") = tRow("SessionTimeOut")
                            newRow("sessionUnitOfMeasure") = "SESSIO"
                            ' This overrides AddNewRow's type choice. Every indicator except "C",
                            ' including "B" and no selection, produces ROUTIN with the template's
                            ' day; "C" produces CASUAL with day "Any".
                            If _
                                String.Format("{0}",
                                              cboxSessionIndicator.
                                                  SelectedValue) <> "C" Then
                                newRow("sessionType") = "ROUTIN"
                                newRow("sessionDay") = tRow("DayOfWeekNo")
                            Else
                                newRow("sessionType") = "CASUAL"
                                newRow("sessionDay") = "Any"
                            End If
                            newRow("hoursInCasualSession") = sessionRow("Hours")
                            newRow("standardAmount") = sessionRow("Cost")

                            newRow("casualSessionDescription") = sessionRow("sessionName")

                            newRow("hoursInCasualSession") = sessionRow("Hours")
                        End If
                    End If
                Next
                ' Set whenever the template has rows, even if no rows were added.
                IsFormChanged = True
            Else
                MessageBox.Show("There are no available bookings ")
            End If
        Catch ex As Exception
            ShowErrorMessage(Me,
                             ex,
                             "Unsuccessful")
        End Try
    End Sub


    Private Sub btnSubmit_Click(sender As Object,
                                e As EventArgs) Handles btnSubmit.Click
        SubmitEnrolment(False)
    End Sub

    ''' <summary>
    ''' Shared by both week grids and applied to the grid's current row. The branch is chosen by the
    ''' edited column's key: SessionsGuid, sessionType, sessionDay or sessionUnitOfMeasure.
    ''' </summary>
    Private Sub grdWeek_CellValueChanged(sender As Object, e As ColumnActionEventArgs) Handles grdWeek1.CellValueChanged, grdWeek2.CellValueChanged
        Dim grid As GridEX = DirectCast(sender, GridEX)
        Dim grdRow As GridEXRow = grid.GetRow()
        Dim sRow As DataRow
        Dim colValue As String = String.Format("{0}", grid.GetValue(e.Column))
        'Sessions Guid
        If e.Column.Key = "SessionsGuid" Then
            ' Choosing a session copies its catalog values into the row. Routine rows take Start
            ' and Finish times, while casual rows keep their times and instead take the catalog's
            ' SessionName as the description.
            Dim results As DataRow() = enrolmentSessionsDataset.Tables("SessionsTable").Select("SessionsGuid  ='" & colValue & "'")
            If results.Length > 0 Then
                sRow = results(0)
                If Not grdRow.Cells("SessionType").Value.Equals("CASUAL") Then
                    grid.SetValue(grid.RootTable.Columns("startTime"), sRow("Start"))
                    grid.SetValue(grid.RootTable.Columns("endTime"), sRow("Finish"))
                    grid.SetValue(grid.RootTable.Columns("hoursInCasualSession"), sRow("Hours"))
                    grid.SetValue(grid.RootTable.Columns("standardAmount"), sRow("Cost"))
                Else
                    grid.SetValue(grid.RootTable.Columns("hoursInCasualSession"), sRow("Hours"))
                    grid.SetValue(grid.RootTable.Columns("standardAmount"), sRow("Cost"))
                    grid.SetValue(grid.RootTable.Columns("casualSessionDescription"), sRow("SessionName"))
                End If
            End If
        End If
        'Session Type
        If e.Column.Key = "sessionType" Then
            ' The indicator constrains the type: "C" forces CASUAL, "R" forces ROUTIN, and "B"
            ' allows either. Week 2 always forces ROUTIN and warns the user. Example: indicator
            ' "B", week 2 row, user picks CASUAL; the type is reset to ROUTIN and the error box is
            ' shown.
            Dim sessionID As String = String.Format("{0}", cboxSessionIndicator.SelectedValue)
            Dim week As Long = NumCheck(grdRow.DataRow("cycleWeekNumber"))
            If sessionID = "C" AndAlso colValue <> "CASUAL" Then
                grid.SetValue("sessionType", "CASUAL")
                colValue = "CASUAL"
            End If
            If sessionID = "R" AndAlso colValue <> "ROUTIN" Then
                grid.SetValue("sessionType", "ROUTIN")
                colValue = "ROUTIN"
            End If
            If week = 2 Then
                If colValue <> "ROUTIN" Then
                    grid.SetValue("sessionType", "ROUTIN")
                    colValue = "ROUTIN"
                    If week = 2 Then
                        MessageBox.Show("Just routine sessions are allowed at Week 2", "Oh noo", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            End If
            'CASUAL DESCRIPTION
            grid.SetValue(grid.RootTable.Columns("casualSessionDescription"), If(colValue <> "CASUAL", DBNull.Value, "Casual Description"))
            ' Every dependent column is cleared after a type change, so the user must pick the
            ' session again. Casual rows receive a placeholder description and day "Any", and
            ' routine rows have both cleared.
            grid.SetValue(grid.RootTable.Columns("startTime"), DBNull.Value)
            grid.SetValue(grid.RootTable.Columns("sessionDay"), If(colValue <> "CASUAL", DBNull.Value, "Any"))
            grid.SetValue(grid.RootTable.Columns("endTime"), DBNull.Value)

            grid.SetValue(grid.RootTable.Columns("hoursInCasualSession"), DBNull.Value)
            grid.SetValue(grid.RootTable.Columns("standardAmount"), DBNull.Value)

            grid.SetValue(grid.RootTable.Columns("SessionsGuid"), DBNull.Value)
        End If

        ' Casual rows are pinned to day "Any", and routine rows may not keep "Any", so that value
        ' is cleared for them.
        If e.Column.Key = "sessionDay" Then
            If String.Format("{0}", grdRow.DataRow("SessionType")).Equals("CASUAL") Then
                grid.SetValue("sessionDay", "Any")
            Else
                If colValue = "Any" Then
                    grid.SetValue("sessionDay", DBNull.Value)
                End If
            End If

        End If
        ' For unit SESSIO, hours are looked up from the catalog entry of the row's session;
        ' FirstOrDefault yields Nothing when there is no match, which is stored as DBNull. Any
        ' other unit clears the hours.
        If e.Column.Key = "sessionUnitOfMeasure" Then
            If colValue = "SESSIO" Then
                Dim rowSessionId As Object = grdRow.DataRow("SessionsGuid")

                Dim sessionHours As Object = enrolmentSessionsDataset.Tables("SessionsTable").Select(String.Format("SessionsGuid  ='{0}'", rowSessionId))?.Select(Function(sessionRow) sessionRow("Hours")).FirstOrDefault()
                grid.SetValue("hoursInCasualSession", If(sessionHours, DBNull.Value))
            Else


                grid.SetValue("hoursInCasualSession", DBNull.Value)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Filling controls during load marks the form as changed, so the flag is reset once the form
    ''' is first displayed.
    ''' </summary>
    Private Sub frmCCSEnrolmentArrangement_Shown(sender As Object,
                                                 e As EventArgs) _
        Handles Me.Shown
        IsFormChanged = False
    End Sub



    ''' <summary>
    ''' Only top-level controls are disabled; nested controls follow their container's Enabled
    ''' state. DoEvents lets the wait cursor and the disabled look paint before the long task blocks
    ''' the UI thread.
    ''' </summary>
    Public Sub BeginLongTaskRequested()
        For Each control As Control In Me.Controls
            control.Enabled = False
        Next
        Me.UseWaitCursor = True
        Me.Focus()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Week 1 stays visible for either cycle length; only week 2's visibility follows the selected
    ''' radio button.
    ''' </summary>
    Private Sub rbtnWeek1_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnWeek1.CheckedChanged
        Week1Visible(True)
        Week2Visible(False)

    End Sub

    Private Sub rbtnWeek2_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnWeek2.CheckedChanged
        Week1Visible(True)
        Week2Visible(True)
    End Sub

    ''' <summary>
    ''' Re-enables every top-level control, whatever its state was before BeginLongTaskRequested.
    ''' </summary>
    Public Sub FinishLongTaskRequested()
        For Each control As Control In Me.Controls
            control.Enabled = True
        Next
        Me.UseWaitCursor = False
        Me.Focus()
        Application.DoEvents()
    End Sub

    Private Sub lkCopySigningPartyFromGuardian_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lkCopySigningPartyFromGuardian.LinkClicked
        txtSigningPartyFirstName.Text = txtIndividualFirstName.Text
        txtSigningPartyLastName.Text = txtIndividualLastName.Text
    End Sub

    Private Sub cboxNoticeType_Click(sender As Object, e As EventArgs) Handles cboxNoticeType.Click
        IsNoticeTypeChangedByUser = True
    End Sub

    ''' <summary>
    ''' Only enables the notice-type combo; nothing in this class disables it again.
    ''' </summary>
    Private Sub lkUnlockNoticeType_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lkUnlockNoticeType.LinkClicked
        cboxNoticeType.Enabled = True
    End Sub

#End Region

#End Region

#Region "Methods"

    ''' <summary>
    ''' Order matters. SaveEnrolment runs first and may throw, leaving nothing saved, or assign a
    ''' new enrolmentGUID that the validation step then stamps on every session row. The header is
    ''' committed even if session validation then fails and False is returned.
    ''' </summary>
    Private Function SaveWeek() As Boolean
        SaveEnrolment()
        ValidateWeekDaysBeforeSave(Week1TableName)
        ValidateWeekDaysBeforeSave(Week2TableName)
        If enrolmentSessionsDataset.Tables.Contains(Week1TableName) Then
            If enrolmentSessionsDataset.Tables(Week1TableName).HasErrors Then
                MsgBox("There are erros in the session for the week 1.")
                Return False
            End If
            Dim connection As IDbConnection = gblDBConnector.GetDbConnection()
            Dim daSessions As IDataAdapter = gblDBConnector.BuildDataAdapter(connection, "select * from CCSEnrolmentSessions", Week1TableName)
            ' Update sends inserts, updates and deletes for the week's rows, including rows
            ' deleted by the template buttons.
            daSessions.Update(enrolmentSessionsDataset)
            connection.Close()
        End If
        If enrolmentSessionsDataset.Tables.Contains(Week2TableName) Then
            If enrolmentSessionsDataset.Tables(Week2TableName).HasErrors Then
                MsgBox("There are erros in the session for the week 2.")
                Return False
            End If
            Dim connection As IDbConnection = gblDBConnector.GetDbConnection()
            Dim daSessions As IDataAdapter = gblDBConnector.BuildDataAdapter(connection, "select * from CCSEnrolmentSessions", Week2TableName)
            daSessions.Update(enrolmentSessionsDataset)
            connection.Close()
        End If

        ' AcceptChanges removes Deleted rows and marks the rest Unchanged, so a later save does
        ' not send the same changes again.
        enrolmentSessionsDataset.AcceptChanges()
        IsFormChanged = False

        Return True
    End Function

    ''' <summary>
    ''' Errors from the previous attempt are cleared first, so fixed cells do not keep their marks.
    ''' Live rows get the current enrolment ID and GUID, and each of the three required columns that
    ''' is blank or DBNull gets a column error, which SaveWeek detects through HasErrors.
    ''' </summary>
    Private Sub ValidateWeekDaysBeforeSave(week As String)
        Try
            Dim sessionGrid As GridEX

            If week.Equals(Week1TableName) Then
                sessionGrid = grdWeek1
            Else
                sessionGrid = grdWeek2
            End If
            Dim dt As DataTable = enrolmentSessionsDataset.Tables(week)
            For Each sRow As DataRow In dt.Rows
                sRow.ClearErrors()
                'Check if row is deleted
                If sRow.RowState <> DataRowState.Deleted AndAlso
               sRow.RowState <> DataRowState.Detached Then
                    sRow.Item("enrolmentID") = enrolmentID
                    sRow.Item("enrolmentGuid") = enrolmentGUID.ToString()
                    'Session Type
                    If String.IsNullOrEmpty(String.Format("{0}",
                                                      sRow.Item("sessionType"))) Then
                        sRow.SetColumnError("sessionType",
                                            "Select the session type.")
                    End If
                    'Session Day
                    If String.IsNullOrEmpty(String.Format("{0}",
                                                      sRow.Item("sessionDay"))) Then
                        sRow.SetColumnError("sessionDay",
                                            "Select the session type.")
                    End If
                    'Session
                    If String.IsNullOrEmpty(String.Format("{0}",
                                                      sRow.Item("SessionsGuid"))) Then
                        sRow.SetColumnError("SessionsGuid",
                                            "Select the session type.")
                    End If
                End If
            Next
        Catch ex As Exception
            ShowErrorMessage(Me,
                             ex,
                             "Unsuccessful")
        End Try
    End Sub

    ''' <summary>
    ''' Binds the four metadata combos, showing Description and storing ShortCode. Only the
    ''' arrangement-type list gets a blank first entry, so that combo starts with nothing chosen.
    ''' Failures are shown in a message box and not rethrown.
    ''' </summary>
    Private Sub InitializeData()
        Try
            Dim itemEnroType As New clsMetadataValue("", "")
            Dim listcboxArrType As List(Of clsMetadataValue) = GetEnrolmentArrangementType()
            listcboxArrType.Insert(0, itemEnroType)
            cboxArrangementType.DisplayMember = "Description"
            cboxArrangementType.ValueMember = "ShortCode"
            cboxArrangementType.DataSource = listcboxArrType

            Dim listReasonForPEAType As List(Of clsMetadataValue) = GetReasonForPEAType()
            cBoxReasonForPEA.DisplayMember = "Description"
            cBoxReasonForPEA.ValueMember = "ShortCode"
            cBoxReasonForPEA.DataSource = listReasonForPEAType


            Dim listcboxNoticeType As List(Of clsMetadataValue) = GetNoticeType()
            cboxNoticeType.DisplayMember = "Description"
            cboxNoticeType.ValueMember = "ShortCode"
            cboxNoticeType.DataSource = listcboxNoticeType

            Dim listcboxSessionIndicator As List(Of clsMetadataValue) = GetSessionIndicator()
            cboxSessionIndicator.DisplayMember = "Description"
            cboxSessionIndicator.ValueMember = "ShortCode"
            cboxSessionIndicator.DataSource = listcboxSessionIndicator
            cboxSessionIndicator.SelectedIndex = -1

            LoadBookingsTemplate()
        Catch ex As Exception
            MessageBox.Show(String.Format("Error to load the form data... {0}",
                                          ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Loads the enrolment row by GUID, or creates it, copies every header field from the controls,
    ''' and writes it back. A blank date field is allowed and stored as DBNull. A date that
    ''' DateTime.TryParse rejects raises InvalidOperationException before the database is read.
    ''' </summary>
    Private Sub SaveEnrolment()
        Dim newEnrolmentRecord As Boolean = False
        Try
        Dim cwaStartDate As DateTime = DateTime.MinValue
        Dim cwaEndDate As DateTime = DateTime.MinValue
        Dim childDateOfBirth As DateTime = DateTime.MinValue
        Dim individualDateOfBirth As DateTime = DateTime.MinValue

            ' Invalid Individual date of birth date
            If Not DateTime.TryParse(txtIndividualDateOfBirth.Text, individualDateOfBirth) AndAlso Not String.IsNullOrEmpty(txtIndividualDateOfBirth.Text) Then
                Throw New InvalidOperationException("Invalid Individual date of birth Format")
            End If

            ' Invalid Child Date of birth
            If Not DateTime.TryParse(txtChildDateOfBirth.Text, childDateOfBirth) AndAlso Not String.IsNullOrEmpty(txtChildDateOfBirth.Text) Then
                Throw New InvalidOperationException("Invalid Child Date of birth Format")
            End If

        If Not DateTime.TryParse(txtStartDate.Text,
                                 cwaStartDate) AndAlso Not String.IsNullOrEmpty(txtStartDate.Text) Then

            Throw New InvalidOperationException("Invalid Start date Format")
        End If
        If Not DateTime.TryParse(txtEndDate.Text,
                                 cwaEndDate) AndAlso Not String.IsNullOrEmpty(txtEndDate.Text) Then
            Throw New InvalidOperationException("Invalid End date Format")
        End If
            Dim numberOfWeeksInCycle As String = Nothing
            ' The weeks-in-cycle value is recorded only for "B" or "R". For casual-only enrolments
            ' it stays Nothing, as it also does when no radio button is checked.
            If String.Format("{0}",
                             cboxSessionIndicator.SelectedValue).StringIn("B",
                                                                          "R") Then
                numberOfWeeksInCycle = FormUtils.GetCheckedRadioButtonTagValue(Of String)(pnWeeksInCycle, Nothing)
            End If
        Dim dtEnrolment As New DataTable()
        Using selectConnection As New OleDbConnection(gblDBConnector.GetConnectionString)
            Using selectCommand As New OleDbCommand("Select * From CCSEnrolments Where EnrolmentGuid = ?", selectConnection)
                ' OleDb binds ? placeholders by position, so the parameter name here is only a
                ' label.
                selectCommand.Parameters.AddWithValue("EnrolmentGuid", String.Format("{0}", enrolmentGUID))
                Using selectAdapter As New OleDbDataAdapter(selectCommand)
                    selectAdapter.Fill(dtEnrolment)
                End Using
            End Using
        End Using
            dtEnrolment.TableName = "CCSEnrolments"
            Dim enrolmentRow As DataRow
            ' No stored row means a new enrolment: a fresh GUID replaces the field value and the
            ' row starts as active in KM.
            If dtEnrolment.Rows.Count = 0 Then
                enrolmentRow = dtEnrolment.NewRow()
                newEnrolmentRecord = True
                enrolmentGUID = Guid.NewGuid.ToString
                enrolmentRow("enrolmentGuid") = enrolmentGUID.ToString
                enrolmentRow("IsInactiveInKm") = False
                dtEnrolment.Rows.Add(enrolmentRow)
            Else
                enrolmentRow = dtEnrolment.Rows(0)
            End If

            ' Any arrangement other than PEA stores an empty reason, which clears a reason saved
            ' earlier.
            Dim reasonForPeaValue As String = ""
            If cboxArrangementType.SelectedValue = "PEA" Then

                reasonForPeaValue = cBoxReasonForPEA.SelectedValue
            End If

        enrolmentRow("enrolmentID") = If(String.IsNullOrEmpty(txtEnrolmentID.Text), DBNull.Value, CType(txtEnrolmentID.Text, Object))
        ' The original creation time comes from enrolmentDataRow, with DateTime.Now as the
        ' default. The ?. formats a Nothing enrolmentDataRow as an empty string instead of
        ' throwing.
        enrolmentRow("createdDateTime") = ParseDateOrDefault(String.Format("{0}", enrolmentDataRow?("CreatedDateTime")), DateTime.Now)
        enrolmentRow("noticeType") = cboxNoticeType.SelectedValue
        enrolmentRow("lateSubmissionReason") = txtLateSubmissionReason.Text
        enrolmentRow("arrangementType") = cboxArrangementType.SelectedValue
        enrolmentRow("reasonForPEA") = reasonForPeaValue

            ' Both padded and unpadded day and month forms are accepted; blank or unmatched text
            ' stores DBNull.
            enrolmentRow("arrangementStartDate") = ParseFormattedDateOrDefault(txtStartDate.Text, DBNull.Value, New String() {"dd/MM/yyyy", "d/M/yyyy"})
            enrolmentRow("arrangementEndDate") = ParseFormattedDateOrDefault(Me.txtEndDate.Text, DBNull.Value, New String() {"dd/MM/yyyy", "d/M/yyyy"})

            enrolmentRow("signingPartyIndividualLastName") = txtSigningPartyLastName.Text
        enrolmentRow("signingPartyIndividualFirstName") = txtSigningPartyFirstName.Text
        enrolmentRow("signingPartyOrganisationName") = txtSigningPartyOrganisation.Text
            enrolmentRow("individualLastName") = txtIndividualLastName.Text
            enrolmentRow("individualFirstName") = txtIndividualFirstName.Text
            enrolmentRow("individualDateOfBirth") = ParseFormattedDateOrDefault(txtIndividualDateOfBirth.Text, DBNull.Value, New String() {"dd/MM/yyyy", "d/M/yyyy"})


            enrolmentRow("individualCRN") = txtIndividualCRN.Text
        enrolmentRow("childLastName") = txtChildLastName.Text
        enrolmentRow("childFirstName") = txtChildFirstName.Text
            enrolmentRow("childDateOfBirth") = ParseFormattedDateOrDefault(txtChildDateOfBirth.Text, DBNull.Value, New String() {"dd/MM/yyyy", "d/M/yyyy"})
            enrolmentRow("childCRN") = txtChildCRN.Text
        enrolmentRow("isChildInStateCare") = ckbIsChildInStateCare.Checked
        enrolmentRow("sessionIndicator") = cboxSessionIndicator.SelectedValue
        enrolmentRow("numberOfWeeksCycle") = numberOfWeeksInCycle
        enrolmentRow("centreGuid") = clsCentreDetails.CentreGUID
            enrolmentRow("childGuid") = childGuid.ToString
            enrolmentRow("enrolmentGuid") = enrolmentGUID.ToString
            enrolmentRow("ModifiedBy") = clsCentreDetails.KMLoginFullName
            enrolmentRow("ModifiedOn") = DateTime.Now

            Using connection As New OleDbConnection(gblDBConnector.GetConnectionString)
                Dim daEnrolment As IDataAdapter = gblDBConnector.BuildDataAdapter(connection, "Select * from CCSEnrolments", "CCSEnrolments")
                dtEnrolment.PrimaryKey = New DataColumn() {dtEnrolment.Columns("enrolmentGuid")}

                ' The command builder generates the adapter's insert and update commands.
                ' OverwriteChanges matches on the key only, so a row changed elsewhere since it
                ' was loaded is overwritten instead of raising a concurrency error.
                Dim cbr As New OleDbCommandBuilder(daEnrolment)
                cbr.ConflictOption = ConflictOption.OverwriteChanges

                Dim ds = New DataSet()

                ' IDataAdapter.Update accepts only a DataSet, so the table is wrapped in one; its
                ' name "CCSEnrolments" matches the table name passed to BuildDataAdapter.
                ds.Tables.Add(dtEnrolment)
                daEnrolment.Update(ds)
                End Using
        Catch ex As Exception
            ' A failed first save discards the generated GUID, so the next attempt starts a new
            ' record again; the exception is then rethrown to SaveWeek's caller.
            If newEnrolmentRecord Then
                enrolmentGUID = Nothing
            End If
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Creates a session row already added to the week table, so it appears in the grid at once.
    ''' The row is stamped with child, audit, new session GUID, enrolment IDs, week number and unit
    ''' SESSIO. Indicator "R" sets ROUTIN and "C" sets CASUAL with day "Any"; "B" leaves the type
    ''' for the caller. Returns Nothing if the table is missing or adding fails.
    ''' </summary>
    Private Function AddNewRow(week As String,
                               cycleWeekNumber As Integer) As DataRow
        Dim newRow As DataRow
        Try
            If enrolmentSessionsDataset.Tables.Contains(week) Then
                newRow = enrolmentSessionsDataset.Tables(week).
                                          NewRow
                newRow("ChildGUID") = childGuid
                newRow("ModifiedOn") = DateTime.Now
                newRow("ModifiedBy") = clsCentreDetails.KMLoginFullName
                newRow("enrolmentSessionsGuid") = Guid.NewGuid()
                newRow("enrolmentGuid") = enrolmentGUID
                newRow("enrolmentID") = enrolmentID
                newRow("cycleWeekNumber") = cycleWeekNumber
                newRow("sessionUnitOfMeasure") = "SESSIO"
                If cboxSessionIndicator.SelectedValue = "R" Then
                    newRow("sessionType") = "ROUTIN"
                ElseIf cboxSessionIndicator.SelectedValue = "C" Then
                    newRow("sessionType") = "CASUAL"
                    newRow("sessionDay") = "Any"
                End If

                enrolmentSessionsDataset.Tables(week).
                                         Rows.Add(newRow)
                Return newRow
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return Nothing
    End Function

#End Region

End Class
