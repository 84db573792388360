Imports System.Data.OleDb
Imports Janus.Windows.GridEX

''' <summary>
''' Removes one excursion from the ticked bookings of a day that have it, clearing the same
''' fields the excursions-by-child form clears, and rebuilds each week's account summary.
''' </summary>
Public Class frmGlobalExcursionsRemove

    Private mData As DataTable
    Private loadComplete As Boolean
    Private mAccountGenerator As New AccountFeeGenerator

    Private Sub frmGlobalExcursionsRemove_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Only the name and guid are needed here; nothing is charged when an excursion is removed.
        cmbExcursion.DataSource = gblDBConnector.GetDataTable("Select ClassificationsGuid as ExcursionGuid, Name as ExcursionName From Classifications Where TypeID = " & CInt(TypeOfClassification.ExcursionType) & " Order By Name")
        cmbExcursion.DisplayMember = "ExcursionName"
        cmbExcursion.ValueMember = "ExcursionGuid"

        ' Binding the combo and setting the date may fire change events; loadComplete holds them
        ' off until this explicit load.
        dtpExcursionDate.Value = Today
        loadComplete = True
        LoadBookings()
    End Sub

    Private Sub dtpExcursionDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpExcursionDate.ValueChanged
        If loadComplete Then LoadBookings()
    End Sub

    ''' <summary>
    ''' A different excursion changes which bookings are listed.
    ''' </summary>
    Private Sub cmbExcursion_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbExcursion.SelectedIndexChanged
        If loadComplete Then LoadBookings()
    End Sub

    ''' <summary>
    ''' The day's bookings that have the selected excursion.
    ''' </summary>
    Private Sub LoadBookings()
        Dim excursionDate As Date = dtpExcursionDate.Value.Date
        ' The Inner Join and the ExcursionGuid filter list only bookings that have the selected
        ' excursion. There is no Visible filter, so hidden children are listed too.
        mData = QueryTable("Select c.Surname, c.FirstName, t.AccountTransactionsGuid, t.ChildGuid, t.FamilyGuid, t.YearWeek, t.TransDate, t.SessionName, x.Name As ExcursionName " &
                           "From (AccountTransactions As t Inner Join Children As c On t.ChildGuid = c.ChildrenGuid) Inner Join Classifications As x On t.ExcursionGuid = x.ClassificationsGuid " &
                           "Where t.EntryType = ? And t.TransDate >= ? And t.TransDate < ? And t.ExcursionGuid = ? " &
                           "Order By c.Surname, c.FirstName, t.TransDate",
                           CInt(EntryTypes.Fees), excursionDate, excursionDate.AddDays(1), String.Format("{0}", cmbExcursion.SelectedValue))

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
        ' Commits any cell still being edited, so the last tick is seen.
        GridEX1.UpdateData()
        Dim count As Integer = 0
        Dim weeksToSummarise As New List(Of Tuple(Of String, String, String))
        Using cn As New OleDbConnection(gblConnectionString)
            cn.Open()
            For Each Row As GridEXRow In GridEX1.GetRows
                If BoolCheck(Row.Cells("Selected").Value) Then
                    ' Clears the excursion and every excursion field on the booking, including the
                    ' allocation fields that the add form never sets.
                    Dim cmd As New OleDbCommand("Update AccountTransactions Set ExcursionGuid = Null, ExcursionAllocation = Null, ExcursionAllocationMax = Null, ExcursionFormReceivedOn = Null, ExcursionCost = Null, ModifiedOn = ?, ModifiedBy = ? Where AccountTransactionsGuid = ?", cn)
                    cmd.Parameters.AddWithValue("@ModifiedOn", Now)
                    cmd.Parameters.AddWithValue("@ModifiedBy", Mid(clsCentreDetails.KMLoginFullName & "", 1, 50))
                    cmd.Parameters.AddWithValue("@AccountTransactionsGuid", String.Format("{0}", Row.Cells("AccountTransactionsGuid").Value))
                    count += cmd.ExecuteNonQuery()

                    Dim week = Tuple.Create(String.Format("{0}", Row.Cells("ChildGuid").Value), String.Format("{0}", Row.Cells("FamilyGuid").Value), String.Format("{0}", Row.Cells("YearWeek").Value))
                    ' Tuples compare by value, so each child and week is summarised only once.
                    If Not weeksToSummarise.Contains(week) Then weeksToSummarise.Add(week)
                End If
            Next
        End Using

        ' Rebuilt after the connection closes, so the account drops the excursion.
        For Each week In weeksToSummarise
            mAccountGenerator.SummariseAccount(week.Item1, week.Item2, week.Item3)
        Next

        ' Cleared bookings no longer match the filter, so they drop out of the list.
        LoadBookings()
        butSelectAll.Text = "Select All"
        lblProcessing.Text = String.Format("Excursion Removed from {0} Bookings", count)
    End Sub

    ''' <summary>
    ''' Same helper as in the add form: values bind to the ? marks by position, and Fill manages the
    ''' connection.
    ''' </summary>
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
