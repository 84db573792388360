' Shows and edits the signed-in and signed-out times of booked sessions for one year-week, taken
' from the AccountTransactions table joined to Children and Sessions. Database reads and writes
' run on thread-pool tasks through RefreshGrid and UpdateTransactions, while each change to
' controls goes back through the form's saved Dispatcher. BeginLongTask and FinishLongTask disable
' the top panel and grid around each such task. RefreshGrid loads a fresh table and accepts its
' changes, so afterwards only rows the user edits are Modified, and IsGridValid and
' UpdateTransactions act on those rows alone. Saving writes the edits to AccountTransactions rows
' matched by AccountTransactionsGuid and then accepts the grid's changes.
Imports System.Threading
Imports Janus.Windows
Imports Janus.Windows.GridEX
Imports EVNEFEN.AttendancesFeeControls
Imports System.Windows.Threading
Imports System.Data.SqlClient
Imports EVNEFEN.DateUtils
Imports EVNEFEN.DatabaseUtils

Public Class frmAttendancesTimes
    ''' <summary>
    ''' Dispatcher of the thread that loaded the form; background tasks use it to marshal control
    ''' updates back to that thread.
    ''' </summary>
    Dim uiDispatcher As Dispatcher
    ''' <summary>
    ''' Timer used to start the first grid load after the form has finished loading.
    ''' </summary>
    Dim dispatcherTimer As DispatcherTimer

    Private Sub frmAttendancesTimes_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' For other kiosk types the KioskLock column and both lock buttons are hidden, though the
        ' lock value is still loaded and saved.
        If Not clsCentreDetails.KioskType = "kindymanager" Then
            grdAttendances.RootTable.Columns("KioskLock").Visible = False
            btnEnableKioskLock.Visible = False
            btnDisableKioskLock.Visible = False
        End If

        ' Set before the TextChanged handler is attached, so this first value does not trigger a
        ' refresh; the timer below does the first load instead.
        Me.txtYearWeek.Text = clsYearWeekDates.GetYWFromDate(Date.Today)
        Me.lblYearWeekPeriod.Text = clsYearWeekDates.GetStartEndDatesForYearWeek(txtYearWeek.Text, "dd/MM/yyyy", False).Replace(" - ", Environment.NewLine)

        AddHandler txtYearWeek.TextChanged, AddressOf OnYearWeekChanged
        uiDispatcher = Dispatcher.CurrentDispatcher
        ' A zero interval at Loaded priority runs the callback once the dispatcher has finished
        ' higher-priority work such as layout, so the form appears before the query starts.
        dispatcherTimer = New DispatcherTimer(TimeSpan.FromMilliseconds(0), DispatcherPriority.Loaded,
                                              Async Sub()
                                                  ' Disabled at once so the timer fires a single time
                                                  ' rather than repeating.
                                                  Me.dispatcherTimer.IsEnabled = False
                                                  Try
                                                      BeginLongTask()
                                                      Await Task.Run(AddressOf RefreshGrid)
                                                  Catch ex As Exception
                                                      ShowErrorMessage(Me, ex, "Unsuccessful")
                                                  Finally
                                                      FinishLongTask()
                                                  End Try
                                              End Sub, uiDispatcher)
    End Sub

    ''' <summary>
    ''' Builds the shape of the grid's data source; its column names must match the keys the grid
    ''' and the handlers below use.
    ''' </summary>
    Private Function CreateTableTemplate() As DataTable
        Dim table As New DataTable
        table.Columns.Add("Child", GetType(String))
        table.Columns.Add("BookingDate", GetType(Date))
        table.Columns.Add("SessionName", GetType(String))
        table.Columns.Add("SessionTimes", GetType(String))
        table.Columns.Add("SessionHours", GetType(String))
        table.Columns.Add("TimeIn", GetType(String))
        table.Columns.Add("TimeOut", GetType(String))
        table.Columns.Add("TimeHours", GetType(String))
        table.Columns.Add("KioskLock", GetType(Boolean))
        table.Columns.Add("IsAbsent", GetType(Boolean))
        table.Columns.Add("AccountTransactionsGuid", GetType(String))
        table.Columns.Add("IsCompleted", GetType(Boolean))
        Return table
    End Function

    ''' <summary>
    ''' Runs on a thread-pool task: it queries the week in txtYearWeek, copies the rows into a new
    ''' table and binds it to the grid on the UI thread. Replacing the data source drops any unsaved
    ''' edits.
    ''' </summary>
    Private Sub RefreshGrid()
        ' Selects fee-generated transactions of entry type 2 for visible children. Hours are day
        ' fractions times 24, so a session from 08:00 to 14:30 gives 0.2708 × 24 = 6.5.
        Dim t As DataTable = gblDBConnector.GetDataTable(
            String.Format("
                             Select 
                                   c.Surname + ', ' + c.Firstname as Child
                                  ,t.TransDate
                                  ,t.ChildGuid
                                  ,t.FamilyGuid
                                  ,t.AccountTransactionsGuid
                                  ,t.EntryGuid
                                  ,FORMAT(t.SessionTimeIn, 'HH:mm') + ' - ' + FORMAT(t.SessionTimeOut, 'HH:mm') as SessionTimes
                                  ,Round((t.SessionTimeOut - t.SessionTimeIn) * 24, 1) as SessionHours
                                  ,IIf(t.SignedTimeIn is null, null, FORMAT(t.SignedTimeIn, 'HH:mm')) as TimeIn
                                  ,IIf(t.SignedTimeOut is null, null, FORMAT(t.SignedTimeOut, 'HH:mm')) as TimeOut
                                  ,IIf(t.SignedTimeIn is null Or t.SignedTimeOut is null, null, Round((TimeValue(t.SignedTimeOut) - TimeValue(t.SignedTimeIn)) * 24, 2)) as TimeHours
                                  ,s.Name as SessionName
                                  ,t.Absent
                                  ,t.YearWeek
                                  ,t.KioskLock
                            From (AccountTransactions as t 
                                    Inner Join Children as c On t.ChildGuid = c.ChildrenGuid)
                                    Inner Join Sessions as s On t.EntryGuid = s.SessionsGuid
                            Where c.Visible = True
                              And t.FeeGenerated = True
                              And t.EntryType = 2
                              And t.YearWeek = '{0}'
                              Order By c.Surname, c.Firstname, t.TransDate",
                          txtYearWeek.Text))
        Dim tableTemplate = CreateTableTemplate()
        For Each r As DataRow In t.Rows
            Dim newRow = tableTemplate.NewRow
            newRow("Child") = r("Child")
            newRow("BookingDate") = r("TransDate")
            newRow("SessionName") = r("SessionName")
            newRow("SessionHours") = r("SessionHours")
            newRow("SessionTimes") = r("SessionTimes")
            newRow("TimeIn") = r("TimeIn")
            newRow("TimeOut") = r("TimeOut")
            newRow("TimeHours") = r("TimeHours")
            newRow("KioskLock") = BoolCheck(r("KioskLock"))
            newRow("IsAbsent") = BoolCheck(r("Absent"))
            newRow("AccountTransactionsGuid") = r("AccountTransactionsGuid")
            ' A row is complete when it is absent or has both times; TimeIn 08:30 with no TimeOut
            ' stays incomplete and shows under the missing-times filter.
            newRow("IsCompleted") = False
            If BoolCheck(newRow("IsAbsent")) Then
                newRow("IsCompleted") = True
            Else
                If Not newRow("TimeIn") Is DBNull.Value AndAlso Not newRow("TimeOut") Is DBNull.Value Then
                    newRow("IsCompleted") = True
                End If
            End If
            tableTemplate.Rows.Add(newRow)
        Next
        ' Marks every row Unchanged so that only rows the user later edits become Modified.
        tableTemplate.AcceptChanges()
        ' Invoke blocks the task until the grid is bound on the UI thread.
        Me.uiDispatcher.Invoke(Sub()
                                   Me.grdAttendances.DataSource = tableTemplate
                                   Me.grdAttendances.MoveFirst()
                               End Sub)
    End Sub
    ''' <summary>
    ''' Paired with FinishLongTask, which callers place in a Finally so the controls come back even
    ''' when the task throws.
    ''' </summary>
    Private Sub BeginLongTask()
        uiDispatcher.Invoke(Sub()
                                pnTop.Enabled = False
                                grdAttendances.Enabled = False
                                Me.UseWaitCursor = True
                            End Sub)
    End Sub

    Private Sub FinishLongTask()
        uiDispatcher.Invoke(Sub()
                                pnTop.Enabled = True
                                grdAttendances.Enabled = True
                                Me.UseWaitCursor = False
                            End Sub)
    End Sub

    Private Sub grdAttendances_EditingCell(sender As Object, e As EditingCellEventArgs) Handles grdAttendances.EditingCell
        Dim row As GridEXRow = grdAttendances.GetRow()
        Dim isAbsent As Boolean = BoolCheck(row.Cells("IsAbsent").Value)
        ' An error set by an earlier edit is cleared whenever a cell of the row starts editing.
        CType(row.DataRow, DataRowView).Row.ClearErrors()
        If isAbsent Then
            'Stop the editing if the row has been marked as Absent...
            If e.Column.Key = "TimeIn" OrElse e.Column.Key = "TimeOut" Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both out values start at zero and stay zero when a cell is empty or does not match
    ''' hours:minutes such as "8:30"; the result is True only when both are non-zero, so a time of
    ''' 0:00 counts as missing.
    ''' </summary>
    Private Function TryParseTimes(gridRow As GridEXRow, ByRef timeIn As TimeSpan, ByRef timeOut As TimeSpan) As Boolean
        timeIn = TimeSpan.Zero
        timeOut = TimeSpan.Zero
        ' String.Format turns DBNull into an empty string, which fails to parse.
        TimeSpan.TryParseExact(String.Format("{0}", gridRow.Cells("TimeIn").Value), "%h':'%m", Nothing, timeIn)
        TimeSpan.TryParseExact(String.Format("{0}", gridRow.Cells("TimeOut").Value), "%h':'%m", Nothing, timeOut)
        Return timeIn <> TimeSpan.Zero AndAlso timeOut <> TimeSpan.Zero
    End Function

    ''' <summary>
    ''' Writes TimeHours as the difference to two decimals, e.g. 08:30 to 15:15 gives 6.75; a
    ''' missing time clears the hours, and a Time Out earlier than Time In leaves the old hours in
    ''' place.
    ''' </summary>
    Private Sub CalculateTimeHours(gridRow As GridEXRow, Optional setGridErrorIfInvalid As Boolean = False)
        Dim timeIn As TimeSpan, timeOut As TimeSpan
        If TryParseTimes(gridRow, timeIn, timeOut) Then
            'Ensure that Time Out is greater than Time In...
            If timeOut >= timeIn Then
                Dim spanDifference As TimeSpan = timeOut - timeIn
                gridRow.Cells("TimeHours").Value = spanDifference.TotalHours.ToString("n2")
            Else
                ' The row error is set only when the caller asks for it.
                If setGridErrorIfInvalid Then CType(gridRow.DataRow, DataRowView).Row.RowError = "Invalid Time In / Out."
            End If
        Else
            gridRow.Cells("TimeHours").Value = DBNull.Value
        End If
    End Sub

    ''' <summary>
    ''' Shared by the CellEdited handler and the mark-as-absent button to keep TimeHours, the time
    ''' cells and IsCompleted in step with the edited column.
    ''' </summary>
    Private Sub GridCellEdited(gridRow As GridEXRow, columnKey As String)
        If columnKey = "TimeIn" OrElse columnKey = "TimeOut" Then
            ' Runs before the format checks below, so unparseable text clears the hours before the
            ' cell itself is cleared.
            CalculateTimeHours(gridRow, True)
            Dim x As TimeSpan
            'Make sure that the time entry is correctly formatted...
            If columnKey = "TimeIn" Then
                If Not TimeSpan.TryParseExact(String.Format("{0}", gridRow.Cells("TimeIn").Value), "%h':'%m", Nothing, x) Then
                    gridRow.Cells("TimeIn").Value = DBNull.Value
                End If
            End If
            If columnKey = "TimeOut" Then
                If Not TimeSpan.TryParseExact(String.Format("{0}", gridRow.Cells("TimeOut").Value), "%h':'%m", Nothing, x) Then
                    gridRow.Cells("TimeOut").Value = DBNull.Value
                End If
            End If
        ElseIf columnKey = "IsAbsent" Then
            ' Marking absent clears both times and the hours; unmarking leaves them empty for the
            ' user to fill in.
            If BoolCheck(gridRow.Cells("IsAbsent").Value) Then
                gridRow.Cells("TimeIn").Value = DBNull.Value
                gridRow.Cells("TimeOut").Value = DBNull.Value
                gridRow.Cells("TimeHours").Value = DBNull.Value
            End If
        End If
        ' Same completeness rule as in RefreshGrid, recomputed after each edit so the
        ' missing-times filter stays current.
        If BoolCheck(gridRow.Cells("IsAbsent").Value) Then
            gridRow.Cells("IsCompleted").Value = True
        Else
            If gridRow.Cells("TimeIn").Value IsNot DBNull.Value AndAlso gridRow.Cells("TimeOut").Value IsNot DBNull.Value Then
                gridRow.Cells("IsCompleted").Value = True
            Else
                gridRow.Cells("IsCompleted").Value = False
            End If
        End If
    End Sub

    Private Sub grdAttendances_CellEdited(sender As Object, e As ColumnActionEventArgs) Handles grdAttendances.CellEdited
        Dim row As GridEXRow = grdAttendances.GetRow()
        GridCellEdited(row, e.Column.Key)
    End Sub

    ''' <summary>
    ''' Checks Modified rows that are not absent; a row fails when both times parse and Time Out is
    ''' not later than Time In, so 09:00 to 09:00 is rejected. Rows with a missing time pass.
    ''' </summary>
    Private Function IsGridValid() As Boolean
        Dim hasErrors As Boolean = False
        For Each gr As GridEXRow In grdAttendances.GetDataRows()
            Dim dr As DataRow = CType(gr.DataRow, DataRowView).Row
            ' Errors are cleared on every row first, so a row fixed since the last check loses its
            ' error.
            dr.ClearErrors()
            If dr.RowState = DataRowState.Modified Then
                If Not BoolCheck(dr("IsAbsent")) Then
                    'Make sure that all the data is correctly set...
                    Dim timeIn As TimeSpan, timeOut As TimeSpan
                    If TryParseTimes(gr, timeIn, timeOut) Then
                        'Ensure that Time Out is greater than Time In...
                        If timeOut <= timeIn Then
                            dr.RowError = "Invalid Time In / Out"
                            hasErrors = True
                        End If
                    End If
                End If
            End If
        Next
        Return Not hasErrors
    End Function

    ''' <summary>
    ''' Runs on a thread-pool task after IsGridValid has passed; it reloads the week's transactions,
    ''' copies the edited values onto the matching rows and saves them together.
    ''' </summary>
    Private Sub UpdateTransactions()
        uiDispatcher.Invoke(Sub()
                                lblStatus.Text = "Loading Transactions..."
                            End Sub)
        ' Loaded again with the table's own columns, ID included, so the saved table holds
        ' AccountTransactions columns rather than the grid's derived ones.
        Dim transactionsTable As DataTable = gblDBConnector.GetDataTable(
            String.Format("Select ID, AccountTransactionsGuid, TransDate, SignedTimeIn, SignedTimeOut, Absent, KioskLock
                                                            From AccountTransactions 
                                                            Where FeeGenerated = True 
                                                              And EntryType = 2 
                                                              And YearWeek = '{0}'",
                        txtYearWeek.Text))
        Dim updatedCount As Integer = 0
        Dim gridTable As DataTable = grdAttendances.DataSource
        For Each gr As GridEXRow In grdAttendances.GetDataRows()
            Dim dr As DataRow = CType(gr.DataRow, DataRowView).Row
            If dr.RowState = DataRowState.Modified Then
                ' Matches the grid row by AccountTransactionsGuid; a row with no match is skipped
                ' and not counted.
                Dim tr As DataRow = transactionsTable.Select(String.Format("AccountTransactionsGuid = '{0}'", dr("AccountTransactionsGuid"))).FirstOrDefault
                If tr IsNot Nothing Then
                    updatedCount += 1
                    Me.uiDispatcher.Invoke(Sub()
                                               lblStatus.Text = $"Updating transactions... ( {updatedCount} )"
                                           End Sub)
                    Dim isAbsent As Boolean = BoolCheck(dr("IsAbsent"))
                    Dim transDate As Date = DateCheck(tr("TransDate"))

                    tr("Absent") = isAbsent
                    tr("KioskLock") = BoolCheck(dr("KioskLock"))
                    If isAbsent Then
                        tr("SignedTimeIn") = DBNull.Value
                        tr("SignedTimeOut") = DBNull.Value
                    Else
                        ' Formatting and reparsing drops any time part of TransDate, so the day's
                        ' midnight plus a parsed 08:30 gives 08:30 on the booking day.
                        Dim bookingDate As Date = Date.Parse($"{transDate:yyyy-MM-dd}")
                        Dim timeIn As TimeSpan, timeOut As TimeSpan
                        TryParseTimes(gr, timeIn, timeOut)
                        ' A time that did not parse stays zero and is stored as null.
                        tr("SignedTimeIn") = IIf(timeIn = TimeSpan.Zero, DBNull.Value, bookingDate.Add(timeIn))
                        tr("SignedTimeOut") = IIf(timeOut = TimeSpan.Zero, DBNull.Value, bookingDate.Add(timeOut))
                    End If
                End If
            End If
        Next
        Me.uiDispatcher.Invoke(Sub()
                                   lblStatus.Text = "Saving changes..."
                               End Sub)
        ' All edited rows are written in this one call; if it throws, AcceptChanges below is
        ' skipped and the grid rows stay Modified for another attempt.
        DatabaseUtils.UpdateTableData(transactionsTable, "AccountTransactions", Nothing)
        ' Resets the grid rows to Unchanged so they are not sent again on the next save.
        gridTable.AcceptChanges()
        Me.uiDispatcher.Invoke(Sub()
                                   lblStatus.Text = "Transactions updated"
                               End Sub)
    End Sub

    Private Sub chkShowMissingTimeOnly_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowMissingTimeOnly.CheckedChanged
        grdAttendances.RootTable.RemoveFilter()
        If chkShowMissingTimeOnly.Checked Then
            ' Shows rows whose IsCompleted is False, that is rows neither absent nor holding both
            ' times.
            grdAttendances.RootTable.ApplyFilter(New GridEXFilterCondition(grdAttendances.RootTable.Columns("IsCompleted"), ConditionOperator.Equal, False))
        End If
    End Sub

    ''' <summary>
    ''' Each selected record row is set absent inside its own edit so GridCellEdited can clear its
    ''' times and mark it complete.
    ''' </summary>
    Private Sub btnMarkSelectionAsAbsent_Click(sender As Object, e As EventArgs) Handles btnMarkSelectionAsAbsent.Click
        If grdAttendances.SelectedItems.Count > 0 Then
            For Each si As GridEXSelectedItem In grdAttendances.SelectedItems
                If si.RowType = RowType.Record Then
                    si.GetRow.BeginEdit()
                    si.GetRow.Cells("IsAbsent").Value = True
                    GridCellEdited(si.GetRow, "IsAbsent")
                    si.GetRow.EndEdit()
                End If
            Next
        End If
    End Sub

    Private Sub grdAttendances_SelectionChanged(sender As Object, e As EventArgs) Handles grdAttendances.SelectionChanged
        btnMarkSelectionAsAbsent.Enabled = grdAttendances.SelectedItems.Count > 0
        btnEnableKioskLock.Enabled = grdAttendances.SelectedItems.Count > 0
        btnDisableKioskLock.Enabled = grdAttendances.SelectedItems.Count > 0
    End Sub

    ''' <summary>
    ''' Handles both lock buttons; the sender decides whether KioskLock becomes True or False on
    ''' each selected record row.
    ''' </summary>
    Private Sub btnEnableKioskLock_Click(sender As Object, e As EventArgs) Handles btnEnableKioskLock.Click, btnDisableKioskLock.Click
        Dim valueToSet As Object = IIf(sender Is btnEnableKioskLock, True, False)
        If grdAttendances.SelectedItems.Count > 0 Then
            For Each si As GridEXSelectedItem In grdAttendances.SelectedItems
                If si.RowType = RowType.Record Then
                    si.GetRow.BeginEdit()
                    si.GetRow.Cells("KioskLock").Value = valueToSet
                    si.GetRow.EndEdit()
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' The grid is refreshed once the text has exactly four characters and passes ValidateYearWeek,
    ''' so partial typing does nothing.
    ''' </summary>
    Private Async Sub OnYearWeekChanged()
        If txtYearWeek.Text.Length = 4 Then
            If clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text) Then
                Me.lblYearWeekPeriod.Text = clsYearWeekDates.GetStartEndDatesForYearWeek(txtYearWeek.Text, "dd/MM/yyyy", False).Replace(" - ", Environment.NewLine)
                Try
                    BeginLongTask()
                    Await Task.Run(AddressOf RefreshGrid)
                Catch ex As Exception
                    ShowErrorMessage(Me, ex, "Unsuccessful")
                Finally
                    FinishLongTask()
                End Try
            End If
        End If
    End Sub

    Private Async Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        ' Commits a cell still being edited to its data row, so RowState and values are current
        ' before validation.
        grdAttendances.UpdateData()
        ' Validation runs on the UI thread and stops the save before any database work starts.
        If IsGridValid() = False Then
            ShowErrorMessage(Me, "Please check the grid, there are some erros there...", "Unsuccessful")
            Return
        End If
        'Update the information in the AccountTransactions
        Try
            BeginLongTask()
            Await Task.Run(AddressOf UpdateTransactions)
        Catch ex As Exception
            ShowErrorMessage(Me, ex, "Unsuccessful")
        Finally
            FinishLongTask()
        End Try
    End Sub

    Private Async Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        Try
            BeginLongTask()
            Await Task.Run(AddressOf RefreshGrid)
        Catch ex As Exception
            ShowErrorMessage(Me, ex, "Unsuccessful")
        Finally
            FinishLongTask()
        End Try
    End Sub
End Class
