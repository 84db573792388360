Imports System.Data.OleDb
Imports Janus.Windows.GridEX

''' <summary>
''' Lists every booking (AccountTransactions, EntryType 2) of the visible children on one day and
''' marks the ticked ones absent with the chosen CCS absence reason, e.g. for a centre closure.
''' </summary>
Public Class frmGlobalMarkAbsencesCCS

    ''' <summary>
    ''' The chosen day's bookings plus a Selected column. LoadBookings rebuilds this table and binds
    ''' it to the grid.
    ''' </summary>
    Private mData As DataTable
    ''' <summary>
    ''' Stays False until Load has bound the reasons and set the date. The ValueChanged raised by
    ''' setting the date in Load therefore does not query; Load calls LoadBookings itself
    ''' afterwards.
    ''' </summary>
    Private loadComplete As Boolean

    Private Sub frmGlobalMarkAbsencesCCS_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' SelectedValue is the reason's ShortCode, and that code is what gets written to
        ' AbsenceReason.
        cmbAbsenceReason.DataSource = modCCSMetadata.GetAbsenceReasons
        cmbAbsenceReason.DisplayMember = "Description"
        cmbAbsenceReason.ValueMember = "ShortCode"

        dtpAbsentDate.Value = Today
        loadComplete = True
        LoadBookings()
    End Sub

    Private Sub dtpAbsentDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpAbsentDate.ValueChanged
        If loadComplete Then LoadBookings()
    End Sub

    ''' <summary>
    ''' The bookings of the day, whatever their time of day, one row each with a tick box.
    ''' </summary>
    Private Sub LoadBookings()
        Dim absentDate As Date = dtpAbsentDate.Value.Date
        ' The day range is TransDate >= midnight and < the next midnight, so bookings at any time
        ' of day are caught. For example, a day choice keeps 07:30 on that day but not 00:00 on
        ' the next. The ? placeholders bind by position: EntryType, then start, then end.
        mData = QueryTable("Select c.Surname, c.FirstName, t.AccountTransactionsGuid, t.TransDate, t.SessionName, t.Absent, t.AbsenceReason " &
                           "From AccountTransactions As t Inner Join Children As c On t.ChildGuid = c.ChildrenGuid " &
                           "Where c.Visible = " & gblDBConnector.GetBool(True) & " And t.EntryType = ? And t.TransDate >= ? And t.TransDate < ? " &
                           "Order By c.Surname, c.FirstName, t.TransDate",
                           CInt(EntryTypes.Fees), absentDate, absentDate.AddDays(1))

        ' Selected exists only in the grid's table, not in the database. Every row starts False,
        ' and AcceptChanges leaves the table with no pending edits.
        mData.Columns.Add("Selected", GetType(Boolean))
        For Each dr As DataRow In mData.Rows
            dr("Selected") = False
        Next
        mData.AcceptChanges()
        GridEX1.DataSource = mData
    End Sub

    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click
        Dim booSetting As Boolean = butSelectAll.Text = "Select All"
        For Each Row As GridEXRow In GridEX1.GetRows
            Row.BeginEdit()
            Row.Cells("Selected").Value = booSetting
            Row.EndEdit()
        Next
        butSelectAll.Text = If(booSetting, "Deselect All", "Select All")
    End Sub

    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        If cmbAbsenceReason.SelectedValue Is Nothing Then
            MsgBox("Select the Absence Reason", MsgBoxStyle.OkOnly, "Global Mark Absences")
            Exit Sub
        End If

        ' UpdateData commits any cell edit still open in the grid, so a tick just clicked is
        ' counted.
        GridEX1.UpdateData()
        Dim count As Integer = 0
        ' A new command is built for each ticked row on one shared connection. The count adds the
        ' rows each update affected, so a booking that no longer exists adds 0.
        Using cn As New OleDbConnection(gblConnectionString)
            cn.Open()
            For Each Row As GridEXRow In GridEX1.GetRows
                If BoolCheck(Row.Cells("Selected").Value) Then
                    ' An absent booking has no signed times, as on the attendance form.
                    Dim cmd As New OleDbCommand("Update AccountTransactions Set Absent = ?, AbsenceReason = ?, SignedTimeIn = Null, SignedTimeOut = Null, ModifiedOn = ?, ModifiedBy = ? Where AccountTransactionsGuid = ?", cn)
                    cmd.Parameters.AddWithValue("@Absent", True)
                    cmd.Parameters.AddWithValue("@AbsenceReason", CStr(cmbAbsenceReason.SelectedValue))
                    cmd.Parameters.AddWithValue("@ModifiedOn", Now)
                    ' Mid(..., 1, 50) keeps at most the first 50 characters of the login name; &
                    ' "" turns Nothing into an empty string first.
                    cmd.Parameters.AddWithValue("@ModifiedBy", Mid(clsCentreDetails.KMLoginFullName & "", 1, 50))
                    cmd.Parameters.AddWithValue("@AccountTransactionsGuid", String.Format("{0}", Row.Cells("AccountTransactionsGuid").Value))
                    count += cmd.ExecuteNonQuery()
                End If
            Next
        End Using

        ' Reloading shows the new Absent and reason values with every tick cleared, which is why
        ' the caption is reset to "Select All".
        LoadBookings()
        butSelectAll.Text = "Select All"
        lblProcessing.Text = String.Format("{0} Bookings Marked Absent", count)
    End Sub

    Private Shared Function QueryTable(sql As String, ParamArray values As Object()) As DataTable
        Dim table As New DataTable
        Using cn As New OleDbConnection(gblConnectionString)
            Using da As New OleDbDataAdapter(sql, cn)
                For Each value In values
                    da.SelectCommand.Parameters.AddWithValue("@p" & da.SelectCommand.Parameters.Count, value)
                Next
                da.Fill(table)
            End Using
        End Using
        Return table
    End Function

End Class
