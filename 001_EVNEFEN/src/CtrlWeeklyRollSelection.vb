' Lets the user pick classes and a year-week code, then builds a flat weekly roll table and shows
' it through a Crystal Reports document in a modal viewer. Load fills the class list. The week
' text boxes validate input and set the shared fields SelectedWeek, SelectedWeek2,
' DisplayStartDate and isNewTransactionsTable. Print reads those fields to pick one of three
' builders: one over Transactions, one over AccountTransactions, or the check-list builder over a
' range of weeks. Each builder refills the shared dtReportDataTable with one row per child
' carrying seven day columns, and pads each class with filler rows to a multiple of six. A valid
' four-character week must be entered before printing, because the builders put SelectedWeek
' straight into their SQL.
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine

Public Class CtrlWeeklyRollSelection
    Inherits System.Windows.Forms.UserControl
    Implements IPrint

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Holds the class list table added at load; CreateBookingsTableForOasis declares a local of
    ''' the same name that hides this field inside that method.
    ''' </summary>
    Dim dsReportDataSet As New DataSet
    ''' <summary>
    ''' Replaced by a new typed table on every build and then passed to the report as its data
    ''' source, so it only ever holds the rows of the most recent print.
    ''' </summary>
    Dim dtReportDataTable As DataTable

    ''' <summary>
    ''' Empty whenever txtWeekNo does not hold a validated code; Print and PrintCheckListOnly refuse
    ''' to run while it is empty.
    ''' </summary>
    Dim SelectedWeek As String
    ''' <summary>
    ''' End of the check-list range; set only by the txtWeekNo2 handler after validation, and read
    ''' only by the check-list path.
    ''' </summary>
    Dim SelectedWeek2 As String
    ''' <summary>
    ''' Cleared on every edit of txtWeekNo and set again only when the week passes the "1826" test,
    ''' so Print always routes by the week currently typed.
    ''' </summary>
    Dim isNewTransactionsTable As Boolean

    ''' <summary>
    ''' Monday of the first week; the txtWeekNo2 handler reads it for the range label, so that label
    ''' is right only if the first week was entered before the second.
    ''' </summary>
    Dim DisplayStartDate As Date
    Dim DisplayEndDate As Date
#End Region

    ''' <summary>
    ''' Loads the classifications of the class type, sorted by name, into the list box. The builders
    ''' later read the "ID" or "ClassificationsGUID" column from each selected DataRowView, so the
    ''' select * must keep returning both columns.
    ''' </summary>
    Private Sub CtrlWeeklyRollSelection_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim dtList As DataTable

        dtList = Vars.gblDBConnector.GetDataTable("select * from Classifications where TypeID = " & TypeOfClassification.ClassType & " order by Name")
        dtList.TableName = "Class"
        ' The same table object is bound to the list below, so the list items are rows of this
        ' dataset table.
        dsReportDataSet.Tables.Add(dtList)

        lbClasses.DataSource = dtList
        lbClasses.DisplayMember = "Name"

        Me.BackColor = Color.LightGreen

    End Sub


    ''' <summary>
    ''' Validates the week, fills dtReportDataTable with the builder that matches the week, picks a
    ''' report layout, sets its text formulas and shows it modally.
    ''' </summary>
    Public Sub Print() Implements IPrint.Print

        ' Check-list mode runs its own validation, which also requires the second week, so it must
        ' branch off before the single-week check.
        If chkCheckListOnly.Checked Then
            PrintCheckListOnly()
            Exit Sub
        End If

        ' The query uses SelectedWeek, which the week box handler empties on each edit and sets
        ' again only after the text validates.
        If Len(txtWeekNo.Text) <> 4 Or SelectedWeek = "" Then
            MsgBox("Hey - Dont forget to enter a valid week number.", , "Week Number 1st")
            Exit Sub
        End If

        ' The flag comes from the week box handler: weeks that pass its test read
        ' AccountTransactions by GUID, and all others read Transactions by numeric ID.
        If isNewTransactionsTable Then
            CreateReportDataAccount()
        Else
            CreateReportData()
        End If

        Dim crBill As ReportDocument

        ' UCase makes the state test case-insensitive, so "qld" and "Qld" also select the extended
        ' layout.
        If UCase(clsCentreDetails.State) = "QLD" Then
            crBill = New crtWeeklyRollExtended
        Else
            crBill = New crtWeeklyRoll
        End If

        ' List format overrides either state-based choice, so the earlier assignment only matters
        ' when list format is off.
        If chkListFormat.Checked Then
            crBill = New crtWeeklyRollListFormat
        End If

        ' The data source is bound only after the builder has filled the table, because the report
        ' reads the rows that are present when it is bound.
        crBill.SetDataSource(dtReportDataTable)

        Dim dt As Date

        ' Monday of the entered week; Tuesday to Friday are that date plus 1 to 4 days. Each date
        ' is turned into text in the current culture's default date format and wrapped in single
        ' quotes so the formula is a string literal.
        dt = DateCheck(GetMondayDateFromYW(txtWeekNo.Text))

        crBill.DataDefinition.FormulaFields.Item("MondaysDate").Text = "'" & dt & "'"
        crBill.DataDefinition.FormulaFields.Item("TuesdaysDate").Text = "'" & DateAdd(DateInterval.Day, 1, dt) & "'"
        crBill.DataDefinition.FormulaFields.Item("WednesdaysDate").Text = "'" & DateAdd(DateInterval.Day, 2, dt) & "'"
        crBill.DataDefinition.FormulaFields.Item("ThursdaysDate").Text = "'" & DateAdd(DateInterval.Day, 3, dt) & "'"
        crBill.DataDefinition.FormulaFields.Item("FridaysDate").Text = "'" & DateAdd(DateInterval.Day, 4, dt) & "'"

        ' Doubling each single quote keeps the formula a valid string literal: a centre name
        ' O'Neil becomes 'O''Neil'.
        crBill.DataDefinition.FormulaFields.Item("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"

        If chkListFormat.Checked Then
            ' In list format the heading also carries the Monday-to-Sunday range shown in
            ' lblWeekEndingDate.
            crBill.DataDefinition.FormulaFields.Item("ReportSelection").Text = "' Week " & txtWeekNo.Text & "     " & lblWeekEndingDate.Text & "' "
        Else
            crBill.DataDefinition.FormulaFields.Item("ReportSelection").Text = "' Week " & txtWeekNo.Text & "'"
        End If

        ' Any exception raised while creating or showing the viewer only produces a message box;
        ' the report document is left as it is.
        Try
            Dim Report As New frmReportsViewer(crBill, "Weekly Roll")
            Report.ShowDialog()
            Report.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Builds and shows the check list across the range from the first to the second week. It needs
    ''' both validated weeks, because its query uses SelectedWeek and SelectedWeek2 as the ends of a
    ''' Between range.
    ''' </summary>
    Private Sub PrintCheckListOnly()
        ' Only the first box's length is tested here; the second week counts as valid only through
        ' SelectedWeek2, which its handler sets after validation.
        If Len(txtWeekNo.Text) <> 4 Or SelectedWeek = "" Or SelectedWeek2 = "" Then
            MsgBox("Hey - Dont forget to enter a valid week number.", , "Week Number ")
            Exit Sub
        End If

        CreateReportDataForCheckList()

        Dim crBill As ReportDocument

        crBill = New crtWeeklyRollCheckList

        crBill.SetDataSource(dtReportDataTable)

        ' Recomputed from the first week so the shared field matches the start of the range even
        ' if the boxes were edited out of order.
        DisplayStartDate = DateCheck(GetMondayDateFromYW(txtWeekNo.Text))

        ' The columns get fixed weekday names rather than dates, because one output row can
        ' combine bookings from several weeks.
        crBill.DataDefinition.FormulaFields.Item("MondaysDate").Text = "'Monday'"
        crBill.DataDefinition.FormulaFields.Item("TuesdaysDate").Text = "'Tuesday'"
        crBill.DataDefinition.FormulaFields.Item("WednesdaysDate").Text = "'Wednesday'"
        crBill.DataDefinition.FormulaFields.Item("ThursdaysDate").Text = "'Thursday'"
        crBill.DataDefinition.FormulaFields.Item("FridaysDate").Text = "'Friday'"

        crBill.DataDefinition.FormulaFields.Item("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"

        ' Uses the range label that the txtWeekNo2 handler last wrote, which runs from the first
        ' week's Monday to the second week's Sunday.
        crBill.DataDefinition.FormulaFields.Item("ReportSelection").Text = "'  " & lblWeekEndingDate.Text & "'"

        Try
            Dim Report As New frmReportsViewer(crBill, "Weekly Check List")
            Report.ShowDialog()
            Report.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Clears the selection on every keystroke and sets it again only once the text is at least
    ''' four characters long and passes ValidateYearWeek. Partial input therefore always leaves
    ''' SelectedWeek empty, and Print refuses to run.
    ''' </summary>
    Private Sub txtWeekNo_TextChanged(sender As Object, e As EventArgs) Handles txtWeekNo.TextChanged

        SelectedWeek = ""
        isNewTransactionsTable = False
        If txtWeekNo.Text.Length > 3 Then
            If Not clsYearWeekDates.ValidateYearWeek(txtWeekNo.Text) Then
                MsgBox("Not a Valid Week Number", , "Year Week Number")
                lblWeekEndingDate.Text = ""
                Exit Sub
            End If

            ' The label runs from Monday to Monday plus 6 days, that is, the Sunday that ends the
            ' same week.
            DisplayStartDate = DateCheck(GetMondayDateFromYW(txtWeekNo.Text))
            lblWeekEndingDate.Text = DisplayStartDate & " - " & DateAdd(DateInterval.Day, 6, DisplayStartDate)

            SelectedWeek = txtWeekNo.Text

            ' The week is compared as text; for four-digit codes this follows numeric order, so
            ' "1901" passes and "1752" does not. RunOldReports must also return False for the
            ' account-based builder to be used.
            If txtWeekNo.Text > "1826" And RunOldReports() = False Then
                If txtWeekNo.Text > "1826" Then
                    Me.BackColor = Color.LightGreen
                    isNewTransactionsTable = True
                End If
            End If


        End If

    End Sub

    ''' <summary>
    ''' Validates the second week the same way as the first and relabels the range from
    ''' DisplayStartDate to the Sunday of this week. The label is not checked for order: with the
    ''' later week typed first, the Between query in CreateReportDataForCheckList gets its bounds
    ''' reversed and returns no rows.
    ''' </summary>
    Private Sub txtWeekNo2_TextChanged(sender As Object, e As EventArgs) Handles txtWeekNo2.TextChanged

        SelectedWeek2 = ""
        If txtWeekNo2.Text.Length > 3 Then
            If Not clsYearWeekDates.ValidateYearWeek(txtWeekNo2.Text) Then
                MsgBox("Not a Valid Week Number", , "Year Week Number")
                lblWeekEndingDate.Text = ""
                Exit Sub
            End If

            DisplayEndDate = DateCheck(GetMondayDateFromYW(txtWeekNo2.Text))
            lblWeekEndingDate.Text = DisplayStartDate & " - " & DateAdd(DateInterval.Day, 6, DisplayEndDate)

            SelectedWeek2 = txtWeekNo2.Text

        End If

    End Sub
    ''' <summary>
    ''' Builds sign-on sheet rows from Transactions for the selected week and classes. It keeps one
    ''' pending row per child, marks the days that child is booked and pads each class to a multiple
    ''' of six rows, with an optional extra blank page. Its output matches CreateReportDataAccount
    ''' in shape, but it keys children by numeric ID and takes the day from DayOfWeekNo.
    ''' </summary>
    Private Sub CreateReportData()

        ' Page size used for padding. With 8 children, 6 - (8 Mod 6) = 4 fillers bring the class
        ' to 12 rows. With exactly 6 children, 6 - 0 = 6, so a full page of fillers is still
        ' added.
        Dim NoOfChildrenPerPage As Integer = 6
        Dim childCounter As Integer = 0
        Dim NoOfBlankLinesToPrint As Integer = 0
        Dim YearWeekSelected As String = ""
        Dim strFilter As String = ""
        Dim chldDOB As Date = Nothing
        Dim MondaysDate As Date = GetMondayDateFromYW(txtWeekNo.Text)
        Dim WhereClause As String = ""

        ' Age ordering applies only when list format is also on, and because DOB comes before the
        ' class name it sorts across all classes, not within each class.
        If chkAge.Checked AndAlso chkListFormat.Checked Then
            WhereClause = " ORDER BY Children.DOB Desc, Classifications.Name, Children.Surname, Children.Firstname  "
        Else
            WhereClause = " ORDER BY Classifications.Name, Children.Surname, Children.Firstname  "
        End If


        ' Builds a comma-separated list of numeric class IDs for the IN clause. The trailing comma
        ' is trimmed next, and an empty selection becomes "0" so the clause stays valid SQL.
        For Each lbClass As DataRowView In lbClasses.SelectedItems
            YearWeekSelected = YearWeekSelected & lbClass("ID") & ","
        Next

        YearWeekSelected = YearWeekSelected.TrimEnd(",") 'here's the trim of last char
        If YearWeekSelected = "" Then
            MsgBox("No Selected Class", , "No Classes have been selected")
            YearWeekSelected = "0"
        End If

        strFilter = strFilter & " ClassID in (" & YearWeekSelected & ")"

        Dim KidId As Long = 0
        ' "New" marks that no class has been seen yet. After that, the field holds the class name
        ' plus " Weekly Sign On Sheet", which is compared with the same text built from each row.
        Dim ClassName As String = "New"

        dtReportDataTable = New DataTable
        ' Replaces the plain table with the typed WeeklyRoll table, whose NewRow results can be
        ' cast to WeeklyRollRow below.
        dtReportDataTable = New dsReportsRolls.WeeklyRollDataTable()

        ' The query joins Children to Transactions, Sessions and Classifications for entries of
        ' type 2 in the selected week for the chosen classes and for children whose Visible flag
        ' equals -1. The ORDER BY keeps each child's rows next to each other, which the grouping
        ' loop depends on.
        Dim strSQL As String = " SELECT Transactions.YearWeek, Transactions.EntryType, Transactions.EntryID, Transactions.TransDate, Transactions.DayOfWeekNo, " & _
                                " Classifications.Name as ClassName, Classifications.ID as ClassID, Classifications.Comments as ClassMessage, " & _
                                " Classifications.Name, Surname & '  ' & Firstname AS ChildsFullName, Children.ID as ChildID, Children.DOB as ChildDOB " & _
                                " FROM Children INNER JOIN ((Transactions INNER JOIN Sessions ON Transactions.EntryID = Sessions.ID) INNER JOIN Classifications ON Sessions.ClassID = Classifications.ID) ON Children.ID = Transactions.ChildID " & _
                                " WHERE Transactions.EntryType = 2 and Transactions.YearWeek = '" & SelectedWeek & "' " & _
                                " and " & strFilter & " and Children.Visible = -1 " & WhereClause

        Dim dt As DataTable = Vars.gblDBConnector.GetDataTable(strSQL)

        ' Row being filled for the current child; it stays detached until the next child or class
        ' starts, or until the loop ends.
        Dim rowB As dsReportsRolls.WeeklyRollRow = dtReportDataTable.NewRow() 'The Main Entry

        Dim rowF As dsReportsRolls.WeeklyRollRow = dtReportDataTable.NewRow() 'The Filler

        Dim NoOfBlankLines As Integer

        ' A change of ChildID starts a new output row, and only then is the class checked for a
        ' change. One child's several transaction rows therefore fold into a single row.
        For Each row As DataRow In dt.Rows

            If KidId <> row("ChildID") Then
                If ClassName <> row("ClassName") & " Weekly Sign On Sheet" Then
                    ' On the very first row rowB is still the empty initial row, so the "New"
                    ' check skips both the flush and the padding.
                    If ClassName <> "New" Then
                        'Start of a new class... add filler+balnk lines
                        dtReportDataTable.Rows.Add(rowB) 'Add the last child record for the previosu class/age

                        KidId = 0 ' reset for the next class

                        ' childCounter is 0 only if no child has been counted since the last
                        ' reset, and in that case padding is skipped.
                        If childCounter > 0 Then 'Need to blank pad - Count Of Child Entries <> Multiple Of Maximum Children Allowed

                            NoOfBlankLines = NoOfChildrenPerPage - (childCounter Mod NoOfChildrenPerPage)     'Work out many blank lines needed.

                            ' List format prints a continuous list, so no padding is added.
                            If chkListFormat.Checked Then
                                NoOfBlankLines = 0
                            End If

                            Do While NoOfBlankLines > 0
                                rowF = dtReportDataTable.NewRow()

                                ' Filler rows take the previous class's name, because ClassName is
                                ' only moved to the new class after padding, so they print under
                                ' the heading of the class they finish.
                                rowF("ClassName") = ClassName

                                rowF("ChildsFullName") = " "
                                rowF("AttendedSun") = "True"
                                rowF("AttendedMon") = "True"
                                rowF("AttendedTue") = "True"
                                rowF("AttendedWed") = "True"
                                rowF("AttendedThu") = "True"
                                rowF("AttendedFri") = "True"
                                rowF("AttendedSat") = "True"

                                dtReportDataTable.Rows.Add(rowF)
                                NoOfBlankLines = NoOfBlankLines - 1
                            Loop

                            childCounter = 0 'New Class - so reset for next time

                            ' An extra six filler rows give the finished class a further blank
                            ' page.
                            If chkBlankPage.Checked Then

                                'Add Blank Page
                                NoOfBlankLines = NoOfChildrenPerPage
                                Do While NoOfBlankLines > 0
                                    rowF = dtReportDataTable.NewRow()
                                    rowF("ClassName") = ClassName

                                    rowF("ChildsFullName") = " "
                                    rowF("AttendedSun") = "True"
                                    rowF("AttendedMon") = "True"
                                    rowF("AttendedTue") = "True"
                                    rowF("AttendedWed") = "True"
                                    rowF("AttendedThu") = "True"
                                    rowF("AttendedFri") = "True"
                                    rowF("AttendedSat") = "True"
                                    dtReportDataTable.Rows.Add(rowF)
                                    NoOfBlankLines = NoOfBlankLines - 1
                                Loop

                            End If
                        End If
                    End If

                    ' The class name is updated only after the previous class has been padded, so
                    ' the fillers above keep the old name.
                    ClassName = row("ClassName") & " Weekly Sign On Sheet"
                End If

                ' Within the same class, a new child means the previous child's row is complete.
                ' KidId starts at 0, so nothing is added before the first child.
                If KidId > 0 Then dtReportDataTable.Rows.Add(rowB)

                rowB = dtReportDataTable.NewRow()
                rowB("ClassName") = row("ClassName") & " Weekly Sign On Sheet"
                rowB("ClassMessage") = row("ClassMessage")
                rowB("ChildsFullName") = row("ChildsFullName")
                rowB("YearWeek") = row("YearWeek")
                rowB("ChildID") = row("ChildID")
                ' The slashes in the format are escaped so they print literally instead of as the
                ' culture's date separator. The age is computed against the Monday of the selected
                ' week.
                chldDOB = DateCheck(row("ChildDOB"))
                rowB("ChildDOB") = Format(chldDOB, "dd\/MM\/yy")
                rowB("ChildAge") = CalcAge(chldDOB, MondaysDate)
                KidId = row("ChildID")
                rowB("AttendedSun") = "False"
                rowB("AttendedMon") = "False"
                rowB("AttendedTue") = "False"
                rowB("AttendedWed") = "False"
                rowB("AttendedThu") = "False"
                rowB("AttendedFri") = "False"
                rowB("AttendedSat") = "False"

                ' Counts the distinct children in the current class; the padding arithmetic
                ' depends on this count.
                childCounter = childCounter + 1

            End If

            ' DayOfWeekNo runs 1 = Sunday through 7 = Saturday. Any other value marks no day, and
            ' every transaction row for the child can mark a further day.
            Dim bookedDayIs As Long = NumCheck(row("DayOfWeekNo"))

            Select Case bookedDayIs
                Case 1
                    rowB("AttendedSun") = "True"
                Case 2
                    rowB("AttendedMon") = "True"
                Case 3
                    rowB("AttendedTue") = "True"
                Case 4
                    rowB("AttendedWed") = "True"
                Case 5
                    rowB("AttendedThu") = "True"
                Case 6
                    rowB("AttendedFri") = "True"
                Case 7
                    rowB("AttendedSat") = "True"
            End Select

        Next

        ' Flushes the last child, which the loop never reaches because no later row follows it.
        If KidId > 0 Then dtReportDataTable.Rows.Add(rowB)

        'Sort out final page line blanks and fillers for last class/age needed.

        NoOfBlankLines = NoOfChildrenPerPage - (childCounter Mod NoOfChildrenPerPage)     'Work out many blank lines needed.
        ' The final class is padded in the same way. With no query rows at all, childCounter is 0
        ' and ClassName is still "New", so six fillers named "New" are added unless list format is
        ' on.
        If chkListFormat.Checked Then
            NoOfBlankLines = 0
        End If

        Do While NoOfBlankLines > 0
            rowF = dtReportDataTable.NewRow()
            rowF("ClassName") = ClassName
            rowF("AttendedSun") = "True"
            rowF("AttendedMon") = "True"
            rowF("AttendedTue") = "True"
            rowF("AttendedWed") = "True"
            rowF("AttendedThu") = "True"
            rowF("AttendedFri") = "True"
            rowF("AttendedSat") = "True"
            ' Only these trailing fillers also blank the date-of-birth and age fields.
            rowF("ChildDOB") = " "
            rowF("ChildAge") = " "
            dtReportDataTable.Rows.Add(rowF)
            NoOfBlankLines = NoOfBlankLines - 1
        Loop

        ' Optional blank page after the final class, built through rowB because the last child row
        ' has already been added.
        If chkBlankPage.Checked Then

            'Add Last Blank Page
            NoOfBlankLines = NoOfChildrenPerPage
            Do While NoOfBlankLines > 0
                rowB = dtReportDataTable.NewRow()
                rowB("ClassName") = ClassName

                rowB("ChildsFullName") = " "
                rowB("AttendedSun") = "True"
                rowB("AttendedMon") = "True"
                rowB("AttendedTue") = "True"
                rowB("AttendedWed") = "True"
                rowB("AttendedThu") = "True"
                rowB("AttendedFri") = "True"
                rowB("AttendedSat") = "True"
                rowF("ChildDOB") = " "
                rowF("ChildAge") = " "
                dtReportDataTable.Rows.Add(rowB)
                NoOfBlankLines = NoOfBlankLines - 1
            Loop

        End If
    End Sub
    ''' <summary>
    ''' Builds the same sign-on sheet from AccountTransactions, keyed by GUIDs. It reads the weekday
    ''' from TransDate, and a booking flagged Absent marks its day "(A)" instead of "True". The
    ''' grouping, flushing and padding follow the same rules as CreateReportData.
    ''' </summary>
    Private Sub CreateReportDataAccount()

        Dim NoOfChildrenPerPage As Integer = 6
        Dim childCounter As Integer = 0
        Dim NoOfBlankLinesToPrint As Integer = 0
        Dim YearWeekSelected As String = ""
        Dim strFilter As String = ""
        Dim chldDOB As Date = Nothing
        Dim MondaysDate As Date = GetMondayDateFromYW(txtWeekNo.Text)
        Dim WhereClause As String = ""

        ' Here the age order sorts within each class and applies whenever chkAge is checked. That
        ' box is hidden outside list format but keeps its checked state.
        If chkAge.Checked Then
            WhereClause = " ORDER BY Classifications.Name, Children.DOB Desc, Children.Surname, Children.Firstname  "
        Else
            WhereClause = " ORDER BY Classifications.Name, Children.Surname, Children.Firstname  "
        End If


        ' GUIDs are quoted as text literals; an empty selection becomes '0' so the IN clause still
        ' parses.
        For Each lbClass As DataRowView In lbClasses.SelectedItems
            YearWeekSelected = YearWeekSelected & "'" & lbClass("ClassificationsGUID") & "'" & ","
        Next

        YearWeekSelected = YearWeekSelected.TrimEnd(",") 'here's the trim of last char
        If YearWeekSelected = "" Then
            MsgBox("No Selected Class", , "No Classes have been selected")
            YearWeekSelected = "'0'"
        End If

        strFilter = strFilter & " ClassGuid in (" & YearWeekSelected & ")"

        ' The empty-GUID string marks that no child is pending, much as 0 does in the numeric
        ' builder.
        Dim KidId As String = Guid.Empty.ToString
        Dim ClassName As String = "New"

        dtReportDataTable = New DataTable
        dtReportDataTable = New dsReportsRolls.WeeklyRollDataTable()

        ' The query has the same join shape as the numeric builder but uses GUID keys and also
        ' returns the Absent flag and the transaction date.
        Dim strSQL As String = " SELECT AccountTransactions.YearWeek, AccountTransactions.EntryType, AccountTransactions.EntryGuid, AccountTransactions.TransDate, AccountTransactions.Absent, " & _
                                " Classifications.Name as ClassName, Classifications.ClassificationsGuid as ClassGuid, Classifications.Comments as ClassMessage, " & _
                                " Classifications.Name, Surname & '  ' & Firstname AS ChildsFullName, Children.ChildrenGuid as ChildGuid, Children.DOB as ChildDOB " & _
                                " FROM Children INNER JOIN ((AccountTransactions INNER JOIN Sessions ON AccountTransactions.EntryGuid = Sessions.SessionsGuid) INNER JOIN Classifications ON Sessions.ClassGuid = Classifications.ClassificationsGuid) ON Children.ChildrenGuid = AccountTransactions.ChildGuid " & _
                                " WHERE AccountTransactions.EntryType = 2 and AccountTransactions.YearWeek = '" & SelectedWeek & "' " & _
                                " and " & strFilter & " and Children.Visible = -1 " & WhereClause


        Dim dt As DataTable = Vars.gblDBConnector.GetDataTable(strSQL)

        Dim rowB As dsReportsRolls.WeeklyRollRow = dtReportDataTable.NewRow() 'The Main Entry

        Dim rowF As dsReportsRolls.WeeklyRollRow = dtReportDataTable.NewRow() 'The Filler

        Dim NoOfBlankLines As Integer

        For Each row As DataRow In dt.Rows

            ' The pending child is compared with this row's ChildGuid; a change starts a new
            ' output row.
            If KidId <> row("ChildGuid") Then
                If ClassName <> row("ClassName") & " Weekly Sign On Sheet" Then
                    If ClassName <> "New" Then
                        'Start of a new class... add filler+balnk lines
                        dtReportDataTable.Rows.Add(rowB) 'Add the last child record for the previosu class/age
                        ' Resets to the marker so the Select Case below does not add the same row
                        ' a second time.
                        KidId = Guid.Empty.ToString

                        If childCounter > 0 Then 'Need to blank pad - Count Of Child Entries <> Multiple Of Maximum Children Allowed

                            NoOfBlankLines = NoOfChildrenPerPage - (childCounter Mod NoOfChildrenPerPage)     'Work out many blank lines needed.

                            If chkListFormat.Checked Then
                                NoOfBlankLines = 0
                            End If

                            Do While NoOfBlankLines > 0
                                rowF = dtReportDataTable.NewRow()

                                rowF("ClassName") = ClassName

                                rowF("ChildsFullName") = " "
                                rowF("AttendedSun") = "True"
                                rowF("AttendedMon") = "True"
                                rowF("AttendedTue") = "True"
                                rowF("AttendedWed") = "True"
                                rowF("AttendedThu") = "True"
                                rowF("AttendedFri") = "True"
                                rowF("AttendedSat") = "True"

                                dtReportDataTable.Rows.Add(rowF)
                                NoOfBlankLines = NoOfBlankLines - 1
                            Loop

                            childCounter = 0 'New Class - so reset for next time

                            If chkBlankPage.Checked Then

                                'Add Blank Page
                                NoOfBlankLines = NoOfChildrenPerPage
                                Do While NoOfBlankLines > 0
                                    rowF = dtReportDataTable.NewRow()
                                    rowF("ClassName") = ClassName

                                    rowF("ChildsFullName") = " "
                                    rowF("AttendedSun") = "True"
                                    rowF("AttendedMon") = "True"
                                    rowF("AttendedTue") = "True"
                                    rowF("AttendedWed") = "True"
                                    rowF("AttendedThu") = "True"
                                    rowF("AttendedFri") = "True"
                                    rowF("AttendedSat") = "True"
                                    dtReportDataTable.Rows.Add(rowF)
                                    NoOfBlankLines = NoOfBlankLines - 1
                                Loop

                            End If
                        End If
                    End If

                    ClassName = row("ClassName") & " Weekly Sign On Sheet"
                End If

                ' The empty Case adds nothing while the marker is in place; any real GUID means a
                ' finished child row is waiting to be added.
                Select Case KidId
                    Case Guid.Empty.ToString
                    Case Else
                        dtReportDataTable.Rows.Add(rowB)
                End Select

                rowB = dtReportDataTable.NewRow()
                rowB("ClassName") = row("ClassName") & " Weekly Sign On Sheet"
                rowB("ClassMessage") = row("ClassMessage")
                rowB("ChildsFullName") = row("ChildsFullName")
                rowB("YearWeek") = row("YearWeek")
                ' ChildID receives the GUID value here, not a number.
                rowB("ChildID") = row("ChildGuid")
                chldDOB = DateCheck(row("ChildDOB"))
                rowB("ChildDOB") = Format(chldDOB, "dd\/MM\/yy")
                rowB("ChildAge") = CalcAge(chldDOB, MondaysDate)
                KidId = row("ChildGuid")
                rowB("AttendedSun") = "False"
                rowB("AttendedMon") = "False"
                rowB("AttendedTue") = "False"
                rowB("AttendedWed") = "False"
                rowB("AttendedThu") = "False"
                rowB("AttendedFri") = "False"
                rowB("AttendedSat") = "False"

                childCounter = childCounter + 1

            End If

            'get day of week
            Dim datTransDate As Date
            ' TransDate is converted to text and parsed back in the current culture. If parsing
            ' fails, the date stays DateTime.MinValue, which falls on a Monday, so that row marks
            ' Monday.
            Date.TryParse(row("TransDate"), datTransDate)

            Select Case datTransDate.DayOfWeek
                Case DayOfWeek.Monday
                    ' A later transaction row for the same weekday overwrites an earlier one, so
                    ' the last row in query order decides between "(A)" and "True".
                    rowB("AttendedMon") = IIf(BoolCheck(row("Absent")), "(A)", "True")
                Case DayOfWeek.Tuesday
                    rowB("AttendedTue") = IIf(BoolCheck(row("Absent")), "(A)", "True")
                Case DayOfWeek.Wednesday
                    rowB("AttendedWed") = IIf(BoolCheck(row("Absent")), "(A)", "True")
                Case DayOfWeek.Thursday
                    rowB("AttendedThu") = IIf(BoolCheck(row("Absent")), "(A)", "True")
                Case DayOfWeek.Friday
                    rowB("AttendedFri") = IIf(BoolCheck(row("Absent")), "(A)", "True")
                Case DayOfWeek.Saturday
                    rowB("AttendedSat") = IIf(BoolCheck(row("Absent")), "(A)", "True")
                Case DayOfWeek.Sunday
                    rowB("AttendedSun") = IIf(BoolCheck(row("Absent")), "(A)", "True")
            End Select

        Next

        ' Adds the final pending child unless no child was ever read.
        Select Case KidId
            Case Guid.Empty.ToString
            Case Else
                dtReportDataTable.Rows.Add(rowB)
        End Select

        'Sort out final page line blanks and fillers for last class/age needed.

        NoOfBlankLines = NoOfChildrenPerPage - (childCounter Mod NoOfChildrenPerPage)     'Work out many blank lines needed.
        ' Pads the final class; when no rows come back, the same six "New" fillers appear as in
        ' the numeric builder.
        If chkListFormat.Checked Then
            NoOfBlankLines = 0
        End If

        Do While NoOfBlankLines > 0
            rowF = dtReportDataTable.NewRow()
            rowF("ClassName") = ClassName
            rowF("AttendedSun") = "True"
            rowF("AttendedMon") = "True"
            rowF("AttendedTue") = "True"
            rowF("AttendedWed") = "True"
            rowF("AttendedThu") = "True"
            rowF("AttendedFri") = "True"
            rowF("AttendedSat") = "True"
            rowF("ChildDOB") = " "
            rowF("ChildAge") = " "
            dtReportDataTable.Rows.Add(rowF)
            NoOfBlankLines = NoOfBlankLines - 1
        Loop

        ' Optional blank page after the final class.
        If chkBlankPage.Checked Then

            'Add Last Blank Page
            NoOfBlankLines = NoOfChildrenPerPage
            Do While NoOfBlankLines > 0
                rowB = dtReportDataTable.NewRow()
                rowB("ClassName") = ClassName

                rowB("ChildsFullName") = " "
                rowB("AttendedSun") = "True"
                rowB("AttendedMon") = "True"
                rowB("AttendedTue") = "True"
                rowB("AttendedWed") = "True"
                rowB("AttendedThu") = "True"
                rowB("AttendedFri") = "True"
                rowB("AttendedSat") = "True"
                rowF("ChildDOB") = " "
                rowF("ChildAge") = " "
                dtReportDataTable.Rows.Add(rowB)
                NoOfBlankLines = NoOfBlankLines - 1
            Loop

        End If
    End Sub

    ''' <summary>
    ''' Builds the check list over every week from SelectedWeek to SelectedWeek2, labelled " Weekly
    ''' Check List". All weeks for one child fold into one row, so a weekday column is marked when
    ''' any week in the range has a booking on it. Rows are ordered by TransDate within each child,
    ''' so the latest week's Absent flag decides whether a day shows "(A)".
    ''' </summary>
    Private Sub CreateReportDataForCheckList()

        Dim NoOfChildrenPerPage As Integer = 6
        Dim childCounter As Integer = 0
        Dim NoOfBlankLinesToPrint As Integer = 0
        Dim YearWeekSelected As String = ""
        Dim strFilter As String = ""
        Dim chldDOB As Date = Nothing
        ' Ages are measured against the Monday of the first week in the range.
        Dim MondaysDate As Date = GetMondayDateFromYW(txtWeekNo.Text)
        Dim WhereClause As String = ""

        ' No age option here; TransDate is added as the last sort key so each child's bookings
        ' arrive in date order.
        WhereClause = " ORDER BY Classifications.Name, Children.Surname, Children.Firstname, AccountTransactions.TransDate  "

        For Each lbClass As DataRowView In lbClasses.SelectedItems
            YearWeekSelected = YearWeekSelected & "'" & lbClass("ClassificationsGUID") & "'" & ","
        Next

        YearWeekSelected = YearWeekSelected.TrimEnd(",") 'here's the trim of last char
        If YearWeekSelected = "" Then
            MsgBox("No Selected Class", , "No Classes have been selected")
            YearWeekSelected = "'0'"
        End If

        strFilter = strFilter & " ClassGuid in (" & YearWeekSelected & ")"

        Dim KidId As String = Guid.Empty.ToString
        Dim ClassName As String = "New"

        dtReportDataTable = New DataTable
        dtReportDataTable = New dsReportsRolls.WeeklyRollDataTable()

        ' YearWeek is compared as text by Between, which follows numeric order only while both
        ' codes have the same number of digits; Visible is compared with True in this query.
        Dim strSQL As String = " SELECT AccountTransactions.YearWeek, AccountTransactions.EntryType, AccountTransactions.EntryGuid, AccountTransactions.TransDate, AccountTransactions.Absent, " & _
                                " Classifications.Name as ClassName, Classifications.ClassificationsGuid as ClassGuid, Classifications.Comments as ClassMessage, " & _
                                " Classifications.Name, Surname & '  ' & Firstname AS ChildsFullName, Children.ChildrenGuid as ChildGuid, Children.DOB as ChildDOB " & _
                                " FROM Children INNER JOIN ((AccountTransactions INNER JOIN Sessions ON AccountTransactions.EntryGuid = Sessions.SessionsGuid) INNER JOIN Classifications ON Sessions.ClassGuid = Classifications.ClassificationsGuid) ON Children.ChildrenGuid = AccountTransactions.ChildGuid " & _
                                $" WHERE AccountTransactions.EntryType = 2 and AccountTransactions.YearWeek Between '{SelectedWeek}' and  '{SelectedWeek2}'  " & _
                                " and " & strFilter & " and Children.Visible = True " & WhereClause


        Dim dt As DataTable = Vars.gblDBConnector.GetDataTable(strSQL)

        Dim rowB As dsReportsRolls.WeeklyRollRow = dtReportDataTable.NewRow() 'The Main Entry

        Dim rowF As dsReportsRolls.WeeklyRollRow = dtReportDataTable.NewRow() 'The Filler

        Dim NoOfBlankLines As Integer

        For Each row As DataRow In dt.Rows

            If KidId <> row("ChildGuid") Then
                ' A class change is detected against the same suffixed name that is stored in
                ' ClassName.
                If ClassName <> row("ClassName") & " Weekly Check List" Then
                    If ClassName <> "New" Then
                        'Start of a new class... add filler+balnk lines
                        dtReportDataTable.Rows.Add(rowB) 'Add the last child record for the previosu class/age
                        ' Resets to the marker so the finished child is not added twice.
                        KidId = Guid.Empty.ToString

                        If childCounter > 0 Then 'Need to blank pad - Count Of Child Entries <> Multiple Of Maximum Children Allowed

                            NoOfBlankLines = NoOfChildrenPerPage - (childCounter Mod NoOfChildrenPerPage)     'Work out many blank lines needed.

                            If chkListFormat.Checked Then
                                NoOfBlankLines = 0
                            End If

                            Do While NoOfBlankLines > 0
                                rowF = dtReportDataTable.NewRow()

                                rowF("ClassName") = ClassName

                                rowF("ChildsFullName") = " "
                                rowF("AttendedSun") = "True"
                                rowF("AttendedMon") = "True"
                                rowF("AttendedTue") = "True"
                                rowF("AttendedWed") = "True"
                                rowF("AttendedThu") = "True"
                                rowF("AttendedFri") = "True"
                                rowF("AttendedSat") = "True"

                                dtReportDataTable.Rows.Add(rowF)
                                NoOfBlankLines = NoOfBlankLines - 1
                            Loop

                            childCounter = 0 'New Class - so reset for next time

                            If chkBlankPage.Checked Then

                                'Add Blank Page
                                NoOfBlankLines = NoOfChildrenPerPage
                                Do While NoOfBlankLines > 0
                                    rowF = dtReportDataTable.NewRow()
                                    rowF("ClassName") = ClassName

                                    rowF("ChildsFullName") = " "
                                    rowF("AttendedSun") = "True"
                                    rowF("AttendedMon") = "True"
                                    rowF("AttendedTue") = "True"
                                    rowF("AttendedWed") = "True"
                                    rowF("AttendedThu") = "True"
                                    rowF("AttendedFri") = "True"
                                    rowF("AttendedSat") = "True"
                                    dtReportDataTable.Rows.Add(rowF)
                                    NoOfBlankLines = NoOfBlankLines - 1
                                Loop

                            End If
                        End If
                    End If

                    ClassName = row("ClassName") & " Weekly Check List"
                End If

                ' Adds the previous child's row only when a real GUID is pending.
                Select Case KidId
                    Case Guid.Empty.ToString
                    Case Else
                        dtReportDataTable.Rows.Add(rowB)
                End Select

                rowB = dtReportDataTable.NewRow()
                rowB("ClassName") = row("ClassName") & " Weekly Check List"
                rowB("ClassMessage") = row("ClassMessage")
                rowB("ChildsFullName") = row("ChildsFullName")
                rowB("YearWeek") = row("YearWeek")
                rowB("ChildID") = row("ChildGuid")
                chldDOB = DateCheck(row("ChildDOB"))
                rowB("ChildDOB") = Format(chldDOB, "dd\/MM\/yy")
                rowB("ChildAge") = CalcAge(chldDOB, MondaysDate)
                ' A child booked in several weeks of the range keeps this one row, because the
                ' query orders by name before TransDate.
                KidId = row("ChildGuid")
                rowB("AttendedSun") = "False"
                rowB("AttendedMon") = "False"
                rowB("AttendedTue") = "False"
                rowB("AttendedWed") = "False"
                rowB("AttendedThu") = "False"
                rowB("AttendedFri") = "False"
                rowB("AttendedSat") = "False"

                childCounter = childCounter + 1

            End If

            'get day of week
            Dim datTransDate As Date
            ' Text round trip through the current culture; failed parses leave MinValue, a Monday.
            Date.TryParse(row("TransDate"), datTransDate)

            Select Case datTransDate.DayOfWeek
                Case DayOfWeek.Monday
                    ' Absent rows mark "(A)"; a later week's row for the same weekday overwrites
                    ' the mark from an earlier week.
                    rowB("AttendedMon") = IIf(BoolCheck(row("Absent")), "(A)", "True")
                Case DayOfWeek.Tuesday
                    rowB("AttendedTue") = IIf(BoolCheck(row("Absent")), "(A)", "True")
                Case DayOfWeek.Wednesday
                    rowB("AttendedWed") = IIf(BoolCheck(row("Absent")), "(A)", "True")
                Case DayOfWeek.Thursday
                    rowB("AttendedThu") = IIf(BoolCheck(row("Absent")), "(A)", "True")
                Case DayOfWeek.Friday
                    rowB("AttendedFri") = IIf(BoolCheck(row("Absent")), "(A)", "True")
                Case DayOfWeek.Saturday
                    rowB("AttendedSat") = IIf(BoolCheck(row("Absent")), "(A)", "True")
                Case DayOfWeek.Sunday
                    rowB("AttendedSun") = IIf(BoolCheck(row("Absent")), "(A)", "True")
            End Select

        Next

        ' Adds the final pending child unless no child was ever read.
        Select Case KidId
            Case Guid.Empty.ToString
            Case Else
                dtReportDataTable.Rows.Add(rowB)
        End Select

        'Sort out final page line blanks and fillers for last class/age needed.

        NoOfBlankLines = NoOfChildrenPerPage - (childCounter Mod NoOfChildrenPerPage)     'Work out many blank lines needed.
        If chkListFormat.Checked Then
            NoOfBlankLines = 0
        End If

        ' The trailing fillers of this report use ". " as the name, unlike the blank name used
        ' elsewhere.
        Do While NoOfBlankLines > 0
            rowF = dtReportDataTable.NewRow()
            rowF("ClassName") = ClassName
            rowF("ChildsFullName") = ". "
            rowF("AttendedSun") = "True"
            rowF("AttendedMon") = "True"
            rowF("AttendedTue") = "True"
            rowF("AttendedWed") = "True"
            rowF("AttendedThu") = "True"
            rowF("AttendedFri") = "True"
            rowF("AttendedSat") = "True"
            rowF("ChildDOB") = " "
            rowF("ChildAge") = " "
            dtReportDataTable.Rows.Add(rowF)
            NoOfBlankLines = NoOfBlankLines - 1
        Loop

        ' Optional blank page after the final class, built through rowB.
        If chkBlankPage.Checked Then

            'Add Last Blank Page
            NoOfBlankLines = NoOfChildrenPerPage
            Do While NoOfBlankLines > 0
                rowB = dtReportDataTable.NewRow()
                rowB("ClassName") = ClassName

                rowB("ChildsFullName") = " "
                rowB("AttendedSun") = "True"
                rowB("AttendedMon") = "True"
                rowB("AttendedTue") = "True"
                rowB("AttendedWed") = "True"
                rowB("AttendedThu") = "True"
                rowB("AttendedFri") = "True"
                rowB("AttendedSat") = "True"
                rowF("ChildDOB") = " "
                rowF("ChildAge") = " "
                dtReportDataTable.Rows.Add(rowB)
                NoOfBlankLines = NoOfBlankLines - 1
            Loop

        End If
    End Sub
    ''' <summary>
    ''' Opens its own connection with gblConnectionString and loads the KMOasis table into a local
    ''' dataset under the name WeeklyBookings. It then adds one new row per row of
    ''' dtReportDataTable, and an adapter whose insert command is generated by OleDbCommandBuilder
    ''' writes those rows back.
    ''' </summary>
    Private Sub CreateBookingsTableForOasis()

        Dim sBookingTableName As String = "WeeklyBookings"
        Dim dsReportDataSet As DataSet

        Using oleDbConnection1 As OleDbConnection = New OleDbConnection(gblConnectionString)
            ' The command builder derives its commands from this single-table select, so the
            ' select must keep returning the table's key columns.
            Using oleDbDataAdapter1 As OleDbDataAdapter = New OleDbDataAdapter("Select * From KMOasis", oleDbConnection1)
                Using oleDbCommand As OleDbCommandBuilder = New OleDbCommandBuilder(oleDbDataAdapter1)
                    dsReportDataSet = New DataSet
                    oleDbDataAdapter1.Fill(dsReportDataSet, sBookingTableName)
                    dsReportDataSet.Tables(sBookingTableName).Clear()

                    oleDbDataAdapter1.Update(dsReportDataSet, sBookingTableName)
                    dsReportDataSet.AcceptChanges()

                    ' Most values are converted with ToString, so nulls become empty strings, but
                    ' ChildsName is copied as it is.
                    For Each drDat As DataRow In dtReportDataTable.Rows
                        Dim drNewRow As DataRow = dsReportDataSet.Tables(sBookingTableName).NewRow
                        drNewRow.Item("Surname") = drDat.Item("Surname").ToString
                        drNewRow.Item("FirstName") = drDat.Item("FirstName").ToString
                        drNewRow.Item("ChildsName") = drDat.Item("ChildsName")
                        drNewRow.Item("ClassName") = drDat.Item("ClassName").ToString
                        drNewRow.Item("MondayBooked") = drDat.Item("MondayBooked").ToString
                        drNewRow.Item("TuesdayBooked") = drDat.Item("TuesdayBooked").ToString
                        drNewRow.Item("WednesdayBooked") = drDat.Item("WednesdayBooked").ToString
                        drNewRow.Item("ThursdayBooked") = drDat.Item("ThursdayBooked").ToString
                        drNewRow.Item("FridayBooked") = drDat.Item("FridayBooked").ToString
                        drNewRow.Item("SaturdayBooked") = drDat.Item("SaturdayBooked").ToString
                        drNewRow.Item("SundayBooked") = drDat.Item("SundayBooked").ToString
                        drNewRow.Item("GuardiansFirstName") = drDat.Item("GuardiansFirstName").ToString
                        drNewRow.Item("GuardiansSurname") = drDat.Item("GuardiansSurname").ToString
                        drNewRow.Item("GuardiansHomePhone") = drDat.Item("GuardiansHomePhone").ToString
                        drNewRow.Item("GuardiansMobilePhone") = drDat.Item("GuardiansMobilePhone").ToString
                        drNewRow.Item("Email") = drDat.Item("Email").ToString
                        dsReportDataSet.Tables(sBookingTableName).Rows.Add(drNewRow)


                    Next

                    ' Sends the added rows as inserts through the generated command; AcceptChanges
                    ' then marks them unchanged. The Using blocks dispose the builder, the adapter
                    ' and the connection in that order.
                    oleDbDataAdapter1.Update(dsReportDataSet)
                    dsReportDataSet.AcceptChanges()
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Uses the button's caption as the toggle state. Selections made by hand do not change the
    ''' caption, so one press may re-apply the current state before the next press flips it.
    ''' </summary>
    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click

        If butSelectAll.Text = "All" Then
            For i As Integer = 0 To lbClasses.Items.Count - 1
                lbClasses.SetSelected(i, True)
            Next
            butSelectAll.Text = "Clear"
        Else
            For i As Integer = 0 To lbClasses.Items.Count - 1
                lbClasses.SetSelected(i, False)
            Next
            butSelectAll.Text = "All"
        End If
    End Sub

    ''' <summary>
    ''' Age ordering is offered only in list format, and the blank-page option is hidden and
    ''' unchecked there, in line with the builders, which skip all padding in list format.
    ''' </summary>
    Private Sub chkListFormat_CheckedChanged(sender As Object, e As EventArgs) Handles chkListFormat.CheckedChanged
        chkAge.Visible = chkListFormat.Checked
        lblAge.Visible = chkListFormat.Checked
        chkBlankPage.Visible = Not chkListFormat.Checked
        lblIncludeBlankPage.Visible = Not chkListFormat.Checked
        If chkListFormat.Checked Then chkBlankPage.Checked = False

    End Sub

    ''' <summary>
    ''' Check-list mode hides the layout options and shows the second week box. The hidden check
    ''' boxes keep their checked state, and CreateReportDataForCheckList still reads chkListFormat
    ''' and chkBlankPage.
    ''' </summary>
    Private Sub chkCheckListOnly_CheckedChanged(sender As Object, e As EventArgs) Handles chkCheckListOnly.CheckedChanged

        chkAge.Visible = Not chkCheckListOnly.Checked
        lblAge.Visible = Not chkCheckListOnly.Checked
        chkBlankPage.Visible = Not chkCheckListOnly.Checked
        lblIncludeBlankPage.Visible = Not chkCheckListOnly.Checked
        chkListFormat.Visible = Not chkCheckListOnly.Checked
        lblListFormat.Visible = Not chkCheckListOnly.Checked
        chkBlankPage.Visible = Not chkCheckListOnly.Checked
        lblIncludeBlankPage.Visible = Not chkCheckListOnly.Checked
        lblWeekNo2.Visible = chkCheckListOnly.Checked
        txtWeekNo2.Visible = chkCheckListOnly.Checked
        ' The first box's label switches to "Week No From:" so it reads as the start of the range.
        lblWeekNo1.Text = If(chkCheckListOnly.Checked, "Week No From:", "Week No")

    End Sub
End Class
