Imports System.Data.OleDb

''' <summary>
''' Attendance statistics by class: for the weeks from and to and the classes picked, the number of
''' charged sessions on each weekday per week and class (and per session when asked), with the
''' children and attendances counted, printed on the attendance statistics report as
''' frmAttendanceByAgeGroupReport prints its age groups.
''' </summary>
Public Class frmAttendanceByClassReport

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        ' Only rows of the class type are listed, sorted by name. Their ClassificationsGUID later
        ' filters the attendances.
        Dim dtClasses As DataTable = gblDBConnector.GetDataTable("select * from Classifications where TypeID = " & CInt(TypeOfClassification.ClassType) & " order by Name")
        dtClasses.TableName = "Class"
        lbClasses.DataSource = dtClasses
        lbClasses.DisplayMember = "Name"
        ' Both weeks start at the current week, so a single-week report needs no typing.
        txtStartYW.Text = clsYearWeekDates.GetYWFromDate(Today)
        txtEndYW.Text = txtStartYW.Text
    End Sub

    Private Sub txtStartYW_TextChanged(sender As Object, e As EventArgs) Handles txtStartYW.TextChanged
        ' The label shows the week's Monday only while the typed week is valid.
        lblStartDate.Text = If(clsYearWeekDates.ValidateYearWeek(txtStartYW.Text), CStr(clsYearWeekDates.GetMondayDateFromYW(txtStartYW.Text)), "")
    End Sub

    Private Sub txtEndYW_TextChanged(sender As Object, e As EventArgs) Handles txtEndYW.TextChanged
        ' The end label shows Sunday, the Monday plus six days, so the whole end week is included.
        lblEndDate.Text = If(clsYearWeekDates.ValidateYearWeek(txtEndYW.Text), CStr(clsYearWeekDates.GetMondayDateFromYW(txtEndYW.Text).AddDays(6)), "")
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ' Start and end are compared as plain strings, so a start that sorts after the end is
        ' rejected.
        If Not clsYearWeekDates.ValidateYearWeek(txtStartYW.Text) OrElse Not clsYearWeekDates.ValidateYearWeek(txtEndYW.Text) OrElse txtStartYW.Text > txtEndYW.Text Then
            MsgBox("Please check Starting  - Ending Weeks", MsgBoxStyle.OkOnly, "Really?")
            Exit Sub
        End If
        If lbClasses.SelectedItems.Count = 0 Then
            MsgBox("No Selected Class", , "No Classes have been selected")
            Exit Sub
        End If
        ' The listed items are DataRowViews of the class table, and their guids are compared as
        ' strings below.
        Dim SelectedClasses As List(Of String) = lbClasses.SelectedItems.Cast(Of DataRowView)().Select(Function(c) c("ClassificationsGUID").ToString).ToList()

        ' Rows come grouped by week, class and session: a new report line starts whenever the
        ' week, the class or (by session) the session changes.
        Dim sSQL As String = " SELECT AccountTransactions.YearWeek, Classifications.Name AS ClassName, Classifications.ClassificationsGuid AS ClassGuid, Sessions.Name AS SessionName, " &
                             " AccountTransactions.TransDate, AccountTransactions.ChildGuid " &
                             " FROM (AccountTransactions INNER JOIN Sessions ON AccountTransactions.EntryGuid = Sessions.SessionsGuid) INNER JOIN Classifications ON Sessions.ClassGuid = Classifications.ClassificationsGuid " &
                             " WHERE AccountTransactions.YearWeek Between ? And ? And AccountTransactions.EntryType = ? And AccountTransactions.FeeGenerated = -1 "
        ' When absences are not included, only rows with Absent = 0 are counted.
        If Not chkIncludeABS.Checked Then
            sSQL &= " And AccountTransactions.Absent = 0 "
        End If
        ' The sort order must match the grouping key below. A line closes when the key changes, so
        ' rows of one week and class (and session) must be next to each other, or the same group
        ' would print on several lines.
        sSQL &= " ORDER BY AccountTransactions.YearWeek, Classifications.Name, " & If(chkShowBySession.Checked, "Sessions.Name, ", "") & "AccountTransactions.TransDate "

        Dim dtAttendances As New DataTable
        Using cn As New OleDbConnection(gblConnectionString)
            Using da As New OleDbDataAdapter(sSQL, cn)
                ' OleDb ignores parameter names. The three values bind to the ? marks in the order
                ' they are added.
                da.SelectCommand.Parameters.AddWithValue("@StartYW", txtStartYW.Text)
                da.SelectCommand.Parameters.AddWithValue("@EndYW", txtEndYW.Text)
                ' Only in-hours entries are counted, and FeeGenerated = -1 keeps only charged
                ' sessions (-1 is True in the database).
                da.SelectCommand.Parameters.AddWithValue("@EntryType", CInt(EntryTypes.Inhours))
                da.Fill(dtAttendances)
            End Using
        End Using

        Dim SuperData As New dsStats_AttendancesReport
        Dim attendanceRow As dsStats_AttendancesReport.dtAttendancesRow = Nothing
        Dim CurrentKey As String = ""
        Dim ChildrenCounted As New HashSet(Of String)
        For Each dr As DataRow In dtAttendances.Rows
            ' The class filter is applied here rather than in SQL. Skipped rows leave the current
            ' line and its child set untouched.
            If Not SelectedClasses.Contains(dr("ClassGuid").ToString) Then Continue For
            Dim SessionName As String = If(chkShowBySession.Checked, dr("SessionName").ToString, "")
            ' Without sessions the last part is empty, so all of a class's sessions in a week
            ' share one line. With sessions, each session gets its own line.
            Dim Key As String = dr("YearWeek") & "|" & dr("ClassGuid") & "|" & SessionName
            If Key <> CurrentKey Then
                ' A new line starts with every day and total at zero and no age group, and is
                ' added to the table at once so later increments land in it.
                attendanceRow = SuperData.dtAttendances.NewRow
                attendanceRow.YearWeek = dr("YearWeek").ToString
                attendanceRow.AgeGroup = ""
                attendanceRow.ClassName = dr("ClassName").ToString
                attendanceRow.SessionName = SessionName
                attendanceRow.Mon = 0
                attendanceRow.Tue = 0
                attendanceRow.Wed = 0
                attendanceRow.Thu = 0
                attendanceRow.Fri = 0
                attendanceRow.Sat = 0
                attendanceRow.Sun = 0
                attendanceRow.TotalChildren = 0
                attendanceRow.TotalAttendances = 0
                SuperData.dtAttendances.AdddtAttendancesRow(attendanceRow)
                CurrentKey = Key
                ' Children are counted per line, so the set is emptied whenever a new line starts.
                ChildrenCounted.Clear()
            End If

            ' The weekday of the transaction date picks the column. For example, three Monday rows
            ' for two children give Mon 3, TotalAttendances 3 and TotalChildren 2.
            Select Case DateCheck(dr("TransDate")).DayOfWeek
                Case DayOfWeek.Monday : attendanceRow.Mon += 1
                Case DayOfWeek.Tuesday : attendanceRow.Tue += 1
                Case DayOfWeek.Wednesday : attendanceRow.Wed += 1
                Case DayOfWeek.Thursday : attendanceRow.Thu += 1
                Case DayOfWeek.Friday : attendanceRow.Fri += 1
                Case DayOfWeek.Saturday : attendanceRow.Sat += 1
                Case DayOfWeek.Sunday : attendanceRow.Sun += 1
            End Select
            attendanceRow.TotalAttendances += 1
            ' Each child counts once in a line however many days they attend.
            If ChildrenCounted.Add(dr("ChildGuid").ToString) Then
                attendanceRow.TotalChildren += 1
            End If
        Next

        ' This reuses the age-group report's layout, and the formula fields below turn its
        ' age-group parts off and its class parts on.
        Dim oCryRpt As New crtStatAttendanceByAgeReport
        oCryRpt.SetDataSource(SuperData)
        ' Single quotes are doubled because the centre name becomes a quoted string in the report
        ' formula.
        oCryRpt.DataDefinition.FormulaFields("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"
        oCryRpt.DataDefinition.FormulaFields("txtReportHeading").Text = "'Attendance Report - By Class'"
        oCryRpt.DataDefinition.FormulaFields("txtUserSelection1").Text = If(chkIncludeABS.Checked, "'Including Absences'", "'NOT Including Absences'")
        oCryRpt.DataDefinition.FormulaFields("txtUserSelection2").Text = "'Display Classes'"
        oCryRpt.DataDefinition.FormulaFields("txtUserSelection3").Text = If(chkShowBySession.Checked, "'Display Sessions'", "' '")
        ' There are no age groups here: the classes group the weeks and the sessions are the detail.
        oCryRpt.GroupHeaderSection3.SectionFormat.EnableSuppress = True
        oCryRpt.GroupFooterSection3.SectionFormat.EnableSuppress = True
        ' The session detail lines print only when sessions are asked for.
        oCryRpt.DetailSection.SectionFormat.EnableSuppress = Not chkShowBySession.Checked
        oCryRpt.DataDefinition.FormulaFields("blnPrintAgeGroups").Text = "False"
        oCryRpt.DataDefinition.FormulaFields("blnPrintClasses").Text = "True"

        ' The viewer is modal and is disposed once it closes.
        Dim fom As New frmReportsViewer(oCryRpt, "Attendance Report")
        fom.ShowDialog()
        fom.Dispose()
    End Sub

    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click
        ' The caption is the toggle state: "All" selects every class, "Clear" deselects them.
        Dim SelectAll As Boolean = butSelectAll.Text = "All"
        ' Every class in the list is selected or deselected together.
        For i As Integer = 0 To lbClasses.Items.Count - 1
            lbClasses.SetSelected(i, SelectAll)
        Next
        butSelectAll.Text = If(SelectAll, "Clear", "All")
    End Sub
End Class
