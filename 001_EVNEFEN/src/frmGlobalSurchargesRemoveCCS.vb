Imports System.Data.OleDb
Imports Janus.Windows.GridEX

''' <summary>
''' Lists the surcharges (AccountTransactions, EntryType Surcharge) of one kind on a date and
''' deletes the ticked ones, rebuilding each week's account summary.
''' </summary>
Public Class frmGlobalSurchargesRemoveCCS

    ''' <summary>
    ''' The surcharges of the chosen kind and day plus a Selected column, rebuilt by LoadSurcharges.
    ''' </summary>
    Private mData As DataTable
    ''' <summary>
    ''' Setting the combo's DataSource and the date in Load raises both change events. This flag
    ''' keeps them from querying until both are set; Load then queries once.
    ''' </summary>
    Private loadComplete As Boolean
    Private mAccountGenerator As New AccountFeeGenerator

    Private Sub frmGlobalSurchargesRemoveCCS_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmbSurcharge.DataSource = gblDBConnector.GetDataTable("Select ClassificationsGuid, Name From Classifications Where TypeID = " & CInt(TypeOfClassification.SurchargeType) & " Order By Name")
        cmbSurcharge.DisplayMember = "Name"
        cmbSurcharge.ValueMember = "ClassificationsGuid"

        dtpSurchargeDate.Value = Today
        loadComplete = True
        LoadSurcharges()
    End Sub

    Private Sub dtpSurchargeDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpSurchargeDate.ValueChanged
        If loadComplete Then LoadSurcharges()
    End Sub

    Private Sub cmbSurcharge_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSurcharge.SelectedIndexChanged
        If loadComplete Then LoadSurcharges()
    End Sub

    Private Sub LoadSurcharges()
        Dim surchargeDate As Date = dtpSurchargeDate.Value.Date
        ' Rows are matched on EntryType Surcharge, the day range (midnight to the next midnight)
        ' and an EntryGuid equal to the chosen classification. The ? values follow that order.
        ' ChildGuid, FamilyGuid and YearWeek are kept so the affected weeks can be summarised
        ' after the delete.
        mData = QueryTable("Select c.Surname, c.FirstName, t.AccountTransactionsGuid, t.ChildGuid, t.FamilyGuid, t.YearWeek, t.TransDate, t.Amount, t.Comments " &
                           "From AccountTransactions As t Inner Join Children As c On t.ChildGuid = c.ChildrenGuid " &
                           "Where t.EntryType = ? And t.TransDate >= ? And t.TransDate < ? And t.EntryGuid = ? " &
                           "Order By c.Surname, c.FirstName",
                           CInt(EntryTypes.Surcharge), surchargeDate, surchargeDate.AddDays(1), String.Format("{0}", cmbSurcharge.SelectedValue))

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
        ' Commits an open cell edit so the last tick is seen.
        GridEX1.UpdateData()
        Dim count As Integer = 0
        ' Distinct (child, family, year-week) triples. Tuple equality compares the items by value,
        ' so Contains finds repeats: two removed surcharges for the same child and week lead to
        ' one summary.
        Dim weeksToSummarise As New List(Of Tuple(Of String, String, String))
        Using cn As New OleDbConnection(gblConnectionString)
            cn.Open()
            For Each Row As GridEXRow In GridEX1.GetRows
                If BoolCheck(Row.Cells("Selected").Value) Then
                    ' EntryType is part of the Where, so the delete removes the row only while it
                    ' is still a surcharge.
                    Dim cmd As New OleDbCommand("Delete From AccountTransactions Where AccountTransactionsGuid = ? And EntryType = ?", cn)
                    cmd.Parameters.AddWithValue("@AccountTransactionsGuid", String.Format("{0}", Row.Cells("AccountTransactionsGuid").Value))
                    cmd.Parameters.AddWithValue("@EntryType", CInt(EntryTypes.Surcharge))
                    count += cmd.ExecuteNonQuery()

                    Dim week = Tuple.Create(String.Format("{0}", Row.Cells("ChildGuid").Value), String.Format("{0}", Row.Cells("FamilyGuid").Value), String.Format("{0}", Row.Cells("YearWeek").Value))
                    If Not weeksToSummarise.Contains(week) Then weeksToSummarise.Add(week)
                End If
            Next
        End Using

        ' Summaries run after the connection is closed, once per distinct week.
        For Each week In weeksToSummarise
            mAccountGenerator.SummariseAccount(week.Item1, week.Item2, week.Item3)
        Next

        ' Reloading drops the deleted rows and clears every tick, matching the caption reset.
        LoadSurcharges()
        butSelectAll.Text = "Select All"
        lblProcessing.Text = String.Format("{0} Surcharges Removed", count)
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
