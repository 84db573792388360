' A Windows Forms screen that fetches child wellbeing determinations through the ACCS client,
' shows them in a grid and mirrors each one into a local CCSReminders table. The Load handler
' resolves the client and captures the UI dispatcher, which BeginLongTask and FinishLongTask then
' use to lock and unlock the form. RefreshDeterminationsList builds a filter from the provider,
' the optional date range and the optional selected child, awaits the fetch and passes the results
' to LoadDeterminations. That method rebuilds the grid source and saves reminder rows. The list
' button runs that refresh, and so do the apply, double-click and grid-button dialogs when they
' return OK.
Imports System.Windows.Threading
Imports Autofac
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.Client.Constants
Imports VALLANOR.CCS.Client.DataFilters
Imports VALLANOR.CCS.Client.Entities.ACCS

Public Class frmCWBDeterminations

    ''' <summary>
    ''' Loaded on the first Locate Child click and reused for later lookups.
    ''' </summary>
    Private dtChildren As DataTable
    ''' <summary>
    ''' These three fields are set together by the lookup callback and cleared together by Clear; a
    ''' non-blank CRN is what adds the child filter to a refresh.
    ''' </summary>
    Private selectedChildRow As DataRow
    Private selectedChildCRN As String
    Private selectedChildDateOfBirth As Date

    ''' <summary>
    ''' Captured on Load from the UI thread, so BeginLongTask and FinishLongTask depend on Load
    ''' having run first.
    ''' </summary>
    Private uiDispatcher As Windows.Threading.Dispatcher
    ''' <summary>
    ''' The list most recently passed to LoadDeterminations; grid handlers use it to find the full
    ''' determination behind a row by its id, so it must match what the grid shows. It stays Nothing
    ''' until the first refresh.
    ''' </summary>
    Private determinationList As IList(Of ACCSDetermination)
    Private accsClient As ACCSClient


    Private Sub frmCWBDeterminations_Load(sender As Object, e As EventArgs) Handles Me.Load
        accsClient = Bootstrap.Container.Resolve(Of ACCSClient)()
        uiDispatcher = Dispatcher.CurrentDispatcher

        ' The default range runs from 28 days before next Monday up to next Monday.
        dtpDateFrom.Value = DateTimeUtils.GetNextMonday().AddDays(-28)
        dtpDateTo.Value = DateTimeUtils.GetNextMonday()
    End Sub

    ''' <summary>
    ''' Any exception from the first Fill is treated as the table being absent: the table and its
    ''' columns are created, then Fill runs again. A second failure propagates to
    ''' RefreshDeterminationsList's handler.
    ''' </summary>
    Private Sub LoadDeterminations(list As IList(Of ACCSDetermination))
        Dim dbConn As New OleDb.OleDbConnection(gblConnectionString)
        Dim dbDaRem As New OleDb.OleDbDataAdapter("Select * From CCSReminders", dbConn)
        ' The command builder derives insert and update commands from the select, which the Update
        ' call at the end needs to write added and changed rows.
        Dim cmdBldrRem As New OleDb.OleDbCommandBuilder(dbDaRem)
        Dim dbDt As New DataTable
        Dim dbDs As New DataSet
        Try
            dbDaRem.Fill(dbDt)
        Catch ex As Exception
            gblDBConnector.CreateTable("CCSReminders")
            gblDBConnector.AddField("CCSRemindersGuid", "CCSReminders", ColType.Text, False, 50, False, False, False)
            gblDBConnector.AddField("NoticeID", "CCSReminders", ColType.Text, False, 50, False, False, False)
            gblDBConnector.AddField("ChildCRN", "CCSReminders", ColType.Text, False, 10, False, False, False)
            gblDBConnector.AddField("StartDate", "CCSReminders", ColType.Date, False, 0, False, False, False)
            gblDBConnector.AddField("WeeksAtRisk", "CCSReminders", ColType.Integer, False, 5, False, False, False)
            gblDBConnector.AddField("NoticeStatus", "CCSReminders", ColType.Text, False, 50, False, False, False)
            gblDBConnector.AddField("NoticeType", "CCSReminders", ColType.Text, False, 50, False, False, False)
            gblDBConnector.AddField("Comments", "CCSReminders", ColType.Text, False, 100, False, False, False)
            dbDaRem.Fill(dbDt)
        End Try

        dbDs.Tables.Add(dbDt)

        determinationList = list

        ' A fresh grid table is built on each load; weeksAtRisk is text because it holds a display
        ' label rather than the raw number.
        Dim grdDataSource = New DataTable()
        grdDataSource.Columns.Add("determinationId", GetType(String))
        grdDataSource.Columns.Add("childName", GetType(String))
        grdDataSource.Columns.Add("childCrn", GetType(String))
        grdDataSource.Columns.Add("childDateOfBirth", GetType(Date))
        grdDataSource.Columns.Add("submissionDate", GetType(Date))
        grdDataSource.Columns.Add("lastUpdatedDateTime", GetType(Date))
        grdDataSource.Columns.Add("determinationStatus", GetType(String))
        grdDataSource.Columns.Add("determinationStartDate", GetType(Date))
        grdDataSource.Columns.Add("weeksAtRisk", GetType(String))

        For Each item In list
            ' An existing reminder matches only when both the determination id and the child CRN
            ' match, and only the first match is used.
            Dim finder As DataRow = dbDt.Select(String.Format("NoticeID = '{0}' and ChildCRN = '{1}'", item.DeterminationId, item.ChildCRN)).FirstOrDefault
            If IsNothing(finder) Then
                Dim newrow As DataRow = dbDt.NewRow
                newrow("NoticeID") = item.DeterminationId
                newrow("childCrn") = item.ChildCRN
                ' Statuses missing from the mapping are stored and shown as "Manual Review".
                newrow("NoticeStatus") = CCSConstants.ChildWellbeingDeterminationStatuses.GetOrDefault(item.Status, "Manual Review")
                newrow("NoticeType") = "Determination"
                newrow("StartDate") = item.DeterminationStartDate
                newrow("WeeksAtRisk") = item.WeeksAtRisk
                dbDt.Rows.Add(newrow)
            Else
                ' For an already stored reminder only the status is refreshed; its start date and
                ' weeks at risk keep their stored values.
                finder("NoticeStatus") = CCSConstants.ChildWellbeingDeterminationStatuses.GetOrDefault(item.Status, "Manual Review")
            End If

            Dim dataRow As DataRow = grdDataSource.NewRow
            dataRow("determinationId") = item.DeterminationId
            dataRow("childName") = String.Format("{0}, {1}", item.ChildFirstName, item.ChildLastName)
            dataRow("childCrn") = item.ChildCRN
            dataRow("childDateOfBirth") = item.ChildDateOfBirth
            dataRow("submissionDate") = item.DeterminationSubmittedOn
            ' A missing last-updated value becomes DBNull; otherwise it is converted to local time
            ' and stored as a plain date-time.
            dataRow("lastUpdatedDateTime") = If(item.LastUpdatedOn Is Nothing, DBNull.Value, item.LastUpdatedOn.Value.ToLocalTime.DateTime)
            dataRow("determinationStatus") = CCSConstants.ChildWellbeingDeterminationStatuses.GetOrDefault(item.Status, "Manual Review")
            dataRow("determinationStartDate") = item.DeterminationStartDate
            ' The number is looked up as text, and the number itself is the fallback, so a value
            ' of 3 with no mapping entry shows as "3".
            dataRow("weeksAtRisk") = CCSConstants.ChildWellbeingNumberOfWeeksAtRiskForDetermination.GetOrDefault(item.WeeksAtRisk.ToString(), item.WeeksAtRisk.ToString())
            grdDataSource.Rows.Add(dataRow)
        Next

        ' Rebinding to the new table replaces every previously shown row.
        grdDeterminations.DataSource = grdDataSource

        ' Runs after the grid is bound, so if saving fails the grid already shows the new list
        ' while the error surfaces through the refresh handler.
        dbDaRem.Update(dbDt)
    End Sub

    ''' <summary>
    ''' Clearing removes the child restriction from the next refresh without reloading the grid.
    ''' </summary>
    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        lblChildDetails.Text = ""
        selectedChildCRN = Nothing
        selectedChildDateOfBirth = Nothing
        selectedChildRow = Nothing
        btnClear.Visible = False
    End Sub

    Private Sub btnLocateChild_Click(sender As Object, e As EventArgs) Handles btnLocateChild.Click
        If (dtChildren Is Nothing) Then
            dtChildren = ChildWellbeingFormHelpers.LoadChildrenLookupTableWithEnrolmentId()
        End If

        ' The callback clears the previous selection first, so a cancelled lookup or a row without
        ' a usable date of birth leaves no child selected.
        ChildWellbeingFormHelpers.ShowChildrenLookupDialog(dtChildren, Sub(selectedRow As DataRow)
                                                                           selectedChildRow = Nothing
                                                                           selectedChildCRN = Nothing
                                                                           selectedChildDateOfBirth = Nothing
                                                                           lblChildDetails.Text = ""
                                                                           btnClear.Visible = False

                                                                           If (selectedRow IsNot Nothing) Then
                                                                               Dim childName As String = $"{selectedRow("ChildName")}"
                                                                               Dim crn As String = $"{selectedRow("CRN")}"
                                                                               Dim dob As Date
                                                                               Date.TryParse($"{selectedRow("DOB")}", dob)
                                                                               ' An unparsable DOB leaves dob at the default Date,
                                                                               ' and that value rejects the row, as does a DOB that
                                                                               ' parses to the default date.
                                                                               If (dob <> Nothing) Then
                                                                                   selectedChildRow = selectedRow
                                                                                   selectedChildCRN = crn
                                                                                   selectedChildDateOfBirth = dob
                                                                                   btnClear.Visible = True

                                                                                   lblChildDetails.Text = $"{childName}{Environment.NewLine}CRN: {crn} - DOB: {dob:dd/MM/yyyy}"
                                                                               End If
                                                                           End If
                                                                       End Sub)
    End Sub

    ''' <summary>
    ''' The pickers only mirror the checkbox; the refresh reads the checkbox itself to decide
    ''' whether to apply the range.
    ''' </summary>
    Private Sub chkFilterByDateRange_CheckedChanged(sender As Object, e As EventArgs) Handles chkFilterByDateRange.CheckedChanged
        dtpDateFrom.Enabled = chkFilterByDateRange.Checked
        dtpDateTo.Enabled = chkFilterByDateRange.Checked
    End Sub

    Private Sub BeginLongTask()
        ' Invoke runs synchronously on the UI thread; disabling both panels and the grid stops a
        ' second refresh from starting while one is in flight.
        uiDispatcher.Invoke(Sub()
                                pnTop.Enabled = False
                                pnBottom.Enabled = False
                                grdDeterminations.Enabled = False
                                Me.UseWaitCursor = True
                            End Sub)
    End Sub

    Private Sub FinishLongTask()
        uiDispatcher.Invoke(Sub()
                                pnTop.Enabled = True
                                pnBottom.Enabled = True
                                grdDeterminations.Enabled = True
                                Me.UseWaitCursor = False
                            End Sub)
    End Sub

    ''' <summary>
    ''' Every failure, including one from LoadDeterminations or its save, is shown as an
    ''' "Unsuccessful" message, and Finally re-enables the form either way.
    ''' </summary>
    Private Async Function RefreshDeterminationsList() As Task
        Try
            BeginLongTask()
            Dim filter = DataFilter.Create(Of DeterminationDataFilter)()
            ' The provider filter is always applied; the date range and child filters are added
            ' only when chosen.
            filter.WithProviderId(clsCentreDetails.CCSProviderId)

            If chkFilterByDateRange.Checked Then
                filter.WithStartDateRange(dtpDateFrom.Value, dtpDateTo.Value)
            End If

            If Not String.IsNullOrWhiteSpace(selectedChildCRN) Then
                filter.WithChild(selectedChildCRN, selectedChildDateOfBirth)
            End If

            Dim loadedData = Await accsClient.GetDeterminationsAsync(filter)
            ' Awaiting without ConfigureAwait resumes on the UI context, which LoadDeterminations
            ' needs because it rebinds the grid.
            LoadDeterminations(loadedData.ToList())

        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            FinishLongTask()
        End Try
    End Function

    ''' <summary>
    ''' Exceptions are caught inside RefreshDeterminationsList, so this async event handler does not
    ''' let a failed fetch escape.
    ''' </summary>
    Private Async Sub btnListDeterminations_Click(sender As Object, e As EventArgs) Handles btnListDeterminations.Click
        Await RefreshDeterminationsList()
    End Sub

    Private Async Sub btnApplyForDetermination_Click(sender As Object, e As EventArgs) Handles btnApplyForDetermination.Click
        ' The list is refreshed only when the dialog reports OK.
        Dim result = frmCWBDeterminationDetails.ShowApplyForDeterminationDialog()
        If result = DialogResult.OK Then
            Await RefreshDeterminationsList()
        End If
    End Sub

    Private Async Sub grdDeterminations_ColumnButtonClick(sender As Object, e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles grdDeterminations.ColumnButtonClick
        ' Uses the grid's current row rather than a row from the event arguments.
        Dim row = grdDeterminations.GetRow

        ' Group and other non-record rows carry no determination data and are ignored.
        If row.RowType <> Janus.Windows.GridEX.RowType.Record Then
            Return
        End If

        Dim dataRowView = DirectCast(row.DataRow, DataRowView)

        Dim determinationId = $"{dataRowView("determinationId")}"
        ' These names differ in case from the grid source columns and rely on DataTable resolving
        ' column names case-insensitively.
        Dim childCrn = $"{dataRowView("ChildCrn")}"
        Dim childName = $"{dataRowView("ChildName")}"

        Dim childDateOfBirth As Date
        ' An unparsable value leaves the default Date.
        Date.TryParse($"{dataRowView("ChildDateOfBirth")}", childDateOfBirth)

        ' The row's id must be present in determinationList; this holds when the grid and the list
        ' come from the same LoadDeterminations call.
        Dim firstOrDefault = determinationList.FirstOrDefault(Function(d) d.DeterminationId = determinationId)

        Dim result = DialogResult.None

        ' Only the ChildNoLongerInRisk button is handled; any other key leaves result as None, so
        ' no refresh follows.
        Select Case e.Column.Key
            Case "ChildNoLongerInRisk"
                Dim payload = New frmCWBChildNoLongerAtRisk.ChildNoLongerAtRiskPayload With {
                        .DeterminationId = determinationId,
                        .ChildCRN = childCrn,
                        .ChildDateOfBirth = childDateOfBirth,
                        .ChildName = childName,
                        .StartDate = firstOrDefault.DeterminationStartDate,
                        .SubmittedOn = firstOrDefault.DeterminationSubmittedOn,
                        .WeeksAtRisk = firstOrDefault.WeeksAtRisk.ToString()
                    }
                result = frmCWBChildNoLongerAtRisk.ShowNoLongerAtRiskDialog(payload)
        End Select

        If result = DialogResult.OK Then
            Await RefreshDeterminationsList()
        End If
    End Sub

    Private Async Sub grdDeterminations_RowDoubleClick(sender As Object, e As Janus.Windows.GridEX.RowActionEventArgs) Handles grdDeterminations.RowDoubleClick
        ' With determinationList still Nothing, the null-conditional comparison yields Nothing,
        ' which If treats as False, so double-clicks before the first load do nothing.
        If e.Row.RowType = Janus.Windows.GridEX.RowType.Record AndAlso determinationList?.Count > 0 Then
            Dim determinationId = $"{e.Row.DataRow("DeterminationId")}"

            Dim result = frmCWBDeterminationDetails.ShowDeterminationDetailsDialog(
                determinationList.FirstOrDefault(Function(d) d.DeterminationId = determinationId))

            If DialogResult.OK = result Then
                Await RefreshDeterminationsList()
            End If
        End If

    End Sub
End Class
