Imports System.Data.OleDb
Imports Janus.Windows.GridEX

''' <summary>
''' Books the children's sessions of a week onto a bus run (Classifications, TypeID 19): the run
''' is kept in the booking's BusRunGuid, the column the bookings form shows when the centre uses
''' the transport option. The week moves a page at a time.
''' </summary>
Public Class frmTransportBookings

    ''' <summary>
    ''' Holds the week range shown on screen; StartWeek and EndWeek stay Nothing until a valid week
    ''' has been entered, which the Previous and Next buttons check.
    ''' </summary>
    Private mPage As TransportPage
    Private mData As DataTable
    ''' <summary>
    ''' Set only after the bus-run list is bound, so TextChanged ignores any earlier change; the
    ''' week assignment right after it therefore triggers the first load.
    ''' </summary>
    Private loadComplete As Boolean

    Private Sub frmTransportBookings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmbBusRun.DataSource = gblDBConnector.GetDataTable("Select ClassificationsGUID as BusRunGuid, Code, Name From Classifications Where TypeID = " & CInt(TypeOfClassification.BusRunType) & " Order By Name")
        cmbBusRun.DisplayMember = "Name"
        cmbBusRun.ValueMember = "BusRunGuid"

        loadComplete = True
        ' Starts on the centre's year-week when it passes ValidateYearWeek, and otherwise on the
        ' week that holds today.
        txtYearWeek.Text = If(clsYearWeekDates.ValidateYearWeek(clsCentreDetails.CentreYearWeek), clsCentreDetails.CentreYearWeek, clsYearWeekDates.GetYWFromDate(Today))
    End Sub

    ''' <summary>
    ''' A page is one week, from StartWeek to EndWeek.
    ''' </summary>
    Private Sub txtYearWeek_TextChanged(sender As Object, e As EventArgs) Handles txtYearWeek.TextChanged
        ' Text that is not yet a valid year-week, for example while it is being typed, leaves the
        ' page and the grid as they are.
        If Not loadComplete OrElse Not clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text) Then Return
        mPage.StartWeek = txtYearWeek.Text
        mPage.EndWeek = txtYearWeek.Text
        lblWeekDates.Text = clsYearWeekDates.GetStartEndDatesForYearWeek(mPage.StartWeek, "dd/MM/yyyy", False)
        LoadBookings()
    End Sub

    Private Sub btnPrevious_Click(sender As Object, e As EventArgs) Handles btnPrevious.Click
        If mPage.StartWeek Is Nothing Then Return
        ' Only the text is changed here; the TextChanged handler then moves the page and reloads,
        ' so Previous and Next take the same path as typing a week.
        txtYearWeek.Text = clsYearWeekDates.AddToYW(mPage.StartWeek, -1)
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        If mPage.EndWeek Is Nothing Then Return
        txtYearWeek.Text = clsYearWeekDates.AddToYW(mPage.EndWeek, 1)
    End Sub

    ''' <summary>
    ''' The page's bookings of the visible children, with the bus run each is booked on.
    ''' </summary>
    Private Sub LoadBookings()
        ' Only Fees entries of visible children in the page's weeks are listed; the left join
        ' keeps sessions that have no bus run, whose BusRun comes back empty. The parentheses
        ' around the first join are the form Access SQL needs to chain two joins, and the three
        ' values fill the ? marks in order: entry type, start week, end week.
        mData = QueryTable("Select c.Surname + ', ' + c.FirstName As ChildsName, t.AccountTransactionsGuid, t.TransDate, t.SessionName, t.BusRunGuid, b.Name As BusRun " &
                           "From (AccountTransactions As t Inner Join Children As c On t.ChildGuid = c.ChildrenGuid) Left Join Classifications As b On t.BusRunGuid = b.ClassificationsGuid " &
                           "Where c.Visible = " & gblDBConnector.GetBool(True) & " And t.EntryType = ? And t.YearWeek Between ? And ? " &
                           "Order By c.Surname, c.FirstName, t.TransDate",
                           CInt(EntryTypes.Fees), mPage.StartWeek, mPage.EndWeek)

        ' Selected is not a database column; it holds each row's tick, starts False, and
        ' AcceptChanges leaves the table with no pending edits.
        mData.Columns.Add("Selected", GetType(Boolean))
        For Each dr As DataRow In mData.Rows
            dr("Selected") = False
        Next
        mData.AcceptChanges()
        GridEX1.DataSource = mData
    End Sub

    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click
        ' The button's own caption records the state: while it reads Select All, a click ticks
        ' every row and the caption flips to Deselect All, and the next click clears every tick.
        Dim booSetting As Boolean = butSelectAll.Text = "Select All"
        For Each Row As GridEXRow In GridEX1.GetRows
            ' Each change is opened and ended on the row so the tick is committed to the bound
            ' Selected value.
            Row.BeginEdit()
            Row.Cells("Selected").Value = booSetting
            Row.EndEdit()
        Next
        butSelectAll.Text = If(booSetting, "Deselect All", "Select All")
    End Sub

    Private Sub btnBook_Click(sender As Object, e As EventArgs) Handles btnBook.Click
        If cmbBusRun.SelectedIndex < 0 Then
            MsgBox("Select the Bus Run", MsgBoxStyle.OkOnly, "Transport Bookings")
            Exit Sub
        End If
        Dim count = SetBusRun(String.Format("{0}", cmbBusRun.SelectedValue))
        lblProcessing.Text = String.Format("{0} Bookings Booked On {1}", count, cmbBusRun.Text)
    End Sub

    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        ' Passing Nothing makes SetBusRun write a null, which takes the ticked bookings off their
        ' run.
        Dim count = SetBusRun(Nothing)
        lblProcessing.Text = String.Format("{0} Bookings Taken Off Their Bus Run", count)
    End Sub

    ''' <summary>
    ''' Sets (or, given Nothing, clears) the bus run of the ticked bookings.
    ''' </summary>
    Private Function SetBusRun(busRunGuid As String) As Integer
        ' UpdateData first commits any tick still being edited in the grid, so the loop below
        ' reads it.
        GridEX1.UpdateData()
        Dim count As Integer = 0
        Using cn As New OleDbConnection(gblConnectionString)
            cn.Open()
            For Each Row As GridEXRow In GridEX1.GetRows
                If BoolCheck(Row.Cells("Selected").Value) Then
                    Dim cmd As New OleDbCommand("Update AccountTransactions Set BusRunGuid = ?, ModifiedOn = ?, ModifiedBy = ? Where AccountTransactionsGuid = ?", cn)
                    ' A Nothing run is sent as DBNull.Value, so the column is set to null.
                    cmd.Parameters.AddWithValue("@BusRunGuid", If(CObj(busRunGuid), DBNull.Value))
                    cmd.Parameters.AddWithValue("@ModifiedOn", Now)
                    cmd.Parameters.AddWithValue("@ModifiedBy", Mid(clsCentreDetails.KMLoginFullName & "", 1, 50))
                    cmd.Parameters.AddWithValue("@AccountTransactionsGuid", String.Format("{0}", Row.Cells("AccountTransactionsGuid").Value))
                    ' The count adds up the rows each update reports, so it is the number of
                    ' bookings actually changed, not just the number ticked.
                    count += cmd.ExecuteNonQuery()
                End If
            Next
        End Using
        ' Reloading clears every tick, so the caption is set back to Select All to match.
        LoadBookings()
        butSelectAll.Text = "Select All"
        Return count
    End Function

    Private Shared Function QueryTable(sql As String, ParamArray values As Object()) As DataTable
        Dim table As New DataTable
        Using cn As New OleDbConnection(gblConnectionString)
            Using da As New OleDbDataAdapter(sql, cn)
                For Each value In values
                    ' Parameters are named @p0, @p1 and so on from the current count, but OleDb
                    ' binds them to the ? marks by position, so the values must be passed in the
                    ' order the marks appear.
                    da.SelectCommand.Parameters.AddWithValue("@p" & da.SelectCommand.Parameters.Count, value)
                Next
                ' Fill opens the connection itself and closes it afterwards.
                da.Fill(table)
            End Using
        End Using
        Return table
    End Function

End Class
