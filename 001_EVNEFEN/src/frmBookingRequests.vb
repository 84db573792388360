' Loads online booking requests, checks them against the local AccountTransactions table, lets the
' user choose a session and status for each row in a grid, and writes the confirmed ones back as
' new AccountTransactions rows. Load builds the session drop-down and captures the UI dispatcher
' and booking manager, so it must run before Refresh or Save. Refresh runs LoadDataAsync, which
' fills the bookings field and binds that same list to the grid, so grid edits change those
' objects directly. Save validates the list and then runs SubmitAsync, which builds the rows,
' reports the list to the booking manager, drops the rows the manager returns, and commits the
' rest through a data adapter.
Imports Janus.Windows.GridEX
Imports EVNEFEN.KmApi
Imports System.Windows.Threading


Public Class frmBookingRequests
    ''' <summary>
    ''' Holds the list from the last load and is the object bound as the grid's DataSource, so
    ''' SubmitAsync reads the same edited objects whether it goes through this field or the
    ''' DataSource.
    ''' </summary>
    Private bookings As List(Of BookingDto)
    Private bookManager As OnlineBookingsManager
    ''' <summary>
    ''' Set only in Load; every UI change made by the async methods goes through Invoke on it.
    ''' </summary>
    Private uiDispatcher As Dispatcher

    Private Sub frmCCSEnrolments_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        bookManager = New OnlineBookingsManager(Nothing)

        LoadSessionsCombo()

        uiDispatcher = Dispatcher.CurrentDispatcher
    End Sub

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a '...' SQL literal, e.g. O'Neil becomes
    ''' O''Neil; a Nothing value becomes an empty string through Convert.ToString.
    ''' </summary>
    Private Shared Function SqlText(value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' For the session column, the shared drop-down is first cleared of the previous row's filter
    ''' and then limited to sessions whose ClassGuid matches the current booking's ClassId. For the
    ''' status column, the list is rebuilt on every open with three choices only, so Cancelled and
    ''' Duplicate are never offered to the user.
    ''' </summary>
    Private Sub grdBookingRequests_DropDown(sender As Object, e As ColumnActionEventArgs) Handles grdBookingRequests.DropDown
        Dim key = e.Column.Key
        If key = "SessionName" Then
            Dim dto = grdBookingRequests.CurrentRow
            grdBookingRequests.DropDowns("DropDownSessions").RemoveFilters()
            Dim filter As New GridEXFilterCondition() With {
                .Column = grdBookingRequests.DropDowns("DropDownSessions").Columns("ClassGuid"),
                .ConditionOperator = ConditionOperator.Equal,
                .Value1 = CType(grdBookingRequests.CurrentRow.DataRow, BookingDto).ClassId.ToString()}
            grdBookingRequests.DropDowns("DropDownSessions").ApplyFilter(filter)
        ElseIf key = "Status" Then
            e.Column.HasValueList = True
            e.Column.ValueList.Clear()
            e.Column.ValueList.Add("Pending", "Pending")
            e.Column.ValueList.Add("Confirmed", "Confirmed")
            e.Column.ValueList.Add("Unavailable", "Unavailable")
        End If
    End Sub

    Private Sub LoadSessionsCombo()
        Dim sessionsDataTable As DataTable
        ' Only Sessions rows whose visible flag is -1 are listed, which is the Access value for
        ' True.
        Dim strSQL = "SELECT s.SessionsGUID as SessionID, s.Name as SessionName, s.ClassGUID FROM Sessions s where s.visible = -1;"
        sessionsDataTable = gblDBConnector.GetDataTable(strSQL)
        ' Puts a placeholder row at index 0 with an empty SessionID and no ClassGUID.
        Dim NewRow = sessionsDataTable.NewRow()
        NewRow("SessionID") = ""
        NewRow("SessionName") = "(Select)"
        sessionsDataTable.Rows.InsertAt(NewRow, 0)
        sessionsDataTable.TableName = "SessionsTable"
        ' The grid's SessionName column stores the chosen SessionID, which is why SubmitAsync
        ' later treats SessionName as a session GUID.
        grdBookingRequests.DropDowns("DropDownSessions").DataSource = sessionsDataTable
        grdBookingRequests.DropDowns("DropDownSessions").AutoSizeColumns()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Each row gets a fresh style, so a row whose status changes loses its old colour; Pending and
    ''' any unlisted status keep the default look.
    ''' </summary>
    Private Sub grdBookingRequests_FormattingRow(sender As Object, e As RowLoadEventArgs) Handles grdBookingRequests.FormattingRow
        Dim booking As BookingDto = CType(e.Row.DataRow, BookingDto)

        If booking IsNot Nothing Then
            e.Row.RowStyle = New GridEXFormatStyle()
            Select Case booking.Status
                Case "Cancelled"
                    e.Row.RowStyle.BackColor = Color.IndianRed
                Case "Duplicate"
                    e.Row.RowStyle.BackColor = Color.Orange
                Case "Unavailable"
                    e.Row.RowStyle.BackColor = Color.LightGray
                Case "Confirmed"
                    e.Row.RowStyle.BackColor = Color.LightGreen
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Picking a session for a Pending row promotes it to Confirmed; rows already Unavailable,
    ''' Confirmed or Duplicate keep their status. The Refresh repaints the row so FormattingRow
    ''' applies the green colour.
    ''' </summary>
    Private Sub grdBookingRequests_CellEdited(sender As Object, e As ColumnActionEventArgs) Handles grdBookingRequests.CellEdited
        If e.Column.Key = "SessionName" Then
            Dim row = grdBookingRequests.GetRow()
            Dim dto = CType(row.DataRow, BookingDto)
            If dto.SessionName IsNot Nothing Then
                If dto.Status = "Pending" Then
                    row.Cells("Status").Value = "Confirmed"
                    grdBookingRequests.Refresh()
                End If
            End If
        End If
    End Sub

    Private Sub grdBookingRequests_CellValueChanged(sender As Object, e As ColumnActionEventArgs) Handles grdBookingRequests.CellValueChanged
        Dim row = grdBookingRequests.GetRow()
        Dim newStaffName As String = Mid(clsCentreDetails.KMLoginFirstName & "  " & clsCentreDetails.KMLoginLastName & "'", 1, 50)
        If e.Column.Key = "SessionName" Then
            Dim selectedSession = CStr(grdBookingRequests.GetValue(e.Column))
        End If
    End Sub

    Private Async Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        Await LoadDataAsync()
    End Sub

    ''' <summary>
    ''' Fetches requests from the manager, marks duplicates, and rebinds the grid; the Finally block
    ''' always restores the cursor and rebinds, even after an error.
    ''' </summary>
    Private Async Function LoadDataAsync() As Task
        Try
            uiDispatcher.Invoke(Sub()
                                    Me.UseWaitCursor = True
                                    Me.pgbExportProgressBar.Visible = True
                                End Sub)

            Me.bookings = Await bookManager.GetBookingRequests()

            For Each booking In bookings
                ' A booking counts as a duplicate when its Id already exists as a transaction
                ' GUID, or when the same child already has a transaction on the same date for a
                ' session of the same class. The date is written as a #yyyy-MM-dd# Access literal.
                If gblDBConnector.GetSQLValue($"Select t.AccountTransactionsGuid 
                                                                    FROM (AccountTransactions AS t 
                                                                    INNER JOIN Sessions AS s ON t.EntryGuid = s.SessionsGUID) 
                                                                    Where AccountTransactionsGuid = '{SqlText(booking.Id)}' or 
                                                                    (ChildGuid = '{SqlText(booking.StudentId)}' and TransDate = #{booking.BookingDate:yyyy-MM-dd}# and s.ClassGUID = '{SqlText(booking.ClassId)}')") IsNot
                                                                    Nothing Then
                    booking.Status = "Duplicate"
                    booking.Notes = "Duplicate will be removed"
                End If
            Next

            ' When the manager returns Nothing, bookings?.Count > 0 yields Nothing, which takes
            ' the Else branch, so the field becomes an empty list. Save is then disabled and the
            ' grid is bound to a real list that Save's DirectCast can read.
            uiDispatcher.Invoke(Sub()
                                    If bookings?.Count > 0 Then
                                        Me.btnSave.Enabled = True
                                    Else
                                        Me.btnSave.Enabled = False
                                        bookings = New List(Of BookingDto)
                                    End If
                                End Sub)

            ' After the step above the list is never Nothing here, so both the empty and the
            ' Nothing case show this message.
            If bookings?.Count = 0 Then
                MessageBox.Show("There are no current booking requests")
            End If
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            uiDispatcher.Invoke(Sub()
                                    Me.pgbExportProgressBar.Visible = False
                                    Me.grdBookingRequests.DataSource = Me.bookings
                                    Me.grdBookingRequests.Enabled = True
                                    Me.UseWaitCursor = False
                                    Me.grdBookingRequests.SelectedItems.Clear()
                                End Sub)
        End Try
    End Function

    ''' <summary>
    ''' Checks run in order: stop if every row is still Pending; stop if any Confirmed row lacks a
    ''' session; otherwise ask before going on with rows still Pending. Duplicate rows count as
    ''' non-Pending in the first check.
    ''' </summary>
    Private Async Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim bookingList = DirectCast(grdBookingRequests.DataSource, List(Of BookingDto))
        If bookingList.Where(Function(t) t.Status <> "Pending").Count = 0 Then
            MessageBox.Show("There are no items to submit")
            Exit Sub
        End If

        For Each item In bookingList.Where(Function(t) t.Status = "Confirmed").ToList()
            If String.IsNullOrEmpty(item.SessionName) Then
                MessageBox.Show("Please select required session for 'Confirmed' bookings.")
                Exit Sub
            End If
        Next

        If bookingList.Where(Function(t) t.Status = "Pending").ToList.Count > 0 Then
            If MessageBox.Show("The status of one or more bookings has not been set. Do you still want to continue?", "Confirm Bookings", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then Exit Sub
        End If

        Await Me.SubmitAsync()
    End Sub

    ''' <summary>
    ''' Disables the controls, inserts one transaction per Confirmed booking, and re-enables them
    ''' according to retVal.
    ''' </summary>
    Private Async Function SubmitAsync() As Task
        uiDispatcher.Invoke(Sub()
                                Me.UseWaitCursor = True
                                Me.pgbExportProgressBar.Visible = True
                                Me.grdBookingRequests.Enabled = False
                                Me.btnRefresh.Enabled = False
                                Me.btnSave.Enabled = False
                            End Sub)

        Dim bookingRequests = DirectCast(Me.grdBookingRequests.DataSource, List(Of BookingDto))
        Dim retVal As Boolean = False

        Using connection = New OleDb.OleDbConnection(gblConnectionString)

            connection.Open()

            ' FillSchema gives an empty table with the AccountTransactions columns, and the
            ' command builder derives the INSERT that adapter.Update runs for each row added to
            ' it.
            Using adapter = New OleDb.OleDbDataAdapter("Select * From AccountTransactions", connection)
                Using builder = New OleDb.OleDbCommandBuilder(adapter)
                    Using bookingsDataSet = New DataSet()

                        Try
                            adapter.FillSchema(bookingsDataSet, SchemaType.Source, "AccountTransactions")
                            Dim retData = bookingsDataSet.Tables("AccountTransactions")

                            ' A missing session or child record throws, which ends the whole batch
                            ' at the outer Catch before Update runs, so nothing is written.
                            For Each request In bookingRequests.Where(Function(t) t.Status = "Confirmed")
                                Dim strSQL = $"Select s.Name ,s.Hours, s.Cost ,s.Start, s.Finish ,s.ClassGuid, c.TypeOfCare 
                                                            From Sessions As s
                                                            Inner Join Classifications as c on c.ClassificationsGuid = s.ClassGuid
                                                            Where s.SessionsGuid = '{SqlText(request.SessionName)}'"
                                Dim rowSessions = gblDBConnector.GetDataTable(strSQL).AsEnumerable _
                                                                    .FirstOrDefault()
                                If rowSessions Is Nothing Then Throw New Exception($"Error: Session record not found: {request.SessionName}")

                                Dim rowChildren = gblDBConnector.GetDataTable($"Select c.FamilyGuid From Children as c Where c.ChildrenGuid = '{SqlText(request.StudentId)}'").AsEnumerable _
                                                                    .FirstOrDefault()
                                If rowChildren Is Nothing Then Throw New Exception($"Error: Child record not found: {request.StudentName}, Id: {request.StudentId}") ' Terminate all!

                                Dim row As DataRow
                                row = retData.NewRow

                                ' Reusing the booking Id as the transaction GUID is what lets
                                ' LoadDataAsync detect this booking as a duplicate on a later
                                ' load.
                                row("AccountTransactionsGuid") = request.Id
                                row("ChildGuid") = request.StudentId
                                row("FamilyGuid") = rowChildren("FamilyGuid")
                                row("YearWeek") = clsYearWeekDates.GetYWFromDate(request.BookingDate)
                                ' The booking date is formatted as dd/MM/yyyy text and passed to
                                ' DateTimeUtils.ParseDateOrDefault with today as the default.
                                row("TransDate") = DateTimeUtils.ParseDateOrDefault($"{request.BookingDate:dd/MM/yyyy}", Date.Today)
                                row("EntryGuid") = request.SessionName
                                row("EntryType") = Convert.ToInt32(2)
                                row("Amount") = rowSessions("Cost")
                                row("SessionHours") = rowSessions("Hours")
                                row("SessionTimeIn") = rowSessions("Start")
                                row("SessionTimeOut") = rowSessions("Finish")
                                row("Comments") = "Online Booking Request"
                                row("TypeOfCare") = rowSessions("TypeOfCare")
                                row("SessionName") = rowSessions("Name")
                                retData.Rows.Add(row)
                            Next

                            ' Sends the whole list with False. Each returned booking is taken as
                            ' cancelled by the guardian: its status and notes replace the local
                            ' ones, and its new row is deleted. Deleting a row still in the Added
                            ' state removes it from the table, so Update never inserts it.
                            Dim bookings = Await bookManager.UpdateBookingRequest(Me.bookings, False)

                            If bookings.Count > 0 Then ' get the status of cancel bookings
                                For Each respBooking In bookings  ' from live table
                                    Dim booking = bookingRequests.Where(Function(t) t.Id = respBooking.Id).FirstOrDefault() ' to local table
                                    If booking IsNot Nothing Then
                                        booking.Status = respBooking.Status
                                        booking.Notes = respBooking.Notes
                                    End If
                                    retData.Select(String.Format("AccountTransactionsGuid = '{0}'", SqlText(respBooking.Id))).FirstOrDefault()?.Delete()
                                Next
                                MessageBox.Show($"{bookings.Count} request{If(bookings.Count = 1, " was", "s where")} cancelled by guardian")
                            End If

                            ' If the insert fails, the manager is called again with True, and the
                            ' thrown exception reaches the outer Catch, which shows its message
                            ' while retVal stays False.
                            Dim updateFailed As Boolean
                            Try
                                adapter.Update(bookingsDataSet, "AccountTransactions")
                                retVal = True
                            Catch ex As Exception
                                ' Update failed, notify KM of processing failure
                                updateFailed = True
                            End Try

                            If updateFailed Then
                                Dim lastAdded = Await bookManager.UpdateBookingRequest(Me.bookings, True)

                                Throw New Exception("Error adding bookings to local database")
                            End If

                            MessageBox.Show("Complete")
                        Catch ex As Exception
                            MsgBox(ex.Message, , "Error Adding Bookings")
                        End Try

                    End Using
                End Using
            End Using
        End Using

        ' After a successful commit the grid and Save stay disabled so the same batch cannot be
        ' submitted twice; Refresh is always re-enabled. Rebinding shows the statuses copied back
        ' from the manager.
        uiDispatcher.Invoke(Sub()
                                Me.grdBookingRequests.Enabled = Not retVal
                                Me.btnSave.Enabled = Not retVal
                                Me.btnRefresh.Enabled = True
                                Me.pgbExportProgressBar.Visible = False
                                Me.UseWaitCursor = False
                                Me.grdBookingRequests.DataSource = bookingRequests
                                Me.grdBookingRequests.Refresh()
                                Me.grdBookingRequests.SelectedItems.Clear()
                            End Sub)
    End Function

End Class
