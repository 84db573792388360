Imports System.Data.OleDb

''' <summary>
''' The daily numbers chart of a week: for each class, the children booked on each day, shown in
''' the grid and printed as a list.
''' </summary>
Public Class frmDailyChart
    ''' <summary>
    ''' Empty unless the week box holds a valid year week. Display and Print both rely on this.
    ''' </summary>
    Dim SelectedYearWeek As String = ""
    Dim dtDaily As DataTable

    Private Sub frmDailyChart_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Setting the text raises TextChanged, which fills SelectedYearWeek and the dates label.
        txtWeekNo.Text = clsCentreDetails.CentreYearWeek
    End Sub

    Private Sub txtWeekNo_TextChanged(sender As Object, e As EventArgs) Handles txtWeekNo.TextChanged
        SelectedYearWeek = ""
        lblWeekDates.Text = ""
        If clsYearWeekDates.ValidateYearWeek(txtWeekNo.Text) Then
            SelectedYearWeek = txtWeekNo.Text
            Dim MondaysDate As Date = clsYearWeekDates.GetMondayDateFromYW(SelectedYearWeek)
            ' The label shows the Monday and the Sunday six days later.
            lblWeekDates.Text = MondaysDate & " - " & DateAdd(DateInterval.Day, 6, MondaysDate)
        End If
    End Sub

    Private Sub butDisplay_Click(sender As Object, e As EventArgs) Handles butDisplay.Click
        If SelectedYearWeek = "" Then
            MsgBox("Not a Valid Week Number", vbOKOnly, "Year Week Number")
            Exit Sub
        End If

        Dim dtBookings As New DataTable
        Using cn As New OleDbConnection(gblConnectionString)
            ' Fee transactions are counted per date and class. Count of ChildGuid counts rows with
            ' a non-null ChildGuid, so a child with two sessions of one class on a day counts
            ' twice.
            Using da As New OleDbDataAdapter(" Select AccountTransactions.TransDate, Classifications.Name AS ClassName, Count(AccountTransactions.ChildGuid) AS Children " &
                                             " From (AccountTransactions INNER JOIN Sessions ON AccountTransactions.EntryGuid = Sessions.SessionsGuid) INNER JOIN Classifications ON Sessions.ClassGuid = Classifications.ClassificationsGuid " &
                                             " Where AccountTransactions.YearWeek = ? And AccountTransactions.EntryType = ? " &
                                             " Group By AccountTransactions.TransDate, Classifications.Name Order By Classifications.Name, AccountTransactions.TransDate ", cn)
                da.SelectCommand.Parameters.AddWithValue("@YearWeek", SelectedYearWeek)
                ' The enum is passed as an Integer to match the numeric EntryType column.
                da.SelectCommand.Parameters.AddWithValue("@EntryType", CInt(EntryTypes.Fees))
                da.Fill(dtBookings)
            End Using
        End Using

        ' One line per class, one column per day of the week from Monday.
        Dim MondaysDate As Date = clsYearWeekDates.GetMondayDateFromYW(SelectedYearWeek)
        ' A new table is built on each display.
        dtDaily = New DataTable("DailyChart")
        dtDaily.Columns.Add("ClassName", GetType(String))
        For Day As Integer = 0 To 6
            ' Each day column is named by its "ddd dd/MM" text and defaults to 0, so days without
            ' bookings show 0.
            dtDaily.Columns.Add(MondaysDate.AddDays(Day).ToString("ddd dd/MM"), GetType(Integer)).DefaultValue = 0
        Next
        For Each row As DataRow In dtBookings.Rows
            ' Apostrophes are doubled for the Select filter: "Kid's Room" is matched as 'Kid''s
            ' Room'.
            Dim ClassRow As DataRow = dtDaily.Select("ClassName = '" & row("ClassName").ToString.Replace("'", "''") & "'").FirstOrDefault
            If ClassRow Is Nothing Then
                ClassRow = dtDaily.Rows.Add(row("ClassName"))
            End If
            ' Formatting the transaction date the same way as the column names selects that day's
            ' column.
            ClassRow(DateCheck(row("TransDate")).ToString("ddd dd/MM")) = NumCheck(row("Children"))
        Next
        dgvDaily.DataSource = dtDaily
    End Sub

    Private Sub butPrint_Click(sender As Object, e As EventArgs) Handles butPrint.Click
        ' The report prints what Display finds for the week now chosen.
        butDisplay_Click(butDisplay, EventArgs.Empty)
        ' dtDaily is Nothing only until a display has succeeded.
        If dtDaily Is Nothing Then Exit Sub
        Dim rpt As New crtSelectedList
        rpt.SetDataSource(dtDaily)
        ' The heading is a report formula, so it is wrapped in single quotes as a string literal.
        rpt.DataDefinition.FormulaFields("ReportHeading").Text = "'Daily Chart  Week " & SelectedYearWeek & "   " & lblWeekDates.Text & "'"
        Dim viewer As New frmReportsViewer(rpt, "Daily Chart")
        viewer.ShowDialog()
        viewer.Dispose()
    End Sub
End Class
