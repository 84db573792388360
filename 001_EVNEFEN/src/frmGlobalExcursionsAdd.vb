Imports System.Data.OleDb
Imports Janus.Windows.GridEX

''' <summary>
''' Adds one excursion (Classifications, TypeID 11) to the ticked bookings of a day, as the
''' excursions-by-child form does for one child: the booking row keeps the excursion and its cost,
''' and the week's account summary is rebuilt.
''' </summary>
Public Class frmGlobalExcursionsAdd

    ''' <summary>
    ''' The day's bookings shown in the grid, plus an in-memory Selected column.
    ''' </summary>
    Private mData As DataTable
    ''' <summary>
    ''' Excursion list behind the combo; the selected row also supplies the cost, the name and CCS
    ''' eligibility for the update.
    ''' </summary>
    Private mExcursions As DataTable
    ''' <summary>
    ''' Stays False until the form has loaded, so setting the date below doesn't trigger a load
    ''' before the first explicit one.
    ''' </summary>
    Private loadComplete As Boolean
    Private mAccountGenerator As New AccountFeeGenerator

    Private Sub frmGlobalExcursionsAdd_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        mExcursions = gblDBConnector.GetDataTable("Select ClassificationsGuid as ExcursionGuid, Name as ExcursionName, SubsidyValue as Cost, CCSEligible From Classifications Where TypeID = " & CInt(TypeOfClassification.ExcursionType) & " Order By Name")
        cmbExcursion.DataSource = mExcursions
        cmbExcursion.DisplayMember = "ExcursionName"
        cmbExcursion.ValueMember = "ExcursionGuid"

        ' Setting the date fires ValueChanged while loadComplete is still False, so the bookings
        ' load once, on the next lines.
        dtpExcursionDate.Value = Today
        loadComplete = True
        LoadBookings()
    End Sub

    Private Sub dtpExcursionDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpExcursionDate.ValueChanged
        If loadComplete Then LoadBookings()
    End Sub

    ''' <summary>
    ''' The day's bookings of the visible children, with the excursion each already has.
    ''' </summary>
    Private Sub LoadBookings()
        Dim excursionDate As Date = dtpExcursionDate.Value.Date
        ' The range from the day's midnight to the next midnight catches bookings at any time that
        ' day. The Left Join keeps bookings with no excursion, whose ExcursionName is Null.
        mData = QueryTable("Select c.Surname, c.FirstName, t.AccountTransactionsGuid, t.ChildGuid, t.FamilyGuid, t.YearWeek, t.TransDate, t.SessionName, x.Name As ExcursionName " &
                           "From (AccountTransactions As t Inner Join Children As c On t.ChildGuid = c.ChildrenGuid) Left Join Classifications As x On t.ExcursionGuid = x.ClassificationsGuid " &
                           "Where c.Visible = " & gblDBConnector.GetBool(True) & " And t.EntryType = ? And t.TransDate >= ? And t.TransDate < ? " &
                           "Order By c.Surname, c.FirstName, t.TransDate",
                           CInt(EntryTypes.Fees), excursionDate, excursionDate.AddDays(1))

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
        ' Without a chosen excursion there is nothing to write.
        If cmbExcursion.SelectedIndex < 0 Then
            MsgBox("Select the Excursion", MsgBoxStyle.OkOnly, "Global Excursions")
            Exit Sub
        End If
        Dim excursion As DataRow = CType(cmbExcursion.SelectedItem, DataRowView).Row

        ' Commits any cell still being edited, so the last tick is seen.
        GridEX1.UpdateData()
        Dim count As Integer = 0
        ' Child, family and week of each changed booking. Tuples compare by value, so two ticked
        ' sessions of one child in one week give a single summary rebuild.
        Dim weeksToSummarise As New List(Of Tuple(Of String, String, String))
        Using cn As New OleDbConnection(gblConnectionString)
            cn.Open()
            For Each Row As GridEXRow In GridEX1.GetRows
                If BoolCheck(Row.Cells("Selected").Value) Then
                    ' Overwrites any excursion the booking already had.
                    Dim cmd As New OleDbCommand("Update AccountTransactions Set ExcursionGuid = ?, ExcursionCost = ?, ExcursionFormReceivedOn = ?, EligibleForFeeRelief = ?, Description = ?, ModifiedOn = ?, ModifiedBy = ? Where AccountTransactionsGuid = ?", cn)
                    cmd.Parameters.AddWithValue("@ExcursionGuid", String.Format("{0}", excursion("ExcursionGuid")))
                    cmd.Parameters.AddWithValue("@ExcursionCost", DecCheck(excursion("Cost")))
                    cmd.Parameters.AddWithValue("@ExcursionFormReceivedOn", Now)
                    cmd.Parameters.AddWithValue("@EligibleForFeeRelief", BoolCheck(excursion("CCSEligible")))
                    ' The description is cut to 75 characters and the modifier name to 50.
                    cmd.Parameters.AddWithValue("@Description", Mid(String.Format("{0}", excursion("ExcursionName")), 1, 75))
                    cmd.Parameters.AddWithValue("@ModifiedOn", Now)
                    cmd.Parameters.AddWithValue("@ModifiedBy", Mid(clsCentreDetails.KMLoginFullName & "", 1, 50))
                    cmd.Parameters.AddWithValue("@AccountTransactionsGuid", String.Format("{0}", Row.Cells("AccountTransactionsGuid").Value))
                    count += cmd.ExecuteNonQuery()

                    Dim week = Tuple.Create(String.Format("{0}", Row.Cells("ChildGuid").Value), String.Format("{0}", Row.Cells("FamilyGuid").Value), String.Format("{0}", Row.Cells("YearWeek").Value))
                    If Not weeksToSummarise.Contains(week) Then weeksToSummarise.Add(week)
                End If
            Next
        End Using

        ' The account shows the excursion once the week's summary is rebuilt.
        For Each week In weeksToSummarise
            ' Runs after the update connection has closed, once per distinct child and week.
            mAccountGenerator.SummariseAccount(week.Item1, week.Item2, week.Item3)
        Next

        ' The reload shows the new excursion names and clears the ticks.
        LoadBookings()
        butSelectAll.Text = "Select All"
        lblProcessing.Text = String.Format("Excursion Added to {0} Bookings", count)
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
