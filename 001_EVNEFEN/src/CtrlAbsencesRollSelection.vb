' Lets the user pick a year-week, weekdays and optionally classes, then builds a table of absent
' children for those days and shows it in an absence roll report. Typing in the week box validates
' the week, shows its date range and chooses one of two data sources. Print checks that the typed
' week was accepted, copies the weekday check boxes into fields and calls one of two builders that
' query the database and fill dtReportDataTable. The class list is loaded once at Load, and both
' builders read its selected DataRowView items. A builder that stops on bad input leaves the table
' Nothing, so Print returns without opening a report.
Option Explicit On

Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports EVNEFEN.clsYearWeekDates

Public Class CtrlAbsencesRollSelection
    Implements IPrint

    ''' <summary>
    ''' Receives the class table built at Load, under the name Class.
    ''' </summary>
    Private dsReportDataSet As New DataSet
    ''' <summary>
    ''' Filled by one of the two builders and handed to the report; Print clears it before each
    ''' build, so a builder that exits early leaves it Nothing.
    ''' </summary>
    Private dtReportDataTable As DataTable
    ''' <summary>
    ''' Cleared on every edit of the week box and set again only when the typed week passes
    ''' validation, so it equals the box text only for an accepted week.
    ''' </summary>
    Private SelectedWeek As String
    ''' <summary>
    ''' True makes Print call CreateReportDataAccount (AccountTransactions), False makes it call
    ''' CreateReportData (Transactions); it is reset on each accepted week.
    ''' </summary>
    Private isNewTransactionsTable As Boolean

    ''' <summary>
    ''' Weekday choices are copied from the check boxes in Print, so the builders read the state at
    ''' the moment of printing.
    ''' </summary>
    Private bMondaySelected As Boolean
    Private bTuesdaySelected As Boolean
    Private bWednesdaySelected As Boolean
    Private bThursdaySelected As Boolean
    Private bFridaySelected As Boolean
    Private bSaturdaySelected As Boolean
    Private bSundaySelected As Boolean
    ''' <summary>
    ''' Passed unchanged to the report viewer form.
    ''' </summary>
    Private strReportFormat As String

    Public Sub New(ByVal ReportFormat As String)
        InitializeComponent()
        strReportFormat = ReportFormat

    End Sub

    ''' <summary>
    ''' Fills the class list once; both builders depend on its items being DataRowViews over these
    ''' rows.
    ''' </summary>
    Private Sub CtrlAbsencesRollSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load Classes
        Dim dtClasses As DataTable = gblDBConnector.GetDataTable("select * from Classifications where TypeID = " & TypeOfClassification.ClassType & " order by Name")
        ' The builders read ClassificationsGUID (account path) or ID (legacy path) from the
        ' selected rows, so select * must return both columns.
        dtClasses.TableName = "Class"
        dsReportDataSet.Tables.Add(dtClasses)
        lbClasses.DataSource = dtClasses
        lbClasses.DisplayMember = "Name"
    End Sub

    Public Sub Print() Implements IPrint.Print
        ' TextChanged sets SelectedWeek only for a valid week, so a mismatch means the week was not
        ' accepted; the table choice comes from the last TextChanged.
        If Len(txtWeekNo.Text) <> 4 OrElse SelectedWeek <> txtWeekNo.Text Then
            MsgBox("Hey - Dont forget to enter a valid week number.", , "Week Number 1st")
            Exit Sub
        End If
        bMondaySelected = chkMonday.Checked
        bTuesdaySelected = chkTuesday.Checked
        bWednesdaySelected = chkWednesday.Checked
        bThursdaySelected = chkThursday.Checked
        bFridaySelected = chkFriday.Checked

        SelectedWeek = txtWeekNo.Text
        ' Cleared so that a builder which exits on a validation message leaves it Nothing and the
        ' check below stops the print.
        dtReportDataTable = Nothing
        If isNewTransactionsTable Then
            CreateReportDataAccount()
        Else
            CreateReportData()
        End If
        If dtReportDataTable Is Nothing Then Exit Sub
        Dim rptDocument As CrystalDecisions.CrystalReports.Engine.ReportDocument = New crtAbsencedRoll
        rptDocument.SetDataSource(dtReportDataTable)
        ' The centre name is wrapped in single quotes as a formula string literal, with any
        ' apostrophe doubled so the literal is not cut short.
        rptDocument.DataDefinition.FormulaFields("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"
        If Not dtReportDataTable Is Nothing Then
            Try
                ' The viewer is shown modally and disposed after it closes; any exception from
                ' building or showing it is reported as a message box instead of propagating.
                Dim ReportFormViewer As New frmReportsViewer(rptDocument, strReportFormat)
                ReportFormViewer.ShowDialog()
                ReportFormViewer.Dispose()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Builds the roll from AccountTransactions, where absence is a flag and days are matched by
    ''' exact dates computed from the week's Monday rather than by day numbers. It stops with a
    ''' message if no weekday or, in class mode, no class is selected.
    ''' </summary>
    Private Sub CreateReportDataAccount()

        Dim strSelectCriteria As String
        Dim strWeekdaySelectCriteria As String = "("
        Dim dtWeekData As DataTable

        ' Every weekday date below is this Monday plus an offset: Monday +0 through Sunday +6.
        Dim dteMondayOfWeek As Date = GetMondayDateFromYW(SelectedWeek)

        If bMondaySelected Then
            ' Each date is written as a #MM/dd/yyyy# literal, the month-first form that
            ' #-delimited SQL date literals use, regardless of the machine's date format.
            strWeekdaySelectCriteria &= "#" & dteMondayOfWeek.ToString("MM/dd/yyyy") & "#,"
        End If
        If bTuesdaySelected Then
            strWeekdaySelectCriteria &= "#" & dteMondayOfWeek.AddDays(1).ToString("MM/dd/yyyy") & "#,"
        End If
        If bWednesdaySelected Then
            strWeekdaySelectCriteria &= "#" & dteMondayOfWeek.AddDays(2).ToString("MM/dd/yyyy") & "#,"
        End If
        If bThursdaySelected Then
            strWeekdaySelectCriteria &= "#" & dteMondayOfWeek.AddDays(3).ToString("MM/dd/yyyy") & "#,"
        End If
        If bFridaySelected Then
            strWeekdaySelectCriteria &= "#" & dteMondayOfWeek.AddDays(4).ToString("MM/dd/yyyy") & "#,"
        End If
        If bSaturdaySelected Then
            strWeekdaySelectCriteria &= "#" & dteMondayOfWeek.AddDays(5).ToString("MM/dd/yyyy") & "#,"
        End If
        If bSundaySelected Then
            strWeekdaySelectCriteria &= "#" & dteMondayOfWeek.AddDays(6).ToString("MM/dd/yyyy") & "#,"
        End If


        ' Dropping the trailing comma and closing the bracket gives, for example, "(#d1#,#d3#)";
        ' with no weekday ticked the result is exactly "()".
        strWeekdaySelectCriteria = strWeekdaySelectCriteria.TrimEnd(",")

        strWeekdaySelectCriteria &= ")"
        If strWeekdaySelectCriteria = "()" Then
            MsgBox("Please select at least one weekday")
            Exit Sub
        End If
        Dim strDatesCriteria As String
        Dim dtBookingDate As Date
        Dim lclRow As DataRow
        Dim dteCurrRollDate As String = ""
        Dim intDayOfWeekNo As Integer
        Dim strAbsentIndicator As String
        Dim guidCurrClassGuid As Guid = Guid.Empty
        Dim lngCurrClassID As Long
        Dim dteCurrClassBookingDate As Date
        Dim strCurrChildsFullName As String
        Dim strClassID As String
        Dim strCurrSessionName As String
        Dim intTotalClasses As Integer
        Dim strAgeCriteria As String = ""
        Dim intCounter As Integer = 0
        Dim strClassesCriteria As String = ""
        Dim strOrderBy As String = ""
        ' In class mode the query is limited to the chosen classes, and rows are ordered by class
        ' within each date.
        If chkByClass.Checked Then
            If Me.lbClasses.SelectedItems.Count = 0 Then
                MsgBox("Please select at least one class")
                Exit Sub
            End If
            For Each drvClasses As DataRowView In Me.lbClasses.SelectedItems
                ' Class GUIDs are text values, so each one is quoted, for example ('g1','g2').
                strClassesCriteria &= "'" & drvClasses.Item("ClassificationsGUID") & "',"
            Next

            strClassesCriteria = strClassesCriteria.TrimEnd(",")
            strClassesCriteria = " and ClassGUID in (" & strClassesCriteria & ")"
            strOrderBy = " Order by AccountTransactions.TransDate, Classifications.Name, Children.Surname, Children.Firstname"
            If chkByDay.Checked Then
                ' When chkByDay is ticked, DOB Desc puts the youngest children first within each
                ' date (and class), before sorting by name.
                strOrderBy = " Order by AccountTransactions.TransDate, Classifications.Name, Children.DOB Desc, Children.Surname, Children.Firstname"
            End If
        Else
            strOrderBy = " Order by AccountTransactions.TransDate, Children.Surname, Children.Firstname"
            If chkByDay.Checked Then
                strOrderBy = " Order by AccountTransactions.TransDate, Children.DOB Desc, Children.Surname, Children.Firstname"
            End If
        End If
        ' Joins each transaction to its session, class and child, and keeps only rows flagged
        ' Absent in the selected week on the listed dates, excluding sessions whose name contains
        ' ISS.
        strSelectCriteria = " Select AccountTransactions.TransDate as BookingDate, AccountTransactions.EntryGuid, AccountTransactions.SessionType, " & _
                            " Sessions.Name  as SessionName, Classifications.ClassificationsGUID as ClassGUID, Classifications.Name as  ClassName," & _
                            "Children.ChildrenGuid  as ChildGuid, Children.Surname & ' ' & Children.Firstname  as ChildsFullName, Children.DOB  from  AccountTransactions, Sessions, Classifications, Children  where  AccountTransactions.EntryGuid = Sessions.SessionsGuid  and Sessions.ClassGuid = Classifications.ClassificationsGUID  and AccountTransactions.ChildGuid = Children.ChildrenGuid  and AccountTransactions.Absent =" & True & _
                            " and AccountTransactions.YearWeek = '" & SelectedWeek.Replace("'", "''") & "'  and AccountTransactions.TransDate In " & strWeekdaySelectCriteria & _
                            "  and Sessions.Name Not Like '%ISS%' " & _
                            strClassesCriteria & _
                            strOrderBy

        dtWeekData = gblDBConnector.GetDataTable(strSelectCriteria)
        dtReportDataTable = New dsReportsRolls.DailyRollDataTable
        For Each dtRow As DataRow In dtWeekData.Rows
            ' With vbMonday, Weekday counts Monday as 1 through Sunday as 7, unlike the
            ' Sunday-first numbers the other builder copies from Transactions.
            intDayOfWeekNo = Weekday(CDate(dtRow.Item("BookingDate")), vbMonday)
            ' Any exception while forming the heading date is swallowed, and the row is still
            ' added.
            Try
                Date.TryParse(dtRow.Item("BookingDate").ToString(), dtBookingDate)
                dteCurrRollDate = Format(dtBookingDate, "ddd,  dd MMM  yyyy")
            Catch ex As Exception
            End Try
            lclRow = dtReportDataTable.NewRow
            ' The booking date is stored as day-first text rather than as a date.
            lclRow.Item("BookingDate") = Format(dtRow.Item("BookingDate"), "dd/MM/yyyy")
            lclRow.Item("DayOfWeekNo") = intDayOfWeekNo

            ' This path always writes 0, whereas CreateReportData writes the child's GetYTDAbs
            ' value.
            lclRow.Item("AbsenceIndicator") = 0
            If chkByDay.Checked Then

                ' In by-day mode the name is prefixed with whatever GetAge returns for the child's
                ' DOB with "YM".
                strAgeCriteria = GetAge(DateCheck(dtRow.Item("DOB")), "YM")
                lclRow.Item("ChildsFullName") = strAgeCriteria & "  " & dtRow.Item("ChildsFullName")
            Else
                lclRow.Item("ChildsFullName") = dtRow.Item("ChildsFullName")
            End If

            strClassID = CStr(dtRow.Item("ClassGuid"))
            dteCurrClassBookingDate = CDate(dtRow.Item("BookingDate"))
            strCurrChildsFullName = CStr(dtRow.Item("ChildsFullName"))

            If chkByClass.Checked Then
                ' Each row carries its own heading text. With classes it is the class name plus
                ' the date; otherwise it is only the date, so all rows for one day share one
                ' heading.
                lclRow.Item("ClassName") = "Absences for " & dtRow.Item("ClassName") & " - " & dteCurrRollDate
                strCurrSessionName = CStr(dtRow.Item("ClassName") & " - " & dteCurrRollDate)
            Else
                lclRow.Item("ClassName") = "Absences for  - " & dteCurrRollDate
                strCurrSessionName = CStr(dtRow.Item("ClassName") & " - " & dteCurrRollDate)
            End If
            intCounter = intCounter + 1

            dtReportDataTable.Rows.Add(lclRow)

        Next
    End Sub
    ''' <summary>
    ''' Builds the roll from the older Transactions table, where absences are rows whose SessionType
    ''' contains Abs and days are matched by the stored DayOfWeekNo. It has the same weekday and
    ''' class checks as CreateReportDataAccount.
    ''' </summary>
    Private Sub CreateReportData()

        Dim strSelectCriteria As String
        Dim strWeekdaySelectCriteria As String = "("
        Dim dtWeekData As DataTable


        ' Transactions numbers days from Sunday = 1, so Monday = 2 through Saturday = 7; ticking
        ' Monday and Wednesday gives "(2,4)".
        If bMondaySelected Then
            strWeekdaySelectCriteria &= "2,"
        End If
        If bTuesdaySelected Then
            strWeekdaySelectCriteria &= "3,"
        End If
        If bWednesdaySelected Then
            strWeekdaySelectCriteria &= "4,"
        End If
        If bThursdaySelected Then
            strWeekdaySelectCriteria &= "5,"
        End If
        If bFridaySelected Then
            strWeekdaySelectCriteria &= "6,"
        End If
        If bSaturdaySelected Then
            strWeekdaySelectCriteria &= "7,"
        End If
        If bSundaySelected Then
            strWeekdaySelectCriteria &= "1,"
        End If

        strWeekdaySelectCriteria = strWeekdaySelectCriteria.TrimEnd(",")
        strWeekdaySelectCriteria &= ")"
        If strWeekdaySelectCriteria = "()" Then
            MsgBox("Please select at least one weekday")
            Exit Sub
        End If
        ' The week's Monday is the base for turning each row's day number back into a date for the
        ' heading.
        Dim dteMondayOfWeek As Date = GetMondayDateFromYW(SelectedWeek)
        Dim strDatesCriteria As String
        Dim dtBookingDate As Date
        Dim lclRow As DataRow
        Dim dteCurrRollDate As String = ""
        Dim intDayOfWeekNo As Integer
        Dim strAbsentIndicator As String
        Dim guidCurrClassGuid As Guid = Guid.Empty
        Dim lngCurrClassID As Long
        Dim dteCurrClassBookingDate As Date
        Dim strCurrChildsFullName As String
        Dim strClassID As String
        Dim strCurrSessionName As String
        Dim intTotalClasses As Integer
        Dim strAgeCriteria As String = ""
        Dim intCounter As Integer = 0
        Dim strClassesCriteria As String = ""
        Dim strOrderBy As String = ""
        If chkByClass.Checked Then
            If Me.lbClasses.SelectedItems.Count = 0 Then
                MsgBox("Please select at least one class")
                Exit Sub
            End If
            For Each drvClasses As DataRowView In Me.lbClasses.SelectedItems
                ' Classification IDs are numeric, so they are joined without quotes, for example
                ' (3,7).
                strClassesCriteria &= drvClasses.Item("ID") & ","
            Next

            strClassesCriteria = strClassesCriteria.TrimEnd(",")
            strClassesCriteria = " and ClassID in (" & strClassesCriteria & ")"
            strOrderBy = " Order by Transactions.TransDate, Classifications.Name, Children.Surname, Children.Firstname"
            If chkByDay.Checked Then
                strOrderBy = " Order by Transactions.TransDate, Classifications.Name, Children.DOB Desc, Children.Surname, Children.Firstname"
            End If
        Else
            strOrderBy = " Order by Transactions.TransDate, Children.Surname, Children.Firstname"
            If chkByDay.Checked Then
                strOrderBy = " Order by Transactions.TransDate, Children.DOB Desc, Children.Surname, Children.Firstname"
            End If
        End If
        ' Same joins, week filter, ISS exclusion and ordering as the account query, but absence is
        ' detected by SessionType matching '%Abs%' and days by DayOfWeekNo.
        strSelectCriteria = " Select Transactions.DayOfWeekNo, Transactions.TransDate as BookingDate, Transactions.EntryID, Transactions.SessionType, " & _
                            " Sessions.Name  as SessionName, Classifications.ID as ClassID, Classifications.Name as  ClassName," & _
                            "Children.ID  as ChildID, Children.Surname & ' ' & Children.Firstname  as ChildsFullName, Children.DOB  from  Transactions, Sessions, Classifications, Children  where  Transactions.EntryID = Sessions.ID  and Transactions.SessionType Like '%Abs%' and Sessions.ClassID = Classifications.ID  " & _
                            "and Transactions.ChildID = Children.ID " & _
                            " and Transactions.YearWeek = '" & SelectedWeek.Replace("'", "''") & "' " & _
                            " and Transactions.DayOfWeekNo In " & strWeekdaySelectCriteria & _
                            "  and Sessions.Name Not Like '%ISS%' " & _
                            strClassesCriteria & _
                            strOrderBy

        dtWeekData = gblDBConnector.GetDataTable(strSelectCriteria)
        dtReportDataTable = New dsReportsRolls.DailyRollDataTable
        For Each dtRow As DataRow In dtWeekData.Rows
            Try
                ' Because Monday is 2, the date is Monday plus (DayOfWeekNo - 2); for example, 4
                ' gives Monday + 2, the Wednesday. A failure here is swallowed, and the heading
                ' keeps its earlier value.
                dteCurrRollDate = Format(DateAdd(DateInterval.Day, NumCheck(dtRow.Item("DayOfWeekNo")) - 2, dteMondayOfWeek), "ddd,  dd MMM  yyyy")
            Catch ex As Exception
            End Try
            lclRow = dtReportDataTable.NewRow
            lclRow.Item("BookingDate") = Format(dtRow.Item("BookingDate"), "dd/MM/yyyy")
            lclRow.Item("DayOfWeekNo") = dtRow.Item("DayOfWeekNo")
            ' The absence column holds the value frmEnrolments.GetYTDAbs returns for this child's
            ' ID.
            lclRow.Item("AbsenceIndicator") = frmEnrolments.GetYTDAbs(CLng(dtRow.Item("ChildID")))
            If chkByDay.Checked Then

                strAgeCriteria = GetAge(DateCheck(dtRow.Item("DOB")), "YM")
                lclRow.Item("ChildsFullName") = strAgeCriteria & "  " & dtRow.Item("ChildsFullName")
            Else
                lclRow.Item("ChildsFullName") = dtRow.Item("ChildsFullName")
            End If

            lngCurrClassID = CLng(dtRow.Item("ClassID"))
            dteCurrClassBookingDate = CDate(dtRow.Item("BookingDate"))
            intDayOfWeekNo = CInt(dtRow.Item("DayOfWeekNo"))
            strCurrChildsFullName = CStr(dtRow.Item("ChildsFullName"))

            If chkByClass.Checked Then
                lclRow.Item("ClassName") = "Absences for " & dtRow.Item("ClassName") & " - " & dteCurrRollDate
                strCurrSessionName = CStr(dtRow.Item("ClassName") & " - " & dteCurrRollDate)
            Else
                lclRow.Item("ClassName") = "Absences for  - " & dteCurrRollDate
                strCurrSessionName = CStr(dtRow.Item("ClassName") & " - " & dteCurrRollDate)
            End If
            intCounter = intCounter + 1

            dtReportDataTable.Rows.Add(lclRow)

        Next
    End Sub

    ''' <summary>
    ''' One button toggles between selecting every class and clearing every selection, and its
    ''' caption shows the next action.
    ''' </summary>
    Private Sub butSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelectAll.Click
        Dim Count As Integer
        If butSelectAll.Text = "All" Then
            For Count = 0 To lbClasses.Items.Count - 1
                lbClasses.SetSelected(Count, True)
            Next
            butSelectAll.Text = "Clear"
        Else
            For Count = 0 To lbClasses.Items.Count - 1
                lbClasses.SetSelected(Count, False)
            Next
            butSelectAll.Text = "All"
        End If
    End Sub

    ''' <summary>
    ''' Validates the week once at least four characters are typed, shows its range, and decides
    ''' which transactions table Print will use.
    ''' </summary>
    Private Sub txtWeekNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWeekNo.TextChanged
        ' Cleared first so that any edit, including a partial or invalid week, makes Print refuse
        ' until a valid week is accepted again.
        SelectedWeek = ""
        Dim dteMondayOfWeek As Date
        If txtWeekNo.Text.Length > 3 Then
            If Not ValidateYearWeek(txtWeekNo.Text) Then
                MsgBox("Not a Valid Week Number", , "Year Week Number")
                lblWeekEndingDate.Text = ""
                Exit Sub
            End If
            ' The label shows the Monday and the date six days later.
            dteMondayOfWeek = DateCheck(GetMondayDateFromYW(txtWeekNo.Text))
            lblWeekEndingDate.Text = dteMondayOfWeek & " - " & DateAdd(DateInterval.Day, 6, dteMondayOfWeek)
            SelectedWeek = txtWeekNo.Text
            isNewTransactionsTable = False
            Me.BackColor = SystemColors.Control
            ' For the two listed centre GUIDs the flag stays False, so those centres always use
            ' the Transactions query.
            If clsCentreDetails.CentreGUID <> "0e6ca801-523c-4e0f-92e4-e3603e578a54" And _
                clsCentreDetails.CentreGUID <> "3a505d0c-bc7a-410a-9ed9-d022efbdacc2" Then
                ' This is a string comparison, which for four-character weeks follows numeric
                ' order: "1830" turns the form green and selects AccountTransactions, while "1826"
                ' or "1801" does not.
                If txtWeekNo.Text > "1826" Then
                    Me.BackColor = Color.LightGreen
                    isNewTransactionsTable = True
                End If ' code dependant on new transctions table
            End If
        End If
    End Sub
End Class
