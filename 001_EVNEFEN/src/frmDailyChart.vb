Imports System.Data.OleDb
Imports System.Windows.Forms.DataVisualization.Charting

''' <summary>
''' The daily numbers of a week: the children booked each day in each class, charted with one
''' column series per class and listed in the grid.
''' </summary>
Public Class frmDailyChart
    Dim SelectedYearWeek As String = ""

    Private Sub frmDailyChart_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtWeekNo.Text = clsCentreDetails.CentreYearWeek
    End Sub

    Private Sub txtWeekNo_TextChanged(sender As Object, e As EventArgs) Handles txtWeekNo.TextChanged
        SelectedYearWeek = ""
        lblWeekDates.Text = ""
        If clsYearWeekDates.ValidateYearWeek(txtWeekNo.Text) Then
            SelectedYearWeek = txtWeekNo.Text
            Dim MondaysDate As Date = clsYearWeekDates.GetMondayDateFromYW(SelectedYearWeek)
            lblWeekDates.Text = MondaysDate & " - " & DateAdd(DateInterval.Day, 6, MondaysDate)
        End If
    End Sub

    Private Sub butDisplay_Click(sender As Object, e As EventArgs) Handles butDisplay.Click
        If SelectedYearWeek = "" Then
            MsgBox("Not a Valid Week Number", vbOKOnly, "Year Week Number")
            Exit Sub
        End If

        Dim dtDaily As New DataTable("DailyNumbers")
        Using cn As New OleDbConnection(gblConnectionString)
            Using da As New OleDbDataAdapter(" Select AccountTransactions.TransDate, Classifications.Name AS ClassName, Count(AccountTransactions.ChildGuid) AS Children " &
                                             " From (AccountTransactions INNER JOIN Sessions ON AccountTransactions.EntryGuid = Sessions.SessionsGuid) INNER JOIN Classifications ON Sessions.ClassGuid = Classifications.ClassificationsGuid " &
                                             " Where AccountTransactions.YearWeek = ? And AccountTransactions.EntryType = ? " &
                                             " Group By AccountTransactions.TransDate, Classifications.Name Order By Classifications.Name, AccountTransactions.TransDate ", cn)
                da.SelectCommand.Parameters.AddWithValue("@YearWeek", SelectedYearWeek)
                da.SelectCommand.Parameters.AddWithValue("@EntryType", CInt(EntryTypes.Fees))
                da.Fill(dtDaily)
            End Using
        End Using
        dgvDaily.DataSource = dtDaily

        Chart1.Series.Clear()
        For Each row As DataRow In dtDaily.Rows
            Dim ClassName As String = row("ClassName").ToString
            Dim ClassSeries As Series = Chart1.Series.FindByName(ClassName)
            If ClassSeries Is Nothing Then
                ClassSeries = Chart1.Series.Add(ClassName)
                ClassSeries.ChartType = SeriesChartType.Column
            End If
            ClassSeries.Points.AddXY(DateCheck(row("TransDate")).ToString("ddd dd/MM"), NumCheck(row("Children")))
        Next
    End Sub
End Class
