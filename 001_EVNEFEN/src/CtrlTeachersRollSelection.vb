' Builds and shows a teachers roll or food chart from the year-week, weekdays, classes and layout
' chosen on this control. Print is the entry point: it checks the week, copies the weekday check
' boxes into fields, and calls one of two builders. txtWeekNo_TextChanged chooses the builder by
' setting isNewTransactionsTable. Each builder queries through gblDBConnector and fills a
' DailyRoll table, padding every group with "zzz" filler rows up to a multiple of intMaxLines.
' That table feeds a Crystal Reports document, which is shown in a viewer and, in auto mode, first
' exported to PDF.
Imports System.data.OleDb
Imports KindyManager.Reports
Imports EVNEFEN.clsYearWeekDates

Public Class CtrlTeachersRollSelection
    Implements IPrint

    ''' <summary>
    ''' Gets the "Class" table on Load; nothing else in this control reads it.
    ''' </summary>
    Private dsReportDataSet As New DataSet
    ''' <summary>
    ''' Print sets this to Nothing before each run. A builder that exits early leaves it that way,
    ''' so Print can tell that there is nothing to print.
    ''' </summary>
    Private dtReportDataTable As DataTable
    ''' <summary>
    ''' Cleared on every edit of the week box and set again only after ValidateYearWeek accepts the
    ''' text, so a non-empty value means the week was validated.
    ''' </summary>
    Private SelectedWeek As String
    ''' <summary>
    ''' True selects CreateReportDataAccount, which reads AccountTransactions. False selects
    ''' CreateReportData, which reads Transactions. Only txtWeekNo_TextChanged sets it.
    ''' </summary>
    Private isNewTransactionsTable As Boolean
    ''' <summary>
    ''' Print copies the day check boxes into these seven flags, and the builders read only the
    ''' flags.
    ''' </summary>
    Private bMondaySelected As Boolean
    Private bTuesdaySelected As Boolean
    Private bWednesdaySelected As Boolean
    Private bThursdaySelected As Boolean
    Private bFridaySelected As Boolean
    Private bSaturdaySelected As Boolean
    Private bSundaySelected As Boolean
    ''' <summary>
    ''' "Teachers Roll" selects the roll reports and roll headings; any other value selects the food
    ''' chart.
    ''' </summary>
    Private strReportFormat As String
    ''' <summary>
    ''' In auto mode Load fills in the week and selects every class. Print then exports a PDF before
    ''' showing the viewer.
    ''' </summary>
    Private AutoRun As Boolean = False

    ''' <summary>
    ''' AutoYearWeek is only stored here. Load later copies it into txtWeekNo, whose TextChanged
    ''' handler validates it again.
    ''' </summary>
    Public Sub New(Optional ReportFormat As String = "", Optional ByVal RunInAutoMode As Boolean = False, Optional ByVal AutoYearWeek As String = "")

        ' This call is required by the designer.
        InitializeComponent()

        SelectedWeek = AutoYearWeek
        AutoRun = RunInAutoMode

        strReportFormat = ReportFormat
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Leaves AutoRun False and SelectedWeek Nothing. VB compares Nothing equal to "", so Print
    ''' refuses to run until a valid week is typed.
    ''' </summary>
    Public Sub New(ReportFormat As String)

        ' This call is required by the designer.
        InitializeComponent()

        strReportFormat = ReportFormat
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub Print() Implements IPrint.Print

        ' Both tests are needed. The length test rejects partial input, and SelectedWeek is empty
        ' unless TextChanged accepted the current text.
        If Len(txtWeekNo.Text) <> 4 Or SelectedWeek = "" Then
            MsgBox("Hey - Dont forget to enter a valid week number.", , "Week Number 1st")
            Exit Sub
        End If

        bMondaySelected = chkMonday.Checked
        bTuesdaySelected = chkTuesday.Checked
        bWednesdaySelected = chkWednesday.Checked
        bThursdaySelected = chkThursday.Checked
        bFridaySelected = chkFriday.Checked
        bSaturdaySelected = chkSaturday.Checked
        bSundaySelected = chkSunday.Checked

        ' SelectedWeek already equals the validated text here; reassigning it keeps the builders
        ' and the PDF name in step with the box.
        SelectedWeek = txtWeekNo.Text
        dtReportDataTable = Nothing

        If isNewTransactionsTable = True Then
            CreateReportDataAccount()
        Else
            CreateReportData()
        End If
        ' True when a builder stopped because no weekday or no class was selected; it has already
        ' shown its own message.
        If dtReportDataTable Is Nothing Then Exit Sub

        Dim crt As CrystalDecisions.CrystalReports.Engine.ReportDocument
        ' Portrait or landscape matters only for the roll. The food chart has one layout, although
        ' intMaxLines still follows the radio buttons.
        If strReportFormat = "Teachers Roll" Then
            If rdoPortrait.Checked = True Then
                crt = New crtTeachersRoll
            Else
                crt = New crtTeachersRollLandscape
            End If

        Else
            crt = New crtTeachersFoodChart
        End If

        crt.SetDataSource(dtReportDataTable)

        ' The centre name becomes a Crystal formula string literal, so it is wrapped in single
        ' quotes and any embedded quote is doubled.
        crt.DataDefinition.FormulaFields("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"

        If dtReportDataTable IsNot Nothing Then
            Try
                If AutoRun Then
                    Dim strReportFile As String = ""
                    If clsCentreDetails.CentreName = "Bright Stars Early Learning Centre" Then
                        strReportFile = LAReportPath & SelectedWeek & " (BS1) Teachers Rolls.pdf"
                    End If
                    If clsCentreDetails.CentreName = "Bright Stars II" Then
                        strReportFile = LAReportPath & SelectedWeek & " (BS2) Teachers Rolls.pdf"
                    End If
                    If IO.File.Exists(strReportFile) Then
                        ' Declining the overwrite leaves the sub without showing the viewer; the
                        ' Finally block still disposes crt.
                        If MsgBox("Would you like to overwrite?", vbYesNo, "File Already Exist") = MsgBoxResult.No Then
                            Exit Sub
                        End If
                    End If
                    If strReportFile <> "" Then crt.ExportToDisk(CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat, strReportFile)
                End If
                ' The viewer opens modally in both modes and is disposed as soon as it closes.
                Dim frmViewer As New frmReportsViewer(crt, strReportFormat)
                frmViewer.ShowDialog()
                frmViewer.Dispose()
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                crt.Dispose()
            End Try
        End If

    End Sub

    Private Sub CtrlTeachersRollSelection_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim dtClasses As DataTable
        ' The class list is bound to this table, so the selected items are DataRowViews. The
        ' builders read ClassificationsGUID or ID from them.
        dtClasses = gblDBConnector.GetDataTable("select * from Classifications where TypeID = " & TypeOfClassification.ClassType & " order by Name")

        dtClasses.TableName = "Class"
        dsReportDataSet.Tables.Add(dtClasses)
        lbClasses.DataSource = dtClasses
        lbClasses.DisplayMember = "Name"
        ' Writing the week text fires TextChanged, which validates it and sets SelectedWeek and
        ' isNewTransactionsTable. The simulated click selects every class, provided the button
        ' still reads "All".
        If AutoRun Then
            txtWeekNo.Text = SelectedWeek
            butSelectAll_Click(butSelectAll, EventArgs.Empty)
        End If

    End Sub

    ''' <summary>
    ''' Builds the roll from AccountTransactions, matching actual dates rather than day numbers.
    ''' Rows come back grouped by date, then by class when by-class is on, so the group-break test
    ''' in the loop depends on this ORDER BY.
    ''' </summary>
    Private Sub CreateReportDataAccount()

        Dim strSQLStr As String
        Dim dtTransactions As DataTable
        Dim dtKidsWeek As Date

        dtKidsWeek = GetMondayDateFromYW(SelectedWeek)

        ' Builds an Access date list from the week's Monday. For example, Monday and Wednesday
        ' give offsets 0 and 2 days: "(#MM/dd/yyyy#,#MM/dd/yyyy#)". The trailing comma is trimmed
        ' off, and "()" means nothing was ticked.
        Dim strTransDate = "("

        If bMondaySelected Then
            strTransDate = strTransDate & "#" & dtKidsWeek.ToString("MM/dd/yyyy") & "#,"
        End If

        If bTuesdaySelected Then strTransDate = strTransDate & "#" & dtKidsWeek.AddDays(1).ToString("MM/dd/yyyy") & "#,"
        If bWednesdaySelected Then strTransDate = strTransDate & "#" & dtKidsWeek.AddDays(2).ToString("MM/dd/yyyy") & "#,"
        If bThursdaySelected Then strTransDate = strTransDate & "#" & dtKidsWeek.AddDays(3).ToString("MM/dd/yyyy") & "#,"
        If bFridaySelected Then strTransDate = strTransDate & "#" & dtKidsWeek.AddDays(4).ToString("MM/dd/yyyy") & "#,"
        If bSaturdaySelected Then strTransDate = strTransDate & "#" & dtKidsWeek.AddDays(5).ToString("MM/dd/yyyy") & "#,"
        If bSundaySelected Then strTransDate = strTransDate & "#" & dtKidsWeek.AddDays(6).ToString("MM/dd/yyyy") & "#,"

        strTransDate = strTransDate.TrimEnd(",")
        strTransDate = strTransDate & ")"

        If strTransDate = "()" Then
            MsgBox("Please select at least one weekday")
            Exit Sub
        End If

        Dim dtBookingDate As String = ""
        Dim dtParsedDate As Date
        Dim drNewRow As DataRow
        Dim lngClassID As String
        Dim strClassName As String
        Dim dtBookingDateKey As Date
        Dim intLastDayOfWeekNo As Integer
        Dim DayStart As Integer
        Dim strKidsAge As String
        Dim drReports As dsReportsRolls.DailyRollRow
        Dim intNumBlankLines As Integer
        Dim intMaxLines As Integer
        Dim intLinesUsed As Integer
        Dim strOrderBy As String = ""
        Dim sClassesFiltered As String = ""

        ' Despite its name, lngClassID holds a GUID string. The Guid.Empty text means "no group
        ' yet", so no padding is written before the first group.
        lngClassID = Guid.Empty.ToString
        strClassName = ""
        dtBookingDateKey = Nothing
        intLastDayOfWeekNo = 1
        DayStart = 0
        strKidsAge = ""
        intNumBlankLines = 0
        intMaxLines = 33
        intLinesUsed = 0

        ' Each selected class GUID is quoted for the IN list; an empty list stops the build before
        ' any table is created.
        If chkByClass.Checked Then
            For Each ClassSelected As DataRowView In lbClasses.SelectedItems
                sClassesFiltered &= "'" & ClassSelected("ClassificationsGUID") & "',"
            Next
            If sClassesFiltered = "" Then
                MsgBox("Please select at least one class")
                Exit Sub
            End If
            sClassesFiltered = " and ClassGUID in (" & sClassesFiltered.TrimEnd(",") & ")"

            strOrderBy = " Order by AccountTransactions.TransDate, Classifications.Name, Children.Surname, Children.Firstname"
            If chkByAge.Checked Then
                strOrderBy = " Order by AccountTransactions.TransDate, Classifications.Name, Children.DOB Desc, Children.Surname, Children.Firstname"
            End If
        Else
            strOrderBy = " Order by AccountTransactions.TransDate, Children.Surname, Children.Firstname"
            If chkByAge.Checked Then
                strOrderBy = " Order by AccountTransactions.TransDate, Children.DOB Desc, Children.Surname, Children.Firstname"
            End If
        End If

        ' Each group is padded to a multiple of this many rows: 33 by default, 22 for landscape.
        If rdoLandscape.Checked = True Then
            intMaxLines = 22
        End If

        ' Joins each transaction to its session, class and child for the chosen week and dates.
        ' Sessions whose name contains "ISS" are left out. Quotes in the week text are doubled.
        strSQLStr = " select " &
      " AccountTransactions.TransDate as BookingDate," &
      " AccountTransactions.Absent," &
      " AccountTransactions.EntryGuid," &
      " Sessions.Name  as SessionName," &
      " Classifications.ClassificationsGuid as ClassGuid," &
      " Classifications.Name as  ClassName," &
      "Children.ChildrenGuid  as ChildGuid," &
      " Children.Surname & ' ' & Children.Firstname  as ChildsFullName," &
      " Children.DOB  " &
      "From  AccountTransactions, Sessions, Classifications, Children " &
      " Where  AccountTransactions.EntryGuid = Sessions.SessionsGuid " &
      " and Sessions.ClassGuid = Classifications.ClassificationsGUID " &
      " and AccountTransactions.ChildGuid = Children.ChildrenGuid " &
      " and AccountTransactions.YearWeek = '" & SelectedWeek.Replace("'", "''") & "' " &
      " and AccountTransactions.TransDate In " & strTransDate & " " &
      " and Sessions.Name Not Like '%ISS%' " & sClassesFiltered & strOrderBy

        dtTransactions = gblDBConnector.GetDataTable(strSQLStr)

        dtReportDataTable = New dsReportsRolls.DailyRollDataTable

        For Each row As DataRow In dtTransactions.Rows
            ' The result of TryParse is ignored. On failure dtParsedDate becomes Date.MinValue,
            ' and the heading shows that date.
            Date.TryParse(row("BookingDate").ToString, dtParsedDate)
            ' Counts Monday as 1 and Sunday as 7. The DayOfWeekNo written here therefore differs
            ' from CreateReportData's 1=Sunday numbering.
            DayStart = Weekday(row("BookingDate"), FirstDayOfWeek.Monday)
            ' A new group starts only in by-class mode, when the class or the day changes. Without
            ' by-class, the only padding is the block after the loop.
            If (chkByClass.Checked = True And lngClassID <> row("ClassGuid")) Or (chkByClass.Checked = True And intLastDayOfWeekNo <> DayStart) Then
                If lngClassID <> Guid.Empty.ToString Then
                    ' Pads the finished group to the next multiple of intMaxLines. For example, 40
                    ' rows with 33 lines gives 40 Mod 33 = 7, so 26 fillers bring it to 66.
                    ' Exactly 33 rows gives 0, so a whole blank block of 33 is added.
                    intNumBlankLines = intMaxLines - (intLinesUsed Mod intMaxLines)
                    While intNumBlankLines > 0
                        drReports = dtReportDataTable.NewRow
                        ' Filler rows copy the previous group's date, day and heading so they stay
                        ' inside that group.
                        drReports("BookingDate") = dtBookingDateKey
                        drReports("DayOfWeekNo") = intLastDayOfWeekNo
                        drReports("ChildsFullName") = "zzz"
                        drReports("ClassName") = strClassName
                        dtReportDataTable.Rows.Add(drReports)
                        intNumBlankLines = intNumBlankLines - 1
                    End While
                    intLinesUsed = 0
                End If
            End If
            Try
                ' A formatting failure is swallowed, and the previous heading date carries over.
                dtBookingDate = Format(dtParsedDate, "ddd,  dd MMM  yyyy")
            Catch ex As Exception
            End Try
            drNewRow = dtReportDataTable.NewRow()
            drNewRow("BookingDate") = row("BookingDate")
            drNewRow("DayOfWeekNo") = DayStart
            Dim AddAbsent As String
            ' Absent bookings get an "(A) " prefix, which comes after the age when by-age is on.
            AddAbsent = IIf(BoolCheck(row("Absent")), "(A) ", "")
            If chkByAge.Checked Then
                strKidsAge = GetAge(DateCheck(row("DOB")), "YM")
                drNewRow("ChildsFullName") = strKidsAge & "  " & AddAbsent & row("ChildsFullName")
            Else
                drNewRow("ChildsFullName") = AddAbsent & row("ChildsFullName")
            End If
            lngClassID = row("ClassGuid")
            dtBookingDateKey = row("BookingDate")
            intLastDayOfWeekNo = DayStart
            strKidsAge = row("ChildsFullName")

            ' By class, the heading is the class name plus the date. Otherwise it is the report
            ' title plus the date, so each date still gets its own heading.
            If chkByClass.Checked Then
                drNewRow("ClassName") = row("ClassName") & " - " & dtBookingDate
                strClassName = row("ClassName") & " - " & dtBookingDate
            Else
                If strReportFormat = "Teachers Roll" Then
                    drNewRow("ClassName") = "Teachers Roll - " & dtBookingDate
                    strClassName = "Teachers Roll - " & dtBookingDate

                Else
                    drNewRow("ClassName") = "Teachers Food Chart - " & dtBookingDate
                    strClassName = "Teachers Food Chart - " & dtBookingDate
                End If
            End If
            intLinesUsed = intLinesUsed + 1
            dtReportDataTable.Rows.Add(drNewRow)
        Next

        ' Pads the last group. If the query returned no rows, this adds a full block of fillers
        ' with an empty heading and no date.
        intNumBlankLines = intMaxLines - (intLinesUsed Mod intMaxLines)

        While intNumBlankLines > 0
            drReports = dtReportDataTable.NewRow
            drReports("BookingDate") = dtBookingDateKey
            drReports("DayOfWeekNo") = intLastDayOfWeekNo
            drReports("ChildsFullName") = "zzz"
            drReports("ClassName") = strClassName
            dtReportDataTable.Rows.Add(drReports)
            intNumBlankLines = intNumBlankLines - 1
        End While

    End Sub

    ''' <summary>
    ''' Builds the same table from the Transactions table, using numeric IDs and stored day numbers
    ''' (1=Sunday to 7=Saturday, so Monday is 2). The grouping and padding match
    ''' CreateReportDataAccount.
    ''' </summary>
    Private Sub CreateReportData()

        Dim strSQLStr As String
        Dim dtTransactions As DataTable

        ' For example, Monday and Sunday give "(2,1)". The order does not matter inside IN, and
        ' "()" means no day was ticked.
        Dim strWeekDaysSelected = "("
        If bMondaySelected Then strWeekDaysSelected = strWeekDaysSelected & "2,"
        If bTuesdaySelected Then strWeekDaysSelected = strWeekDaysSelected & "3,"
        If bWednesdaySelected Then strWeekDaysSelected = strWeekDaysSelected & "4,"
        If bThursdaySelected Then strWeekDaysSelected = strWeekDaysSelected & "5,"
        If bFridaySelected Then strWeekDaysSelected = strWeekDaysSelected & "6,"
        If bSaturdaySelected Then strWeekDaysSelected = strWeekDaysSelected & "7,"
        If bSundaySelected Then strWeekDaysSelected = strWeekDaysSelected & "1,"

        strWeekDaysSelected = strWeekDaysSelected.TrimEnd(",")
        strWeekDaysSelected = strWeekDaysSelected & ")"
        If strWeekDaysSelected = "()" Then
            MsgBox("Please select at least one weekday")
            Exit Sub
        End If

        Dim dtKidsWeek As Date
        dtKidsWeek = GetMondayDateFromYW(SelectedWeek)

        Dim dtBookingDate As String = ""
        Dim drNewRow As DataRow
        Dim lngClassID As Int64
        Dim strClassName As String
        Dim dtBookingDateKey As Date
        Dim intLastDayOfWeekNo As Integer
        Dim strKidsAge As String
        Dim drReports As dsReportsRolls.DailyRollRow
        Dim intNumBlankLines As Integer
        Dim intMaxLines As Integer
        Dim intLinesUsed As Integer
        Dim strOrderBy As String = ""
        Dim sClassesFiltered As String = ""

        lngClassID = 0
        strClassName = ""
        dtBookingDateKey = Nothing
        intLastDayOfWeekNo = 0
        strKidsAge = ""
        intNumBlankLines = 0
        intMaxLines = 33
        intLinesUsed = 0

        If chkByClass.Checked Then
            For Each ClassSelected As DataRowView In lbClasses.SelectedItems
                ' Class IDs are numeric, so they go into the IN list without quotes.
                sClassesFiltered &= ClassSelected("ID") & ","
            Next
            If sClassesFiltered = "" Then
                MsgBox("Please select at least one class")
                Exit Sub
            End If
            sClassesFiltered = " and ClassID in (" & sClassesFiltered.TrimEnd(",") & ")"

            strOrderBy = " Order by Transactions.TransDate, Classifications.Name, Children.Surname, Children.Firstname"
            If chkByAge.Checked Then
                strOrderBy = " Order by Transactions.TransDate, Classifications.Name, Children.DOB Desc, Children.Surname, Children.Firstname"
            End If
        Else
            strOrderBy = " Order by Transactions.TransDate, Children.Surname, Children.Firstname"
            If chkByAge.Checked Then
                strOrderBy = " Order by Transactions.TransDate, Children.DOB Desc, Children.Surname, Children.Firstname"
            End If
        End If

        If rdoLandscape.Checked = True Then
            intMaxLines = 22
        End If

        strSQLStr = " select" &
      " Transactions.DayOfWeekNo," &
      " Transactions.TransDate as BookingDate," &
      " Transactions.EntryID," &
      " Sessions.Name  as SessionName," &
      " Classifications.ID as ClassID," &
      " Classifications.Name as  ClassName," &
      "Children.ID  as ChildID," &
      " Children.Surname & ' ' & Children.Firstname  as ChildsFullName," &
      " Children.DOB  " &
      "from  Transactions, Sessions, Classifications, Children " &
      " where  Transactions.EntryID = Sessions.ID " &
      " and Sessions.ClassID = Classifications.ID " &
      " and Transactions.ChildID = Children.ID " &
      " and Transactions.YearWeek = '" & SelectedWeek.Replace("'", "''") & "' " &
      " and Transactions.DayOfWeekNo In " & strWeekDaysSelected & " " &
      " and Sessions.Name Not Like '%ISS%' " & sClassesFiltered & strOrderBy

        dtTransactions = gblDBConnector.GetDataTable(strSQLStr)

        dtReportDataTable = New dsReportsRolls.DailyRollDataTable

        For Each row As DataRow In dtTransactions.Rows
            ' Compares the stored DayOfWeekNo directly. Unlike the account version, it is not
            ' computed from the date.
            If (chkByClass.Checked = True And lngClassID <> row("ClassID")) Or (chkByClass.Checked = True And intLastDayOfWeekNo <> row("DayOfWeekNo")) Then
                If lngClassID > 0 Then
                    intNumBlankLines = intMaxLines - (intLinesUsed Mod intMaxLines)
                    While intNumBlankLines > 0
                        drReports = dtReportDataTable.NewRow
                        drReports("BookingDate") = dtBookingDateKey
                        drReports("DayOfWeekNo") = intLastDayOfWeekNo
                        drReports("ChildsFullName") = "zzz"
                        drReports("ClassName") = strClassName
                        dtReportDataTable.Rows.Add(drReports)
                        intNumBlankLines = intNumBlankLines - 1
                    End While
                    intLinesUsed = 0
                End If
            End If
            Try
                ' Turns the stored day number (1=Sun..7=Sat) into a date, counting from the week's
                ' Monday. For example, DayOfWeekNo 4 gives Monday + 2, which is Wednesday, and 1
                ' (Sun) gives Monday + 6.
                dtBookingDate = Format(DateAdd(DateInterval.Day, (NumCheck(row("DayOfWeekNo")) + 5) Mod 7, dtKidsWeek), "ddd,  dd MMM  yyyy")
            Catch ex As Exception
            End Try
            drNewRow = dtReportDataTable.NewRow()
            drNewRow("BookingDate") = row("BookingDate")
            ' Keeps the database's 1=Sunday numbering in the report row.
            drNewRow("DayOfWeekNo") = row("DayOfWeekNo")
            If chkByAge.Checked Then
                strKidsAge = GetAge(DateCheck(row("DOB")), "YM")
                drNewRow("ChildsFullName") = strKidsAge & "  " & row("ChildsFullName")
            Else
                drNewRow("ChildsFullName") = row("ChildsFullName")
            End If
            lngClassID = row("ClassID")
            dtBookingDateKey = row("BookingDate")
            intLastDayOfWeekNo = row("DayOfWeekNo")
            strKidsAge = row("ChildsFullName")

            If chkByClass.Checked Then
                drNewRow("ClassName") = row("ClassName") & " - " & dtBookingDate
                strClassName = row("ClassName") & " - " & dtBookingDate
            Else
                If strReportFormat = "Teachers Roll" Then
                    drNewRow("ClassName") = "Teachers Roll - " & dtBookingDate
                    strClassName = "Teachers Roll - " & dtBookingDate
                Else
                    drNewRow("ClassName") = "Teachers Food Chart - " & dtBookingDate
                    strClassName = "Teachers Food Chart - " & dtBookingDate
                End If

            End If
            intLinesUsed = intLinesUsed + 1
            dtReportDataTable.Rows.Add(drNewRow)
        Next

        intNumBlankLines = intMaxLines - (intLinesUsed Mod intMaxLines)

        While intNumBlankLines > 0
            drReports = dtReportDataTable.NewRow
            drReports("BookingDate") = dtBookingDateKey
            drReports("DayOfWeekNo") = intLastDayOfWeekNo
            drReports("ChildsFullName") = "zzz"
            drReports("ClassName") = strClassName
            dtReportDataTable.Rows.Add(drReports)
            intNumBlankLines = intNumBlankLines - 1
        End While

    End Sub

    ''' <summary>
    ''' The button text holds the toggle state: "All" selects every class and changes the text to
    ''' "Clear", and "Clear" does the opposite.
    ''' </summary>
    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click
        If butSelectAll.Text = "All" Then
            Dim i As Integer
            For i = 0 To lbClasses.Items.Count - 1
                lbClasses.SetSelected(i, True)
            Next
            butSelectAll.Text = "Clear"
        Else
            Dim i As Integer
            For i = 0 To lbClasses.Items.Count - 1
                lbClasses.SetSelected(i, False)
            Next
            butSelectAll.Text = "All"
        End If
    End Sub

    Private Sub txtWeekNo_TextChanged(sender As Object, e As EventArgs) Handles txtWeekNo.TextChanged

        ' Any edit invalidates the week first, so Print fails until the new text passes
        ' validation.
        SelectedWeek = ""

        ' Validation starts at four characters; shorter text just leaves SelectedWeek empty.
        If txtWeekNo.Text.Length > 3 Then
            If Not ValidateYearWeek(txtWeekNo.Text) Then
                MsgBox("Not a Valid Week Number", MsgBoxStyle.OkOnly, "Year Week Number")
                lblWeekEndingDate.Text = ""
                Exit Sub
            End If
            ' The label shows the week's Monday through Monday plus six days.
            Dim dtWeekStart = DateCheck(GetMondayDateFromYW(txtWeekNo.Text))
            lblWeekEndingDate.Text = dtWeekStart & " - " & DateAdd(DateInterval.Day, 6, dtWeekStart)
            SelectedWeek = txtWeekNo.Text
            ' Every valid entry resets to the Transactions builder and the normal background
            ' before checking for the newer table.
            isNewTransactionsTable = False
            Me.BackColor = SystemColors.Control
            ' This is a string comparison. For example, "1901" > "1826" is True and "1801" >
            ' "1826" is False. When it is True and RunOldReports returns False, the background
            ' turns green and the AccountTransactions builder is used.
            If txtWeekNo.Text > "1826" And Not RunOldReports() Then
                If txtWeekNo.Text > "1826" Then
                    Me.BackColor = Color.LightGreen
                    isNewTransactionsTable = True
                End If
            End If
        End If
    End Sub

End Class
