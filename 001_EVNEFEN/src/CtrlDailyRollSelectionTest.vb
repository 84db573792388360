' Builds and shows a weekly daily-roll report for the classes picked in a list box and the week
' typed as a four-character year-week. Typing in the week box validates it, sets SelectedWeek and
' chooses between two data builders; Print then runs the chosen builder, which fills the shared
' dtReportDataTable, and hands that table to a portrait or landscape report shown in a modal
' viewer. Both builders query one week's bookings for the selected classes in date, class and name
' order and copy each booking into a report row. Whenever the class or the day changes, they add
' up to six blank "zzz" rows to the group just finished.
Imports KindyManager.Reports
Imports CrystalDecisions.CrystalReports.Engine

Public Class CtrlDailyRollSelectionTest
    Implements IPrint
    Dim dsReportDataSet As DataSet = New DataSet
    Dim dtReportDataTable As DataTable
    Dim SelectedWeek As String
    Dim RowHeight As Integer = 0
    Dim ExtraBlankLines As Integer = 5
    Dim isNewTransactionsTable As Boolean
    Dim bIncludeSessionNames As Boolean
    Dim MyUserSettings As clsUserDefaults

    Public Sub Print() Implements IPrint.Print
        ' Validity is checked as the user types, which leaves SelectedWeek empty for an invalid week.
        If Len(txtWeekNo.Text) <> 4 Or SelectedWeek = "" Then
            MsgBox("Hey - Dont forget to enter a valid week number.", , "Week Number 1st")
            Exit Sub
        Else
            SelectedWeek = txtWeekNo.Text
        End If
        ' The builders each assign a new table to dtReportDataTable, so this only empties the
        ' table left from the previous print.
        If Not IsNothing(dtReportDataTable) Then dtReportDataTable.Clear()

        ' The flag comes from txtWeekNo_TextChanged, so the week text decides which tables are
        ' read.
        If isNewTransactionsTable Then
            CreateReportDataAccount()
        Else
            CreateReportData()
        End If

        Dim DailyRollReport As ReportDocument = Nothing



        If chkLandscape.Checked Then
            DailyRollReport = New crtDailyRollLandscape
        Else
            DailyRollReport = New crtDailyRoll
        End If
        ' SetDataSource receives the table that was just built, so the report only holds rows from
        ' this call.
        DailyRollReport.SetDataSource(dtReportDataTable)
        ' The centre name goes in as a quoted formula string, and any single quote in it is
        ' doubled so the literal stays well formed.
        DailyRollReport.DataDefinition.FormulaFields.Item("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"
        Dim objRCO As FieldObject

        objRCO = DailyRollReport.ReportDefinition.Sections("Section3").ReportObjects("RTChildren1")

        ' When the builder produced no rows, no viewer opens and no message is shown.
        If Not dtReportDataTable Is Nothing AndAlso dtReportDataTable.Rows.Count > 0 Then
            Dim PrintDailyRollReport As New frmReportsViewer(DailyRollReport, "Daily Roll")
            PrintDailyRollReport.ShowDialog()
            PrintDailyRollReport.Dispose()
        End If
    End Sub

    Private Sub CtrlDailyRollSelection_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Only classifications of the class type are loaded, in name order. The list box binds to
        ' this table, so each selected item is a DataRowView whose ID and ClassificationsGUID
        ' columns the builders read.
        Dim ClassificationsList As DataTable = gblDBConnector.GetDataTable("select * from Classifications where TypeID = " & TypeOfClassification.ClassType & " order by Name")
        ClassificationsList.TableName = "Class"
        dsReportDataSet.Tables.Add(ClassificationsList)
        lbClasses.DataSource = ClassificationsList
        lbClasses.DisplayMember = "Name"

        Dim ThisMonday As Date = clsYearWeekDates.GetMondayDateFromDate(Today)
        ' The default week is the one that starts seven days after this week's Monday. Setting the
        ' text raises TextChanged, which validates it and sets SelectedWeek.
        txtWeekNo.Text = clsYearWeekDates.GetYWFromDate(DateAdd(DateInterval.Day, 7, ThisMonday))


    End Sub

    Private Sub txtWeekNo_TextChanged(sender As Object, e As EventArgs) Handles txtWeekNo.TextChanged
        ' SelectedWeek is cleared first, so it keeps a value only when the full text passes
        ' validation.
        SelectedWeek = ""
        If txtWeekNo.Text.Length > 3 Then
            If Not clsYearWeekDates.ValidateYearWeek(txtWeekNo.Text) Then
                MsgBox("Not a Valid Week Number", , "Year Week Number")
                lblWeekEndingDate.Text = ""
            Else
                Dim ThisMondayDate As Date = DateCheck(GetMondayDateFromYW(txtWeekNo.Text))
                ' The label shows Monday through Monday + 6, the Sunday of the same week.
                lblWeekEndingDate.Text = ThisMondayDate & " - " & DateAdd(DateInterval.Day, 6, ThisMondayDate)
                SelectedWeek = txtWeekNo.Text
                isNewTransactionsTable = False   'Type set not used for Daily Rolls

                Me.BackColor = System.Drawing.SystemColors.Control
                ' This is a string comparison on the week text. For example, "1827" and "1901"
                ' switch on the green background and the account-transactions builder, while
                ' "1826" and "1750" keep the older builder.
                If txtWeekNo.Text > "1826" Then
                    Me.BackColor = Color.LightGreen
                    isNewTransactionsTable = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the report table from the Transactions table. Each result row becomes one report row.
    ''' A group is one class on one day, and each group is padded with filler rows before the next
    ''' group starts.
    ''' </summary>
    Private Sub CreateReportData()

        Dim ThisMondayDate As Date = GetMondayDateFromYW(SelectedWeek)
        Dim DayDateString = ""
        Dim NewRow As DataRow
        Dim ClassID As Long = 0
        Dim ClassName As String = ""
        Dim BookingDate As Date = Nothing
        Dim DayOfWeekNo As Integer = 0
        Dim DailyRollReportData As dsReportsRolls.DailyRollRow
        Dim FillerLinesNeeded As Integer = 0
        Dim ClassChangeFills As Boolean = False
        Dim RowHeight As Integer = 33
        Dim LinesTotalledInRow As Integer = 0
        Dim ClassListID As String = ""
        Dim ClassListClause As String = ""
        Dim OrderByClause As String = ""
        ' Each selected class ID is added to a comma-separated list, and the trailing comma is
        ' trimmed on the next line.
        For Each SelectedItem As DataRowView In lbClasses.SelectedItems
            ClassListID &= SelectedItem("ID") & ","
        Next
        ClassListClause = " and ClassID in (" & ClassListID.TrimEnd(",") & ")"
        OrderByClause = " Order by Transactions.TransDate, Classifications.Name, Children.Surname, Children.Firstname"
        If ClassListClause = " and ClassID in ()" Then ClassListClause = " and ClassID in (0)"  'To ensure that no records are selected - as nothing is in the selected item list

        ' This query joins bookings to sessions, classes and children for the selected week. It
        ' keeps only fee entries that have a day number and drops sessions whose name contains
        ' ISS. The ORDER BY puts the rows of each class and day together, which the group-break
        ' test below depends on.
        Dim SQL_strSQLStatementTEST As String = " Select Transactions.DayOfWeekNo, Transactions.TransDate as BookingDate, Transactions.EntryID, Transactions.FeeGenerated, Transactions.SessionType, " _
   & " Sessions.Name  as SessionName, " _
   & " Classifications.ID as ClassID, Classifications.Name as  ClassName, Classifications.Comments as ClassMessage, " _
   & " Children.ID  as ChildID, Children.Surname & ' ' & Children.Firstname  as ChildsFullName " _
   & " From  Transactions, Sessions, Classifications, Children " _
   & " Where  Transactions.EntryID = Sessions.ID " _
   & " and Sessions.ClassID = Classifications.ID " _
   & " and Transactions.ChildID = Children.ID " _
   & " and Transactions.YearWeek = '" & SelectedWeek.Replace("'", "''") & "' " _
   & " and Transactions.DayOfWeekNo is Not Null " _
   & "and EntryType =  " & EntryTypes.Fees _
   & " and Sessions.Name Not Like '%ISS%' " _
   & ClassListClause & OrderByClause

        Dim dtReportDataTableTEST As DataTable = gblDBConnector.GetDataTable(SQL_strSQLStatementTEST)
        ' A new typed table is created on every call, so rows from an earlier print never carry
        ' over.
        dtReportDataTable = New dsReportsRolls.DailyRollDataTable
        Dim sAbsenceIndicator As String = ""

        Dim RowsPerLine As Integer = 6

        For Each TestDataRow As DataRow In dtReportDataTableTEST.Rows
            ' Build the report section for each class

            If ClassID > 0 AndAlso (ClassID <> TestDataRow("ClassID") OrElse DayOfWeekNo <> TestDataRow("DayOfWeekNo")) Then
                ClassChangeFills = True
            End If


            If ClassChangeFills Then

                'get the  total after adding a class - then work out the multiple of the number of lines at this point
                ' was set to 5 as it sat down one 5 columns - Note: this should be the base number of how many names shoudl fit in each row under the day
                RowsPerLine = 6
                ' Mod is applied before the subtraction, so this is 33 - (count Mod 33). For
                ' example, 8 names give 25, which is then capped to 6, and 30 names give 3.
                ' Exactly 33 names give 33, which is also capped to 6.
                FillerLinesNeeded = (RowHeight - LinesTotalledInRow Mod RowHeight)

                If FillerLinesNeeded > RowsPerLine Then FillerLinesNeeded = RowsPerLine
                For count = 0 To FillerLinesNeeded - 1
                    ' Each filler row takes the date, day number and heading of the group that
                    ' just ended, so it is placed in that group. It gets the name "zzz" and a
                    ' ChildID of 0.
                    DailyRollReportData = dtReportDataTable.NewRow()
                    DailyRollReportData.BookingDate = BookingDate
                    DailyRollReportData.DayOfWeekNo = DayOfWeekNo
                    DailyRollReportData.ChildsFullName = "zzz"
                    DailyRollReportData.ClassName = ClassName
                    DailyRollReportData.ChildID = 0
                    dtReportDataTable.Rows.Add(DailyRollReportData)
                Next

                ' The counter is reset so the next group's names are counted from zero.
                LinesTotalledInRow = 0
                ClassChangeFills = False
            End If


            Try
                ' DayOfWeekNo uses 1=Sun..7=Sat, so (n + 5) Mod 7 gives the offset from Monday: 4 gives
                ' Monday + 2, a Wednesday, and 1 (Sun) gives Monday + 6. If this throws,
                ' DayDateString keeps the previous row's text, or "" on the first row.
                DayDateString = Format(DateAdd(DateInterval.Day, (NumCheck(TestDataRow("DayOfWeekNo")) + 5) Mod 7, ThisMondayDate), "ddd,  dd MMM  yyyy")
            Catch ex As Exception

            End Try


            ' A booking is marked absent when its SessionType text contains "Absence".
            If TestDataRow("SessionType").ToString.Contains("Absence") Then
                sAbsenceIndicator = "Absent"
            Else
                sAbsenceIndicator = ""
            End If

            NewRow = dtReportDataTable.NewRow
            NewRow("BookingDate") = TestDataRow("BookingDate")
            NewRow("DayOfWeekNo") = TestDataRow("DayOfWeekNo")
            If chkSessionNames.Checked Then
                ' When session names are wanted, the trimmed session name is appended in brackets
                ' after the child's name.
                NewRow("ChildsFullName") = TestDataRow("ChildsFullName") & " (" & Trim(TestDataRow("SessionName")) & ")"
            Else
                NewRow("ChildsFullName") = TestDataRow("ChildsFullName")
            End If
            NewRow("ChildID") = TestDataRow("ChildID")
            NewRow("ClassMessage") = dbNullCheck(TestDataRow("ClassMessage"))
            NewRow("AbsenceIndicator") = sAbsenceIndicator
            ' These values are kept for the next row's break test and for the filler rows of this
            ' group.
            ClassID = TestDataRow("ClassID")
            BookingDate = TestDataRow("BookingDate")
            DayOfWeekNo = TestDataRow("DayOfWeekNo")
            Dim ChildsFullName As String = TestDataRow("ChildsFullName")
            ' The group heading is a leading space, then the class name, " - ", and the formatted
            ' day date.
            NewRow("ClassName") = " " & TestDataRow("ClassName") & " - " & DayDateString
            ClassName = " " & TestDataRow("ClassName") & " - " & DayDateString
            LinesTotalledInRow += 1 ' this works out the current row total

            dtReportDataTable.Rows.Add(NewRow)

        Next

        ' Then do fillers for each day - ROW - to even out the fill for each day of several lines.
        RowsPerLine = 6
        ' This trailing fill only adds rows when the query returned something. With no rows no
        ' filler rows are added, so the table stays empty.
        FillerLinesNeeded = (RowHeight - LinesTotalledInRow Mod RowHeight)

        If FillerLinesNeeded > RowsPerLine Then FillerLinesNeeded = RowsPerLine
        If dtReportDataTableTEST.Rows.Count = 0 Then FillerLinesNeeded = 0
        For count = 0 To FillerLinesNeeded - 1
            DailyRollReportData = dtReportDataTable.NewRow()
            DailyRollReportData.BookingDate = BookingDate
            DailyRollReportData.DayOfWeekNo = DayOfWeekNo
            DailyRollReportData.ChildsFullName = "zzz"
            DailyRollReportData.ClassName = ClassName
            DailyRollReportData.ChildID = 0
            dtReportDataTable.Rows.Add(DailyRollReportData)
        Next

        LinesTotalledInRow = 0
    End Sub


    ''' <summary>
    ''' Builds the same report table from the AccountTransactions table and matches classes,
    ''' sessions and children by GUID. It takes the weekday from each booking's TransDate, because
    ''' this query has no day-number column and no entry-type filter. Absence comes from the Absent
    ''' column.
    ''' </summary>
    Private Sub CreateReportDataAccount()
        Const cDateFormat As String = "ddd,  dd MMM  yyyy"
        ' Every step of the build is inside this Try. On an error the table is emptied, so Print
        ' finds no rows and opens no report.
        Try
            Dim ThisMondayDate As Date = GetMondayDateFromYW(SelectedWeek)
            Dim DayDateString = ""
            Dim NewRow As DataRow
            ' The empty-GUID string means "no previous row". It keeps the first row from counting
            ' as a group break.
            Dim ClassGUID As String = Guid.Empty.ToString
            Dim ClassName As String = ""
            Dim BookingDate As Date = Nothing
            Dim nLastBookingWeekday As Integer = 1
            Dim DayOfWeekNo As Integer = 0
            Dim DailyRollReportData As dsReportsRolls.DailyRollRow
            Dim FillerLinesNeeded As Integer = 0
            Dim ClassChangeFills As Boolean = False
            Dim RowHeight As Integer = 33
            Dim LinesTotalledInRow As Integer = 0
            Dim ClassListID As String = ""
            Dim ClassListClause As String = ""
            Dim OrderByClause As String = ""

            For Each SelectedItem As DataRowView In lbClasses.SelectedItems
                ' GUID values are quoted one by one so the IN list compares them as strings.
                ClassListID &= "'" & SelectedItem("ClassificationsGUID") & "',"
            Next
            ClassListClause = " and ClassGUID in (" & ClassListID.TrimEnd(",") & ")"
            OrderByClause = " Order by AccountTransactions.TransDate, Classifications.Name, Children.Surname, Children.Firstname"
            ' When nothing is selected, '0' matches no GUID, so the query returns no rows.
            If ClassListClause = " and ClassGUID in ()" Then ClassListClause = " and ClassGUID in ('0')"  'To ensure that no records are selected - as nothing is in the selected item list


            Dim SQL_strSQLStatementTEST As String = " Select AccountTransactions.Absent as Absent, AccountTransactions.TransDate as BookingDate, AccountTransactions.EntryGuid, AccountTransactions.FeeGenerated, AccountTransactions.SessionType, " _
       & " Sessions.Name  as SessionName, " _
       & " Classifications.ClassificationsGUID as ClassGUID, Classifications.Name as  ClassName, Classifications.Comments as ClassMessage, " _
       & " Children.ChildrenGuid  as ChildGuid, Children.Surname & ' ' & Children.Firstname  as ChildsFullName " _
       & " From  AccountTransactions, Sessions, Classifications, Children " _
       & " Where  AccountTransactions.EntryGuid = Sessions.SessionsGuid " _
       & " and Sessions.ClassGuid = Classifications.ClassificationsGUID " _
       & " and AccountTransactions.ChildGuid = Children.ChildrenGuid " _
       & " and AccountTransactions.YearWeek = '" & SelectedWeek.Replace("'", "''") & "' " _
       & " and Sessions.Name Not Like '%ISS%' " _
       & ClassListClause & OrderByClause

            Dim dtReportDataTableTEST As DataTable = gblDBConnector.GetDataTable(SQL_strSQLStatementTEST)
            dtReportDataTable = New dsReportsRolls.DailyRollDataTable
            Dim sAbsenceIndicator As String = ""

            Dim RowsPerLine As Integer = 6
            Dim BookingDateValue As Date
            For Each TestDataRow As DataRow In dtReportDataTableTEST.Rows
                ' Build the report section for each class

                Date.TryParse(TestDataRow("BookingDate").ToString, BookingDateValue)
                ' With vbMonday, Monday is 1 and Sunday is 7. A Wednesday is therefore 3 here but
                ' 4 in the DayOfWeekNo that the Transactions builder uses.
                DayOfWeekNo = Weekday(TestDataRow("BookingDate"), vbMonday)
                ' The test compares against the weekday stored for the previous row, so a new
                ' class or a new day ends the current group.
                If ClassGUID <> Guid.Empty.ToString AndAlso (ClassGUID <> TestDataRow("ClassGuid") OrElse nLastBookingWeekday <> DayOfWeekNo) Then
                    ClassChangeFills = True
                End If

                If ClassChangeFills Then

                    'get the  total after adding a class - then work out the multiple of the number of lines at this point
                    ' was set to 5 as it sat down one 5 columns - Note: this should be the base number of how many names shoudl fit in each row under the day
                    RowsPerLine = 6
                    FillerLinesNeeded = (RowHeight - LinesTotalledInRow Mod RowHeight)

                    If FillerLinesNeeded > RowsPerLine Then FillerLinesNeeded = RowsPerLine
                    For count = 0 To FillerLinesNeeded - 1
                        DailyRollReportData = dtReportDataTable.NewRow()
                        DailyRollReportData.BookingDate = BookingDate
                        ' Filler rows get the previous row's weekday, because DayOfWeekNo already
                        ' holds the current row's day.
                        DailyRollReportData.DayOfWeekNo = nLastBookingWeekday
                        DailyRollReportData.ChildsFullName = "zzz"
                        DailyRollReportData.ClassName = ClassName
                        DailyRollReportData.ChildID = 0
                        dtReportDataTable.Rows.Add(DailyRollReportData)
                    Next

                    LinesTotalledInRow = 0
                    ClassChangeFills = False
                End If

                Try
                    DayDateString = Format(BookingDateValue, cDateFormat)
                Catch ex As Exception

                End Try

                'New Absence check
                If BoolCheck(TestDataRow("Absent")) Then
                    sAbsenceIndicator = "Absent"
                Else
                    sAbsenceIndicator = ""
                End If

                NewRow = dtReportDataTable.NewRow
                NewRow("BookingDate") = TestDataRow("BookingDate")
                NewRow("DayOfWeekNo") = DayOfWeekNo
                If chkSessionNames.Checked Then
                    NewRow("ChildsFullName") = TestDataRow("ChildsFullName") & " (" & Trim(TestDataRow("SessionName")) & ")"
                Else
                    NewRow("ChildsFullName") = TestDataRow("ChildsFullName")
                End If
                ' The child's GUID is written to the ChildID column, while filler rows still get
                ' 0.
                NewRow("ChildID") = TestDataRow("ChildGuid")
                NewRow("ClassMessage") = dbNullCheck(TestDataRow("ClassMessage"))
                NewRow("AbsenceIndicator") = sAbsenceIndicator
                ClassGUID = TestDataRow("ClassGuid")
                BookingDate = TestDataRow("BookingDate")
                ' This is saved after the break test so the next row is compared with this one.
                nLastBookingWeekday = DayOfWeekNo
                Dim ChildsFullName As String = TestDataRow("ChildsFullName")
                NewRow("ClassName") = " " & TestDataRow("ClassName") & " - " & DayDateString
                ClassName = " " & TestDataRow("ClassName") & " - " & DayDateString
                LinesTotalledInRow += 1 ' this works out the current row total

                dtReportDataTable.Rows.Add(NewRow)

            Next

            ' Then do fillers for each day - ROW - to even out the fill for each day of several lines.
            RowsPerLine = 6
            FillerLinesNeeded = (RowHeight - LinesTotalledInRow Mod RowHeight)

            If FillerLinesNeeded > RowsPerLine Then FillerLinesNeeded = RowsPerLine
            If dtReportDataTableTEST.Rows.Count = 0 Then FillerLinesNeeded = 0
            For count = 0 To FillerLinesNeeded - 1
                DailyRollReportData = dtReportDataTable.NewRow()
                DailyRollReportData.BookingDate = BookingDate
                DailyRollReportData.DayOfWeekNo = nLastBookingWeekday
                DailyRollReportData.ChildsFullName = "zzz"
                DailyRollReportData.ClassName = ClassName
                DailyRollReportData.ChildID = 0
                dtReportDataTable.Rows.Add(DailyRollReportData)
            Next

            LinesTotalledInRow = 0

        Catch ex As Exception
            ' The error text is shown, then the partly built table is emptied.
            MsgBox(ex.Message)
            If Not IsNothing(dtReportDataTable) Then dtReportDataTable.Clear()
        End Try

    End Sub

    ''' <summary>
    ''' Builds the Transactions-based table in the same way as CreateReportData. It derives the
    ''' heading date as Monday + (DayOfWeekNo - 2); for example, 4 gives Monday + 2. The trailing
    ''' padding depends on ClassChangeFills after the loop ends.
    ''' </summary>
    Private Sub CreateReportData2()
        Dim ThisMondayDate As Date = GetMondayDateFromYW(SelectedWeek)
        Dim DayDateString = ""
        Dim NewRow As DataRow
        Dim ClassID As Long = 0
        Dim ClassName As String = ""
        Dim BookingDate As Date = Nothing
        Dim DayOfWeekNo As Integer = 0
        Dim DailyRollReportData As dsReportsRolls.DailyRollRow
        Dim FillerLinesNeeded As Integer = 0
        Dim ClassChangeFills As Boolean = False
        Dim RowHeight As Integer = 33
        Dim LinesTotalledInRow As Integer = 0
        Dim ClassListID As String = ""
        Dim ClassListClause As String = ""
        Dim OrderByClause As String = ""
        For Each SelectedItem As DataRowView In lbClasses.SelectedItems
            ClassListID &= SelectedItem("ID") & ","
        Next
        ClassListClause = " and ClassID in (" & ClassListID.TrimEnd(",") & ")"
        OrderByClause = " Order by Transactions.TransDate, Classifications.Name, Children.Surname, Children.Firstname"
        If ClassListClause = " and ClassID in ()" Then ClassListClause = " and ClassID in (0)"  'To ensure that no records are selected - as nothing is in the selected item list

        Dim SQL_strSQLStatementTEST As String = " Select Transactions.DayOfWeekNo, Transactions.TransDate as BookingDate, Transactions.EntryID, Transactions.FeeGenerated, Transactions.SessionType, " _
   & " Sessions.Name  as SessionName, " _
   & " Classifications.ID as ClassID, Classifications.Name as  ClassName, Classifications.Comments as ClassMessage, " _
   & " Children.ID  as ChildID, Children.Surname & ' ' & Children.Firstname  as ChildsFullName " _
   & " From  Transactions, Sessions, Classifications, Children " _
   & " Where  Transactions.EntryID = Sessions.ID " _
   & " and Sessions.ClassID = Classifications.ID " _
   & " and Transactions.ChildID = Children.ID " _
   & " and Transactions.YearWeek = '" & SelectedWeek.Replace("'", "''") & "' " _
   & " and Transactions.DayOfWeekNo is Not Null " _
   & "and EntryType =  " & EntryTypes.Fees _
   & " and Sessions.Name Not Like '%ISS%' " _
   & ClassListClause & OrderByClause

        Dim dtReportDataTableTEST As DataTable = gblDBConnector.GetDataTable(SQL_strSQLStatementTEST)
        dtReportDataTable = New dsReportsRolls.DailyRollDataTable
        Dim sAbsenceIndicator As String = ""

        Dim RowsPerLine As Integer = 6

        For Each TestDataRow As DataRow In dtReportDataTableTEST.Rows
            ' Build the report section for each class

            If ClassID > 0 AndAlso (ClassID <> TestDataRow("ClassID") OrElse DayOfWeekNo <> TestDataRow("DayOfWeekNo")) Then
                ClassChangeFills = True
            End If


            RowsPerLine = 6
            If ClassChangeFills Then

                'get the  total after adding a class - then work out the multiple of the number of lines at this point
                ' was set to 5 as it sat down one 5 columns - Note: this should be the base number of how many names shoudl fit in each row under the day

                FillerLinesNeeded = (RowHeight - LinesTotalledInRow Mod RowHeight)

                If FillerLinesNeeded > RowsPerLine Then FillerLinesNeeded = RowsPerLine
                For count = 0 To FillerLinesNeeded - 1
                    DailyRollReportData = dtReportDataTable.NewRow()
                    DailyRollReportData.BookingDate = BookingDate
                    DailyRollReportData.DayOfWeekNo = DayOfWeekNo
                    DailyRollReportData.ChildsFullName = "zzz"
                    DailyRollReportData.ClassName = ClassName
                    DailyRollReportData.ChildID = 0
                    dtReportDataTable.Rows.Add(DailyRollReportData)
                Next

                LinesTotalledInRow = 0
                ClassChangeFills = False
            End If


            Try
                ' NumCheck converts the day number before it is used as an offset. If the
                ' conversion or the date step throws, the previous heading date is kept.
                DayDateString = Format(DateAdd(DateInterval.Day, NumCheck(TestDataRow("DayOfWeekNo")) - 2, ThisMondayDate), "ddd,  dd MMM  yyyy")
            Catch ex As Exception

            End Try


            If TestDataRow("SessionType").ToString.Contains("Absence") Then
                sAbsenceIndicator = "Absent"
            Else
                sAbsenceIndicator = ""
            End If

            NewRow = dtReportDataTable.NewRow
            NewRow("BookingDate") = TestDataRow("BookingDate")
            NewRow("DayOfWeekNo") = TestDataRow("DayOfWeekNo")
            If chkSessionNames.Checked Then
                NewRow("ChildsFullName") = TestDataRow("ChildsFullName") & " (" & Trim(TestDataRow("SessionName")) & ")"
            Else
                NewRow("ChildsFullName") = TestDataRow("ChildsFullName")
            End If
            NewRow("ChildID") = TestDataRow("ChildID")
            NewRow("ClassMessage") = dbNullCheck(TestDataRow("ClassMessage"))
            NewRow("AbsenceIndicator") = sAbsenceIndicator
            ClassID = TestDataRow("ClassID")
            BookingDate = TestDataRow("BookingDate")
            DayOfWeekNo = TestDataRow("DayOfWeekNo")
            Dim ChildsFullName As String = TestDataRow("ChildsFullName")
            NewRow("ClassName") = " " & TestDataRow("ClassName") & " - " & DayDateString
            ClassName = " " & TestDataRow("ClassName") & " - " & DayDateString
            LinesTotalledInRow += 1 ' this works out the current row total

            dtReportDataTable.Rows.Add(NewRow)

        Next

        ' Then do fillers for each day - ROW - to even out the fill for each day of several lines.
        RowsPerLine = 6
        ' ClassChangeFills is reset to False inside the loop after every break, so this block
        ' depends on the value it has when the loop ends.
        If ClassChangeFills Then
            FillerLinesNeeded = (RowHeight - LinesTotalledInRow Mod RowHeight)

            If FillerLinesNeeded > RowsPerLine Then FillerLinesNeeded = RowsPerLine
            For count = 0 To FillerLinesNeeded - 1
                DailyRollReportData = dtReportDataTable.NewRow()
                DailyRollReportData.BookingDate = BookingDate
                DailyRollReportData.DayOfWeekNo = DayOfWeekNo
                DailyRollReportData.ChildsFullName = "zzz"
                DailyRollReportData.ClassName = ClassName
                DailyRollReportData.ChildID = 0
                dtReportDataTable.Rows.Add(DailyRollReportData)
            Next

            'Classchange fills.
            LinesTotalledInRow = 0
            ClassChangeFills = False
        End If


    End Sub

    ''' <summary>
    ''' The button's own text holds the toggle state. "All" selects every class and relabels the
    ''' button "Clear", and "Clear" does the opposite.
    ''' </summary>
    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click
        If butSelectAll.Text = "All" Then

            For x As Integer = 0 To lbClasses.Items.Count - 1
                ' SetSelected is called row by row, so each list entry becomes part of
                ' SelectedItems, which the builders read.
                lbClasses.SetSelected(x, True)
            Next
            butSelectAll.Text = "Clear"
        Else

            For x As Integer = 0 To lbClasses.Items.Count - 1
                lbClasses.SetSelected(x, False)
            Next
            butSelectAll.Text = "All"

        End If
    End Sub

End Class
