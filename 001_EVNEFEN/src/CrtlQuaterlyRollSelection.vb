Imports System.Data.OleDb
Imports System.Globalization

''' <summary>
''' Selection screen for the term roll: for each week from the first to the last week of the term,
''' one line per class and child with the days booked (A for a day marked absent). It implements
''' IPrint, so the roll selector's Print builds and shows the report.
''' </summary>
Public Class CrtlQuaterlyRollSelection
    Implements IPrint

    ''' <summary>
    ''' Shown as the viewer title and at the start of the report's selection heading.
    ''' </summary>
    Private ReportName As String

    Public Sub New(ByVal NameOfReport As String)

        ' This call is required by the designer.
        InitializeComponent()

        ReportName = NameOfReport
    End Sub

    Private Sub CrtlQuaterlyRollSelection_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Each item is a DataRowView; Print reads its ClassificationsGUID.
        Dim dtClasses As DataTable = gblDBConnector.GetDataTable("select * from Classifications where TypeID = " & CInt(TypeOfClassification.ClassType) & " order by Name")
        dtClasses.TableName = "Class"
        lbClasses.DataSource = dtClasses
        lbClasses.DisplayMember = "Name"
    End Sub

    Public Sub Print() Implements IPrint.Print

        ' The weeks are compared as fixed-width year-week strings, the same check the excursion
        ' screen uses.
        If Not clsYearWeekDates.ValidateYearWeek(txtStartWeek.Text) OrElse Not clsYearWeekDates.ValidateYearWeek(txtEndWeek.Text) OrElse txtStartWeek.Text > txtEndWeek.Text Then
            MsgBox("Please check Starting  - Ending Weeks", , "Term Weeks")
            Exit Sub
        End If
        If lbClasses.SelectedItems.Count = 0 Then
            MsgBox("No Selected Class", , "No Classes have been selected")
            Exit Sub
        End If

        ' The guids are kept as strings so they match row("ClassGuid").ToString below.
        Dim SelectedClasses As List(Of String) = lbClasses.SelectedItems.Cast(Of DataRowView)().Select(Function(c) c("ClassificationsGUID").ToString).ToList()

        ' The rows must come grouped by week, class and child: a new roll line starts whenever one
        ' of them changes.
        Dim dtBookings As DataTable = QueryTable(" Select AccountTransactions.YearWeek, AccountTransactions.TransDate, AccountTransactions.Absent, " &
                                                 " Classifications.Name AS ClassName, Classifications.ClassificationsGuid AS ClassGuid, Classifications.Comments AS ClassMessage, " &
                                                 " Children.ChildrenGuid AS ChildGuid, Children.Surname & '  ' & Children.FirstName AS ChildsFullName, Children.DOB " &
                                                 " FROM ((AccountTransactions INNER JOIN Sessions ON AccountTransactions.EntryGuid = Sessions.SessionsGuid) " &
                                                 " INNER JOIN Classifications ON Sessions.ClassGuid = Classifications.ClassificationsGuid) " &
                                                 " INNER JOIN Children ON AccountTransactions.ChildGuid = Children.ChildrenGuid " &
                                                 " WHERE AccountTransactions.EntryType = ? And AccountTransactions.YearWeek Between ? And ? And Children.Visible = -1 " &
                                                 " ORDER BY AccountTransactions.YearWeek, Classifications.Name, Classifications.ClassificationsGuid, Children.Surname, Children.FirstName, Children.ChildrenGuid ",
                                                 CInt(EntryTypes.Fees), txtStartWeek.Text, txtEndWeek.Text)

        Dim dtReportDataTable As DataTable = New dsReportsRolls.WeeklyRollDataTable
        ' Holds the roll line being filled. It is already in the table, and later bookings with
        ' the same key write their days into that same row.
        Dim RollerDetails As DataRow = Nothing
        Dim CurrentKey As String = ""
        For Each row As DataRow In dtBookings.Rows
            ' The query returns every class; classes that are not selected are skipped here.
            If Not SelectedClasses.Contains(row("ClassGuid").ToString) Then Continue For

            ' The key joins the week, class guid and child guid. Any change in it, such as the
            ' next child or the next week, starts a new line.
            Dim Key As String = row("YearWeek") & "|" & row("ClassGuid") & "|" & row("ChildGuid")
            If Key <> CurrentKey Then
                RollerDetails = dtReportDataTable.NewRow
                RollerDetails("YearWeek") = row("YearWeek")
                RollerDetails("ClassName") = row("ClassName")
                RollerDetails("ClassMessage") = row("ClassMessage")
                RollerDetails("ChildID") = row("ChildGuid")
                RollerDetails("ChildsFullName") = row("ChildsFullName")
                ' ChildDOB is left unset unless the DOB reads as a date later than Date.MinValue.
                If DateCheck(row("DOB")) > Date.MinValue Then
                    RollerDetails("ChildDOB") = Format(row("DOB"), "dd/MM/yy")
                End If
                ' Days without a booking print blank.
                For Each DayName As String In {"Sun", "Mon", "Tue", "Wed", "Thu", "Fri", "Sat"}
                    RollerDetails("Attended" & DayName) = " "
                Next
                dtReportDataTable.Rows.Add(RollerDetails)
                CurrentKey = Key
            End If

            ' The invariant culture gives English day abbreviations ("Sun" to "Sat") on any
            ' machine, matching the Attended column names. For example, a Wednesday booking sets
            ' AttendedWed to "W", or to "A" if it is marked absent.
            Dim DayName3 As String = DateCheck(row("TransDate")).ToString("ddd", CultureInfo.InvariantCulture)
            ' When a child has two bookings on the same day in one class, the later row overwrites
            ' the earlier one.
            RollerDetails("Attended" & DayName3) = If(BoolCheck(row("Absent")), "A", DayName3.Substring(0, 1))
        Next

        Dim crRoll As New crtWeeklyRoll
        crRoll.SetDataSource(dtReportDataTable)
        ' The centre name is quoted and its quotes doubled, as the formula text requires.
        crRoll.DataDefinition.FormulaFields("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"
        ' The heading combines the report name, the week range and the dates already shown in
        ' lblTermDates.
        crRoll.DataDefinition.FormulaFields("ReportSelection").Text = "'" & ReportName & "  Weeks " & txtStartWeek.Text & " - " & txtEndWeek.Text & "   " & lblTermDates.Text & "'"

        Try
            Dim Report As New frmReportsViewer(crRoll, ReportName)
            Report.ShowDialog()
            Report.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>Both week boxes share this handler; the label shows the term's first Monday to its last Sunday.</summary>
    Private Sub txtStartWeek_TextChanged(sender As Object, e As EventArgs) Handles txtStartWeek.TextChanged, txtEndWeek.TextChanged
        ' The label is cleared first, so an invalid or incomplete week in either box leaves it
        ' empty.
        lblTermDates.Text = ""
        If clsYearWeekDates.ValidateYearWeek(txtStartWeek.Text) AndAlso clsYearWeekDates.ValidateYearWeek(txtEndWeek.Text) Then
            ' The Date values are joined to strings through VB's default date-to-string
            ' conversion.
            lblTermDates.Text = clsYearWeekDates.GetMondayDateFromYW(txtStartWeek.Text) & " - " & clsYearWeekDates.GetMondayDateFromYW(txtEndWeek.Text).AddDays(6)
        End If
    End Sub

    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click
        ' The caption is the toggle state: "All" selects every class, "Clear" deselects them.
        Dim SelectAll As Boolean = butSelectAll.Text = "All"
        For i As Integer = 0 To lbClasses.Items.Count - 1
            lbClasses.SetSelected(i, SelectAll)
        Next
        ' Flips the caption so the next click reverses the selection.
        butSelectAll.Text = If(SelectAll, "Clear", "All")
    End Sub

    ''' <summary>
    ''' Positional parameterised query helper: the values must follow the order of the ? markers in
    ''' sql.
    ''' </summary>
    Private Shared Function QueryTable(sql As String, ParamArray values As Object()) As DataTable
        Dim table As New DataTable
        Using cn As New OleDbConnection(gblConnectionString)
            Using da As New OleDbDataAdapter(sql, cn)
                For Each value In values
                    ' Each parameter is named @p0, @p1 and so on from the current count; only
                    ' their order matters to OleDb.
                    da.SelectCommand.Parameters.AddWithValue("@p" & da.SelectCommand.Parameters.Count, value)
                Next
                da.Fill(table)
            End Using
        End Using
        ' The connection is already closed and disposed at this point, and the table stays usable
        ' on its own.
        Return table
    End Function

End Class
