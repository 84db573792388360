''' <summary>
''' Collects a year-week, schools, weekdays and, for OSHC centres, a type of care, then builds a
''' daily roll table and shows it as a report. The load handler fills the school list, and the week
''' box handler validates the week and stores it in SelectedWeek. Print checks the other choices and
''' turns them into SQL fragments held in the SelectedSchoolsGuid, weekdays and sqlTypeOfCare
''' fields. It then calls CreateReportDataAccountSch, which reads those fields, so they must be set
''' first. That routine fills dtReportDataTable, or sets ValidUserSelection to False when the query
''' returns nothing, and Print then stops.
''' </summary>
Public Class CtrlDailyRollBySchoolSelection : Implements IPrint

    Private dsReportDataSet As New DataSet
    Private dtReportDataTable As DataTable

    Private SelectedWeek As String

    Dim strReportFormat As String

    Dim ExtraBlankLines As Integer = 5
    Dim bMondaySelected As Boolean
    Dim bTuesdaySelected As Boolean
    Dim bWednesdaySelected As Boolean
    Dim bThursdaySelected As Boolean
    Dim bFridaySelected As Boolean
    Dim bSaturdaySelected As Boolean
    Dim bSundaySelected As Boolean
    Dim bIncludeSessionNames As Boolean

    ''' <summary>
    ''' SQL IN list built by Print from the selected schools, such as " ('g1','g2')".
    ''' </summary>
    Dim SelectedSchoolsGuid As String = ""

    ''' <summary>
    ''' Type-of-care filter clause, set and used only for OSHC centres.
    ''' </summary>
    Dim sqlTypeOfCare As String = ""

    ''' <summary>
    ''' IN list of #-delimited date literals, one for each ticked weekday of the selected week.
    ''' </summary>
    Private weekdays As String

    ''' <summary>
    ''' Print sets this to True before building data, and CreateReportDataAccountSch sets it to
    ''' False when no bookings match.
    ''' </summary>
    Dim ValidUserSelection As Object = True

    Public Sub New(ReportFormat As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        strReportFormat = ReportFormat

    End Sub

    Private Sub CtrlDailyRollBySchoolSelection_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim sSQL As String

        Me.BackColor = Color.LightGreen


        ' The type-of-care controls only matter for OSHC centres, which are also the only centres
        ' where Print requires a choice.
        lblTypeOfCare.Visible = clsCentreDetails.CentreType = TypeOfCentre.OSHC
        cmbTOC.Visible = clsCentreDetails.CentreType = TypeOfCentre.OSHC

        sSQL = "select * from Classifications where TypeID = " & TypeOfClassification.SchoolsType & " order by Name"

        Dim dtSchools = gblDBConnector.GetDataTable(sSQL)

        dtSchools.TableName = "Schools"
        dsReportDataSet.Tables.Add(dtSchools)

        ' The list is bound to the schools table, so each selected item is a DataRowView whose
        ' ClassificationsGUID Print reads.
        lbClasses.DataSource = dtSchools
        lbClasses.DisplayMember = "Name"

        ' Order matters: Print stores SelectedIndex + 1 as the TypeOfCare code, so BSC is 1, ASC
        ' is 2 and VAC is 3.
        cmbTOC.Items.Add("BSC")
        cmbTOC.Items.Add("ASC")
        cmbTOC.Items.Add("VAC")

    End Sub

    Public Sub Print() Implements IPrint.Print

        ' A week number is accepted only at exactly four characters. SelectedWeek is filled in
        ' separately, by txtWeekNo_TextChanged, and stays empty for a week it refused.
        If Len(txtWeekNo.Text) <> 4 Or SelectedWeek = "" Then
            MsgBox("Hey - Dont forget to enter a valid week number.", MsgBoxStyle.OkOnly, "Week Number 1st")
            Exit Sub
        End If

        ' With two schools selected whose GUIDs are a and b, this builds "'a','b'," and the trim
        ' and wrap below turn it into " ('a','b')".
        SelectedSchoolsGuid = ""
        For Each row As DataRowView In lbClasses.SelectedItems
            SelectedSchoolsGuid &= "'" & row.Item("ClassificationsGUID") & "',"
        Next
        SelectedSchoolsGuid = SelectedSchoolsGuid.TrimEnd(","c)

        If SelectedSchoolsGuid = "" Then
            MsgBox("No Selected School", , "No School have been selected")
            Return
        End If

        SelectedSchoolsGuid = " (" & SelectedSchoolsGuid & ")"

        bMondaySelected = chkMonday.Checked
        bTuesdaySelected = chkTuesday.Checked
        bWednesdaySelected = chkWednesday.Checked
        bThursdaySelected = chkThursday.Checked
        bFridaySelected = chkFriday.Checked
        bSaturdaySelected = chkSaturday.Checked
        bSundaySelected = chkSunday.Checked

        If clsCentreDetails.CentreType = TypeOfCentre.OSHC Then

            If cmbTOC.SelectedIndex = -1 Then
                MsgBox("No Type of Care Selected", , "OOPS - Type of Care Required")
                Return
            End If
            ' For example, VAC at index 2 gives " AccountTransactions.TypeOfCare = 3".
            sqlTypeOfCare = " AccountTransactions.TypeOfCare = " & cmbTOC.SelectedIndex + 1
        End If

        ' Each ticked day is an offset from this Monday: Tuesday is +1 and so on up to Sunday at
        ' +6.
        Dim weekstartdate As Date = GetMondayDateFromYW(SelectedWeek)

        weekdays = "("
        ' Ticking Monday and Wednesday gives "(#Monday's date#,#Monday+2's date#)" after the
        ' trailing comma is trimmed and the bracket is closed.
        If bMondaySelected Then weekdays &= "#" & weekstartdate.ToString("MM/dd/yyyy") & "#,"
        If bTuesdaySelected Then weekdays &= "#" & weekstartdate.AddDays(1).ToString("MM/dd/yyyy") & "#,"
        If bWednesdaySelected Then weekdays &= "#" & weekstartdate.AddDays(2).ToString("MM/dd/yyyy") & "#,"
        If bThursdaySelected Then weekdays &= "#" & weekstartdate.AddDays(3).ToString("MM/dd/yyyy") & "#,"
        If bFridaySelected Then weekdays &= "#" & weekstartdate.AddDays(4).ToString("MM/dd/yyyy") & "#,"
        If bSaturdaySelected Then weekdays &= "#" & weekstartdate.AddDays(5).ToString("MM/dd/yyyy") & "#,"
        If bSundaySelected Then weekdays &= "#" & weekstartdate.AddDays(6).ToString("MM/dd/yyyy") & "#,"
        weekdays = weekdays.TrimEnd(","c)
        weekdays &= ")"

        ' An empty list would leave the query's IN clause with nothing in it.
        If weekdays = "()" Then
            MsgBox("Please select at least one weekday")
            Return
        End If

        If weekdays = "()" Then
            weekdays = "(#" & weekstartdate.ToString("MM/dd/yyyy") & "#),"
        End If

        ValidUserSelection = True

        CreateReportDataAccountSch()

        If Not ValidUserSelection Then Return

        'http://stackoverflow.com/questions/27236336/set-formulafield-in-crystal-report-using-vb-net

        Dim crRollReport As New crtDailyRoll

        crRollReport.SetDataSource(dtReportDataTable)
        ' Single quotes in the centre name are doubled, so a name like O'Brien stays one quoted
        ' formula string.
        crRollReport.DataDefinition.FormulaFields("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"

        Try
            ' The viewer is shown modally and is only disposed once the user closes it.
            Dim reportView As frmReportsViewer = New frmReportsViewer(crRollReport, "Transport Roll")
            reportView.ShowDialog()
            reportView.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub txtWeekNo_TextChanged(sender As Object, e As EventArgs) Handles txtWeekNo.TextChanged

        Dim minDate As Date
        Dim maxDate As Date

        ' Clearing SelectedWeek on every edit means a partly typed or refused week can't be
        ' printed with an older week's value.
        SelectedWeek = ""

        If txtWeekNo.Text.Length > 3 Then

            If Not clsYearWeekDates.ValidateYearWeek(txtWeekNo.Text) Then
                MsgBox("Not a Valid Week Number", , "Year Week Number")
                lblWeekEndingDate.Text = ""
                Exit Sub
            ElseIf txtWeekNo.Text < "1826" Then
                MsgBox("Week Number Needs to be > 1826", , "Year Week Number")
                Exit Sub
            End If

            ' The range runs from the week's Monday to the Sunday six days later.
            minDate = DateCheck(GetMondayDateFromYW(txtWeekNo.Text))
            maxDate = DateAdd(DateInterval.Day, 6, minDate)

            lblWeekEndingDate.Text = minDate & " - " & maxDate

            SelectedWeek = txtWeekNo.Text

        End If

    End Sub

    ''' <summary>
    ''' Builds one DailyRoll row per child per school/day group, followed by a set number of filler
    ''' rows after each group. A child's row is kept pending in drBookingRow and is only added when
    ''' the next child or group starts, or after the loop.
    ''' </summary>
    Private Sub CreateReportDataAccountSch()

        Dim ExtraFields As Integer = 0
        Dim ExtraBlankLines As Integer = NumCheck(txtExtraBlankLines.Text)

        ' Guid.Empty marks that no child row is pending to be added.
        Dim LastChildID As String = Guid.Empty.ToString()
        ' "New" marks that no school/day group has started yet, so no filler rows are written
        ' before the first one.
        Dim LastClassName As String = "New"
        Dim LastDOW As Integer = 1
        Dim LastDate As Date
        Dim ChildsFullName As String = ""
        Dim ClassMessage As String = ""
        Dim sAbsent = False
        dtReportDataTable = New dsReportsRolls.DailyRollDataTable
        Dim sSQL As String

        Dim drNewBookingRow As dsReportsRolls.DailyRollRow
        Dim drBookingRow As dsReportsRolls.DailyRollRow

        Dim dtSourceDatatable As DataTable


        ' Fee entries for the week on the chosen dates, for children whose own school is selected.
        ' The school comes from Children.SchoolGuid through Classifications_1. The ordering keeps
        ' each school/day group together, and each child together within it, which the group-break
        ' logic below depends on.
        sSQL = " SELECT AccountTransactions.YearWeek, AccountTransactions.TransDate, AccountTransactions.Absent, " &
            "AccountTransactions.TypeOfCare, Children.ChildrenGUID, Children.Surname, Children.FirstName, " &
            "AccountTransactions.EntryType, Sessions.Name as SessionName, Classifications.ClassificationsGUID, " &
            "Classifications.Name as ClassName, Classifications_1.ClassificationsGUID, " &
            "Classifications_1.Name as SchoolName, Classifications_1.Text1 as SchoolMessage " &
            " FROM (((AccountTransactions INNER JOIN Children ON AccountTransactions.ChildGUID = Children.ChildrenGUID) INNER JOIN Sessions ON AccountTransactions.EntryGuid = Sessions.SessionsGUID) INNER JOIN Classifications ON Sessions.ClassGUID = Classifications.ClassificationsGUID) INNER JOIN Classifications AS Classifications_1 ON Children.SchoolGuid = Classifications_1.ClassificationsGUID " &
            " WHERE AccountTransactions.EntryType  = " & EntryTypes.Fees & " And AccountTransactions.YearWeek = '" & SelectedWeek & "' And AccountTransactions.TransDate In " & weekdays &
            " And Classifications_1.ClassificationsGUID In " & SelectedSchoolsGuid &
            IIf(clsCentreDetails.CentreType = TypeOfCentre.OSHC, " And " & sqlTypeOfCare, "") &
            " Order By AccountTransactions.TransDate, Classifications_1.Name, Children.Surname, Children.Firstname "


        dtSourceDatatable = gblDBConnector.GetDataTable(sSQL)

        ' Print checks this flag and shows no report.
        If dtSourceDatatable.Rows.Count = 0 Then
            MsgBox("No Bookings Found for Selection", , "Try Another Range")
            ValidUserSelection = False
            Exit Sub
        End If

        drNewBookingRow = dtReportDataTable.NewRow
        drBookingRow = dtReportDataTable.NewRow

        For Each dr As DataRow In dtSourceDatatable.Rows
            Dim TransDate As Date
            ' If the text doesn't parse, TransDate keeps its default value and the group key is
            ' built from that.
            Date.TryParse(dr("TransDate").ToString, TransDate)

            ' Only the first row of each run for a child in a school/day group is used. Later
            ' session rows are skipped, so Absent and the message come from that first row.
            If LastChildID <> dr("ChildrenGUID") OrElse LastClassName <> dr.Item("SchoolName") & " - " & Format$(TransDate, "ddd  dd/MM/yyyy") Then

                'Add blank lines
                If LastClassName <> dr.Item("SchoolName") & " - " & Format$(TransDate, "ddd  dd/MM/yyyy") Then
                    ' On a group change, the previous child's pending row is added first, and then
                    ' the filler rows carrying the previous group's name and day number. For
                    ' example, an entry of 3 adds three rows with name "zzz" and ID "999".
                    If LastClassName <> "New" Then

                        dtReportDataTable.Rows.Add(drBookingRow)
                        ' Resetting the marker stops the check below from adding the same pending
                        ' row a second time.
                        LastChildID = Guid.Empty.ToString
                        ExtraFields = NumCheck(txtExtraBlankLines.Text)
                        Do While ExtraFields > 0
                            drBookingRow = dtReportDataTable.NewRow
                            drBookingRow.Item("ClassName") = LastClassName
                            drBookingRow.Item("DayOfWeekNo") = LastDOW
                            drBookingRow.Item("ChildsFullName") = "zzz"
                            drBookingRow.Item("ChildID") = "999"
                            dtReportDataTable.Rows.Add(drBookingRow)
                            ExtraFields -= 1
                        Loop
                        ExtraBlankLines = 0
                    End If
                End If

                'Add Childs Info
                If LastChildID <> Guid.Empty.ToString Then
                    dtReportDataTable.Rows.Add(drBookingRow)
                End If
                LastChildID = dr.Item("ChildrenGUID")
                ' The group key, such as "School A - Mon  dd/MM/yyyy", also becomes the report's
                ' ClassName.
                LastClassName = dr.Item("SchoolName") & " - " & Format$(TransDate, "ddd  dd/MM/yyyy")
                LastDate = dr.Item("TransDate")
                ' With Monday as the first day, Monday is 1 and Sunday is 7.
                LastDOW = Weekday(dr.Item("TransDate"), FirstDayOfWeek.Monday)
                ' Surname, two spaces, then first name; Trim removes the spaces when one of the
                ' parts is empty.
                ChildsFullName = Trim(String.Format("{0}", dr.Item("Surname")) & "  " & String.Format("{0}", dr.Item("FirstName")))
                ClassMessage = dbNullCheck(dr.Item("SchoolMessage"))
                sAbsent = dr.Item("Absent")


                'Add Child and Session Info
                drBookingRow = dtReportDataTable.NewRow
                drBookingRow.Item("ClassMessage") = ClassMessage
                drBookingRow.Item("ClassName") = LastClassName
                drBookingRow.Item("ChildsFullName") = ChildsFullName
                drBookingRow.Item("ChildID") = LastChildID
                drBookingRow.Item("DayOfWeekNo") = LastDOW
                drBookingRow.Item("AbsenceIndicator") = IIf(sAbsent, "Absent", "")
                ExtraBlankLines += 1
            End If
        Next


        ' Adds the last child's pending row, which the loop never reaches.
        If LastChildID <> Guid.Empty.ToString Then
            dtReportDataTable.Rows.Add(drBookingRow)
        End If

        ' The loop only writes filler rows when a group changes, so the final group gets its own
        ' here.
        ExtraFields = NumCheck(txtExtraBlankLines.Text)

        Do While ExtraFields > 0
            drBookingRow = dtReportDataTable.NewRow
            drBookingRow.Item("ClassName") = LastClassName
            drBookingRow.Item("DayOfWeekNo") = LastDOW
            drBookingRow.Item("ChildsFullName") = "zzz"
            drBookingRow.Item("ChildID") = "999"
            dtReportDataTable.Rows.Add(drBookingRow)
            ExtraFields -= 1
        Loop

    End Sub


    ''' <summary>
    ''' The button caption holds the state: "All" selects every school and switches the caption to
    ''' "Clear", and any other caption deselects them all and switches it back to "All".
    ''' </summary>
    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click

        Dim ListCount As Integer

        If butSelectAll.Text = "All" Then
            ListCount = lbClasses.Items.Count - 1

            For intCount As Integer = 0 To ListCount
                lbClasses.SetSelected(intCount, True)
            Next
            butSelectAll.Text = "Clear"
        Else
            ListCount = lbClasses.Items.Count - 1

            For intCount As Integer = 0 To ListCount
                lbClasses.SetSelected(intCount, False)
            Next
            butSelectAll.Text = "All"
        End If
    End Sub

End Class
