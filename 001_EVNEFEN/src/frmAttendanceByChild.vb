' Builds a weekly attendance report per child from fee transactions between two year-week codes,
' optionally limited to chosen classes. OnLoad fills the class list and seeds both week boxes with
' the current week, and the TextChanged handlers keep the date labels beside them in step. Print
' picks one of two table layouts by the end week, folds the sorted transactions into one row per
' week, class and child with a letter per weekday, and then shows that typed dataset in a report.
' The three check boxes decide which report sections are hidden.
Imports KindyManager.Services
Imports EVNEFEN.Reports

Public Class frmAttendanceByChild
    ''' <summary>
    ''' Holds the class table so it stays owned for as long as the list box is bound to it.
    ''' </summary>
    Dim ds As New DataSet
    Dim dsReportDataSet As New DataSet
    Dim dtReportDataTable As DataTable
    Dim SelectedWeek As String

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)

        Dim DT As DataTable
        ' The enum value is joined into the SQL as a number, and the rows are sorted by name so
        ' the list shows classes alphabetically.
        DT = gblDBConnector.GetDataTable("Select * from Classifications where TypeID = " & TypeOfClassification.ClassType & " order by Name")
        DT.TableName = "Class"
        ds.Tables.Add(DT)
        ' Binding to the rows makes each SelectedItems entry a DataRowView, and Print reads
        ' ClassificationsGuid or ID from those entries.
        lbClasses.DataSource = DT
        lbClasses.DisplayMember = "Name"
        Dim Current As Date
        Current = Today
        ' Both boxes start on the current week, so the range covers one week: the start label
        ' shows that week's Monday and the end label shows Monday plus six days.
        txtStartYW.Text = clsYearWeekDates.GetYWFromDate(Current)
        lblStartDate.Text = GetMondayDateFromYW(txtStartYW.Text)
        txtEndYW.Text = clsYearWeekDates.GetYWFromDate(Current)
        lblEndDate.Text = GetMondayDateFromYW(txtEndYW.Text).AddDays(6)

        lblProgress.Text = ""

    End Sub

    ''' <summary>
    ''' This runs on every keystroke; while the box has the focus an invalid week only clears
    ''' the label, and Print gives the message.
    ''' </summary>
    Private Sub txtStartYW_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStartYW.TextChanged
        If clsYearWeekDates.ValidateYearWeek(txtStartYW.Text) = False Then
            If Not txtStartYW.Focused Then
                MsgBox("Not a Valid Week Number", MsgBoxStyle.OkOnly, "Year Week Number")
            End If
            lblStartDate.Text = ""
        Else

            lblStartDate.Text = DateAdd(DateInterval.Day, 0, DateCheck(GetMondayDateFromYW(txtStartYW.Text)))
        End If


    End Sub

    ''' <summary>
    ''' Mirrors the start handler, except the label adds six days so it shows the last day of the
    ''' week. The message appears only when the box lacks focus, so it does not fire on every
    ''' keystroke.
    ''' </summary>
    Private Sub txtEndYW_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEndYW.TextChanged
        If clsYearWeekDates.ValidateYearWeek(txtEndYW.Text) = False Then
            If Not txtEndYW.Focused Then
                MsgBox("Not a Valid Week Number", MsgBoxStyle.OkOnly, "Year Week Number")
            End If
            lblEndDate.Text = ""
        Else
            lblEndDate.Text = DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtEndYW.Text)))
        End If


    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        Dim blnNewCare As Boolean = True
        ' Both codes must validate before any query runs. Otherwise the single message in the Else
        ' branch at the end is shown.
        If clsYearWeekDates.ValidateYearWeek(txtEndYW.Text) = True AndAlso clsYearWeekDates.ValidateYearWeek(txtStartYW.Text) = True Then
            ' The codes are compared as text, so the order follows character order. For example, a
            ' start of "1830" with an end of "1827" is rejected.
            If txtStartYW.Text > txtEndYW.Text Then
                MsgBox("Please check Starting  - Ending Weeks", MsgBoxStyle.OkOnly, "Really?")
                Exit Sub
            End If

            ' Only the end week chooses the layout, and the whole range is read from that one
            ' layout. For example, start "1820" with end "1830" reads only AccountTransactions,
            ' while an end below "1827" reads only the older Transactions tables.
            If txtEndYW.Text < "1827" Then
                blnNewCare = False
            End If
            Dim dtData As DataTable
            Dim strSQL As String

            If blnNewCare Then
                strSQL = " Select T.YearWeek, T.TransDate, T.EntryType, T.ISCaseID, T.Absent, T.ChildGuid, T.Amount, Classifications.Name As ClassName, " _
                    & "Children.Surname, Children.FirstName, Classifications.ClassificationsGuid, Classifications.Maximum " _
                    & " From Children INNER Join ((AccountTransactions as T INNER Join Sessions On T.EntryGuid = Sessions.SessionsGuid) " _
                    & "INNER Join Classifications On Sessions.ClassGuid = Classifications.ClassificationsGuid) ON Children.ChildrenGuid = T.ChildGuid "

                ' Single quotes in the week text are doubled, because the codes sit inside SQL
                ' string literals. Only rows with FeeGenerated = -1 are kept.
                strSQL = strSQL & " WHERE T.YearWeek Between '" & txtStartYW.Text.Replace("'", "''") & "' And '" & txtEndYW.Text.Replace("'", "''") & "' AND T.EntryType = " & EntryTypes.Fees & " And T.EntryType = " & EntryTypes.Fees & " And T.FeeGenerated = -1 "

                ' In this layout absence is a flag column, so absences are dropped unless the user
                ' asks to include them.
                If chkIncludeABS.Checked = False Then
                    strSQL = strSQL & " and T.Absent = 0 "
                End If
                Dim ClassString As String = ""
                ' Builds a quoted GUID list from the selected rows and trims the trailing comma;
                ' two selections give 'g1','g2'. An empty selection stops the handler before any
                ' query runs.
                If chkShowByClass.Checked = True Then
                    For Each Item As DataRowView In lbClasses.SelectedItems
                        ClassString &= "'" & Item.Item("ClassificationsGuid") & "',"
                    Next
                    ClassString = ClassString.TrimEnd(",")
                    If Trim(ClassString) = "" Then
                        MsgBox("No Classes Selected", MsgBoxStyle.Exclamation, "Missing Something ?")
                        Exit Sub
                    End If
                    strSQL = strSQL & " and Classifications.ClassificationsGuid in (" & ClassString & ")"
                End If
                ' This sort order is required: the loop below spots a new report row by comparing
                ' each row with the one before it, so transactions for one week, class and child
                ' must be next to each other.
                strSQL = strSQL & " Order By T.YearWeek, Classifications.Name, Children.Surname, Children.FirstName, T.TransDate "
            Else
                ' The older layout is keyed by integer IDs and records absence only in the
                ' SessionType text. Rows with the two ISS session types are always excluded.
                strSQL = " Select Transactions.YearWeek, Transactions.TransDate, Transactions.EntryType, Transactions.ISCaseID, Transactions.SessionType, Transactions.ChildID, Transactions.Amount, Classifications.Name As ClassName, " _
                   & "Children.Surname, Children.FirstName, Classifications.ID, Classifications.Maximum " _
                   & " From Children INNER Join ((Transactions INNER Join Sessions On Transactions.EntryID = Sessions.ID) " _
                   & "INNER Join Classifications On Sessions.ClassID = Classifications.ID) ON Children.ID = Transactions.ChildID "

                strSQL = strSQL & " WHERE Transactions.YearWeek Between '" & txtStartYW.Text.Replace("'", "''") & "' And '" & txtEndYW.Text.Replace("'", "''") & "' AND Transactions.EntryType = " & EntryTypes.Fees & " And Transactions.EntryType = " & EntryTypes.Fees & " And Transactions.SessionType <> 'ISS Regular Hrs' and Transactions.SessionType <> 'ISS Absence'  And Transactions.FeeGenerated = -1 "
                If chkIncludeABS.Checked = False Then
                    strSQL = strSQL & " and Transactions.SessionType <> 'Hrs Additional Absence'  and Transactions.SessionType <> 'Hrs Absence'  and Transactions.SessionType <> 'Hrs Additional Absence' "
                End If
                Dim ClassString As String = ""
                If chkShowByClass.Checked = True Then
                    For Each Item As DataRowView In lbClasses.SelectedItems
                        ' Integer IDs go into the IN list without quotes.
                        ClassString &= Item.Item("ID") & ","
                    Next
                    ClassString = ClassString.TrimEnd(",")
                    If Trim(ClassString) = "" Then
                        MsgBox("No Classes Selected", MsgBoxStyle.Exclamation, "Missing Something ?")
                        Exit Sub
                    End If
                    strSQL = strSQL & " and Classifications.ID in (" & ClassString & ")"
                End If
                strSQL = strSQL & " Order By Transactions.YearWeek, Classifications.Name, Children.Surname, Children.FirstName, Transactions.TransDate "
            End If
            dtData = gblDBConnector.GetDataTable(strSQL)

            ProgressBar1.Visible = True
            ' The bar advances one step per transaction row, so its maximum is the row count.
            ProgressBar1.Maximum = dtData.Rows.Count
            ProgressBar1.Value = 0

            Dim dsData As New dsStats_AttendancesReport
            ' Carries the report row being filled from one iteration to the next. It starts as
            ' Nothing, and the first transaction creates a row because the last-seen keys start
            ' empty.
            Dim drAttendance As dsStats_AttendancesReport.dtAttendancesByChildRow = Nothing
            Dim strLastYW As String = ""
            Dim strLastClass As String = ""
            Dim strLastChild As String = ""
            Dim blnNewWeek As Boolean = False
            Dim blnNewClass As Boolean = False
            Dim blnNewChild As Boolean = False
            Dim blnNewReportRow As Boolean = True
            Dim blnIsNewChild As Boolean = False

            ' Records each distinct week and child pair over the whole run. A child met in two
            ' classes in the same week therefore adds to TotalChildren only on the first class row
            ' reached.
            Dim AccurateWeekCounter As DataTable = dsData.Tables("dtWeekChildCounter")

            For Each drTransaction As DataRow In dtData.Rows
                ProgressBar1.Increment(1)
                'Is New clas 
                If strLastYW <> drTransaction("YearWeek") Then
                    blnNewWeek = True
                Else
                    blnNewWeek = False
                End If
                If strLastClass <> drTransaction("ClassName") Then
                    blnNewClass = True
                Else
                    blnNewClass = False
                End If
                If strLastChild <> drTransaction("Surname") & " " & drTransaction("FirstName") Then
                    blnNewChild = True
                Else
                    blnNewChild = False
                End If


                If blnNewCare = True Then

                    blnIsNewChild = False
                    ' The filter looks up the week and child of this transaction; when no entry
                    ' matches, it adds one and marks this row as the child's first appearance that
                    ' week.
                    If AccurateWeekCounter.Select("YearWeek = " & drTransaction("YearWeek") & " and  ChildGuid = '" & drTransaction("ChildGuid") & "'").Length = 0 Then
                        Dim drWeekChildCounter As DataRow = AccurateWeekCounter.NewRow
                        drWeekChildCounter("YearWeek") = drTransaction("YearWeek")
                        drWeekChildCounter("ChildGuid") = drTransaction("ChildGuid")
                        AccurateWeekCounter.Rows.Add(drWeekChildCounter)
                        blnIsNewChild = True
                    Else
                        blnIsNewChild = False
                    End If
                Else
                    blnIsNewChild = False
                    If AccurateWeekCounter.Select("YearWeek = " & drTransaction("YearWeek") & " and  ChildID = " & drTransaction("ChildID")).Length = 0 Then
                        Dim drWeekChildCounter As DataRow = AccurateWeekCounter.NewRow
                        drWeekChildCounter("YearWeek") = drTransaction("YearWeek")
                        drWeekChildCounter("ChildID") = drTransaction("ChildID")
                        AccurateWeekCounter.Rows.Add(drWeekChildCounter)
                        blnIsNewChild = True
                    Else
                        blnIsNewChild = False
                    End If
                End If

                ' A fresh row starts with blank day cells and zero counts. It is not added to the
                ' table yet.
                If blnNewWeek = True Or blnNewClass = True Or blnNewChild = True Then
                    drAttendance = dsData.dtAttendancesByChild.NewRow
                    drAttendance.Mon = ""
                    drAttendance.Tue = ""
                    drAttendance.Wed = ""
                    drAttendance.Thu = ""
                    drAttendance.Fri = ""
                    drAttendance.TotalChildren = 0
                    drAttendance.TotalAttendances = 0
                    drAttendance.Cost = 0
                    drAttendance.MaxPerDay = 0
                    blnNewReportRow = True

                End If
                ' These fields are set again on every transaction, but they are the same within a
                ' group.
                drAttendance.YearWeek = drTransaction("YearWeek").ToString
                drAttendance.ClassName = drTransaction("ClassName").ToString
                drAttendance.MaxPerDay = NumCheck(drTransaction("Maximum"))
                drAttendance.ChildsFullName = drTransaction("Surname") & " " & drTransaction("Firstname")
                lblProgress.Text = drAttendance.YearWeek & "  " & drAttendance.ClassName

                ' These values are kept for the break test on the next transaction.
                strLastYW = drAttendance.YearWeek
                strLastClass = drAttendance.ClassName
                strLastChild = drAttendance.ChildsFullName


                ' A date that DateCheck returns as Date.MinValue skips everything below, giving no
                ' day letter and no counts. If that happens on the first row of a group, the
                ' report row waits to be added until a later transaction in the group has a valid
                ' date.
                Dim current As Date = DateCheck(drTransaction("TransDate"))

                Dim strCaseID As String = ""
                Dim strAbs As String = ""
                ' The absence marker comes from the Absent flag in the newer layout, or from
                ' "Absence" appearing in SessionType in the older one.
                If current <> Date.MinValue Then
                    If blnNewCare = True Then
                        strAbs = IIf(BoolCheck(drTransaction("Absent")), "A", "")
                    Else
                        strAbs = IIf(InStr(drTransaction("SessionType"), "Absence") > 0, "A", "")
                    End If


                    'Mon,Tues,Wed,Thu,Fri
                    Select Case current.DayOfWeek
                        ' The cell gets "A" for an absence and the day's letter otherwise. A later
                        ' transaction on the same weekday overwrites the cell, and a weekend date
                        ' sets no cell but is still counted below.
                        Case DayOfWeek.Monday
                            drAttendance.Mon = IIf(strAbs > "", strAbs, "M") & strCaseID
                        Case DayOfWeek.Tuesday
                            drAttendance.Tue = IIf(strAbs > "", strAbs, "T") & strCaseID
                        Case DayOfWeek.Wednesday
                            drAttendance.Wed = IIf(strAbs > "", strAbs, "W") & strCaseID
                        Case DayOfWeek.Thursday
                            drAttendance.Thu = IIf(strAbs > "", strAbs, "T") & strCaseID
                        Case DayOfWeek.Friday
                            drAttendance.Fri = IIf(strAbs > "", strAbs, "F") & strCaseID

                    End Select

                    'Increment counters
                    drAttendance.TotalAttendances += 1

                    ' TotalAttendances counts each dated transaction. For example, a child with
                    ' Monday and Wednesday in class A and Friday in class B in one week gives A: 2
                    ' attendances and 1 child, and B: 1 attendance and 0 children.
                    If blnIsNewChild = True Then
                        drAttendance.TotalChildren += 1
                    End If

                    'set the row for group summaries
                    If blnNewReportRow = True Then
                        ' The row is added once per group. Later transactions change the same row
                        ' object, which is already in the table.
                        dsData.dtAttendancesByChild.AdddtAttendancesByChildRow(drAttendance)
                        blnNewReportRow = False
                    End If

                End If

            Next

            Dim rpt As New crtStatAttendanceByChild
            rpt.SetDataSource(dsData)
            ' Apostrophes are removed from the centre name because the formula text is wrapped in
            ' single quotes as a string literal.
            rpt.DataDefinition.FormulaFields("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "") & "'"
            rpt.DataDefinition.FormulaFields("txtReportHeading").Text = "'Attendance Report - By Class'"
            If chkShowByClass.Checked = True Then
                rpt.DataDefinition.FormulaFields("txtUserSelection1").Text = "'Display Classes'"
            Else
                rpt.DataDefinition.FormulaFields("txtUserSelection1").Text = "' '"
            End If
            If chkShowChildren.Checked = True Then
                rpt.DataDefinition.FormulaFields("txtUserSelection2").Text = "'Display Children'"
            Else
                rpt.DataDefinition.FormulaFields("txtUserSelection2").Text = "' '"
            End If
            If chkShowPercentage.Checked = True Then
                rpt.DataDefinition.FormulaFields("txtUserSelection3").Text = "'Display Percentages'"
            Else
                rpt.DataDefinition.FormulaFields("txtUserSelection3").Text = "' '"
            End If
            ' These are defaults, and the blocks below may override them.
            rpt.DataDefinition.FormulaFields("blnPrintYearWeek").Text = "False"
            rpt.DataDefinition.FormulaFields("blnPrintClasses").Text = "False"
            If chkShowPercentage.Checked = False Then

                rpt.GroupFooterClassPercentages.SectionFormat.EnableSuppress = True
                rpt.GroupFooterYearWeekPercentages.SectionFormat.EnableSuppress = True
            End If
            ' Hiding children leaves class-level totals, so blnPrintClasses is turned on.
            If chkShowChildren.Checked = False Then
                rpt.DetailSection.SectionFormat.EnableSuppress = True
                rpt.GroupHeaderClasses.SectionFormat.EnableSuppress = True
                rpt.DataDefinition.FormulaFields("blnPrintClasses").Text = "True"
                rpt.DataDefinition.FormulaFields("blnPrintYearWeek").Text = "False"
            End If
            ' This block runs last, so its flag values take priority. Unchecking Show By Class
            ' also clears Show Children, so the block above has usually run first as well.
            If chkShowByClass.Checked = False Then
                rpt.GroupHeaderYearWeek.SectionFormat.EnableSuppress = True
                rpt.GroupHeaderClasses.SectionFormat.EnableSuppress = True
                rpt.DetailSection.SectionFormat.EnableSuppress = True
                rpt.GroupFooterClassNumbers.SectionFormat.EnableSuppress = True
                rpt.GroupFooterClassPercentages.SectionFormat.EnableSuppress = True
                rpt.DataDefinition.FormulaFields("blnPrintYearWeek").Text = "True"
                rpt.DataDefinition.FormulaFields("blnPrintClasses").Text = "False"
            End If


            ' The viewer is modal. The form is disposed only after it closes, and the report is
            ' then closed and disposed.
            Dim frm As New frmReportsViewer(rpt, "Attendance Report")
            frm.ShowDialog()
            frm.Dispose()
            rpt.Close()
            rpt.Dispose()
        Else
            MsgBox("Not a Valid Week Number", MsgBoxStyle.OkOnly, "Year Week Number")
        End If


    End Sub

    Private Sub butSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelectAll.Click
        ' The button's caption stores the toggle state: "All" selects every class and relabels the
        ' button "Clear", and the other branch does the reverse.
        If butSelectAll.Text = "All" Then
            For i = 0 To lbClasses.Items.Count - 1
                lbClasses.SetSelected(i, True)
            Next
            butSelectAll.Text = "Clear"
        Else
            For i = 0 To lbClasses.Items.Count - 1
                lbClasses.SetSelected(i, False)
            Next
            butSelectAll.Text = "All"
        End If
    End Sub
    Private Sub chkShowByClass_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowByClass.CheckedChanged
        ' The children option is used only for a by-class report. Hiding it also unchecks it, so
        ' Print does not act on a setting the user can no longer see.
        If chkShowByClass.Checked Then
            chkShowChildren.Visible = True
        Else
            chkShowChildren.Visible = False
            chkShowChildren.Checked = False
        End If
    End Sub
End Class
