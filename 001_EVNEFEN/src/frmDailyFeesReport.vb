Imports System.Data.OleDb

''' <summary>
''' The fees charged day by day: for the dates from and to, each child's charged sessions with
''' their hours and fee, shown in the grid with the total, and printed as a list.
''' </summary>
Public Class frmDailyFeesReport
    Private dtFees As DataTable

    Private Sub frmDailyFeesReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dtpFromDate.Value = Today
        dtpToDate.Value = Today
    End Sub

    Private Sub butDisplay_Click(sender As Object, e As EventArgs) Handles butDisplay.Click
        dtFees = New DataTable("DailyFees")
        ' Only sessions whose fee has been generated are charged.
        Using cn As New OleDbConnection(gblConnectionString)
            Using da As New OleDbDataAdapter(" SELECT AccountTransactions.TransDate, Children.Surname & '  ' & Children.FirstName AS ChildsName, " &
                                             " AccountTransactions.SessionName, AccountTransactions.SessionHours, AccountTransactions.Amount " &
                                             " FROM AccountTransactions INNER JOIN Children ON AccountTransactions.ChildGuid = Children.ChildrenGuid " &
                                             " WHERE AccountTransactions.EntryType = ? And AccountTransactions.FeeGenerated = -1 And AccountTransactions.TransDate Between ? And ? " &
                                             " ORDER BY AccountTransactions.TransDate, Children.Surname, Children.FirstName ", cn)
                da.SelectCommand.Parameters.AddWithValue("@EntryType", CInt(EntryTypes.Fees))
                da.SelectCommand.Parameters.AddWithValue("@FromDate", dtpFromDate.Value.Date)
                da.SelectCommand.Parameters.AddWithValue("@ToDate", dtpToDate.Value.Date)
                da.Fill(dtFees)
            End Using
        End Using
        dgvFees.DataSource = dtFees
        lblTotal.Text = "Total Fees: " & Format(dtFees.AsEnumerable().Sum(Function(r) DecCheck(r("Amount"))), "c")
    End Sub

    Private Sub butPrint_Click(sender As Object, e As EventArgs) Handles butPrint.Click
        ' The report prints what Display found for the dates now chosen.
        butDisplay_Click(butDisplay, EventArgs.Empty)

        Dim rpt As New crtSelectedList
        rpt.SetDataSource(dtFees)
        rpt.DataDefinition.FormulaFields("ReportHeading").Text = "'Daily Fees  " & dtpFromDate.Value.ToShortDateString & " - " & dtpToDate.Value.ToShortDateString & "   " & lblTotal.Text & "'"
        Dim viewer As New frmReportsViewer(rpt, "Daily Fees")
        viewer.ShowDialog()
        viewer.Dispose()
    End Sub
End Class
