''' <summary>
''' Lists booking transactions that have no fee yet (entry type 2, FeeGenerated 0, YearWeek after
''' '1826'), lets the user tick them, and writes the ticked ones into AccountTransactions as fee
''' entries. RefreshGrid fills the shared DataSet ds with a "Bookings" table and binds it to the
''' grid, so it must run before Select All or Update can touch that table. butSelectAll_Click sets
''' the in-memory Selected column. butUpdate_Click groups the ticked rows by child and week and
''' inserts one AccountTransactions row per booking, using times and cost from the matching session.
''' Rows it inserts are marked in memory so they are not offered again.
''' </summary>
Public Class frmMigrateBookings
    ''' <summary>
    ''' Until RefreshGrid has run, ds has no "Bookings" table.
    ''' </summary>
    Dim ds As New DataSet
    Dim dt As New DataTable
    ''' <summary>
    ''' Holds the query text last built by RefreshGrid.
    ''' </summary>
    Dim sql As String = ""
    Private Sub frmMigrateBookings_Load(sender As Object, e As EventArgs) Handles MyBase.Load


    End Sub

    Private Sub butRefresh_Click(sender As Object, e As EventArgs) Handles butRefresh.Click

        RefreshGrid()

    End Sub
    Private Sub RefreshGrid()


        ' DoEvents lets the label repaint before the query blocks the UI thread.
        lblUserMessage.Text = "Gathering Data - Please Wait"
        Application.DoEvents()

        ' Each refresh disposes the old DataSet and starts a new one, so Fill builds a fresh
        ' "Bookings" table instead of adding rows to the old one.
        If Not ds Is Nothing Then
            ds.Dispose()
        End If
        ds = New DataSet

        ' Create querystring
        sql = " Select Transactions.YearWeek, Transactions.TransDate, Children.Surname + ' ' + Children.FirstName as Childsname, Classifications.Name AS Class, Sessions.Name AS [Session], Transactions.FeeGenerated, " &
        " Transactions.TransactionsGUID, Transactions.ChildGUID, Transactions.FamilyGUID, Transactions.Amount, " &
        " Transactions.Hours, SessionTimeIN, SessionTimeOut, SessionName, EntryGuid, ExcursionCost, " &
        " ExcursionGuid, ExcursionFormReceivedOn, ExcursionAllocation, ExcursionAllocationMax, " &
        "  BookingFormReceivedOn, BookingAllocation, BookingAllocationMax, " &
        " (Select top 1 SessionName From AccountTransactions Where " &
        " AccountTransactions.TransDate = Transactions.TransDate And AccountTransactions.ChildGuid = Transactions.ChildGuid) as CCSSession " &
        " FROM (Transactions INNER JOIN Children ON Transactions.ChildGuid = Children.ChildrenGuid) INNER JOIN (Classifications INNER JOIN Sessions ON Classifications.ClassificationsGuid = Sessions.ClassGuid) ON Transactions.EntryGuid = Sessions.SessionsGuid " &
        " WHERE Transactions.YearWeek > '1826' " &
        " And Transactions.EntryType = 2 " &
        " And Transactions.FeeGenerated = 0 " &
        " ORDER BY Transactions.YearWeek, Transactions.TransDate, Children.Surname, Children.FirstName, Classifications.Name, Sessions.Name "

        ' The CCSSession subquery returns the SessionName of the first AccountTransactions row for
        ' the same child and date, so a non-empty value means that day already has an account
        ' entry.
        Using Connection As New OleDb.OleDbConnection(gblConnectionString)

            Using da As New OleDb.OleDbDataAdapter(sql, Connection)
                ' Build the insert, update and delete SQL automatically.
                Dim cb As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(da)
                dt.TableName = "Bookings"
                Connection.Open()
                da.Fill(ds, "Bookings")
                ' Selected exists only in memory and starts as DBNull in every row, so a row is
                ' picked only after it is set to True in the grid or by Select All.
                ds.Tables("Bookings").Columns.Add("Selected", GetType(Boolean))
            End Using
        End Using

        ' Binding to the table lets checkbox edits in the grid write straight into the Selected
        ' column.
        Me.GridEXMigrateDisplay.DataSource = ds.Tables("Bookings")

        Application.DoEvents()
        lblUserMessage.Text = ""
    End Sub

    ''' <summary>
    ''' Formats a date for an Access # literal. A time-only value whose date part is Date.MinValue
    ''' gives just the time, e.g. "08:30:00"; any other value gives "2019-03-04 08:30:00".
    ''' </summary>
    Private Function AccessDate(value As Date) As String
        If value.Date = Date.MinValue Then Return value.ToString("HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        Return value.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click

        ' Select or clear all rows.
        Dim slectValue As Boolean = True
        ' The button caption holds the toggle state: the first click selects and shows "Clear",
        ' the next click clears.
        If butSelectAll.Text = "Select All" Then
            butSelectAll.Text = "Clear"
            slectValue = True
        Else
            butSelectAll.Text = "Select All"
            slectValue = False
        End If


        Dim MyRows As Janus.Windows.GridEX.GridEXRow() = GridEXMigrateDisplay.GetDataRows()

        For Each row In MyRows
            ' Any non-empty CCSSession text compares greater than "", so days that already have an
            ' account entry are always left unticked, even by Select All.
            If row.Cells("CCSSession").Text > "" Then
                'If the already imported - set as not selected
                CType(row.DataRow, DataRowView).Item("Selected") = False
            Else
                CType(row.DataRow, DataRowView).Item("Selected") = slectValue
            End If

        Next

    End Sub

    Private Sub butUpdate_Click(sender As Object, e As EventArgs) Handles butUpdate.Click

        ' The button is disabled during the loop because the DoEvents calls inside it would
        ' otherwise let a second click start another run.
        butUpdate.Enabled = False
        Application.DoEvents()

        ' Sessions are loaded once and then searched in memory for each booking.
        Dim dtSessions As DataTable = Vars.gblDBConnector.GetDataTable("Select * From Sessions")

        ' UpdateData commits any checkbox edit still pending in the grid, so the last click is
        ' seen by the Select below.
        GridEXMigrateDisplay.UpdateData()

        ' Groups use the key "ChildGuid@YearWeek", e.g. "abc@1901", which is split back into its
        ' two parts at the top of the loop.
        Dim sessionRows As IEnumerable(Of DataRow) = ds.Tables("Bookings").Select("Selected = True").AsEnumerable()
        ' Group the rows by child and year week.
        Dim groupedRows As List(Of IGrouping(Of String, DataRow)) = sessionRows.GroupBy(Function(row) String.Format("{0}@{1}", row("ChildGuid"), row("YearWeek"))).ToList()

        Dim childGuid As String
        Dim YearWeek As String
        For Each GroupedRow In groupedRows
            childGuid = GroupedRow.Key.Split("@")(0)
            ' A child-week group is skipped whole if AccountTransactions already has any entry
            ' type 2 row for that child and week.
            YearWeek = GroupedRow.Key.Split("@")(1)
            'Check we have not already imported 
            If NumCheck(Vars.gblDBConnector.GetSQLValue("Select Count(*) From AccountTransactions Where EntryType = 2 And ChildGuid = '" & childGuid & "' And YearWeek = '" & YearWeek & "'")) > 0 Then Continue For
            For Each row As DataRow In GroupedRow
                Dim EntryGuid = row("EntryGuid")
                'Source EntryGuid from session 
                Dim SessionRow = dtSessions.Select(String.Format("SessionsGuid = '{0}'", EntryGuid)).FirstOrDefault
                ' A booking whose EntryGuid matches no session inserts nothing and stays ticked.
                If Not (SessionRow Is Nothing) Then
                    ' Start, finish and fee come from the session definition, not from the
                    ' booking's own times or Amount.
                    Dim defStartTime As Date = DateCheck(SessionRow.Item("Start"))
                    Dim defEndTime As Date = DateCheck(SessionRow.Item("Finish"))
                    Dim fee As Decimal = DecCheck(SessionRow.Item("Cost"))

                    Dim transDate As String = DateCheck(row("TransDate")).ToString("yyyy-MM-dd")

                    Dim data As String = String.Format("{0}", row("TransactionsGUID"))

                    ' The new AccountTransactionsGUID reuses the booking's TransactionsGUID. Only
                    ' the login name and the session name have their quotes doubled.
                    Vars.gblDBConnector.ExecuteNonQuery(" Insert Into AccountTransactions ( ModifiedOn,  ModifiedBy,  " & _
                 " AccountTransactionsGUID,  ChildGUID,  FamilyGUID,  CentreGUID,  YearWeek,  TransDate,  EntryType,  Amount,  SessionHours, " & _
                 " SessionTimeIN,  SessionTimeOut,  SessionName,  EntryGuid , " & _
                 " ExcursionGuid,  ExcursionFormReceivedOn,  ExcursionAllocation,  ExcursionAllocationMax,  ExcursionCost, " & _
                 " BookingFormReceivedOn, BookingAllocation,  BookingAllocationMax  ) " & _
                 "Values ( #" & AccessDate(Date.Now()) & "#,  " & _
                 " '" & String.Format("{0}", clsCentreDetails.KMLoginFullName).Replace("'", "''") & "','" & row("TransactionsGUID") & "',  " & _
                 "'" & row("ChildGUID") & "',         " & _
                 "'" & row("FamilyGUID") & "',        " & _
                 "'" & clsCentreDetails.CentreGUID & "',        " & _
                 "'" & row("YearWeek") & "',          " & _
                 " #" & transDate & "#,  " & EntryTypes.Fees & ",   " & _
                 DecCheck(fee) & ",        " & _
                 DecCheck(row("Hours")) & ",  " & _
                 " #" & AccessDate(defStartTime) & "#,  " & _
                 " #" & AccessDate(defEndTime) & "#, " & _
                 "'" & String.Format("{0}", row("SessionName")).Replace("'", "''") & "',       " & _
                 "'" & row("EntryGuid") & "', " & _
                 "'" & row("ExcursionGuid") & "', " & _
                 " #" & AccessDate(DateCheck(row("ExcursionFormReceivedOn"))) & "#," & _
                 NumCheck(row("ExcursionAllocation")) & ", " & _
                 NumCheck(row("ExcursionAllocationMax")) & ", " & _
                 DecCheck(row("ExcursionCost")) & ", " & _
                 " #" & AccessDate(DateCheck(row("BookingFormReceivedOn"))) & "#," & _
                 NumCheck(row("BookingAllocation")) & ", " & _
                 NumCheck(row("BookingAllocationMax")) & " " & _
                 ")")

                    ' Marking the row as imported in memory means a later Select All leaves it
                    ' unticked without re-running the query.
                    row.Item("CCSSession") = row("SessionName")
                    row.Item("Selected") = False
                    Application.DoEvents()
                End If
            Next

        Next

        butUpdate.Enabled = True
        Application.DoEvents()
        ' The message is shown after the loop ends, including when every group was skipped.
        lblUserMessage.Text = "Update Complete"


    End Sub
End Class
