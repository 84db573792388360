Imports System.Data.OleDb
Imports Janus.Windows.GridEX

''' <summary>
''' Takes one additional fee off the ticked bookings from the From date to the To date that have
''' it, and rebuilds each week's account summary.
''' </summary>
Public Class frmGlobalAdditionalFeesRemove

    Private mData As DataTable
    Private loadComplete As Boolean
    ''' <summary>
    ''' The generator is used only to rebuild account summaries after fees are removed.
    ''' </summary>
    Private mAccountGenerator As New AccountFeeGenerator

    Private Sub frmGlobalAdditionalFeesRemove_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmbAdditionalFee.DataSource = gblDBConnector.GetDataTable(String.Format("Select ClassificationsGuid, Code + ' - ' + Name as Name, SubsidyValue From Classifications Where TypeID = {0} Order By Name", CInt(TypeOfClassification.AdditionalFee)))
        cmbAdditionalFee.DisplayMember = "Name"
        cmbAdditionalFee.ValueMember = "ClassificationsGuid"

        dtpFromDate.Value = Today
        dtpToDate.Value = Today
        loadComplete = True
        ' Without a call to SetDefaultAmount, the first load lists bookings for whichever fee the
        ' combo shows first.
        LoadBookings()
    End Sub

    Private Sub dtpDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpFromDate.ValueChanged, dtpToDate.ValueChanged
        If loadComplete Then LoadBookings()
    End Sub

    Private Sub cmbAdditionalFee_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAdditionalFee.SelectedIndexChanged
        ' Here the fee choice filters the list, so changing it reloads the bookings rather than an
        ' amount.
        If loadComplete Then LoadBookings()
    End Sub

    ''' <summary>
    ''' The bookings from the From date to the To date that have the selected additional fee.
    ''' </summary>
    Private Sub LoadBookings()
        ' The inner join and the AdditionalFeeGuid match keep only bookings that carry the chosen
        ' fee. Unlike the add form, there is no Visible test, so bookings of hidden children are
        ' listed too. The To date's day is included through the exclusive next-day bound. The four
        ' ? markers take the values below in order.
        mData = QueryTable("Select c.Surname, c.FirstName, t.AccountTransactionsGuid, t.ChildGuid, t.FamilyGuid, t.YearWeek, t.TransDate, t.SessionName, f.Name As AdditionalFee, t.AdditionalFeeAmount " &
                           "From (AccountTransactions As t Inner Join Children As c On t.ChildGuid = c.ChildrenGuid) Inner Join Classifications As f On t.AdditionalFeeGuid = f.ClassificationsGuid " &
                           "Where t.EntryType = ? And t.TransDate >= ? And t.TransDate < ? And t.AdditionalFeeGuid = ? " &
                           "Order By c.Surname, c.FirstName, t.TransDate",
                           CInt(EntryTypes.Fees), dtpFromDate.Value.Date, dtpToDate.Value.Date.AddDays(1), String.Format("{0}", cmbAdditionalFee.SelectedValue))

        ' The tick column exists only in the grid. AcceptChanges leaves every row unchanged once
        ' each starts as False.
        mData.Columns.Add("Selected", GetType(Boolean))
        For Each dr As DataRow In mData.Rows
            dr("Selected") = False
        Next
        mData.AcceptChanges()
        GridEX1.DataSource = mData
    End Sub

    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click
        ' "Select All" ticks every row and flips the caption; any other caption clears every row.
        Dim booSetting As Boolean = butSelectAll.Text = "Select All"
        For Each Row As GridEXRow In GridEX1.GetRows
            Row.BeginEdit()
            Row.Cells("Selected").Value = booSetting
            Row.EndEdit()
        Next
        butSelectAll.Text = If(booSetting, "Deselect All", "Select All")
    End Sub

    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        ' Commits a tick still being edited in the grid before the rows are read.
        GridEX1.UpdateData()
        Dim count As Integer = 0
        Dim weeksToSummarise As New List(Of Tuple(Of String, String, String))
        Using cn As New OleDbConnection(gblConnectionString)
            cn.Open()
            For Each Row As GridEXRow In GridEX1.GetRows
                If BoolCheck(Row.Cells("Selected").Value) Then
                    ' Fee and amount are both cleared, so the booking no longer matches this
                    ' form's query. No amount is needed, which is why this handler, unlike the add
                    ' form's, checks no input.
                    Dim cmd As New OleDbCommand("Update AccountTransactions Set AdditionalFeeGuid = Null, AdditionalFeeAmount = Null, ModifiedOn = ?, ModifiedBy = ? Where AccountTransactionsGuid = ?", cn)
                    cmd.Parameters.AddWithValue("@ModifiedOn", Now)
                    cmd.Parameters.AddWithValue("@ModifiedBy", Mid(clsCentreDetails.KMLoginFullName & "", 1, 50))
                    cmd.Parameters.AddWithValue("@AccountTransactionsGuid", String.Format("{0}", Row.Cells("AccountTransactionsGuid").Value))
                    ' The total counts rows actually changed, not rows ticked.
                    count += cmd.ExecuteNonQuery()

                    ' One entry per child, family and week, compared by value. Removing a fee from
                    ' four bookings of one child in one week rebuilds that week's summary once.
                    Dim week = Tuple.Create(String.Format("{0}", Row.Cells("ChildGuid").Value), String.Format("{0}", Row.Cells("FamilyGuid").Value), String.Format("{0}", Row.Cells("YearWeek").Value))
                    If Not weeksToSummarise.Contains(week) Then weeksToSummarise.Add(week)
                End If
            Next
        End Using

        ' Summaries are rebuilt only after every removal is written.
        For Each week In weeksToSummarise
            mAccountGenerator.SummariseAccount(week.Item1, week.Item2, week.Item3)
        Next

        ' The reload drops the bookings just cleared from the list and resets the ticks.
        LoadBookings()
        butSelectAll.Text = "Select All"
        lblProcessing.Text = String.Format("Additional Fee Removed from {0} Bookings", count)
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
