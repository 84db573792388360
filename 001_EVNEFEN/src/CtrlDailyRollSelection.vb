' Builds and prints a daily sign-on roll for one year-week, limited to the ticked weekdays and,
' when grouping by class, to the selected classes. On load the control fills the class list and
' restores saved options. Editing the week number validates it, sets SelectedWeek and decides
' whether rows come from Transactions or AccountTransactions. Print copies the weekday check boxes
' into fields and runs one of the two builders, which fill dtReportDataTable with one row per
' booking plus padding rows at group breaks and at the end. It then picks and lays out one of
' three report templates, binds the table, opens a viewer and saves the options through
' MyUserSettings, so Load must have run before Print.
Imports KindyManager.Reports
Imports CrystalDecisions.CrystalReports.Engine
Public Class CtrlDailyRollSelection : Implements IPrint
    ''' <summary>
    ''' Holds the class table loaded in Load; the class list box is bound to that same table.
    ''' </summary>
    Dim dsReportDataSet As New DataSet
    ''' <summary>
    ''' Rows fed to the report; each builder replaces it with a fresh typed table, and Print binds
    ''' it with SetDataSource, so what a build leaves here is exactly what gets printed.
    ''' </summary>
    Dim dtReportDataTable As DataTable
    ''' <summary>
    ''' Set by txtWeekNo_TextChanged only once the text validates as a year-week, and reassigned in
    ''' Print; it stays empty for partial or invalid input, which Print treats as no week chosen.
    ''' </summary>
    Dim SelectedWeek As String
    ''' <summary>
    ''' Height given to the detail-row objects; loaded from settings with 350 as the fallback for
    ''' zero, and read again from txtRowHeight on each print.
    ''' </summary>
    Dim RowHeight As Integer = 0
    Dim ExtraBlankLines As Integer = 5  'Tempory default

    ''' <summary>
    ''' Fills the class list, defaults the week to the one after the current week, and restores
    ''' saved options, substituting defaults wherever a stored value is empty or zero.
    ''' </summary>
    Private Sub CtrlDailyRollSelection_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim dt As DataTable
        dt = gblDBConnector.GetDataTable("select * from Classifications where TypeID = " & TypeOfClassification.ClassType & " order by Name")
        ' The list box displays Name, and its rows supply ID for the Transactions filter and
        ' ClassificationsGUID for the AccountTransactions filter.
        dt.TableName = "Class"
        dsReportDataSet.Tables.Add(dt)
        lbClasses.DataSource = dt
        lbClasses.DisplayMember = "Name"

        'Set Date to next week
        Dim dtNow As Date = clsYearWeekDates.GetMondayDateFromDate(Date.Today)
        ' GetMondayDateFromDate finds this week's Monday, seven days later is next Monday, and
        ' that date's year-week code becomes the text; changing the text runs
        ' txtWeekNo_TextChanged, which sets SelectedWeek.
        txtWeekNo.Text = clsYearWeekDates.GetYWFromDate(DateAdd(DateInterval.Day, 7, dtNow))

        'Retreive saved data and if any loaded apply to form
        '---------------------------------------------------
        MyUserSettings = New clsUserDefaults("PrintDailyRolls")
        ' An empty first option means nothing has been saved yet, so grouping by class is the
        ' default; otherwise the stored flag is used.
        If dbNullCheck(MyUserSettings.propUserOption1) = "" Then
            chkByClass.Checked = True
        Else
            chkByClass.Checked = BoolCheck(MyUserSettings.propUserOption1)
        End If

        chkPrintNumbers.Checked = BoolCheck(MyUserSettings.propUserOption2)

        chkPrintMessage.Checked = BoolCheck(MyUserSettings.propUserOption3)
        ' A zero result, which includes nothing saved, falls back to five padding lines.
        ExtraBlankLines = NumCheck(MyUserSettings.propUserOption4)
        If ExtraBlankLines = 0 Then ExtraBlankLines = 5
        txtExtraBlankLines.Text = ExtraBlankLines

        ' Each button is checked only if the saved text matches its name; when none matches,
        ' Portrait is checked, so one orientation is always selected after Load.
        rdoPortrait.Checked = MyUserSettings.propUserOption5 = "Portrait"
        rdoLandscape.Checked = MyUserSettings.propUserOption5 = "Landscape"
        rdoCustom.Checked = MyUserSettings.propUserOption5 = "Custom"
        If Not rdoPortrait.Checked And Not rdoLandscape.Checked And Not rdoCustom.Checked Then rdoPortrait.Checked = True
        ' A zero row height, including an unset option, becomes 350.
        RowHeight = NumCheck(MyUserSettings.propUserOption6)
        If RowHeight = 0 Then RowHeight = 350
        txtRowHeight.Text = RowHeight

    End Sub

    ''' <summary>
    ''' SelectedWeek is cleared first, so any text that is not a complete, valid year-week leaves it
    ''' empty. Only text longer than three characters is checked. A valid week shows its date range
    ''' and chooses the data source used by Print.
    ''' </summary>
    Private Sub txtWeekNo_TextChanged(sender As Object, e As EventArgs) Handles txtWeekNo.TextChanged
        Dim dtMon As Date

        SelectedWeek = ""

        If txtWeekNo.Text.Length > 3 Then
            If Not clsYearWeekDates.ValidateYearWeek(txtWeekNo.Text) Then
                MsgBox("Not a Valid Week Number", MsgBoxStyle.OkOnly, "Year Week Number")
                lblWeekEndingDate.Text = ""
            Else
                dtMon = DateCheck(GetMondayDateFromYW(txtWeekNo.Text))
                ' The label runs from Monday to six days later, e.g. a Monday on the 10th shows
                ' the 10th through the 16th.
                lblWeekEndingDate.Text = dtMon & " - " & DateAdd(DateInterval.Day, 6, dtMon)
                SelectedWeek = txtWeekNo.Text
                ' The flag and colour are reset before the test, so editing back to an earlier
                ' week returns to the Transactions source and the default colour.
                isNewTransactionsTable = False
                Me.BackColor = Drawing.SystemColors.Control
                ' The week text is compared as a string, so the test is lexical: with four-digit
                ' text, '1827' comes after '1826' and '1801' does not. A later week, unless
                ' RunOldReports returns True, switches printing to the AccountTransactions builder
                ' and tints the control light green.
                If txtWeekNo.Text > "1826" And RunOldReports() = False Then
                    If txtWeekNo.Text > "1826" Then
                        Me.BackColor = Drawing.Color.LightGreen
                        isNewTransactionsTable = True
                    End If
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Chooses the builder in Print: True for AccountTransactions rows, False for Transactions
    ''' rows; only txtWeekNo_TextChanged sets it.
    ''' </summary>
    Private isNewTransactionsTable As Boolean

    ''' <summary>
    ''' Builds dtReportDataTable from Transactions for SelectedWeek and the weekday flags set by
    ''' Print. Rows arrive ordered by date, then class and name. Each change of day, or of class
    ''' when grouping, inserts capped padding rows for the group just finished. The table ends with
    ''' more padding and an optional full blank page.
    ''' </summary>
    Private Sub CreateReportData()
        Dim dtMon As Date
        Dim dt As DataTable
        Dim strSQL As String

        ' Builds an In list of DayOfWeekNo values, e.g. Monday and Friday ticked gives '(2,6)'
        ' once the trailing comma is trimmed.
        Dim dnDayOfWeekNumbers As String = "("
        If bMondaySelected = True Then
            dnDayOfWeekNumbers += "2,"  'In this settings 1=Sun 2=Mon 3=Tue 4=Wed 5=Thu 6=Fri 7=Sat 8=Central Holiday
        End If
        If bTuesdaySelected = True Then
            dnDayOfWeekNumbers += "3,"
        End If
        If bWednesdaySelected = True Then
            dnDayOfWeekNumbers += "4,"
        End If
        If bThursdaySelected = True Then
            dnDayOfWeekNumbers += "5,"
        End If
        If bFridaySelected = True Then
            dnDayOfWeekNumbers += "6,"
        End If
        If bSaturdaySelected = True Then
            dnDayOfWeekNumbers += "7,"
        End If
        If bSundaySelected = True Then
            dnDayOfWeekNumbers += "1,"
        End If
        dnDayOfWeekNumbers = dnDayOfWeekNumbers.TrimEnd(",")
        dnDayOfWeekNumbers += ")"
        ' With no weekday ticked and no blank page wanted, the build stops before creating a
        ' table; Print has already cleared the old one, so no viewer opens. If only the blank page
        ' is wanted, the list gets a single value so the In clause stays valid SQL.
        If dnDayOfWeekNumbers = "()" And chkAddBlankPage.Checked = False Then
            MsgBox("Please select at least one weekday")
            Exit Sub
        ElseIf dnDayOfWeekNumbers = "()" Then
            dnDayOfWeekNumbers = "(8)"  'Central holiday
        End If

        dtMon = GetMondayDateFromYW(SelectedWeek)

        Dim mydayString As String = ""
        ' Zero (Nothing) marks that no row has been processed yet, so the first row never triggers
        ' a break.
        Dim LastClassID As Long = Nothing
        Dim dr2 As DataRow
        Dim lastclassName As String = ""
        Dim lastTransactionDate As Date = Nothing
        Dim lastDayNumber As Integer = 0

        Dim RollRowdrRoll As dsReportsRolls.DailyRollRow
        Dim intLinesTillPageIsFilled As Integer = 0
        ' Cap on padding rows per break, read from the text box when the build runs.
        Dim intLineBreaks As Integer = NumCheck(txtExtraBlankLines.Text)
        Dim bBreakPage As Boolean = False
        ' Rows per page in portrait; landscape and custom use 25. It bounds the padding so that it
        ' does not run past the end of the current page.
        Dim PageLength As Integer = 33
        Dim LinesPrinted As Integer = 0
        Dim inClause As String = ""
        Dim orderBy As String = ""

        'If use sessions selected
        ' ...run report for each Classification selected

        If chkByClass.Checked = True Then
            ' The list box is bound to a DataTable, so its selected items are DataRowView objects;
            ' their ID values are joined into a comma list.
            For Each row As DataRowView In lbClasses.SelectedItems
                inClause &= row("ID") & ","
            Next
            inClause = " and ClassID in (" & inClause.TrimEnd(",") & ")"
            orderBy = " Order by Transactions.TransDate, Classifications.Name, Children.Surname, Children.Firstname"
        Else
            orderBy = " Order by Transactions.TransDate, Children.Surname, Children.Firstname"
        End If

        ' With grouping on but no class selected the list would be empty, which is not valid SQL.
        ' When grouping is off, inClause stays empty and no class filter is applied.
        If inClause = " and ClassID in ()" Then inClause = " and ClassID in (0)" 'Get nothing

        If rdoLandscape.Checked = True Then
            PageLength = 25
        ElseIf rdoCustom.Checked Then
            PageLength = 25
        End If

        ' Joins each booking to its session, class and child for the chosen week and days. Single
        ' quotes in the week text are doubled before it is embedded, and session names containing
        ' ISS are excluded. The order clause brings rows of the same day (and class) together,
        ' which the break detection below depends on.
        strSQL = " Select Transactions.DayOfWeekNo, Transactions.TransDate as BookingDate, Transactions.EntryID, Transactions.FeeGenerated, Transactions.SessionType, " & _
                                              " Sessions.Name  as SessionName, " & _
                                              " Classifications.ID as ClassID, Classifications.Name as  ClassName, Classifications.Comments as ClassMessage, " & _
                                              " Children.ID  as ChildID, Children.Surname & ' ' & Children.Firstname  as ChildsFullName " & _
                                           " From " & _
                                               " Transactions, Sessions, Classifications, Children " & _
                                           " Where " & _
                                               " Transactions.EntryID = Sessions.ID " & _
                                               " and Sessions.ClassID = Classifications.ID " & _
                                               " and Transactions.ChildID = Children.ID " & _
                                               " and Transactions.YearWeek = '" & SelectedWeek.Replace("'", "''") & "' " & _
                                               " and Transactions.DayOfWeekNo In " & dnDayOfWeekNumbers & " " & _
                                               " and Sessions.Name Not Like '%ISS%' " & inClause & orderBy

        dt = gblDBConnector.GetDataTable(strSQL)
        dtReportDataTable = New dsReportsRolls.DailyRollDataTable

        Dim strAbsence = ""
        For Each row As DataRow In dt.Rows
            ' A break is due when the day changes, or, when grouping by class, when either the
            ' class or the day changes. The first row is skipped because LastClassID is still
            ' zero.
            If LastClassID > 0 Then
                If chkByClass.Checked Then
                    If LastClassID <> row.Item("ClassID") Or lastDayNumber <> row.Item("DayOfWeekNo") Then
                        bBreakPage = True
                    End If
                ElseIf lastDayNumber <> row.Item("DayOfWeekNo") Then
                    bBreakPage = True
                End If
            End If

            If bBreakPage Then 'Create a break between classes in the roll
                ' Mod binds tighter than minus, so this is the room left on the current page,
                ' capped at the padding setting. With PageLength 33 and a cap of 5: 40 rows
                ' printed leaves 33 - 7 = 26, which is capped to 5; 31 rows leaves only 2.
                intLinesTillPageIsFilled = PageLength - LinesPrinted Mod PageLength
                If intLinesTillPageIsFilled > intLineBreaks Then intLinesTillPageIsFilled = intLineBreaks

                Do While intLinesTillPageIsFilled > 0
                    ' Padding rows copy the previous row's date, day number and heading so they
                    ' fall into the group just finished, and carry ChildID 0.
                    RollRowdrRoll = dtReportDataTable.NewRow
                    RollRowdrRoll.Item("BookingDate") = lastTransactionDate
                    RollRowdrRoll.Item("DayOfWeekNo") = lastDayNumber
                    RollRowdrRoll.Item("ChildsFullName") = "zzz" 'Makes sure blank line sorts last when ordering by name
                    RollRowdrRoll.Item("ClassName") = lastclassName
                    RollRowdrRoll.Item("ChildID") = 0
                    dtReportDataTable.Rows.Add(RollRowdrRoll)
                    intLinesTillPageIsFilled -= 1
                Loop
                ' The count restarts for the new group, so its padding is worked out from its own
                ' rows only.
                LinesPrinted = 0
                bBreakPage = False
            End If

            Try
                ' DayOfWeekNo uses 1=Sun..7=Sat, so (n + 5) Mod 7 gives the offset from Monday.
                ' For example, 4 (Wed) gives dtMon + 2 and 1 (Sun) gives dtMon + 6. If formatting
                ' fails, mydayString keeps the previous row's text.
                mydayString = Format(DateAdd(DateInterval.Day, (NumCheck(row.Item("DayOfWeekNo")) + 5) Mod 7, dtMon), "ddd,  dd MMM  yyyy")
            Catch ex As Exception
            End Try
            ' Absence is read from the session type: any SessionType containing 'Absence' marks
            ' the row Absent.
            If row.Item("SessionType").ToString.Contains("Absence") Then
                strAbsence = "Absent"
            Else
                strAbsence = ""
            End If
            dr2 = dtReportDataTable.NewRow


            dr2.Item("BookingDate") = row.Item("BookingDate")
            dr2.Item("DayOfWeekNo") = row.Item("DayOfWeekNo")
            ' With session names on, the trimmed session name is appended in brackets, giving
            ' 'Surname Firstname (Session)'.
            If chkSessionNames.Checked Then
                dr2.Item("ChildsFullName") = row.Item("ChildsFullName") & " (" & Trim(row.Item("SessionName")) & ")"
            Else
                dr2.Item("ChildsFullName") = row.Item("ChildsFullName")
            End If
            dr2.Item("ChildID") = row.Item("ChildID")
            dr2.Item("ClassMessage") = dbNullCheck(row.Item("ClassMessage"))
            dr2.Item("AbsenceIndicator") = strAbsence

            ' These last-row values feed the break test on the next row and fill any padding rows
            ' added after it.
            LastClassID = row.Item("ClassID")
            lastTransactionDate = row.Item("BookingDate")
            lastDayNumber = row.Item("DayOfWeekNo")
            lastclassName = row.Item("ChildsFullName")
            If chkByClass.Checked Then
                ' The heading carries the class name and formatted date when grouping, or a
                ' generic roll title with the date otherwise, so headings differ for each class
                ' and day.
                dr2.Item("ClassName") = " " & row.Item("ClassName") & " - " & mydayString
                lastclassName = " " & row.Item("ClassName") & " - " & mydayString
            Else
                dr2.Item("ClassName") = " Sign On Roll for - " & mydayString
                lastclassName = " Sign On Roll for - " & mydayString
            End If
            ' Counts the real rows in the current group for the padding calculation.
            LinesPrinted += 1
            dtReportDataTable.Rows.Add(dr2)

        Next

        'Add extra lines and blank page
        intLinesTillPageIsFilled = PageLength - LinesPrinted Mod PageLength
        ' After the last row, the final group is padded by the same capped page-remainder rule.
        ' With no rows at all, LinesPrinted is 0, so the full page length is capped to the padding
        ' setting and the rows carry the default date, day 0 and an empty heading.
        If intLinesTillPageIsFilled > intLineBreaks Then intLinesTillPageIsFilled = intLineBreaks
        Do While intLinesTillPageIsFilled > 0
            RollRowdrRoll = dtReportDataTable.NewRow
            RollRowdrRoll.Item("BookingDate") = lastTransactionDate
            RollRowdrRoll.Item("DayOfWeekNo") = lastDayNumber
            RollRowdrRoll.Item("ChildsFullName") = "zzz" 'Makes sure blank line sorts last when ordering by name
            RollRowdrRoll.Item("ClassName") = lastclassName
            dtReportDataTable.Rows.Add(RollRowdrRoll)
            intLinesTillPageIsFilled -= 1
        Loop

        ' Appends a full page of empty rows under a generic heading, one per page line, e.g. 33
        ' rows in portrait.
        If chkAddBlankPage.Checked Then
            Dim i As Integer = PageLength

            Do While i > 0
                RollRowdrRoll = dtReportDataTable.NewRow
                RollRowdrRoll.Item("BookingDate") = lastTransactionDate
                RollRowdrRoll.Item("DayOfWeekNo") = lastDayNumber
                RollRowdrRoll.Item("ChildsFullName") = "zzz" 'Makes sure blank line sorts last when ordering by name
                RollRowdrRoll.Item("ClassName") = "Sign On Roll "
                RollRowdrRoll.Item("ChildID") = 0
                dtReportDataTable.Rows.Add(RollRowdrRoll)
                i -= 1
            Loop
        End If

    End Sub

    ''' <summary>
    ''' Builds the same shape of report table as CreateReportData, but from AccountTransactions
    ''' joined by GUID and filtered on booking dates instead of day numbers. The day number is
    ''' computed from each booking date with Monday as day 1, absence comes from the Absent column,
    ''' and ChildID holds the child's GUID. Any exception shows its message and leaves whatever rows
    ''' were already added.
    ''' </summary>
    Private Sub CreateReportDataAccountTransaction()
        Dim DayOfWeekNo As Integer

        Try
            Dim dtMon As DateTime = GetMondayDateFromYW(SelectedWeek)

            Dim dnDayOfWeekNumbers As String = "("

            If bMondaySelected = True Then
                ' Each ticked day becomes a #-delimited date literal in month/day/year order for
                ' that day of the selected week (Wednesday is Monday plus two days), and TransDate
                ' is matched against these dates.
                dnDayOfWeekNumbers += "#" & dtMon.ToString("MM/dd/yyyy") & "#,"
            End If
            If bTuesdaySelected = True Then
                dnDayOfWeekNumbers += "#" & dtMon.AddDays(1).ToString("MM/dd/yyyy") & "#,"
            End If
            If bWednesdaySelected = True Then
                dnDayOfWeekNumbers += "#" & dtMon.AddDays(2).ToString("MM/dd/yyyy") & "#,"
            End If
            If bThursdaySelected = True Then
                dnDayOfWeekNumbers += "#" & dtMon.AddDays(3).ToString("MM/dd/yyyy") & "#,"
            End If
            If bFridaySelected = True Then
                dnDayOfWeekNumbers += "#" & dtMon.AddDays(4).ToString("MM/dd/yyyy") & "#,"
            End If
            If bSaturdaySelected = True Then
                dnDayOfWeekNumbers += "#" & dtMon.AddDays(5).ToString("MM/dd/yyyy") & "#,"
            End If
            If bSundaySelected = True Then
                dnDayOfWeekNumbers += "#" & dtMon.AddDays(6).ToString("MM/dd/yyyy") & "#,"
            End If

            dnDayOfWeekNumbers = dnDayOfWeekNumbers.TrimEnd(",")
            dnDayOfWeekNumbers += ")"

            If dnDayOfWeekNumbers = "()" And chkAddBlankPage.Checked = False Then
                MsgBox("Please select at least one weekday")
                Exit Sub
            ElseIf dnDayOfWeekNumbers = "()" Then
                ' When only the blank page is wanted, the list falls back to the Monday date so
                ' the In clause stays valid SQL.
                dnDayOfWeekNumbers = "(#" & dtMon.ToString("MM/dd/yyyy") & "#)" 'Central holiday
            End If

            Dim mydayString As String = ""
            ' The empty GUID text marks that no row has been processed yet, so the first row
            ' cannot trigger a break.
            Dim LastClassID As String = Guid.Empty.ToString
            Dim dr As DataRow, dr2 As DataRow
            Dim lastclassName As String = ""
            Dim lastTransactionDate As Date = Nothing
            ' Starts at 1, which is the Monday value of the day numbers computed below.
            Dim lastDayNumber As Integer = 1


            Dim RollRowdrRoll As dsReportsRolls.DailyRollRow
            Dim intLinesTillPageIsFilled As Integer = 0
            Dim intLineBreaks As Integer = NumCheck(txtExtraBlankLines.Text)
            Dim bBreakPage As Boolean = False
            Dim PageLength As Integer = 33
            Dim LinesPrinted As Integer = 0
            Dim inClause As String = ""
            Dim orderBy As String = ""

            'If use sessions selected
            ' ...run report for each Classification selected

            If chkByClass.Checked = True Then
                For Each row As DataRowView In lbClasses.SelectedItems
                    ' Class GUIDs are quoted as string literals and joined with commas.
                    inClause &= "'" & row.Item("ClassificationsGUID") & "',"
                Next
                inClause = " and ClassGUID in (" & inClause.TrimEnd(",") & ")"
                orderBy = " Order by AccountTransactions.TransDate, Classifications.Name, Children.Surname, Children.Firstname"
            Else
                orderBy = " Order by AccountTransactions.TransDate, Children.Surname, Children.Firstname"
            End If

            ' With grouping on and no class selected, a quoted value keeps the list valid SQL.
            If inClause = " and ClassGUID in ()" Then inClause = " and ClassGUID in ('0')" 'Get nothing

            If rdoLandscape.Checked = True Then
                PageLength = 25
            ElseIf rdoCustom.Checked = True Then
                PageLength = 25
            End If

            ' Same joins and exclusions as the Transactions query, over the GUID-keyed tables,
            ' with the weekday test done on TransDate against the date list built above.
            Dim strSQL As String = " Select AccountTransactions.Absent as Absent, AccountTransactions.TransDate as BookingDate, AccountTransactions.EntryGuid, AccountTransactions.FeeGenerated, AccountTransactions.SessionType, " & _
                                                  " Sessions.Name  as SessionName, " & _
                                                  " Classifications.ClassificationsGUID as ClassGUID, Classifications.Name as  ClassName, Classifications.Comments as ClassMessage, " & _
                                                  " Children.ChildrenGuid  as ChildGuid, Children.Surname & ' ' & Children.Firstname  as ChildsFullName " & _
                                               " From " & _
                                               " AccountTransactions, Sessions, Classifications, Children " & _
                                               " Where " & _
                                               " AccountTransactions.EntryGuid = Sessions.SessionsGuid " & _
                                               " and Sessions.ClassGuid = Classifications.ClassificationsGUID " & _
                                               " and AccountTransactions.ChildGuid = Children.ChildrenGuid " & _
                                               " and AccountTransactions.YearWeek = '" & SelectedWeek.Replace("'", "''") & "' " & _
                                               " and AccountTransactions.TransDate In " & dnDayOfWeekNumbers & " " & _
                                               " and Sessions.Name Not Like '%ISS%' " & inClause & orderBy


            Dim dt As DataTable = gblDBConnector.GetDataTable(strSQL)
            dtReportDataTable = New dsReportsRolls.DailyRollDataTable

            Dim strAbsence = ""

            Dim transationDate As DateTime

            For Each dr In dt.Rows

                ' If the text does not parse, TryParse sets transationDate to DateTime.MinValue,
                ' and the heading date is formatted from that value.
                DateTime.TryParse(dr.Item("BookingDate").ToString, transationDate)
                ' Weekday with Monday as the first day gives 1 for Monday through 7 for Sunday,
                ' e.g. a Wednesday booking gives 3. This number, not the Sunday-first one used by
                ' CreateReportData, is stored and compared for day breaks.
                DayOfWeekNo = Weekday(dr("BookingDate"), Microsoft.VisualBasic.FirstDayOfWeek.Monday)
                ' Same break rule as CreateReportData: a new day, or a new class GUID when
                ' grouping by class.
                If LastClassID <> Guid.Empty.ToString Then
                    If chkByClass.Checked Then
                        If LastClassID <> dr.Item("ClassGuid") Or lastDayNumber <> DayOfWeekNo Then
                            bBreakPage = True
                        End If
                    ElseIf lastDayNumber <> DayOfWeekNo Then
                        bBreakPage = True
                    End If
                End If


                If bBreakPage Then 'Create a break between classes in the roll
                    ' Same capped page-remainder padding as CreateReportData, using PageLength and
                    ' the padding setting.
                    intLinesTillPageIsFilled = PageLength - LinesPrinted Mod PageLength
                    If intLinesTillPageIsFilled > intLineBreaks Then intLinesTillPageIsFilled = intLineBreaks

                    Do While intLinesTillPageIsFilled > 0
                        RollRowdrRoll = dtReportDataTable.NewRow
                        RollRowdrRoll.Item("BookingDate") = lastTransactionDate
                        RollRowdrRoll.Item("DayOfWeekNo") = lastDayNumber
                        RollRowdrRoll.Item("ChildsFullName") = "zzz" 'Makes sure blank line sorts last when ordering by name
                        RollRowdrRoll.Item("ClassName") = lastclassName
                        RollRowdrRoll.Item("ChildID") = 0
                        dtReportDataTable.Rows.Add(RollRowdrRoll)
                        intLinesTillPageIsFilled -= 1
                    Loop
                    LinesPrinted = 0
                    bBreakPage = False
                End If

                Try
                    ' The heading date comes straight from the parsed booking date, so no offset
                    ' from Monday is needed here.
                    mydayString = Format(transationDate, "ddd,  dd MMM  yyyy")
                Catch ex As Exception
                End Try
                ' BoolCheck turns the Absent column into the flag, instead of reading the session
                ' type text.
                If BoolCheck(dr.Item("Absent")) Then
                    strAbsence = "Absent"
                Else
                    strAbsence = ""
                End If
                dr2 = dtReportDataTable.NewRow


                dr2.Item("BookingDate") = dr.Item("BookingDate")
                dr2.Item("DayOfWeekNo") = DayOfWeekNo
                If chkSessionNames.Checked Then
                    dr2.Item("ChildsFullName") = dr.Item("ChildsFullName") & " (" & Trim(dr.Item("SessionName")) & ")"
                Else
                    dr2.Item("ChildsFullName") = dr.Item("ChildsFullName")
                End If
                ' ChildID holds the child's GUID here, while CreateReportData stores the numeric
                ' ID.
                dr2.Item("ChildID") = dr.Item("ChildGuid")
                dr2.Item("ClassMessage") = dbNullCheck(dr.Item("ClassMessage"))
                dr2.Item("AbsenceIndicator") = strAbsence

                LastClassID = dr.Item("ClassGuid")
                lastTransactionDate = dr.Item("BookingDate")
                lastDayNumber = DayOfWeekNo
                lastclassName = dr.Item("ChildsFullName")
                If chkByClass.Checked Then
                    dr2.Item("ClassName") = " " & dr.Item("ClassName") & " - " & mydayString
                    lastclassName = " " & dr.Item("ClassName") & " - " & mydayString
                Else
                    dr2.Item("ClassName") = " Sign On Roll for - " & mydayString
                    lastclassName = " Sign On Roll for - " & mydayString
                End If
                LinesPrinted += 1
                dtReportDataTable.Rows.Add(dr2)
            Next

            'Add extra lines and blank page
            intLinesTillPageIsFilled = PageLength - LinesPrinted Mod PageLength
            ' Final padding follows the same capped remainder rule as the group breaks.
            If intLinesTillPageIsFilled > intLineBreaks Then intLinesTillPageIsFilled = intLineBreaks
            Do While intLinesTillPageIsFilled > 0
                RollRowdrRoll = dtReportDataTable.NewRow
                RollRowdrRoll.Item("BookingDate") = lastTransactionDate
                RollRowdrRoll.Item("DayOfWeekNo") = lastDayNumber
                RollRowdrRoll.Item("ChildsFullName") = "zzz" 'Makes sure blank line sorts last when ordering by name
                RollRowdrRoll.Item("ClassName") = lastclassName
                dtReportDataTable.Rows.Add(RollRowdrRoll)
                intLinesTillPageIsFilled -= 1
            Loop

            If chkAddBlankPage.Checked Then
                Dim i As Integer = PageLength

                Do While i > 0
                    RollRowdrRoll = dtReportDataTable.NewRow
                    RollRowdrRoll.Item("BookingDate") = lastTransactionDate
                    RollRowdrRoll.Item("DayOfWeekNo") = lastDayNumber
                    RollRowdrRoll.Item("ChildsFullName") = "zzz" 'Makes sure blank line sorts last when ordering by name
                    RollRowdrRoll.Item("ClassName") = "Sign On Roll "
                    ' Blank-page rows carry the empty GUID text as ChildID.
                    RollRowdrRoll.Item("ChildID") = Guid.Empty.ToString
                    dtReportDataTable.Rows.Add(RollRowdrRoll)
                    i -= 1
                Loop
            End If
        Catch ex As Exception
            ' A failure during the build is only reported; Print then goes on to bind whatever
            ' rows dtReportDataTable holds.
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Copies of the weekday check boxes made at the start of each Print; both builders read these
    ''' fields, not the check boxes.
    ''' </summary>
    Private bMondaySelected As Boolean
    Private bTuesdaySelected As Boolean
    Private bWednesdaySelected As Boolean
    Private bThursdaySelected As Boolean
    Private bFridaySelected As Boolean
    Private bSaturdaySelected As Boolean
    Private bSundaySelected As Boolean

#Region "Interface"

    Private bIncludeSessionNames As Boolean

    ''' <summary>
    ''' Checks the week, copies the form's options, and builds the data with the builder chosen by
    ''' isNewTransactionsTable. It then creates the template for the chosen orientation and sets its
    ''' layout, paper orientation, centre name, row heights and suppressed sections. It shows the
    ''' report when there are rows and saves the options. The build must come before SetDataSource
    ''' because the builders replace dtReportDataTable.
    ''' </summary>
    Public Sub Print() Implements IPrint.Print
        'Routine to print daily roll

        'Check week number
        If Len(txtWeekNo.Text) <> 4 Or SelectedWeek = "" Then
            MsgBox("Hey - Dont forget to enter a valid week number.", MsgBoxStyle.OkOnly, "Week Number 1st")
            Exit Sub
        End If

        bMondaySelected = chkMonday.Checked
        bTuesdaySelected = chkTuesday.Checked
        bWednesdaySelected = chkWednesday.Checked
        bThursdaySelected = chkThursday.Checked
        bFridaySelected = chkFriday.Checked
        bSaturdaySelected = chkSaturday.Checked
        bSundaySelected = chkSunday.Checked


        SelectedWeek = txtWeekNo.Text

        RowHeight = NumCheck(txtRowHeight.Text)
        ExtraBlankLines = NumCheck(txtExtraBlankLines.Text)


        ' Clearing the old rows means that if a builder exits early the table is empty, and the
        ' row check below keeps the viewer closed.
        If IsNothing(dtReportDataTable) = False Then dtReportDataTable.Clear()

        If isNewTransactionsTable Then
            CreateReportDataAccountTransaction()
        Else
            CreateReportData()
        End If

        ' Load leaves one orientation button checked, so normally exactly one template is created
        ' here.
        Dim rptUsed As ReportDocument = Nothing

        If rdoPortrait.Checked Then
            rptUsed = New crtDailyRoll
        ElseIf rdoLandscape.Checked Then
            rptUsed = New crtDailyRollLandscape
        ElseIf rdoCustom.Checked Then
            rptUsed = New crtDailyRollCustom
        End If
        Dim PageWidth As Integer = 0
        ' The custom layout reads column widths and headings from the CustomReports row named
        ' 'Custom Rolls Landscape'. If there is none, the user is pointed to the setup screen and
        ' printing stops before anything is shown or saved.
        If rdoCustom.Checked Then
            Dim FirstColumnWidth As Integer = 0
            Dim Width1 As Integer = 0
            Dim Width2 As Integer = 0
            Dim Width3 As Integer = 0
            Dim Width4 As Integer = 0
            Dim Width5 As Integer = 0
            Dim Width6 As Integer = 0
            Dim Width7 As Integer = 0
            Dim Width8 As Integer = 0
            Dim dt As DataTable = gblDBConnector.GetDataTable("Select * from CustomReports Where Name = 'Custom Rolls Landscape'")
            If dt.Rows.Count = 0 Then
                MsgBox("You can setup custom headings from " & vbCrLf & "Settings - Custom Roll Setup", , "Setup Required")
                Exit Sub
            End If
            ' The filter ID=ID matches every row whose ID is not null; the first match supplies
            ' the settings.
            Dim row As DataRow() = dt.Select("ID=ID")
            FirstColumnWidth = NumCheck(row(0).Item("FirstColumnWidth"))
            Width1 = NumCheck(row(0).Item("Width1"))
            Width2 = NumCheck(row(0).Item("Width2"))
            Width3 = NumCheck(row(0).Item("Width3"))
            Width4 = NumCheck(row(0).Item("Width4"))
            Width5 = NumCheck(row(0).Item("Width5"))
            Width6 = NumCheck(row(0).Item("Width6"))
            Width7 = NumCheck(row(0).Item("Width7"))
            Width8 = NumCheck(row(0).Item("Width8"))
            ' Total of the stored widths, which decides orientation below, e.g. a first column of
            ' 40 plus eight columns of 20 gives 200, so the report prints landscape.
            PageWidth = FirstColumnWidth + Width1 + Width2 + Width3 + Width4 + Width5 + Width6 + Width7 + Width8
            ' Each heading column has two objects, one in GroupHeaderSection2 and one in the
            ' detail section Section3, which are sized and placed together so headings and rows
            ' stay aligned.
            Dim myreportSection As Section = rptUsed.ReportDefinition.Sections("GroupHeaderSection2")
            Dim myreportSection1 As Section = rptUsed.ReportDefinition.Sections("Section3")

            Dim Heading11 As FieldObject = myreportSection.ReportObjects("Heading11")
            Dim Heading12 As FieldObject = myreportSection1.ReportObjects("Heading12")
            ' A zero width hides the first column and shrinks it to nothing, moving its Left back
            ' by 55.8, so the next column, placed 56 past this one's end, starts about where this
            ' one would have.
            If Width1 = 0 Then
                Heading11.ObjectFormat.EnableSuppress = True
                Heading12.ObjectFormat.EnableSuppress = True
                Heading11.Width = 0
                Heading12.Width = 0
                Heading11.Left -= 55.8
            Else
                ' A visible column is its stored width times 55.8 wide, and its heading formula
                ' becomes the stored text as a quoted literal with single quotes doubled.
                Heading11.ObjectFormat.EnableSuppress = False
                Heading12.ObjectFormat.EnableSuppress = False
                Heading11.Width = Width1 * 55.8
                Heading12.Width = Width1 * 55.8
                rptUsed.DataDefinition.FormulaFields("Heading1").Text = "'" & dbNullCheck(row(0).Item("Heading1").ToString).Replace("'", "''") & "'"
            End If

            Dim Heading21 As FieldObject = myreportSection.ReportObjects("Heading21")
            Dim Heading22 As FieldObject = myreportSection1.ReportObjects("Heading22")
            ' Every later column follows the same pattern. When hidden, it copies the previous
            ' column's width and position, so the next visible column still lands 56 past the last
            ' visible one's right edge. When shown, it starts there, e.g. with Width1 3 and Width2
            ' 2, Heading21 sits 56 past Heading11's 3 × 55.8 width and is 2 × 55.8 wide.
            If Width2 = 0 Then
                Heading21.ObjectFormat.EnableSuppress = True
                Heading22.ObjectFormat.EnableSuppress = True
                Heading21.Width = Heading11.Width
                Heading22.Width = Heading11.Width
                Heading21.Left = Heading11.Left
                Heading22.Left = Heading11.Left
            Else
                Heading21.ObjectFormat.EnableSuppress = False
                Heading22.ObjectFormat.EnableSuppress = False
                Heading21.Width = Width2 * 55.8
                Heading22.Width = Width2 * 55.8
                Heading21.Left = Heading11.Left + Heading11.Width + 56
                Heading22.Left = Heading11.Left + Heading11.Width + 56
                rptUsed.DataDefinition.FormulaFields("Heading2").Text = "'" & dbNullCheck(row(0).Item("Heading2").ToString).Replace("'", "''") & "'"
            End If


            Dim Heading31 As FieldObject = myreportSection.ReportObjects("Heading31")
            Dim Heading32 As FieldObject = myreportSection1.ReportObjects("Heading32")
            If Width3 = 0 Then
                Heading31.ObjectFormat.EnableSuppress = True
                Heading32.ObjectFormat.EnableSuppress = True
                Heading31.Width = Heading21.Width
                Heading32.Width = Heading21.Width
                Heading31.Left = Heading21.Left
                Heading32.Left = Heading21.Left
            Else
                Heading31.ObjectFormat.EnableSuppress = False
                Heading32.ObjectFormat.EnableSuppress = False
                Heading31.Width = Width3 * 55.8
                Heading32.Width = Width3 * 55.8
                Heading31.Left = Heading21.Left + Heading21.Width + 56
                Heading32.Left = Heading21.Left + Heading21.Width + 56
                rptUsed.DataDefinition.FormulaFields("Heading3").Text = "'" & dbNullCheck(row(0).Item("Heading3").ToString).Replace("'", "''") & "'"
            End If


            Dim Heading41 As FieldObject = myreportSection.ReportObjects("Heading41")
            Dim Heading42 As FieldObject = myreportSection1.ReportObjects("Heading42")
            If Width4 = 0 Then
                Heading41.ObjectFormat.EnableSuppress = True
                Heading42.ObjectFormat.EnableSuppress = True
                Heading41.Width = Heading31.Width
                Heading42.Width = Heading31.Width
                Heading41.Left = Heading31.Left
                Heading42.Left = Heading31.Left
            Else
                Heading41.ObjectFormat.EnableSuppress = False
                Heading42.ObjectFormat.EnableSuppress = False
                Heading41.Width = Width4 * 55.8
                Heading42.Width = Width4 * 55.8
                Heading41.Left = Heading31.Left + Heading31.Width + 56
                Heading42.Left = Heading31.Left + Heading31.Width + 56
                rptUsed.DataDefinition.FormulaFields("Heading4").Text = "'" & dbNullCheck(row(0).Item("Heading4").ToString).Replace("'", "''") & "'"
            End If

            Dim Heading51 As FieldObject = myreportSection.ReportObjects("Heading51")
            Dim Heading52 As FieldObject = myreportSection1.ReportObjects("Heading52")
            If Width5 = 0 Then
                Heading51.ObjectFormat.EnableSuppress = True
                Heading52.ObjectFormat.EnableSuppress = True
                Heading51.Width = Heading41.Width
                Heading52.Width = Heading41.Width
                Heading51.Left = Heading41.Left
                Heading52.Left = Heading41.Left
            Else
                Heading51.ObjectFormat.EnableSuppress = False
                Heading52.ObjectFormat.EnableSuppress = False
                Heading51.Width = Width5 * 55.8
                Heading52.Width = Width5 * 55.8
                Heading51.Left = Heading41.Left + Heading41.Width + 56
                Heading52.Left = Heading41.Left + Heading41.Width + 56
                rptUsed.DataDefinition.FormulaFields("Heading5").Text = "'" & dbNullCheck(row(0).Item("Heading5").ToString).Replace("'", "''") & "'"
            End If

            Dim Heading61 As FieldObject = myreportSection.ReportObjects("Heading61")
            Dim Heading62 As FieldObject = myreportSection1.ReportObjects("Heading62")
            If Width6 = 0 Then
                Heading61.ObjectFormat.EnableSuppress = True
                Heading62.ObjectFormat.EnableSuppress = True
                Heading61.Width = Heading51.Width
                Heading62.Width = Heading51.Width
                Heading61.Left = Heading51.Left
                Heading62.Left = Heading51.Left
            Else
                Heading61.ObjectFormat.EnableSuppress = False
                Heading62.ObjectFormat.EnableSuppress = False
                Heading61.Width = Width6 * 55.8
                Heading62.Width = Width6 * 55.8
                Heading61.Left = Heading51.Left + Heading51.Width + 56
                Heading62.Left = Heading51.Left + Heading51.Width + 56
                rptUsed.DataDefinition.FormulaFields("Heading6").Text = "'" & dbNullCheck(row(0).Item("Heading6").ToString).Replace("'", "''") & "'"
            End If

            Dim Heading71 As FieldObject = myreportSection.ReportObjects("Heading71")
            Dim Heading72 As FieldObject = myreportSection1.ReportObjects("Heading72")
            If Width7 = 0 Then
                Heading71.ObjectFormat.EnableSuppress = True
                Heading72.ObjectFormat.EnableSuppress = True
                Heading71.Width = Heading61.Width
                Heading72.Width = Heading61.Width
                Heading71.Left = Heading61.Left
                Heading72.Left = Heading61.Left
            Else
                Heading71.ObjectFormat.EnableSuppress = False
                Heading72.ObjectFormat.EnableSuppress = False
                Heading71.Width = Width7 * 55.8
                Heading72.Width = Width7 * 55.8
                Heading71.Left = Heading61.Left + Heading61.Width + 56
                Heading72.Left = Heading61.Left + Heading61.Width + 56
                rptUsed.DataDefinition.FormulaFields("Heading7").Text = "'" & dbNullCheck(row(0).Item("Heading7").ToString).Replace("'", "''") & "'"
            End If

            Dim Heading81 As FieldObject = myreportSection.ReportObjects("Heading81")
            Dim Heading82 As FieldObject = myreportSection1.ReportObjects("Heading82")
            If Width8 = 0 Then
                Heading81.ObjectFormat.EnableSuppress = True
                Heading82.ObjectFormat.EnableSuppress = True
                Heading81.Width = Heading71.Width
                Heading82.Width = Heading71.Width
                Heading81.Left = Heading71.Left
                Heading82.Left = Heading71.Left
            Else
                Heading81.ObjectFormat.EnableSuppress = False
                Heading82.ObjectFormat.EnableSuppress = False
                Heading81.Width = Width8 * 55.8
                Heading82.Width = Width8 * 55.8
                Heading81.Left = Heading71.Left + Heading71.Width + 56
                Heading82.Left = Heading71.Left + Heading71.Width + 56
                rptUsed.DataDefinition.FormulaFields("Heading8").Text = "'" & dbNullCheck(row(0).Item("Heading8").ToString).Replace("'", "''") & "'"
            End If


        End If

        If rdoCustom.Checked Then
            ' The custom template prints portrait when the widths total under 185 and landscape
            ' otherwise; the other templates take the orientation of the chosen button.
            If PageWidth < 185 Then
                rptUsed.PrintOptions.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.Portrait
            Else
                rptUsed.PrintOptions.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.Landscape
            End If
        ElseIf rdoPortrait.Checked Then
            rptUsed.PrintOptions.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.Portrait
        Else
            rptUsed.PrintOptions.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.Landscape
        End If

        rptUsed.SetDataSource(dtReportDataTable)
        ' The centre name is passed as a quoted formula literal with embedded single quotes
        ' doubled.
        rptUsed.DataDefinition.FormulaFields("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"

        ' Section3 holds the detail rows, and each template's own row objects are set to
        ' RowHeight, with 350 when the box gave zero. Custom sizes the eight heading columns,
        ' portrait sizes four text objects and landscape six.
        Dim rs As Section = rptUsed.ReportDefinition.Sections("Section3")
        If rdoCustom.Checked Then
            If RowHeight = 0 Then RowHeight = 350
            rs.ReportObjects("RTChildren1").Height = RowHeight
            rs.ReportObjects("ChildsFullName1").Height = RowHeight

            rs.ReportObjects("Heading12").Height = RowHeight
            rs.ReportObjects("Heading22").Height = RowHeight
            rs.ReportObjects("Heading32").Height = RowHeight
            rs.ReportObjects("Heading42").Height = RowHeight
            rs.ReportObjects("Heading52").Height = RowHeight
            rs.ReportObjects("Heading62").Height = RowHeight
            rs.ReportObjects("Heading72").Height = RowHeight
            rs.ReportObjects("Heading82").Height = RowHeight

        End If

        If rdoPortrait.Checked Then
            If RowHeight = 0 Then RowHeight = 350
            rs.ReportObjects("RTChildren1").Height = RowHeight
            rs.ReportObjects("ChildsFullName1").Height = RowHeight
            rs.ReportObjects("Text2").Height = RowHeight
            rs.ReportObjects("Text3").Height = RowHeight
            rs.ReportObjects("Text4").Height = RowHeight
            rs.ReportObjects("Text5").Height = RowHeight
        End If

        If rdoLandscape.Checked Then
            If RowHeight = 0 Then RowHeight = 350
            rs.ReportObjects("RTChildren1").Height = RowHeight
            rs.ReportObjects("ChildsFullName1").Height = RowHeight
            rs.ReportObjects("Text2").Height = RowHeight
            rs.ReportObjects("Text3").Height = RowHeight
            rs.ReportObjects("Text4").Height = RowHeight
            rs.ReportObjects("Text5").Height = RowHeight
            rs.ReportObjects("Text6").Height = RowHeight
            rs.ReportObjects("Text7").Height = RowHeight
        End If

        Dim fnb As FieldObject = rs.ReportObjects("RTChildren1")
        ' The numbering object is hidden unless the numbers option is ticked.
        fnb.ObjectFormat.EnableSuppress = Not chkPrintNumbers.Checked

        ' Section2 is suppressed unless the message option is ticked.
        rptUsed.ReportDefinition.Sections("Section2").SectionFormat.EnableSuppress = Not chkPrintMessage.Checked

        ' The viewer opens only when the build produced rows; it is modal and is disposed once it
        ' closes.
        If Not (dtReportDataTable Is Nothing) AndAlso dtReportDataTable.Rows.Count > 0 Then
            Dim dlg As New frmReportsViewer(rptUsed, "Daily Roll")
            dlg.ShowDialog()
            dlg.Dispose()
        End If


        'Set User defaults
        '---------------------------------------------------------------------

        MyUserSettings.propUserOption1 = chkByClass.Checked
        ' Options are saved after every print that gets this far, whether or not the viewer
        ' opened. Options 1 to 6 hold grouping, numbers, message, padding lines, orientation text
        ' and row height, in that order, matching what Load reads.
        MyUserSettings.propUserOption2 = chkPrintNumbers.Checked
        MyUserSettings.propUserOption3 = chkPrintMessage.Checked
        MyUserSettings.propUserOption4 = ExtraBlankLines
        If rdoPortrait.Checked Then
            MyUserSettings.propUserOption5 = "Protrait"
        ElseIf rdoLandscape.Checked Then
            MyUserSettings.propUserOption5 = "Landscape"
        ElseIf rdoCustom.Checked Then
            MyUserSettings.propUserOption5 = "Custom"
        Else
            MyUserSettings.propUserOption5 = "Protrait"
        End If
        MyUserSettings.propUserOption6 = RowHeight

        MyUserSettings.UpdateDefault()

    End Sub


#End Region

    ''' <summary>
    ''' The class list is only used when grouping by class, so it is shown only then.
    ''' </summary>
    Private Sub chkByClass_CheckedChanged(sender As Object, e As EventArgs) Handles chkByClass.CheckedChanged
        lbClasses.Visible = chkByClass.Checked
    End Sub

    ''' <summary>
    ''' The button's caption doubles as its state: 'All' selects every class and changes the caption
    ''' to 'Clear', and 'Clear' deselects them all and changes it back.
    ''' </summary>
    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click
        Dim i As Integer

        If butSelectAll.Text = "All" Then
            For i = 0 To lbClasses.Items.Count - 1 Step 1
                lbClasses.SetSelected(i, True)
            Next
            butSelectAll.Text = "Clear"
        Else
            For i = 0 To lbClasses.Items.Count - 1 Step 1
                lbClasses.SetSelected(i, False)
            Next
            butSelectAll.Text = "All"
        End If
    End Sub

    ''' <summary>
    ''' Created in Load with the key 'PrintDailyRolls' and written back at the end of Print, so
    ''' Print depends on Load having run.
    ''' </summary>
    Dim MyUserSettings As clsUserDefaults
End Class
